Namespace VELVATIX
Partial Public Class FrmPS_Contract_138I
    Inherits System.Windows.Forms.Form

    Friend WithEvents gridPS_PEREVOD As System.Windows.Forms.DataGrid
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnDel As System.Windows.Forms.Button
    Friend WithEvents Label80 As System.Windows.Forms.Label
    Friend WithEvents tbDATE_DOC_PRED As System.Windows.Forms.TextBox
    Friend WithEvents cmbTYPE_DOC_PRED As System.Windows.Forms.ComboBox
    Friend WithEvents Label86 As System.Windows.Forms.Label
    Friend WithEvents tbDATE_PS_NAPRAV As System.Windows.Forms.TextBox
    Friend WithEvents cmbTYPE_PS_NAPRAV As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox15 As System.Windows.Forms.GroupBox
    Friend WithEvents gbPS_PEREVOD As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnDelPS_MOD As System.Windows.Forms.Button
    Friend WithEvents btnEditPS_MOD As System.Windows.Forms.Button
    Friend WithEvents btnAddPS_MOD As System.Windows.Forms.Button
    Friend WithEvents gridPS_MOD As System.Windows.Forms.DataGrid
    Friend WithEvents tbD_SIGN_PEREOF As System.Windows.Forms.TextBox
    Friend WithEvents Label90 As System.Windows.Forms.Label
    Friend WithEvents Label87 As System.Windows.Forms.Label
    Friend WithEvents Label83 As System.Windows.Forms.Label
    Friend WithEvents Label84 As System.Windows.Forms.Label
    Friend WithEvents Label85 As System.Windows.Forms.Label
    Friend WithEvents tbN_DOC_PEREOF As System.Windows.Forms.TextBox
    Friend WithEvents tbD_END_RAZR As System.Windows.Forms.TextBox
    Friend WithEvents TxtWarning As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents tbPRIM_PS_MOD As System.Windows.Forms.TextBox
    Friend WithEvents TabOPLATA As System.Windows.Forms.TabPage
    Friend WithEvents TabSPR_CONFIRM As System.Windows.Forms.TabPage
    Friend WithEvents btnShowOPLATA As System.Windows.Forms.Button
    Friend WithEvents btnShowPD As System.Windows.Forms.Button
    Friend WithEvents gridOPLATA As System.Windows.Forms.DataGrid
    Friend WithEvents gridSPR_CONFIRM As System.Windows.Forms.DataGrid
    Friend WithEvents chbPRIZ_NOT_USE As System.Windows.Forms.CheckBox
    Friend WithEvents LblOPLATA_VBK As System.Windows.Forms.Label
    Friend WithEvents LblSPR_CONFIRM_VBK As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents LbCountOPLATA As System.Windows.Forms.Label
    Friend WithEvents LbCountSPR_CONFIRM As System.Windows.Forms.Label
    Friend WithEvents CntMnuOplata As System.Windows.Forms.ContextMenu
    Friend WithEvents MnuAddOplata As System.Windows.Forms.MenuItem
    Friend WithEvents MnuEditOplata As System.Windows.Forms.MenuItem
    Friend WithEvents MnuDelOplata As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem15 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem16 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFindLOplata As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem21 As System.Windows.Forms.MenuItem

End Class
End Namespace
