' Sets up the main form's shared child forms, toolbar buttons, combo boxes and status bar, plus
' child forms owned by each instance, and handles disposal. Shared fields get their values in this
' file's declaration order when FrmMain's shared members are first used. As a result, Fmain is
' created partway through that sequence.
Option Strict On
Option Explicit On 

Imports System.Drawing.Printing
Imports System.Net.Sockets
Imports System.Net.Dns

Namespace VELVATIX
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "
    Public Shared FFrmDOGOVOR As New FrmDOGOVOR
    Public Shared FFrmListPS As New FrmListPS
    Public Shared FFrmOplata As New FrmOplata
    Public Shared FFrmOplataItogi As New FrmOplataItogi
    ''' <summary>
    ''' The instance fields declared below, including the eight child forms, are set right after
    ''' MyBase.New() and before InitializeComponent, so each FrmMain gets its own copies.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub
    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose; a finalizer call with
        ' disposing False skips them and goes straight to the base class.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    ''' <summary>
    ''' These are also Shared, so they are built together with the forms above, before Fmain's
    ''' constructor runs.
    ''' </summary>
    Public Shared FFrmSPR_VAL_OPR As New FrmSPR_VAL_OPR
    Public Shared FFrmSPR_CONFIRM As New FrmSPR_CONFIRM
    Public Shared FFrmSPR_RUB As New FrmSPR_RUB
    Public Shared FFrmFiles As New FrmFiles
#End Region
    ''' <summary>
    ''' This form is built during shared initialization, so the shared toolbar buttons, combo boxes,
    ''' status bar and button declared after it in this file are still Nothing while its constructor
    ''' runs.
    ''' </summary>
    Public Shared Fmain As FrmMain = New FrmMain
    Public Shared FToolBarAdd As ToolBarButton = New ToolBarButton
    Public Shared FToolBarEdit As ToolBarButton = New ToolBarButton
    Public Shared FToolBarDelete As ToolBarButton = New ToolBarButton
    Public Shared FToolBarRefresh As ToolBarButton = New ToolBarButton
    Public Shared FToolBarPrint As ToolBarButton = New ToolBarButton
    Public Shared FToolBarView As ToolBarButton = New ToolBarButton
    Public Shared FToolBarFind As ToolBarButton = New ToolBarButton
    Public Shared FToolBarFiltr As ToolBarButton = New ToolBarButton
    Public Shared FToolBarPerenos As ToolBarButton = New ToolBarButton
    Public Shared FToolBarRaspred As ToolBarButton = New ToolBarButton
    Public Shared FToolBarTuning As ToolBarButton = New ToolBarButton
    Public Shared FCmbResidents As ComboBox = New ComboBox
    Public Shared FCmbRESIDENT_ID As ComboBox = New ComboBox
    Public Shared FCmbPS As ComboBox = New ComboBox
    Public Shared FCmbPS_ID As ComboBox = New ComboBox
    Public Shared FStatusBarPanel As StatusBarPanel = New StatusBarPanel
    Public Shared FStatusBar As StatusBar = New StatusBar
    Public Shared FbtnFindPS As Button = New Button
    Dim Priz_Refresh As Boolean = False
    Friend FFrmBanks As FrmBanks = New FrmBanks
    Public FFrmUpolnom As FrmUpolnomR = New FrmUpolnomR
    Public FFrmScheta As FrmScheta = New FrmScheta
    Public FFrmIn_Partner As FrmIn_Partner = New FrmIn_Partner
    Public FFrmIn_Part_Banks As FrmIn_Part_Banks = New FrmIn_Part_Banks
    Public FFrmOBESPECH As FrmOBESPECH = New FrmOBESPECH
    Public FFrmKREDIT As FrmKREDIT = New FrmKREDIT
    Public FFrmISPOLNEN As FrmISPOLNEN = New FrmISPOLNEN

End Class
End Namespace
