' Shows a read-only grid of the rows returned by stored procedure U_SWIFT_SELECT and keeps the
' main form's status bar and toolbar in step with it. Load stores the designer grid in the shared
' FGrid field and then calls the shared FillGridSWIFT, which fills a DataSet, binds it, records
' the row count in SWIFTCount and builds a table style for the known columns. Activated,
' Deactivate and CurrentCellChanged share SWIFTCount, FGrid and strLastMDIForm to show a "current
' / total" counter and to switch toolbar buttons. Closing only hides the form, so the instance and
' FGrid stay usable.
Option Explicit On
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports NSI.Common
Public Class FrmSWIFT

    ''' <summary>
    ''' Shared so the shared FillGridSWIFT can reach the grid; it stays Nothing until Load runs, so
    ''' a fill before that fails inside the Try and ends in the error message.
    ''' </summary>
    Public Shared FGrid As DataGrid

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Cancelling the close and hiding keeps this instance and the grid referenced by FGrid alive
    ''' for later refills and reshowing.
    ''' </summary>
    Private Sub FrmSWIFT_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        FrmMain.FStatusBarPanel.Text = ""
        '#60
        e.Cancel = True
        Me.Hide()
    End Sub
    Private Sub FrmSWIFT_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Must run before FillGridSWIFT, which reaches the grid only through FGrid.
        FGrid = GridSWIFT
        FillGridSWIFT()
    End Sub
    ''' <summary>
    ''' Reloads the whole table on each call: fetch, bind to "SWIFT", update the counter, then
    ''' replace the table style.
    ''' </summary>
    Public Shared Sub FillGridSWIFT()
        Dim adtSWIFT As SqlDataAdapter
        Dim DsSWIFT As New DataSet()
        Dim iCol As Integer
        Dim DtgGridTableStyle As DataGridTableStyle
        Dim DtgColumnStyle As Object
        Dim strHeader As String

        Try
            adtSWIFT = New SqlDataAdapter("EXECUTE U_SWIFT_SELECT ", gConString)
            adtSWIFT.Fill(DsSWIFT, "SWIFT")
            ' The table style is rebuilt from scratch each call, so the old one is removed before
            ' rebinding.
            FGrid.TableStyles.Clear()
            FGrid.DataSource = DsSWIFT
            FGrid.DataMember = "SWIFT"
            '------------------------------------------------------------------
            SWIFTCount = DsSWIFT.Tables(0).Rows.Count
            ' The counter is written only when this form was the last one activated, so a refresh
            ' started elsewhere does not overwrite another form's status text; for the third of 25
            ' rows it reads "3 / 25".
            If strLastMDIForm.ToString.Trim.ToUpper = "FrmSWIFT".ToUpper Then
                FrmMain.FStatusBarPanel.Text = CStr(IIf(SWIFTCount = 0, "0", CStr((FGrid.CurrentCell.RowNumber + 1))) & " / " & SWIFTCount.ToString)
            End If
            '------------------------------------------------------------------
            DtgGridTableStyle = New DataGridTableStyle
            With DtgGridTableStyle
                .AllowSorting = True
                .ReadOnly = True
                .ColumnHeadersVisible = True
                ' Must match the DataMember "SWIFT", or the grid ignores this style.
                .MappingName = "SWIFT"
                .RowHeadersVisible = True
                .HeaderFont = New Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
                .AlternatingBackColor = Color.LightGray
                .BackColor = Color.WhiteSmoke
                .PreferredRowHeight = 19
            End With
            ' Result columns other than KOD, NAMEB and KODS get no column style, so the grid does
            ' not show them.
            For iCol = 0 To DsSWIFT.Tables(0).Columns.Count - 1
                ' Declared as Object, so members such as width are resolved by late binding at run
                ' time.
                DtgColumnStyle = New DataGridTextBoxColumn()
                With DtgColumnStyle
                    .ReadOnly = True
                    .NullText = ""
                    .Alignment = HorizontalAlignment.Left
                End With
                strHeader = Trim(DsSWIFT.Tables(0).Columns(iCol).ColumnName)
                Select Case strHeader
                    Case "KOD"
                        With DtgColumnStyle
                            .HeaderText = "Код СВИФТ"
                            .MappingName = "KOD"
                            .width = 100
                        End With
                        DtgGridTableStyle.GridColumnStyles.Add(CType(DtgColumnStyle, DataGridColumnStyle))
                    Case "NAMEB"
                        With DtgColumnStyle
                            .HeaderText = "Наименование участника системы СВИФТ"
                            .MappingName = "NAMEB"
                            .width = 300
                        End With
                        DtgGridTableStyle.GridColumnStyles.Add(CType(DtgColumnStyle, DataGridColumnStyle))
                    Case "KODS"
                        With DtgColumnStyle
                            .HeaderText = "Код страны"
                            .MappingName = "KODS"
                            .width = 100
                            .Alignment = HorizontalAlignment.Center
                        End With
                        DtgGridTableStyle.GridColumnStyles.Add(CType(DtgColumnStyle, DataGridColumnStyle))
                End Select
            Next iCol
            FGrid.TableStyles.Clear()
            FGrid.TableStyles.Add(DtgGridTableStyle)
        Catch Exc As Exception
            ' On failure the grid may already be bound with the default layout.
            MsgError("Ошибка при выполнении хранимой процедуры U_SWIFT_SELECT: " & vbCrLf & Exc.Message.ToString(), "Справочник СВИФТ")
        Finally
            ' Runs on success and on failure, leaving the shared connection closed.
            gConString.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The Tag value is what the "FrmSWIFT" checks in FillGridSWIFT and CurrentCellChanged compare
    ''' against, without regard to case or surrounding spaces.
    ''' </summary>
    Private Sub FrmSWIFT_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        strLastMDIForm = CStr(Me.Tag)
        FrmMain.FStatusBarPanel.Text = CStr(IIf(SWIFTCount = 0, "0", CStr((FGrid.CurrentCell.RowNumber + 1))) & " / " & SWIFTCount.ToString)
        ' This list is read-only here: add, edit and delete stay off, and only DBF loading and
        ' search are offered.
        FrmMain.FToolBarAdd.Enabled = False
        FrmMain.FToolBarEdit.Enabled = False
        FrmMain.FToolBarDelete.Enabled = False
        FrmMain.FToolBarLoadKurs.Enabled = False
        FrmMain.FToolBarLoadNSIFromDBF.Enabled = True
        FrmMain.FToolBarFind.Enabled = True


    End Sub

    ''' <summary>
    ''' Highlights the whole current row and refreshes the position counter as the user moves.
    ''' </summary>
    Private Sub GridSWIFT_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridSWIFT.CurrentCellChanged
        If FGrid.CurrentRowIndex >= 0 Then FGrid.Select(FGrid.CurrentRowIndex)
        If strLastMDIForm.ToString.Trim.ToUpper = "FrmSWIFT".ToUpper Then FrmMain.FStatusBarPanel.Text = CStr(IIf(SWIFTCount = 0, "0", CStr((FGrid.CurrentCell.RowNumber + 1))) & " / " & SWIFTCount.ToString)
    End Sub

    ''' <summary>
    ''' Turns off the buttons this form enabled, so the next activated form sets its own.
    ''' </summary>
    Private Sub FrmSWIFT_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        FrmMain.FToolBarAdd.Enabled = False
        FrmMain.FToolBarEdit.Enabled = False
        FrmMain.FToolBarDelete.Enabled = False
        FrmMain.FToolBarDelete.Enabled = False
        FrmMain.FToolBarFind.Enabled = False
        FrmMain.FToolBarLoadNSIFromDBF.Enabled = False
    End Sub

    ''' <summary>
    ''' Reselects the current row on every repaint so the row highlight survives sorting and
    ''' redraws.
    ''' </summary>
    Private Sub GridSWIFT_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridSWIFT.Paint
        If FGrid.CurrentRowIndex >= 0 Then FGrid.Select(FGrid.CurrentRowIndex)
    End Sub

End Class
