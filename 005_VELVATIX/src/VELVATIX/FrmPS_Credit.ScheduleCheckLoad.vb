' Manages the form's repayment and payment schedule grids: it deletes a repayment, validates
' repayment input, loads the payment schedule and adds a payment. Each database step builds an
' EXECUTE text for a stored procedure. The text splices in RESIDENT_ID_Saved and ID_Saved and
' binds the user-entered values as SqlParameters. It fills a DataSet through a SqlDataAdapter on
' gConString, then reads an integer RC from the first row of the first result table to pick a
' message. After a successful change, the matching Load_ method rebuilds the grid and repositions
' it on a row. Column lookups by name rely on each table style and its column count field being
' rebuilt together.
Option Explicit On 

Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Globalization 'Для CultureInfo
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine

Namespace VELVATIX
Partial Public Class FrmPS_Credit
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' Deletes the repayment in the current row of gridGRAF_VOZVR after the user confirms, then
    ''' reloads the repayment grid on success.
    ''' </summary>
    Private Sub btnDel64_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDel64.Click
        Dim da As SqlDataAdapter
        Dim ds As DataSet = New DataSet
        Dim sql As String
        Dim Msg As Integer
        Dim RC As Integer

        ' CurrentRowIndex is -1 when the grid has no current row, for example when it is empty, so
        ' there is nothing to delete.
        If gridGRAF_VOZVR.CurrentRowIndex < 0 Then
            MsgBox("Возврат не выбран.", 64, Me.Text)
            Exit Sub
        End If

        'Вы действительно хотите удалить?
        Msg = MsgBox("Вы действительно хотите удалить возврат ?", vbQuestion + vbOKCancel + vbDefaultButton2, Me.Text)     'Сообщение
        ' vbDefaultButton2 makes Cancel the default button, so pressing Enter on the prompt aborts
        ' the delete.
        If Msg <> vbOK Then Exit Sub

        ' Only the two saved identifiers are concatenated into the text. The grid's GRAF_ID and
        ' the user name are bound as parameters. @RC = 0 is just an input value; the real result
        ' code comes back as a column of the returned row.
        Try
            'Получение данных
            sql = "EXECUTE U_GRAF_VOZVR_DELETE " & _
                  " @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & _
                  ", @PS_ID       = " & ID_Saved.ToString & _
                  ", @GRAF_ID     = @pGRAF_ID" & _
                  ", @USER_ID     = @pUSER_ID" & _
                  ", @RC          = 0"

            da = New SqlDataAdapter(sql, gConString)
            ' GRAF_ID is read from the current grid row, with its column index looked up by name
            ' in tsgridGRAF_VOZVR. This lookup only works while that style still contains a
            ' GRAF_ID column.
            da.SelectCommand.Parameters.Add(New SqlParameter("@pGRAF_ID", gridGRAF_VOZVR(gridGRAF_VOZVR.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridGRAF_VOZVR, tsgridGRAF_VOZVRColumnsCount, "GRAF_ID"))))
            ' Concatenating with an empty string turns a Nothing user name into "", so the
            ' parameter always carries a string.
            da.SelectCommand.Parameters.Add(New SqlParameter("@pUSER_ID", "" & gAppUserName))
            ds.Clear()
            da.Fill(ds)

            ' If the procedure returns no result set, no row or no RC column, this line throws and
            ' control goes to the Catch below. The Object value converts to Integer implicitly
            ' because Option Strict is not on.
            RC = ds.Tables(0).Rows(0).Item("RC") 'Код результата

            Select Case RC
                'Case 0 - Успешно
                'Case 10 - Ошибка при удалении возврата
                'Case 100 - Ошибка при регистрации события
                'Case 200 - Ошибка при записи даты коррекции в Паспорт сделки

                Case 10 'Ошибка при удалении возврата.
                    MsgError("Ошибка при удалении возврата.", Me.Text)
                    Exit Sub

                Case 100 'Ошибка при регистрации события.
                    MsgError("Ошибка при регистрации события.", Me.Text)
                    Exit Sub

                Case 200 'Ошибка при записи даты коррекции в Паспорт сделки.
                    MsgError("Ошибка при записи даты коррекции в Паспорт сделки.", Me.Text)
                    Exit Sub

                Case 0 'Возврат удалён.
                    MsgBox("        Возврат удалён.", 64, Me.Text)

                    ' The deleted row can no longer be selected, so 0 is passed instead of a row
                    ' identifier.
                    Load_GRAF_VOZVR(0) 'Загрузка возвратов финансирования, => идентификатора возврата

                    'Установка фокуса
                    tbD_VOZV.Focus()

                Case Else 'Необработанный код возврата.
                    ' Any code not listed above is reported with its number under a caption meant
                    ' for the programmer rather than the form title.
                    MsgError("Необработанный код возврата процедуры U_GRAF_VOZVR_DELETE: " & RC.ToString, "Сообщение для программиста")
                    Exit Sub

            End Select

        Catch ex As Exception
            ' Exit Sub inside Catch still runs the Finally block, so the connection is closed on
            ' failure too.
            MsgError("Ошибка при выполнении хранимой процедуры U_GRAF_VOZVR_DELETE: " & vbNewLine & ex.Message.ToString, Me.Text)
            Exit Sub

        Finally

            ' This runs after every path through the Try, including the early Exit Sub branches
            ' for error codes.
            gConString.Close() 'Закрытие соединения

        End Try

    End Sub

    ''' <summary>
    ''' Checks run in a fixed order and the first failure wins: it beeps, shows a message, usually
    ''' switches to the repayment tab, focuses the offending field and returns False. True is
    ''' returned only when every check passes.
    ''' </summary>
    Private Function Check_GRAF_VOZVR() As Boolean
        '------------------------------
        'Проверка полей перед удалением / добавлением
        '------------------------------

        Check_GRAF_VOZVR = False 'Проверка не прошла

        If cmbVALK64.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует код валюты цены контракта.", 48, Me.Text)
            cmbVALK64.Focus()
            Exit Function
        End If

        ' An empty name combo means the entered currency code did not match the directory. Focus
        ' goes back to the code combo, not the name combo.
        If cmbNameVALK64.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Код валюты документа отсутствует в справочнике.", 48, Me.Text)
            cmbVALK64.Focus()
            Exit Function
        End If

        ' At least one of the four fields must be filled. Plain And evaluates all four lengths,
        ' which is harmless here.
        If tbD_VOZV.Text.Trim.Length = 0 And tbSUM_VOZV.Text.Trim.Length = 0 And _
           tbD_PROC.Text.Trim.Length = 0 And tbSUM_PROC.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Заполните поля ввода.", 48, Me.Text)
            tbD_VOZV.Focus()
            Exit Function
        End If

        ' A principal date without a principal sum is rejected before the sum itself is parsed.
        If tbD_VOZV.Text.Trim.Length <> 0 AndAlso tbSUM_VOZV.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует сумма платежа (в погашение основного долга).", 48, Me.Text)
            TabPS_Credit.SelectedTab = TabGRAF_VOZVRAT
            tbSUM_VOZV.Focus()
            Exit Function
        End If

        ' Example: "abc" makes CDbl throw and "-5" or "0" fails the <= 0 test, and both show the
        ' same message. "100" passes and then still requires a date.
        If tbSUM_VOZV.Text.Trim.Length <> 0 Then
            Try
                ' CDbl parses with the current culture, so whether "1,5" or "1.5" is accepted
                ' depends on the machine's regional settings.
                If CDbl(tbSUM_VOZV.Text) <= 0 Then
                    Beep()
                    MsgBox("Некорректное значение суммы.", 48, Me.Text)
                    TabPS_Credit.SelectedTab = TabGRAF_VOZVRAT
                    tbSUM_VOZV.Focus()
                    Exit Function
                End If
            Catch ex As Exception
                Beep()
                MsgBox("Некорректное значение суммы.", 48, Me.Text)
                TabPS_Credit.SelectedTab = TabGRAF_VOZVRAT
                tbSUM_VOZV.Focus()
                Exit Function
            End Try

            ' This is the mirror of the earlier check: a sum without a date is rejected.
            If tbD_VOZV.Text.Trim.Length = 0 Then
                Beep()
                MsgBox("Некорректная дата (в погашение основного долга).", 48, Me.Text)
                TabPS_Credit.SelectedTab = TabGRAF_VOZVRAT
                tbD_VOZV.Focus()
                Exit Function
            End If
        End If

        ' The interest fields follow the same date-and-sum pairing rules as the principal fields
        ' above.
        If tbD_PROC.Text.Trim.Length <> 0 AndAlso tbSUM_PROC.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует сумма (в счёт процентных платежей).", 48, Me.Text)
            TabPS_Credit.SelectedTab = TabGRAF_VOZVRAT
            tbSUM_PROC.Focus()
            Exit Function
        End If

        If tbSUM_PROC.Text.Trim.Length <> 0 Then
            Try
                ' The same culture-dependent CDbl parse applies here, with the same message
                ' whether parsing throws or the value is not positive.
                If CDbl(tbSUM_PROC.Text) <= 0 Then
                    Beep()
                    MsgBox("Некорректное значение суммы.", 48, Me.Text)
                    TabPS_Credit.SelectedTab = TabGRAF_VOZVRAT
                    tbSUM_PROC.Focus()
                    Exit Function
                End If
            Catch ex As Exception
                Beep()
                MsgBox("Некорректное значение суммы.", 48, Me.Text)
                TabPS_Credit.SelectedTab = TabGRAF_VOZVRAT
                tbSUM_PROC.Focus()
                Exit Function
            End Try

            If tbD_PROC.Text.Trim.Length = 0 Then
                Beep()
                MsgBox("Некорректная дата (в счёт процентных платежей).", 48, Me.Text)
                TabPS_Credit.SelectedTab = TabGRAF_VOZVRAT
                tbD_PROC.Focus()
                Exit Function
            End If
        End If

        ' The lower bound for the principal date is the document submission date when it is
        ' filled; otherwise it is the signing date. When both are blank, no bound is enforced.
        ' Both sides pass through FormatDateForEqual before the < comparison.
        If tbD_PRED.Text.Trim.Length > 0 Then
            If tbD_VOZV.Text.Trim.Length > 0 AndAlso FormatDateForEqual(tbD_VOZV.Text.Trim) < FormatDateForEqual(tbD_PRED.Text.Trim) Then
                Beep()
                MsgBox("Дата (в погашение основного долга) должна быть не меньше Даты представления документов для оформления ПС (" & tbD_PRED.Text.Trim & ").", 48, Me.Text)
                TabPS_Credit.SelectedTab = TabGRAF_VOZVRAT
                tbD_VOZV.Focus()
                Exit Function
            End If
        Else
            If tbD_PS.Text.Trim.Length > 0 Then
                If tbD_VOZV.Text.Trim.Length > 0 AndAlso FormatDateForEqual(tbD_VOZV.Text.Trim) < FormatDateForEqual(tbD_PS.Text.Trim) Then
                    Beep()
                    MsgBox("Дата (в погашение основного долга) должна быть не меньше Даты подписания ПС.", 48, Me.Text)
                    TabPS_Credit.SelectedTab = TabGRAF_VOZVRAT
                    tbD_VOZV.Focus()
                    Exit Function
                End If
            End If
        End If

        ' The same bound choice applies to the interest date: tbD_PRED takes precedence over
        ' tbD_PS.
        If tbD_PRED.Text.Trim.Length > 0 Then
            If tbD_PROC.Text.Trim.Length > 0 AndAlso FormatDateForEqual(tbD_PROC.Text.Trim) < FormatDateForEqual(tbD_PRED.Text.Trim) Then
                Beep()
                MsgBox("Дата (в счёт процентных платежей) должна быть не меньше Даты представления документов для оформления ПС (" & tbD_PRED.Text.Trim & ").", 48, Me.Text)
                TabPS_Credit.SelectedTab = TabGRAF_VOZVRAT
                tbD_PROC.Focus()
                Exit Function
            End If
        Else
            If tbD_PS.Text.Trim.Length > 0 Then
                If tbD_PROC.Text.Trim.Length > 0 AndAlso FormatDateForEqual(tbD_PROC.Text.Trim) < FormatDateForEqual(tbD_PS.Text.Trim) Then
                    Beep()
                    MsgBox("Дата (в счёт процентных платежей) должна быть не меньше Даты подписания ПС.", 48, Me.Text)
                    TabPS_Credit.SelectedTab = TabGRAF_VOZVRAT
                    tbD_PROC.Focus()
                    Exit Function
                End If
            End If
        End If

        ' Reached only when no earlier check exited the function.
        Check_GRAF_VOZVR = True 'Проверка прошла

    End Function

    ''' <summary>
    ''' Reloads the payment schedule grid and rebuilds its table style, then fills the edit fields
    ''' from the current row. pID is used only to reposition the grid on that GRAF_ID.
    ''' </summary>
    Private Sub Load_GRAF_PLAT(ByVal pID As Integer)
        '------------------------------
        'Загрузка графика платежей
        'Параметры:
        '   ID платежа
        '------------------------------

        Dim da As SqlDataAdapter            'Объект для вызова хранимой процедуры
        Dim ds As DataSet = New DataSet     'Объект для получения данных от SQL-сервера по хранимой процедуре

        'Очистка полей формы
        tbD_PLAT.Text = ""
        ' The fields are cleared first so that no values from a previous row remain when the
        ' reload returns no rows or fails.
        tbSUMP.Text = ""
        CmbVALK63.SelectedIndex = -1

        Try
            'Получение данных
            da = New SqlDataAdapter("EXECUTE U_GRAF_PLAT_SELECT " & _
                                    " @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & _
                                    ", @PS_ID       = " & ID_Saved.ToString, _
                                    gConString)
            ' The table name given here must match both DataMember and the style's MappingName, or
            ' the DataGrid will not apply tsgridGRAF_PLAT.
            da.Fill(ds, "U_GRAF_PLAT")

            '-------------------
            'Таблица
            '-------------------

            gridGRAF_PLAT.TableStyles.Clear()
            gridGRAF_PLAT.DataSource = ds
            gridGRAF_PLAT.DataMember = "U_GRAF_PLAT"

            ' The count is reset together with the column styles. GetColNumberByName and
            ' PositionInGrid receive both, so they must stay in step.
            tsgridGRAF_PLATColumnsCount = 0
            tsgridGRAF_PLAT.GridColumnStyles.Clear()
            tsgridGRAF_PLAT.AllowSorting = True         'Возможность сортировки
            tsgridGRAF_PLAT.ReadOnly = True             'Только чтение
            tsgridGRAF_PLAT.ColumnHeadersVisible = False
            tsgridGRAF_PLAT.MappingName = "U_GRAF_PLAT"
            tsgridGRAF_PLAT.RowHeadersVisible = True
            tsgridGRAF_PLAT.AlternatingBackColor = Color.LightGray
            tsgridGRAF_PLAT.BackColor = Color.WhiteSmoke
            tsgridGRAF_PLAT.PreferredRowHeight = 19

            ' Edit and delete are enabled only when the schedule has at least one row.
            If ds.Tables(0).Rows.Count <= 0 Then 'Нет записей
                btnEdit63.Enabled = False
                btnDel63.Enabled = False                         'Удаление, Изменение запрещено
            Else
                btnEdit63.Enabled = True
                btnDel63.Enabled = True                          'Удаление, Изменение разрешено
            End If

            ' The AUDIT role always disables editing and deleting, even when rows exist, because
            ' this check runs last.
            If gUserRole = "AUDIT" Then 'Аудитор
                btnEdit63.Enabled = False
                btnDel63.Enabled = False                         'Удаление, Изменение запрещено
            End If

            '-------------------
            'Таблица (названия столбцов)
            '-------------------

            Dim i As Integer
            ' Only result columns named in the Select Case get a style and increment the count.
            ' Any other column returned by the procedure is not displayed.
            For i = 0 To ds.Tables(0).Columns.Count - 1

                ' cs is declared As Object, so properties such as width and Format are resolved at
                ' run time, and a misspelled property fails only when this code runs.
                Dim cs As Object = New DataGridTextBoxColumn
                cs.ReadOnly = True
                cs.NullText = ""
                cs.Alignment = HorizontalAlignment.Left

                Dim sName As String
                sName = VB.Trim(ds.Tables(0).Columns(i).ColumnName)

                Select Case sName

                    Case "GRAF_ID"
                        cs.HeaderText = "GRAF_ID"
                        cs.MappingName = "GRAF_ID"					'Название столбца
                        ' A width of 0 hides GRAF_ID but keeps it in the style, so name lookups
                        ' and PositionInGrid can still find it.
                        cs.width = 0								'Ширина столбца
                        tsgridGRAF_PLAT.GridColumnStyles.Add(cs)
                        tsgridGRAF_PLATColumnsCount += 1

                    Case "D_PLAT"
                        cs.HeaderText = "Дата платежа"
                        cs.MappingName = "D_PLAT"					'Название столбца
                        cs.width = 150								'Ширина столбца
                        cs.Alignment = HorizontalAlignment.Center	'Выравнивание
                        cs.Format = "dd.MM.yyyy"
                        tsgridGRAF_PLAT.GridColumnStyles.Add(cs)
                        tsgridGRAF_PLATColumnsCount += 1

                    Case "SUMP"
                        cs.HeaderText = "Сумма платежа"
                        cs.MappingName = "SUMP"						'Название столбца
                        cs.width = 150								'Ширина столбца
                        cs.Alignment = HorizontalAlignment.Right	'Выравнивание
                        tsgridGRAF_PLAT.GridColumnStyles.Add(cs)
                        tsgridGRAF_PLATColumnsCount += 1

                    Case "VALP"
                        cs.HeaderText = "Код валюты цены"
                        cs.MappingName = "VALP"						'Название столбца
                        cs.width = 100								'Ширина столбца
                        cs.Alignment = HorizontalAlignment.Center	'Выравнивание
                        tsgridGRAF_PLAT.GridColumnStyles.Add(cs)
                        tsgridGRAF_PLATColumnsCount += 1

                    Case "D_LOAD"
                        cs.HeaderText = "Дата приёма/загрузки из Xml-файла"
                        cs.MappingName = "D_LOAD"					'Название столбца
                        cs.width = 120								'Ширина столбца
                        cs.Alignment = HorizontalAlignment.Center	'Выравнивание
                        cs.Format = "dd.MM.yyyy HH:mm"
                        tsgridGRAF_PLAT.GridColumnStyles.Add(cs)
                        tsgridGRAF_PLATColumnsCount += 1

                    Case "SRC_LOAD"
                        cs.HeaderText = "Источник Xml-файла"
                        cs.MappingName = "SRC_LOAD"					'Название столбца
                        cs.width = 120								'Ширина столбца
                        cs.Alignment = HorizontalAlignment.Center	'Выравнивание
                        tsgridGRAF_PLAT.GridColumnStyles.Add(cs)
                        tsgridGRAF_PLATColumnsCount += 1

                End Select

            Next

            ' The finished style is attached only after all its columns are added, replacing any
            ' earlier style.
            gridGRAF_PLAT.TableStyles.Clear() 'очищением предыдущий стиль таблицы грида
            gridGRAF_PLAT.TableStyles.Add(tsgridGRAF_PLAT) 'добавляем новый стиль таблицы в грид

            'Выделение строки
            If gridGRAF_PLAT.CurrentRowIndex >= 0 And ds.Tables(0).Rows.Count > 0 Then
                ' Both conditions are evaluated because And does not short-circuit. Rows are read
                ' only when a current row exists and the table is not empty.
                gridGRAF_PLAT.Select(gridGRAF_PLAT.CurrentRowIndex)
                ' This moves the grid to the row whose GRAF_ID equals pID. The fields below are
                ' then read from whatever row ends up current.
                PositionInGrid("FrmPS_Credit(GRAF_PLAT)", 0, gridGRAF_PLAT, ds.Tables(0).Rows.Count, tsgridGRAF_PLAT, tsgridGRAF_PLATColumnsCount, "GRAF_ID", pID)

                ' An empty cell leaves its field as cleared above.
                If Not IsDBNull(gridGRAF_PLAT(gridGRAF_PLAT.CurrentRowIndex, GetColNumberByName(tsgridGRAF_PLAT, tsgridGRAF_PLATColumnsCount, "D_PLAT"))) Then tbD_PLAT.Text = Format(CType(gridGRAF_PLAT(gridGRAF_PLAT.CurrentRowIndex, GetColNumberByName(tsgridGRAF_PLAT, tsgridGRAF_PLATColumnsCount, "D_PLAT")), Date), "dd.MM.yyyy")
                If Not IsDBNull(gridGRAF_PLAT(gridGRAF_PLAT.CurrentRowIndex, GetColNumberByName(tsgridGRAF_PLAT, tsgridGRAF_PLATColumnsCount, "SUMP"))) Then tbSUMP.Text = CType(gridGRAF_PLAT(gridGRAF_PLAT.CurrentRowIndex, GetColNumberByName(tsgridGRAF_PLAT, tsgridGRAF_PLATColumnsCount, "SUMP")), String)
                ' FindStringExact returns -1 when the stored currency code is not in the combo
                ' list, which leaves the selection empty.
                If Not IsDBNull(gridGRAF_PLAT(gridGRAF_PLAT.CurrentRowIndex, GetColNumberByName(tsgridGRAF_PLAT, tsgridGRAF_PLATColumnsCount, "VALP"))) Then CmbVALK63.SelectedIndex = CmbVALK63.FindStringExact(CType(gridGRAF_PLAT(gridGRAF_PLAT.CurrentRowIndex, GetColNumberByName(tsgridGRAF_PLAT, tsgridGRAF_PLATColumnsCount, "VALP")), String))
            End If

        Catch ex As Exception
            ' Errors from the procedure, from building the style or from reading cells all show
            ' this same message.
            MsgError("Ошибка при выполнении хранимой процедуры U_GRAF_PLAT_SELECT: " & vbNewLine & ex.Message.ToString, Me.Text)
            Exit Sub

        Finally

            ' As with the other procedure calls here, the connection is closed whether Fill
            ' succeeded or not.
            gConString.Close() 'Закрытие соединения

        End Try

    End Sub

    ''' <summary>
    ''' Validates input, inserts a payment through U_GRAF_PLAT_INSERT, then reloads the schedule
    ''' positioned on the new row.
    ''' </summary>
    Private Sub btnAdd63_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd63.Click
        Dim da As SqlDataAdapter
        Dim ds As DataSet = New DataSet
        Dim sql As String
        Dim RC As Integer

        ' Nothing is sent to the database unless Check_GRAF_PLAT returns True.
        If Check_GRAF_PLAT() = False Then
            Exit Sub
        End If

        Try
            Dim pD_PLAT As Object = DBNull.Value
            If tbD_PLAT.Text.Trim.Length <> 0 Then
                ' ParseExact requires exactly two-digit day and month with a four-digit year. Any
                ' other form, such as a one-digit day, throws, and the Catch below reports it as a
                ' procedure error.
                pD_PLAT = DateTime.ParseExact(tbD_PLAT.Text.Trim, "dd.MM.yyyy", CultureInfo.InvariantCulture)
            End If

            Dim pSUMP As Object = DBNull.Value
            If tbSUMP.Text.Trim.Length <> 0 Then
                ' CDec uses the current culture, so the decimal separator accepted depends on
                ' regional settings. An empty field is sent as DBNull.
                pSUMP = CDec(tbSUMP.Text.Trim)
            End If

            ' @GRAF_ID = 0 and @RC = 0 are fixed inputs; the new GRAF_ID and the result code are
            ' read back from the returned row. The tab inside the text is only whitespace to the
            ' server.
            sql = "EXECUTE U_GRAF_PLAT_INSERT " & _
                  "@RESIDENT_ID   = " & RESIDENT_ID_Saved.ToString & _
                  ", @PS_ID         = " & ID_Saved.ToString & _
                  ", @D_PLAT        = @pD_PLAT" & _
                  ", @SUMP          = @pSUMP" & _
                  ", @VALP          = @pVALP" & _
                  ",  @USER_ID" & vbTab & "    = @pUSER_ID" & _
                  ", @GRAF_ID       = 0" & _
                  ", @RC            = 0"

            da = New SqlDataAdapter(sql, gConString)
            da.SelectCommand.Parameters.Add(New SqlParameter("@pD_PLAT", pD_PLAT))
            da.SelectCommand.Parameters.Add(New SqlParameter("@pSUMP", pSUMP))
            ' IIf evaluates both branches before choosing one. An empty currency combo is sent as
            ' DBNull instead of an empty string.
            da.SelectCommand.Parameters.Add(New SqlParameter("@pVALP", IIf(CmbVALK63.Text.Trim.Length = 0, DBNull.Value, CmbVALK63.Text.Trim)))
            da.SelectCommand.Parameters.Add(New SqlParameter("@pUSER_ID", "" & gAppUserName))
            da.Fill(ds)

            ' As in the delete handler, a missing result row or RC column throws into the Catch.
            RC = ds.Tables(0).Rows(0).Item("RC") 'Код результата

            Select Case RC
                'Case 0 - Успешно
                'Case 10 - Ошибка при добавлении платежа
                'Case 20 - Ошибка при вычислении идентификатора платежа
                'Case 40 - Код валюты отсутствует в справочнике
                'Case 100 - Ошибка при регистрации события
                'Case 200 - Ошибка при записи даты коррекции в Паспорт сделки

                Case 10 'Ошибка при добавлении платежа.
                    MsgError("Ошибка при добавлении платежа.", Me.Text)
                    Exit Sub

                Case 20 'Ошибка при вычислении идентификатора платежа
                    MsgError("Ошибка при вычислении идентификатора платежа.", Me.Text)
                    Exit Sub

                Case 40 'Код валюты отсутствует в справочнике
                    MsgError("Код валюты отсутствует в справочнике.", Me.Text)
                    Exit Sub

                Case 100 'Ошибка при регистрации события.
                    MsgError("Ошибка при регистрации события.", Me.Text)
                    Exit Sub

                Case 200 'Ошибка при записи даты коррекции в Паспорт сделки.
                    MsgError("Ошибка при записи даты коррекции в Паспорт сделки.", Me.Text)
                    Exit Sub

                Case 0 'Платёж добавлен.
                    MsgBox("        Платёж добавлен.", 64, Me.Text)

                    ' Passing the new GRAF_ID makes Load_GRAF_PLAT position the grid on the
                    ' payment just added and copy its values into the fields.
                    Load_GRAF_PLAT(CType(ds.Tables(0).Rows(0).Item("GRAF_ID"), Integer)) 'Загрузка платежей, => идентификатор платежа

                    'Установка фокуса
                    tbD_PLAT.Focus()

                Case Else 'Необработанный код возврата.
                    MsgError("Необработанный код возврата процедуры U_GRAF_PLAT_INSERT: " & RC.ToString, "Сообщение для программиста")
                    Exit Sub

            End Select

        Catch ex As Exception
            ' Date or amount conversion failures above also end up here, reported under this
            ' procedure's name.
            MsgError("Ошибка при выполнении хранимой процедуры U_GRAF_PLAT_INSERT: " & vbNewLine & ex.Message.ToString, Me.Text)
            Exit Sub

        Finally

            ' This closes the shared connection on every exit path, including the Exit Sub
            ' branches for error codes.
            gConString.Close() 'Закрытие соединения

        End Try

    End Sub

End Class
End Namespace
