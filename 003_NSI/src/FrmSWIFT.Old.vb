' Shows a read-only, sortable grid of rows returned by the stored procedure U_SWIFT_SELECT and
' keeps the main window's status bar and toolbar in step with it. Load points the shared FGrid at
' GridSWIFT and then calls the shared FillGridSWIFT, which binds the data and builds the column
' styles. FGrid, SWIFTCount and strLastMDIForm are shared state that the event handlers read.
' Closing only hides the form, so the same instance and its loaded grid are reused.
Imports System.Data.SqlClient

Partial Public Class FrmSWIFT

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Cancelling the close and hiding keeps the form alive; the status bar is blanked because no
    ''' grid position applies while the form is hidden.
    ''' </summary>
    Private Sub FrmSWIFT_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        FrmMain.FStatusBarPanel.Text = ""
        e.Cancel = True
        Me.Hide()

    End Sub 'ClosingEvent

    Private Sub FrmSWIFT_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' FillGridSWIFT is Shared and reaches the grid only through FGrid, so FGrid must point at
        ' this form's grid before the call.
        FGrid = Me.GridSWIFT
        FillGridSWIFT()

    End Sub

    ''' <summary>
    ''' Rebuilds everything on each call: a new DataSet, a new binding, a fresh SWIFTCount and a new
    ''' table style. Errors are shown through MsgError and not rethrown.
    ''' </summary>
    Public Shared Sub FillGridSWIFT()
        Dim InxCol As Integer
        Dim objDataAdapter As SqlDataAdapter
        Dim objDataSet As New DataSet

        Try
            objDataAdapter = New SqlDataAdapter("EXECUTE U_SWIFT_SELECT ", gConString)
            objDataAdapter.Fill(objDataSet, "SWIFT")

            ' Clearing the old styles before rebinding keeps a previous style from being applied
            ' to the new data.
            FGrid.TableStyles.Clear()
            FGrid.DataSource = objDataSet
            FGrid.DataMember = "SWIFT"
            SWIFTCount = objDataSet.Tables(0).Rows.Count
            ' The status shows the current row over the total; for example, the fourth of 12 rows
            ' gives "4 / 12", and an empty result gives "0 / 0". It is written only when this form
            ' was the last one activated.
            If strLastMDIForm.ToString.Trim.ToUpper = "FrmSWIFT".ToUpper Then FrmMain.FStatusBarPanel.Text = IIf(SWIFTCount = 0, "0", CStr(FGrid.CurrentCell.RowNumber + 1)) & " / " & SWIFTCount.ToString

            Dim GridTableStylePlanDtl As New DataGridTableStyle
            Dim GridTextColumnStylePlanDtl

            GridTableStylePlanDtl.AllowSorting = True
            GridTableStylePlanDtl.ReadOnly = True
            GridTableStylePlanDtl.ColumnHeadersVisible = True
            GridTableStylePlanDtl.MappingName = "SWIFT"
            GridTableStylePlanDtl.RowHeadersVisible = True
            GridTableStylePlanDtl.HeaderFont = New Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
            GridTableStylePlanDtl.AlternatingBackColor = Color.LightGray
            GridTableStylePlanDtl.BackColor = Color.WhiteSmoke
            GridTableStylePlanDtl.PreferredRowHeight = 19
            ' Only KOD, NAMEB and KODS get column styles, so any other column the procedure
            ' returns stays hidden under this table style. Each style starts read-only and
            ' left-aligned, with nulls shown as empty.
            For InxCol = 0 To objDataSet.Tables(0).Columns.Count - 1
                GridTextColumnStylePlanDtl = New DataGridTextBoxColumn
                With GridTextColumnStylePlanDtl
                    .ReadOnly = True
                    .NullText = ""
                    .Alignment = HorizontalAlignment.Left
                End With
                Select Case Trim(objDataSet.Tables(0).Columns(InxCol).ColumnName)
                    Case "KOD"
                        With GridTextColumnStylePlanDtl
                            .HeaderText = "Код СВИФТ"
                            .MappingName = "KOD"
                            .width = 100
                        End With
                        GridTableStylePlanDtl.GridColumnStyles.Add(GridTextColumnStylePlanDtl)
                    Case "NAMEB"
                        With GridTextColumnStylePlanDtl
                            .HeaderText = "Наименование участника системы СВИФТ"
                            .MappingName = "NAMEB"
                            .width = 300
                        End With
                        GridTableStylePlanDtl.GridColumnStyles.Add(GridTextColumnStylePlanDtl)
                    Case "KODS"
                        With GridTextColumnStylePlanDtl
                            .HeaderText = "Код страны"
                            .MappingName = "KODS"
                            .width = 100
                            .Alignment = HorizontalAlignment.Center
                        End With
                        GridTableStylePlanDtl.GridColumnStyles.Add(GridTextColumnStylePlanDtl)
                End Select
            Next
            FGrid.TableStyles.Clear()
            FGrid.TableStyles.Add(GridTableStylePlanDtl)

        Catch ex As Exception
            MsgError("Ошибка чтения информации из таблицы SWIFT." & vbCrLf & ex.Message.ToString, "Справочник СВИФТ")
        Finally
            ' Closing here leaves the shared connection closed even after a failed Fill.
            gConString.Close()
        End Try

    End Sub

    Private Sub FrmSWIFT_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        ' The recorded Tag lets the grid events and FillGridSWIFT tell that this form is the
        ' current one for status updates.
        strLastMDIForm = Me.Tag
        FrmMain.FStatusBarPanel.Text = IIf(SWIFTCount = 0, "0", CStr(FGrid.CurrentCell.RowNumber + 1)) & " / " & SWIFTCount.ToString
        ' In this grid, add, edit, delete and rate loading are turned off, while load-from-DBF and
        ' search are turned on.
        FrmMain.FToolBarAdd.Enabled = False

        FrmMain.FToolBarEdit.Enabled = False

        FrmMain.FToolBarDelete.Enabled = False

        FrmMain.FToolBarLoadKurs.Enabled = False

        FrmMain.FToolBarLoadNSIFromDBF.Enabled = True
        FrmMain.FToolBarFind.Enabled = True

    End Sub 'ActivatedEvent

    Private Sub GridSWIFT_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridSWIFT.CurrentCellChanged
        ' Selecting the current row highlights the whole row, not just one cell.
        If FGrid.CurrentRowIndex >= 0 Then FGrid.Select(FGrid.CurrentRowIndex)
        If strLastMDIForm.ToString.Trim.ToUpper = "FrmSWIFT".ToUpper Then FrmMain.FStatusBarPanel.Text = IIf(SWIFTCount = 0, "0", CStr(FGrid.CurrentCell.RowNumber + 1)) & " / " & SWIFTCount.ToString
    End Sub

    Private Sub FrmSWIFT_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        FrmMain.FToolBarAdd.Enabled = False
        FrmMain.FToolBarEdit.Enabled = False
        FrmMain.FToolBarDelete.Enabled = False
        FrmMain.FToolBarDelete.Enabled = False
        FrmMain.FToolBarFind.Enabled = False
        FrmMain.FToolBarLoadNSIFromDBF.Enabled = False
    End Sub

    Private Sub GridSWIFT_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridSWIFT.Paint
        ' Reselecting the row on each paint keeps the row highlight after the grid redraws.
        If FGrid.CurrentRowIndex >= 0 Then FGrid.Select(FGrid.CurrentRowIndex)
    End Sub

End Class
