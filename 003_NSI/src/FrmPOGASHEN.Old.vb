' Shows a read-only grid of repayment-term codes that the U_POGASHEN_SELECT stored procedure
' returns, inside the main window's MDI frame. The shared FGrid field points at the form's grid,
' so the shared FillGridPOGASHEN can reload it without a form instance. The load count is kept in
' the shared POGASHENCount, which the activate and cell-change handlers use for the status bar
' text. Closing only hides the form, so the same instance and grid are shown again later.
Option Strict Off
Option Explicit On

Imports Microsoft.Win32
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Data.OleDb

Public Class FrmPOGASHEN
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set on Load. FillGridPOGASHEN needs Load to have run before it is called.
    ''' </summary>
    Public Shared FGrid As DataGrid

    Private Sub FrmPOGASHEN_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        FrmMain.FStatusBarPanel.Text = ""
        ' Cancelling the close and hiding keeps the form and its loaded data alive for reuse.
        e.Cancel = True
        Me.Hide()

    End Sub

    Private Sub FrmPOGASHEN_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FGrid = GridPOGASHEN

        FillGridPOGASHEN()

    End Sub

    Public Shared Sub FillGridPOGASHEN()
        Dim DataAdapter As SqlDataAdapter
        Dim DataSet As New DataSet

        Try
            Try
                DataAdapter = New SqlDataAdapter("EXECUTE U_POGASHEN_SELECT ", gConString)

                DataAdapter.Fill(DataSet, "POGASHEN")
                ' Removes the previous style before rebinding, so it does not apply to the new
                ' data while the grid rebinds.
                FGrid.TableStyles.Clear()
                FGrid.DataSource = DataSet
                FGrid.DataMember = "POGASHEN"

                POGASHENCount = DataSet.Tables(0).Rows.Count

                ' The status text is only written when this form was the last one activated, so it
                ' does not overwrite another form's counter.
                If strLastMDIForm.ToString.Trim.ToUpper = "FrmPOGASHEN".ToUpper Then
                    ' With the first row current and 12 rows this shows "1 / 12". An empty table
                    ' shows "0 / 0".
                    FrmMain.FStatusBarPanel.Text = IIf(POGASHENCount = 0, "0", FGrid.CurrentCell.RowNumber + 1) & " / " & POGASHENCount.ToString

                End If

                Dim ColumnWidth As DataGridTableStyle
                Dim COL As Object
                Dim i As Integer

                ColumnWidth = New DataGridTableStyle
                ColumnWidth.AllowSorting = True
                ColumnWidth.ReadOnly = True
                ColumnWidth.ColumnHeadersVisible = True
                ColumnWidth.MappingName = "POGASHEN"
                ColumnWidth.RowHeadersVisible = True
                ColumnWidth.HeaderFont = New Font("Microsoft Sans Serif", 8.25, FontStyle.Bold, GraphicsUnit.Point, 204)
                ColumnWidth.AlternatingBackColor = Color.LightGray
                ColumnWidth.BackColor = Color.WhiteSmoke
                ColumnWidth.PreferredRowHeight = 19

                ' Only KOD and NAMEPOG get column styles. Because the table style lists columns
                ' explicitly, any other returned column is not displayed.
                For i = 0 To DataSet.Tables(0).Columns.Count - 1
                    COL = New DataGridTextBoxColumn

                    COL.ReadOnly = True
                    COL.NullText = ""
                    COL.Alignment = HorizontalAlignment.Left

                    Select Case Trim(DataSet.Tables(0).Columns.Item(i).ColumnName)
                        Case "KOD"
                            ' Chr(13) & Chr(10) splits the header over two lines.
                            COL.HeaderText = "Код срока" & Chr(13) & Chr(10) & "погашения"
                            COL.MappingName = "KOD"
                            COL.width = 100
                            COL.Alignment = HorizontalAlignment.Center

                            ColumnWidth.GridColumnStyles.Add(COL)

                        Case "NAMEPOG"
                            COL.HeaderText = "Описание"
                            COL.MappingName = "NAMEPOG"
                            COL.width = 400

                            ColumnWidth.GridColumnStyles.Add(COL)

                    End Select

                Next

                FGrid.TableStyles.Clear()
                FGrid.TableStyles.Add(ColumnWidth)

            Catch ex As Exception
                MsgError("Ошибка чтения информации из таблицы POGASHEN." & Chr(13) & Chr(10) & ex.Message.ToString, "Справочник кодов срока погашения суммы")
                ' The Finally block still runs after this exit, so the connection is closed either
                ' way.
                Exit Sub

            End Try

        Finally
            gConString.Close()
        End Try

    End Sub

    Private Sub FrmPOGASHEN_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Records this form as the active one. The status bar checks compare against this value.
        strLastMDIForm = Me.Tag
        FrmMain.FStatusBarPanel.Text = IIf(POGASHENCount = 0, "0", FGrid.CurrentCell.RowNumber + 1) & " / " & POGASHENCount.ToString

        ' This reference list is view-only here, so only Find is enabled.
        FrmMain.FToolBarAdd.Enabled = False
        FrmMain.FToolBarEdit.Enabled = False
        FrmMain.FToolBarDelete.Enabled = False
        FrmMain.FToolBarLoadKurs.Enabled = False
        FrmMain.FToolBarFind.Enabled = True

    End Sub

    Private Sub GridPOGASHEN_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridPOGASHEN.CurrentCellChanged
        If FGrid.CurrentRowIndex >= 0 Then
            ' Selecting the whole row keeps the current record highlighted as the cursor moves.
            FGrid.Select(FGrid.CurrentRowIndex)
        End If

        If strLastMDIForm.ToString.Trim.ToUpper = "FrmPOGASHEN".ToUpper Then
            FrmMain.FStatusBarPanel.Text = IIf(POGASHENCount = 0, "0", FGrid.CurrentCell.RowNumber + 1) & " / " & POGASHENCount.ToString

        End If

    End Sub

    Private Sub FrmPOGASHEN_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        ' LoadKurs is left as it is. Activation of the next form sets the buttons it needs.
        FrmMain.FToolBarAdd.Enabled = False
        FrmMain.FToolBarEdit.Enabled = False
        FrmMain.FToolBarDelete.Enabled = False
        FrmMain.FToolBarFind.Enabled = False

    End Sub

    Private Sub GridPOGASHEN_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridPOGASHEN.Paint
        ' A repaint can drop the row highlight, so the current row is selected again on every
        ' paint.
        If FGrid.CurrentRowIndex >= 0 Then
            FGrid.Select(FGrid.CurrentRowIndex)
        End If

    End Sub

End Class
