' Handles the buttons, checks and keyboard input of a form that distributes a payment over PD
' records, and cancels such distributions, in an auto mode and a hand mode. In the auto mode the
' user marks rows in GridAutoNotRasp or GridAutoRasp. A Check function counts the marks, and the
' handler loops over the marked rows, calling MakeRaspred or CancelRaspred with pAUTO True. Those
' calls tally outcomes in intCountPDFinishedOK and intCountPDFinishedBAD and can set blnStopAction
' to end the loop. In the hand mode one current row and a typed sum are validated field by field
' and sent once with pAUTO False, so the callee reports the outcome itself. All four action
' handlers call DisAllBtns first, then ReLoad_AllGrids, then reload FrmSPR_CONFIRM, FrmPD and
' FrmOplata.
Imports System.Data.SqlClient
Imports VELVATIX.Common
Imports VELVATIX.[GLOBAL]
Imports VELVATIX.TSGrids
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Windows.Forms

Namespace VELVATIX
Partial Public Class FrmRaspOplataSPR_CONFIRM
    Inherits System.Windows.Forms.Form

#Region "Элементы управления"
#End Region

#Region "Переменные Loc для сохранения введённой ранее записи - переход в режимы Редактирования, Удаления, Отображения"
#End Region

#Region "Переменные Loc для сохранения строк ТС гридов"

#End Region

#Region "Переменные Loc для сохранения кол-ва строк ТС гридов"
#End Region

#Region "Переменные для операций авто/ручного распределения и отмены распределения"
#End Region

#Region "Переменные для сохранения ID Резидента и Платежа"
#End Region

