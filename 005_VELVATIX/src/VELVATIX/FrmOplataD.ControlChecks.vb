' Validates the payment form against configurable checks and searches the database for duplicate
' payments. It also lets the user add a bank account from the form and then reselect it.
' CheckControlMsg runs a fixed series of warnings covering dates, direction against operation
' code, account type, passport sums and the contract term. Each warning runs only when
' CheckParamForControl allows it for the given Mode, and each offers OK or Cancel.
' CheckControlDouble builds a U_OPLATA_CHECK_DOUBLE call from whichever fields are enabled for
' duplicate matching. The database helpers share the connection gConString and close it in their
' Finally blocks.
Imports System.Data.SqlClient
Imports VELVATIX.Common

Namespace VELVATIX
Partial Public Class FrmOplataD
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the account dialog in add mode for the selected bank. If a new account was saved, it
    ''' refreshes the account list and selects that account without re-triggering the bank combo.
    ''' </summary>
    Private Sub btnAddSchet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddSchet.Click
        ' An empty bank name stops the routine here with a beep and a warning, so the account
        ' dialog is never opened without a bank.
        If cmbBanks.Text.Trim.Length > 0 Then
            ' Resets the shared SCHET_ID to 0 before the dialog opens. A positive value after
            ' ShowDialog returns is then taken to mean that a new account was added during this
            ' call.
            gLastAddedID.SCHET_ID = 0
            ' Takes the bank ID from the DS_Banks row at the combo's SelectedIndex. This relies on
            ' the combo items being in the same order as the rows of that table.
            gLastAddedID.BANK_ID = DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex).Item("BANK_ID")

            Dim f As New FrmSchetaD
            ' These settings go through the FrmSchetaD name rather than the instance f, and they
            ' must be in place before ShowDialog opens the form.
            FrmSchetaD.Priz_ADD = True
            FrmSchetaD.RESIDENT_ID_Saved = Me.RESIDENT_ID_Saved
            FrmSchetaD.Priz_ADD_from_Forms = 1
            f.ShowDialog()
            If gLastAddedID.SCHET_ID > 0 Then
                Me.FillSchets_For_Bank()
                '' FillSchets_For_Bank необходимо заполнять набор DS_SCHET.
                '' Поэтому тут в комбо выполняется просто поиск ID добавленной записи.
                '' Делаем так, потому что перевыбор в комбо ВИДА БАНКА вызывает все 
                '' связанные перезаполнения комбо и обновления. 

                Dim i As Integer = 0
                ' Walks the DS_SCHET rows in order, because row index i is also the combo index.
                ' For example, if the new ID is in the third row, SelectedIndex becomes 2. If the
                ' ID is not found, the current selection stays as it was.
                While i <= Me.DS_SCHET.Tables(0).Rows.Count - 1
                    If Me.DS_SCHET.Tables(0).Rows(i).Item("SCHET_ID") = gLastAddedID.SCHET_ID Then
                        cmbNumSchet.SelectedIndex = i
                        Exit While
                    End If
                    i = i + 1
                End While
            End If
        Else
            Beep()
            ' Style 48 shows the exclamation icon with only an OK button, so the user has no
            ' choice here.
            MsgBox("Не выбран Уполномоченный Банк.", 48, Me.Text)
            cmbBanks.Focus()
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Opens the settings dialog modally and does nothing with any result once it closes.
    ''' </summary>
    Private Sub btnTuner_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTuner.Click
        Dim x As New FrmTunerOplataD

        x.ShowDialog()
    End Sub

    '' Выполняет контроль правильности ввода в форму, в зависимости от настройки типов контроля в FrmTUNER
    Private Function CheckControlMsg(ByVal Mode As String) As Boolean
        Dim ANSWER As Integer

        '' Дата платежа должна быть <= чем Дата завершения исполнения обязательств по Договору
        ''-- Контроль дат ------------------------------------------------------
        If CheckParamForControl(Mode, blnTunerOplataDViewMsgCHECK_D_END_PS) AndAlso tbD_END.Text.Length > 0 And tbD_REFER.Text.Trim.Length > 0 Then
            If CStr(FormatDateForEqual(tbD_END.Text.Trim)) < CStr(FormatDateForEqual(tbD_REFER.Text.Trim)) Then
                ' Style 65 is OK/Cancel with the information icon. A return of 1 means OK, and any
                ' other value cancels the check.
                ANSWER = MsgBox("Дата платежа: " & tbD_REFER.Text & vbCrLf & "превышает дату завершения исполнения обязательств" & vbCrLf & "по договору: " & tbD_END.Text & _
                                "." & vbCrLf & vbCrLf & "Продолжить выполнение операции?" & vbCrLf, 65, "Предупреждающее сообщение")
                If ANSWER <> 1 Then
                    Me.tabOPLATA_D.SelectedTab = tabOPLATA
                    tbD_REFER.Focus()
                    Exit Function
                End If
            End If
        End If
        '' Дата платежа должна быть <= чем Дата закрытия Паспорта сделки
        If CheckParamForControl(Mode, blnTunerOplataDViewMsgCHECK_D_CLOSE_PS) AndAlso cmbPS.Text.Length > 0 And tbD_REFER.Text.Trim.Length > 0 Then
            Dim D_CLOSED As Date
            ' CHECK_D_CLOSE_PS returns False on a violation and fills D_CLOSED by reference, and
            ' that value is then shown in dd.MM.yyyy format.
            If Not CHECK_D_CLOSE_PS(D_CLOSED) And D_CLOSED.ToString.Trim.Length > 0 Then
                ANSWER = MsgBox("Дата платежа: " & tbD_REFER.Text & vbCrLf & "превышает дату закрытия Паспорта сделки: " & Format(D_CLOSED, "dd.MM.yyyy") & _
                                "." & vbCrLf & vbCrLf & "Продолжить выполнение операции?" & vbCrLf, 65, "Предупреждающее сообщение")
                If ANSWER <> 1 Then
                    Me.tabOPLATA_D.SelectedTab = tabOPLATA
                    tbD_REFER.Focus()
                    Exit Function
                End If
            End If
        End If
        '' Дата платежа должна быть >= чем Дата подписания Паспорта сделки ( decode 2800/7 , null, decode2800/2, null, D_KONTR)
        If CheckParamForControl(Mode, blnTunerOplataDViewMsgCHECK_D_PS) Then
            ' When a passport is selected, its signing date comes from CHECK_D_PS. Without a
            ' passport, the contract date in tbD_KONTR is used instead, but only when both dates
            ' are filled in.
            If cmbPS.Text.Trim.Length > 0 And tbD_REFER.Text.Trim.Length > 0 Then
                Dim D_PS As Date
                If Not CHECK_D_PS(D_PS) And D_PS.ToString.Trim.Length > 0 Then
                    ANSWER = MsgBox("Дата платежа: " & tbD_REFER.Text & vbCrLf & "меньше даты подписания Паспорта сделки: " & Format(D_PS, "dd.MM.yyyy") & _
                                    "." & vbCrLf & vbCrLf & "Продолжить выполнение операции?" & vbCrLf, 65, "Предупреждающее сообщение")
                    If ANSWER <> 1 Then
                        Me.tabOPLATA_D.SelectedTab = tabOPLATA
                        tbD_REFER.Focus()
                        Exit Function
                    End If
                End If
            ElseIf cmbPS.Text.Trim.Length = 0 And tbD_KONTR.Text.Trim.Length > 0 And tbD_REFER.Text.Trim.Length > 0 Then
                ' This is the same string comparison of formatted dates as the end-date check,
                ' here warning when the contract date sorts after the payment date.
                If CStr(FormatDateForEqual(tbD_KONTR.Text.Trim)) > CStr(FormatDateForEqual(tbD_REFER.Text.Trim)) Then
                    ANSWER = MsgBox("Дата платежа: " & tbD_REFER.Text & vbCrLf & "меньше даты подписания договора: " & tbD_KONTR.Text & _
                                    "." & vbCrLf & vbCrLf & "Продолжить выполнение операции?" & vbCrLf, 65, "Предупреждающее сообщение")
                    If ANSWER <> 1 Then
                        Me.tabOPLATA_D.SelectedTab = tabOPLATA
                        tbD_REFER.Focus()
                        Exit Function
                    End If
                End If
            End If
        End If
        ''-- Контроль по Отличию направления (2000) от вида счета (U) и вида валютной операции (1020з)  ---
        If CheckParamForControl(Mode, blnTunerOplataDViewMsgCHECK_DIR_and_KODOP) AndAlso cmbDIRECTION.Text.Trim.Length > 0 And cmbKODOP.Text.Trim.Length > 0 Then
            ' Passes only the first character of the direction text, together with the operation
            ' code and the state of RadioBtn_138I, so the allowed pairs can differ by that option.
            If Not CheckDIR_AND_KODOP(Mid(cmbDIRECTION.Text.Trim, 1, 1), cmbKODOP.Text.Trim, RadioBtn_138I.Checked) Then
                ANSWER = MsgBox("Недопустимое сочетание направления платежа и кода вида валютной операции." & vbCrLf & vbCrLf & "Продолжить выполнение операции?" & vbCrLf, 65, "Предупреждающее сообщение")
                If ANSWER <> 1 Then
                    Me.tabOPLATA_D.SelectedTab = tabOPLATA
                    cmbDIRECTION.Focus()
                    Exit Function
                End If
            End If
        End If
        ''-- Контроль наличия вида счёта ------------------------------------------------------
        If CheckParamForControl(Mode, blnTunerOplataDViewMsgCHECK_TYPE_SCHET) AndAlso cmbNumSchet.Text.Trim.Length > 0 Then
            ' This check runs only when an account number is present, and the warning fires when
            ' CHECK_TYPE_SCHET reports no account type.
            If Not CHECK_TYPE_SCHET() Then
                ANSWER = MsgBox("Отсутствует вид счёта." & vbCrLf & "Продолжить выполнение операции?" & vbCrLf, 65, "Предупреждающее сообщение")
                If ANSWER <> 1 Then
                    Me.tabOPLATA_D.SelectedTab = tabOPLATA
                    cmbNumSchet.Focus()
                    Exit Function
                End If
            End If
        End If
        '' Контроль суммы контрактов по Паспорту сделки
        If CheckParamForControl(Mode, blnTunerOplataDViewMsgCHECK_SUMK_PS) Then
            ''при ошибке ставим фокус на сумму

            If cmbPS.Text.Length > 0 And cmbVALK.Text.Trim.Length > 0 And tbSUMK.Text.Trim.Length > 0 And cmbDIRECTION.Text.Trim.Length > 0 And cmbKODOP.Text.Trim.Length > 0 Then

                ' The codes are compared as strings. Because every listed code has five digits,
                ' text order matches numeric order. For example, "11045" falls inside
                ' "11030".."11060", while "10035" falls outside "10010".."10030" and also outside
                ' "10040".."10090".
                Dim KODOP As String = cmbKODOP.Text.Trim
                ' IsNumberPSKontract decides which code list applies. Passports for which it
                ' returns True use the range list below, and all other passports use the
                ' 4xxxx/99010 codes in the Else branch.
                If IsNumberPSKontract(cmbPS.Text) Then
                    If (KODOP >= "10010" And KODOP <= "10030") Or _
                       (KODOP >= "10040" And KODOP <= "10090") Or _
                       (KODOP = "35010") Or ( KODOP = "35020") Or _
                       (KODOP >= "11030" And KODOP <= "11060") Or _
                       (KODOP >= "11010" And KODOP <= "11020") Or _
                       (KODOP >= "20010" And KODOP <= "20020") Or
                       (KODOP >= "20030" And KODOP <= "20070") Or
                       (KODOP >= "21020" And KODOP <= "21030") Or
                       (KODOP = "21010") Or ( KODOP = "21040") Then

                        ' CHECK_SUMK_PS fills all six strings by reference. In this branch only
                        ' SumK and the two previous totals appear in the message.
                        Dim SumK, SumPrevStrZ, SumPrevStrP, S_T, S_UD, S_ZB As String
                        SumK = "" : SumPrevStrZ = "" : SumPrevStrP = "" : S_T = "" : S_UD = "" : S_ZB = ""
                        If Not CHECK_SUMK_PS(Mode, SumK, SumPrevStrZ, SumPrevStrP, S_T, S_UD, S_ZB) Then
                            If SumK.Trim.Length = 0 Then 'была ошибка SQL поэтому ничего не делаем только переходим на вкладку чтоб главное сообщение показалось
                                Me.tabOPLATA_D.SelectedTab = tabOPLATA
                                Me.cmbVALK.Focus()
                                Exit Function
                            End If

                            ANSWER = MsgBox("Общая сумма платежей, с учётом данного платежа, " & vbCrLf & _
                            "превышает сумму контракта по Паспорту сделки." & vbCrLf & _
                            "Cумма контракта по Паспорту сделки: " & SumK & vbCrLf & _
                            "Общая сумма предыдущих зачисленных платежей             : " & SumPrevStrZ & vbCrLf & _
                            "Общая сумма предыдущих списанных платежей               : " & SumPrevStrP & vbCrLf & vbCrLf & _
                            "Продолжить выполнение операции?" & vbCrLf, 65, "Предупреждающее сообщение")

                            If ANSWER <> 1 Then
                                Me.tabOPLATA_D.SelectedTab = tabOPLATA
                                Me.tbSUMK.Focus()
                                Exit Function
                            End If
                        End If
                    End If
                Else
                    ' F_99010 is True only when the 99010 type text starts with "1". If that combo
                    ' is empty, none of the codes in this branch are checked at all.
                    Dim F_99010 As Boolean = False
                    If cmbTYPE_99010.Text.Trim.Length > 0 Then
                        If Mid(cmbTYPE_99010.Text.Trim, 1, 1) = "1" Then
                            F_99010 = True
                        End If
                        ' And binds tighter than Or, so the F_99010 condition applies only to
                        ' "99010". The other eight codes qualify on their own.
                        If KODOP = "40010" Or KODOP = "40020" Or KODOP = "41010" Or _
                           KODOP = "41020" Or KODOP = "42010" Or KODOP = "42020" Or _
                           KODOP = "43010" Or KODOP = "43020" Or KODOP = "99010" And F_99010 = True Then

                            Dim SumK, SumPrevStrZ, SumPrevStrP, S_T, S_UD, S_ZB As String
                            SumK = "" : SumPrevStrZ = "" : SumPrevStrP = "" : S_T = "" : S_UD = "" : S_ZB = ""
                            If Not CHECK_SUMK_PS(Mode, SumK, SumPrevStrZ, SumPrevStrP, S_T, S_UD, S_ZB) Then
                                If SumK.Trim.Length = 0 Then 'была ошибка SQL поэтому ничего не делаем только переходим на вкладку чтоб главное сообщение показалось
                                    Me.tabOPLATA_D.SelectedTab = tabOPLATA
                                    Me.cmbVALK.Focus()
                                    Exit Function
                                End If
                                Dim gSTR As String = ""
                                ' Reads the 20th character of the passport text, which requires
                                ' that text to be at least 20 characters long. "5" and "6" choose
                                ' between two sets of messages, and for code 99010 the first
                                ' character of the direction ("1" or "2") chooses the wording.
                                If cmbPS.Text.Substring(19, 1) = "5" Then 'наш
                                    Select Case (KODOP)
                                        Case "40010", "40020"
                                            gSTR = "Контроль предоставления резидентами нерезидентам кредитов и займов:" & vbCrLf & vbCrLf & _
                                                "Общая сумма расчётов и переводов резидента в пользу нерезидента" & vbCrLf & _
                                                "по предоставлению кредитов и займов, с учётом данного платежа, " & vbCrLf & _
                                                "превышает сумму договора по Паспорту сделки." & vbCrLf & vbCrLf & _
                                                "Cумма договора по Паспорту сделки: " & SumK & vbCrLf & _
                                                "Cумма начальной задолженности: " & S_T & vbCrLf & _
                                                "Cумма предыдущих расчётов и переводов резидента в пользу нерезидента: " & SumPrevStrP & vbCrLf & _
                                                "Сумма возвратов ошибочно списанных сумм в пользу нерезидента: " & S_UD & vbCrLf & vbCrLf & _
                                                "Продолжить выполнение операции?"

                                        Case "43010", "43020"
                                            gSTR = "Контроль возврата нерезидентами резидентам кредитов и займов:" & vbCrLf & vbCrLf & _
                                               "Общая сумма расчётов и переводов нерезидента в пользу резидента," & vbCrLf & _
                                               "связанная с исполнением нерезидентами обязательств по привлеченным" & vbCrLf & _
                                               "займам, с учётом данного платежа, превышает сумму договора по Паспорту сделки." & vbCrLf & vbCrLf & _
                                               "Cумма договора по Паспорту сделки: " & SumK & vbCrLf & _
                                               "Cумма предыдущих расчётов и переводов нерезидента в пользу резидента: " & SumPrevStrZ & vbCrLf & _
                                               "Сумма возвратов ошибочно зачисленных сумм в пользу резидента: " & S_ZB & vbCrLf & vbCrLf & _
                                               "Продолжить выполнение операции?"

                                        ' Directions "1" and "2" give the two opposite message
                                        ' texts here. Any other direction leaves gSTR empty.
                                        Case "99010"
                                            If Mid(cmbDIRECTION.Text.Trim, 1, 1) = "1" Then
                                                gSTR = "Контроль предоставления резидентами нерезидентам кредитов и займов:" & vbCrLf & vbCrLf & _
                                                    "Общая сумма расчётов и переводов резидента в пользу нерезидента" & vbCrLf & _
                                                    "по предоставлению кредитов и займов, с учётом данного платежа, " & vbCrLf & _
                                                    "превышает сумму договора по Паспорту сделки." & vbCrLf & vbCrLf & _
                                                    "Cумма договора по Паспорту сделки: " & SumK & vbCrLf & _
                                                    "Cумма начальной задолженности: " & S_T & vbCrLf & _
                                                    "Cумма расчётов и переводов резидента в пользу нерезидента: " & SumPrevStrP & vbCrLf & _
                                                    "Сумма предыдущих возвратов ошибочно списанных сумм в пользу нерезидента: " & S_UD & vbCrLf & vbCrLf & _
                                                    "Продолжить выполнение операции?"
                                            End If
                                            If Mid(cmbDIRECTION.Text.Trim, 1, 1) = "2" Then
                                                gSTR = "Контроль возврата нерезидентами резидентам кредитов и займов:" & vbCrLf & vbCrLf & _
                                                   "Общая сумма расчётов и переводов нерезидента в пользу резидента," & vbCrLf & _
                                                   "связанная с исполнением нерезидентами обязательств по привлеченным" & vbCrLf & _
                                                   "займам, с учётом данного платежа, превышает сумму договора по Паспорту сделки." & vbCrLf & vbCrLf & _
                                                   "Cумма договора по Паспорту сделки: " & SumK & vbCrLf & _
                                                   "Cумма расчётов и переводов нерезидента в пользу резидента: " & SumPrevStrZ & vbCrLf & _
                                                   "Сумма предыдущих возвратов ошибочно зачисленных сумм в пользу резидента: " & S_ZB & vbCrLf & vbCrLf & _
                                                   "Продолжить выполнение операции?"
                                            End If
                                    End Select
                                End If

                                If cmbPS.Text.Substring(19, 1) = "6" Then  'чужой
                                    Select Case (KODOP)
                                        Case "41010", "41020"
                                            gSTR = "Контроль предоставления нерезидентами резидентам кредитов и займов:" & vbCrLf & vbCrLf & _
                                              "Общая сумма расчётов и переводов нерезидента в пользу резидента" & vbCrLf & _
                                              "по предоставлению кредитов и займов, с учётом данного платежа, " & vbCrLf & _
                                              "превышает сумму договора по Паспорту сделки." & vbCrLf & vbCrLf & _
                                              "Cумма договора по Паспорту сделки: " & SumK & vbCrLf & _
                                              "Cумма начальной задолженности: " & S_T & vbCrLf & _
                                              "Cумма предыдущих расчётов и переводов нерезидента в пользу резидента: " & SumPrevStrZ & vbCrLf & _
                                              "Сумма возвратов ошибочно зачисленных сумм в пользу резидента: " & S_ZB & vbCrLf & vbCrLf & _
                                              "Продолжить выполнение операции?"

                                        Case "42010", "42020"
                                            gSTR = "Контроль возврата резидентами нерезидентам кредитов и займов:" & vbCrLf & vbCrLf & _
                                              "Общая сумма расчётов и переводов резидента в пользу нерезидента" & vbCrLf & _
                                              "по погашению кредитов и займов, с учётом данного платежа," & vbCrLf & _
                                              "превышает сумму договора по Паспорту сделки." & vbCrLf & vbCrLf & _
                                              "Cумма договора по Паспорту сделки: " & SumK & vbCrLf & _
                                              "Cумма предыдущих расчётов и переводов резидента в пользу нерезидента: " & SumPrevStrP & vbCrLf & _
                                              "Сумма возвратов ошибочно списанных сумм в пользу нерезидента: " & S_UD & vbCrLf & vbCrLf & _
                                              "Продолжить выполнение операции?"

                                        ' Under "6" the meaning of the directions is swapped
                                        ' compared with the "5" case: direction "1" gives the
                                        ' repayment text and direction "2" gives the provision
                                        ' text, which includes the initial debt S_T.
                                        Case "99010"
                                            If Mid(cmbDIRECTION.Text.Trim, 1, 1) = "1" Then
                                                gSTR = "Контроль возврата резидентами нерезидентам кредитов и займов:" & vbCrLf & vbCrLf & _
                                                   "Общая сумма расчётов и переводов резидента в пользу нерезидента" & vbCrLf & _
                                                   "по погашению кредитов и займов, с учётом данного платежа," & vbCrLf & _
                                                   "превышает сумму договора по Паспорту сделки." & vbCrLf & vbCrLf & _
                                                   "Cумма договора по Паспорту сделки: " & SumK & vbCrLf & _
                                                   "Cумма расчётов и переводов резидента в пользу нерезидента: " & SumPrevStrP & vbCrLf & _
                                                   "Сумма предыдущих возвратов ошибочно списанных сумм в пользу нерезидента: " & S_UD & vbCrLf & vbCrLf & _
                                                   "Продолжить выполнение операции?"
                                            End If
                                            If Mid(cmbDIRECTION.Text.Trim, 1, 1) = "2" Then
                                                gSTR = "Контроль предоставления нерезидентами резидентам кредитов и займов:" & vbCrLf & vbCrLf & _
                                                   "Общая сумма расчётов и переводов нерезидента в пользу резидента" & vbCrLf & _
                                                   "по предоставлению кредитов и займов, с учётом данного платежа, " & vbCrLf & _
                                                   "превышает сумму договора по Паспорту сделки." & vbCrLf & vbCrLf & _
                                                   "Cумма договора по Паспорту сделки: " & SumK & vbCrLf & _
                                                   "Cумма начальной задолженности: " & S_T & vbCrLf & _
                                                   "Cумма расчётов и переводов нерезидента в пользу резидента: " & SumPrevStrZ & vbCrLf & _
                                                   "Сумма предыдущих возвратов ошибочно зачисленных сумм в пользу резидента: " & S_ZB & vbCrLf & vbCrLf & _
                                                   "Продолжить выполнение операции?"
                                            End If
                                    End Select
                                End If
                                ' gSTR is empty when no case matched, for example when the 20th
                                ' character is neither "5" nor "6". In that situation a failed sum
                                ' check produces no warning and validation carries on.
                                If gSTR.Trim.Length > 0 Then
                                    ANSWER = MsgBox(gSTR, 65, "Предупреждающее сообщение")
                                    If ANSWER <> 1 Then
                                        Me.tabOPLATA_D.SelectedTab = tabOPLATA
                                        Me.tbSUMK.Focus()
                                        Exit Function
                                    End If
                                End If

                            End If
                        End If
                    End If
                End If
            End If
        End If
        ''-- Контроль наличия Контрактного срока по Авансовым платежам ----------------------------
        If CheckParamForControl(Mode, blnTunerOplataDViewMsgKONTR_SROK) Then
            ' The warning fires only for codes that IsOplataAdvance accepts when the contract term
            ' is blank. Focus then moves to the additional info tab instead of the payment tab.
            If cmbKODOP.Text.Trim.Length > 0 AndAlso IsOplataAdvance(cmbKODOP.Text.Trim) And cmbKONTR_SROK.Text.Trim.Length = 0 Then
                ANSWER = MsgBox("Отсутствует Контрактный срок по авансовому платежу." & vbCrLf & "Продолжить выполнение операции?" & vbCrLf, 65, "Предупреждающее сообщение")
                If ANSWER <> 1 Then
                    Me.tabOPLATA_D.SelectedTab = tabDOP_INFO
                    cmbKONTR_SROK.Focus()
                    Exit Function
                End If
            End If
        End If

        ' This line is reached only after every check has passed or been confirmed with OK, and it
        ' is the only place the function returns True.
        CheckControlMsg = True '' Проверка завершена
    End Function

    ''' <summary>
    ''' Returns False only when the procedure reports a duplicate and the user cancels. In every
    ''' other case it returns True: when no fields are enabled, when no duplicate is found, when RC
    ''' has another value, or when the call throws.
    ''' </summary>
    Private Function CheckControlDouble(ByVal Mode As String) As Boolean
        Dim da As SqlDataAdapter
        Dim ds As DataSet
        Dim g_DbError As Integer     ' Ошибка в результате выполнения в БД
        Dim ANSWER As Integer
        Dim TR_PS_ID, TR_DIRECTION, TR_KODOP, TR_D_REFER, TR_VID_USLUG As String
        Dim TR_VALP, TR_SUMP, TR_VALK, TR_SUMK As String
        ' Fields whose setting is off stay as the SQL literal NULL in the call. Enabled fields
        ' become a quoted literal, or NULL when they are blank.
        TR_PS_ID = "NULL" : TR_DIRECTION = "NULL" : TR_KODOP = "NULL"
        TR_VALP = "NULL" : TR_SUMP = "NULL" : TR_VALK = "NULL"
        TR_SUMK = "NULL" : TR_D_REFER = "NULL" : TR_VID_USLUG = "NULL"
        Dim OPL_ID As String
        Dim TEXT_PRINT As String
        ' Set when at least one field is enabled for duplicate matching. If none are enabled, the
        ' database is not queried.
        Dim Priz_CHECK_DOUBLE As Boolean
        ds = New DataSet

        TEXT_PRINT = ""
        Priz_CHECK_DOUBLE = False
        ' True is set first, so every path that does not reach the cancel branch keeps this
        ' result.
        CheckControlDouble = True '' ПОКА проверки нет
        If CheckParamForControl(Mode, blnTunerOplataDDoublePS) Then
            Priz_CHECK_DOUBLE = True
            If cmbPS.Text.Length > 0 Then
                ' The PS_ID comes from the DS_PS row at the combo's SelectedIndex. With no
                ' passport selected, an empty string literal is sent instead of NULL.
                TR_PS_ID = DS_PS.Tables(0).Rows(cmbPS.SelectedIndex).Item("PS_ID").ToString
                TEXT_PRINT = TEXT_PRINT & "Паспорт сделки: " & cmbPS.Text & vbCrLf
            Else
                TR_PS_ID = "''"
                TEXT_PRINT = TEXT_PRINT & "Паспорт сделки: не указан" & vbCrLf
            End If
        End If
        If CheckParamForControl(Mode, blnTunerOplataDDoubleDIRECTION) Then
            Priz_CHECK_DOUBLE = True
            If cmbDIRECTION.Text.Trim.Length > 0 Then
                ' Only the first character of the direction is sent, with apostrophes doubled. For
                ' example, a text starting with "1" becomes '1'.
                TR_DIRECTION = "'" & Mid(cmbDIRECTION.Text.Trim, 1, 1).Replace("'", "''") & "'"
                TEXT_PRINT = TEXT_PRINT & "Признак платежа (направление): " & cmbDIRECTION.Text.Trim & vbCrLf
            Else
                TR_DIRECTION = "NULL"
            End If
        End If
        If CheckParamForControl(Mode, blnTunerOplataDDoubleKODOP) Then
            Priz_CHECK_DOUBLE = True
            If cmbKODOP.Text.Trim.Length > 0 Then
                ' Doubling apostrophes keeps a quote inside the text from ending the SQL literal
                ' early.
                TR_KODOP = "'" & cmbKODOP.Text.Trim.Replace("'", "''") & "'"
                TEXT_PRINT = TEXT_PRINT & "Код вида валютной операции: " & cmbKODOP.Text.Trim & vbCrLf
            Else
                TR_KODOP = "NULL"
            End If
        End If
        If CheckParamForControl(Mode, blnTunerOplataDDoubleVALP) Then
            Priz_CHECK_DOUBLE = True
            If cmbVALP.Text.Trim.Length > 0 Then
                TR_VALP = "'" & cmbVALP.Text.Trim.Replace("'", "''") & "'"
                TEXT_PRINT = TEXT_PRINT & "Валюта платежа: " & cmbVALP.Text.Trim & vbCrLf
            Else
                TR_VALP = "NULL"
            End If
        End If
        If CheckParamForControl(Mode, blnTunerOplataDDoubleSUMP) Then
            Priz_CHECK_DOUBLE = True
            If tbSUMP.Text.Trim.Length > 0 Then
                ' Amounts and dates go through FormatSumForSQL and FormatDateForSQL and are
                ' inserted without added quotes, so those helpers must return valid SQL literals.
                TR_SUMP = FormatSumForSQL(tbSUMP.Text.Trim)
                TEXT_PRINT = TEXT_PRINT & "Сумма платежа: " & tbSUMP.Text.Trim & vbCrLf
            Else
                TR_SUMP = "NULL"
            End If
        End If
        If CheckParamForControl(Mode, blnTunerOplataDDoubleVALK) Then
            Priz_CHECK_DOUBLE = True
            If cmbVALK.Text.Trim.Length > 0 Then
                TR_VALK = "'" & cmbVALK.Text.Trim.Replace("'", "''") & "'"
                TEXT_PRINT = TEXT_PRINT & "Валюта цены контракта: " & cmbVALK.Text.Trim & vbCrLf
            Else
                TR_VALK = "NULL"
            End If
        End If
        If CheckParamForControl(Mode, blnTunerOplataDDoubleSUMK) Then
            Priz_CHECK_DOUBLE = True
            If tbSUMK.Text.Trim.Length > 0 Then
                TR_SUMK = FormatSumForSQL(tbSUMK.Text.Trim)
                TEXT_PRINT = TEXT_PRINT & "Сумма в валюте цены контракта: " & tbSUMK.Text.Trim & vbCrLf
            Else
                TR_SUMK = "NULL"
            End If
        End If
        If CheckParamForControl(Mode, blnTunerOplataDDoubleD_REFER) Then
            Priz_CHECK_DOUBLE = True
            If tbD_REFER.Text.Trim.Length > 0 Then
                TR_D_REFER = FormatDateForSQL(tbD_REFER.Text.Trim)
                TEXT_PRINT = TEXT_PRINT & "Дата платежа: " & tbD_REFER.Text.Trim & vbCrLf
            Else
                TR_D_REFER = "NULL"
            End If
        End If
        If CheckParamForControl(Mode, blnTunerOplataDDoubleVID_USLUG) Then
            Priz_CHECK_DOUBLE = True
            If cmbVID_USLUG.Text.Trim.Length > 0 Then
                TR_VID_USLUG = "'" & cmbVID_USLUG.Text.Trim.Replace("'", "''") & "'"
                TEXT_PRINT = TEXT_PRINT & "Код услуг: " & cmbVID_USLUG.Text.Trim & vbCrLf
            Else
                ' As with the passport, a blank service code is sent as an empty string literal
                ' and is listed as not specified in the warning text.
                TR_VID_USLUG = "''"
                TEXT_PRINT = TEXT_PRINT & "Код услуг: не указан" & vbCrLf
            End If
        End If
        ''Добавляем значение ID СОХРАНЯЕМОЙ  СТРОКИ чтоб не реагировать на саму себя, если она
        ''и есть дублирующая себя при редактировании
        If Mode = "ADD" Then
            ' When editing, the record's own ID is sent so that the saved row is not matched
            ' against itself as a duplicate. When adding, there is no ID yet, so NULL is sent.
            OPL_ID = "NULL"
        Else
            OPL_ID = ID_Saved.ToString
        End If
        If Priz_CHECK_DOUBLE = True Then
            Try
                ' The call is built as one EXECUTE string, and parts of it are pre-quoted
                ' literals. RESIDENT_ID_Saved is inserted as plain text.
                da = New SqlDataAdapter("EXECUTE U_OPLATA_CHECK_DOUBLE  @RESIDENT_ID  = " & RESIDENT_ID_Saved.ToString & _
                        ",  @OPL_ID       = " & OPL_ID & _
                        ",  @PS_ID        = " & TR_PS_ID & _
                        ",  @VALP         = " & TR_VALP & _
                        ",  @SUMP         = " & TR_SUMP & _
                        ", @VALK         = " & TR_VALK & _
                        ",  @SUMK         = " & TR_SUMK & _
                        ", @DIRECTION    = " & TR_DIRECTION & _
                        ",  @D_REFER      = " & TR_D_REFER & _
                        ",  @KODOP        = " & TR_KODOP & _
                        ",  @VID_USLUG    = " & TR_VID_USLUG & _
                        ",  @RC           = 0", gConString)

                da.Fill(ds)
                ' RC is read from the first row of the first result table. A missing row or column
                ' throws and ends up in the Catch block.
                g_DbError = ds.Tables(0).Rows(0).Item("RC")

                Select Case g_DbError
                    ' RC 100 means a duplicate was found. TEXT_PRINT lists only the fields that
                    ' were enabled, one per line, so the user sees what matched.
                    Case 100
                        ANSWER = MsgBox("Выявлено дублирование информации по реквизитам: " & vbCrLf & _
                                        TEXT_PRINT & vbCrLf & "Продолжить выполнение операции?" & vbCrLf, 65, "Предупреждающее сообщение")
                        If ANSWER <> 1 Then
                            CheckControlDouble = False    ' Прервать выполнение SQL
                            Exit Function
                        End If
                    Case 0
                        CheckControlDouble = True
                End Select
            Catch ex As Exception
                ' After the error message, the function returns the True set at the start, so the
                ' save goes ahead.
                MsgError("Ошибка при выполнении хранимой процедуры U_OPLATA_CHECK_DOUBLE: " & vbCrLf & ex.Message.ToString, Me.Text)
            Finally
                ' Closes the shared connection whether the call succeeded or failed.
                gConString.Close()
            End Try
        End If
    End Function

    ''' <summary>
    ''' Asks U_CHECK_D_END whether the given date fits the passport. It returns True only for RC 0.
    ''' RC 10 shows "passport not found", RC 100 returns False without a message, and an exception
    ''' shows the error and leaves the result False.
    ''' </summary>
    Private Function CHECK_D_END_PS(ByRef D_END As Date, ByVal pPS_ID As Integer, ByVal pD_FOR_CHECK As String) As Boolean
        Dim RC As Integer
        Dim da As SqlDataAdapter
        Dim ds As New DataSet

        CHECK_D_END_PS = False
        Try
            ' The D_END output is sent as NULL and RC as 0. The real values are read from the
            ' result row that follows.
            da = New SqlDataAdapter("EXECUTE U_CHECK_D_END " & _
                    " @RESIDENT_ID  = " & RESIDENT_ID_Saved.ToString & _
                    ",  @PS_ID        = " & pPS_ID.ToString & _
                    ", @D_OPER       = " & FormatDateForSQL(pD_FOR_CHECK.Trim) & _
                    ",  @D_END        = NULL " & _
                    ",  @RC           = 0", gConString)

            da.Fill(ds)
            ' D_END is assigned only when the database value is not DBNull. Otherwise the caller's
            ' variable keeps whatever it held before.
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("D_END")) Then D_END = ds.Tables(0).Rows(0).Item("D_END")
            RC = ds.Tables(0).Rows(0).Item("RC")

            Select Case RC
                Case 10
                    MsgError("Паспорт сделки не найден в базе данных.", Me.Text)
                    CHECK_D_END_PS = False
                    Exit Function

                Case 100
                    CHECK_D_END_PS = False
                    Exit Function

                Case 0
                    CHECK_D_END_PS = True     '' Проверку завершили ОК
            End Select

        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_CHECK_D_END: " & vbCrLf & ex.Message.ToString, Me.Text)
        Finally
            gConString.Close()
        End Try
    End Function

End Class
End Namespace
