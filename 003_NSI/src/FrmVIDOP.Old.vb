''' <summary>
''' Shows a read-only grid of the VIDOP reference rows that U_VIDOP_SELECT_ALL returns, with a code,
''' a name and a special-account flag column. Load points the shared FGrid at the designer grid and
''' then calls FillGridVIDOP, which binds the DataSet, stores the row count in VIDOPCount and sets
''' headers and widths. The activation, cell-change and paint handlers keep the current row selected
''' and report its position against VIDOPCount in the main status bar. Closing hides the form rather
''' than disposing it, so later fills still reach a live grid.
''' </summary>
Public Class FrmVIDOP

    ''' <summary>
    ''' Shared so that the Shared fill routine can reach it; it stays Nothing until Load runs.
    ''' </summary>
    Public Shared FGrid As Windows.Forms.DataGrid

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub FrmVIDOP_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        FrmMain.FStatusBarPanel.Text = ""
        ' Hiding in place of closing keeps the form instance and the grid referenced by FGrid
        ' usable for the next showing.
        e.Cancel = True
        Me.Hide()

    End Sub

    Private Sub FrmVIDOP_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' This must come before FillGridVIDOP, which reads and writes the grid only through FGrid.
        FGrid = GridVIDOP
        FillGridVIDOP()
    End Sub

    Shared Sub FillGridVIDOP()

        Dim i As Integer
        Dim DataTable As New DataSet

        Try
            Dim SqlDA As New System.Data.SqlClient.SqlDataAdapter("EXECUTE U_VIDOP_SELECT_ALL ", gConString)
            SqlDA.Fill(DataTable, "VIDOP")
            FGrid.TableStyles.Clear()
            FGrid.DataSource = DataTable
            FGrid.DataMember = "VIDOP"
            ' Other handlers read this count to build the status text, so it is set before the
            ' first use below.
            VIDOPCount = DataTable.Tables(0).Rows.Count
            ' Only the form whose Tag matches strLastMDIForm writes the panel; with the cursor on
            ' row index 0 of 40 rows the text is "1 / 40".
            If strLastMDIForm.ToString.Trim.ToUpper = "FrmVIDOP".ToUpper Then
                FrmMain.FStatusBarPanel.Text = IIf(VIDOPCount = 0, "0", CStr(FGrid.CurrentCell.RowNumber + 1)) & " / " & VIDOPCount.ToString
            End If
            Dim TStyle As New DataGridTableStyle
            TStyle.AllowSorting = True
            TStyle.ReadOnly = True
            TStyle.ColumnHeadersVisible = True
            ' Matches the DataMember "VIDOP", which is what links this style to the bound table.
            TStyle.MappingName = "VIDOP"
            TStyle.RowHeadersVisible = True
            TStyle.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
            TStyle.AlternatingBackColor = Color.LightGray
            TStyle.BackColor = Color.WhiteSmoke
            TStyle.PreferredRowHeight = 19
            Dim _column As Object
            ' Only KOD, NAMEO and PR_SCHET get column styles, so other result columns are not
            ' displayed once this style is added.
            For i = 0 To DataTable.Tables(0).Columns.Count - 1
                _column = New DataGridTextBoxColumn
                _column.ReadOnly = True
                _column.NullText = ""
                _column.Alignment = HorizontalAlignment.Left
                Select Case Trim(DataTable.Tables(0).Columns(i).ColumnName)
                    Case "KOD"
                        _column.HeaderText = "Код" + ChrW(13) + ChrW(10) + "вида валютной операции"
                        _column.MappingName = "KOD"
                        _column.width = 100
                        _column.Alignment = HorizontalAlignment.Center
                        TStyle.GridColumnStyles.Add(_column)
                    Case "NAMEOP"
                        _column.HeaderText = "Наименование вида валютной операции"
                        _column.MappingName = "NAMEOP"
                        _column.width = 700
                        TStyle.GridColumnStyles.Add(_column)
                    Case "PR_SCHET"
                        ' The CR/LF pairs split this long header over three lines.
                        _column.HeaderText = "Признак совершения" + ChrW(13) + ChrW(10) + "операции с использованием" + ChrW(13) + ChrW(10) + "специального счёта"
                        _column.MappingName = "PR_SCHET"
                        _column.width = 200
                        TStyle.GridColumnStyles.Add(_column)
                End Select
            Next
            ' Clearing again before the add leaves exactly one table style on the grid.
            FGrid.TableStyles.Clear()
            FGrid.TableStyles.Add(TStyle)
        Catch ex As Exception
            ' The message is shown with the exception text appended, and gConString is closed in
            ' the Finally on both paths.
            MsgError("Ошибка чтения информации из таблицы VIDOP." & ChrW(13) + ChrW(10) & ex.Message.ToString, "Справочник валютных операций")
        Finally
            gConString.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Walks every row up to VIDOPCount and selects each one whose first-column code, after
    ''' trimming, has "000" at characters 3 to 5, so several rows can end up selected at once. For
    ''' example, "01000" yields "000" and is selected, while "01010" yields "010" and is not.
    ''' </summary>
    Private Sub SelectLine()

        Dim indxw As Integer
        ' Relies on VIDOPCount matching the rows now bound to the grid; the loop runs zero times
        ' when the count is 0.
        For indxw = 0 To VIDOPCount - 1
            If Mid(Trim(FGrid.Item(indxw, 0)), 3, 3) = "000" Then
                FGrid.SelectionBackColor = Color.LightGray
                FGrid.ResetSelectionBackColor()
                FGrid.Select(indxw)
            End If
        Next
    End Sub

    Private Sub FrmVIDOP_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        strLastMDIForm = Me.Tag
        ' Restores this form's row position in the shared status panel, then sets the toolbar for
        ' a read-only list where only Find is enabled.
        FrmMain.FStatusBarPanel.Text = IIf(VIDOPCount = 0, "0", CStr(FGrid.CurrentCell.RowNumber + 1)) & " / " & VIDOPCount.ToString
        FrmMain.FToolBarAdd.Enabled = False
        FrmMain.FToolBarEdit.Enabled = False
        FrmMain.FToolBarDelete.Enabled = False
        FrmMain.FToolBarLoadKurs.Enabled = False
        FrmMain.FToolBarFind.Enabled = True
    End Sub

    Private Sub GridVIDOP_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridVIDOP.CurrentCellChanged
        ' Highlights the full current row when a row exists, then refreshes the position text if
        ' this form is the active one.
        If FGrid.CurrentRowIndex >= 0 Then FGrid.Select(FGrid.CurrentRowIndex)
        If strLastMDIForm.ToString.Trim.ToUpper = "FrmVIDOP".ToUpper Then
            FrmMain.FStatusBarPanel.Text = IIf(VIDOPCount = 0, "0", CStr(FGrid.CurrentCell.RowNumber + 1)) & " / " & VIDOPCount.ToString
        End If
    End Sub

    Private Sub FrmVIDOP_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        ' LoadKurs is not touched here; it keeps the state that Activated gave it.
        FrmMain.FToolBarAdd.Enabled = False
        FrmMain.FToolBarEdit.Enabled = False
        FrmMain.FToolBarDelete.Enabled = False
        FrmMain.FToolBarFind.Enabled = False
    End Sub

    Private Sub GridVIDOP_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridVIDOP.Paint
        ' Selecting again on each repaint keeps the whole current row highlighted.
        If FGrid.CurrentRowIndex >= 0 Then FGrid.Select(FGrid.CurrentRowIndex)
    End Sub

End Class