#Region "Кнопки управления"
    ''' <summary>
    ''' Sets MARK to True on every row of GridAutoNotRasp. The row count comes from
    ''' GridsNotRaspRowCount rather than from the grid, so that field must match the loaded rows.
    ''' </summary>
    Private Sub btnSelectNotRasp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectNotRasp.Click
        'Отметить все на Грид AutoRaspred
        Dim intGridCurrentRowIndex As Integer = GridAutoNotRasp.CurrentRowIndex
        ' The current row index is taken before the loop and written back after it, so marking all
        ' rows leaves the user on the same row.
        For i As Integer = 0 To GridsNotRaspRowCount - 1
            GridAutoNotRasp.Item(i, GetColNumberByName(tsAutoNR, tsAutoNRColumnsCount, "MARK")) = True
        Next
        GridAutoNotRasp.CurrentRowIndex = intGridCurrentRowIndex
    End Sub

    ''' <summary>
    ''' Clears MARK on every row of GridAutoNotRasp, the reverse of btnSelectNotRasp_Click, and
    ''' keeps the current row in the same way.
    ''' </summary>
    Private Sub btnUnSelectNotRasp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUnSelectNotRasp.Click
        'Снять все отметки на Грид AutoRaspred
        Dim intGridCurrentRowIndex As Integer = GridAutoNotRasp.CurrentRowIndex
        For i As Integer = 0 To GridsNotRaspRowCount - 1
            GridAutoNotRasp.Item(i, GetColNumberByName(tsAutoNR, tsAutoNRColumnsCount, "MARK")) = False
        Next
        GridAutoNotRasp.CurrentRowIndex = intGridCurrentRowIndex
    End Sub

    ''' <summary>
    ''' Cancels the distribution of every marked row in GridAutoRasp. Each marked row passes its
    ''' whole SUM_RASPR_THIS_OPLATA as the amount, so an auto cancel always removes the full sum
    ''' placed on that PD. For example, a row with 250 distributed is cancelled for 250.
    ''' </summary>
    Private Sub btnAutoCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAutoCancel.Click
        ' The header line is cleared if the batch is stopped, so the final summary then shows only
        ' the counts.
        Dim strMessage As String = "Отмена распределения завершена." + vbNewLine + vbNewLine
        Dim intRowIndex As Integer
        Dim strPD_ID As String = ""
        Dim strSUMK_Action As String = ""
        ' CheckForAutoCancelRasp also sets intCountPDForAction, which the summary message reports
        ' as the number of selected PDs.
        If CheckForAutoCancelRasp() Then
            DisAllBtns()
            ' The counters, stop flag and running total are shared with CancelRaspred, so they
            ' must be reset before the loop, or totals from an earlier batch would leak into this
            ' one.
            intCountPDFinishedOK = 0
            intCountPDFinishedBAD = 0
            blnStopAction = False
            strSUMMA_ITOGO = 0
            For intRowIndex = 0 To GridsRaspRowCount - 1
                If Convert.ToBoolean(GridAutoRasp.Item(intRowIndex, GetColNumberByName(tsAutoR, tsAutoRColumnsCount, "MARK"))) Then
                    strPD_ID = GridAutoRasp.Item(intRowIndex, GetColNumberByName(tsAutoR, tsAutoRColumnsCount, "PD_ID")).ToString
                    strSUMK_Action = GridAutoRasp.Item(intRowIndex, GetColNumberByName(tsAutoR, tsAutoRColumnsCount, "SUM_RASPR_THIS_OPLATA")).ToString
                    CancelRaspred(strPD_ID, strSUMK_Action, True)
                    ' CancelRaspred sets blnStopAction only when the payment itself is not found
                    ' (code 10). Any later rows would fail the same way, so the loop ends there.
                    If blnStopAction Then
                        strMessage = ""
                        Exit For
                    End If
                End If
            Next
            ' The grids are reloaded even after a stop, so they show whatever rows were already
            ' processed.
            ReLoad_AllGrids()
            FrmSPR_CONFIRM.Load_Grid(VELVATIX.REFRESH.GetCurSPR_CONFIRM_PD_ID)
            FrmPD.Load_Grid(VELVATIX.REFRESH.GetCurPD_ID)
            FrmOplata.Load_Grid(OPL_ID_Saved)
            MsgBox(strMessage + "Выбрано ПД для отмены распределения: " + intCountPDForAction.ToString + vbNewLine + "Успешно обработано" + ControlChars.Tab + ":  " + intCountPDFinishedOK.ToString + vbNewLine + "Отклонено из-за ошибок" + ControlChars.Tab + ":  " + intCountPDFinishedBAD.ToString, MsgBoxStyle.Information, Me.Text)
        End If
    End Sub

    ''' <summary>
    ''' Distributes the payment over each marked row in GridAutoNotRasp, in grid order, until the
    ''' rows run out, the batch is stopped, or the payment remainder reaches zero.
    ''' </summary>
    Private Sub btnAutoRasp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAutoRasp.Click
        Dim strMessage As String = "Распределение завершено." + vbNewLine + vbNewLine
        Dim intRowIndex As Integer
        Dim strPD_ID As String = ""
        Dim strSUMK_Action As String = ""
        If CheckForAutoRasp() Then
            DisAllBtns()
            intCountPDFinishedOK = 0
            intCountPDFinishedBAD = 0
            blnStopAction = False
            strSUMMA_ITOGO = 0
            For intRowIndex = 0 To GridsNotRaspRowCount - 1
                If Convert.ToBoolean(GridAutoNotRasp.Item(intRowIndex, GetColNumberByName(tsAutoNR, tsAutoNRColumnsCount, "MARK"))) Then
                    strPD_ID = GridAutoNotRasp.Item(intRowIndex, GetColNumberByName(tsAutoNR, tsAutoNRColumnsCount, "PD_ID")).ToString
                    ' Each PD is offered its full outstanding SUM_OST, capped at the payment
                    ' remainder shown in TxtRasp_SUMK_Ostatok. For example, with SUM_OST 500 and a
                    ' remainder of 300, the amount sent is "300".
                    strSUMK_Action = GridAutoNotRasp.Item(intRowIndex, GetColNumberByName(tsAutoNR, tsAutoNRColumnsCount, "SUM_OST")).ToString
                    If (CDbl(strSUMK_Action.Trim)) > (CDbl(TxtRasp_SUMK_Ostatok.Text.Trim)) Then
                        strSUMK_Action = TxtRasp_SUMK_Ostatok.Text.Trim
                    End If
                    MakeRaspred(strPD_ID, strSUMK_Action, True)
                    If blnStopAction Then
                        strMessage = ""
                        Exit For
                    Else
                        ' The remainder box is read again after each MakeRaspred call, so the
                        ' value left there decides whether later marked rows get anything. Once it
                        ' is 0 or below, the loop ends with its own message and the usual header
                        ' is dropped.
                        If (CDbl(TxtRasp_SUMK_Ostatok.Text.Trim)) <= 0 Then
                            strMessage = ""
                            MsgBox("Распределение прервано: Платёж полностью распределён.", MsgBoxStyle.Information, Text)
                            Exit For
                        End If
                    End If
                End If
            Next
            ReLoad_AllGrids()
            FrmSPR_CONFIRM.Load_Grid(VELVATIX.REFRESH.GetCurSPR_CONFIRM_PD_ID)
            FrmPD.Load_Grid(VELVATIX.REFRESH.GetCurPD_ID)
            FrmOplata.Load_Grid(OPL_ID_Saved)
            MsgBox(strMessage + "Выбрано ПД для распределения: " + intCountPDForAction.ToString + vbNewLine + "Успешно обработано" + ControlChars.Tab + ":  " + intCountPDFinishedOK.ToString + vbNewLine + "Отклонено из-за ошибок" + ControlChars.Tab + ":  " + intCountPDFinishedBAD.ToString, MsgBoxStyle.Information, Me.Text)
        End If
    End Sub

    ''' <summary>
    ''' Cancels part or all of the distribution on the current row of GridHandRasp, for the amount
    ''' typed in TxtSumCancelRasp. No summary is shown here, because CancelRaspred with pAUTO False
    ''' shows its own success or error message.
    ''' </summary>
    Private Sub btnHandCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHandCancel.Click
        Dim strPD_ID As String
        If CheckForHandCancelRasp() Then
            DisAllBtns()
            strPD_ID = GridHandRasp.Item(GridHandRasp.CurrentRowIndex, GetColNumberByName(tsHandR, tsHandRColumnsCount, "PD_ID")).ToString
            CancelRaspred(strPD_ID, TxtSumCancelRasp.Text.Trim, False)
            ReLoad_AllGrids()
            FrmSPR_CONFIRM.Load_Grid(VELVATIX.REFRESH.GetCurSPR_CONFIRM_PD_ID)
            FrmPD.Load_Grid(VELVATIX.REFRESH.GetCurPD_ID)
            FrmOplata.Load_Grid(OPL_ID_Saved)
        End If
    End Sub

    ''' <summary>
    ''' Distributes the sum typed in TxtSumRasp to the current row of GridHandNotRasp. The row's
    ''' remainder, currency and contract have already been checked against the payment by
    ''' CheckForHandRasp.
    ''' </summary>
    Private Sub btnHandRasp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHandRasp.Click
        Dim strPD_ID As String
        If CheckForHandRasp() Then
            DisAllBtns()
            strPD_ID = GridHandNotRasp.Item(GridHandNotRasp.CurrentRowIndex, GetColNumberByName(tsHandNR, tsHandNRColumnsCount, "PD_ID")).ToString
            MakeRaspred(strPD_ID, TxtSumRasp.Text.Trim, False)
            ReLoad_AllGrids()
            FrmSPR_CONFIRM.Load_Grid(VELVATIX.REFRESH.GetCurSPR_CONFIRM_PD_ID)
            FrmPD.Load_Grid(VELVATIX.REFRESH.GetCurPD_ID)
            FrmOplata.Load_Grid(OPL_ID_Saved)
        End If
    End Sub
#End Region

#Region "Проверки"
    ''' <summary>
    ''' Counts the marked rows of GridAutoRasp into intCountPDForAction. Returns False, with a
    ''' warning, when none are marked.
    ''' </summary>
    Private Function CheckForAutoCancelRasp() As Boolean
        CheckForAutoCancelRasp = False
        intCountPDForAction = 0
        intCountPDForAction = CheckCountSelectedItems(GridAutoRasp, GridsRaspRowCount, tsAutoR, tsAutoRColumnsCount)
        If intCountPDForAction <= 0 Then
            Beep()
            MsgBox("Не выбраны ПД для отмены распределения.", MsgBoxStyle.Exclamation, Me.Text)
        Else
            CheckForAutoCancelRasp = True
        End If
    End Function

    ''' <summary>
    ''' Accepts the typed cancel sum only if it is present, parses as a number greater than 0, and
    ''' does not exceed the row's SUM_RASPR_THIS_OPLATA. The focus is returned to the box on each
    ''' failure.
    ''' </summary>
    Private Function CheckForHandCancelRasp() As Boolean
        CheckForHandCancelRasp = False
        'Проверка на обязательность ввода суммы отмены 
        If TxtSumCancelRasp.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Не заполнена Сумма к отмене распределения.", MsgBoxStyle.Exclamation, Text)
            TxtSumCancelRasp.Focus()
            Exit Function
        Else
            ' CDbl throws on non-numeric text, and the Catch turns that into the same message as a
            ' non-positive value. The later CDbl calls run only after this parse has succeeded.
            Try
                If CDbl(TxtSumCancelRasp.Text) <= 0 Then
                    Beep()
                    MsgBox("Некорректное значение Суммы к отмене распределения.", MsgBoxStyle.Exclamation, Text)
                    TxtSumCancelRasp.Focus()
                    Exit Function
                End If
            Catch ex As Exception
                Beep()
                MsgBox("Некорректное значение Суммы к отмене распределения.", MsgBoxStyle.Exclamation, Text)
                TxtSumCancelRasp.Focus()
                Exit Function
            End Try

            If CDbl(GridHandRasp.Item(GridHandRasp.CurrentRowIndex, GetColNumberByName(tsHandR, tsHandRColumnsCount, "SUM_RASPR_THIS_OPLATA"))) < CDbl(TxtSumCancelRasp.Text.Trim) Then
                Beep()
                MsgBox("Сумма к отмене распределения не может быть больше распределённой на данный платёж суммы.", MsgBoxStyle.Exclamation, Text)
                TxtSumCancelRasp.Focus()
                Exit Function
            End If

            ' A partial cancel, meaning less than the distributed sum, is allowed only when the
            ' row's VALK equals the payment's TxtVALK. A full cancel passes whatever the currency.
            ' For example, with 100 distributed, cancelling 40 in another currency is refused,
            ' while cancelling 100 is accepted.
            If CDbl(GridHandRasp.Item(GridHandRasp.CurrentRowIndex, GetColNumberByName(tsHandR, tsHandRColumnsCount, "SUM_RASPR_THIS_OPLATA"))) > CDbl(TxtSumCancelRasp.Text.Trim) Then
                If GridHandRasp.Item(GridHandRasp.CurrentRowIndex, GetColNumberByName(tsHandR, tsHandRColumnsCount, "VALK")).ToString.Trim <> TxtVALK.Text.Trim Then
                    Beep()
                    MsgBox("Код валюты цены контракта ПД отличен от кода валюты цены контракта данного Платёжа." + vbNewLine + "Отменить распределение можно только указав всю распределённую сумму", MsgBoxStyle.Exclamation, Text)
                    TxtSumCancelRasp.Focus()
                    Exit Function
                End If
            End If

        End If

        CheckForHandCancelRasp = True
    End Function

    ''' <summary>
    ''' Counts the marked rows of GridAutoNotRasp into intCountPDForAction. Returns False, with a
    ''' warning, when none are marked.
    ''' </summary>
    Private Function CheckForAutoRasp() As Boolean
        CheckForAutoRasp = False
        intCountPDForAction = 0
        intCountPDForAction = CheckCountSelectedItems(GridAutoNotRasp, GridsNotRaspRowCount, tsAutoNR, tsAutoNRColumnsCount)
        If intCountPDForAction <= 0 Then
            Beep()
            MsgBox("Не выбраны ПД для распределения.", MsgBoxStyle.Exclamation, Me.Text)
        Else
            CheckForAutoRasp = True
        End If
    End Function

    ''' <summary>
    ''' Validates a hand distribution in order: the sum must be present and numeric and greater than
    ''' 0, no more than the PD's SUM_OST, and no more than the payment remainder. The PD must also
    ''' have the payment's VALK and its PD_DOG_ID must equal DOG_ID_Saved. The first failure shows
    ''' its message and returns False.
    ''' </summary>
    Private Function CheckForHandRasp() As Boolean
        CheckForHandRasp = False
        'Проверка на обязательность ввода суммы к распределению 
        If TxtSumRasp.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Не заполнена Сумма к распределению.", MsgBoxStyle.Exclamation, Me.Text)
            TxtSumRasp.Focus()
            Exit Function
        Else
            Try
                If CDbl(TxtSumRasp.Text) <= 0 Then
                    Beep()
                    MsgBox("Некорректное значение Суммы к распределению.", MsgBoxStyle.Exclamation, Me.Text)
                    TxtSumRasp.Focus()
                    Exit Function
                End If
            Catch ex As Exception
                Beep()
                MsgBox("Некорректное значение Суммы к распределению.", MsgBoxStyle.Exclamation, Text)
                TxtSumRasp.Focus()
                Exit Function
            End Try

            If CDbl(GridHandNotRasp.Item(GridHandNotRasp.CurrentRowIndex, GetColNumberByName(tsHandNR, tsHandNRColumnsCount, "SUM_OST"))) < CDbl(TxtSumRasp.Text.Trim) Then
                Beep()
                MsgBox("Сумма к распределению не может быть больше остатка на ПД.", MsgBoxStyle.Exclamation, Text)
                TxtSumRasp.Focus()
                Exit Function
            End If

            ' This compares against the remainder text box, so it relies on that box holding the
            ' current remainder of the payment.
            If CDbl(TxtRasp_SUMK_Ostatok.Text.Trim) < CDbl(TxtSumRasp.Text.Trim) Then
                Beep()
                MsgBox("Сумма к распределению не может быть больше остатка на Платеже.", MsgBoxStyle.Exclamation, Text)
                TxtSumRasp.Focus()
                Exit Function
            End If

            If GridHandNotRasp.Item(GridHandNotRasp.CurrentRowIndex, GetColNumberByName(tsHandNR, tsHandNRColumnsCount, "VALK")).ToString.Trim <> TxtVALK.Text.Trim Then
                Beep()
                MsgBox("Код валюты цены контракта ПД отличен от кода валюты цены контракта данного Платёжа." + vbNewLine + "Распределение невозможно.", MsgBoxStyle.Exclamation, Text)
                TxtSumRasp.Focus()
                Exit Function
            End If

            ' Unlike the currency check on cancel, there is no partial case here: a PD from
            ' another contract cannot take any part of the payment.
            If CInt(GridHandNotRasp.Item(GridHandNotRasp.CurrentRowIndex, GetColNumberByName(tsHandNR, tsHandNRColumnsCount, "PD_DOG_ID"))) <> DOG_ID_Saved Then
                Beep()
                MsgBox("Договор (контракт) ПД отличен от Договора (контракта) данного Платёжа." + vbNewLine + "Распределение невозможно.", MsgBoxStyle.Exclamation, Text)
                TxtSumRasp.Focus()
                Exit Function
            End If
        End If

        CheckForHandRasp = True
    End Function

    ''' <summary>
    ''' Returns how many of the first pRowCount rows have a MARK cell that converts to True. It
    ''' returns 0 when pRowCount is 0 or below, which the Check functions treat as nothing selected.
    ''' </summary>
    Private Function CheckCountSelectedItems(ByRef pGrid As DataGrid, ByVal pRowCount As Integer, ByRef pTS As DataGridTableStyle, ByVal pTSColumnsCount As Integer) As Integer
        Dim CountItems As Integer = 0
        For i As Integer = 0 To pRowCount - 1
            If Convert.ToBoolean(pGrid.Item(i, GetColNumberByName(pTS, pTSColumnsCount, "MARK"))) Then CountItems += 1
        Next
        Return (CountItems)
    End Function

