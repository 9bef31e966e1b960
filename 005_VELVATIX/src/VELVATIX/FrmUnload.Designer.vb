Namespace VELVATIX
Partial Class FrmUnload
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents tbPathXmlFile As System.Windows.Forms.TextBox
    Friend WithEvents BtnFolderXmlFile As System.Windows.Forms.Button
    Friend WithEvents btnUnload As System.Windows.Forms.Button
    Friend WithEvents BtnMakeDS As System.Windows.Forms.Button
    Friend WithEvents BtnPreviewDoc As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ChkFlagSPR_CONFIRM As System.Windows.Forms.CheckBox
    Friend WithEvents ChkFlagSPR_VAL_OPR As System.Windows.Forms.CheckBox
    Friend WithEvents ChkFlagSPR_RUB As System.Windows.Forms.CheckBox
    Friend WithEvents btnJournal As System.Windows.Forms.Button
End Class
End Namespace
