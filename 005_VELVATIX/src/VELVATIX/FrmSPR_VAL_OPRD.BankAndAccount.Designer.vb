Namespace VELVATIX
Partial Class FrmSPR_VAL_OPRD
    Inherits System.Windows.Forms.Form

    Friend WithEvents tbKodValwSchet As System.Windows.Forms.TextBox
    Friend WithEvents Label_tbD_SPR As System.Windows.Forms.Label
    Friend WithEvents ChbFlagReadyToBank As System.Windows.Forms.CheckBox
    Friend WithEvents LblFlagReadyToBank As System.Windows.Forms.Label
    Friend WithEvents LblBankInfo As System.Windows.Forms.Label
    Friend WithEvents TabPageNull As System.Windows.Forms.TabPage
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents BtnClrD_UnLoad As System.Windows.Forms.Button
    Friend WithEvents tbD_UnLoad As System.Windows.Forms.TextBox
    Friend WithEvents LblD_UnLoad As System.Windows.Forms.Label
    Friend WithEvents btnTuningKODOP As System.Windows.Forms.Button
    Friend WithEvents btnAddSchet As System.Windows.Forms.Button
    Friend WithEvents tbKODOP As System.Windows.Forms.TextBox
    Friend WithEvents tbTypeSchet As System.Windows.Forms.TextBox
    Friend WithEvents btnFindSchet As System.Windows.Forms.Button
    Friend WithEvents btnSelectKODOP As System.Windows.Forms.Button
End Class
End Namespace