#End Region

#Region "Свойства"
    ''' <summary>
    ''' On leaving the box the text is passed to FormatInputSum, while each edit goes through
    ''' FiltrInputSum, so both handlers act on every sum typed here.
    ''' </summary>
    Private Sub TxtSumCancelRasp_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtSumCancelRasp.LostFocus
        FormatInputSum(TxtSumCancelRasp)
    End Sub

    Private Sub TxtSumCancelRasp_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtSumCancelRasp.TextChanged
        FiltrInputSum(TxtSumCancelRasp)
    End Sub

    ''' <summary>
    ''' TxtSumRasp gets the same pair of handlers as TxtSumCancelRasp: FiltrInputSum on each change
    ''' and FormatInputSum on leaving.
    ''' </summary>
    Private Sub TxtSumRasp_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtSumRasp.LostFocus
        FormatInputSum(TxtSumRasp)
    End Sub

    Private Sub TxtSumRasp_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtSumRasp.TextChanged
        FiltrInputSum(TxtSumRasp)
    End Sub
#End Region

#Region "Управление на клавиатуре"
    ''' <summary>
    ''' Enter is marked handled and moves the focus to the next control in tab order, wrapping
    ''' around and including nested controls, instead of reaching the text box.
    ''' </summary>
    Private Sub TxtSumCancelRasp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtSumCancelRasp.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub TxtSumRasp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtSumRasp.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Enter toggles MARK on the current row, giving a keyboard way to build the selection used by
    ''' btnAutoRasp. The check on CurrentRowIndex skips the toggle when there is no current row.
    ''' </summary>
    Private Sub GridAutoNotRasp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridAutoNotRasp.KeyDown
        If e.KeyCode = Keys.Enter Then
            If GridAutoNotRasp.CurrentRowIndex >= 0 Then
                GridAutoNotRasp.Item(GridAutoNotRasp.CurrentRowIndex, GetColNumberByName(tsAutoNR, tsAutoNRColumnsCount, "MARK")) = Not CBool(GridAutoNotRasp.Item(GridAutoNotRasp.CurrentRowIndex, GetColNumberByName(tsAutoNR, tsAutoNRColumnsCount, "MARK")))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter toggles MARK on the current row of GridAutoRasp, which builds the selection used by
    ''' btnAutoCancel.
    ''' </summary>
    Private Sub GridAutoRasp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridAutoRasp.KeyDown
        If e.KeyCode = Keys.Enter Then
            If GridAutoRasp.CurrentRowIndex >= 0 Then
                GridAutoRasp.Item(GridAutoRasp.CurrentRowIndex, GetColNumberByName(tsAutoR, tsAutoRColumnsCount, "MARK")) = Not CBool(GridAutoRasp.Item(GridAutoRasp.CurrentRowIndex, GetColNumberByName(tsAutoR, tsAutoRColumnsCount, "MARK")))
            End If
        End If
    End Sub
