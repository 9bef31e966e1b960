' Shows the tranches of the deal passport whose IDs are held in FrmPS_Credit.RESIDENT_ID_Saved and
' ID_Saved, and lets the user add, change or delete them through the U_TRANSH_SELECT, INSERT,
' UPDATE and DELETE stored procedures. Load fills the repayment-code and currency combo boxes,
' then Load_Grid binds the tranche rows to a read-only grid and copies the current row into the
' edit fields. Changing rows in the grid repeats that copy. Add and edit run Check first, send the
' edit fields, read RC from the procedure's first result row, and on 0 reload the grid positioned
' on the affected tranche. The audit role has add, edit and delete disabled both at load and after
' every reload.
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient

Namespace LANMERIA
Public Class FrmTRANSH
#Region "   Объявления"
    ' Внутренние переменные    
    Dim ts As New DataGridTableStyle
    ''' <summary>
    ''' Counts only the column styles actually added, so it can be smaller than the number of
    ''' columns the procedure returns. It always travels together with ts into GetColNumberByName
    ''' and PositionInGrid.
    ''' </summary>
    Dim tsColumnsCount As Integer = 0     ' количество колонок в гриде
#End Region
#Region "   Процедуры и функции"

    Private Sub FrmTRANSH_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' считываем функции документа
        If gUserRole = "AUDIT" Then btnAdd.Enabled = False : btnDel.Enabled = False : btnEdit.Enabled = False
        ' Заполняем комбобоксы при загрузке 
        ' - коды срока погашения
        Dim RC As Integer
        cmbKODP.Items.Clear()
        RC = VK.POGASHENRead(cmbKODP)
        If RC = 0 Then
            ' Applied only when the reader returns 0, so no repayment code appears preselected.
            cmbKODP.SelectedIndex = -1
        End If
        ' - коды валют цены
        cmbVALK.Items.Clear()
        cmbNameVALK.Items.Clear()
        ' The code list and the name list are filled in one call and later kept in step purely by
        ' index. Both lists must therefore hold matching entries at the same positions.
        RC = VK.DogovorVALKRead(FrmPS_Credit.RESIDENT_ID_Saved, FrmPS_Credit.ID_Saved, 0, cmbVALK, cmbNameVALK)
        If RC = 0 Then
            ' Selecting index 0 raises cmbVALK_SelectedIndexChanged, which moves cmbNameVALK to
            ' its first name as well.
            cmbVALK.SelectedIndex = 0
        End If
        ' Passes 0 as the tranche to position on. Load_Grid resets both combos to -1 before
        ' reading.
        Call Load_Grid(0)
        ' With no current grid row, Load_Grid leaves the currency unselected, so the first
        ' currency is put back as the default for a new tranche. RC here is still the currency
        ' reader's result.
        If RC = 0 And gridTRANSH.CurrentRowIndex < 0 Then cmbVALK.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Reloads the tranche list and rebuilds the grid's table style. Through REFRESH.PositionInGrid
    ''' it moves to the row whose TRANSH_ID equals pID, then copies that row into the edit fields.
    ''' Any error is shown with MsgError instead of being raised to the caller.
    ''' </summary>
    Private Sub Load_Grid(ByVal pID As Integer)
        ' описываем датасет
        Dim da As SqlDataAdapter
        Dim ds As New DataSet()
        ' The fields are cleared first, so after an empty result or a failed query they keep
        ' nothing from the previously shown tranche.
        tbSUM_TR.Text = ""
        cmbKODP.SelectedIndex = -1
        cmbVALK.SelectedIndex = -1
        Try
            ' The two IDs are numbers and are written straight into the EXECUTE text.
            da = New SqlClient.SqlDataAdapter("EXECUTE U_TRANSH_SELECT " & _
                                              " @RESIDENT_ID = " & FrmPS_Credit.RESIDENT_ID_Saved.ToString & _
                                              ", @PS_ID       = " & FrmPS_Credit.ID_Saved.ToString, gConString)

            da.Fill(ds, "U_TRANSH")
            gridTRANSH.TableStyles.Clear()
            gridTRANSH.DataSource = ds
            gridTRANSH.DataMember = "U_TRANSH"
            '
            ts.GridColumnStyles.Clear()
            ts.AllowSorting = True
            ts.ReadOnly = True                       ' гриды только для чтения
            ts.ColumnHeadersVisible = False          ' заголовки не показываем
            ' Must equal the table name given to Fill, or the grid does not apply this style.
            ts.MappingName = "U_TRANSH"
            ts.RowHeadersVisible = True
            ts.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
            ts.AlternatingBackColor = Color.LightGray
            ts.BackColor = Color.WhiteSmoke
            ts.PreferredRowHeight = 19
            '
            tsColumnsCount = 0
            ' Edit and delete work on the current row, so they are disabled when the result is
            ' empty. The audit check on the next line overrides this.
            If ds.Tables(0).Rows.Count <= 0 Then btnEdit.Enabled = False : btnDel.Enabled = False Else btnEdit.Enabled = True : btnDel.Enabled = True
            If gUserRole = "AUDIT" Then btnAdd.Enabled = False : btnDel.Enabled = False : btnEdit.Enabled = False
            Dim col As Integer = 0
            Dim tb As DataGridTextBoxColumn
            For col = 0 To ds.Tables(0).Columns.Count - 1
                ' цикл по всем столбцам
                tb = New DataGridTextBoxColumn
                tb.ReadOnly = True
                tb.NullText = ""
                tb.Alignment = HorizontalAlignment.Left
                ' Only the five column names listed below get a style. Any other column the
                ' procedure returns is not displayed, and the shown columns keep the result-set
                ' order.
                Select Case Trim(ds.Tables(0).Columns(col).ColumnName)
                    '
                    Case "TRANSH_ID"
                        tb.HeaderText = "TRANSH_ID"
                        tb.MappingName = "TRANSH_ID"
                        ' Width 0 hides the identifier while keeping it in the style. The edit and
                        ' delete handlers can then still read it through GetColNumberByName.
                        tb.Width = 0
                        ts.GridColumnStyles.Add(tb)
                        tsColumnsCount = tsColumnsCount + 1
                    Case "SUM_TR"
                        tb.HeaderText = "Сумма транша   "
                        tb.MappingName = "SUM_TR"
                        tb.Width = 180
                        tb.Alignment = HorizontalAlignment.Right
                        ' N2 shows two decimal places with the current culture's separators.
                        tb.Format = "N2"
                        ts.GridColumnStyles.Add(tb)
                        tsColumnsCount = tsColumnsCount + 1
                    Case "KODP"
                        tb.HeaderText = "Код срока погашения"
                        tb.MappingName = "KODP"
                        tb.Width = 150
                        tb.Alignment = HorizontalAlignment.Center
                        ts.GridColumnStyles.Add(tb)
                        tsColumnsCount = tsColumnsCount + 1
                    Case "VALK"
                        tb.HeaderText = "Код валюты цены"
                        tb.MappingName = "VALK"
                        tb.Width = 100
                        tb.Alignment = HorizontalAlignment.Center
                        ts.GridColumnStyles.Add(tb)
                        tsColumnsCount = tsColumnsCount + 1
                    Case "D_LOAD"
                        tb.HeaderText = "Дата приёма из Xml-файла"
                        tb.MappingName = "D_LOAD"
                        tb.Width = 150
                        tb.Alignment = HorizontalAlignment.Center
                        tb.Format = "dd.MM.yyyy HH:mm"
                        ts.GridColumnStyles.Add(tb)
                        tsColumnsCount = tsColumnsCount + 1
                End Select
            Next col
            ' The styles are cleared again before the rebuilt ts is added, so the grid holds
            ' exactly one style.
            gridTRANSH.TableStyles.Clear()
            gridTRANSH.TableStyles.Add(ts)
            '
            Call REFRESH.PositionInGrid("FrmTRANSH", 0, gridTRANSH, ds.Tables(0).Rows.Count, ts, tsColumnsCount, "TRANSH_ID", pID)
            If gridTRANSH.CurrentRowIndex >= 0 Then
                ' Cells are addressed by the style index that GetColNumberByName finds for the
                ' column name, not by the result-set position.
                If IsDBNull(gridTRANSH.Item(gridTRANSH.CurrentRowIndex, GetColNumberByName(ts, tsColumnsCount, "SUM_TR"))) Then
                    tbSUM_TR.Text = ""
                Else
                    tbSUM_TR.Text = gridTRANSH.Item(gridTRANSH.CurrentRowIndex, GetColNumberByName(ts, tsColumnsCount, "SUM_TR")).ToString.Trim
                End If
                ' A zero amount that reads back as "0" is shown as "0.00", matching the default
                ' Check puts into an empty field.
                If tbSUM_TR.Text.Trim = "0" Then
                    tbSUM_TR.Text = "0.00"
                End If

                ' The repayment code uses FindString, which matches by prefix, so a code such as
                ' "3" selects the first item whose text starts with it. The currency uses an exact
                ' match.
                cmbKODP.SelectedIndex = cmbKODP.FindString(gridTRANSH.Item(gridTRANSH.CurrentRowIndex, GetColNumberByName(ts, tsColumnsCount, "KODP")).ToString.Trim)
                cmbVALK.SelectedIndex = cmbVALK.FindStringExact(gridTRANSH.Item(gridTRANSH.CurrentRowIndex, GetColNumberByName(ts, tsColumnsCount, "VALK")).ToString.Trim)
            End If

        Catch ex As Exception
            MsgError("Ошибка чтения информации из таблицы U_TRANSH. " & vbCrLf & ex.Message.ToString, Me.Text)
        Finally
            ' Runs on success and on error alike, leaving the shared connection closed.
            gConString.Close()
        End Try
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim da As SqlClient.SqlDataAdapter
        Dim ds As New DataSet()

        ' Check may also replace an empty sum with "0.00" before it is sent.
        If Not Check() Then Exit Sub
        Try
            ' TRANSH_ID and RC are passed as 0. The procedure returns their real values as columns
            ' of its result row, which are read after Fill.
            da = New SqlClient.SqlDataAdapter("EXECUTE U_TRANSH_INSERT " & _
                "@RESIDENT_ID   = " & FrmPS_Credit.RESIDENT_ID_Saved.ToString & _
                ", @PS_ID         = " & FrmPS_Credit.ID_Saved.ToString & _
                ", @KODP          = @KODP" & _
                ", @VALK          = @VALK" & _
                ",  @SUM_TR        = " & FormatSumForSQL(tbSUM_TR.Text.Trim) & _
                ", @USER_ID	    = @USER_ID" & _
                ", @TRANSH_ID     = 0, @RC            = 0" _
            , gConString)
            ' Only the first character of the combo text is sent as the repayment code.
            da.SelectCommand.Parameters.Add("@KODP", Mid(cmbKODP.Text.Trim, 1, 1))
            ' An empty currency is sent as a database null rather than an empty string.
            da.SelectCommand.Parameters.Add("@VALK", IIf(cmbVALK.Text.Trim.Length = 0, DBNull.Value, cmbVALK.Text.Trim))
            da.SelectCommand.Parameters.Add("@USER_ID", gAppUserName)
            ' Fill both runs the procedure and captures its result row. If no row comes back,
            ' Rows(0) throws and the Catch block reports the failure.
            da.Fill(ds)

            Dim RC As Int32
            RC = Convert.ToInt32(ds.Tables(0).Rows(0).Item("RC"))
            ' Each nonzero RC is mapped to its own message and leaves the grid as it was. A code
            ' not listed here is shown as a message for the programmer.
            Select Case RC
                Case 10
                    MsgError("Ошибка при добавлении транша.", Me.Text)
                Case 20
                    MsgError("Ошибка при вычислении идентификатора транша.", Me.Text)
                Case 40
                    MsgError("Код погашения отсутствует в справочнике.", Me.Text)
                Case 50
                    MsgError("Код валюты отсутствует в справочнике.", Me.Text)
                Case 100
                    MsgError("Ошибка при регистрации события.", Me.Text)
                Case 200
                    MsgError("Ошибка при записи даты коррекции в Паспорт сделки.", Me.Text)
                Case 0
                    VB.MsgBox("Транш добавлен.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, Me.Text)
                    ' Reloads the grid positioned on the TRANSH_ID that the procedure returned for
                    ' the new row.
                    Call Load_Grid(Convert.ToInt32(ds.Tables(0).Rows(0).Item("TRANSH_ID")))
                    tbSUM_TR.Focus()
                Case Else
                    MsgError("Необработанный код возврата: " & RC.ToString, "Сообщение для программиста")
            End Select

        Catch ex As Exception
            MsgError("Ошибка при добавлении транша." + vbCrLf + ex.Message.ToString, Me.Text)
        Finally
            gConString.Close()
        End Try
    End Sub
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Dim da As SqlClient.SqlDataAdapter
        Dim ds As New DataSet()

        If Not Check() Then Exit Sub
        ' Обновление информационного поля
        Try
            ' The tranche changed is the one in the grid's current row; its TRANSH_ID is read from
            ' the hidden column. The edit fields are applied to whichever row is selected at the
            ' moment of the click.
            da = New SqlClient.SqlDataAdapter("EXECUTE U_TRANSH_UPDATE " & _
                "@RESIDENT_ID   = " & FrmPS_Credit.RESIDENT_ID_Saved.ToString & _
                ", @PS_ID         = " & FrmPS_Credit.ID_Saved.ToString & _
                ", @TRANSH_ID 	= " & gridTRANSH.Item(gridTRANSH.CurrentRowIndex, GetColNumberByName(ts, tsColumnsCount, "TRANSH_ID")).ToString.Trim & _
                ", @KODP          = @KODP" & _
                ", @VALK          = @VALK" & _
                ",  @SUM_TR        = " & FormatSumForSQL(tbSUM_TR.Text.Trim) & _
                ", @USER_ID	    = @USER_ID" & _
                ", @RC            = 0" _
            , gConString)
            da.SelectCommand.Parameters.Add("@KODP", Mid(cmbKODP.Text.Trim, 1, 1))
            da.SelectCommand.Parameters.Add("@VALK", IIf(cmbVALK.Text.Trim.Length = 0, DBNull.Value, cmbVALK.Text.Trim))
            da.SelectCommand.Parameters.Add("@USER_ID", gAppUserName)
            da.Fill(ds)

            Dim RC As Int32
            RC = Convert.ToInt32(ds.Tables(0).Rows(0).Item("RC"))
            Select Case RC
                Case 10
                    MsgError("Ошибка при изменении транша.", Me.Text)
                Case 20
                    MsgError("Ошибка при вычислении идентификатора транша.", Me.Text)
                Case 40
                    MsgError("Код погашения отсутствует в справочнике.", Me.Text)
                Case 50
                    MsgError("Код валюты отсутствует в справочнике.", Me.Text)
                Case 100
                    MsgError("Ошибка при регистрации события.", Me.Text)
                Case 200
                    MsgError("Ошибка при записи даты коррекции в Паспорт сделки.", Me.Text)
                Case 0
                    VB.MsgBox("Транш изменён.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, Me.Text)
                    ' The argument is read from the current row before Load_Grid runs, so the
                    ' reload stays on the tranche just changed.
                    Call Load_Grid(gridTRANSH.Item(gridTRANSH.CurrentRowIndex, GetColNumberByName(ts, tsColumnsCount, "TRANSH_ID")))
                    tbSUM_TR.Focus()
                Case Else
                    MsgError("Необработанный код возврата: " & RC.ToString, "Сообщение для программиста")
            End Select

        Catch ex As Exception
            MsgError("Ошибка при изменении транша." + vbCrLf + ex.Message.ToString, Me.Text)
        Finally
            gConString.Close()
        End Try
    End Sub

    Private Sub btnDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDel.Click
        Dim da As SqlClient.SqlDataAdapter
        Dim ds As New DataSet()
        If gridTRANSH.CurrentRowIndex < 0 Then
            VB.MsgBox("Транш не выбран.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, Me.Text)
            Exit Sub
        End If
        ' DefaultButton2 makes Cancel the default button, so pressing Enter does not delete. Any
        ' answer other than OK ends the handler.
        Select Case VB.MsgBox("Вы действительно хотите удалить транш ?", MsgBoxStyle.Question + MsgBoxStyle.OkCancel + MsgBoxStyle.DefaultButton2, Me.Text)
            Case Is <> MsgBoxResult.Ok
                Exit Sub
        End Select

        Try
            da = New SqlClient.SqlDataAdapter( _
                  "EXECUTE U_TRANSH_DELETE  @RESIDENT_ID   = " & FrmPS_Credit.RESIDENT_ID_Saved.ToString & _
                ", @PS_ID         = " & FrmPS_Credit.ID_Saved.ToString & _
                ", @TRANSH_ID 	= " & gridTRANSH.Item(gridTRANSH.CurrentRowIndex, GetColNumberByName(ts, tsColumnsCount, "TRANSH_ID")).ToString.Trim & _
                ", @USER_ID	    = @USER_ID" & _
                ", @RC            = 0" _
            , gConString)
            da.SelectCommand.Parameters.Add("@USER_ID", gAppUserName)
            da.Fill(ds)

            Dim RC As Int32
            RC = Convert.ToInt32(ds.Tables(0).Rows(0).Item("RC"))
            ' Delete handles fewer return codes than add and edit; RC values such as 20, 40 or 50
            ' fall into Case Else.
            Select Case RC
                Case 10
                    MsgError("Ошибка при удалении транша.", Me.Text)
                Case 100
                    MsgError("Ошибка при регистрации события.", Me.Text)
                Case 200
                    MsgError("Ошибка при записи даты коррекции в Паспорт сделки.", Me.Text)
                Case 0
                    VB.MsgBox("Транш удалён.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, Me.Text)
                    ' The deleted row no longer exists, so the reload passes 0 instead of its
                    ' identifier.
                    Call Load_Grid(0)
                    tbSUM_TR.Focus()
                Case Else
                    MsgError("Необработанный код возврата: " & RC.ToString, "Сообщение для программиста")
            End Select

        Catch ex As Exception
            MsgError("Ошибка при удалении транша." + vbCrLf + ex.Message.ToString, Me.Text)
        Finally
            gConString.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when every test passes. Check is set to False first, so each Exit Function
    ''' below yields False.
    ''' </summary>
    Private Function Check() As Boolean
        Check = False
        ' проверка введённой информации
        If tbSUM_TR.Text.Trim.Length = 0 Then
            ' An empty amount is not an error. It becomes "0.00" and the remaining checks
            ' continue.
            tbSUM_TR.Text = "0.00"
        Else
            Try
                ' CDbl throws on text that is not a number. The Catch below then returns False
                ' without showing any message.
                If CDbl(tbSUM_TR.Text) < 0 Then
                    Beep()
                    VB.MsgBox("Некорректное значение суммы.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
                    tbSUM_TR.Focus()
                    Exit Function
                End If
            Catch ex As Exception
                Exit Function
            End Try
        End If

        ' -- Код срока погашения транша --
        If cmbKODP.Text.Trim.Length = 0 Then
            Beep()
            VB.MsgBox("Отсутствует код срока погашения.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
            cmbKODP.Focus()
            Exit Function
        End If
        ' -- Код валюты цены --
        If cmbVALK.Text.Trim.Length = 0 Then
            Beep()
            VB.MsgBox("Отсутствует код валюты цены контракта.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
            cmbVALK.Focus()
            Exit Function
        End If
        ' The name list is moved by index from cmbVALK. An empty name means the entered code
        ' matched no list entry; for example, an unknown typed code leaves the name at -1 through
        ' cmbVALK_Validated.
        If cmbNameVALK.Text.Trim.Length = 0 Then
            Beep()
            VB.MsgBox("Код валюты документа отсутствует в справочнике.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
            cmbVALK.Focus()
            Exit Function
        End If

        Check = True
    End Function
#End Region
#Region "   Обработчики событий"

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub
    Private Sub tbSUM_TR_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUM_TR.GotFocus
        ' Placing the caret without a selection keeps the whole amount from being selected when
        ' the field gets focus.
        tbSUM_TR.SelectionLength = 0
    End Sub
    Private Sub tbSUM_TR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbSUM_TR.KeyDown
        ' Enter moves from the amount to the repayment code. The matching KeyPress handler drops
        ' the Enter character itself.
        If e.KeyCode = Keys.Enter Then
            cmbKODP.Focus()
        End If
    End Sub
    Private Sub tbSUM_TR_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tbSUM_TR.KeyPress
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub

    Private Sub cmbKODP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbKODP.KeyDown
        ' Enter moves focus on from the repayment code to the currency code.
        If e.KeyCode = Keys.Enter Then
            cmbVALK.Focus()
        End If
    End Sub
    Private Sub cmbKODP_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbKODP.KeyPress
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub

    Private Sub FrmTRANSH_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Also swallows Enter at the form level.
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Repeats Load_Grid's copy of the current row into the edit fields each time the user moves in
    ''' the grid.
    ''' </summary>
    Private Sub gridTRANSH_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridTRANSH.CurrentCellChanged
        If gridTRANSH.CurrentRowIndex >= 0 Then
            If IsDBNull(gridTRANSH.Item(gridTRANSH.CurrentRowIndex, GetColNumberByName(ts, tsColumnsCount, "SUM_TR"))) Then
                tbSUM_TR.Text = ""
            Else
                tbSUM_TR.Text = gridTRANSH.Item(gridTRANSH.CurrentRowIndex, GetColNumberByName(ts, tsColumnsCount, "SUM_TR")).ToString.Trim
            End If
            If tbSUM_TR.Text.Trim = "0" Then tbSUM_TR.Text = "0.00"

            cmbKODP.SelectedIndex = cmbKODP.FindString(gridTRANSH.Item(gridTRANSH.CurrentRowIndex, GetColNumberByName(ts, tsColumnsCount, "KODP")).ToString.Trim)
            cmbVALK.SelectedIndex = cmbVALK.FindStringExact(gridTRANSH.Item(gridTRANSH.CurrentRowIndex, GetColNumberByName(ts, tsColumnsCount, "VALK")).ToString.Trim)

        End If
    End Sub
    Private Sub tbSUM_TR_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbSUM_TR.TextChanged
        ' FiltrInputSum runs on every text change, including the text set from the grid.
        Call FiltrInputSum(tbSUM_TR)
    End Sub

    Private Sub tbSUM_TR_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUM_TR.LostFocus
        ' FormatInputSum runs when the user leaves the amount field.
        Call FormatInputSum(tbSUM_TR)
    End Sub
    Private Sub cmbVALK_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbVALK.SelectedIndexChanged
        ' The code list and the name list move together by position, so picking a code shows its
        ' name.
        cmbNameVALK.SelectedIndex = cmbVALK.SelectedIndex
    End Sub
    Private Sub cmbVALK_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbVALK.KeyDown
        ' Enter from the currency code returns focus to the amount, completing the amount,
        ' repayment code, currency cycle.
        If e.KeyCode = Keys.Enter Then
            tbSUM_TR.Focus()
        End If
    End Sub
    Private Sub cmbVALK_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbVALK.KeyPress
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub
    ''' <summary>
    ''' Turns typed currency text into an exact list selection. When nothing matches, it shows a
    ''' message, returns focus to the currency field and clears the name, so Check later stops at
    ''' the missing-name test.
    ''' </summary>
    Private Sub cmbVALK_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVALK.Validated
        If cmbVALK.Text.Trim.Length <> 0 Then
            cmbVALK.SelectedIndex = cmbVALK.FindStringExact(cmbVALK.Text.Trim)
            If cmbVALK.SelectedIndex < 0 Then
                Common.MsgError("Код валюты отсутствует в списке.", "Сообщение")
                cmbVALK.Focus()
                cmbNameVALK.SelectedIndex = -1
            End If
        Else
            ' An empty code clears the name too, so the two combos never disagree.
            cmbNameVALK.SelectedIndex = -1
        End If
    End Sub
    Private Sub cmbNameVALK_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbNameVALK.SelectedIndexChanged
        ' Picking a name selects the code at the same position.
        cmbVALK.SelectedIndex = cmbNameVALK.SelectedIndex
    End Sub
    Private Sub cmbNameVALK_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbNameVALK.KeyDown
        ' Enter from the currency name also returns focus to the amount.
        If e.KeyCode = Keys.Enter Then
            tbSUM_TR.Focus()
        End If
    End Sub
    Private Sub cmbNameVALK_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbNameVALK.KeyPress
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub

    Private Sub gridTRANSH_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles gridTRANSH.Paint
        ' Selecting the current row on every repaint keeps the whole row highlighted, not just one
        ' cell.
        If gridTRANSH.CurrentRowIndex >= 0 Then
            gridTRANSH.Select(gridTRANSH.CurrentRowIndex)
        End If
    End Sub

#End Region
End Class
End Namespace
