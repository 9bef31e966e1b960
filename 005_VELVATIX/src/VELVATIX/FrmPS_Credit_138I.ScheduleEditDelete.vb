Imports System.Data.Odbc
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing

Namespace VELVATIX
Partial Public Class FrmPS_Credit_138I
    Inherits System.Windows.Forms.Form

#Region "Редактирование графика возврата"
    '=============================================================================================================
    ' Корректировать график возврата
    '=============================================================================================================
    Private Sub btnEdit64_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit64.Click

        ' Edit handler: the dataset receives the result set of U_GRAF_VOZVR_UPDATE, and RC is read
        ' from it to choose the message shown to the user.
        Dim data64 As New DataSet
        Dim dataadapter64 As SqlDataAdapter
        Dim RC As Integer

        ' Check_GRAF_VOZVR shows its own warning and moves focus on the first rule that fails, so
        ' a False result ends the handler without touching the database.
        If Check_GRAF_VOZVR() Then   ' если определены необходимые реквизита
            Try
                ' The EXECUTE text takes the resident and passport ids from the saved form values
                ' and the GRAF_ID from the current grid row, finding the column by its name
                ' "GRAF_ID" rather than by position. Dates and sums go through the Common
                ' formatters. @RC is passed as a literal 0, and the result code is read back from
                ' the returned rows, not from an output parameter. Building this string indexes
                ' the grid, so a failure there is caught by the Catch below.
                dataadapter64 = New SqlDataAdapter("EXECUTE U_GRAF_VOZVR_UPDATE @RESIDENT_ID   = " + RESIDENT_ID_Saved.ToString() + _
                                                             ", @PS_ID         = " + ID_Saved.ToString() + _
                                                             ", @GRAF_ID       = " + Trim(gridGRAF_VOZVR(gridGRAF_VOZVR.CurrentRowIndex, _
                                                                                                         TSGrids.GetColNumberByName(tsgridGRAF_VOZVR, _
                                                                                                                                    tsgridGRAF_VOZVRColumnsCount, _
                                                                                                                                    "GRAF_ID"))) + _
                                                             ", @D_VOZV        = " + Common.FormatDateForSQL(tbD_VOZV.Text) + _
                                                             ", @SUM_VOZV      = " + Common.FormatSumForSQL(tbSUM_VOZV.Text.Trim) + _
                                                             ", @D_PROC        = " + Common.FormatDateForSQL(tbD_PROC.Text) + _
                                                             ", @SUM_PROC      = " + Common.FormatSumForSQL(tbSUM_PROC.Text.Trim) + _
                                                             ", @VALK          = @VALK_VALUE" & _
                                                             ",  @OS_USL        = @OS_USL_VALUE" & _
                                                             ", @USER_ID	    = @USER_ID_VALUE" & _
                                                             ", @RC            = 0", _
             GLOBAL.gConString)
                ' Empty currency text would be sent as DBNull, but Check_GRAF_VOZVR has already
                ' rejected an empty cmbVALK64, so after a passed check the trimmed code is always
                ' sent.
                dataadapter64.SelectCommand.Parameters.Add("@VALK_VALUE", SqlDbType.VarChar).Value = _
                    IIf(cmbVALK64.Text.Trim.Length = 0, DBNull.Value, cmbVALK64.Text.Trim)
                ' The optional condition text is sent as NULL when it is blank or only whitespace;
                ' otherwise the trimmed text is sent.
                dataadapter64.SelectCommand.Parameters.Add("@OS_USL_VALUE", SqlDbType.VarChar).Value = _
                    IIf(tbOS_USL.Text.Trim.Length = 0, DBNull.Value, tbOS_USL.Text.Trim)
                ' The application user name is bound as a parameter rather than concatenated into
                ' the text like the ids.
                dataadapter64.SelectCommand.Parameters.Add("@USER_ID_VALUE", SqlDbType.VarChar).Value = GLOBAL.gAppUserName

                ' Fill runs the procedure; the first row of the first result table must carry an
                ' RC column, otherwise the indexing or the Integer conversion throws and ends in
                ' the Catch.
                dataadapter64.Fill(data64)
                RC = data64.Tables(0).Rows(0).Item("RC")

                '---------------------------------------------------------------------------
                Select Case RC


                    ' Ошибка при редактировании записи графика возврата
                    ' Код возврата = 10
                    '---------------------------------------------------------------------------
                    Case 10
                        ' Codes 10, 40, 100 and 200 each map to their own error message; none of
                        ' them reloads the grid, so the user's input stays in the boxes for
                        ' correction.
                        Common.MsgError("Ошибка при редактировании возврата.", Me.Text)

                        '---------------------------------------------------------------------------
                    Case 40
                        ' Check_GRAF_VOZVR already required a currency name in cmbNameVALK64, yet
                        ' the procedure can still return 40 for the code.
                        Common.MsgError("Код валюты отсутствует в справочнике.", Me.Text)

                        '---------------------------------------------------------------------------
                    Case 100
                        Common.MsgError("Ошибка при регистрации события.", Me.Text)

                        '---------------------------------------------------------------------------
                    Case 200
                        Common.MsgError("Ошибка при записи даты коррекции в Паспорт сделки.", Me.Text)

                        '---------------------------------------------------------------------------
                        ' Все ОК
                        '---------------------------------------------------------------------------
                    Case 0
                        ' Style 64 is the information icon.
                        MsgBox("Возврат изменён.", 64, Me.Text)
                        ' On success the GRAF_ID is read again from the still-current grid row and
                        ' passed to Load_GRAF_VOZVR to refresh the schedule, then focus goes back
                        ' to the principal date box.
                        Load_GRAF_VOZVR(Trim(gridGRAF_VOZVR(gridGRAF_VOZVR.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridGRAF_VOZVR, tsgridGRAF_VOZVRColumnsCount, "GRAF_ID"))))
                        tbD_VOZV.Focus()

                        '---------------------------------------------------------------------------
                        ' Необработанный код возврата
                        '---------------------------------------------------------------------------
                    Case Else
                        ' Any other code is shown under a caption meant for the programmer, with
                        ' the procedure name and the raw value; for example, RC = 7 yields
                        ' "...U_GRAF_VOZVR_UPDATE: 7".
                        Common.MsgError("Необработанный код возврата процедуры U_GRAF_VOZVR_UPDATE: " + RC.ToString, _
                                        "Сообщение для программиста")

                End Select

            Catch ex As Exception
                ' Errors from building the command, running it or reading RC all end here; the
                ' exception text follows a CR+LF line break after the procedure name.
                Common.MsgError("Ошибка при выполнении хранимой процедуры U_GRAF_VOZVR_UPDATE: " & Chr(13) + Chr(10) + ex.Message.ToString, Me.Text)

            Finally
                ' Finally runs on every path through the Try, success, handled code or exception
                ' alike, and closes GLOBAL.gConString.
                GLOBAL.gConString.Close()
            End Try
        End If
    End Sub

    '=============================================================================================================
    ' Удаляет график возврата
    '=============================================================================================================
    Private Sub btnDel64_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDel64.Click

        ' Delete handler: it follows the same pattern as the edit handler but skips the field
        ' checks; it needs only a selected row and the user's confirmation.
        Dim data64 As New DataSet
        Dim dataadapter64 As SqlDataAdapter
        Dim RC As Integer

        ' если возврат не выбран из таблицы
        If gridGRAF_VOZVR.CurrentRowIndex < 0 Then
            MsgBox("Возврат не выбран.", 64, Me.Text)
            Exit Sub
        End If

        Dim ANSWER As Integer
        ' 289 = 1 (OK/Cancel) + 32 (question icon) + 256 (second button default), so Cancel is
        ' preselected; MsgBox returns 1 only for OK, and any other answer leaves without deleting.
        ANSWER = MsgBox("Вы действительно хотите удалить возврат ?", 289, Me.Text)
        If ANSWER <> 1 Then
            Exit Sub
        Else
            Try

                ' Here the GRAF_ID cell is joined with & and is not trimmed, unlike in the edit
                ' handler; the user name is again bound as @USER_ID_VALUE, and @RC is a literal 0.
                dataadapter64 = New SqlDataAdapter( _
                "EXECUTE U_GRAF_VOZVR_DELETE  @RESIDENT_ID = " + RESIDENT_ID_Saved.ToString() + _
                ", @PS_ID       = " + ID_Saved.ToString() + _
                ", @GRAF_ID     = " & gridGRAF_VOZVR(gridGRAF_VOZVR.CurrentRowIndex, _
                                                     TSGrids.GetColNumberByName(tsgridGRAF_VOZVR, _
                                                                                tsgridGRAF_VOZVRColumnsCount, _
                                                                                "GRAF_ID")) & _
                 ", @USER_ID     = @USER_ID_VALUE" & _
                 ", @RC          = 0", _
                 GLOBAL.gConString)
                dataadapter64.SelectCommand.Parameters.Add("@USER_ID_VALUE", SqlDbType.VarChar).Value = GLOBAL.gAppUserName

                data64.Clear()
                dataadapter64.Fill(data64)
                ' RC comes from the first row of the first result table, as in the edit handler; a
                ' missing row or column throws into the Catch.
                RC = data64.Tables(0).Rows(0).Item("RC")

                '---------------------------------------------------------------------------
                Select Case RC


                    ' Ошибка при удалении записи графика возврата
                    ' Код возврата = 10
                    '---------------------------------------------------------------------------
                    Case 10
                        ' Delete handles codes 10, 100 and 200; a 40 here would have no branch of
                        ' its own and would fall to Case Else.
                        Common.MsgError("Ошибка при удалении возврата.", Me.Text)

                        '---------------------------------------------------------------------------
                    Case 100
                        Common.MsgError("Ошибка при регистрации события.", Me.Text)

                        '---------------------------------------------------------------------------
                    Case 200
                        Common.MsgError("Ошибка при записи даты коррекции в Паспорт сделки.", Me.Text)

                        '---------------------------------------------------------------------------
                        ' Все ОК
                        '---------------------------------------------------------------------------
                    Case 0
                        MsgBox("        Возврат удалён.", 64, Me.Text)
                        ' The deleted row's GRAF_ID no longer exists, so the schedule is reloaded
                        ' with 0 instead.
                        Load_GRAF_VOZVR(0)
                        tbD_VOZV.Focus()

                        '---------------------------------------------------------------------------
                        ' Необработанный код возврата
                        '---------------------------------------------------------------------------
                    Case Else
                        ' An unexpected code is reported to the programmer with the procedure name
                        ' and its value.
                        Common.MsgError("Необработанный код возврата процедуры U_GRAF_VOZVR_DELETE: " + RC.ToString, _
                                        "Сообщение для программиста")

                End Select

            Catch ex As Exception
                ' Any exception from the command or from reading RC is shown here with its message
                ' on a new line.
                Common.MsgError("Ошибка при выполнении хранимой процедуры U_GRAF_VOZVR_DELETE: " & Chr(13) + Chr(10) + ex.Message.ToString, Me.Text)

            Finally
                ' The connection is closed on every path, whether the delete succeeded, returned
                ' an error code or threw.
                GLOBAL.gConString.Close()
            End Try
        End If


    End Sub
    '=============================================================================================================
    ' Корректность ввода реквизитов графика возврата
    '=============================================================================================================
    Private Function Check_GRAF_VOZVR() As Boolean

        ' The result starts as False and becomes True only at the end, so each Exit Function below
        ' returns False; each rule beeps, shows a warning (style 48, exclamation), focuses the
        ' offending control and stops at the first failure.
        Check_GRAF_VOZVR = False

        ' 1. валюта
        If cmbVALK64.Text.Trim.Length = 0 Then
            ' The currency code is required even though the UPDATE call would accept NULL for it.
            Beep()
            MsgBox("Отсутствует код валюты цены контракта.", 48, Me.Text)
            cmbVALK64.Focus()
            Exit Function
        End If

        ' 2. название валюты
        If cmbNameVALK64.Text.Trim.Length = 0 Then
            ' An empty name box is reported as a code missing from the directory, and focus goes
            ' to the code box, not the name box.
            Beep()
            MsgBox("Код валюты документа отсутствует в справочнике.", 48, Me.Text)
            cmbVALK64.Focus()
            Exit Function
        End If

        '' 3. основной долг
        If tbD_VOZV.Text.Trim.Length = 0 And tbSUM_VOZV.Text.Trim.Length = 0 And _
           tbD_PROC.Text.Trim.Length = 0 And tbSUM_PROC.Text.Trim.Length = 0 Then
            ' The check fails only when all four principal and interest fields are blank; if any
            ' one is filled it passes here, and the pair rules below then require its partner.
            Beep()
            MsgBox("Заполните поля ввода.", 48, Me.Text)
            tbD_VOZV.Focus()
            Exit Function
        End If

        If tbD_VOZV.Text.Trim.Length <> 0 Then
            ' A principal date without a sum fails; the tab is switched to TabGRAF_VOZVRAT first
            ' so that the focused box is visible.
            If tbSUM_VOZV.Text.Trim.Length = 0 Then
                Beep()
                MsgBox("Отсутствует сумма платежа (в погашение основного долга).", 48, Me.Text)
                TabPS_Credit.SelectedTab = TabGRAF_VOZVRAT
                tbSUM_VOZV.Focus()
                Exit Function
            End If
        End If

        If tbSUM_VOZV.Text.Trim.Length <> 0 Then

            ' Сумма
            Try
                ' The sum must convert with CDbl under the current culture and be above zero; "0"
                ' or "-5" fail the comparison, and "abc" throws into the Catch, which gives the
                ' same message.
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

            ' A sum with no date is reported as an incorrect date, but only emptiness is checked
            ' here, not the date's format.
            If tbD_VOZV.Text.Trim.Length = 0 Then
                Beep()
                MsgBox("Некорректная дата (в погашение основного долга).", 48, Me.Text)
                TabPS_Credit.SelectedTab = TabGRAF_VOZVRAT
                tbD_VOZV.Focus()
                Exit Function
            End If

        End If

        '' 3. Задолженность по процентам из графика выполнения условий контракта (для Акта сверки)
        If tbD_PROC.Text.Trim.Length <> 0 Then
            ' The interest date and sum follow the same pair rules as the principal ones, checked
            ' separately.
            If tbSUM_PROC.Text.Trim.Length = 0 Then        'Сумма (в счёт процентных платежей)
                Beep()
                MsgBox("Отсутствует сумма (в счёт процентных платежей).", 48, Me.Text)   'Отсутствует сумма (в счёт процентных платежей).
                TabPS_Credit.SelectedTab = TabGRAF_VOZVRAT
                tbSUM_PROC.Focus()
                Exit Function
            End If
        End If

        If tbSUM_PROC.Text.Trim.Length <> 0 Then

            ' Сумма (в счёт процентных платежей)
            '------------------
            Try
                ' As for the principal, non-numeric text and values at or below zero both give the
                ' same message.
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

            ' An interest sum requires an interest date.
            If tbD_PROC.Text.Trim.Length = 0 Then
                Beep()
                MsgBox("Некорректная дата (в счёт процентных платежей).", 48, Me.Text)   'Некорректная дата (в счёт процентных платежей).
                TabPS_Credit.SelectedTab = TabGRAF_VOZVRAT
                tbD_PROC.Focus()
                Exit Function
            End If

        End If

        '' Проверка дат (дата (в погашение основного долга).)
        If tbD_PRED.Text.Trim.Length > 0 Then
            ' The lower bound for the principal date is tbD_PRED when it is filled, and tbD_PS
            ' only when tbD_PRED is blank; for example, with both filled, a date earlier than
            ' tbD_PRED fails even if it is later than tbD_PS. The dates are compared as the values
            ' returned by Common.FormatDateForEqual.
            If tbD_VOZV.Text.Trim.Length > 0 AndAlso Common.FormatDateForEqual(tbD_VOZV.Text.Trim) < Common.FormatDateForEqual(tbD_PRED.Text.Trim) Then
                Beep()
                MsgBox("Дата (в погашение основного долга) должна быть не меньше Даты представления документов для оформления ПС (" + tbD_PRED.Text.Trim + ").", 48, Me.Text)
                TabPS_Credit.SelectedTab = TabGRAF_VOZVRAT
                tbD_VOZV.Focus()
                Exit Function
            End If
        ElseIf tbD_PS.Text.Trim.Length > 0 Then
            ' AndAlso skips the comparison when the principal date is blank, so an empty string is
            ' never passed to FormatDateForEqual.
            If tbD_VOZV.Text.Trim.Length > 0 AndAlso Common.FormatDateForEqual(tbD_VOZV.Text.Trim) < Common.FormatDateForEqual(tbD_PS.Text.Trim) Then
                Beep()
                MsgBox("Дата (в погашение основного долга) должна быть не меньше Даты подписания ПС.", 48, Me.Text)       'Дата должна быть не меньше Даты подписания ПС.
                TabPS_Credit.SelectedTab = TabGRAF_VOZVRAT
                tbD_VOZV.Focus()
                Exit Function
            End If
        End If


        '' Проверка дат (дата  (в счёт процентных платежей).)
        If tbD_PRED.Text.Trim.Length > 0 Then
            ' The interest date is bounded the same way as the principal date, independently of
            ' it, with tbD_PRED taking precedence over tbD_PS.
            If tbD_PROC.Text.Trim.Length > 0 AndAlso Common.FormatDateForEqual(tbD_PROC.Text.Trim) < Common.FormatDateForEqual(tbD_PRED.Text.Trim) Then
                Beep()
                MsgBox("Дата (в счёт процентных платежей) должна быть не меньше Даты представления документов для оформления ПС (" + tbD_PRED.Text.Trim + ").", 48, Me.Text)    'Дата (в счёт процентных платежей) должна быть не меньше Даты представления документов для оформления ПС 
                TabPS_Credit.SelectedTab = TabGRAF_VOZVRAT
                tbD_PROC.Focus()
                Exit Function
            End If
        ElseIf tbD_PS.Text.Trim.Length > 0 Then
            If tbD_PROC.Text.Trim.Length > 0 AndAlso Common.FormatDateForEqual(tbD_PROC.Text.Trim) < Common.FormatDateForEqual(tbD_PS.Text.Trim) Then
                Beep()
                MsgBox("Дата (в счёт процентных платежей) должна быть не меньше Даты подписания ПС.", 48, Me.Text)     'Дата (в счёт процентных платежей) должна быть не меньше Даты подписания ПС.
                TabPS_Credit.SelectedTab = TabGRAF_VOZVRAT
                tbD_PROC.Focus()
                Exit Function
            End If
        End If

        ' This is reached only when every rule above has passed.
        Check_GRAF_VOZVR = True

    End Function

#End Region

End Class
End Namespace