#End Region

#Region "Обновление и позиционирование в гридах после операций"
    ''' <summary>
    ''' Moves the current row to the last row whose pColumnName equals pID and whose pColumnName2
    ''' equals pID2, unselecting every row on the way. It falls back to row 0 when either ID is 0 or
    ''' no row matches, then selects the resulting row. Errors are shown rather than thrown.
    ''' </summary>
    Private Sub PosInGrid2(ByRef pFGrid As DataGrid, ByVal pFGridRowCount As Integer, ByRef pFTS As DataGridTableStyle, ByRef pFTSColumnsCount As Integer, ByVal pColumnName As String, ByVal pID As Integer, ByVal pColumnName2 As String, ByVal pID2 As Integer)
        Dim i As Integer
        Dim FoundInd As Boolean = False
        Try
            ' A grid on a tab page not shown yet has no handle, and Mono's DataGrid then refuses to move its current row.
            If pFGridRowCount > 0 AndAlso pFGrid.IsHandleCreated Then
                If pID = 0 Or pID2 = 0 Then
                    pFGrid.CurrentRowIndex = 0
                Else
                    For i = 0 To pFGridRowCount - 1
                        pFGrid.UnSelect(i)
                        ' The loop does not stop at the first match, so when several rows share
                        ' both IDs the last one becomes current.
                        If CInt(pFGrid.Item(i, GetColNumberByName(pFTS, pFTSColumnsCount, pColumnName))) = pID And CInt(pFGrid.Item(i, GetColNumberByName(pFTS, pFTSColumnsCount, pColumnName2))) = pID2 Then
                            pFGrid.CurrentRowIndex = i
                            FoundInd = True
                        End If
                    Next
                    If Not FoundInd Then
                        pFGrid.CurrentRowIndex = 0
                    End If
                End If
                pFGrid.Select(pFGrid.CurrentRowIndex)
            End If
        Catch ex As Exception
            MsgError("Ошибка при поиске и смене текущей записи в списке." & vbNewLine & ex.ToString, "Ошибка")
        End Try
    End Sub

    ''' <summary>
    ''' Reloads all four grids, passing each loader the RESIDENT_ID and PD_ID of that grid's current
    ''' row, or (0, 0) when it has no rows. GridAutoRasp and GridHandRasp are both gated by
    ''' GridsRaspRowCount, and the two NotRasp grids by GridsNotRaspRowCount.
    ''' </summary>
    Private Sub ReLoad_AllGrids()
        ' Mono's DataGrid keeps current row 0 on an empty list, so the row counts (before the reloads) decide.
        Dim intRaspRows As Integer = GridsRaspRowCount, intNotRaspRows As Integer = GridsNotRaspRowCount
        ' The keys must be read before the matching reload, since the reload replaces the rows
        ' they come from.
        If intRaspRows > 0 AndAlso GridAutoRasp.CurrentRowIndex >= 0 Then
            Load_Grid_AutoRaspr(CInt(GridAutoRasp.Item(GridAutoRasp.CurrentRowIndex, GetColNumberByName(tsAutoR, tsAutoRColumnsCount, "RESIDENT_ID"))), CInt(GridAutoRasp.Item(GridAutoRasp.CurrentRowIndex, GetColNumberByName(tsAutoR, tsAutoRColumnsCount, "PD_ID"))))
        Else
            Load_Grid_AutoRaspr(0, 0)
        End If
        If intRaspRows > 0 AndAlso GridHandRasp.CurrentRowIndex >= 0 Then
            Load_Grid_HandRaspr(CInt(GridHandRasp.Item(GridHandRasp.CurrentRowIndex, GetColNumberByName(tsHandR, tsHandRColumnsCount, "RESIDENT_ID"))), CInt(GridHandRasp.Item(GridHandRasp.CurrentRowIndex, GetColNumberByName(tsHandR, tsHandRColumnsCount, "PD_ID"))))
        Else
            Load_Grid_HandRaspr(0, 0)
        End If
        If intNotRaspRows > 0 AndAlso GridAutoNotRasp.CurrentRowIndex >= 0 Then
            Load_Grid_AutoNotRaspr(CInt(GridAutoNotRasp.Item(GridAutoNotRasp.CurrentRowIndex, GetColNumberByName(tsAutoNR, tsAutoNRColumnsCount, "RESIDENT_ID"))), CInt(GridAutoNotRasp.Item(GridAutoNotRasp.CurrentRowIndex, GetColNumberByName(tsAutoNR, tsAutoNRColumnsCount, "PD_ID"))))
        Else
            Load_Grid_AutoNotRaspr(0, 0)
        End If
        If intNotRaspRows > 0 AndAlso GridHandNotRasp.CurrentRowIndex >= 0 Then
            Load_Grid_HandNotRaspr(CInt(GridHandNotRasp.Item(GridHandNotRasp.CurrentRowIndex, GetColNumberByName(tsHandNR, tsHandNRColumnsCount, "RESIDENT_ID"))), CInt(GridHandNotRasp.Item(GridHandNotRasp.CurrentRowIndex, GetColNumberByName(tsHandNR, tsHandNRColumnsCount, "PD_ID"))))
        Else
            Load_Grid_HandNotRaspr(0, 0)
        End If
        ' Each action handler calls DisAllBtns before this method, so these two calls are where
        ' button state is set again after an action.
        SetEnblBtns()
        SetEnblBtnsForAudit()
    End Sub
