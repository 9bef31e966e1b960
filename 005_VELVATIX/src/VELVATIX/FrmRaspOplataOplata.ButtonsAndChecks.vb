' Distributes the remaining amount of a return (Возврат) onto payments, and cancels such
' distributions. It works either on one row picked in a manual grid with a typed sum, or on every
' row marked in an automatic grid. Each button first runs its CheckFor... validator, then calls
' DisAllBtns, runs MakeRaspred or CancelRaspred per row, and ends with ReLoad_AllGrids and a
' reload of the payment list on FrmOplata. The automatic paths share the form-level counters
' intCountPForAction, intCountPFinishedOK and intCountPFinishedBAD, the stop flag blnStopAction
' and the running total strSUMMA_ITOGO, and CancelRaspred updates these from the stored
' procedure's return code. Enter in the sum boxes moves focus on, while Enter in the automatic
' grids toggles the MARK column that selects rows.
Namespace VELVATIX
Partial Public Class FrmRaspOplataOplata
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

    'Добавление в коллекции DataGridTableStyle


    '!+1.8.3
    'Количество (счётчик) оплаты для выполнения
    'Количество успешно обработанных оплаты
    '!+1.8.1
    'Количество неуспешно обработанных договоров
    '!+1.8.1
    'Признак прервать обработку по ошибке в хран. процедуре
    '!+2.0.25
    'Строка для вывода итоговой информации при обработке платежей

#End Region

