''' <summary>
''' Shows a read-only, sortable grid of the VIDOB reference rows that the U_VIDOB_SELECT stored
''' procedure returns inside the main window. Load binds the shared FGrid to the designer grid and
''' then runs FillGridVIDOB, which fills a DataSet, stores the row count in VIDOBCount and builds
''' the column layout. Activation, cell changes and repaints keep the whole current row highlighted
''' and put "current / total" in the main status bar. Closing only hides the form, so the same
''' instance and grid are reused.
''' </summary>
Public Class FrmVIDOB

    ''' <summary>
    ''' Shared so that the Shared FillGridVIDOB can reach the grid; it is Nothing until Load assigns
    ''' it, so the fill cannot run before the form has loaded.
    ''' </summary>
    Public Shared FGrid As Windows.Forms.DataGrid

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub FrmVIDOB_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        FrmMain.FStatusBarPanel.Text = ""
        ' Cancelling the close and hiding the form keeps this instance, its loaded rows and FGrid
        ' alive for the next showing; the status text is cleared first because this form stops
        ' owning it.
        e.Cancel = True
        Me.Hide()

    End Sub

    Private Sub FrmVIDOB_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' FGrid has to be set before the fill, which reaches the grid only through this shared
        ' reference.
        FGrid = GridVIDOB
        FillGridVIDOB()
    End Sub

    Shared Sub FillGridVIDOB()

        Dim i As Integer
        Dim DataTable As New DataSet

        Try
            Dim SqlDA As New System.Data.SqlClient.SqlDataAdapter("EXECUTE U_VIDOB_SELECT ", gConString)
            SqlDA.Fill(DataTable, "VIDOB")
            ' Any earlier style mapped to VIDOB is dropped before rebinding, so it is not applied
            ' while the new one is built.
            FGrid.TableStyles.Clear()
            FGrid.DataSource = DataTable
            FGrid.DataMember = "VIDOB"
            VIDOBCount = DataTable.Tables(0).Rows.Count
            ' The status text is written only when this form was the last one activated, compared
            ' by trimmed, upper-cased Tag; with the cursor on row index 2 of 12 rows it reads "3 /
            ' 12", and an empty result gives "0 / 0".
            If strLastMDIForm.ToString.Trim.ToUpper = "FrmVIDOB".ToUpper Then
                FrmMain.FStatusBarPanel.Text = IIf(VIDOBCount = 0, "0", CStr(FGrid.CurrentCell.RowNumber + 1)) & " / " & VIDOBCount.ToString
            End If
            Dim TStyle As New DataGridTableStyle
            TStyle.AllowSorting = True
            TStyle.ReadOnly = True
            TStyle.ColumnHeadersVisible = True
            ' The style applies to the bound table only because this MappingName equals the
            ' DataMember set above.
            TStyle.MappingName = "VIDOB"
            TStyle.RowHeadersVisible = True
            TStyle.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
            TStyle.AlternatingBackColor = Color.LightGray
            TStyle.BackColor = Color.WhiteSmoke
            TStyle.PreferredRowHeight = 19
            ' Declared as Object, so assignments such as width are resolved late, at run time.
            Dim _column As Object
            ' Only KOD and NAMEO receive a column style, so any other column the procedure returns
            ' stays hidden once this style is added.
            For i = 0 To DataTable.Tables(0).Columns.Count - 1
                _column = New DataGridTextBoxColumn
                _column.ReadOnly = True
                _column.NullText = ""
                _column.Alignment = HorizontalAlignment.Left
                Select Case Trim(DataTable.Tables(0).Columns(i).ColumnName)
                    Case "KOD"
                        _column.HeaderText = "Код" + ChrW(13) + ChrW(10) + "вида обеспечения"
                        _column.MappingName = "KOD"
                        _column.width = 120
                        _column.Alignment = HorizontalAlignment.Center
                        TStyle.GridColumnStyles.Add(_column)
                    Case "NAMEO"
                        _column.HeaderText = "Наименование вида обеспечения"
                        _column.MappingName = "NAMEO"
                        _column.width = 900
                        TStyle.GridColumnStyles.Add(_column)
                End Select
            Next
            FGrid.TableStyles.Clear()
            FGrid.TableStyles.Add(TStyle)
        Catch ex As Exception
            ' The error text and the exception message go to MsgError, and the Finally closes
            ' gConString whether the fill succeeded or failed.
            MsgError("Ошибка чтения информации из таблицы VIDOB." & ChrW(13) + ChrW(10) & ex.Message.ToString, "Справочник видов обеспечения")
        Finally
            gConString.Close()
        End Try
    End Sub

    Private Sub FrmVIDOB_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        strLastMDIForm = Me.Tag
        ' Rewritten on each activation because other forms share the same status panel. Find is
        ' the only toolbar action left enabled for this read-only list.
        FrmMain.FStatusBarPanel.Text = IIf(VIDOBCount = 0, "0", CStr(FGrid.CurrentCell.RowNumber + 1)) & " / " & VIDOBCount.ToString
        FrmMain.FToolBarAdd.Enabled = False
        FrmMain.FToolBarEdit.Enabled = False
        FrmMain.FToolBarDelete.Enabled = False
        FrmMain.FToolBarLoadKurs.Enabled = False
        FrmMain.FToolBarFind.Enabled = True
    End Sub

    Private Sub GridVIDOB_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridVIDOB.CurrentCellChanged
        ' Selecting the current row highlights all of it rather than one cell, and the check skips
        ' an empty grid, where the index is negative.
        If FGrid.CurrentRowIndex >= 0 Then FGrid.Select(FGrid.CurrentRowIndex)
        If strLastMDIForm.ToString.Trim.ToUpper = "FrmVIDOB".ToUpper Then
            FrmMain.FStatusBarPanel.Text = IIf(VIDOBCount = 0, "0", CStr(FGrid.CurrentCell.RowNumber + 1)) & " / " & VIDOBCount.ToString
        End If
    End Sub

    Private Sub FrmVIDOB_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        ' Turns off the edit and search buttons when focus leaves, and leaves LoadKurs in the
        ' state that Activated set.
        FrmMain.FToolBarAdd.Enabled = False
        FrmMain.FToolBarEdit.Enabled = False
        FrmMain.FToolBarDelete.Enabled = False
        FrmMain.FToolBarFind.Enabled = False
    End Sub

    Private Sub GridVIDOB_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridVIDOB.Paint
        ' Applying the selection again on every repaint keeps the current row highlighted.
        If FGrid.CurrentRowIndex >= 0 Then FGrid.Select(FGrid.CurrentRowIndex)
    End Sub

End Class