#End Region

#Region "Отмена распределения"
    ''' <summary>
    ''' Runs U_OPLATA_SPR_CONFIRM_CANCEL_RASPRED for the saved resident and payment, one PD, and an
    ''' amount, then acts on the RC value in the first row of the first result. In auto mode
    ''' failures are counted silently in intCountPDFinishedBAD, except code 10, which sets
    ''' blnStopAction. In hand mode each code shows its own message.
    ''' </summary>
    Private Sub CancelRaspred(ByVal pPD_ID As String, ByVal pSUMK As String, ByVal pAUTO As Boolean)
        Dim da As SqlDataAdapter
        Dim ds As New DataSet
        Dim cmd As SqlCommand
        Dim intRC As Integer
        Try
            ' All values go in as parameters, with @RC given as a literal 0. The outcome is read
            ' back from the RC column of the result set, not from an output parameter.
            cmd = New SqlCommand("EXECUTE U_OPLATA_SPR_CONFIRM_CANCEL_RASPRED  @RESIDENT_ID   = @RESIDENT_ID, @OPL_ID        = @OPL_ID, @PD_ID         = @PD_ID, @SUMK          = @SUMK, @USER_ID" + ControlChars.Tab + "   = @USER_ID, @RC            = 0", gConString)
            cmd.Parameters.AddWithValue("@RESIDENT_ID", RESIDENT_ID_Saved)
            cmd.Parameters.AddWithValue("@OPL_ID", OPL_ID_Saved)
            ' The PD ID and amount arrive as text and are converted here with CInt and CDec. Text
            ' that does not convert throws into the Catch below, which counts it as a failure in
            ' auto mode.
            cmd.Parameters.AddWithValue("@PD_ID", CInt(pPD_ID.Trim))
            cmd.Parameters.AddWithValue("@SUMK", CDec(pSUMK.Trim))
            cmd.Parameters.AddWithValue("@USER_ID", gAppUserName.ToString)
            da = New SqlDataAdapter(cmd)
            ds.Clear()
            da.Fill(ds)
            intRC = CInt(ds.Tables(0).Rows(0)("RC"))
            Select Case intRC
                Case 10
                    If pAUTO Then
                        blnStopAction = True
                        MsgError("Отмена распределения прервана." + vbNewLine + "Платёж не найден. Обновите списочную форму Платежей.", Me.Text)
                    Else
                        MsgError("Платёж не найден. Обновите списочную форму Платежей.", Me.Text)
                    End If
                Case 20
                    If pAUTO Then
                        intCountPDFinishedBAD += 1
                    Else
                        MsgError("ПД не найден.", Me.Text)
                    End If
                Case 30
                    If pAUTO Then
                        intCountPDFinishedBAD += 1
                    Else
                        MsgError("Недопустимая Сумма к отмене распределения (<=0).", Me.Text)
                    End If
                Case 35
                    If pAUTO Then
                        intCountPDFinishedBAD += 1
                    Else
                        MsgError("Сумма к отмене распределения превышает распределённую сумму.", Me.Text)
                    End If
                Case 40
                    If pAUTO Then
                        intCountPDFinishedBAD += 1
                    Else
                        MsgError("Код валюты цены контракта ПД отличен от Кода валюты цены контракта Платежа.", Me.Text)
                    End If
                Case 45
                    If pAUTO Then
                        intCountPDFinishedBAD += 1
                    Else
                        MsgError("Код валюты распределения отличен от Кода валюты цены контракта Платежа." + vbNewLine + "Отменить распределение можно только указав всю сумму распределения", Me.Text)
                    End If
                Case 50
                    If pAUTO Then
                        intCountPDFinishedBAD += 1
                    Else
                        MsgError("Ошибка при отмене распределения.", Me.Text)
                    End If
                Case 100
                    If pAUTO Then
                        intCountPDFinishedBAD += 1
                    Else
                        MsgError("Ошибка при регистрации события.", Me.Text)
                    End If
                ' On success FillFields is called in both modes, refreshing the form's fields
                ' after each row. In auto mode the cancelled amount is also added to
                ' strSUMMA_ITOGO; for example, cancels of 100 and 50 leave it at 150.
                Case 0
                    If pAUTO Then
                        intCountPDFinishedOK += 1
                        strSUMMA_ITOGO = CDec(Convert.ToDouble(strSUMMA_ITOGO) + CDbl(pSUMK.Trim))
                        FillFields()
                    Else
                        FillFields()
                        MsgBox("Отмена распределения выполнена успешно.", MsgBoxStyle.Information, Me.Text)
                    End If
                Case Else
                    MsgError("Необработанный код возврата процедуры U_OPLATA_SPR_CONFIRM_CANCEL_RASPRED: " + intRC.ToString, "Сообщение для программиста")
            End Select
        Catch ex As Exception
            If pAUTO Then intCountPDFinishedBAD += 1
            MsgError("Ошибка при выполнении хранимой процедуры U_OPLATA_SPR_CONFIRM_CANCEL_RASPRED: " + vbNewLine + ex.ToString, Me.Text)
        Finally
            gConString.Close()
        End Try
    End Sub
#End Region

End Class
End Namespace