#Region "Separate Event Procedures"
    ''' <summary>
    ''' Cancels distribution for every row marked in GridAutoRasp. Each row's OPL_ID and its
    ''' SUM_RASPR_THIS_VOZV are passed, so the whole amount distributed onto this return is taken
    ''' back. It then reports how many of the selected payments succeeded or were rejected.
    ''' </summary>
    Private Sub btnAutoCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAutoCancel.Click
        ' Header of the final report; it is cleared when the batch is stopped, so the message no
        ' longer claims completion.
        Dim strMsgTemp As String = "Отмена распределения завершена." & vbCrLf & vbCrLf
        Dim i As Integer
        Dim strOPL_ID As String
        Dim strSUM_RASPR As String
        '
        If CheckForAutoCancelRasp() Then
            ' Buttons stay disabled until ReLoad_AllGrids recomputes their availability at the
            ' end.
            DisAllBtns()
            '
            '!+1.8.1
            'Обнуляем счётчики успешных и неуспешных операций
            intCountPFinishedOK = 0
            intCountPFinishedBAD = 0
            ' blnStopAction is raised by CancelRaspred on return code 10 or on an exception, and
            ' it ends the loop below. strSUMMA_ITOGO collects the sums of the rows that succeed.
            ' The selected total in intCountPForAction was already set by CheckForAutoCancelRasp.
            blnStopAction = False
            strSUMMA_ITOGO = 0
            '
            strOPL_ID = ""
            strSUM_RASPR = ""
            '
            'цикл только по отмеченным записям!
            For i = 0 To GridsRaspRowCount - 1
                ' The MARK, OPL_ID and SUM_RASPR_THIS_VOZV column indexes are looked up by name
                ' through the table style on every row, so the column order in the grid does not
                ' matter.
                If Convert.ToBoolean(GridAutoRasp(i, GetColNumberByName _
                        (tsAutoR, tsAutoRColumnsCount, "MARK"))) Then
                    'Запоминаем значени ID_Платежа и сумму к воззрату его суммы из первой грида для использования в хран процед
                    strOPL_ID = GridAutoRasp(i, GetColNumberByName _
                             (tsAutoR, tsAutoRColumnsCount, "OPL_ID")).ToString
                    '
                    strSUM_RASPR = GridAutoRasp(i, GetColNumberByName _
                             (tsAutoR, tsAutoRColumnsCount, "SUM_RASPR_THIS_VOZV")).ToString
                    '
                    'Выполняем отмену распределения одной записи для Записей выбранных для отмены (скопировали из ...HANDCancel_Click)
                    CancelRaspred(strOPL_ID, strSUM_RASPR, True)
                    ' The loop stops after the row that raised the flag. Rows counted as selected
                    ' but never reached appear in neither count. For example, with 5 selected and
                    ' a stop on the third after two successes, the report shows 2 OK and 1
                    ' rejected on an exception, or 0 rejected on return code 10.
                    If blnStopAction Then
                        strMsgTemp = ""
                        Exit For
                    End If
                End If
            Next
            ' The grids are reloaded even when the batch was stopped, so they show the rows
            ' already processed.
            ReLoad_AllGrids()
            '!+1.future (6 line) 
            'Перегружаем список платежей в "связанной" форме
            'Т.к. нельзя получить доступ к элементу dgList, не инициализированному в инициализаторе формы,
            'то используется иной путь, чем в FrmClientCards_7_Docs.Load_GridDocsL
            FrmOplata.Load_Grid(OPL_ID_Saved)
            ' Chr(9) inserts a tab so the colons after the two result labels line up.
            Call MsgBox(strMsgTemp & _
                        "Выбрано Платежей для отмены распределения: " & intCountPForAction.ToString & vbCrLf & _
                            "Успешно обработано" & Chr(9) & ":  " & intCountPFinishedOK.ToString & vbCrLf & _
                            "Отклонено из-за ошибок" & Chr(9) & ":  " & intCountPFinishedBAD.ToString, MsgBoxStyle.OKOnly + MsgBoxStyle.Information, Me.Text)
        End If
    End Sub

    ''' <summary>
    ''' Distributes onto every payment marked in GridAutoNotRasp. Each payment's remaining SUM_OST
    ''' is used, capped by the return's remaining amount, and the loop stops once the return is used
    ''' up.
    ''' </summary>
    Private Sub btnAutoRasp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAutoRasp.Click

        Dim strMsgTemp As String = "Распределение завершено." & vbCrLf & vbCrLf
        Dim i As Integer
        Dim strOPL_ID As String
        Dim strSUM_OST_RASPR As String
        '
        If CheckForAutoRasp() Then
            DisAllBtns()
            '
            '!+1.8.1
            'Обнуляем счётчики успешных и неуспешных операций
            intCountPFinishedOK = 0
            intCountPFinishedBAD = 0
            blnStopAction = False
            strSUMMA_ITOGO = 0
            '
            strOPL_ID = ""
            strSUM_OST_RASPR = ""

            'цикл только по отмеченным записям!
            For i = 0 To GridsNotRaspRowCount - 1
                If Convert.ToBoolean(GridAutoNotRasp(i, GetColNumberByName _
                        (tsAutoNR, tsAutoNRColumnsCount, "MARK"))) Then
                    'Запоминаем значение ID_Платежа
                    strOPL_ID = GridAutoNotRasp(i, GetColNumberByName _
                             (tsAutoNR, tsAutoNRColumnsCount, "OPL_ID")).ToString
                    'Запоминаем значение остатка на Платеже
                    strSUM_OST_RASPR = GridAutoNotRasp(i, GetColNumberByName _
                             (tsAutoNR, tsAutoNRColumnsCount, "SUM_OST")).ToString
                    '
                    '!+1.8.1
                    'Контроль того, чтобы сумма распределения не была бы больше остатка на Возврате
                    'Т.е. : Если остаток на Возврате меньше суммы остатка на М/О, то сумму на М/О уменьшаем до суммы
                    'остатка на Возврате. И распределяем остаток возврата.
                    If CDbl(strSUM_OST_RASPR.Trim) > CDbl(TxtRasp_SUMK_Ostatok.Text.Trim) Then
                        ' For example, with SUM_OST 500 while TxtRasp_SUMK_Ostatok shows 300, only
                        ' 300 is distributed; with SUM_OST 200 against 300 the full 200 goes.
                        strSUM_OST_RASPR = TxtRasp_SUMK_Ostatok.Text.Trim
                    End If
                    '
                    'Выполняем распределение одной записи для каждой Записей выбранных для распределения
                    MakeRaspred(strOPL_ID, strSUM_OST_RASPR, True)
                    ' This is the same stop rule as in the cancel batch: rows after the stopping
                    ' one are left unprocessed.
                    If blnStopAction Then
                        strMsgTemp = ""
                        Exit For
                    End If
                    ' The remaining-amount box is read again after each row. When it reaches 0 or
                    ' below, the loop ends with its own message and the report header is dropped.
                    ' Rows still marked after that point are counted as selected but are not
                    ' processed.
                    If CDbl(TxtRasp_SUMK_Ostatok.Text.Trim) <= 0 Then
                        strMsgTemp = ""
                        Call MsgBox("Распределение прервано: Возврат полностью распределён.", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, Me.Text)
                        Exit For
                    End If
                End If
            Next
            ' Grids and the FrmOplata list are reloaded whether the loop finished, stopped on an
            ' error or ran out of return amount.
            ReLoad_AllGrids()
            '!+1.future (6 line)
            'Перегружаем список платежей в "связанной" форме
            'Т.к. нельзя получить доступ к элементу dgList, не инициализированному в инициализаторе формы,
            'то используется иной путь, чем в FrmClientCards_7_Docs.Load_GridDocsL
            FrmOplata.Load_Grid(OPL_ID_Saved)

            Call MsgBox(strMsgTemp & _
                        "Выбрано Платежей для распределения: " & intCountPForAction.ToString & vbCrLf & _
                            "Успешно обработано" & Chr(9) & ":  " & intCountPFinishedOK.ToString & vbCrLf & _
                            "Отклонено из-за ошибок" & Chr(9) & ":  " & intCountPFinishedBAD.ToString, MsgBoxStyle.OKOnly + MsgBoxStyle.Information, Me.Text)
        End If
    End Sub

    ''' <summary>
    ''' Cancels part or all of the distribution on the current row of GridHandRasp, for the sum
    ''' typed in TxtSumCancelRasp. CheckForHandCancelRasp validated that same current row, so the
    ''' row must not change between the check and the call.
    ''' </summary>
    Private Sub btnHandCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHandCancel.Click
        Dim strOPL_ID As String
        If CheckForHandCancelRasp() Then
            DisAllBtns()
            strOPL_ID = GridHandRasp(GridHandRasp.CurrentRowIndex, GetColNumberByName _
                        (tsHandR, tsHandRColumnsCount, "OPL_ID")).ToString

            ' With pAUTO False, CancelRaspred shows every outcome in a message box instead of
            ' counting it.
            CancelRaspred(strOPL_ID, TxtSumCancelRasp.Text.Trim, False)

            ReLoad_AllGrids()
            '!+1.future (6 line)
            'Перегружаем список платежей в "связанной" форме
            'Т.к. нельзя получить доступ к элементу dgList, не инициализированному в инициализаторе формы,
            'то используется иной путь, чем в FrmClientCards_7_Docs.Load_GridDocsL
            FrmOplata.Load_Grid(OPL_ID_Saved)
        End If
    End Sub

    ''' <summary>
    ''' Distributes the sum typed in TxtSumRasp onto the current row of GridHandNotRasp, the same
    ''' row CheckForHandRasp has just validated, with messages shown instead of counters.
    ''' </summary>
    Private Sub btnHandRasp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHandRasp.Click
        Dim strOPL_ID As String
        If CheckForHandRasp() Then
            DisAllBtns()
            strOPL_ID = GridHandNotRasp(GridHandNotRasp.CurrentRowIndex, GetColNumberByName _
                        (tsHandNR, tsHandNRColumnsCount, "OPL_ID")).ToString

            MakeRaspred(strOPL_ID, TxtSumRasp.Text.Trim, False)

            ReLoad_AllGrids()
            '!+1.future (6 line)
            'Перегружаем список платежей в "связанной" форме
            'Т.к. нельзя получить доступ к элементу dgList, не инициализированному в инициализаторе формы,
            'то используется иной путь, чем в FrmClientCards_7_Docs.Load_GridDocsL
            FrmOplata.Load_Grid(OPL_ID_Saved)
        End If

    End Sub
#End Region

#Region "Functions and Sub"
    ''' <summary>
    ''' Counts the marked rows in GridAutoRasp into intCountPForAction, which the button handler
    ''' later prints as the selected total. It returns False after a warning when no row is marked.
    ''' </summary>
    Private Function CheckForAutoCancelRasp() As Boolean
        CheckForAutoCancelRasp = False
        intCountPForAction = 0
        '
        intCountPForAction = CheckCountSelectedItems(GridAutoRasp, GridsRaspRowCount, tsAutoR, tsAutoRColumnsCount)
        '
        If intCountPForAction <= 0 Then
            Beep()
            Call MsgBox("Не выбраны Платежи для отмены распределения.", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, Me.Text)
            Exit Function
        End If
        '
        CheckForAutoCancelRasp = True
    End Function

    ''' <summary>
    ''' Validates the manual cancel sum against the current GridHandRasp row. The sum must be
    ''' present, numeric and above zero, and no more than SUM_RASPR_THIS_VOZV. A partial cancel is
    ''' allowed only when the row's VALK matches TxtVALK. On each failure focus goes back to the sum
    ''' box.
    ''' </summary>
    Private Function CheckForHandCancelRasp() As Boolean
        Dim err As Exception
        CheckForHandCancelRasp = False
        '
        'Проверка Суммы для отмены распределения
        If TxtSumCancelRasp.Text.Trim.Length = 0 Then
            Beep()
            Call MsgBox("Не заполнена Сумма к отмене распределения.", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, Me.Text)
            TxtSumCancelRasp.Focus()
            Exit Function
        Else
            'Проверка типа
            Try
                ' CDbl throws on text it cannot parse, and the Catch turns that into the same
                ' message as a zero or negative sum.
                If CDbl(TxtSumCancelRasp.Text) <= 0 Then
                    Beep()
                    Call MsgBox("Некорректное значение Суммы к отмене распределения.", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, Me.Text)
                    TxtSumCancelRasp.Focus()
                    Exit Function
                End If
            Catch err
                Beep()
                Call MsgBox("Некорректное значение Суммы к отмене распределения.", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, Me.Text)
                TxtSumCancelRasp.Focus()
                Exit Function
            End Try

            '
            '!+1.8.1
            'Проверка суммы отмены распределения по отношению к сумме распределения
            If CDbl(GridHandRasp(GridHandRasp.CurrentRowIndex, GetColNumberByName _
                        (tsHandR, tsHandRColumnsCount, "SUM_RASPR_THIS_VOZV"))) < CDbl(TxtSumCancelRasp.Text.Trim) Then
                ' Reached when the typed sum exceeds the row's distributed amount, for example 150
                ' against 100 distributed.
                Beep()
                Call MsgBox("Сумма к отмене распределения не может быть больше распределённой на данный Возврат суммы.", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, Me.Text)
                TxtSumCancelRasp.Focus()
                Exit Function
                '
            ElseIf CDbl(GridHandRasp(GridHandRasp.CurrentRowIndex, GetColNumberByName _
                        (tsHandR, tsHandRColumnsCount, "SUM_RASPR_THIS_VOZV"))) > CDbl(TxtSumCancelRasp.Text.Trim) AndAlso _
                                        GridHandRasp(GridHandRasp.CurrentRowIndex, GetColNumberByName _
                                                (tsHandR, tsHandRColumnsCount, "VALK")).ToString.Trim <> TxtVALK.Text.Trim Then
                ' For example, with 100 distributed, cancelling 40 in a different VALK is refused
                ' here, while cancelling exactly 100 passes both branches whatever the currency.
                Beep()
                Call MsgBox("Код валюты цены контракта Платежа отличен от кода валюты цены контракта данного Возврата." & vbCrLf & _
                                    "Отменить распределение можно только указав всю распределённую сумму", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, Me.Text)
                TxtSumCancelRasp.Focus()
                Exit Function
            End If
        End If
        '
        CheckForHandCancelRasp = True
    End Function

    ''' <summary>
    ''' Counts the marked rows in GridAutoNotRasp into intCountPForAction, and warns and returns
    ''' False when there are none.
    ''' </summary>
    Private Function CheckForAutoRasp() As Boolean
        CheckForAutoRasp = False
        intCountPForAction = 0
        '
        intCountPForAction = CheckCountSelectedItems(GridAutoNotRasp, GridsNotRaspRowCount, tsAutoNR, tsAutoNRColumnsCount)
        '
        If intCountPForAction <= 0 Then
            Beep()
            Call MsgBox("Не выбраны Платежи для распределения.", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, Me.Text)
            Exit Function
        End If
        '
        CheckForAutoRasp = True
    End Function

    ''' <summary>
    ''' Validates a manual distribution. The sum must be present, numeric and positive, and no more
    ''' than the row's SUM_OST or the return's TxtRasp_SUMK_Ostatok. The row's VALK must equal
    ''' TxtVALK, and its OPL_DOG_ID must equal DOG_ID_Saved. The checks run in that order and only
    ''' the first failure is reported.
    ''' </summary>
    Private Function CheckForHandRasp() As Boolean
        Dim err As Exception
        CheckForHandRasp = False
        '
        'Проверка Суммы к распределению
        If TxtSumRasp.Text.Trim.Length = 0 Then
            Beep()
            Call MsgBox("Не заполнена Сумма к распределению.", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, Me.Text)
            TxtSumRasp.Focus()
            Exit Function
        Else
            'Проверка типа
            Try
                If CDbl(TxtSumRasp.Text) <= 0 Then
                    Beep()
                    Call MsgBox("Некорректное значение Суммы к распределению.", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, Me.Text)
                    TxtSumRasp.Focus()
                    Exit Function
                End If
            Catch err
                Beep()
                Call MsgBox("Некорректное значение Суммы к распределению.", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, Me.Text)
                TxtSumRasp.Focus()
                Exit Function
            End Try

            '
            '!+1.8.1
            '!+1.8.3
            'Проверка суммы возврата распределения и суммы остатка на Платеже
            If CDbl(GridHandNotRasp(GridHandNotRasp.CurrentRowIndex, GetColNumberByName _
                        (tsHandNR, tsHandNRColumnsCount, "SUM_OST"))) < CDbl(TxtSumRasp.Text.Trim) Then
                Beep()
                Call MsgBox("Сумма к распределению не может быть больше остатка на Платеже.", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, Me.Text)
                TxtSumRasp.Focus()
                Exit Function
                '
            ElseIf CDbl(TxtRasp_SUMK_Ostatok.Text.Trim) < CDbl(TxtSumRasp.Text.Trim) Then
                ' For example, with SUM_OST 200, a return remainder of 150 and a typed 180, the
                ' payment check above passes and this one refuses.
                Beep()
                Call MsgBox("Сумма к распределению не может быть больше остатка на Возврате.", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, Me.Text)
                TxtSumRasp.Focus()
                Exit Function
                '
            ElseIf GridHandNotRasp(GridHandNotRasp.CurrentRowIndex, GetColNumberByName _
                        (tsHandNR, tsHandNRColumnsCount, "VALK")).ToString.Trim <> TxtVALK.Text.Trim Then
                Beep()
                Call MsgBox("Код валюты цены контракта Платежа отличен от кода валюты цены контракта данного Возврата." & vbCrLf & _
                                    "Распределение невозможно.", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, Me.Text)
                TxtSumRasp.Focus()
                Exit Function
                '
                '!+1.8.3
            ElseIf CInt(GridHandNotRasp(GridHandNotRasp.CurrentRowIndex, GetColNumberByName _
                        (tsHandNR, tsHandNRColumnsCount, "OPL_DOG_ID"))) <> DOG_ID_Saved Then
                ' The payment must belong to the same contract as the return, compared as
                ' integers. Unlike the cancel check, no full-amount case lets a different currency
                ' through here.
                Beep()
                Call MsgBox("Договор (контракт) Платежа отличен от Договора (контракта) данного Возврата." & vbCrLf & _
                                    "Распределение невозможно.", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, Me.Text)
                TxtSumRasp.Focus()
                Exit Function
            End If
        End If
        '
        CheckForHandRasp = True
    End Function

    ''' <summary>
    ''' Returns how many of the first pRowCount rows have a true MARK cell, as read by
    ''' Convert.ToBoolean; a row count of 0 returns 0. The grid, row count and table style passed in
    ''' must all describe the same grid, because the column index comes from the table style.
    ''' </summary>
    Private Function CheckCountSelectedItems(ByRef pGrid As DataGrid, _
                                        ByVal pRowCount As Integer, ByRef pTS As DataGridTableStyle, _
                                        ByVal pTSColumnsCount As Integer) As Integer
        Dim i As Integer
        Dim intSelectedCount As Integer
        intSelectedCount = 0

        For i = 0 To pRowCount - 1
            If Convert.ToBoolean(pGrid(i, GetColNumberByName _
                    (pTS, pTSColumnsCount, "MARK"))) Then
                intSelectedCount += 1
            End If
        Next
        Return intSelectedCount
    End Function

    ''' <summary>
    ''' LostFocus and TextChanged hand both sum boxes to the shared FormatInputSum and FiltrInputSum
    ''' helpers, so the two boxes get the same input handling.
    ''' </summary>
    Private Sub TxtSumCancelRasp_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtSumCancelRasp.LostFocus
        FormatInputSum(TxtSumCancelRasp)
    End Sub

    Private Sub TxtSumCancelRasp_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtSumCancelRasp.TextChanged
        FiltrInputSum(TxtSumCancelRasp)
    End Sub

    Private Sub TxtSumRasp_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtSumRasp.LostFocus
        FormatInputSum(TxtSumRasp)
    End Sub

    Private Sub TxtSumRasp_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtSumRasp.TextChanged
        FiltrInputSum(TxtSumRasp)
    End Sub

    ''' <summary>
    ''' Enter is marked handled and moves focus forward to the next tab-stop control, including
    ''' nested controls and wrapping round at the end, so Enter behaves like Tab in the sum box.
    ''' </summary>
    Private Sub TxtSumCancelRasp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtSumCancelRasp.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Same Enter-as-Tab handling for the distribution sum box.
    ''' </summary>
    Private Sub TxtSumRasp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtSumRasp.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Enter flips the MARK cell of the current row, which is how rows are picked for automatic
    ''' distribution without a mouse. The guard skips the toggle when CurrentRowIndex is negative.
    ''' </summary>
    Private Sub GridAutoNotRasp_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridAutoNotRasp.KeyDown
        If e.KeyCode = Keys.Enter Then
            If Me.GridAutoNotRasp.CurrentRowIndex >= 0 Then
                Me.GridAutoNotRasp(Me.GridAutoNotRasp.CurrentRowIndex, _
                        GetColNumberByName _
                            (tsAutoNR, tsAutoNRColumnsCount, "MARK")) = _
                    Not CBool(Me.GridAutoNotRasp(Me.GridAutoNotRasp.CurrentRowIndex, _
                        GetColNumberByName _
                            (tsAutoNR, tsAutoNRColumnsCount, "MARK")))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same Enter toggle of MARK for the rows picked for automatic cancellation.
    ''' </summary>
    Private Sub GridAutoRasp_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridAutoRasp.KeyDown
        If e.KeyCode = Keys.Enter Then
            If Me.GridAutoRasp.CurrentRowIndex >= 0 Then
                Me.GridAutoRasp(Me.GridAutoRasp.CurrentRowIndex, _
                        GetColNumberByName _
                            (tsAutoR, tsAutoRColumnsCount, "MARK")) = _
                    Not CBool(Me.GridAutoRasp(Me.GridAutoRasp.CurrentRowIndex, _
                        GetColNumberByName _
                            (tsAutoR, tsAutoRColumnsCount, "MARK")))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Makes current and selected the row whose pColumnName equals pID and whose pColumnName2
    ''' equals pID2. If either ID is 0 or no row matches, row 0 becomes current. Scanning continues
    ''' after a match, so with duplicates the last matching row wins. Errors are shown with MsgError
    ''' instead of being passed up.
    ''' </summary>
    Private Sub PosInGrid2(ByRef pFGrid As DataGrid, ByVal pFGridRowCount As Integer, _
                ByRef pFTS As DataGridTableStyle, ByRef pFTSColumnsCount As Integer, _
                    ByVal pColumnName As String, ByVal pID As Integer, _
                        ByVal pColumnName2 As String, ByVal pID2 As Integer)
        Dim blnFound As Boolean = False
        Dim i As Integer
        Try
            ' A grid on a tab page not shown yet has no handle, and Mono's DataGrid then refuses to move its current row.
            If pFGridRowCount > 0 AndAlso pFGrid.IsHandleCreated Then
                ' Either ID being 0 means there is nothing to look for; for example, (5, 0) goes
                ' straight to row 0.
                If pID = 0 Or pID2 = 0 Then
                    pFGrid.CurrentRowIndex = 0
                Else
                    For i = 0 To pFGridRowCount - 1
                        ' Every row is unselected while scanning, so at most the final current row
                        ' stays highlighted after the Select below.
                        pFGrid.UnSelect(i)
                        ' And does not short-circuit in Visual Basic, so both cells are read and
                        ' converted with CInt on every row.
                        If CInt(pFGrid(i, GetColNumberByName _
                                    (pFTS, pFTSColumnsCount, pColumnName))) = pID And _
                           CInt(pFGrid(i, GetColNumberByName _
                                    (pFTS, pFTSColumnsCount, pColumnName2))) = pID2 Then
                            pFGrid.CurrentRowIndex = i
                            blnFound = True
                        End If
                    Next
                    If Not blnFound Then pFGrid.CurrentRowIndex = 0
                End If
                pFGrid.Select(pFGrid.CurrentRowIndex)
            End If
        Catch exp As Exception
            MsgError _
                ("Ошибка при поиске и смене текущей записи в списке." & vbCrLf & _
                        exp.ToString, "Ошибка")
        End Try
    End Sub

    ''' <summary>
    ''' Reloads all four grids after a distribution or cancel. Each Load_Grid_* routine gets the
    ''' RESIDENT_ID and OPL_ID of its grid's current row, or 0, 0 when the list had no rows. Button
    ''' availability is then recomputed, which replaces the all-disabled state set by DisAllBtns.
    ''' </summary>
    Private Sub ReLoad_AllGrids()
        '
        'Будем перезагружать содержимое всех Гридов
        '
        'Автоматическое распределенные (изменяющиеся)
        ' Mono's DataGrid keeps current row 0 on an empty list, so the row counts (before the reloads) decide.
        Dim intRaspRows As Integer = GridsRaspRowCount, intNotRaspRows As Integer = GridsNotRaspRowCount
        ' Both distributed grids are tested with intRaspRows and both undistributed grids with
        ' intNotRaspRows, each captured once before any reload runs.
        If intRaspRows > 0 AndAlso GridAutoRasp.CurrentRowIndex >= 0 Then
            Load_Grid_AutoRaspr(CInt(GridAutoRasp(GridAutoRasp.CurrentRowIndex, GetColNumberByName _
                ( _
                    tsAutoR, tsAutoRColumnsCount, "RESIDENT_ID"))), _
                                    CInt(GridAutoRasp(GridAutoRasp.CurrentRowIndex, GetColNumberByName _
                ( _
                    tsAutoR, tsAutoRColumnsCount, "OPL_ID"))))
        Else
            Load_Grid_AutoRaspr(0, 0)
        End If
        '
        'Ручное распределенные (изменяющиеся)
        If intRaspRows > 0 AndAlso GridHandRasp.CurrentRowIndex >= 0 Then
            Load_Grid_HandRaspr(CInt(GridHandRasp(GridHandRasp.CurrentRowIndex, GetColNumberByName _
                ( _
                    tsHandR, tsHandRColumnsCount, "RESIDENT_ID"))), _
                                    CInt(GridHandRasp(GridHandRasp.CurrentRowIndex, GetColNumberByName _
                ( _
                    tsHandR, tsHandRColumnsCount, "OPL_ID"))))
        Else
            Load_Grid_HandRaspr(0, 0)
        End If
        '
        'Автоматически нераспределённые
        If intNotRaspRows > 0 AndAlso GridAutoNotRasp.CurrentRowIndex >= 0 Then
            Load_Grid_AutoNotRaspr(CInt(GridAutoNotRasp(GridAutoNotRasp.CurrentRowIndex, GetColNumberByName _
                ( _
                    tsAutoNR, tsAutoNRColumnsCount, "RESIDENT_ID"))), _
                                    CInt(GridAutoNotRasp(GridAutoNotRasp.CurrentRowIndex, GetColNumberByName _
                ( _
                    tsAutoNR, tsAutoNRColumnsCount, "OPL_ID"))))
        Else
            Load_Grid_AutoNotRaspr(0, 0)
        End If
        '
        'Вручную нераспределённые
        If intNotRaspRows > 0 AndAlso GridHandNotRasp.CurrentRowIndex >= 0 Then
            Load_Grid_HandNotRaspr(CInt(GridHandNotRasp(GridHandNotRasp.CurrentRowIndex, GetColNumberByName _
                ( _
                    tsHandNR, tsHandNRColumnsCount, "RESIDENT_ID"))), _
                                    CInt(GridHandNotRasp(GridHandNotRasp.CurrentRowIndex, GetColNumberByName _
                ( _
                    tsHandNR, tsHandNRColumnsCount, "OPL_ID"))))
        Else
            Load_Grid_HandNotRaspr(0, 0)
        End If
        '
        'Установка доступности кнопок распределения и отмены распределения
        SetEnblBtns()
        SetEnblBtnsForAudit()
    End Sub

    ''' <summary>
    ''' Calls U_OPLATA_OPLATA_CANCEL_RASPRED to take pSUMK back from payment pOPL_ID for the current
    ''' return, then maps the RC column of the first returned row to an outcome. With pAUTO True,
    ''' failures only add to intCountPFinishedBAD, and code 10 and exceptions also set
    ''' blnStopAction; successes add to intCountPFinishedOK and to strSUMMA_ITOGO. With pAUTO False,
    ''' each outcome is shown to the user.
    ''' </summary>
    Private Sub CancelRaspred(ByVal pOPL_ID As String, ByVal pSUMK As String, ByVal pAUTO As Boolean)

        Dim rc As Integer
        Dim objAdapter As SqlClient.SqlDataAdapter
        Dim objDataSet As New DataSet
        Try
            Try
                'Код вызова хран. процедуры
                objAdapter = New SqlClient.SqlDataAdapter( _
                "EXECUTE U_OPLATA_OPLATA_CANCEL_RASPRED " & _
                " @RESIDENT_ID   = " & RESIDENT_ID_Saved.ToString & _
                ", @OPL_ID        = " & OPL_ID_Saved.ToString & _
                ", @OPL_ID2       = @pOPL_ID2" & _
                ", @SUMK          = @pSUMK" & _
                ", @USER_ID" & vbTab & "   = @pUSER_ID" & _
                ", @RC            = 0", _
                                                                gConString)
                ' RESIDENT_ID_Saved and OPL_ID_Saved are built into the command text as numbers,
                ' while the payment ID, the sum and the user name go in as parameters. @RC is
                ' passed as a literal 0, and the code is read back from the result set.
                objAdapter.SelectCommand.Parameters.AddWithValue("@pOPL_ID2", pOPL_ID.Trim)
                objAdapter.SelectCommand.Parameters.AddWithValue("@pSUMK", FormatSumForSQL(pSUMK.Trim))
                objAdapter.SelectCommand.Parameters.AddWithValue("@pUSER_ID", gAppUserName.ToString)
                'Загружаем результаты вызова
                objDataSet.Clear()
                ' Fill runs the EXECUTE. The first table's first row must carry an RC column;
                ' otherwise the lookup below throws and the Catch treats it as a failure.
                objAdapter.Fill(objDataSet)
                'Проверяем код возврата (rc)
                '
                rc = CInt(objDataSet.Tables(0).Rows(0).Item("RC"))
                '
                'В зависимости от значения кода выводим сообщение об ошибке либо учитываем результат.
                Select Case rc
                    ' Code 10 is the only return code that halts a batch, since it concerns the
                    ' return rather than the payment row; by hand it only reports the problem.
                    Case 10
                        If pAUTO Then
                            blnStopAction = True
                            MsgError("Отмена распределения прервана." & vbCrLf & "Возврат не найден. Обновите списочную форму Платежей.", _
                                     Me.Text)
                            Exit Sub
                        Else
                            MsgError("Возврат не найден. Обновите списочную форму Платежей.", _
                                             Me.Text)
                            Exit Sub
                        End If
                    ' Codes 20 to 100 concern the single payment. In a batch each is counted as
                    ' rejected and the loop goes on; by hand each gets its own message.
                    Case 20
                        If pAUTO Then
                            intCountPFinishedBAD += 1
                            Exit Sub
                        Else
                            'Одиночное нажатие кнопки распределения
                            MsgError("Платёж не найден.", Me.Text)
                            Exit Sub
                        End If
                    Case 30
                        If pAUTO Then
                            intCountPFinishedBAD += 1
                            Exit Sub
                        Else
                            'Одиночное нажатие кнопки распределения
                            MsgError("Недопустимая Сумма к отмене распределения (<=0).", Me.Text)
                            Exit Sub
                        End If
                    Case 35
                        If pAUTO Then
                            intCountPFinishedBAD += 1
                            Exit Sub
                        Else
                            'Одиночное нажатие кнопки распределения
                            MsgError("Сумма к отмене распределения превышает распределённую сумму.", Me.Text)
                            Exit Sub
                        End If
                    Case 40
                        If pAUTO Then
                            intCountPFinishedBAD += 1
                            Exit Sub
                        Else
                            'Одиночное нажатие кнопки распределения
                            MsgError("Код валюты цены контракта Платежа отличен от Кода валюты цены контракта Возврата.", Me.Text)
                            Exit Sub
                        End If
                    Case 45
                        If pAUTO Then
                            intCountPFinishedBAD += 1
                            Exit Sub
                        Else
                            'Одиночное нажатие кнопки распределения
                            MsgError("Код валюты распределения отличен от Кода валюты цены контракта Возврата." & vbCrLf & _
                                    "Отменить распределение можно только указав всю сумму распределения", Me.Text)
                            Exit Sub
                        End If
                    Case 50
                        If pAUTO Then
                            intCountPFinishedBAD += 1
                            Exit Sub
                        Else
                            'Одиночное нажатие кнопки распределения
                            MsgError("Ошибка при отмене распределения.", Me.Text)
                            Exit Sub
                        End If
                    Case 100
                        If pAUTO Then
                            intCountPFinishedBAD += 1
                            Exit Sub
                        Else
                            MsgError("Ошибка при регистрации события.", Me.Text)
                            Exit Sub
                        End If
                    ' On success FillFields refreshes the form's fields. A batch also adds the sum
                    ' to the total; for example, cancelling 120 and then 30 leaves strSUMMA_ITOGO
                    ' at 150.
                    Case 0
                        If pAUTO Then
                            intCountPFinishedOK += 1
                            strSUMMA_ITOGO = strSUMMA_ITOGO + CDbl(pSUMK.Trim)
                            FillFields()
                        Else
                            FillFields()
                            Call MsgBox("Отмена распределения выполнена успешно.", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, Me.Text)
                        End If
                    ' An unknown code is reported to the developer in both modes and changes no
                    ' counter, so a batch row with such a code counts as neither OK nor rejected.
                    Case Else
                        '
                        MsgError("Необработанный код возврата процедуры U_OPLATA_OPLATA_CANCEL_RASPRED: " & _
                                        rc.ToString, "Сообщение для программиста")
                End Select
                '
            Catch exp As Exception
                ' An exception, such as a connection error, a missing RC or a failed conversion,
                ' counts as rejected and stops a batch; the message is shown in both modes.
                If pAUTO Then
                    intCountPFinishedBAD += 1
                    blnStopAction = True
                End If
                MsgError("Ошибка при выполнении хранимой процедуры U_OPLATA_OPLATA_CANCEL_RASPRED: " & vbCrLf & _
                            exp.ToString, Me.Text)
            End Try
        Finally
            ' The Finally closes gConString on every path, including each Exit Sub inside the
            ' Select.
            gConString.Close()
        End Try
    End Sub


#End Region
End Class
End Namespace
