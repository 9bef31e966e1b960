Namespace VELVATIX
Partial Public Class FrmRaspSPR_CONFIRMOplata
    Inherits System.Windows.Forms.Form

    Private DOG_ID_Saved As Integer = 0
    Private PS_ID_Saved As Integer = 0
    Private tsAutoR As System.Windows.Forms.DataGridTableStyle
    Private tsAutoRColumnsCount As Integer = 0
    Private tsAutoNR As System.Windows.Forms.DataGridTableStyle
    Private tsAutoNRColumnsCount As Integer = 0
    Private tsHandR As System.Windows.Forms.DataGridTableStyle
    Private tsHandRColumnsCount As Integer = 0
    Private tsHandNR As System.Windows.Forms.DataGridTableStyle
    Private tsHandNRColumnsCount As Integer = 0
    Private GridsRaspRowCount As Integer = 0
    Private GridsNotRaspRowCount As Integer = 0
    Private DS_AutoRasp As System.Data.DataSet = New System.Data.DataSet()
    Private DS_AutoNotRasp As System.Data.DataSet = New System.Data.DataSet()
    Private DS_HandRasp As System.Data.DataSet = New System.Data.DataSet()
    Private DS_HandNotRasp As System.Data.DataSet = New System.Data.DataSet()
    Private intCountPForAction As Integer
    Private intCountPFinishedOK As Integer
    Private intCountPFinishedBAD As Integer
    Private blnStopAction As Boolean = False
    Private strSUMMA_ITOGO As Decimal = Decimal.Zero
    Private intTYPE_PD As Integer = 0
    Private components As System.ComponentModel.IContainer
    Public Shared RESIDENT_ID_Saved As Integer = 0
    Public Shared PD_ID_Saved As Integer = 0

    Public Sub New()
        InitializeComponent()
        HoldTabPagesTillLoad(Me)
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents ToolTipKODD As System.Windows.Forms.ToolTip
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents GBoxRaspred As System.Windows.Forms.GroupBox
    Friend WithEvents TxtRasp_VALK As System.Windows.Forms.TextBox
    Friend WithEvents TxtRasp_SUMK_Ostatok As System.Windows.Forms.TextBox
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents TxtRasp_SUMK_Raspred_All As System.Windows.Forms.TextBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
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
    Friend WithEvents btnAutoCancel As System.Windows.Forms.Button
    Friend WithEvents GridAutoNotRasp As System.Windows.Forms.DataGrid
    Friend WithEvents LbCountAutoNotRasp As System.Windows.Forms.Label
    Friend WithEvents btnAutoRasp As System.Windows.Forms.Button
    Friend WithEvents btnSelectRasp As System.Windows.Forms.Button
    Friend WithEvents GBAutoNotRasp As System.Windows.Forms.GroupBox
    Friend WithEvents LblTxtSumCancelRasp As System.Windows.Forms.Label
    Friend WithEvents TxtNameVALP As System.Windows.Forms.TextBox
    Friend WithEvents TxtVALP As System.Windows.Forms.TextBox
    Friend WithEvents TxtNameVALK As System.Windows.Forms.TextBox
    Friend WithEvents TxtVALK As System.Windows.Forms.TextBox
    Friend WithEvents TxtN_PS As System.Windows.Forms.TextBox
    Friend WithEvents btnSelectNotRasp As System.Windows.Forms.Button
    Friend WithEvents btnUnSelectNotRasp As System.Windows.Forms.Button
    Friend WithEvents btnUnSelectRasp As System.Windows.Forms.Button
    Friend WithEvents GBHandNotRasp As System.Windows.Forms.GroupBox
    Friend WithEvents TxtSUMP As System.Windows.Forms.TextBox
    Friend WithEvents TxtSUMK As System.Windows.Forms.TextBox
    Friend WithEvents GBHandRasp As System.Windows.Forms.GroupBox
    Friend WithEvents TabPageNull As System.Windows.Forms.TabPage
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtDOG_Info As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GBAutoRasp As System.Windows.Forms.GroupBox
    Friend WithEvents txtD_DOC As System.Windows.Forms.TextBox
    Friend WithEvents txtKODD As System.Windows.Forms.TextBox
    Friend WithEvents txtN_GTD As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
End Namespace
