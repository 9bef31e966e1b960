Namespace VELVATIX
Partial Class FrmSPR_CONFIRMD
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cmbExit As System.Windows.Forms.Button
    Friend WithEvents chkKOR As System.Windows.Forms.CheckBox
    Friend WithEvents cmbVALK As System.Windows.Forms.ComboBox
    Friend WithEvents cmbNameVALK As System.Windows.Forms.ComboBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents cmbTYPE As System.Windows.Forms.ComboBox
    Friend WithEvents tbPrim As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cmbDIRECTION As System.Windows.Forms.ComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents tbD_PRED_BANK As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmbPS As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbBanks As System.Windows.Forms.ComboBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPageGeneral As System.Windows.Forms.TabPage
    Friend WithEvents TabPagePodpisi As System.Windows.Forms.TabPage
    Friend WithEvents ToolTipKODD As System.Windows.Forms.ToolTip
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
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TxtSUMK_Raspred As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents TxtSUMK_Ostatok As System.Windows.Forms.TextBox
    Friend WithEvents LblFlagReadyToBank As System.Windows.Forms.Label
    Friend WithEvents ChbFlagReadyToBank As System.Windows.Forms.CheckBox
    Friend WithEvents LblBankInfo As System.Windows.Forms.Label
    Friend WithEvents TabPageNull As System.Windows.Forms.TabPage
    Friend WithEvents LblD_UnLoad As System.Windows.Forms.Label
    Friend WithEvents tbD_UnLoad As System.Windows.Forms.TextBox
    Friend WithEvents BtnClrD_UnLoad As System.Windows.Forms.Button
    Friend WithEvents btnTuner As System.Windows.Forms.Button
End Class
End Namespace
