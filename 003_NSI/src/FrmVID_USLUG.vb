' Shows the read-only list of kinds of works, services and intellectual-activity results in a
' grid, with the main window's status bar counter and toolbar following it. Load stores the form's
' grid in the shared FGrid and then calls FillGridVID_USLUG, which runs a stored procedure without
' parameters, binds the result and styles the KOD and NAME_USLUG columns. The fill routine is
' shared and works only through FGrid, so it depends on Load having run first. Activation sets
' strLastMDIForm before updating the counter, and the fill and cell-change code touch the status
' bar only while that value names this form. Closing hides the form rather than disposing it.
Option Strict Off
Option Explicit On 
Public Class FrmVID_USLUG

    Public Sub New()
        MyBase.New()

        'Этот вызов является обязательным для конструктора форм Windows.Forms.
        InitializeComponent()

        'Добавьте все инициализирующие действия после вызова InitializeComponent()

    End Sub

    ''' <summary>
    ''' Shared reference to this form's grid, filled in by Load and used by the shared fill routine;
    ''' it is Nothing before the first load.
    ''' </summary>
    Public Shared FGrid As Windows.Forms.DataGrid

    Private Sub FrmVID_USLUG_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        FrmMain.FStatusBarPanel.Text = ""
        ' The close is cancelled and the form hidden, so the loaded data survives and is not
        ' queried again on reopen.
        e.Cancel = True
        Me.Hide()
    End Sub

    Private Sub FrmVID_USLUG_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FGrid = GridVID_USLUG
        FillGridVID_USLUG()
    End Sub


    Public Shared Sub FillGridVID_USLUG()
        '-- 
        '-- Процедура формирования DataGrid
        '-- 

        Dim dsVID_USLUG As New DataSet
        Dim daVID_USLUG As SqlClient.SqlDataAdapter
        Dim dtVID_USLUGTableStyle As DataGridTableStyle
        Dim dtVID_USLUGTextColumn As Object
        Dim bb, i As Integer, s As String

        Try

            '-- 
            '-- Выполняем хранимую процедуру
            '-- 

            daVID_USLUG = New SqlClient.SqlDataAdapter("EXECUTE U_VID_USLUG_SELECT ", Common.gConString)
            daVID_USLUG.Fill(dsVID_USLUG, "VID_USLUG")

            FGrid.TableStyles.Clear()
            FGrid.DataSource = dsVID_USLUG
            ' The same table name is used for Fill, DataMember and the style's MappingName, which
            ' lets the grid apply the style built below.
            FGrid.DataMember = "VID_USLUG"

            ' The stored count feeds every "current / total" text built in this form.
            VID_USLUGCount = dsVID_USLUG.Tables(0).Rows.Count

            If strLastMDIForm.ToString.Trim.ToUpper = "FrmVID_USLUG".ToUpper Then

                ' With the cursor on row index 4 of 10 rows the text is "5 / 10"; with no rows it
                ' reads "0 / 0".
                FrmMain.FStatusBarPanel.Text = IIf(VID_USLUGCount = 0, "0", CStr(FGrid.CurrentCell.RowNumber + 1)) & " / " & VID_USLUGCount.ToString

            End If

            dtVID_USLUGTableStyle = New DataGridTableStyle()

            With dtVID_USLUGTableStyle
                .AllowSorting = True
                .ReadOnly = True
                .ColumnHeadersVisible = True
                .MappingName = "VID_USLUG"
                .RowHeadersVisible = True
                .HeaderFont = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
                .AlternatingBackColor = Color.LightGray
                .BackColor = Color.WhiteSmoke
                .PreferredRowHeight = 19
            End With


            ' A column gets a style only if its trimmed name is exactly KOD or NAME_USLUG; other
            ' columns the procedure returns stay hidden once the style is in place.
            For bb = 0 To dsVID_USLUG.Tables(0).Columns.Count - 1

                ' Held as Object, so its members, including the lowercase width, are bound late
                ' under Option Strict Off.
                dtVID_USLUGTextColumn = New DataGridTextBoxColumn()
                dtVID_USLUGTextColumn.ReadOnly = True
                dtVID_USLUGTextColumn.NullText = ""
                dtVID_USLUGTextColumn.Alignment = HorizontalAlignment.Left


                s = Trim(dsVID_USLUG.Tables(0).Columns(bb).ColumnName)


                If s = "KOD" Then

                    dtVID_USLUGTextColumn.HeaderText = "Код видов работ, услуг," & vbCrLf & "результатов интеллектуальной деятельности"
                    dtVID_USLUGTextColumn.MappingName = "KOD"
                    dtVID_USLUGTextColumn.width = 150
                    dtVID_USLUGTextColumn.Alignment = HorizontalAlignment.Center

                    dtVID_USLUGTableStyle.GridColumnStyles.Add(dtVID_USLUGTextColumn)

                ElseIf s = "NAME_USLUG" Then

                    dtVID_USLUGTextColumn.HeaderText = "Описание"
                    dtVID_USLUGTextColumn.MappingName = "NAME_USLUG"
                    dtVID_USLUGTextColumn.width = 500

                    dtVID_USLUGTableStyle.GridColumnStyles.Add(dtVID_USLUGTextColumn)

                End If

            Next

            ' Clearing before Add ensures the grid carries only the style built in this call.
            FGrid.TableStyles.Clear()
            FGrid.TableStyles.Add(dtVID_USLUGTableStyle)

        Catch err As Exception

            ' Any exception from the query or binding ends up in this message box and is not
            ' passed on to the caller.
            MsgError("Ошибка при выполнении хранимой процедуры U_VID_USLUG_SELECT: " & Chr(13) & Chr(10) & err.Message.ToString, "Справочник видов работ, услуг, результатов интеллектуальной деятельности")

        Finally

            ' Executes after both success and failure.
            Common.gConString.Close()

        End Try

    End Sub

    Private Sub FrmVID_USLUG_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        ' Recording the Tag first means the counter checks elsewhere already see this form as
        ' active; they match only if the Tag holds "FrmVID_USLUG", compared without regard to
        ' case.
        strLastMDIForm = Me.Tag

        FrmMain.FStatusBarPanel.Text = IIf(VID_USLUGCount = 0, "0", CStr(FGrid.CurrentCell.RowNumber + 1)) & " / " & VID_USLUGCount.ToString

        ' Only search is offered for this read-only list; add, edit, delete and rate loading stay
        ' off.
        FrmMain.FToolBarAdd.Enabled = False
        FrmMain.FToolBarEdit.Enabled = False
        FrmMain.FToolBarDelete.Enabled = False
        FrmMain.FToolBarLoadKurs.Enabled = False
        FrmMain.FToolBarFind.Enabled = True

    End Sub

    Private Sub GridVID_USLUG_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridVID_USLUG.CurrentCellChanged

        ' A CurrentRowIndex of -1 means no current row, so nothing is selected; otherwise the
        ' whole row is highlighted.
        If FGrid.CurrentRowIndex >= 0 Then

            FGrid.Select(FGrid.CurrentRowIndex)

        End If

        If strLastMDIForm.ToString.Trim.ToUpper = "FrmVID_USLUG".ToUpper Then

            FrmMain.FStatusBarPanel.Text = IIf(VID_USLUGCount = 0, "0", CStr(FGrid.CurrentCell.RowNumber + 1)) & " / " & VID_USLUGCount.ToString

        End If

    End Sub

    Private Sub FrmVID_USLUG_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate

        ' On leaving the form search is switched off too; the rate-load button is not changed
        ' here.
        FrmMain.FToolBarAdd.Enabled = False
        FrmMain.FToolBarEdit.Enabled = False
        FrmMain.FToolBarDelete.Enabled = False
        FrmMain.FToolBarFind.Enabled = False

    End Sub
    Private Sub GridVID_USLUG_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridVID_USLUG.Paint

        ' Selecting the current row again on each paint keeps its highlight visible after the grid
        ' redraws.
        If FGrid.CurrentRowIndex >= 0 Then

            FGrid.Select(FGrid.CurrentRowIndex)

        End If

    End Sub

End Class
