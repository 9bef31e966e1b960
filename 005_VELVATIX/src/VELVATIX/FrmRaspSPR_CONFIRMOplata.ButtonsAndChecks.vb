' Distributes payment amounts onto the PD this form works on, and cancels such distributions. It
' does this either in bulk over the marked rows of the auto grids or for the current row of the
' hand grids with a typed sum. Each button handler runs its Check* function first, disables the
' buttons with DisAllBtns, and calls MakeRaspred or CancelRaspred per payment. It then calls
' ReLoad_AllGrids and reloads the FrmSPR_CONFIRM, FrmPD and FrmOplata lists. Bulk runs share
' form-level state: intCountPForAction is set by the Check* functions, intCountPFinishedOK/BAD and
' blnStopAction are updated by CancelRaspred, and the handler reports them in a closing message.
' Pressing Enter toggles MARK on the auto grids, and PosInGrid2 moves a grid to the row matching
' two ID columns.
Imports System.Data.SqlClient

Namespace VELVATIX
Partial Public Class FrmRaspSPR_CONFIRMOplata
    Inherits System.Windows.Forms.Form

    '^^^^^^^^^^^^^^^^^^^^^

    '****** Grids ******

    '^^^^^^^^^^^^^^^^^^^

    '----- Автоматическое распределение -----
    '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^



