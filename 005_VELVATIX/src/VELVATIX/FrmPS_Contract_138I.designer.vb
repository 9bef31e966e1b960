Namespace VELVATIX
    Partial Class FrmPS_Contract_138I
        Inherits System.Windows.Forms.Form

        Friend WithEvents cmbListInPartner As System.Windows.Forms.ComboBox
        Friend WithEvents cmbFIOUpolnomB As System.Windows.Forms.ComboBox
        Friend WithEvents cmbFIOUpolnomR1 As System.Windows.Forms.ComboBox
        Friend WithEvents cmbFIOUpolnomR2 As System.Windows.Forms.ComboBox
        Friend WithEvents tbDatePodpisiB As System.Windows.Forms.TextBox
        Friend WithEvents tbDOLUpolnomB As System.Windows.Forms.ComboBox
        Friend WithEvents tbDOLUpolnomR1 As System.Windows.Forms.ComboBox
        Friend WithEvents tbF1_R3_G8 As System.Windows.Forms.CheckBox
        Friend WithEvents Label19 As System.Windows.Forms.Label
        Friend WithEvents chkF1_R3_G9 As System.Windows.Forms.CheckBox
        Friend WithEvents chkF1_R3_G10 As System.Windows.Forms.CheckBox
        Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
        Friend WithEvents tbPRIM As System.Windows.Forms.TextBox
        Friend WithEvents Label69 As System.Windows.Forms.Label
        Friend WithEvents cmbVALK4 As System.Windows.Forms.ComboBox
        Friend WithEvents cmbNameVALK4 As System.Windows.Forms.ComboBox
        Friend WithEvents tbD_PS As System.Windows.Forms.TextBox
        Friend WithEvents Label50 As System.Windows.Forms.Label
        Friend WithEvents cmbVID_USLUG As System.Windows.Forms.ComboBox
        Friend WithEvents Label52 As System.Windows.Forms.Label
        Friend WithEvents TTKodUsl As System.Windows.Forms.ToolTip
        Friend WithEvents BtnRekvFromSprav As System.Windows.Forms.Button
        Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
        Friend WithEvents btnSave As System.Windows.Forms.Button
        Friend WithEvents cmbBanks As System.Windows.Forms.ComboBox
        Friend WithEvents ChbPriz_Project As System.Windows.Forms.CheckBox
        Friend WithEvents LblProjectPS As System.Windows.Forms.Label
        Friend WithEvents btnAddBank As System.Windows.Forms.Button
        Friend WithEvents cmbO_CLOSE As System.Windows.Forms.ComboBox
        Friend WithEvents btnExit As System.Windows.Forms.Button
        Friend WithEvents TabPageNull As System.Windows.Forms.TabPage
        Friend WithEvents BtnClrD_UnLoad As System.Windows.Forms.Button
        Friend WithEvents tbD_UnLoad As System.Windows.Forms.TextBox
    End Class
End Namespace
