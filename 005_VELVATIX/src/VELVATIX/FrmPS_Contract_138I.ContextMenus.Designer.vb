Namespace VELVATIX
Partial Class FrmPS_Contract_138I
    Inherits System.Windows.Forms.Form

    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem18 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem28 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuColorOplata As System.Windows.Forms.MenuItem
    Friend WithEvents MnuShowLegOplata As System.Windows.Forms.MenuItem
    Friend WithEvents MnuColorOffOplata As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGridOplata As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid_UserOplata As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid_DefaultOplata As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid_ModOplata As System.Windows.Forms.MenuItem
    Friend WithEvents LblPRIZ_NOT_USE As System.Windows.Forms.Label
    Friend WithEvents MnuNotUseSpr_Confirm_For_Dogovor As System.Windows.Forms.MenuItem
    Friend WithEvents MnuUseSpr_Confirm_For_Dogovor As System.Windows.Forms.MenuItem
    Friend WithEvents MnuNotUseOPLATA_For_Dogovor As System.Windows.Forms.MenuItem
    Friend WithEvents MnuUseOPLATA_For_Dogovor As System.Windows.Forms.MenuItem
    Friend WithEvents CntMnuSpr_Confirm As System.Windows.Forms.ContextMenu
    Friend WithEvents MnuAddSpr_Confirm As System.Windows.Forms.MenuItem
    Friend WithEvents MnuEditSpr_Confirm As System.Windows.Forms.MenuItem
    Friend WithEvents MnuDelSpr_Confirm As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFindLSpr_Confirm As System.Windows.Forms.MenuItem
    Friend WithEvents MnuColorSpr_Confirm As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGridSpr_Confirm As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid_UserSpr_Confirm As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid_DefaultSpr_Confirm As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid_ModSpr_Confirm As System.Windows.Forms.MenuItem
    Friend WithEvents MnuShowLegSpr_Confirm As System.Windows.Forms.MenuItem
    Friend WithEvents MnuColorOffSpr_Confirm As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
End Class
End Namespace