#Region "Обработка нажатий кнопок"

    ''' <summary>
    ''' Cancels the distribution of every marked GridAutoRasp row, passing that row's whole
    ''' SUM_RASPR_THIS_PD as the sum, so each marked payment is fully taken off this PD.
    ''' intCountPForAction is not reset here; it keeps the count CheckForAutoCancelRasp just
    ''' computed, and the closing message uses it.
    ''' </summary>
    Private Sub btnAutoCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAutoCancel.Click
        Dim strMessOK As String
        ' This heading is prepended to the closing message only when the loop runs to the end; a
        ' stop clears it, so the user sees the counts without the "completed" line.
        strMessOK = "Отмена распределения завершена." & Chr(13) & Chr(10) & Chr(13) & Chr(10)

        'проверка на возможность автоматической отмены распределения
        If Not CheckForAutoCancelRasp() Then Exit Sub

        '------- работа с кнопками -------
        DisAllBtns()

        '----- Автоматическое распределение -----
        intCountPFinishedOK = 0
        ' These counters start from zero on each click so the message reports this run only.
        ' CancelRaspred raises blnStopAction only for return code 20.
        intCountPFinishedBAD = 0
        blnStopAction = False
        strSUMMA_ITOGO = 0
        '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^

        Dim i As Integer    'cчётчик цикла по строкам грида
        Dim sOPL_ID As String
        Dim sSUM_RASPR_THIS_OPL As String

        sOPL_ID = ""
        sSUM_RASPR_THIS_OPL = ""

        '------- Перебираем список ПД чтобы найти отмеченные -------
        For i = 0 To GridsRaspRowCount - 1
            ' The column index is resolved by name through the table style for every row, not
            ' fixed, so the cell read follows the MARK column wherever it sits.
            If CBool(GridAutoRasp(i, TSGrids.GetColNumberByName(tsAutoR, tsAutoRColumnsCount, "MARK"))) Then
                sOPL_ID = GridAutoRasp(i, TSGrids.GetColNumberByName(tsAutoR, tsAutoRColumnsCount, "OPL_ID")).ToString
                sSUM_RASPR_THIS_OPL = GridAutoRasp(i, TSGrids.GetColNumberByName(tsAutoR, tsAutoRColumnsCount, "SUM_RASPR_THIS_PD")).ToString

                ' With pAUTO True, CancelRaspred counts failures instead of showing a message per
                ' row, except return code 20, which shows a message and sets blnStopAction.
                CancelRaspred(sOPL_ID, sSUM_RASPR_THIS_OPL, True)

                '----- Автоматическое распределение -----
                If blnStopAction Then
                    ' Remaining marked rows are skipped. Rows already processed stay cancelled and
                    ' remain in the OK/BAD counts.
                    strMessOK = ""
                    Exit For
                End If
                '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
            End If
        Next
        '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^

        ReLoad_AllGrids()

        'придётся обновлять и формы-родительницы
        If [GLOBAL].strLastMDIForm.Trim.ToUpper = "FrmSPR_CONFIRM".ToUpper Then
            ' When this form was opened from FrmSPR_CONFIRM, that list reloads positioned on this
            ' form's PD_ID_Saved. Otherwise it reloads on the ID returned by
            ' VELVATIX.REFRESH.GetCurSPR_CONFIRM_PD_ID.
            FrmSPR_CONFIRM.Load_Grid(PD_ID_Saved)
        Else
            FrmSPR_CONFIRM.Load_Grid(VELVATIX.REFRESH.GetCurSPR_CONFIRM_PD_ID())
        End If

        ' Same rule for the FrmPD list: PD_ID_Saved if it was the last MDI form, otherwise the
        ' REFRESH helper's current ID.
        If [GLOBAL].strLastMDIForm.Trim.ToUpper = "FrmPD".ToUpper Then
            FrmPD.Load_Grid(PD_ID_Saved)
        Else
            FrmPD.Load_Grid(VELVATIX.REFRESH.GetCurPD_ID())
        End If

        ' The payments list is always reloaded at the ID the REFRESH helper reports, whichever
        ' form was last.
        FrmOplata.Load_Grid(VELVATIX.REFRESH.GetCurOPL_ID())


        '----- Автоматическое распределение -----
        MsgBox(strMessOK & _
                    "Выбрано ПД для отмены распределения: " & intCountPForAction.ToString & _
                    Chr(13) & Chr(10) & "Успешно обработано" & Chr(9) & ":  " & intCountPFinishedOK.ToString & _
                    Chr(13) & Chr(10) & "Отклонено из-за ошибок" & Chr(9) & ":  " & intCountPFinishedBAD.ToString, _
                    MsgBoxStyle.Information + MsgBoxStyle.OKOnly, Me.Text)

        '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
    End Sub

    ''' <summary>
    ''' Distributes each marked GridAutoNotRasp row onto this PD. The amount is the smaller of the
    ''' payment's remainder (SUM_OST) and the PD remainder shown in TxtRasp_SUMK_Ostatok. The loop
    ''' depends on that text box holding the updated PD remainder after every MakeRaspred call.
    ''' </summary>
    Private Sub btnAutoRasp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAutoRasp.Click
        Dim strMessOK As String
        strMessOK = "Распределение завершено." & Chr(13) & Chr(10) & Chr(13) & Chr(10)

        'проверка на возможность автоматического распределения
        If Not CheckForAutoRasp() Then Exit Sub

        '------- работа с кнопками -------
        DisAllBtns()

        '----- Автоматическое распределение -----
        intCountPFinishedOK = 0
        intCountPFinishedBAD = 0
        blnStopAction = False
        ' As in the cancel handler, counters and the stop flag are cleared so the closing message
        ' describes this click only.
        strSUMMA_ITOGO = 0
        '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^

        Dim i As Integer    'cчётчик цикла по строкам грида
        Dim sOPL_ID As String
        Dim sSUM_OST As String

        sOPL_ID = ""
        sSUM_OST = ""

        '------- Перебираем список ПД чтобы найти отмеченные -------
        For i = 0 To GridsNotRaspRowCount - 1
            If CBool(GridAutoNotRasp(i, TSGrids.GetColNumberByName(tsAutoNR, tsAutoNRColumnsCount, "MARK"))) Then
                sOPL_ID = GridAutoNotRasp(i, TSGrids.GetColNumberByName(tsAutoNR, tsAutoNRColumnsCount, "OPL_ID")).ToString
                ' SUM_OST is taken as text and passed on as text; it is compared numerically only
                ' below.
                sSUM_OST = GridAutoNotRasp(i, TSGrids.GetColNumberByName(tsAutoNR, tsAutoNRColumnsCount, "SUM_OST")).ToString

                '--- Если сумма на ПД меньше суммы на Платеже ---
                If CDbl(sSUM_OST.Trim) > CDbl(TxtRasp_SUMK_Ostatok.Text.Trim) Then
                    sSUM_OST = TxtRasp_SUMK_Ostatok.Text.Trim
                End If

                ' pAUTO True asks MakeRaspred for bulk-mode handling, so any stop it requests
                ' comes back through blnStopAction, checked next.
                MakeRaspred(sOPL_ID, sSUM_OST, True)
                '----- Автоматическое распределение -----
                If blnStopAction Then
                    strMessOK = ""
                    Exit For
                End If
                '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
                '--- Если остаток на ПД уже 0 - ПД распределён ---
                If CDbl(TxtRasp_SUMK_Ostatok.Text.Trim) <= 0 Then
                    strMessOK = ""
                    MsgBox("Распределение прервано: ПД полностью распределён.", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, Me.Text)
                    Exit For
                End If
            End If
        Next
        '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^

        ReLoad_AllGrids()

        'придётся обновлять и формы-родительницы
        If [GLOBAL].strLastMDIForm.Trim.ToUpper = "FrmSPR_CONFIRM".ToUpper Then
            FrmSPR_CONFIRM.Load_Grid(PD_ID_Saved)
        Else
            FrmSPR_CONFIRM.Load_Grid(VELVATIX.REFRESH.GetCurSPR_CONFIRM_PD_ID())
        End If

        If [GLOBAL].strLastMDIForm.Trim.ToUpper = "FrmPD".ToUpper Then
            FrmPD.Load_Grid(PD_ID_Saved)
        Else
            FrmPD.Load_Grid(VELVATIX.REFRESH.GetCurPD_ID())
        End If

        FrmOplata.Load_Grid(VELVATIX.REFRESH.GetCurOPL_ID())

        '----- Автоматическое распределение -----
        MsgBox(strMessOK & _
                    "Выбрано Платежей для распределения: " & intCountPForAction.ToString & _
                    Chr(13) & Chr(10) & "Успешно обработано" & Chr(9) & ":  " & intCountPFinishedOK.ToString & _
                    Chr(13) & Chr(10) & "Отклонено из-за ошибок" & Chr(9) & ":  " & intCountPFinishedBAD.ToString, _
                    MsgBoxStyle.Information + MsgBoxStyle.OKOnly, Me.Text)
        '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
    End Sub

    ''' <summary>
    ''' Cancels the typed TxtSumCancelRasp amount for the current GridHandRasp row. pAUTO False
    ''' makes CancelRaspred report its result in a message box, and the bulk counters are left as
    ''' they were.
    ''' </summary>
    Private Sub btnHandCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHandCancel.Click
        'проверка на возможность ручной отмены распределения
        If Not CheckForHandCancelRasp() Then Exit Sub

        '------- работа с кнопками -------
        DisAllBtns()

        Dim sOPL_ID As String
        ' This reads the same current row that CheckForHandCancelRasp just validated, so the sum
        ' checks apply to this OPL_ID.
        sOPL_ID = GridHandRasp(GridHandRasp.CurrentRowIndex, TSGrids.GetColNumberByName(tsHandR, tsHandRColumnsCount, "OPL_ID")).ToString

        ' The typed text is passed as is; CancelRaspred trims it and formats it for SQL.
        CancelRaspred(sOPL_ID, TxtSumCancelRasp.Text.Trim, False)

        ReLoad_AllGrids()

        'придётся обновлять и формы-родительницы
        If [GLOBAL].strLastMDIForm.Trim.ToUpper = "FrmSPR_CONFIRM".ToUpper Then
            FrmSPR_CONFIRM.Load_Grid(PD_ID_Saved)
        Else
            FrmSPR_CONFIRM.Load_Grid(VELVATIX.REFRESH.GetCurSPR_CONFIRM_PD_ID())
        End If

        If [GLOBAL].strLastMDIForm.Trim.ToUpper = "FrmPD".ToUpper Then
            FrmPD.Load_Grid(PD_ID_Saved)
        Else
            FrmPD.Load_Grid(VELVATIX.REFRESH.GetCurPD_ID())
        End If

        FrmOplata.Load_Grid(VELVATIX.REFRESH.GetCurOPL_ID())
    End Sub

    ''' <summary>
    ''' Distributes the typed TxtSumRasp amount from the current GridHandNotRasp payment onto this
    ''' PD, after CheckForHandRasp has accepted the amount, currency and contract.
    ''' </summary>
    Private Sub btnHandRasp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHandRasp.Click
        'проверка на возможность ручного распределения
        If Not CheckForHandRasp() Then Exit Sub

        '------- работа с кнопками -------
        DisAllBtns()

        Dim sOPL_ID As String
        ' This uses the row under the grid cursor, the same row whose SUM_OST, VALK and OPL_DOG_ID
        ' were checked.
        sOPL_ID = GridHandNotRasp(GridHandNotRasp.CurrentRowIndex, TSGrids.GetColNumberByName(tsHandNR, tsHandNRColumnsCount, "OPL_ID")).ToString

        MakeRaspred(sOPL_ID, TxtSumRasp.Text.Trim, False)


        ReLoad_AllGrids()

        'придётся обновлять и формы-родительницы
        If [GLOBAL].strLastMDIForm.Trim.ToUpper = "FrmSPR_CONFIRM".ToUpper Then
            FrmSPR_CONFIRM.Load_Grid(PD_ID_Saved)
        Else
            FrmSPR_CONFIRM.Load_Grid(VELVATIX.REFRESH.GetCurSPR_CONFIRM_PD_ID())
        End If

        If [GLOBAL].strLastMDIForm.Trim.ToUpper = "FrmPD".ToUpper Then
            FrmPD.Load_Grid(PD_ID_Saved)
        Else
            FrmPD.Load_Grid(VELVATIX.REFRESH.GetCurPD_ID())
        End If

        FrmOplata.Load_Grid(VELVATIX.REFRESH.GetCurOPL_ID())
    End Sub

