Namespace VELVATIX
Partial Class FrmPS_Credit_138I
    Inherits System.Windows.Forms.Form

    Friend WithEvents tbNAMEB_OFORM As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents gbPS_PEREVOD As System.Windows.Forms.GroupBox
    Friend WithEvents gbGRAF_VOZVR As System.Windows.Forms.GroupBox
    Friend WithEvents lblGRAF_VOZVR As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents tbN_DOC_PEREOF As System.Windows.Forms.TextBox
    Friend WithEvents tbOS_USL As System.Windows.Forms.TextBox
    Friend WithEvents TxtWarning As System.Windows.Forms.TextBox
    Friend WithEvents lblF2_R64_USL As System.Windows.Forms.Label
    Friend WithEvents tbF2_R64_USL As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents tbPRIM_PS_MOD As System.Windows.Forms.TextBox
    Friend WithEvents TabOPLATA As System.Windows.Forms.TabPage
    Friend WithEvents TabSPR_CONFIRM As System.Windows.Forms.TabPage
    Friend WithEvents btnShowOPLATA As System.Windows.Forms.Button
    Friend WithEvents btnShowPD As System.Windows.Forms.Button
    Friend WithEvents gridOPLATA As System.Windows.Forms.DataGrid
    Friend WithEvents gridSPR_CONFIRM As System.Windows.Forms.DataGrid
    Friend WithEvents LblOPLATA_VBK As System.Windows.Forms.Label
    Friend WithEvents LblSPR_CONFIRM_VBK As System.Windows.Forms.Label
    Friend WithEvents Label91 As System.Windows.Forms.Label
    Friend WithEvents chbPRIZ_NOT_USE As System.Windows.Forms.CheckBox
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
    Friend WithEvents MnuColorOplata As System.Windows.Forms.MenuItem
    Friend WithEvents MnuShowLegOplata As System.Windows.Forms.MenuItem
    Friend WithEvents MnuColorOffOplata As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGridOplata As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid_UserOplata As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid_DefaultOplata As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem28 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid_ModOplata As System.Windows.Forms.MenuItem
    Friend WithEvents CntMnuSpr_Confirm As System.Windows.Forms.ContextMenu
    Friend WithEvents MnuAddSpr_Confirm As System.Windows.Forms.MenuItem
    Friend WithEvents MnuEditSpr_Confirm As System.Windows.Forms.MenuItem
    Friend WithEvents MnuDelSpr_Confirm As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuUseSpr_Confirm_For_Dogovor As System.Windows.Forms.MenuItem
    Friend WithEvents MnuNotUseSpr_Confirm_For_Dogovor As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFindLSpr_Confirm As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuColorSpr_Confirm As System.Windows.Forms.MenuItem
    Friend WithEvents MnuShowLegSpr_Confirm As System.Windows.Forms.MenuItem
    Friend WithEvents MnuColorOffSpr_Confirm As System.Windows.Forms.MenuItem
End Class
End Namespace
