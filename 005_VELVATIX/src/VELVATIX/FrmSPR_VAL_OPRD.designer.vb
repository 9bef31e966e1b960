Namespace VELVATIX
Partial Class FrmSPR_VAL_OPRD
    Inherits System.Windows.Forms.Form

    Friend WithEvents tbSUMK As System.Windows.Forms.TextBox
    Friend WithEvents cmbPS As System.Windows.Forms.ComboBox
    Friend WithEvents tbN_ZA As System.Windows.Forms.TextBox
    Friend WithEvents tbD_ZA As System.Windows.Forms.TextBox
    Friend WithEvents tbSUMP As System.Windows.Forms.TextBox
    Friend WithEvents cmbNameVALP As System.Windows.Forms.ComboBox
    Friend WithEvents cmbVALP As System.Windows.Forms.ComboBox
    Friend WithEvents cmbKODOP As System.Windows.Forms.ComboBox
    Friend WithEvents cmbDIRECTION As System.Windows.Forms.ComboBox
    Friend WithEvents tbD_SPR As System.Windows.Forms.TextBox
    Friend WithEvents cmbNumSchet As System.Windows.Forms.ComboBox
    Friend WithEvents tbN_UVED As System.Windows.Forms.TextBox
    Friend WithEvents tbNPP As System.Windows.Forms.TextBox
    Friend WithEvents па As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents tbDOLUpolnomB As System.Windows.Forms.TextBox
    Friend WithEvents cmbFIOUpolnomB As System.Windows.Forms.ComboBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents tbDOLUpolnomR1 As System.Windows.Forms.TextBox
    Friend WithEvents cmbFIOUpolnomR1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbFIOUpolnomR2 As System.Windows.Forms.ComboBox
    Friend WithEvents tbDOLUpolnomR2 As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
End Class
End Namespace
