Namespace VELVATIX
Partial Class FrmSPR_CONFIRM_VBKD
    Inherits System.Windows.Forms.Form

    Friend WithEvents tbREGNB_KOR2 As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents chkPRIZ_USE_CALC_FOR_DOG As System.Windows.Forms.CheckBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tbN_GTD As System.Windows.Forms.TextBox
    Friend WithEvents tbD_DOC As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cmbKODD As System.Windows.Forms.ComboBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents cmbDIRECTION As System.Windows.Forms.ComboBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents CmbPRIZ_POST As System.Windows.Forms.ComboBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents cmbKODS As System.Windows.Forms.ComboBox
    Friend WithEvents cmbName_KODS As System.Windows.Forms.ComboBox
    Friend WithEvents chkPR_NOT_CALC As System.Windows.Forms.CheckBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents tbKODD_XML As System.Windows.Forms.TextBox

End Class
End Namespace
