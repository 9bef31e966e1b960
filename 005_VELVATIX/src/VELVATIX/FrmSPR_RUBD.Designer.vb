Namespace VELVATIX
Partial Class FrmSPR_RUBD
    Inherits System.Windows.Forms.Form

    Private Parent_Form As String = ""
    Private DS_Banks As System.Data.DataSet = New System.Data.DataSet()
    Private DS_RUB_SCHET As System.Data.DataSet = New System.Data.DataSet()
    Private DS_RUB_PS As System.Data.DataSet = New System.Data.DataSet()
    Private DS_SPR As System.Data.DataSet = New System.Data.DataSet()
    Private DS_KODOP As System.Data.DataSet = New System.Data.DataSet()
    Private DS_UpolnomBID As System.Data.DataSet = New System.Data.DataSet()
    Private DS_UpolnomRID As System.Data.DataSet = New System.Data.DataSet()
    Private NumberSpravki As String = ""
    Private FLAG_READY_TO_BANK As String = ""

    Public Shared Priz_Clear_Fields As Boolean = False
    Public Shared Priz_ADD_Spr As Boolean = False
    Public Shared Priz_ADD_Opr As Boolean = False
    Public Shared Priz_DEL_Spr As Boolean = False
    Public Shared Priz_DEL_Opr As Boolean = False
    Public Shared SPR_ID_Saved As Integer = 0
    Public Shared NPP_Saved As Integer = 0
    Public Shared RESIDENT_ID_Saved As Integer = 0

    Public Sub New()
        InitializeComponent()
        HoldTabPagesTillLoad(Me)
    End Sub

    'Форма переопределяет dispose для очистки списка компонентов.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tbNumberSpravki As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tbD_PRED As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents tbNPP As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbExit As System.Windows.Forms.Button
    Friend WithEvents tbD_ZACH As System.Windows.Forms.TextBox
    Friend WithEvents cmbKODOP As System.Windows.Forms.ComboBox
    Friend WithEvents tbSUM_RUB As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cmbPS As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbNumSchet As System.Windows.Forms.ComboBox
    Friend WithEvents па As System.Windows.Forms.Label
    Friend WithEvents tbKKURS As System.Windows.Forms.TextBox
    Friend WithEvents cmbVALK As System.Windows.Forms.ComboBox
    Friend WithEvents tbKODOP As System.Windows.Forms.TextBox
    Friend WithEvents tbTypeSchet As System.Windows.Forms.TextBox
    Friend WithEvents btnSelectKODOP As System.Windows.Forms.Button
    Friend WithEvents btnTuningKODOP As System.Windows.Forms.Button
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents tbDOLUpolnomR1 As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents tbDOLUpolnomB As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents cmbFIOUpolnomR2 As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbFIOUpolnomR1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents cmbFIOUpolnomB As System.Windows.Forms.ComboBox
    Friend WithEvents tbSUMK As System.Windows.Forms.TextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents cmbBanks As System.Windows.Forms.ComboBox
    Friend WithEvents cmbNumberSpravki As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents LblBankInfo As System.Windows.Forms.Label
    Friend WithEvents tbD_PRED_BANK As System.Windows.Forms.TextBox
    Friend WithEvents TabPagePodpisi As System.Windows.Forms.TabPage
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnFindSchet As System.Windows.Forms.Button
    Friend WithEvents TabPageGeneral As System.Windows.Forms.TabPage
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents ToolTipKODOP As System.Windows.Forms.ToolTip
    Friend WithEvents LblFlagReadyToBank As System.Windows.Forms.Label
    Friend WithEvents ChbFlagReadyToBank As System.Windows.Forms.CheckBox
    Friend WithEvents LblD_UnLoad As System.Windows.Forms.Label
    Friend WithEvents tbD_UnLoad As System.Windows.Forms.TextBox
    Friend WithEvents btnAddSchet As System.Windows.Forms.Button
    Friend WithEvents tbPrim As System.Windows.Forms.TextBox
    Friend WithEvents TabPageNull As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents tbDOLUpolnomR2 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents BtnClrD_UnLoad As System.Windows.Forms.Button
    Friend WithEvents cmbNameVALK As System.Windows.Forms.ComboBox
End Class
End Namespace
