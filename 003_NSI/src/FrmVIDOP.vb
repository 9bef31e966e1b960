' Loads the stored-procedure result U_VIDOP_SELECT_ALL into a read-only grid with code, start
' date, end date and name columns, and keeps the main form's status bar and toolbar in step with
' it. Load stores the grid in the shared FGrid and calls the shared FillGridVIDOP, which can be
' called again to reload once FGrid is set. The row count goes into VIDOPCount, from which the
' Activated and CurrentCellChanged handlers show a "current / total" counter. They do this only
' while strLastMDIForm matches this form. Closing hides rather than disposes, so the same instance
' and grid are reused.
Imports System.Data.SqlClient

Public Class FrmVIDOP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared so FillGridVIDOP can reach the grid without an instance; it is Nothing until Load
    ''' assigns it.
    ''' </summary>
    Public Shared FGrid As System.Windows.Forms.DataGrid

#Region " Код, автоматически создаваемый конструктором форм Windows "

    Public Sub New()
        MyBase.New()

        'Этот вызов является обязательным для конструктора форм Windows.
        InitializeComponent()

    End Sub

#End Region

    ''' <summary>
    ''' Cancelling the close and hiding keeps the instance and FGrid alive for the next show; the
    ''' status bar counter is cleared.
    ''' </summary>
    Private Sub FrmVIDOP_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        FrmMain.FStatusBarPanel.Text = ""
        e.Cancel = True
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Runs once per instance, since Closing only hides the form, so later reloads must call
    ''' FillGridVIDOP directly.
    ''' </summary>
    Private Sub FrmVIDOP_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FGrid = GridVIDOP
        FillGridVIDOP()
    End Sub

    ''' <summary>
    ''' Fills a new DataSet, binds the grid to its "VIDOP" table, stores the row count and builds a
    ''' four-column style. Failures go to MsgError, and the connection is closed in the Finally
    ''' block either way.
    ''' </summary>
    Public Shared Sub FillGridVIDOP()
        Dim FDataAdapter As SqlDataAdapter
        Dim FDataSet As New DataSet
        Try
            Try
                FDataAdapter = New SqlDataAdapter("EXECUTE U_VIDOP_SELECT_ALL ", gConString)
                FDataAdapter.Fill(FDataSet, "VIDOP")

                FGrid.TableStyles.Clear()
                FGrid.DataSource = FDataSet
                FGrid.DataMember = "VIDOP"
                ' Saved in the shared count used by the counter in Activated and
                ' CurrentCellChanged.
                VIDOPCount = FDataSet.Tables(0).Rows.Count
                ' Compared case-insensitively with the Tag recorded on activation. For example, 25
                ' rows with the cursor on index 0 shows "1 / 25", and an empty table shows "0 /
                ' 0".
                If strLastMDIForm.ToString.Trim.ToUpper = "FrmVIDOP".ToUpper Then
                    FrmMain.FStatusBarPanel.Text = CStr(IIf(VIDOPCount = 0, "0", CStr(FGrid.CurrentCell.RowNumber + 1)) + " / " + VIDOPCount.ToString)
                End If
                '//////////////////////////////////////////
                Dim I As Integer
                Dim Col As Object
                Dim STableName As String
                Dim FTableStyle As DataGridTableStyle
                FTableStyle = New DataGridTableStyle
                FTableStyle.AllowSorting = True
                FTableStyle.ReadOnly = True
                FTableStyle.ColumnHeadersVisible = True
                ' Must match the name used in Fill and DataMember, otherwise the grid falls back
                ' to default columns.
                FTableStyle.MappingName = "VIDOP"
                FTableStyle.RowHeadersVisible = True
                FTableStyle.HeaderFont = New Font("Microsoft Sans Serif", 8.25!, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CType(204, Byte))
                FTableStyle.AlternatingBackColor = Color.LightGray
                FTableStyle.BackColor = Color.WhiteSmoke
                FTableStyle.PreferredRowHeight = 19
                ' Only KOD, D_BEGIN, D_END and NAMEOP receive column styles; any other returned
                ' column is left out of the style and not displayed.
                For I = 0 To FDataSet.Tables(0).Columns.Count - 1
                    '--------------------------------------------------
                    Col = New DataGridTextBoxColumn
                    Col.ReadOnly = True
                    Col.NullText = ""
                    Col.Alignment = HorizontalAlignment.Left
                    STableName = Trim(FDataSet.Tables(0).Columns(I).ColumnName)
                    If STableName = "KOD" Then
                        ' Each CR/LF pair starts a new header line, giving a three-line header.
                        Col.HeaderText = "Код" & Chr(13) & Chr(10) & "вида валютной" & Chr(13) & Chr(10) & "операции"
                        Col.MappingName = "KOD"
                        Col.width = 100
                        Col.Alignment = HorizontalAlignment.Center
                        FTableStyle.GridColumnStyles.Add(Col)
                    ElseIf STableName = "D_BEGIN" Then
                        Col.HeaderText = "Дата" & Chr(13) & Chr(10) & "начала действия" & Chr(13) & Chr(10) & "кода валютной операции"
                        Col.MappingName = "D_BEGIN"
                        Col.width = 100
                        ' Shows a two-digit day, a two-digit month and a four-digit year separated
                        ' by dots.
                        Col.format = "dd.MM.yyyy"
                        Col.Alignment = HorizontalAlignment.Center
                        FTableStyle.GridColumnStyles.Add(Col)
                    ElseIf STableName = "D_END" Then
                        Col.HeaderText = "Дата" & Chr(13) & Chr(10) & "окончания действия" & Chr(13) & Chr(10) & "кода валютной операции"
                        Col.MappingName = "D_END"
                        Col.width = 100
                        Col.format = "dd.MM.yyyy"
                        Col.Alignment = HorizontalAlignment.Center
                        FTableStyle.GridColumnStyles.Add(Col)
                    ElseIf STableName = "NAMEOP" Then
                        Col.HeaderText = "Наименование" & Chr(13) & Chr(10) & "вида валютной" & Chr(13) & Chr(10) & "операции"
                        Col.MappingName = "NAMEOP"
                        Col.width = 1200
                        FTableStyle.GridColumnStyles.Add(Col)
                    End If
                Next
                FGrid.TableStyles.Clear()
                FGrid.TableStyles.Add(FTableStyle)
            Catch e As Exception
                MsgError("Ошибка при выполнении хранимой процедуры U_VIDOP_SELECT_ALL: " & Chr(13) & Chr(10) & e.Message.ToString, "Справочник валютных операций")
            End Try
        Finally
            ' Closes the shared connection whether or not the fill succeeded.
            gConString.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Walks every counted row and selects each one whose trimmed first-column value has "000" at
    ''' characters three to five. For example, "01000" gives "000" and is selected, while "01010"
    ''' gives "010" and is skipped. Values shorter than three characters give an empty or short
    ''' string and never match.
    ''' </summary>
    Private Sub SelectLine()
        Dim I As Integer
        For I = 0 To VIDOPCount - 1
            If Mid(Trim(FGrid.Item(I, 0)), 3, 3) = "000" Then
                FGrid.SelectionBackColor = Color.LightGray
                FGrid.ResetSelectionBackColor()
                FGrid.Select(I)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Records this form as the last active one through its Tag, shows the counter, and leaves only
    ''' Find enabled because this list cannot be edited here.
    ''' </summary>
    Private Sub FrmVIDOP_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        strLastMDIForm = CType(Me.Tag, String)
        FrmMain.FStatusBarPanel.Text = CStr(IIf(VIDOPCount = 0, "0", CStr(FGrid.CurrentCell.RowNumber + 1)) + " / " + VIDOPCount.ToString)
        FrmMain.FToolBarAdd.Enabled = False
        FrmMain.FToolBarEdit.Enabled = False
        FrmMain.FToolBarDelete.Enabled = False
        FrmMain.FToolBarLoadKurs.Enabled = False
        FrmMain.FToolBarFind.Enabled = True
    End Sub

    ''' <summary>
    ''' Selecting the current row makes the whole row highlighted as the cursor moves, and the
    ''' counter follows the new row.
    ''' </summary>
    Private Sub GridVIDOP_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridVIDOP.CurrentCellChanged
        If FGrid.CurrentRowIndex >= 0 Then
            FGrid.Select(FGrid.CurrentRowIndex)
        End If
        If strLastMDIForm.ToString.Trim.ToUpper = "FrmVIDOP".ToUpper Then
            FrmMain.FStatusBarPanel.Text = CStr(IIf(VIDOPCount = 0, "0", CStr(FGrid.CurrentCell.RowNumber + 1)) + " / " + VIDOPCount.ToString)
        End If
    End Sub

    ''' <summary>
    ''' Turns these toolbar buttons off when the form loses focus.
    ''' </summary>
    Private Sub FrmVIDOP_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        FrmMain.FToolBarAdd.Enabled = False
        FrmMain.FToolBarEdit.Enabled = False
        FrmMain.FToolBarDelete.Enabled = False
        FrmMain.FToolBarFind.Enabled = False
    End Sub

    ''' <summary>
    ''' Selects the current row again on each repaint so its highlight is kept.
    ''' </summary>
    Private Sub GridVIDOP_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridVIDOP.Paint
        If FGrid.CurrentRowIndex >= 0 Then
            FGrid.Select(FGrid.CurrentRowIndex)
        End If
    End Sub
End Class
