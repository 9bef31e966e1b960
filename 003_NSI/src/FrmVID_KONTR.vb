' Shows the read-only list of contract kinds in a grid and keeps the main window's status bar and
' toolbar in step with it. Load points the shared FGrid at the form's grid and then calls
' FillGridVID_KONTR, which reads the rows through a stored procedure, binds them and styles two
' columns. Because the fill routine is shared and reaches the grid only through FGrid, Load must
' run before anything else calls it. Activation records this form in strLastMDIForm, and the row
' counter in the status bar is refreshed by the fill and cell-change code only while that value
' names this form. Closing only hides the form, so the same instance and its data are reused the
' next time it is shown.
Option Strict Off
Option Explicit On 
Public Class FrmVID_KONTR

    Public Sub New()
        MyBase.New()

        'Этот вызов является обязательным для конструктора форм Windows.Forms.
        InitializeComponent()

        'Добавьте все инициализирующие действия после вызова InitializeComponent()

    End Sub

    ''' <summary>
    ''' Shared handle to this form's grid, assigned in Load; it stays Nothing until the form has
    ''' loaded once.
    ''' </summary>
    Public Shared FGrid As Windows.Forms.DataGrid

    Private Sub FrmVID_KONTR_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        FrmMain.FStatusBarPanel.Text = ""
        ' Cancelling the close and hiding instead keeps the instance alive, so Load and the query
        ' do not run again when the form is reopened.
        e.Cancel = True
        Me.Hide()
    End Sub

    Private Sub FrmVID_KONTR_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FGrid = GridVID_KONTR
        FillGridVID_KONTR()
    End Sub


    Public Shared Sub FillGridVID_KONTR()
        '-- 
        '-- Процедура формирования DataGrid
        '-- 

        Dim dsVID_KONTR As New DataSet
        Dim daVID_KONTR As SqlClient.SqlDataAdapter
        Dim dtVID_KONTRTableStyle As DataGridTableStyle
        Dim dtVID_KONTRTextColumn As Object
        Dim bb, i As Integer, s As String

        Try

            '-- 
            '-- Выполняем хранимую процедуру
            '-- 

            daVID_KONTR = New SqlClient.SqlDataAdapter("EXECUTE U_VID_KONTR_SELECT @TYPE = 0", Common.gConString)
            daVID_KONTR.Fill(dsVID_KONTR, "VID_KONTR")

            FGrid.TableStyles.Clear()
            ' The DataMember matches the table name passed to Fill, and the table style built
            ' below uses the same MappingName so the grid applies it.
            FGrid.DataSource = dsVID_KONTR
            FGrid.DataMember = "VID_KONTR"

            ' The row count is kept for the status bar text built here, in Activated and in
            ' CurrentCellChanged.
            VID_KONTRCount = dsVID_KONTR.Tables(0).Rows.Count

            If strLastMDIForm.ToString.Trim.ToUpper = "FrmVID_KONTR".ToUpper Then

                ' Shows the one-based current row over the total; with the cursor on row index 1
                ' of 3 rows the text is "2 / 3", and with no rows it is "0 / 0".
                FrmMain.FStatusBarPanel.Text = IIf(VID_KONTRCount = 0, "0", CStr(FGrid.CurrentCell.RowNumber + 1)) & " / " & VID_KONTRCount.ToString

            End If

            dtVID_KONTRTableStyle = New DataGridTableStyle()

            With dtVID_KONTRTableStyle
                .AllowSorting = True
                .ReadOnly = True
                .ColumnHeadersVisible = True
                .MappingName = "VID_KONTR"
                .RowHeadersVisible = True
                .HeaderFont = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
                .AlternatingBackColor = Color.LightGray
                .BackColor = Color.WhiteSmoke
                .PreferredRowHeight = 19
            End With


            ' Only columns named exactly KOD or NAMEVID, after trimming and with a case-sensitive
            ' match, get a column style; any other column the procedure returns gets none and is
            ' not displayed.
            For bb = 0 To dsVID_KONTR.Tables(0).Columns.Count - 1

                ' Declared as Object, so members such as the lowercase width are resolved by late
                ' binding under Option Strict Off.
                dtVID_KONTRTextColumn = New DataGridTextBoxColumn()
                dtVID_KONTRTextColumn.ReadOnly = True
                dtVID_KONTRTextColumn.NullText = ""
                dtVID_KONTRTextColumn.Alignment = HorizontalAlignment.Left


                s = Trim(dsVID_KONTR.Tables(0).Columns(bb).ColumnName)


                If s = "KOD" Then

                    dtVID_KONTRTextColumn.HeaderText = "Код" & vbCrLf & "вида контракта"
                    dtVID_KONTRTextColumn.MappingName = "KOD"
                    dtVID_KONTRTextColumn.width = 100
                    dtVID_KONTRTextColumn.Alignment = HorizontalAlignment.Center

                    dtVID_KONTRTableStyle.GridColumnStyles.Add(dtVID_KONTRTextColumn)

                ElseIf s = "NAMEVID" Then

                    dtVID_KONTRTextColumn.HeaderText = "Описание"
                    dtVID_KONTRTextColumn.MappingName = "NAMEVID"
                    dtVID_KONTRTextColumn.width = 800

                    dtVID_KONTRTableStyle.GridColumnStyles.Add(dtVID_KONTRTextColumn)

                End If

            Next

            ' Clearing right before Add leaves exactly one style on the grid, the one just built.
            FGrid.TableStyles.Clear()
            FGrid.TableStyles.Add(dtVID_KONTRTableStyle)

        Catch err As Exception

            ' Any failure in the query or the binding is shown in a message box instead of being
            ' thrown to the caller.
            MsgError("Ошибка при выполнении хранимой процедуры U_VID_KONTR_SELECT: " & Chr(13) & Chr(10) & err.Message.ToString, "Справочник видов контракта")

        Finally

            ' Runs whether the query succeeded or failed.
            Common.gConString.Close()

        End Try

    End Sub

    Private Sub FrmVID_KONTR_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated


        FrmMain.FStatusBarPanel.Text = IIf(VID_KONTRCount = 0, "0", CStr(FGrid.CurrentCell.RowNumber + 1)) & " / " & VID_KONTRCount.ToString

        ' The status-bar checks compare this value with "FrmVID_KONTR" ignoring case, so the
        ' counter updates there only if the form's Tag holds that name.
        strLastMDIForm = Me.Tag

        ' The list is read-only here, so adding, editing, deleting and rate loading are turned off
        ' and only search stays available.
        FrmMain.FToolBarAdd.Enabled = False
        FrmMain.FToolBarEdit.Enabled = False
        FrmMain.FToolBarDelete.Enabled = False
        FrmMain.FToolBarLoadKurs.Enabled = False
        FrmMain.FToolBarFind.Enabled = True

    End Sub

    Private Sub GridVID_KONTR_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridVID_KONTR.CurrentCellChanged

        ' CurrentRowIndex is -1 when there is no current row, which skips the selection; Select
        ' highlights the whole current row.
        If FGrid.CurrentRowIndex >= 0 Then

            FGrid.Select(FGrid.CurrentRowIndex)

        End If

        If strLastMDIForm.ToString.Trim.ToUpper = "FrmVID_KONTR".ToUpper Then

            FrmMain.FStatusBarPanel.Text = IIf(VID_KONTRCount = 0, "0", CStr(FGrid.CurrentCell.RowNumber + 1)) & " / " & VID_KONTRCount.ToString

        End If

    End Sub

    Private Sub FrmVID_KONTR_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate

        ' Leaving the form also turns search off, while the rate-load button keeps its state.
        FrmMain.FToolBarAdd.Enabled = False
        FrmMain.FToolBarEdit.Enabled = False
        FrmMain.FToolBarDelete.Enabled = False
        FrmMain.FToolBarFind.Enabled = False

    End Sub

    Private Sub GridVID_KONTR_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridVID_KONTR.Paint

        ' Reapplying the selection on every repaint keeps the whole current row highlighted after
        ' the grid redraws.
        If FGrid.CurrentRowIndex >= 0 Then

            FGrid.Select(FGrid.CurrentRowIndex)

        End If

    End Sub

End Class