#End Region

#Region "Проверки перед выполнением операций"

    ''' <summary>
    ''' Counts the marked GridAutoRasp rows into intCountPForAction. The bulk cancel handler later
    ''' shows that count as "selected". With no marks, it beeps, warns and returns False, so nothing
    ''' is disabled or executed.
    ''' </summary>
    Private Function CheckForAutoCancelRasp() As Boolean
        CheckForAutoCancelRasp = False

        '----- Автоматическое распределение -----
        intCountPForAction = 0
        '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^

        intCountPForAction = CheckCountSelectedItems(GridAutoRasp, GridsRaspRowCount, _
                            tsAutoR, tsAutoRColumnsCount)

        If intCountPForAction <= 0 Then
            Beep()
            MsgBox("Не выбраны Платежи для отмены распределения.", _
                             MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
        Else
            CheckForAutoCancelRasp = True
        End If
    End Function

    ''' <summary>
    ''' Validates the typed cancel sum in order: not empty, numeric and above zero, not above the
    ''' sum already distributed on the current row, and whole-sum-only when currencies differ. Each
    ''' failure beeps, shows a message, puts focus back in the box and returns False.
    ''' </summary>
    Private Function CheckForHandCancelRasp() As Boolean
        CheckForHandCancelRasp = False

        'проверка введена ли Сумма к отмене распределения
        If TxtSumCancelRasp.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Не заполнена Сумма к отмене распределения.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
            TxtSumCancelRasp.Focus()
            Exit Function
        End If

        'проверка корректности Суммы к отмене распределения
        Try
            ' CDbl throws on text that is not a number, and the Catch gives the same message as a
            ' non-positive value. So "abc", "0" and "-5" all end here.
            If CDbl(TxtSumCancelRasp.Text) <= 0 Then
                Beep()
                MsgBox("Некорректное значение Суммы к отмене распределения.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
                TxtSumCancelRasp.Focus()
                Exit Function
            End If
        Catch ex As Exception
            Beep()
            MsgBox("Некорректное значение Суммы к отмене распределения.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
            TxtSumCancelRasp.Focus()
            Exit Function
        End Try

        'Сумма к отмене распределения должна быть меньше или = Сумме, распределённой на данный ПД
        If CDbl(GridHandRasp(GridHandRasp.CurrentRowIndex, TSGrids.GetColNumberByName(tsHandR, tsHandRColumnsCount, "SUM_RASPR_THIS_PD"))) < CDbl(TxtSumCancelRasp.Text.Trim) Then
            Beep()
            MsgBox("Сумма к отмене распределения не может быть больше распределённой на данный ПД суммы.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
            TxtSumCancelRasp.Focus()
            Exit Function
        End If

        'Если сумма отмены распределения меньше суммы всего распределения, то код валюты всего распределения = код валюты цены контракта Платежа
        If (CDbl(GridHandRasp(GridHandRasp.CurrentRowIndex, TSGrids.GetColNumberByName(tsHandR, tsHandRColumnsCount, "SUM_RASPR_THIS_PD"))) > CDbl(TxtSumCancelRasp.Text.Trim)) _
            AndAlso (GridHandRasp(GridHandRasp.CurrentRowIndex, TSGrids.GetColNumberByName(tsHandR, tsHandRColumnsCount, "VALK")).ToString.Trim <> TxtVALK.Text.Trim) Then
            Beep()
            MsgBox("Код валюты цены контракта Платежа отличен от кода валюты цены контракта данного ПД." & Chr(13) & Chr(10) & _
                   "Отменить распределение можно только указав всю распределённую сумму", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
            TxtSumCancelRasp.Focus()
            Exit Function
        End If

        CheckForHandCancelRasp = True
    End Function

    ''' <summary>
    ''' Same as CheckForAutoCancelRasp but over the not-yet-distributed grid: it counts marked
    ''' GridAutoNotRasp rows into intCountPForAction and refuses when there are none.
    ''' </summary>
    Private Function CheckForAutoRasp() As Boolean
        CheckForAutoRasp = False

        '----- Автоматическое распределение -----
        intCountPForAction = 0
        '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^

        intCountPForAction = CheckCountSelectedItems(GridAutoNotRasp, GridsNotRaspRowCount, _
                            tsAutoNR, tsAutoNRColumnsCount)

        If intCountPForAction <= 0 Then
            Beep()
            MsgBox("Не выбраны Платежи для распределения.", _
                             MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
        Else
            CheckForAutoRasp = True
        End If
    End Function

    ''' <summary>
    ''' Validates the typed distribution sum in order. It must be non-empty and positive, no more
    ''' than the payment's SUM_OST, no more than the PD remainder, in the same currency (VALK equals
    ''' TxtVALK) and under the same contract (OPL_DOG_ID equals DOG_ID_Saved). Example: payment
    ''' remainder 500, PD remainder 300, typed 400 passes the payment check but fails the PD check.
    ''' </summary>
    Private Function CheckForHandRasp() As Boolean
        CheckForHandRasp = False

        'проверка введена ли Сумма к распределению
        If TxtSumRasp.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Не заполнена Сумма к распределению.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
            TxtSumRasp.Focus()
            Exit Function
        End If

        'проверка корректности Суммы к распределению
        Try
            ' Non-numeric text throws inside CDbl and is caught below with the same message as
            ' zero or a negative value.
            If CDbl(TxtSumRasp.Text) <= 0 Then
                Beep()
                MsgBox("Некорректное значение Суммы к распределению.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
                TxtSumRasp.Focus()
                Exit Function
            End If
        Catch ex As Exception
            Beep()
            MsgBox("Некорректное значение Суммы к распределению.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
            TxtSumRasp.Focus()
            Exit Function
        End Try

        'Сумма к распределению не может быть больше суммы остатка на Платеже
        If CDbl(GridHandNotRasp(GridHandNotRasp.CurrentRowIndex, TSGrids.GetColNumberByName(tsHandNR, tsHandNRColumnsCount, "SUM_OST"))) < CDbl(TxtSumRasp.Text.Trim) Then
            Beep()
            MsgBox("Сумма к распределению не может быть больше остатка на Платеже.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
            TxtSumRasp.Focus()
            Exit Function
        End If

        'Сумма к распределению не может быть больше суммы остатка на данном ПД
        If CDbl(TxtRasp_SUMK_Ostatok.Text.Trim) < CDbl(TxtSumRasp.Text.Trim) Then
            Beep()
            MsgBox("Сумма к распределению не может быть больше остатка на ПД.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
            TxtSumRasp.Focus()
            Exit Function
        End If

        'Код валюты цены контракта Платежа = Код валюты цены контракта данного ПД
        If GridHandNotRasp(GridHandNotRasp.CurrentRowIndex, TSGrids.GetColNumberByName(tsHandNR, tsHandNRColumnsCount, "VALK")).ToString.Trim <> TxtVALK.Text.Trim Then
            Beep()
            MsgBox("Код валюты цены контракта Платежа отличен от кода валюты цены контракта данного ПД." & Chr(13) & Chr(10) & _
                   "Распределение невозможно.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
            TxtSumRasp.Focus()
            Exit Function
        End If

        'Договор (контракт) Платежа = Договор (контракт) данного ПД
        If CInt(GridHandNotRasp(GridHandNotRasp.CurrentRowIndex, TSGrids.GetColNumberByName(tsHandNR, tsHandNRColumnsCount, "OPL_DOG_ID"))) <> DOG_ID_Saved Then
            Beep()
            MsgBox("Договор (контракт) Платежа отличен от Договора (контракта) данного ПД." & Chr(13) & Chr(10) & _
                   "Распределение невозможно.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
            TxtSumRasp.Focus()
            Exit Function
        End If

        CheckForHandRasp = True
    End Function

    ''' <summary>
    ''' Returns how many of the first pRowCount rows have MARK true; a pRowCount of 0 returns 0. The
    ''' caller passes the matching grid, row count and table style so the column lookup uses that
    ''' grid's own layout.
    ''' </summary>
    Private Function CheckCountSelectedItems(ByRef pGrid As DataGrid, ByVal pRowCount As Integer, _
                                            ByRef pTS As DataGridTableStyle, ByVal pTSColumnsCount As Integer) As Integer
        Dim intReturn As Integer    'счётчик отмеченных строк
        Dim i As Integer    'cчётчик цикла по строкам грида

        intReturn = 0

        For i = 0 To pRowCount - 1
            If CBool(pGrid(i, TSGrids.GetColNumberByName(pTS, pTSColumnsCount, "MARK"))) Then intReturn = intReturn + 1
        Next

        Return intReturn
    End Function

#End Region

#Region "Обработка событий полей формы"

    ''' <summary>
    ''' Formatting is left to Common.FormatInputSum when focus leaves the box, while TextChanged
    ''' below passes each edit through Common.FiltrInputSum.
    ''' </summary>
    Private Sub TxtSumCancelRasp_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtSumCancelRasp.LostFocus
        Common.FormatInputSum(TxtSumCancelRasp)
    End Sub

    Private Sub TxtSumCancelRasp_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtSumCancelRasp.TextChanged
        Common.FiltrInputSum(TxtSumCancelRasp)
    End Sub

    ''' <summary>
    ''' Same LostFocus/TextChanged pairing for the distribution sum box.
    ''' </summary>
    Private Sub TxtSumRasp_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtSumRasp.LostFocus
        Common.FormatInputSum(TxtSumRasp)
    End Sub

    Private Sub TxtSumRasp_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtSumRasp.TextChanged
        Common.FiltrInputSum(TxtSumRasp)
    End Sub
#End Region

    '******************************* GridAuto
    Private Sub TxtSumCancelRasp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtSumCancelRasp.KeyDown
        ' Enter acts like Tab. Handled stops further processing of the key, and SelectNextControl
        ' moves forward among tab stops, including nested controls, wrapping after the last one.
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub TxtSumRasp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtSumRasp.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub
    ''' <summary>
    ''' Enter flips the MARK cell of the current row, giving keyboard users a way to select rows for
    ''' the bulk distribution. The index check skips the toggle when the grid has no current row.
    ''' </summary>
    Private Sub GridAutoNotRasp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridAutoNotRasp.KeyDown
        If e.KeyCode = Keys.Enter Then
            If GridAutoNotRasp.CurrentRowIndex >= 0 Then
                GridAutoNotRasp(GridAutoNotRasp.CurrentRowIndex, TSGrids.GetColNumberByName(tsAutoNR, tsAutoNRColumnsCount, "MARK")) = Not CBool(GridAutoNotRasp(GridAutoNotRasp.CurrentRowIndex, TSGrids.GetColNumberByName(tsAutoNR, tsAutoNRColumnsCount, "MARK")))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same Enter toggle for the grid of already distributed rows, feeding the bulk cancel.
    ''' </summary>
    Private Sub GridAutoRasp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridAutoRasp.KeyDown
        If e.KeyCode = Keys.Enter Then
            If GridAutoRasp.CurrentRowIndex >= 0 Then
                GridAutoRasp(GridAutoRasp.CurrentRowIndex, TSGrids.GetColNumberByName(tsAutoR, tsAutoRColumnsCount, "MARK")) = Not CBool(GridAutoRasp(GridAutoRasp.CurrentRowIndex, TSGrids.GetColNumberByName(tsAutoR, tsAutoRColumnsCount, "MARK")))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Makes current and selected the row whose pColumnName value equals pID and whose pColumnName2
    ''' value equals pID2. If either ID is 0, or no row matches, it falls back to row 0. Example:
    ''' pID=5, pID2=12 with rows (5,7) and (5,12) gives row 1. Errors are shown via Common.MsgError
    ''' and not rethrown.
    ''' </summary>
    Private Sub PosInGrid2(ByRef pFGrid As DataGrid, ByVal pFGridRowCount As Integer, ByRef pFTS As DataGridTableStyle, _
        ByRef pFTSColumnsCount As Integer, ByVal pColumnName As String, ByVal pID As Integer, ByVal pColumnName2 As String, _
        ByVal pID2 As Integer)

        Dim blnFind As Boolean
        blnFind = False

        Try
            ' A grid on a tab page not shown yet has no handle, and Mono's DataGrid then refuses to move its current row.
            If pFGridRowCount > 0 AndAlso pFGrid.IsHandleCreated Then
                '--- Хотя бы один ID равен 0 ---
                If pID = 0 Or pID2 = 0 Then
                    'ненулевое количество строк
                    pFGrid.CurrentRowIndex = 0
                Else
                    'ненулевое количество строк
                    For i As Integer = 0 To pFGridRowCount - 1
                        ' Every row is unselected during the scan, so only the row chosen at the
                        ' end stays highlighted.
                        pFGrid.UnSelect(i)
                        '--- позиционируемся по 2-м полям ---
                        If CInt(pFGrid(i, TSGrids.GetColNumberByName(pFTS, pFTSColumnsCount, pColumnName))) = pID _
                                And _
                           CInt(pFGrid(i, TSGrids.GetColNumberByName(pFTS, pFTSColumnsCount, pColumnName2))) = pID2 _
                        Then
                            ' The loop does not exit on a match, so with duplicate ID pairs the
                            ' last matching row wins.
                            pFGrid.CurrentRowIndex = i
                            blnFind = True
                        End If
                        '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
                    Next

                    If Not blnFind Then
                        pFGrid.CurrentRowIndex = 0
                    End If
                End If

                ' Selects whichever row ended up current: the match, or row 0.
                pFGrid.Select(pFGrid.CurrentRowIndex)
            End If
        Catch ex As Exception
            Call Common.MsgError("Ошибка при поиске и смене текущей записи в списке." & Chr(13) & Chr(10) & ex.ToString, "Ошибка")
        End Try
    End Sub


    ''' <summary>
    ''' Reloads all four grids, keeping each one on the payment that was current, then recomputes
    ''' button states. The click handlers call DisAllBtns before their work and leave the final
    ''' button state to the two calls at the end.
    ''' </summary>
    Private Sub ReLoad_AllGrids()

        ' Each grid is reloaded with the RESIDENT_ID and OPL_ID of its current row. When a grid
        ' has no current row (-1), it is reloaded with 0, 0.
        ' Mono's DataGrid keeps current row 0 on an empty list, so the row counts (before the reloads) decide.
        Dim intRaspRows As Integer = GridsRaspRowCount, intNotRaspRows As Integer = GridsNotRaspRowCount
        ' The Rasp row count governs both Rasp grids and the NotRasp count governs both NotRasp
        ' grids, because the auto and hand views of each list are checked against the same
        ' counter.
        If intRaspRows > 0 AndAlso GridAutoRasp.CurrentRowIndex >= 0 Then
            Load_Grid_AutoRaspr(CInt(GridAutoRasp(GridAutoRasp.CurrentRowIndex, TSGrids.GetColNumberByName(tsAutoR, tsAutoRColumnsCount, "RESIDENT_ID"))), _
                                CInt(GridAutoRasp(GridAutoRasp.CurrentRowIndex, TSGrids.GetColNumberByName(tsAutoR, tsAutoRColumnsCount, "OPL_ID"))))
        Else
            Load_Grid_AutoRaspr(0, 0)
        End If

        If intRaspRows > 0 AndAlso GridHandRasp.CurrentRowIndex >= 0 Then
            Load_Grid_HandRaspr(CInt(GridHandRasp(GridHandRasp.CurrentRowIndex, TSGrids.GetColNumberByName(tsHandR, tsHandRColumnsCount, "RESIDENT_ID"))), _
                                    CInt(GridHandRasp(GridHandRasp.CurrentRowIndex, TSGrids.GetColNumberByName(tsHandR, tsHandRColumnsCount, "OPL_ID"))))
        Else
            Load_Grid_HandRaspr(0, 0)
        End If

        If intNotRaspRows > 0 AndAlso GridAutoNotRasp.CurrentRowIndex >= 0 Then
            Load_Grid_AutoNotRaspr(CInt(GridAutoNotRasp(GridAutoNotRasp.CurrentRowIndex, TSGrids.GetColNumberByName(tsAutoNR, tsAutoNRColumnsCount, "RESIDENT_ID"))), _
                                    CInt(GridAutoNotRasp(GridAutoNotRasp.CurrentRowIndex, TSGrids.GetColNumberByName(tsAutoNR, tsAutoNRColumnsCount, "OPL_ID"))))
        Else
            Load_Grid_AutoNotRaspr(0, 0)
        End If

        If intNotRaspRows > 0 AndAlso GridHandNotRasp.CurrentRowIndex >= 0 Then
            Load_Grid_HandNotRaspr(CInt(GridHandNotRasp(GridHandNotRasp.CurrentRowIndex, TSGrids.GetColNumberByName(tsHandNR, tsHandNRColumnsCount, "RESIDENT_ID"))), _
                                    CInt(GridHandNotRasp(GridHandNotRasp.CurrentRowIndex, TSGrids.GetColNumberByName(tsHandNR, tsHandNRColumnsCount, "OPL_ID"))))
        Else
            Load_Grid_HandNotRaspr(0, 0)
        End If

        ' These run after all four reloads, so they see the refreshed grid contents.
        Call SetEnblBtns()
        Call SetEnblBtnsForAudit()
    End Sub

#Region "Процедуры работы с хранимыми процедурами"

    ''' <summary>
    ''' Runs U_OPLATA_SPR_CONFIRM_CANCEL_RASPRED for one payment on this form's RESIDENT_ID_Saved
    ''' and PD_ID_Saved and reads the RC column of the first returned row. In bulk mode (pAUTO
    ''' True), codes 10, 30, 35, 40, 45, 50 and 100 only add to intCountPFinishedBAD; code 20 stops
    ''' the run; code 0 adds to intCountPFinishedOK. In manual mode each code shows its own message.
    ''' FillFields runs on success in either mode.
    ''' </summary>
    Private Sub CancelRaspred(ByVal pOPL_ID As String, ByVal pSUMK As String, ByVal pAUTO As Boolean)
        Dim sqlDA As SqlDataAdapter
        Dim sqlCmd As SqlCommand
        Dim dsOper As New DataSet
        Dim iRC As Integer

        Try
            ' @RC is passed as the constant 0. The result is expected back as a column named RC in
            ' the first result set, read after Fill.
            sqlCmd = New SqlCommand("EXECUTE U_OPLATA_SPR_CONFIRM_CANCEL_RASPRED " & _
                " @RESIDENT_ID   = @RESIDENT_ID, " & _
                " @OPL_ID        = @OPL_ID, " & _
                " @PD_ID         = @PD_ID, " & _
                " @SUMK          = @SUMK, " & _
                " @USER_ID" & vbTab & "   = @USER_ID, " & _
                " @RC            = 0", [GLOBAL].gConString)
            sqlCmd.Parameters.AddWithValue("@RESIDENT_ID", RESIDENT_ID_Saved)
            sqlCmd.Parameters.AddWithValue("@OPL_ID", pOPL_ID.Trim)
            sqlCmd.Parameters.AddWithValue("@PD_ID", PD_ID_Saved)
            ' The sum goes through Common.FormatSumForSQL rather than CDbl, so the text as typed
            ' or taken from the grid is turned into the form the procedure expects.
            sqlCmd.Parameters.AddWithValue("@SUMK", Common.FormatSumForSQL(pSUMK.Trim))
            sqlCmd.Parameters.AddWithValue("@USER_ID", [GLOBAL].gAppUserName.ToString)

            sqlDA = New SqlDataAdapter(sqlCmd)

            dsOper.Clear()
            ' SqlDataAdapter.Fill opens the connection itself when it is closed. An empty result
            ' set makes the Rows(0) read below throw, which lands in the Catch.
            sqlDA.Fill(dsOper)

            'сохраняем код возврата (0 - успешная отмена распределения)
            iRC = CInt(dsOper.Tables(0).Rows(0).Item("RC"))

            ' Codes 35 and 45 repeat on the server side the limits CheckForHandCancelRasp enforces
            ' in the UI. Bulk cancels skip those UI checks, so for them only these codes guard.
            Select Case iRC
                Case 10 'Ошибка - Платёж не найден
                    If pAUTO Then
                        intCountPFinishedBAD = intCountPFinishedBAD + 1
                    Else
                        Call Common.MsgError("Платёж не найден.", Me.Text)
                    End If
                ' Code 20 is the only code that stops a bulk run, since a missing PD would fail
                ' for every remaining row. It still shows a message, even in bulk mode.
                Case 20 'Ошибка - ПД не найден
                    If pAUTO Then
                        blnStopAction = True
                        Call Common.MsgError("Отмена распределения прервана." & Chr(13) & Chr(10) & _
                                                  "ПД не найден. Обновите списочную форму ПД.", Me.Text)
                    Else
                        Call Common.MsgError("ПД не найден. Обновите списочную форму ПД.", Me.Text)
                    End If
                Case 30 'Ошибка некорректной суммы
                    If pAUTO Then
                        intCountPFinishedBAD = intCountPFinishedBAD + 1
                    Else
                        Call Common.MsgError("Недопустимая Сумма к отмене распределения (<=0).", Me.Text)
                    End If

                Case 35 'Ошибка - Сумма к отмене распределения превышает распределённую сумму
                    If pAUTO Then
                        intCountPFinishedBAD = intCountPFinishedBAD + 1
                    Else
                        Call Common.MsgError("Сумма к отмене распределения превышает распределённую сумму.", Me.Text)
                    End If
                Case 40 'Ошибка - Код валюты цены контракта ПД отличен от Кода валюты цены контракта Платежа
                    If pAUTO Then
                        intCountPFinishedBAD = intCountPFinishedBAD + 1
                    Else
                        Call Common.MsgError("Код валюты цены контракта ПД отличен от Кода валюты цены контракта Платежа.", Me.Text)
                    End If

                Case 45 'Ошибка - Код валюты цены контракта Платежа отличен от Кода валюты распределения.
                    If pAUTO Then
                        intCountPFinishedBAD = intCountPFinishedBAD + 1
                    Else
                        Call Common.MsgError("Код валюты распределения отличен от Кода валюты цены контракта Платежа." & _
                            Chr(13) & Chr(10) & "Отменить распределение можно только указав всю сумму распределения", Me.Text)
                    End If
                Case 50 'Ошибка при отмене распределения
                    If pAUTO Then
                        intCountPFinishedBAD = intCountPFinishedBAD + 1
                    Else
                        Call Common.MsgError("Ошибка при отмене распределения.", Me.Text)
                    End If
                Case 100 'Ошибка при регистрации события
                    If pAUTO Then
                        intCountPFinishedBAD = intCountPFinishedBAD + 1
                    Else
                        Call Common.MsgError("Ошибка при регистрации события.", Me.Text)
                    End If
                ' Success adds to the OK counter and the running total in bulk mode, or confirms
                ' with a message in manual mode. Either way FillFields is called to refresh the
                ' form's fields after the change.
                Case 0 'Успешная отмена распределения
                    If pAUTO Then
                        intCountPFinishedOK = intCountPFinishedOK + 1
                        strSUMMA_ITOGO = strSUMMA_ITOGO + pSUMK.Trim
                    Else
                        MsgBox("Отмена распределения выполнена успешно.", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, Me.Text)
                    End If
                    Call FillFields()

                ' Unknown codes are shown even in bulk mode and are counted as neither OK nor BAD.
                Case Else
                    Call Common.MsgError("Необработанный код возврата процедуры U_OPLATA_SPR_CONFIRM_CANCEL_RASPRED: " & iRC.ToString, "Сообщение для программиста")
            End Select

        Catch ex As Exception
            ' An exception counts as a failed row in bulk mode but does not set blnStopAction, so
            ' the bulk loop goes on to the next marked row. The error text is shown in both modes.
            If pAUTO Then intCountPFinishedBAD = intCountPFinishedBAD + 1
            Call Common.MsgError("Ошибка при выполнении хранимой процедуры U_OPLATA_SPR_CONFIRM_CANCEL_RASPRED: " & Chr(13) & Chr(10) & ex.ToString, Me.Text)
        Finally
            ' The shared connection is closed whether the call succeeded, returned an error code
            ' or threw.
            [GLOBAL].gConString.Close()
        End Try
    End Sub


#End Region


End Class
End Namespace
