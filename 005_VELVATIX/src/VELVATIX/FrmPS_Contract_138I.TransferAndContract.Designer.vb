Namespace VELVATIX
Partial Class FrmPS_Contract_138I
    Inherits System.Windows.Forms.Form

    Friend WithEvents LblD_UnLoad As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents tbNameP As System.Windows.Forms.TextBox
    Friend WithEvents btnFindDOGOVOR As System.Windows.Forms.Button
    Friend WithEvents tbD_PRED As System.Windows.Forms.TextBox
    Friend WithEvents tbD_PRED_PEREOF As System.Windows.Forms.TextBox
    Friend WithEvents btnEditDogovor As System.Windows.Forms.Button
    Friend WithEvents btnAddDOG_ID As System.Windows.Forms.Button
    Friend WithEvents btnAddDOG_NPP As System.Windows.Forms.Button
    Friend WithEvents Label88 As System.Windows.Forms.Label
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents tbN_DOPSOGL As System.Windows.Forms.TextBox
    Friend WithEvents tbD_DOPSOGL As System.Windows.Forms.TextBox
    Friend WithEvents lbN_PS_MOD As System.Windows.Forms.Label
    Friend WithEvents gbDOGOVOR_IN_PART As System.Windows.Forms.GroupBox
    Friend WithEvents gridDOGOVOR_IN_PART As System.Windows.Forms.DataGrid
    Friend WithEvents TabPS_PEREVOD As System.Windows.Forms.TabPage
    Friend WithEvents TabPS_MOD As System.Windows.Forms.TabPage
    Friend WithEvents TabPS_DR As System.Windows.Forms.TabPage
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents TabVBK As System.Windows.Forms.TabPage
    Friend WithEvents TabDopInformation As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents chkF1_VBK_R7_2_1_PRIZ As System.Windows.Forms.CheckBox
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents tbF1_VBK_R7_2_2_DAYS As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents tbD_OFORM_PEREVOD As System.Windows.Forms.TextBox
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents tbNAMEB_OFORM As System.Windows.Forms.TextBox
    Friend WithEvents tbO_CLOSE_PS_PEREVOD As System.Windows.Forms.TextBox
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents tbD_CLOSE_PS_PEREVOD As System.Windows.Forms.TextBox
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents tbD_OFORM_PEREVOD_PS_PEREVOD As System.Windows.Forms.TextBox
    Friend WithEvents tbREGNB2_PS_PEREVOD As System.Windows.Forms.TextBox
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents tbREGNB1_PS_PEREVOD As System.Windows.Forms.TextBox
    Friend WithEvents tbNPP_PS_PEREVOD As System.Windows.Forms.TextBox
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents Label68 As System.Windows.Forms.Label
End Class
End Namespace
