Option Strict Off
Option Explicit On

Namespace VELVATIX
Partial Class FrmSPR_VAL_OPRD_138I
    Inherits System.Windows.Forms.Form

    Public Shared Priz_Clear_Fields As Boolean = VELVATIX.FrmSPR_VAL_OPRD.Priz_Clear_Fields
    Public Shared Priz_ADD_Spr As Boolean = False
    Public Shared Priz_ADD_Opr As Boolean = False

    Public Shared RESIDENT_ID_Saved As Integer = 0
    Public Shared VO_ID_Saved As Integer = 0
    Public Shared SPR_ID_Saved As Integer = 0

    Private Parent_Form As String = ""
    Private DS_Banks As New System.Data.DataSet()
    Private DS_SCHET As New System.Data.DataSet()
    Private DS_PS As New System.Data.DataSet()
    Private DS_SPR As New System.Data.DataSet()
    Private DS_KODOP As New System.Data.DataSet()
    Private DS_UpolnomBID As New System.Data.DataSet()
    Private DS_UpolnomRID As New System.Data.DataSet()
    Private SCHET_ID As String = ""
    Private DIRECTION As String = ""
    Private PS_ID As String = ""
    Private NumberSpravki As String = ""
    Private FLAG_READY_TO_BANK As String = ""
    Private saveFromOplata_SCHET_ID As Integer
    Private saveFromOplata_KODS_IN_BANK As String = ""

    Private components As System.ComponentModel.IContainer

    Public Sub New()
        InitializeComponent()
        HoldTabPagesTillLoad(Me)
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tbD_PRED As System.Windows.Forms.TextBox
    Friend WithEvents cmbExit As System.Windows.Forms.Button
    Friend WithEvents tbNumberSpravki As System.Windows.Forms.TextBox
    Friend WithEvents cmbNumberSpravki As System.Windows.Forms.ComboBox
    Friend WithEvents ToolTipKODOP As System.Windows.Forms.ToolTip
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents tbD_PRED_BANK As System.Windows.Forms.TextBox
    Friend WithEvents cmbBanks As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPageGeneral As System.Windows.Forms.TabPage
    Friend WithEvents TabPagePodpisi As System.Windows.Forms.TabPage
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents tbPrim As System.Windows.Forms.TextBox
    Friend WithEvents cmbNameVALK As System.Windows.Forms.ComboBox
    Friend WithEvents tbD_ACCEPT As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents TabPageNull As System.Windows.Forms.TabPage
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents tbKodValwSchet As System.Windows.Forms.TextBox
    Friend WithEvents tbSUMP As System.Windows.Forms.TextBox
    Friend WithEvents tbNPP As System.Windows.Forms.TextBox
    Friend WithEvents cmbDIRECTION As System.Windows.Forms.ComboBox
    Friend WithEvents tbKODOP As System.Windows.Forms.TextBox
    Friend WithEvents btnSelectKODOP As System.Windows.Forms.Button
    Friend WithEvents lbKOR As System.Windows.Forms.Label
    Friend WithEvents btnTuningKODOP As System.Windows.Forms.Button
    Friend WithEvents cmbKODOP As System.Windows.Forms.ComboBox
    Friend WithEvents tbD_OZHID As System.Windows.Forms.TextBox
    Friend WithEvents cmbKODS_IN_BANK As System.Windows.Forms.ComboBox
    Friend WithEvents cmbNameCountry_IN_BANK As System.Windows.Forms.ComboBox
    Friend WithEvents chkKOR As System.Windows.Forms.CheckBox
    Friend WithEvents LblBankInfo As System.Windows.Forms.Label
    Friend WithEvents cmbNumSchet As System.Windows.Forms.ComboBox
    Friend WithEvents btnAddSchet As System.Windows.Forms.Button
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents BtnClrD_UnLoad As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents tbD_UnLoad As System.Windows.Forms.TextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmbVALK As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents LblD_UnLoad As System.Windows.Forms.Label
    Friend WithEvents btnFindSchet As System.Windows.Forms.Button
    Friend WithEvents cmbPS As System.Windows.Forms.ComboBox
    Friend WithEvents tbTypeSchet As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents btnClearSchet As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents ChbFlagReadyToBank As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents tbD_UVED As System.Windows.Forms.TextBox
    Friend WithEvents tbN_DOG As System.Windows.Forms.TextBox
    Friend WithEvents tbD_DOG As System.Windows.Forms.TextBox
    Friend WithEvents tbDOLUpolnomR2 As System.Windows.Forms.TextBox
    Friend WithEvents tbD_SPR_DR_BANK As System.Windows.Forms.TextBox
    Friend WithEvents tbD_IZM_FOR_KOR As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents LblFlagReadyToBank As System.Windows.Forms.Label
    Friend WithEvents tbSUMK As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cmbFIOUpolnomB As System.Windows.Forms.ComboBox
    Friend WithEvents cmbNameVALP As System.Windows.Forms.ComboBox
    Friend WithEvents cmbFIOUpolnomR1 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbVALP As System.Windows.Forms.ComboBox
    Friend WithEvents cmbFIOUpolnomR2 As System.Windows.Forms.ComboBox
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents tbDOLUpolnomB As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents tbD_SPR As System.Windows.Forms.TextBox
    Friend WithEvents tbDOLUpolnomR1 As System.Windows.Forms.TextBox
    Friend WithEvents tbN_UVED As System.Windows.Forms.TextBox
    Friend WithEvents Label_tbD_SPR As System.Windows.Forms.Label
    Friend WithEvents па As System.Windows.Forms.Label
    Friend WithEvents tbKKURS As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
End Class
End Namespace
