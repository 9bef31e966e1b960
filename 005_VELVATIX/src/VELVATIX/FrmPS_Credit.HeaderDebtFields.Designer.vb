Namespace VELVATIX
Partial Class FrmPS_Credit
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmbVID_USLUG As System.Windows.Forms.ComboBox
    Friend WithEvents TTKodUsl As System.Windows.Forms.ToolTip
    Friend WithEvents BtnRekvFromSprav As System.Windows.Forms.Button
    Friend WithEvents cmbO_CLOSE As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbBanks As System.Windows.Forms.ComboBox
    Friend WithEvents btnAddBank As System.Windows.Forms.Button
    Friend WithEvents ChbPriz_Project As System.Windows.Forms.CheckBox
    Friend WithEvents LblProjectPS As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents TabPageNull As System.Windows.Forms.TabPage
    Friend WithEvents BtnClrD_UnLoad As System.Windows.Forms.Button
    Friend WithEvents tbD_UnLoad As System.Windows.Forms.TextBox
    Friend WithEvents LblD_UnLoad As System.Windows.Forms.Label
    Friend WithEvents cmbF2_R62_G1 As System.Windows.Forms.ComboBox
    Friend WithEvents PnlZadol As System.Windows.Forms.Panel
    Friend WithEvents gridZADOL As System.Windows.Forms.DataGrid
    Friend WithEvents btnDelZadol As System.Windows.Forms.Button
    Friend WithEvents btnEditZadol As System.Windows.Forms.Button
    Friend WithEvents btnAddZadol As System.Windows.Forms.Button
    Friend WithEvents LblZadol As System.Windows.Forms.Label
    Friend WithEvents btnFindDOGOVOR As System.Windows.Forms.Button
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents tbNameP As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents tbD_PRED As System.Windows.Forms.TextBox
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents Label83 As System.Windows.Forms.Label
    Friend WithEvents Label84 As System.Windows.Forms.Label
    Friend WithEvents Label85 As System.Windows.Forms.Label
    Friend WithEvents tbD_PRED_PEREOF As System.Windows.Forms.TextBox
    Friend WithEvents btnAddDOG_ID As System.Windows.Forms.Button
    Friend WithEvents btnAddDOG_NPP As System.Windows.Forms.Button
    Friend WithEvents btnEditDogovor As System.Windows.Forms.Button
    Friend WithEvents Label88 As System.Windows.Forms.Label
    Friend WithEvents tbN_DOPSOGL As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents tbD_DOPSOGL As System.Windows.Forms.TextBox
    Friend WithEvents lbN_PS_MOD As System.Windows.Forms.Label
    Friend WithEvents Label89 As System.Windows.Forms.Label
    Friend WithEvents tbF2_R62_G3_DATE As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
End Class
End Namespace
