Namespace VELVATIX
Partial Class FrmPS_Credit_138I
    Inherits System.Windows.Forms.Form

    Friend WithEvents MnuTunGridSpr_Confirm As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid_UserSpr_Confirm As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid_DefaultSpr_Confirm As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem18 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid_ModSpr_Confirm As System.Windows.Forms.MenuItem
    Friend WithEvents MnuUseOplata_For_Dogovor As System.Windows.Forms.MenuItem
    Friend WithEvents MnuNotUseOplata_For_Dogovor As System.Windows.Forms.MenuItem
    Friend WithEvents LblPRIZ_NOT_USE As System.Windows.Forms.Label
End Class
End Namespace
