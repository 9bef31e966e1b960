' Declares the fields and controls of a Windows Forms dialog, along with its construction and
' disposal. Four DataGrid controls are set up with four separate DataSets, each with its own
' DataGridTableStyle and column counter. They are split into auto and hand groups, and each group
' into rasp and not-rasp halves. Row counters, action counters and a stop flag hold per-instance
' progress, while two Shared IDs outlive any single form instance. With Option Strict Off,
' implicit narrowing conversions and late-bound calls compile in this file.
Option Strict Off
Option Explicit On 
Imports VB = Microsoft.VisualBasic
Namespace VELVATIX
Partial Public Class FrmRaspOplataSPR_CONFIRM
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Shared, so one value is seen by every instance and by outside code without an instance, and
    ''' it keeps whatever was last assigned after a form closes.
    ''' </summary>
    Public Shared RESIDENT_ID_Saved As Integer = 0
    Public Shared OPL_ID_Saved As Integer = 0
    ''' <summary>
    ''' Unlike the two Shared IDs above, these belong to one form instance and start at zero with
    ''' each new form.
    ''' </summary>
    Dim DOG_ID_Saved As Integer = 0
    Dim PS_ID_Saved As Integer = 0
    ''' <summary>
    ''' Each table style is paired with the column counter declared after it, and the four pairs are
    ''' named to match the four grids by their Auto/Hand and R/NR parts.
    ''' </summary>
    Dim tsAutoR As System.Windows.Forms.DataGridTableStyle
    Dim tsAutoRColumnsCount As Integer = 0
    Dim tsAutoNR As System.Windows.Forms.DataGridTableStyle
    Dim tsAutoNRColumnsCount As Integer = 0
    Dim tsHandR As System.Windows.Forms.DataGridTableStyle
    Dim tsHandRColumnsCount As Integer = 0
    Dim tsHandNR As System.Windows.Forms.DataGridTableStyle
    Dim tsHandNRColumnsCount As Integer = 0
    Dim GridsRaspRowCount As Integer = 0
    Dim GridsNotRaspRowCount As Integer = 0
    ''' <summary>
    ''' Each DataSet is created along with the form, so it is never Nothing, but it holds no tables
    ''' until some are added.
    ''' </summary>
    Dim DS_AutoRasp As System.Data.DataSet = New System.Data.DataSet
    Dim DS_AutoNotRasp As System.Data.DataSet = New System.Data.DataSet
    Dim DS_HandRasp As System.Data.DataSet = New System.Data.DataSet
    Dim DS_HandNotRasp As System.Data.DataSet = New System.Data.DataSet
    ''' <summary>
    ''' These counters have no initializer and so start at zero, like the other Integer fields.
    ''' </summary>
    Dim intCountPDForAction As Integer
    Dim intCountPDFinishedOK As Integer
    Dim intCountPDFinishedBAD As Integer
    Dim blnStopAction As Boolean = False
    ''' <summary>
    ''' Declared Decimal despite its prefix, so sums kept here avoid binary floating-point rounding;
    ''' it starts at zero.
    ''' </summary>
    Dim strSUMMA_ITOGO As Decimal = 0
    Dim intTYPE_Oplata As Integer = 0
    Private components As System.ComponentModel.IContainer
    Friend WithEvents ToolTipKODD As System.Windows.Forms.ToolTip
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents GBoxRaspred As System.Windows.Forms.GroupBox
    Friend WithEvents TxtRasp_VALK As System.Windows.Forms.TextBox
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents TxtRasp_SUMK_Raspred_PD As System.Windows.Forms.TextBox
    Friend WithEvents TxtRasp_SUMK_Raspred_Vozvrat As System.Windows.Forms.TextBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents TxtRasp_SUMK_Ostatok As System.Windows.Forms.TextBox
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents TxtRasp_SUMK_Raspred_All As System.Windows.Forms.TextBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents TabPageAuto As System.Windows.Forms.TabPage
    Friend WithEvents TabPageHand As System.Windows.Forms.TabPage
    Friend WithEvents GridHandRasp As System.Windows.Forms.DataGrid
    Friend WithEvents LbCountHandRasp As System.Windows.Forms.Label
    Friend WithEvents TxtSumCancelRasp As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents TxtSumRasp As System.Windows.Forms.TextBox
    Friend WithEvents GridHandNotRasp As System.Windows.Forms.DataGrid
    Friend WithEvents LbCountHandNotRasp As System.Windows.Forms.Label
    Friend WithEvents btnHandCancel As System.Windows.Forms.Button
    Friend WithEvents btnHandRasp As System.Windows.Forms.Button
    Friend WithEvents GridAutoRasp As System.Windows.Forms.DataGrid
    Friend WithEvents LbCountAutoRasp As System.Windows.Forms.Label
    Friend WithEvents btnUnSelectNotRasp As System.Windows.Forms.Button
    Friend WithEvents TxtSUMP As System.Windows.Forms.TextBox
    Friend WithEvents TxtSUMK As System.Windows.Forms.TextBox
    Friend WithEvents txtDOG_Info As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtKODOP As System.Windows.Forms.TextBox
    Friend WithEvents txtDIRECTION As System.Windows.Forms.TextBox
    Friend WithEvents GBHandRasp As System.Windows.Forms.GroupBox
    Friend WithEvents TabPageNull As System.Windows.Forms.TabPage
    Friend WithEvents btnAutoCancel As System.Windows.Forms.Button
    Friend WithEvents GridAutoNotRasp As System.Windows.Forms.DataGrid
    Friend WithEvents LbCountAutoNotRasp As System.Windows.Forms.Label
    Friend WithEvents btnAutoRasp As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnSelectRasp As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GBHandNotRasp As System.Windows.Forms.GroupBox
    Friend WithEvents GBAutoRasp As System.Windows.Forms.GroupBox
    Friend WithEvents GBAutoNotRasp As System.Windows.Forms.GroupBox
    Friend WithEvents btnUnSelectRasp As System.Windows.Forms.Button
    Friend WithEvents btnSelectNotRasp As System.Windows.Forms.Button
    Friend WithEvents LblTxtSumCancelRasp As System.Windows.Forms.Label
    Friend WithEvents TxtN_PS As System.Windows.Forms.TextBox
    Friend WithEvents txtD_REFER As System.Windows.Forms.TextBox
    Friend WithEvents TxtVALK As System.Windows.Forms.TextBox
    Friend WithEvents TxtNameVALK As System.Windows.Forms.TextBox
    Friend WithEvents TxtVALP As System.Windows.Forms.TextBox
    Friend WithEvents TxtNameVALP As System.Windows.Forms.TextBox

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Runs after InitializeComponent, so the controls it can reach through Me already exist.
        HoldTabPagesTillLoad(Me)
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components stays Nothing if no designer component was added, hence the check, and it is
        ' released only on an explicit Dispose, not during finalization.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Called on every path and last, so the base form disposes its own handle and child
        ' controls after the container is gone.
        MyBase.Dispose(disposing)
    End Sub
End Class
End Namespace
