Imports VB = Microsoft.VisualBasic
Namespace VELVATIX
Partial Class FrmPS_Credit
	Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "

	Friend WithEvents gridGRAF_VOZVR As System.Windows.Forms.DataGrid
	Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
	Friend WithEvents Label74 As System.Windows.Forms.Label
	Friend WithEvents tbKODSTR As System.Windows.Forms.TextBox
	Friend WithEvents Label75 As System.Windows.Forms.Label
	Friend WithEvents Label76 As System.Windows.Forms.Label
	Friend WithEvents tbSUMPZaim As System.Windows.Forms.TextBox
	Friend WithEvents Label77 As System.Windows.Forms.Label
	Friend WithEvents tbSUM_PROCZaim As System.Windows.Forms.TextBox
	Friend WithEvents tbNameSTRZaim As System.Windows.Forms.TextBox
	Friend WithEvents gridZAIM As System.Windows.Forms.DataGrid
	Friend WithEvents cmbInPartner As System.Windows.Forms.ComboBox
	Friend WithEvents tbF2_R64_USL As System.Windows.Forms.TextBox
	Friend WithEvents Label78 As System.Windows.Forms.Label
	Friend WithEvents tbF2_R63_USL As System.Windows.Forms.TextBox
	Friend WithEvents Label79 As System.Windows.Forms.Label
	Friend WithEvents chkF2_R3_G9 As System.Windows.Forms.CheckBox
	Friend WithEvents TabPS_Credit As System.Windows.Forms.TabControl
	Friend WithEvents TabGrafPayment As System.Windows.Forms.TabPage
	Friend WithEvents btnDel68 As System.Windows.Forms.Button
	Friend WithEvents btnEdit68 As System.Windows.Forms.Button
	Friend WithEvents btnAdd68 As System.Windows.Forms.Button
	Friend WithEvents cmbVALK68 As System.Windows.Forms.ComboBox
	Friend WithEvents cmbNameVALK68 As System.Windows.Forms.ComboBox
	Friend WithEvents cmbVALK64 As System.Windows.Forms.ComboBox
	Friend WithEvents cmbNameVALK64 As System.Windows.Forms.ComboBox
	Friend WithEvents CmbVALK63 As System.Windows.Forms.ComboBox
	Friend WithEvents cmbNameVALK63 As System.Windows.Forms.ComboBox
	Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
	Friend WithEvents tbPRIM As System.Windows.Forms.TextBox
	Friend WithEvents Label80 As System.Windows.Forms.Label
	Friend WithEvents cmbVALK4 As System.Windows.Forms.ComboBox
	Friend WithEvents cmbNameVALK4 As System.Windows.Forms.ComboBox
	Friend WithEvents Label14 As System.Windows.Forms.Label
	Friend WithEvents tbD_PS As System.Windows.Forms.TextBox
	Friend WithEvents Label81 As System.Windows.Forms.Label
	Friend WithEvents Label82 As System.Windows.Forms.Label
#End Region 

End Class
End Namespace
