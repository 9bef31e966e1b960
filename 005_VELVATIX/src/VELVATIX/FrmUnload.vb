' Declares a Windows Forms dialog and its form-level state. The designer region builds the
' controls and releases them on dispose. The controls are a DataGrid, four checkbox, count-textbox
' and show-button sets, a protocol-folder picker, an XML file name box, and two combo boxes, each
' with a find button. Field initialisers set up the DataSets, the grid table style, zeroed IDs,
' counters and flags, and empty name and date strings before the constructor body runs.
Imports System.IO
Imports VELVATIX.XmlProcs
Imports VELVATIX.StrProcs
Namespace VELVATIX
Partial Public Class FrmUnload
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

    Public Sub New()
        ' Field initialisers in the variables region run after this base call and before
        ' InitializeComponent.
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The components container is released only on an explicit Dispose (disposing True), not
        ' during finalisation, when other managed objects may already be gone.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call runs in both cases so the form's window handle and child controls are
        ' freed either way.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring these WithEvents lets Handles clauses in the class bind to their events once
    ''' InitializeComponent assigns them.
    ''' </summary>
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TxtRegNum As System.Windows.Forms.TextBox
    Friend WithEvents TxtINN As System.Windows.Forms.TextBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents LblFiery As System.Windows.Forms.Label
    Friend WithEvents ChkPS As System.Windows.Forms.CheckBox
    Friend WithEvents ChkSPR_CONFIRM As System.Windows.Forms.CheckBox
    Friend WithEvents ChkSPR_VAL_OPR As System.Windows.Forms.CheckBox
    Friend WithEvents ChkSPR_RUB As System.Windows.Forms.CheckBox
    Friend WithEvents TxtCount_PS As System.Windows.Forms.TextBox
    Friend WithEvents TxtCount_SPR_CONFIRM As System.Windows.Forms.TextBox
    Friend WithEvents TxtCount_SPR_VAL_OPR As System.Windows.Forms.TextBox
    Friend WithEvents TxtCount_SPR_RUB As System.Windows.Forms.TextBox
    Friend WithEvents GbXmlContent As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' DataGrid is the older grid control and is styled through a DataGridTableStyle, which the ts
    ''' field supplies.
    ''' </summary>
    Friend WithEvents GridDoc As System.Windows.Forms.DataGrid
    Friend WithEvents btnShowPS As System.Windows.Forms.Button
    Friend WithEvents btnShowSPR_CONFIRM As System.Windows.Forms.Button
    Friend WithEvents btnShowSPR_VAL_OPR As System.Windows.Forms.Button
    Friend WithEvents btnShowSPR_RUB As System.Windows.Forms.Button
    Friend WithEvents ToolTip_Comm As System.Windows.Forms.ToolTip
    Friend WithEvents LbCount As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents tbPathProtocol As System.Windows.Forms.TextBox
    Friend WithEvents BtnFolderProtokol As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents btnProt As System.Windows.Forms.Button
    Friend WithEvents GbXmlFile As System.Windows.Forms.GroupBox
    Friend WithEvents cmbResidents As System.Windows.Forms.ComboBox
    Friend WithEvents btnFindResident As System.Windows.Forms.Button
    Friend WithEvents cmbBanks As System.Windows.Forms.ComboBox
    Friend WithEvents btnFindBank As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TxtXMLFileName As System.Windows.Forms.TextBox

#End Region
#Region " Объявление Переменных "
    ''' <summary>
    ''' Each form instance gets its own empty DataSet, and it holds no tables until something fills
    ''' it.
    ''' </summary>
    Dim DSXml As New DataSet
    ''' <summary>
    ''' Both IDs start at 0 before any bank or resident is chosen.
    ''' </summary>
    Dim intBANK_ID As Integer = 0
    Dim intRESIDENT_ID As Integer = 0

    Dim ts As New DataGridTableStyle
    Dim tsColumnsCount As Integer = 0                                           'количество колонок в таблице стиль
    Dim GridDocCount As Integer = 0                                             'количество строк в Datagrid
    ''' <summary>
    ''' Neither the stream nor the writer is created here, so both stay Nothing until assigned.
    ''' </summary>
    Dim fsw As FileStream           'поток открытия 
    Dim sw As StreamWriter

    Dim strProtokolFileName_Short As String = ""                                            'сокращенное имя для файла протокола (из формы без пути)  
    Dim strProtokolFileName As String = ""                                                  'полное имя файла протокола (с указанием пути)
    Dim strXmlFileName As String = ""       'полное имя xml-файла 
    Dim strD_UNLOAD As String = ""          'дата выгрузки
    Dim strD_UNLOAD_with_Sec As String = "" 'дата выгрузки (с секундами)
    Dim strD_UNLOAD_for_Protocol As String = "" 'дата выгрузки в формате для протокола
    Dim strD_UNLOAD_for_Protocol_Name As String = "" 'дата выгрузки в формате для названия протокола

    ''' <summary>
    ''' There are three flags, one for each of SPR_CONFIRM, SPR_VAL_OPR and SPR_RUB, and none for
    ''' PS; all start at 0.
    ''' </summary>
    Dim intFlag_D_PRED_BANK_SPR_CONFIRM As Integer = 0
    Dim intFlag_D_PRED_BANK_SPR_VAL_OPR As Integer = 0
    Dim intFlag_D_PRED_BANK_SPR_RUB As Integer = 0

    ''' <summary>
    ''' These are separate from DSXml, and both are empty when the form is created.
    ''' </summary>
    Dim DS_Residents As New DataSet
    Dim DS_Banks As New DataSet

#End Region

End Class

End Namespace
