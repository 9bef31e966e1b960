Partial Class FrmTuner
    Inherits System.Windows.Forms.Form

    Friend WithEvents TxtPRIM As System.Windows.Forms.TextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents LbFirebrick As System.Windows.Forms.Label
    Friend WithEvents tbPathStream As System.Windows.Forms.TextBox
    Friend WithEvents tbPathToBanks As System.Windows.Forms.TextBox
    Friend WithEvents LblKey4 As System.Windows.Forms.Label
    Friend WithEvents LblKey3 As System.Windows.Forms.Label
    Friend WithEvents LblKey2 As System.Windows.Forms.Label
    Friend WithEvents cmbTYPE As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents LblKey1 As System.Windows.Forms.Label

End Class
