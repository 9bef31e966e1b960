Namespace VELVATIX
Partial Class FrmPS_Credit_138I
    Inherits System.Windows.Forms.Form

    Friend WithEvents gridDOGOVOR_IN_PART As System.Windows.Forms.DataGrid
    Friend WithEvents TabPS_PEREVOD As System.Windows.Forms.TabPage
    Friend WithEvents TabPS_MOD As System.Windows.Forms.TabPage
    Friend WithEvents TabPS_DR As System.Windows.Forms.TabPage
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents tbNPP_PS_PEREVOD As System.Windows.Forms.TextBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents tbD_OFORM_PEREVOD_PS_PEREVOD As System.Windows.Forms.TextBox
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents tbD_CLOSE_PS_PEREVOD As System.Windows.Forms.TextBox
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents tbO_CLOSE_PS_PEREVOD As System.Windows.Forms.TextBox
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents tbD_OFORM_PEREVOD As System.Windows.Forms.TextBox
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents TabDopInformation As System.Windows.Forms.TabPage
    Friend WithEvents tbREGNB2_PS_PEREVOD As System.Windows.Forms.TextBox
    Friend WithEvents tbREGNB1_PS_PEREVOD As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents chkF2_R9_1_1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents chkF2_R9_1_2 As System.Windows.Forms.CheckBox
    Friend WithEvents Label79 As System.Windows.Forms.Label
    Friend WithEvents tbF2_R8_2 As System.Windows.Forms.TextBox
    Friend WithEvents Label80 As System.Windows.Forms.Label
    Friend WithEvents Label86 As System.Windows.Forms.Label
    Friend WithEvents cmbTYPE_DOC_PRED As System.Windows.Forms.ComboBox
    Friend WithEvents tbDATE_DOC_PRED As System.Windows.Forms.TextBox
    Friend WithEvents cmbTYPE_PS_NAPRAV As System.Windows.Forms.ComboBox
    Friend WithEvents tbDATE_PS_NAPRAV As System.Windows.Forms.TextBox
    Friend WithEvents Label87 As System.Windows.Forms.Label
    Friend WithEvents Label90 As System.Windows.Forms.Label
    Friend WithEvents tbD_SIGN_PEREOF As System.Windows.Forms.TextBox
    Friend WithEvents gridPS_MOD As System.Windows.Forms.DataGrid
    Friend WithEvents btnAddPS_MOD As System.Windows.Forms.Button
    Friend WithEvents btnEditPS_MOD As System.Windows.Forms.Button
    Friend WithEvents btnDelPS_MOD As System.Windows.Forms.Button
    Friend WithEvents gridPS_PEREVOD As System.Windows.Forms.DataGrid

End Class
End Namespace
