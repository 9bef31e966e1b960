' The Windows Forms designer half of the FrmTuner form. It declares the form's controls: a tab
' control with tab pages, group boxes, labels, text boxes, buttons, a DataGrid, an ImageList, a
' HelpProvider and a FolderBrowserDialog. Alongside them sit a few shared and per-instance state
' fields. The constructor builds the controls through InitializeComponent, and Dispose releases
' the component container when the form is closed. Event handlers elsewhere in the class can
' attach to these controls through Handles clauses because every control field is declared
' WithEvents.
Imports System.Data.SqlClient
Imports System.Windows.Forms.DataGridTableStyle
Imports TUNER_v2_0.FuncLib
Imports System.Drawing.Color


Partial Public Class FrmTuner
    Inherits System.Windows.Forms.Form
    
    #Region " Windows Form Designer generated code "
    
    ''' <summary>
    ''' Construction runs in a fixed order. First the base Form constructor runs, then the field
    ''' initializers below, such as Flag_Changes and TYPE, and only then InitializeComponent. Until
    ''' InitializeComponent returns, every WithEvents control field is still Nothing, so code that
    ''' touches controls must come after that call.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
        
    End Sub
    
    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only on an explicit Dispose or Close, not during finalization. Only in
        ' that case is it valid to touch other managed objects such as the components container.
        If disposing Then
            ' components stays Nothing when the designer added no container-owned components, so
            ' the guard avoids a NullReferenceException in that case.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call runs on both paths, so the form's own window handle and child controls are
        ' released whether or not disposing is True.
        MyBase.Dispose(disposing)
    End Sub
    
    ''' <summary>
    ''' WithEvents means that assigning a new object to one of these fields moves any Handles-bound
    ''' event handlers from the old instance to the new one.
    ''' </summary>
    Friend WithEvents tabTuner As System.Windows.Forms.TabControl
    Friend WithEvents ImageListTuner As System.Windows.Forms.ImageList
    Friend WithEvents tabConnectBase As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents tbUserTmp_PW As System.Windows.Forms.TextBox
    Friend WithEvents tbUserTmp_ID As System.Windows.Forms.TextBox
    Friend WithEvents tbDataBaseName As System.Windows.Forms.TextBox
    Friend WithEvents tbSQLServerName As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents grdBANKS As System.Windows.Forms.DataGrid
    Friend WithEvents btnEditBank As System.Windows.Forms.Button
    Friend WithEvents btnAddBank As System.Windows.Forms.Button
    Friend WithEvents btnDelBank As System.Windows.Forms.Button
    Friend WithEvents btnSaveConnectBase As System.Windows.Forms.Button
    Friend WithEvents tabBankRekvizit As System.Windows.Forms.TabPage
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents tbKey1 As System.Windows.Forms.TextBox
    Friend WithEvents tbKey2 As System.Windows.Forms.TextBox
    Friend WithEvents tbKey3 As System.Windows.Forms.TextBox
    Friend WithEvents tbKey4 As System.Windows.Forms.TextBox
    Friend WithEvents tabDir As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents TxtKPP As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TxtRegion As System.Windows.Forms.TextBox
    Friend WithEvents TxtKorpus As System.Windows.Forms.TextBox
    Friend WithEvents TxtINN As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TxtSub As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents TxtCity As System.Windows.Forms.TextBox
    Friend WithEvents tbNAMER_S As System.Windows.Forms.TextBox
    Friend WithEvents btnFindPathQuery As System.Windows.Forms.Button
    Friend WithEvents tbPathQuery As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TxtHouse As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents TxtDGR As System.Windows.Forms.TextBox
    Friend WithEvents TxtOffice As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    ''' <summary>
    ''' These three fields are Shared, so one value is common to every FrmTuner instance and can be
    ''' read from other classes without a form reference. If two FrmTuner forms are open, they
    ''' overwrite each other's grid, table style and column count.
    ''' </summary>
    Public Shared FGrid As DataGrid
    Public Shared FTS As DataGridTableStyle
    Public Shared FTSColumnsCount As Integer
    ''' <summary>
    ''' Flag_Changes and TYPE are per-instance and are set before InitializeComponent runs. TYPE
    ''' starts as an empty string rather than Nothing, so it can be compared or concatenated before
    ''' anything assigns it.
    ''' </summary>
    Private Flag_Changes As Boolean = False
    Private TYPE As String = ""
    Friend WithEvents tbPathProtokol As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents tbPathTemp As System.Windows.Forms.TextBox
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents btnFindPathProtokol As System.Windows.Forms.Button
    Friend WithEvents btnFindPathCentralBank As System.Windows.Forms.Button
    Friend WithEvents btnFindPathF665 As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TxtPunkt As System.Windows.Forms.TextBox
    Friend WithEvents btnFindPathTemp As System.Windows.Forms.Button
    Friend WithEvents btnSavePathDir As System.Windows.Forms.Button
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents tbNameR As System.Windows.Forms.TextBox
    Friend WithEvents TxtStreet As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TxtOGRN As System.Windows.Forms.TextBox

    #End Region
End Class
