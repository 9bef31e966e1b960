Namespace LANMERIA
Partial Class FrmOplataD
    Inherits System.Windows.Forms.Form

    Friend WithEvents BtnExit As System.Windows.Forms.Button
    Friend WithEvents BtnAdd As System.Windows.Forms.Button
    Friend WithEvents ToolTipKODOP As System.Windows.Forms.ToolTip
    Friend WithEvents tabUSLUGI As System.Windows.Forms.TabPage
    Friend WithEvents tabDOP_INFO As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents tabIN_PART As System.Windows.Forms.TabPage
    Friend WithEvents tabOPLATA As System.Windows.Forms.TabPage
    Friend WithEvents tabOPLATA_D As System.Windows.Forms.TabControl
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbNameCountry_IN_BANK As System.Windows.Forms.ComboBox
    Friend WithEvents cmbKODS_IN_BANK As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cmbTYPE_99010 As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cmbTYPE As System.Windows.Forms.ComboBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents tbN_PLAT As System.Windows.Forms.TextBox
    Friend WithEvents tbSUMK As System.Windows.Forms.TextBox
    Friend WithEvents cmbVALP As System.Windows.Forms.ComboBox
    Friend WithEvents tbD_PLAT As System.Windows.Forms.TextBox
    Friend WithEvents cmbNameVALP As System.Windows.Forms.ComboBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents tbPRIM_USL As System.Windows.Forms.TextBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents ChkPRIZ_OUT As System.Windows.Forms.CheckBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents tbHP As System.Windows.Forms.TextBox
    Friend WithEvents tbIN_PART_INN As System.Windows.Forms.TextBox
    Friend WithEvents cmbIN_PART_BANKS As System.Windows.Forms.ComboBox
    Friend WithEvents btnAddIN_PART_BANK As System.Windows.Forms.Button
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents tbN_PS_OLD As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents tbN_REFER As System.Windows.Forms.TextBox
    Friend WithEvents tbD_REFER As System.Windows.Forms.TextBox
    Friend WithEvents tbNPP As System.Windows.Forms.TextBox
    Friend WithEvents tbSUMP As System.Windows.Forms.TextBox
    Friend WithEvents cmbVID_DIRECTION As System.Windows.Forms.ComboBox
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents tbPRIM_BANK As System.Windows.Forms.TextBox
    Friend WithEvents cmbKODOP As System.Windows.Forms.ComboBox
    Friend WithEvents cmbDIRECTION As System.Windows.Forms.ComboBox
    Friend WithEvents cmbNumSchet As System.Windows.Forms.ComboBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents па As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents tbKODS_IN_PART As System.Windows.Forms.TextBox
    Friend WithEvents tbKKURS As System.Windows.Forms.TextBox
    Friend WithEvents tbNameSTR_IN_PART As System.Windows.Forms.TextBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmbListInPartner As System.Windows.Forms.ComboBox
    Friend WithEvents tbD_VAL As System.Windows.Forms.TextBox
    Friend WithEvents tbKodValwSchet As System.Windows.Forms.TextBox
    Friend WithEvents tb As System.Windows.Forms.GroupBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cmbKOD_VAL As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents cmbNameKOD_VAL As System.Windows.Forms.ComboBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents tbSUM_VAL As System.Windows.Forms.TextBox
    Friend WithEvents btnFindInPartner As System.Windows.Forms.Button
    Friend WithEvents btnFindInPartBank As System.Windows.Forms.Button
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents TxtRasp_NameVALK As System.Windows.Forms.TextBox
    Friend WithEvents cmbVID_USLUG As System.Windows.Forms.ComboBox
    Friend WithEvents TxtRasp_VALK As System.Windows.Forms.TextBox
    Friend WithEvents TxtRasp_SUMK_Ostatok As System.Windows.Forms.TextBox
    Friend WithEvents TTKodUsl As System.Windows.Forms.ToolTip
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents cmbBanks As System.Windows.Forms.ComboBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents btnAddInPartner As System.Windows.Forms.Button
    Friend WithEvents TxtRasp_SUMK As System.Windows.Forms.TextBox
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents GBoxRaspred As System.Windows.Forms.GroupBox
    Friend WithEvents TabPageNull As System.Windows.Forms.TabPage
    Friend WithEvents TxtRasp_SUMK_Raspred_PD As System.Windows.Forms.TextBox
    Friend WithEvents tbN_KONTR As System.Windows.Forms.TextBox
    Friend WithEvents TxtRasp_SUMK_Raspred_Vozvrat As System.Windows.Forms.TextBox
    Friend WithEvents TxtRasp_SUMK_Raspred_All As System.Windows.Forms.TextBox
    Friend WithEvents LblBankInfo As System.Windows.Forms.Label
    Friend WithEvents btnTuningKODOP As System.Windows.Forms.Button
    Friend WithEvents btnAddSchet As System.Windows.Forms.Button
    Friend WithEvents btnTuner As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents tbPRIM As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbVALK As System.Windows.Forms.ComboBox
    Friend WithEvents cmbNameVALK As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPS As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbCountry As System.Windows.Forms.ComboBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents CmbNameCountry As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents tbBIK As System.Windows.Forms.TextBox
    Friend WithEvents tbSWIFT As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label

    Private Parent_Form As String = ""
    Private DS_Banks As New System.Data.DataSet()
    Private DS_SCHET As New System.Data.DataSet()
    Private DS_PS As New System.Data.DataSet()
    Private DS_KODOP As New System.Data.DataSet()
    Private DS_VID_USLUG As New System.Data.DataSet()
    Private DS_VID_DIRECTION As New System.Data.DataSet()
    Private DS_IN_PARTNER As New System.Data.DataSet()
    Private DS_IN_PART_BANKS As New System.Data.DataSet()
    Private BANK_ID As String = ""
    Private SCHET_ID As String = ""
    Private PARTNER_ID As String = ""
    Private IN_PART_BANK_ID As String = ""
    Private [TYPE] As String = ""
    Private TYPE_99010 As String = ""
    Private PS_ID As String = ""
    Private components As System.ComponentModel.IContainer

    Public Shared Priz_Clear_Fields As Boolean = False
    Public Shared Priz_ADD As Boolean = False
    Public Shared ID_Saved As Integer = 0
    Public Shared RESIDENT_ID_Saved As Integer = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class
End Namespace
