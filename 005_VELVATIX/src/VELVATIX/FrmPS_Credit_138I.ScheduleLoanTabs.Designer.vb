Namespace VELVATIX
Partial Class FrmPS_Credit_138I
    Inherits System.Windows.Forms.Form

    Friend WithEvents tbSUM_VOZV As System.Windows.Forms.TextBox
    Friend WithEvents tbD_PROC As System.Windows.Forms.TextBox
    Friend WithEvents tbSUM_PROC As System.Windows.Forms.TextBox
    Friend WithEvents btnAdd64 As System.Windows.Forms.Button
    Friend WithEvents btnEdit64 As System.Windows.Forms.Button
    Friend WithEvents btnDel64 As System.Windows.Forms.Button
    Friend WithEvents gridGRAF_VOZVR As System.Windows.Forms.DataGrid
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents Label74 As System.Windows.Forms.Label
    Friend WithEvents tbKODSTR As System.Windows.Forms.TextBox
    Friend WithEvents Label75 As System.Windows.Forms.Label
    Friend WithEvents Label76 As System.Windows.Forms.Label
    Friend WithEvents tbSUMPZaim As System.Windows.Forms.TextBox
    Friend WithEvents Label77 As System.Windows.Forms.Label
    Friend WithEvents tbSUM_PROCZaim As System.Windows.Forms.TextBox
    Friend WithEvents tbNameSTRZaim As System.Windows.Forms.TextBox
    Friend WithEvents gridZAIM As System.Windows.Forms.DataGrid
    Friend WithEvents cmbInPartner As System.Windows.Forms.ComboBox
    Friend WithEvents Label78 As System.Windows.Forms.Label
    Friend WithEvents chkF2_R3_G9 As System.Windows.Forms.CheckBox
    Friend WithEvents TabPS_Credit As System.Windows.Forms.TabControl
    Friend WithEvents btnDel68 As System.Windows.Forms.Button
    Friend WithEvents btnEdit68 As System.Windows.Forms.Button
    Friend WithEvents btnAdd68 As System.Windows.Forms.Button
    Friend WithEvents cmbVALK68 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbNameVALK68 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbVALK64 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbNameVALK64 As System.Windows.Forms.ComboBox
    Friend WithEvents tbPRIM As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents tbD_PS As System.Windows.Forms.TextBox
    Friend WithEvents Label81 As System.Windows.Forms.Label
    Friend WithEvents Label82 As System.Windows.Forms.Label
End Class
End Namespace
