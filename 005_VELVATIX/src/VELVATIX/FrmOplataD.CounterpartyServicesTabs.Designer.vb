Namespace VELVATIX
Partial Class FrmOplataD
    Inherits System.Windows.Forms.Form

#Region "Код, автоматически созданный конструктором форм Windows "
    Friend WithEvents tbN_PS_OLD As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents tbPRIM As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents btnAddIN_PART_BANK As System.Windows.Forms.Button
    Friend WithEvents cmbIN_PART_BANKS As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents tbIN_PART_INN As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tbBIK As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents tbSWIFT As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents tbHP As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents CmbNameCountry As System.Windows.Forms.ComboBox
    Friend WithEvents ChkPRIZ_OUT As System.Windows.Forms.CheckBox
    Friend WithEvents cmbCountry As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents tbPRIM_USL As System.Windows.Forms.TextBox
    Friend WithEvents btnAddInPartner As System.Windows.Forms.Button
    Friend WithEvents cmbListInPartner As System.Windows.Forms.ComboBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents tbD_PLAT As System.Windows.Forms.TextBox
    Friend WithEvents tbN_PLAT As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents TTKodUsl As System.Windows.Forms.ToolTip
    Friend WithEvents cmbVID_USLUG As System.Windows.Forms.ComboBox
    Friend WithEvents cmbVID_DIRECTION As System.Windows.Forms.ComboBox
    Friend WithEvents tbPRIM_BANK As System.Windows.Forms.TextBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents tbKODS_IN_PART As System.Windows.Forms.TextBox
    Friend WithEvents tbNameSTR_IN_PART As System.Windows.Forms.TextBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents tbD_VAL As System.Windows.Forms.TextBox
    Friend WithEvents tbKodValwSchet As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents cmbKOD_VAL As System.Windows.Forms.ComboBox
    Friend WithEvents cmbNameKOD_VAL As System.Windows.Forms.ComboBox
#End Region

End Class
End Namespace
