' Adds, edits and deletes the loan rows of the current deal passport, each through one stored
' procedure (U_ZAIM_INSERT, U_ZAIM_UPDATE, U_ZAIM_DELETE) run by a SqlDataAdapter on the shared
' connection gConString. Add and edit first call Check_ZAIM to validate the partner, the amount or
' share, and the currency controls. Delete asks the user to confirm instead. Each procedure
' returns one row whose RC column is turned into a message, and only RC 0 goes on to Load_ZAIM and
' moves focus to cmbInPartner. All three read the keys RESIDENT_ID_Saved and ID_Saved from form
' state; edit and delete also read ZAIM_ID from the selected gridZAIM row.
Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic
Namespace VELVATIX
Partial Public Class FrmPS_Credit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Creates a loan for the current resident and passport from the partner combo, currency and
    ''' amount-or-share fields, then reloads the grid on the new row using the ZAIM_ID the procedure
    ''' returns.
    ''' </summary>
    Private Sub btnAdd68_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd68.Click
        '
        ' Добавить строку в таблицу ПС_ЗАЙМЫ и связанные таблицы ПС_ЭЛЕМЕНТ_УЧЕТА и ПС_СВЕДЕНИЯ_О_ЗАЙМЕ
        '
        Dim FSDataSet_U_ZAIM As DataSet
        Dim SDA_U_ZAIM As SqlDataAdapter
        Dim RC As Integer

        FSDataSet_U_ZAIM = New DataSet()

        ' Проверить условия
        ' ~~~~~~~~~~~~~~~~~
        If Not Check_ZAIM() Then Exit Sub

        Try
            ' Добавить строку в таблицу ПС_ЗАЙМЫ и связанные таблицы 
            ' ЭЛЕМЕНТ_УЧЕТА и ПС_СВЕДЕНИЯ_О_ЗАЙМЕ
            ' ~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
            SDA_U_ZAIM = New SqlDataAdapter("EXECUTE U_ZAIM_INSERT @RESIDENT_ID   = " & RESIDENT_ID_Saved.ToString & _
                                                               ", @PS_ID         = " & ID_Saved.ToString & _
                                                               ", @PARTNER_ID    = " & _
                                                                      VB.Trim(DS_InPartner.Tables(0).Rows(cmbInPartner_ID.SelectedIndex).Item("PARTNER_ID")) & _
                                                               ", @VALK          = " & _
                                                                      IIf(cmbVALK68.Text.Trim.Length = 0, "NULL", _
                                                                     "@VALK") & ",  @SUMP          = " & _
                                                                      IIf(Me.tbSUMPZaim.Text.Trim.Length = 0, "NULL", _
                                                                      FormatSumForSQL(Me.tbSUMPZaim.Text.Trim)) & ", @SUM_PROC      = " & _
                                                                      IIf(Me.tbSUM_PROCZaim.Text.Trim.Length = 0, "NULL", _
                                                                      FormatSumForSQL(Me.tbSUM_PROCZaim.Text.Trim)) & ", @USER_ID	    = " & _
                                                                      "@USER_ID, @RC            = 0" & _
                                                               ", @ZAIM_ID       = 0", gConString)
            SDA_U_ZAIM.SelectCommand.Parameters.AddWithValue("@VALK", cmbVALK68.Text.Trim)
            ' If() replaces a Nothing gAppUserName with an empty string, so the parameter always
            ' carries a string value.
            SDA_U_ZAIM.SelectCommand.Parameters.AddWithValue("@USER_ID", If(gAppUserName, String.Empty))

            SDA_U_ZAIM.Fill(FSDataSet_U_ZAIM)

            ' Only the first row of the first returned table is read. It must hold an RC column,
            ' and on success a ZAIM_ID column used below.
            RC = CInt(FSDataSet_U_ZAIM.Tables(0).Rows(0).Item("RC"))

            ' Each non-zero code shows its message and exits without refreshing the form. An
            ' unknown code is reported as a message for the programmer rather than treated as
            ' success.
            Select Case RC
                Case 10
                    MsgError("Ошибка при добавлении кредита (займа).", Me.Text)
                    Exit Sub

                Case 20
                    MsgError("Ошибка при вычислении идентификатора.", Me.Text)
                    Exit Sub

                Case 40
                    MsgError("Код валюты цены отсутствует в справочнике.", Me.Text)
                    Exit Sub

                Case 100
                    MsgError("Ошибка при регистрации события.", Me.Text)
                    Exit Sub

                Case 200
                    MsgError("Ошибка при записи даты коррекции в Паспорт сделки.", Me.Text)
                    Exit Sub

                ' Falls through to the refresh below: only this case reaches Load_ZAIM.
                Case 0
                    MsgBox("        Кредит (займ) добавлен.", 64, Me.Text)

                Case Else
                    MsgError("Необработанный код возврата процедуры U_ZAIM_INSERT: " & RC.ToString, "Сообщение для программиста")
                    Exit Sub
            End Select

            ' Обновить форму
            ' ~~~~~~~~~~~~~~
            Load_ZAIM(FSDataSet_U_ZAIM.Tables(0).Rows(0).Item("ZAIM_ID"))

            Me.cmbInPartner.Focus()

        Catch excSQL As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_ZAIM_INSERT: " & Chr(13) & Chr(10) & excSQL.Message.ToString, Me.Text)
            Exit Sub

        Finally
            ' Finally also runs on every Exit Sub inside the Try, so the shared connection is
            ' closed on success, on handled codes and on exceptions alike.
            gConString.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Updates the loan selected in gridZAIM with the same fields as the add, then reloads the grid
    ''' on that same ZAIM_ID.
    ''' </summary>
    Private Sub btnEdit68_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit68.Click
        '
        ' Изменить запись в таблице ПС_ЗАЙМЫ и связанных с ней таблицах 
        ' ПС_ЭЛЕМЕНТ_УЧЕТА и ПС_ИНФОРМАЦИЯ_О_ЗАЙМЕ
        '
        Dim FSDataSet_U_ZAIM As DataSet
        Dim SDA_U_ZAIM As SqlDataAdapter
        Dim RC As Integer

        FSDataSet_U_ZAIM = New DataSet()

        ' Проверить условия
        ' ~~~~~~~~~~~~~~~~~
        If Not Check_ZAIM() Then Exit Sub

        Try
            ' Изменить запись в таблице ПС_ЗАЙМЫ
            ' ~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
            SDA_U_ZAIM = New SqlDataAdapter("EXECUTE U_ZAIM_UPDATE @RESIDENT_ID   = " & RESIDENT_ID_Saved.ToString & _
                                                               ", @PS_ID         = " & ID_Saved.ToString & _
                                                               ", @ZAIM_ID       = " & VB.Trim(Me.gridZAIM.Item(gridZAIM.CurrentRowIndex, GetColNumberByName(tsgridZAIM, tsgridZAIMColumnsCount, "ZAIM_ID"))) & _
                                                               ", @PARTNER_ID    = " & _
                                                                      VB.Trim(DS_InPartner.Tables(0).Rows(cmbInPartner_ID.SelectedIndex).Item("PARTNER_ID")) & _
                                                               ", @VALK          = " & _
                                                                      IIf(cmbVALK68.Text.Trim.Length = 0, "NULL", _
                                                                      "@VALK") & ",  @SUMP          = " & _
                                                                      IIf(Me.tbSUMPZaim.Text.Trim.Length = 0, "NULL", _
                                                                      FormatSumForSQL(Me.tbSUMPZaim.Text.Trim)) & ", @SUM_PROC      = " & _
                                                                      IIf(Me.tbSUM_PROCZaim.Text.Trim.Length = 0, "NULL", _
                                                                      FormatSumForSQL(Me.tbSUM_PROCZaim.Text.Trim)) & ", @USER_ID	    = " & _
                                                                      "@USER_ID, @RC            = 0", gConString)
            SDA_U_ZAIM.SelectCommand.Parameters.AddWithValue("@VALK", VB.Trim(cmbVALK68.Text))
            SDA_U_ZAIM.SelectCommand.Parameters.AddWithValue("@USER_ID", If(gAppUserName, String.Empty))

            SDA_U_ZAIM.Fill(FSDataSet_U_ZAIM)

            RC = CInt(FSDataSet_U_ZAIM.Tables(0).Rows(0).Item("RC"))

            ' U_ZAIM_UPDATE has no code 20 branch, so if it ever returned 20 that value would land
            ' in Case Else.
            Select Case RC
                Case 10
                    MsgError("Ошибка при редактировании кредита (займа).", Me.Text)
                    Exit Sub

                Case 40
                    MsgError("Код валюты цены отсутствует в справочнике.", Me.Text)
                    Exit Sub

                Case 100
                    MsgError("Ошибка при регистрации события.", Me.Text)
                    Exit Sub

                Case 200
                    MsgError("Ошибка при записи даты коррекции в Паспорт сделки.", Me.Text)
                    Exit Sub

                Case 0
                    MsgBox("Кредит (займ) изменён.", 64, Me.Text)

                Case Else
                    MsgError("Необработанный код возврата процедуры U_ZAIM_UPDATE: " & RC.ToString, "Сообщение для программиста")
                    Exit Sub
            End Select

            ' Обновить форму
            ' ~~~~~~~~~~~~~~~
            Load_ZAIM(CInt(VB.Trim(Me.gridZAIM.Item(gridZAIM.CurrentRowIndex, GetColNumberByName(tsgridZAIM, tsgridZAIMColumnsCount, "ZAIM_ID")))))

            Me.cmbInPartner.Focus()

        Catch excSQL As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_ZAIM_UPDATE: " & Chr(13) & Chr(10) & excSQL.Message.ToString, Me.Text)
            Exit Sub

        Finally
            gConString.Close()

        End Try

    End Sub

    ''' <summary>
    ''' Deletes the selected loan after confirmation, then reloads the loan list.
    ''' </summary>
    Private Sub btnDel68_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDel68.Click
        '
        ' Удалить запись из таблиц ПС_ЗАЙМЫ,  ПС_ЭЛЕМЕНТ_УЧЕТА и ПС_СВЕДЕНИЯ_О_ЗАЙМЕ
        '
        Dim FSDataSet_U_ZAIM As DataSet
        Dim SDA_U_ZAIM As SqlDataAdapter
        Dim i As Integer
        Dim RC As Integer
        FSDataSet_U_ZAIM = New DataSet()

        ' A negative CurrentRowIndex means no grid row is selected, so there is no ZAIM_ID to
        ' send.
        If gridZAIM.CurrentRowIndex < 0 Then
            MsgBox("Кредит (займ) не выбран.", 64, Me.Text)
            Exit Sub
        End If

        ' Style 289 is OK/Cancel with a question icon and Cancel as the default button. A return
        ' of 1 is OK, so any other answer skips the deletion.
        i = MsgBox("Вы действительно хотите удалить кредит (займ) ?", 289, Me.Text)

        If i = 1 Then
            Try
                ' Удалить запись из таблиц ПС_ЗАЙМЫ,  ПС_ЭЛЕМЕНТ_УЧЕТА и 
                ' ПС_СВЕДЕНИЯ_О_ЗАЙМЕ
                ' ~~~~~~~~~~~~~~~~
                SDA_U_ZAIM = New SqlDataAdapter("EXECUTE U_ZAIM_DELETE  @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & _
                                                                   ", @PS_ID       = " & ID_Saved.ToString & _
                                                                   ", @ZAIM_ID       = " & VB.Trim(Me.gridZAIM.Item(gridZAIM.CurrentRowIndex, GetColNumberByName(tsgridZAIM, tsgridZAIMColumnsCount, "ZAIM_ID"))) & _
                                                                   ", @USER_ID     = @USER_ID, @RC          = 0", gConString)
                SDA_U_ZAIM.SelectCommand.Parameters.AddWithValue("@USER_ID", If(gAppUserName, String.Empty))

                ' The dataset was just created and is therefore empty; Clear only matters if this
                ' object were reused.
                FSDataSet_U_ZAIM.Clear()
                SDA_U_ZAIM.Fill(FSDataSet_U_ZAIM)

                RC = CInt(FSDataSet_U_ZAIM.Tables(0).Rows(0).Item("RC"))

                Select Case RC
                    Case 10
                        MsgError("Ошибка при удалении кредита (займа).", Me.Text)
                        Exit Sub

                    Case 100
                        MsgError("Ошибка при регистрации события.", Me.Text)
                        Exit Sub

                    Case 200
                        MsgError("Ошибка при записи даты коррекции в Паспорт сделки.", Me.Text)
                        Exit Sub

                    Case 0
                        MsgBox("Кредит (займ) удалён.", 64, Me.Text)

                    Case Else
                        MsgError("Необработанный код возврата процедуры U_ZAIM_DELETE: " & RC.ToString, "Сообщение для программиста")
                        Exit Sub

                End Select

                ' Обновить форму
                ' ~~~~~~~~~~~~~~~~~~
                Load_ZAIM(0)

                Me.cmbInPartner.Focus()

            Catch excSQL As Exception
                MsgError("Ошибка при выполнении хранимой процедуры U_ZAIM_DELETE: " & Chr(13) & Chr(10) & excSQL.Message.ToString, Me.Text)
                Exit Sub

            Finally
                gConString.Close()

            End Try
        End If

    End Sub
    ''' <summary>
    ''' Returns True only when every check passes. Each failure beeps, shows a warning (style 48)
    ''' and exits with the default False, usually moving focus to the offending control.
    ''' </summary>
    Private Function Check_ZAIM() As Boolean
        '
        ' Проверить условия
        '
        Check_ZAIM = False

        If cmbInPartner.Text.Trim.Length = 0 Then
            ' Иностранный контрагент не выбран

            Beep()
            MsgBox("Иностранный контрагент не выбран.", 48, Me.Text)
            cmbInPartner.Focus()
            Exit Function
        End If

        ' Together with the next check this requires exactly one of amount and share: both blank
        ' is rejected here, both filled below.
        If tbSUMPZaim.Text.Trim.Length = 0 And tbSUM_PROCZaim.Text.Trim.Length = 0 Then
            ' Отсутствуют сумма займа или доля в общей сумме кредита (займа)

            Beep()
            MsgBox("Отсутствуют сумма займа или доля в общей сумме кредита (займа).", 48, Me.Text)
            tbSUMPZaim.Focus()
            Exit Function
        End If

        If tbSUMPZaim.Text.Trim.Length > 0 And tbSUM_PROCZaim.Text.Trim.Length > 0 Then
            ' Доля в общей сумме кредита (займа) (графа 6 пункта 6.8) заполняется в случае 
            ' отсутствия в кредитном договоре информации о сумме займа (графа 5 пункта 6.8).

            Beep()
            MsgBox("Доля в общей сумме кредита (займа) (графа 6 пункта 6.8) заполняется в случае отсутствия в кредитном договоре информации о сумме займа (графа 5 пункта 6.8).", 48, Me.Text)
            tbSUM_PROCZaim.Focus()
            Exit Function
        End If

        If tbSUMPZaim.Text.Trim.Length > 0 Then
            ' Проверить корректность значения суммы

            Try
                ' CDbl reads the untrimmed text. Text it cannot convert, such as "abc", throws and
                ' lands in the Catch, which warns without moving focus. "0" or "-5" convert but
                ' fail the > 0 rule.
                If CDbl(tbSUMPZaim.Text) <= 0 Then
                    Beep()
                    MsgBox("Некорректное значение суммы займа.", 48, Me.Text)
                    tbSUMPZaim.Focus()
                    Exit Function
                End If

            Catch excSQL As Exception
                Beep()
                MsgBox("Некорректное значение суммы займа.", 48, Me.Text)
                Exit Function

            End Try

        End If

        If tbSUM_PROCZaim.Text.Trim.Length > 0 Then
            ' Проверить корректность значения доли в общей сумме кредита (займа)

            Try
                ' A share must be strictly positive, so "0" is rejected here while "0.5" passes on
                ' to the upper bound.
                If CDbl(tbSUM_PROCZaim.Text) <= 0 Then
                    Beep()
                    MsgBox("Некорректное значение доли в общей сумме кредита (займа).", 48, Me.Text)
                    tbSUM_PROCZaim.Focus()
                    Exit Function
                End If

            Catch excSQL As Exception
                Beep()
                MsgBox("Некорректное значение доли в общей сумме кредита (займа).", 48, Me.Text)
                Exit Function

            End Try

            ' Runs only if the conversion above did not throw, so CDbl succeeds again. "150"
            ' passes the > 0 test but fails here, and "100" is accepted.
            If CDbl(tbSUM_PROCZaim.Text) > 100 Then
                Beep()
                MsgBox("Доля в общей сумме кредита (займа) не может быть больше 100.", 48, Me.Text)
                tbSUM_PROCZaim.Focus()
                Exit Function
            End If
        End If

        ' This check makes the NULL branch for @VALK in the add and edit handlers unreachable
        ' after validation.
        If cmbVALK68.Text.Trim.Length = 0 Then
            ' Отсутствует код валюты цены контракта

            Beep()
            MsgBox("Отсутствует код валюты цены контракта.", 48, Me.Text)
            cmbVALK68.Focus()
            Exit Function
        End If

        ' A blank currency name is taken as the entered code not matching the currency list, and
        ' focus returns to the code field, not the name field.
        If cmbNameVALK68.Text.Trim.Length = 0 Then
            ' Код валюты документа отсутствует в справочнике

            Beep()
            MsgBox("Код валюты документа отсутствует в справочнике.", 48, Me.Text)
            cmbVALK68.Focus()
            Exit Function
        End If

        ' Reached only when no earlier check exited, so this is the sole path that returns True.
        Check_ZAIM = True

    End Function


End Class
End Namespace
