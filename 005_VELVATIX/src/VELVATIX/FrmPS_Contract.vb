' Holds the per-form and shared state of a Windows Forms dialog: DataSets for lookup data, flags
' and saved IDs, references to text boxes and check boxes, private string and Boolean snapshots, a
' grid table style, and the designer's control fields. The constructor builds the controls and
' only then passes the form to HoldTabPagesTillLoad. Members marked Shared exist once for the type
' rather than once per open form, so all instances and outside code read and write the same
' values. Option Strict Off permits late binding and implicit narrowing conversions throughout the
' class.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb

Namespace VELVATIX
Partial Public Class FrmPS_Contract
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each form instance creates its own empty DataSet here, before the constructor body runs.
    ''' </summary>
    Private DS_VID_USLUG As New System.Data.DataSet
    Private DS_Banks As New System.Data.DataSet
    Private DS_InPartner As New System.Data.DataSet

    Private DS_UpolnomBID As New System.Data.DataSet
    Private DS_UpolnomRID As New System.Data.DataSet

    ''' <summary>
    ''' Integer fields start at 0 until code assigns them.
    ''' </summary>
    Private CurUpolnomBID As Integer

    Private CurUpolnomR1ID As Integer
    Private CurUpolnomR2ID As Integer

    ''' <summary>
    ''' Shared initializers run once for the type, so these values are not reset when a second form
    ''' is created and keep whatever the previous form left in them.
    ''' </summary>
    Public Shared Priz_Clear_Fields As Boolean = False 'Flag CLEAR if Edit OK
    Public Shared Priz_ADD As Boolean = False 'Flag Value Adding Success
    Public Shared ID_Saved As Integer = 0 'ID PS
    Public Shared RESIDENT_ID_Saved As Integer = 0
    ''' <summary>
    ''' Starts as an empty string, unlike the private string fields below, which start as Nothing.
    ''' </summary>
    Public Shared strType_PS As String = "" 'Is In/Out PS
    Public Shared DOG_ID_Saved As Integer = 0
    Public Shared DOG_NPP_Saved As Integer = 0

    'P.1.3
    Public Shared N_PS As TextBox 'Form : Contract Rekvizit
    ''' <summary>
    ''' These Shared TextBox references start as Nothing, so code that reads them must assign them
    ''' first or it will raise a NullReferenceException.
    ''' </summary>
    Public Shared RegN1 As TextBox 'Form : Contract Rekvizit
    Public Shared RegN2 As TextBox 'Form : Contract Rekvizit
    Public Shared KodContract As TextBox 'Form : Contract Rekvizit
    Public Shared Rezerv As TextBox 'Form : Contract Rekvizit

    'N Grafi Razdela I
    Public Shared R3_G7 As TextBox
    ''' <summary>
    ''' Shared CheckBox references, also Nothing until assigned.
    ''' </summary>
    Public Shared F1_R3_G8 As CheckBox
    Public Shared F1_R3_G9 As CheckBox
    Public Shared F1_R3_G10 As CheckBox

    ''' <summary>
    ''' Private strings default to Nothing, which is not equal to an empty string under reference
    ''' comparison.
    ''' </summary>
    Private strN_KONTR As String
    Private strD_KONTR As String

    Private strKVALK As String
    Private strSUMK As String
    Private strD_END As String

    Private strR3_G7 As String

    ''' <summary>
    ''' Private Booleans default to False.
    ''' </summary>
    Private vrtbF1_R3_G8 As Boolean
    Private vrchkF1_R3_G9 As Boolean
    Private vrchkF1_R3_G10 As Boolean

    Public Shared D_PS_MOD As TextBox 'Form: FrmPS_Contract
    Public Shared N_PS_MOD As TextBox 'Form: FrmPS_Contract

    Private strTypePS_BeforEdit As String

    ''' <summary>
    ''' This is the only private Boolean that starts True.
    ''' </summary>
    Private RCFortbF1_R63_D_LIST2 As Boolean = True

    Public Shared N_PS_OLD As TextBox 'Form: FrmPS_Contract
    Public Shared N_KONTR As TextBox 'Form: FrmPS_Contract
    Public Shared D_KONTR As TextBox 'Form: FrmPS_Contract
    Public Shared KVALK As ComboBox 'Form: FrmPS_Contract
    Public Shared SUMK As TextBox 'Form: FrmPS_Contract
    Public Shared D_END As TextBox 'Form: FrmPS_Contract

    'Declaration of GRID GRAFA 2 : Razresh
    Private TSGridRAZRESH As New DataGridTableStyle
    Private TSGridRAZRESHColumnsCount As Integer = 0

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' InitializeComponent must run first so that the controls exist before the form is handed to
    ''' HoldTabPagesTillLoad.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        HoldTabPagesTillLoad(Me)
    End Sub

    'Форма переопределяет dispose для очистки списка компонентов.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The component container is disposed only on an explicit dispose and only if it was
        ' created; the base call below runs in every case.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets event handlers bind to these controls through Handles clauses; the fields
    ''' stay Nothing until InitializeComponent assigns them.
    ''' </summary>
    Friend WithEvents tbD_PRED As System.Windows.Forms.TextBox
    Friend WithEvents btnFindDOGOVOR As System.Windows.Forms.Button
    Friend WithEvents TabResidentRekvizit As System.Windows.Forms.TabPage
    Friend WithEvents cmbBanks As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents BtnRekvFromSprav As System.Windows.Forms.Button
    Friend WithEvents ChbPriz_Project As System.Windows.Forms.CheckBox
    Friend WithEvents LblProjectPS As System.Windows.Forms.Label
    Friend WithEvents CntMnuO_Close As System.Windows.Forms.ContextMenu
    Friend WithEvents Mnu3_18_1 As System.Windows.Forms.MenuItem
    Friend WithEvents Mnu3_18_2 As System.Windows.Forms.MenuItem
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents Mnu3_18_3 As System.Windows.Forms.MenuItem
    Friend WithEvents cmbO_CLOSE As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents tbD_PRED_PEREOF As System.Windows.Forms.TextBox
    Friend WithEvents btnEditDogovor As System.Windows.Forms.Button
    Friend WithEvents btnAddDOG_ID As System.Windows.Forms.Button
    Friend WithEvents btnAddDOG_NPP As System.Windows.Forms.Button
    Friend WithEvents lbN_PS_MOD As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents BtnClrD_UnLoad As System.Windows.Forms.Button
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents tbD_UnLoad As System.Windows.Forms.TextBox
    Friend WithEvents LblD_UnLoad As System.Windows.Forms.Label
    Friend WithEvents Label88 As System.Windows.Forms.Label
    Friend WithEvents tbNameP As System.Windows.Forms.TextBox
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents tbD_DOPSOGL As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents TabPS_Contract As System.Windows.Forms.TabControl
    Friend WithEvents tbN_DOPSOGL As System.Windows.Forms.TextBox
    Friend WithEvents TabPageNull As System.Windows.Forms.TabPage
    Friend WithEvents btnAddBank As System.Windows.Forms.Button
    Friend WithEvents TTKodUsl As System.Windows.Forms.ToolTip
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents cmbVID_USLUG As System.Windows.Forms.ComboBox
    Friend WithEvents btnExit As System.Windows.Forms.Button

#End Region

End Class
End Namespace
