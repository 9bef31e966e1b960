Namespace VELVATIX
Partial Class FrmOplataD
    Inherits System.Windows.Forms.Form

    Friend WithEvents LblDESCR_VID_KONTR As System.Windows.Forms.Label
    Friend WithEvents tbD_KONTR_SROK As System.Windows.Forms.TextBox
    Friend WithEvents gb3 As System.Windows.Forms.GroupBox
    Friend WithEvents tbKVALW As System.Windows.Forms.TextBox
    Friend WithEvents btnClearTabUSLUGI As System.Windows.Forms.Button
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents tbVID_KONTR As System.Windows.Forms.TextBox
    Friend WithEvents tbDESCR_VID_KONTR As System.Windows.Forms.TextBox
    Friend WithEvents btnFindSchet As System.Windows.Forms.Button
    Friend WithEvents tbTypeSchet As System.Windows.Forms.TextBox
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents btnClearSchet As System.Windows.Forms.Button
    Friend WithEvents LblNPP_VBK As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents RadioBtn_138I As System.Windows.Forms.RadioButton
    Friend WithEvents RadioBtn_117I As System.Windows.Forms.RadioButton
    Friend WithEvents tbKODOP As System.Windows.Forms.TextBox
    Friend WithEvents btnSelectKODOP As System.Windows.Forms.Button
    Friend WithEvents tbD_OZHID As System.Windows.Forms.TextBox
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents chkKOR As System.Windows.Forms.CheckBox
End Class
End Namespace
