' Runs the checks a payment entry form makes before it saves a record. CheckControlMsg works
' through a fixed chain of optional warnings about dates, the direction and operation code pair,
' the account type and contract sums. CheckControlDouble asks the stored procedure
' U_OPLATA_CHECK_DOUBLE whether a payment with the same details already exists. Every warning is
' an OK/Cancel box: OK lets the next check run, while Cancel switches to tabOPLATA, focuses the
' field at fault and makes the function return False. The database helpers take PS_ID from the
' DS_PS row at cmbPS.SelectedIndex, so that dataset and the combo box must list passports in the
' same order, and each call closes the shared connection gConString in Finally.
Imports System.Data.SqlClient
Imports System.Globalization

Namespace LANMERIA
Partial Public Class FrmOplataD
    Inherits System.Windows.Forms.Form

#Region " Variables "

#End Region

#Region " Check in DBase / Other задвоена в FrmOplataKmess "

    '*****************************************************************************************
    '*
    '*   Выполнение процедур контроля по сообщениям  : 11-, 16-, 20-
    '*
    '*****************************************************************************************
    Private Function CheckControlMsg(ByVal Mode As String) As Boolean
        ' Returns True only when each enabled check passed or the user pressed OK on its warning.
        ' The result starts False, so every Exit Function below reports a cancel. Checks run in a
        ' fixed order: end date, close date, signing date, direction and code, account type, then
        ' contract sum. Only the first cancelled warning is shown, because the function leaves at
        ' once. Each block runs only when VK.CheckParamForControl returns True for Mode and that
        ' block's tuner flag.
        CheckControlMsg = False
        ' Holds the MsgBox result. MsgBoxResult.Ok is 1, so any other value, such as Cancel or
        ' closing the box, counts as a refusal.
        Dim DG As Integer

        If VK.CheckParamForControl(Mode, blnTunerOplataDViewMsgCHECK_D_END_PS) = True Then
            ' Both a passport and a payment date are needed, because the helper looks up PS_ID by
            ' the combo's selected index and converts tbD_REFER with CDate.
            If cmbPS.Text.Length > 0 And tbD_REFER.Text.Trim.Length > 0 Then
                Dim D_End As String = ""
                ' And does not short-circuit, but the call on the left runs first, so D_End is
                ' already filled when its length is tested. A warning appears only when the check
                ' fails and a date came back. An error or a NULL date leaves D_End empty, and the
                ' check then passes without a message.
                If CHECK_D_END_PS(D_End) = False And D_End.Trim.Length > 0 Then
                    ' The returned date string is parsed again with CDate and shown as dd.MM.yyyy,
                    ' so it must be in a form CDate accepts under the current culture.
                    DG = MsgBox("Дата платежа: " + tbD_REFER.Text + _
                                vbCrLf + _
                                "превышает дату завершения исполнения обязательств" + _
                                vbCrLf + _
                                "по контракту (кредитному договору): " + Format(CDate(D_End.Trim), "dd.MM.yyyy") + "." + vbCrLf + vbCrLf + _
                                "Продолжить выполнение операции?" + vbCrLf, MsgBoxStyle.OKCancel + MsgBoxStyle.Question, _
                                "Предупреждающее сообщение")
                    If DG <> 1 Then
                        ' The tab is switched before Focus because a control on a hidden tab page
                        ' cannot take focus, so the user would not be taken to the field.
                        tabOPLATA_D.SelectedTab = tabOPLATA
                        tbD_REFER.Focus()
                        Exit Function
                    End If
                End If
            End If
        End If

        If VK.CheckParamForControl(Mode, blnTunerOplataDViewMsgCHECK_D_CLOSE_PS) = True Then
            If cmbPS.Text.Length > 0 And tbD_REFER.Text.Trim.Length > 0 Then
                Dim D_CLOSE As String = ""
                ' Follows the same pattern as the end-date check, using the passport close date
                ' from CHECK_D_CLOSE_PS. An empty or NULL close date means no warning.
                If CHECK_D_CLOSE_PS(D_CLOSE) = False And D_CLOSE.Trim.Length > 0 Then
                    DG = MsgBox("Дата платежа: " + tbD_REFER.Text + _
                                vbCrLf + _
                                "превышает дату закрытия Паспорта сделки: " + Format(CDate(D_CLOSE.Trim), "dd.MM.yyyy") + "." + vbCrLf + vbCrLf + _
                                "Продолжить выполнение операции?" + vbCrLf, MsgBoxStyle.OKCancel + MsgBoxStyle.Question, _
                                "Предупреждающее сообщение")
                    If DG <> 1 Then
                        tabOPLATA_D.SelectedTab = tabOPLATA
                        tbD_REFER.Focus()
                        Exit Function
                    End If
                End If
            End If
        End If

        If VK.CheckParamForControl(Mode, blnTunerOplataDViewMsgCHECK_D_PS) = True Then
            If cmbPS.Text.Trim.Length > 0 And tbD_REFER.Text.Trim.Length > 0 Then
                Dim D_PS As String = ""
                ' The message reports a payment date earlier than the date returned in D_PS. The
                ' comparison itself is made inside CHECK_D_PS, and an empty D_PS suppresses the
                ' warning.
                If CHECK_D_PS(D_PS) = False And D_PS.Trim.Length > 0 Then
                    DG = MsgBox("Дата платежа: " + tbD_REFER.Text + _
                      vbCrLf + _
                      "меньше даты подписания Паспорта сделки: " + Format(CDate(D_PS.Trim), "dd.MM.yyyy") + "." + vbCrLf + vbCrLf + _
                      "Продолжить выполнение операции?" + vbCrLf, MsgBoxStyle.OKCancel + MsgBoxStyle.Question, _
                      "Предупреждающее сообщение")
                    If DG <> 1 Then
                        tabOPLATA_D.SelectedTab = tabOPLATA
                        tbD_REFER.Focus()
                        Exit Function
                    End If
                End If
            End If
        End If

        If VK.CheckParamForControl(Mode, blnTunerOplataDViewMsgCHECK_DIR_and_KODOP) = True Then
            If cmbPS.Text.Length > 0 And cmbDIRECTION.Text.Trim.Length > 0 And cmbKODOP.Text.Trim.Length > 0 Then
                ' The passport text and the trimmed direction and code are passed as they appear
                ' in the combos. A False result only raises a warning, which the user may accept.
                If CHECK_DIR_AND_KODOP(cmbPS.Text, cmbDIRECTION.Text.Trim, cmbKODOP.Text.Trim) = False Then
                    DG = MsgBox("Недопустимое сочетание направления платежа и кода вида валютной операции." + vbCrLf + vbCrLf + _
                                "Продолжить выполнение операции?" + vbCrLf, _
                                MsgBoxStyle.OKCancel + MsgBoxStyle.Question, "Предупреждающее сообщение")
                    If DG <> 1 Then
                        tabOPLATA_D.SelectedTab = tabOPLATA
                        cmbDIRECTION.Focus()
                        Exit Function
                    End If
                End If
            End If
        End If


        If VK.CheckParamForControl(Mode, blnTunerOplataDViewMsgCHECK_TYPE_SCHET) = True Then
            If cmbNumSchet.Text.Trim.Length > 0 Then
                ' Runs only when an account number is chosen. No arguments are passed, so
                ' CHECK_TYPE_SCHET reads the form state on its own.
                If CHECK_TYPE_SCHET() = False Then
                    DG = MsgBox("Отсутствует вид счёта." + vbCrLf + _
                                "Продолжить выполнение операции?" + vbCrLf, _
                                MsgBoxStyle.OKCancel + MsgBoxStyle.Question, "Предупреждающее сообщение")
                    If DG <> 1 Then
                        tabOPLATA_D.SelectedTab = tabOPLATA
                        cmbNumSchet.Focus()
                        Exit Function
                    End If
                End If
            End If
        End If

        If VK.CheckParamForControl(Mode, blnTunerOplataDViewMsgCHECK_SUMK_PS) = True Then
            ' Passport, contract currency, sum, direction and code must all be filled, since the
            ' helper and the message branches below read them. If any is empty, the sum check is
            ' skipped.
            If cmbPS.Text.Length > 0 And cmbVALK.Text.Trim.Length > 0 And _
                tbSUMK.Text.Trim.Length > 0 And cmbDIRECTION.Text.Trim.Length > 0 And _
                cmbKODOP.Text.Trim.Length > 0 Then

                ' Kept trimmed because it is compared as text against five-character code strings
                ' below.
                Dim KodOp As String = cmbKODOP.Text.Trim

                ' These six strings are filled by CHECK_SUMK_PS through ByRef and are only shown
                ' in messages. They are never parsed here, so their format comes straight from
                ' that helper.
                Dim SumPS As String = ""
                Dim SumPlus As String = ""
                Dim SumMinus As String = ""
                Dim Minus_99010 As String = ""
                Dim PlusOu_99010 As String = ""
                Dim PlusIn_99010 As String = ""

                ' The passport kind decides which code list applies. Passports for which
                ' VK.IsNumberPSKontract returns True use the list on the next line; all others use
                ' the 4xxxx codes and the 99010 rule further down.
                If VK.IsNumberPSKontract(cmbPS.Text) = True Then
                    ' These are string comparisons, which follow numeric order for five-digit
                    ' codes. For example, "10025" lies between "10010" and "10030" and is checked.
                    ' "10035" is above "10030" and below "10040", so it falls outside every range
                    ' and skips the sum check.
                    If (KodOp >= "10010" And KodOp <= "10030") Or (KodOp >= "10040" And KodOp <= "10090") Or _
                        KodOp = "35010" Or KodOp = "35020" Or (KodOp >= "11030" And KodOp <= "11060") Or _
                        (KodOp >= "11010" And KodOp <= "11020") Or _
                        (KodOp >= "20010" And KodOp <= "20020") Or _
                        (KodOp >= "20030" And KodOp <= "20070") Or _
                        (KodOp >= "21020" And KodOp <= "21030") Or KodOp = "21010" Or KodOp = "21040" Then

                        ' Unlike the other helpers, CHECK_SUMK_PS also receives Mode, so its
                        ' result can differ between adding and editing.
                        If CHECK_SUMK_PS(Mode, SumPS, SumPlus, SumMinus, Minus_99010, PlusOu_99010, PlusIn_99010) = False Then
                            ' When the check fails and the contract sum is empty, the function
                            ' ends here with no message from this code and only moves focus to the
                            ' contract currency. A non-empty sum leads to the over-limit warning
                            ' instead.
                            If SumPS.Trim.Length = 0 Then
                                tabOPLATA_D.SelectedTab = tabOPLATA
                                cmbVALK.Focus()
                                Exit Function
                            Else
                                ' Shows only the contract total and the previous credited and
                                ' debited totals. The three 99010 values filled by the helper are
                                ' not used in this branch.
                                DG = MsgBox("Общая сумма платежей, с учётом данного платежа, " + vbCrLf + _
                                            "превышает сумму контракта по Паспорту сделки." + vbCrLf + _
                                            "Cумма контракта по Паспорту сделки: " + SumPS + vbCrLf + _
                                            "Общая сумма предыдущих зачисленных платежей             : " + SumPlus + vbCrLf + _
                                            "Общая сумма предыдущих списанных платежей               : " + SumMinus + vbCrLf + _
                                            vbCrLf + _
                                            "Продолжить выполнение операции?" + vbCrLf, _
                                            MsgBoxStyle.OKCancel + MsgBoxStyle.Question, "Предупреждающее сообщение")
                                If DG <> 1 Then
                                    tabOPLATA_D.SelectedTab = tabOPLATA
                                    tbSUMK.Focus()
                                    Exit Function
                                End If
                            End If
                        End If
                    End If
                Else    ' PS is a NON_kontract

                    ' Becomes True when the first character of cmbTYPE_99010 is "1". Substring(0,
                    ' 1) is safe because the next line first requires non-empty text. Code 99010
                    ' joins the sum check only when this flag is True.
                    Dim flag_99010_Kredit_or_Zaim As Boolean = False

                    ' When cmbTYPE_99010 is empty, nothing in this branch runs, whatever the
                    ' operation code, because the code test sits inside this If.
                    If cmbTYPE_99010.Text.Trim.Length > 0 Then
                        If cmbTYPE_99010.Text.Trim.Substring(0, 1) = "1" Then
                            flag_99010_Kredit_or_Zaim = True
                        End If

                        If KodOp = "40010" Or KodOp = "40020" Or KodOp = "41010" Or KodOp = "41020" Or _
                            KodOp = "42010" Or KodOp = "42020" Or KodOp = "43010" Or KodOp = "43020" Or _
                            (KodOp = "99010" And flag_99010_Kredit_or_Zaim = True) Then

                            ' Uses the same helper and the same out-parameters as the contract
                            ' branch; only the message built afterwards differs.
                            If CHECK_SUMK_PS(Mode, SumPS, SumPlus, SumMinus, _
                                             Minus_99010, PlusOu_99010, PlusIn_99010) = False Then
                                If SumPS.Trim.Length = 0 Then
                                    tabOPLATA_D.SelectedTab = tabOPLATA
                                    cmbVALK.Focus()
                                    Exit Function
                                Else
                                    ' Stays empty unless one of the cases below matches. An empty
                                    ' text means no warning, and the function carries on.
                                    Dim Msg_cntrl_40xxx_42xxx_43xxx As String = ""
                                    ' The character at index 19 of the passport text picks the
                                    ' message set, with "5" and "6" each having their own code
                                    ' cases. The text must be at least 20 characters long,
                                    ' otherwise Substring throws ArgumentOutOfRangeException.
                                    If cmbPS.Text.Substring(19, 1) = "5" Then ' --- grivna
                                        ' A code that passed the filter but has no case in the
                                        ' matching block leaves the message empty. For example,
                                        ' 41010 under "5" does this, so a failed check is then
                                        ' passed without a warning.
                                        Select Case KodOp
                                            Case "40010", "40020"
                                                Msg_cntrl_40xxx_42xxx_43xxx = _
                                                    "Контроль предоставления резидентами нерезидентам кредитов и займов:" + vbCrLf + vbCrLf + _
                                                    "Общая сумма расчётов и переводов резидента в пользу нерезидента" + vbCrLf + _
                                                    "по предоставлению кредитов и займов, с учётом данного платежа, " + vbCrLf + _
                                                    "превышает сумму договора по Паспорту сделки." + vbCrLf + vbCrLf + _
                                                    "Cумма договора по Паспорту сделки: " + SumPS + vbCrLf + _
                                                    "Cумма начальной задолженности: " + Minus_99010 + vbCrLf + _
                                                    "Cумма предыдущих расчётов и переводов резидента в пользу нерезидента: " + SumMinus + vbCrLf + _
                                                    "Сумма возвратов ошибочно списанных сумм в пользу нерезидента: " + PlusOu_99010 + vbCrLf + vbCrLf + _
                                                    "Продолжить выполнение операции?"
                                            Case "43010", "43020"
                                                Msg_cntrl_40xxx_42xxx_43xxx = _
                                                    "Контроль возврата нерезидентами резидентам кредитов и займов:" + vbCrLf + vbCrLf + _
                                                    "Общая сумма расчётов и переводов нерезидента в пользу резидента," + vbCrLf + _
                                                    "связанная с исполнением нерезидентами обязательств по привлеченным" + vbCrLf + _
                                                    "займам, с учётом данного платежа, превышает сумму договора по Паспорту сделки." + vbCrLf + vbCrLf + _
                                                    "Cумма договора по Паспорту сделки: " + SumPS + vbCrLf + _
                                                    "Cумма предыдущих расчётов и переводов нерезидента в пользу резидента: " + SumPlus + vbCrLf + _
                                                    "Сумма возвратов ошибочно зачисленных сумм в пользу резидента: " + PlusIn_99010 + vbCrLf + vbCrLf + _
                                                    "Продолжить выполнение операции?"
                                            Case "99010"
                                                ' For 99010 the first character of the direction
                                                ' picks the text. "1" gives the message on payments
                                                ' to the non-resident, which includes the initial
                                                ' debt. "2" gives the message on amounts received.
                                                ' Any other direction gives no message.
                                                If cmbDIRECTION.Text.Trim.Substring(0, 1) = "1" Then
                                                    Msg_cntrl_40xxx_42xxx_43xxx = _
                                                        "Контроль предоставления резидентами нерезидентам кредитов и займов:" + vbCrLf + vbCrLf + _
                                                        "Общая сумма расчётов и переводов резидента в пользу нерезидента" + vbCrLf + _
                                                        "по предоставлению кредитов и займов, с учётом данного платежа, " + vbCrLf + _
                                                        "превышает сумму договора по Паспорту сделки." + vbCrLf + vbCrLf + _
                                                        "Cумма договора по Паспорту сделки: " + SumPS + vbCrLf + _
                                                        "Cумма начальной задолженности: " + Minus_99010 + vbCrLf + _
                                                        "Cумма расчётов и переводов резидента в пользу нерезидента: " + SumMinus + vbCrLf + _
                                                        "Сумма предыдущих возвратов ошибочно списанных сумм в пользу нерезидента: " + PlusOu_99010 + vbCrLf + vbCrLf + _
                                                        "Продолжить выполнение операции?"
                                                End If
                                                If cmbDIRECTION.Text.Trim.Substring(0, 1) = "2" Then
                                                    Msg_cntrl_40xxx_42xxx_43xxx = _
                                                        "Контроль возврата нерезидентами резидентам кредитов и займов:" + vbCrLf + vbCrLf + _
                                                        "Общая сумма расчётов и переводов нерезидента в пользу резидента," + vbCrLf + _
                                                        "связанная с исполнением нерезидентами обязательств по привлеченным" + vbCrLf + _
                                                        "займам, с учётом данного платежа, превышает сумму договора по Паспорту сделки." + vbCrLf + vbCrLf + _
                                                        "Cумма договора по Паспорту сделки: " + SumPS + vbCrLf + _
                                                        "Cумма расчётов и переводов нерезидента в пользу резидента: " + SumPlus + vbCrLf + _
                                                        "Сумма предыдущих возвратов ошибочно зачисленных сумм в пользу резидента: " + PlusIn_99010 + vbCrLf + vbCrLf + _
                                                        "Продолжить выполнение операции?"
                                                End If
                                        End Select
                                    End If

                                    ' Mirrors the "5" block with the codes 41010/41020 and
                                    ' 42010/42020. For 99010 the mapping is reversed: direction
                                    ' "1" shows the repayment text, and "2" shows the text that
                                    ' includes the initial debt.
                                    If cmbPS.Text.Substring(19, 1) = "6" Then ' --- esmi
                                        Select Case KodOp
                                            Case "41010", "41020"
                                                Msg_cntrl_40xxx_42xxx_43xxx = _
                                                    "Контроль предоставления нерезидентами резидентам кредитов и займов:" + vbCrLf + vbCrLf + _
                                                    "Общая сумма расчётов и переводов нерезидента в пользу резидента" + vbCrLf + _
                                                    "по предоставлению кредитов и займов, с учётом данного платежа, " + vbCrLf + _
                                                    "превышает сумму договора по Паспорту сделки." + vbCrLf + vbCrLf + _
                                                    "Cумма договора по Паспорту сделки: " + SumPS + vbCrLf + _
                                                    "Cумма начальной задолженности: " + Minus_99010 + vbCrLf + _
                                                    "Cумма предыдущих расчётов и переводов нерезидента в пользу резидента: " + SumPlus + vbCrLf + _
                                                    "Сумма возвратов ошибочно зачисленных сумм в пользу резидента: " + PlusIn_99010 + vbCrLf + vbCrLf + _
                                                    "Продолжить выполнение операции?"
                                            Case "42010", "42020"
                                                Msg_cntrl_40xxx_42xxx_43xxx = _
                                                    "Контроль возврата резидентами нерезидентам кредитов и займов:" + vbCrLf + vbCrLf + _
                                                    "Общая сумма расчётов и переводов резидента в пользу нерезидента" + vbCrLf + _
                                                    "по погашению кредитов и займов, с учётом данного платежа," + vbCrLf + _
                                                    "превышает сумму договора по Паспорту сделки." + vbCrLf + vbCrLf + _
                                                    "Cумма договора по Паспорту сделки: " + SumPS + vbCrLf + _
                                                    "Cумма предыдущих расчётов и переводов резидента в пользу нерезидента: " + SumMinus + vbCrLf + _
                                                    "Сумма возвратов ошибочно списанных сумм в пользу нерезидента: " + PlusOu_99010 + vbCrLf + vbCrLf + _
                                                    "Продолжить выполнение операции?"
                                            Case "99010"
                                                If cmbDIRECTION.Text.Trim.Substring(0, 1) = "1" Then
                                                    Msg_cntrl_40xxx_42xxx_43xxx = _
                                                        "Контроль возврата резидентами нерезидентам кредитов и займов:" + vbCrLf + vbCrLf + _
                                                        "Общая сумма расчётов и переводов резидента в пользу нерезидента" + vbCrLf + _
                                                        "по погашению кредитов и займов, с учётом данного платежа," + vbCrLf + _
                                                        "превышает сумму договора по Паспорту сделки." + vbCrLf + vbCrLf + _
                                                        "Cумма договора по Паспорту сделки: " + SumPS + vbCrLf + _
                                                        "Cумма расчётов и переводов резидента в пользу нерезидента: " + SumMinus + vbCrLf + _
                                                        "Сумма предыдущих возвратов ошибочно списанных сумм в пользу нерезидента: " + PlusOu_99010 + vbCrLf + vbCrLf + _
                                                        "Продолжить выполнение операции?"
                                                End If
                                                If cmbDIRECTION.Text.Trim.Substring(0, 1) = "2" Then
                                                    Msg_cntrl_40xxx_42xxx_43xxx = _
                                                        "Контроль предоставления нерезидентами резидентам кредитов и займов:" + vbCrLf + vbCrLf + _
                                                        "Общая сумма расчётов и переводов нерезидента в пользу резидента" + vbCrLf + _
                                                        "по предоставлению кредитов и займов, с учётом данного платежа, " + vbCrLf + _
                                                        "превышает сумму договора по Паспорту сделки." + vbCrLf + vbCrLf + _
                                                        "Cумма договора по Паспорту сделки: " + SumPS + vbCrLf + _
                                                        "Cумма начальной задолженности: " + Minus_99010 + vbCrLf + _
                                                        "Cумма расчётов и переводов нерезидента в пользу резидента: " + SumPlus + vbCrLf + _
                                                        "Сумма предыдущих возвратов ошибочно зачисленных сумм в пользу резидента: " + PlusIn_99010 + vbCrLf + vbCrLf + _
                                                        "Продолжить выполнение операции?"
                                                End If
                                        End Select
                                    End If

                                    ' Trim also rejects a text made only of spaces. With no text,
                                    ' a failed sum check still lets the function reach True.
                                    If Msg_cntrl_40xxx_42xxx_43xxx.Trim.Length > 0 Then
                                        DG = MsgBox(Msg_cntrl_40xxx_42xxx_43xxx, _
                                            MsgBoxStyle.OKCancel + MsgBoxStyle.Question, _
                                            "Предупреждающее сообщение")
                                        If DG <> 1 Then
                                            tabOPLATA_D.SelectedTab = tabOPLATA
                                            tbSUMK.Focus()
                                            Exit Function
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If

                End If
            End If
        End If

        ' Reached only when no warning was cancelled, which includes the case where every check is
        ' disabled for this Mode.
        CheckControlMsg = True

    End Function

    '*****************************************************************************************
    '*
    '*   Выполнение контрола на совпадение реквизитов (процедура - U_OPLATA_CHECK_DOUBLE)
    '*
    '*****************************************************************************************
    Private Function CheckControlDouble(ByVal Mode As String) As Boolean

        '--- процедура проверяет по совпадению все реквизиты - если хотя бы одно не совпадает
        '--- то не будет работать процедура
        '--- сделаем, чтобы эта процедура проверяла совпадение тогда, когда нужно ПРОВЕРЯТЬ
        '--- т.е. ... шляются клиенты......................

        Dim tmpSQLAdapter As SqlDataAdapter
        ' Returns False only when the procedure reports a duplicate (RC = 100) and the user
        ' cancels. The result starts True, so RC 0, any other RC, or a caught exception all leave
        ' True. Each field enabled for Mode is sent as a parameter and also listed in strMsg for
        ' the warning. An enabled field left empty is sent as DBNull, and fields that are not
        ' enabled keep the DBNull default set below.
        Dim tmpDataSet As DataSet
        Dim Return_Value, Res As Integer
        Dim strMsg As String
        Dim D_REFER, PS_ID, DIRECTION, KODOP, ID_Str As Object
        Dim SUMP, VALP, VALK, SUMK, VID_USLUG As Object
        '--- задаем значения по умолчанию = NULL
        PS_ID = DBNull.Value : DIRECTION = DBNull.Value : KODOP = DBNull.Value
        SUMP = DBNull.Value : VALP = DBNull.Value : VALK = DBNull.Value : SUMK = DBNull.Value
        D_REFER = DBNull.Value : VID_USLUG = DBNull.Value
        tmpDataSet = New DataSet

        ' Flag_Undef records whether at least one field is enabled. Without one, the stored
        ' procedure is not called at all.
        strMsg = "" : Dim Flag_Undef As Boolean = False : CheckControlDouble = True

        If VK.CheckParamForControl(Mode, blnTunerOplataDDoublePS) = True Then
            Flag_Undef = True
            If cmbPS.Text.Length > 0 Then
                ' PS_ID is read by the combo's selected index, so the combo's items must stay in
                ' step with DS_PS.Tables(0). This line runs before the Try, so a failed lookup
                ' reaches the caller.
                PS_ID = DS_PS.Tables(0).Rows(cmbPS.SelectedIndex).Item("PS_ID")
                strMsg += "Паспорт сделки: " + cmbPS.Text + vbNewLine
            Else
                PS_ID = ""  '--- Чтобы сравнивать со значением NULL !!
                strMsg += "Паспорт сделки: не указан"
            End If
        End If

        If VK.CheckParamForControl(Mode, blnTunerOplataDDoubleDIRECTION) = True Then
            Flag_Undef = True
            If cmbDIRECTION.Text.Trim.Length > 0 Then
                ' Only the first character of the trimmed direction text is sent, so two
                ' directions starting with the same character compare as equal.
                DIRECTION = cmbDIRECTION.Text.Trim.Substring(0, 1)
                strMsg += "Направление платежа: " + cmbDIRECTION.Text.Trim + vbNewLine
            Else
                DIRECTION = DBNull.Value
            End If
        End If

        If VK.CheckParamForControl(Mode, blnTunerOplataDDoubleKODOP) = True Then
            Flag_Undef = True
            If cmbKODOP.Text.Trim.Length > 0 Then
                KODOP = cmbKODOP.Text.Trim
                strMsg += "Код вида валютной операции: " + cmbKODOP.Text.Trim + vbNewLine
            Else
                KODOP = DBNull.Value
            End If
        End If

        If VK.CheckParamForControl(Mode, blnTunerOplataDDoubleVALP) = True Then
            Flag_Undef = True
            If cmbVALP.Text.Trim.Length > 0 Then
                VALP = cmbVALP.Text.Trim
                strMsg += "Валюта платежа: " + cmbVALP.Text.Trim + vbNewLine
            Else
                VALP = DBNull.Value
            End If
        End If

        If VK.CheckParamForControl(Mode, blnTunerOplataDDoubleSUMP) = True Then
            Flag_Undef = True
            If tbSUMP.Text.Trim.Length > 0 Then
                ' The sum passes through Common.FormatSumForSQL and is parsed with the invariant
                ' culture and NumberStyles.Number, so the decimal separator does not depend on the
                ' user's locale. Text that still cannot be parsed throws FormatException here,
                ' before the Try, to the caller.
                SUMP = Decimal.Parse(Common.FormatSumForSQL(tbSUMP.Text.Trim), NumberStyles.Number, CultureInfo.InvariantCulture)
                strMsg += "Сумма платежа: " + tbSUMP.Text.Trim + vbNewLine
            Else
                SUMP = DBNull.Value
            End If
        End If

        If VK.CheckParamForControl(Mode, blnTunerOplataDDoubleVALK) = True Then
            Flag_Undef = True
            If cmbVALK.Text.Trim.Length > 0 Then
                VALK = cmbVALK.Text.Trim
                strMsg += "Валюта цены контракта: " + cmbVALK.Text.Trim + vbNewLine
            Else
                VALK = DBNull.Value
            End If
        End If

        If VK.CheckParamForControl(Mode, blnTunerOplataDDoubleSUMK) = True Then
            Flag_Undef = True
            If tbSUMK.Text.Trim.Length > 0 Then
                ' Parsed the same way as the payment sum, with the same exception if the text is
                ' not a number.
                SUMK = Decimal.Parse(Common.FormatSumForSQL(tbSUMK.Text.Trim), NumberStyles.Number, CultureInfo.InvariantCulture)
                strMsg += "Сумма в валюте цены контракта: " + tbSUMK.Text.Trim + vbNewLine
            Else
                SUMK = DBNull.Value
            End If
        End If

        If VK.CheckParamForControl(Mode, blnTunerOplataDDoubleD_REFER) = True Then
            Flag_Undef = True
            If tbD_REFER.Text.Trim.Length > 0 Then
                ' CDate uses the current culture, and a date it cannot read throws here, outside
                ' the Try.
                D_REFER = CDate(tbD_REFER.Text.Trim)
                strMsg += "Дата платежа: " + tbD_REFER.Text.Trim + vbNewLine
            Else
                D_REFER = DBNull.Value
            End If
        End If

        If VK.CheckParamForControl(Mode, blnTunerOplataDDoubleVID_USLUG) = True Then
            Flag_Undef = True
            If cmbVID_USLUG.Text.Trim.Length > 0 Then
                VID_USLUG = cmbVID_USLUG.Text.Trim
                strMsg += "Код услуг: " + cmbVID_USLUG.Text.Trim + vbNewLine
            Else
                VID_USLUG = ""    '--- Чтобы сравнивать со значением NULL !!
                strMsg += "Код услуг: не указан"
            End If
        End If

        ' ID_Str sends NULL when Mode is "ADD" and sends ID_Saved for every other Mode.
        If Mode = "ADD" Then    '--- при добавлении
            ID_Str = DBNull.Value
        Else                    '--- при исправлении
            ID_Str = ID_Saved
        End If

        If Flag_Undef = True Then     '--- Если есть, по чем проверять !
            Try

                ' The procedure's arguments are bound by name to SqlParameter objects of the same
                ' name, so form values never become part of the SQL text. @RC is passed as the
                ' literal 0, and the outcome is read from the RC column of the returned row.
                tmpSQLAdapter = New SqlDataAdapter("EXECUTE U_OPLATA_CHECK_DOUBLE " + _
                                         " @RESIDENT_ID  = @RESIDENT_ID, " + _
                                         " @OPL_ID       = @OPL_ID, " + _
                                         " @PS_ID        = @PS_ID, " + _
                                         " @VALP         = @VALP, " + _
                                         " @SUMP         = @SUMP, " + _
                                         "@VALK         = @VALK, " + _
                                         " @SUMK         = @SUMK, " + _
                                         "@DIRECTION    = @DIRECTION, " + _
                                         " @D_REFER      = @D_REFER, " + _
                                         " @KODOP        = @KODOP, " + _
                                         " @VID_USLUG    = @VID_USLUG, " + _
                                         " @RC           = 0", gConString)
                ' Each SqlParameter takes its type from the value it is given, and a DBNull.Value
                ' makes that argument NULL.
                tmpSQLAdapter.SelectCommand.Parameters.Add(New SqlParameter("@RESIDENT_ID", RESIDENT_ID_Saved))
                tmpSQLAdapter.SelectCommand.Parameters.Add(New SqlParameter("@OPL_ID", ID_Str))
                tmpSQLAdapter.SelectCommand.Parameters.Add(New SqlParameter("@PS_ID", PS_ID))
                tmpSQLAdapter.SelectCommand.Parameters.Add(New SqlParameter("@VALP", VALP))
                tmpSQLAdapter.SelectCommand.Parameters.Add(New SqlParameter("@SUMP", SUMP))
                tmpSQLAdapter.SelectCommand.Parameters.Add(New SqlParameter("@VALK", VALK))
                tmpSQLAdapter.SelectCommand.Parameters.Add(New SqlParameter("@SUMK", SUMK))
                tmpSQLAdapter.SelectCommand.Parameters.Add(New SqlParameter("@DIRECTION", DIRECTION))
                tmpSQLAdapter.SelectCommand.Parameters.Add(New SqlParameter("@D_REFER", D_REFER))
                tmpSQLAdapter.SelectCommand.Parameters.Add(New SqlParameter("@KODOP", KODOP))
                tmpSQLAdapter.SelectCommand.Parameters.Add(New SqlParameter("@VID_USLUG", VID_USLUG))

                ' Fill opens the connection when it is closed. A result with no table or no row
                ' makes the next line throw, and the Catch reports that.
                tmpSQLAdapter.Fill(tmpDataSet)
                Return_Value = tmpDataSet.Tables(0).Rows(0).Item("RC")

                ' RC 100 means a match was found: OK keeps True and Cancel returns False. RC 0
                ' sets True explicitly, and any other code falls through with the initial True.
                Select Case Return_Value
                    Case 100    '--- кто-то добавил или только что на него наткнулись
                        Res = MsgBox("Выявлено дублирование информации по реквизитам: " + vbNewLine + _
                                strMsg + vbNewLine + _
                                "Продолжить выполнение операции?" + vbNewLine, _
                                MsgBoxStyle.OKCancel + MsgBoxStyle.Question, "Предупреждающее сообщение")
                        If Res = 1 Then
                        Else
                            CheckControlDouble = False      '--- НЕ сохраняем
                            Exit Function
                        End If

                    Case 0: CheckControlDouble = True
                End Select

            Catch tmpException As Exception
                ' After an error the user sees only this message, and the function still returns
                ' its initial True.
                Common.MsgError("Ошибка при выполнении процедуры U_OPLATA_CHECK_DOUBLE." + vbNewLine + _
                            tmpException.Message.ToString, Me.Text)
            Finally
                ' Closing in Finally leaves the shared connection closed on every path, including
                ' the early Exit Function in the Cancel branch.
                gConString.Close()
            End Try
        End If

    End Function

#End Region

#Region " Check in DBase / Other задвоена в FrmOplataKmess "

    ''' <summary>
    ''' Runs U_CHECK_D_END for the selected passport and the payment date in tbD_REFER, and returns
    ''' the stored date through D_END, or "" when it is NULL. RC 0 gives True and 100 gives False.
    ''' RC 10 shows a not-found message and gives False. An exception shows an error and gives
    ''' False, with D_END still as the caller passed it.
    ''' </summary>
    Private Function CHECK_D_END_PS(ByRef D_END As String) As Boolean
        Dim tmpSQLAdapter As SqlDataAdapter
        Dim tmpDataSet As New DataSet
        Dim Return_Value As Integer
        Dim PS_ID As Integer

        ' Because the result starts False, an RC other than 0, 10 or 100 also yields False.
        CHECK_D_END_PS = False
        Try
            ' The PS_ID value is converted to Integer and is taken by the combo's selected index,
            ' just as in CheckControlDouble.
            PS_ID = DS_PS.Tables(0).Rows(cmbPS.SelectedIndex).Item("PS_ID")
            ' @D_END is passed as NULL, and the date is read back from the D_END column of the
            ' result row rather than from an output parameter.
            tmpSQLAdapter = New SqlDataAdapter("EXECUTE U_CHECK_D_END " + _
                                                " @RESIDENT_ID  = @RESIDENT_ID, " + _
                                                " @PS_ID        = @PS_ID, " + _
                                                " @D_OPER       = @D_OPER, " + _
                                                " @D_END        = NULL ," + _
                                                " @RC           = 0", gConString)
            tmpSQLAdapter.SelectCommand.Parameters.Add(New SqlParameter("@RESIDENT_ID", RESIDENT_ID_Saved))
            tmpSQLAdapter.SelectCommand.Parameters.Add(New SqlParameter("@PS_ID", PS_ID))
            ' CDate uses the current culture. A bad or empty date throws, and the Catch turns that
            ' into an error message and a False result.
            tmpSQLAdapter.SelectCommand.Parameters.Add(New SqlParameter("@D_OPER", CDate(tbD_REFER.Text.Trim)))

            tmpSQLAdapter.Fill(tmpDataSet)

            ' The date is read before RC, so D_END is filled even when RC is 100. That is what
            ' lets CheckControlMsg show the date in its warning.
            If IsDBNull(tmpDataSet.Tables(0).Rows(0).Item("D_END")) = True Then
                D_END = ""
            Else
                D_END = tmpDataSet.Tables(0).Rows(0).Item("D_END").ToString
            End If

            Return_Value = tmpDataSet.Tables(0).Rows(0).Item("RC")

            Select Case Return_Value
                Case 10 : Common.MsgError("Паспорт сделки не найден в базе данных.", Me.Text)
                    CHECK_D_END_PS = False
                Case 100 : CHECK_D_END_PS = False
                Case 0 : CHECK_D_END_PS = True
            End Select

        Catch tmpException As Exception
            Common.MsgError("Ошибка при выполнении процедуры U_CHECK_D_END." + vbNewLine + _
                        tmpException.Message.ToString, Me.Text)
        Finally
            ' Closes gConString after Fill, whether or not the query succeeded.
            gConString.Close()
        End Try
    End Function
    ''' <summary>
    ''' Follows the same flow as CHECK_D_END_PS, but runs U_CHECK_D_CLOSE and reads the D_CLOSE
    ''' column. Its result and date drive the close-date warning in CheckControlMsg.
    ''' </summary>
    Private Function CHECK_D_CLOSE_PS(ByRef D_CLOSE As String) As Boolean
        Dim tmpSQLAdapter As SqlDataAdapter
        Dim tmpDataSet As New DataSet
        Dim Return_Value As Integer
        Dim PS_ID As Integer

        CHECK_D_CLOSE_PS = False
        Try
            PS_ID = DS_PS.Tables(0).Rows(cmbPS.SelectedIndex).Item("PS_ID")
            tmpSQLAdapter = New SqlDataAdapter("EXECUTE U_CHECK_D_CLOSE " + _
                                                " @RESIDENT_ID  = @RESIDENT_ID, " + _
                                                " @PS_ID        = @PS_ID, " + _
                                                " @D_OPER       = @D_OPER, " + _
                                                " @D_CLOSE      = NULL ," + _
                                                " @RC           = 0", gConString)
            tmpSQLAdapter.SelectCommand.Parameters.Add(New SqlParameter("@RESIDENT_ID", RESIDENT_ID_Saved))
            tmpSQLAdapter.SelectCommand.Parameters.Add(New SqlParameter("@PS_ID", PS_ID))
            tmpSQLAdapter.SelectCommand.Parameters.Add(New SqlParameter("@D_OPER", CDate(tbD_REFER.Text.Trim)))

            tmpSQLAdapter.Fill(tmpDataSet)

            ' A NULL close date becomes "", which makes CheckControlMsg skip its warning even when
            ' this function returns False.
            If IsDBNull(tmpDataSet.Tables(0).Rows(0).Item("D_CLOSE")) = True Then
                D_CLOSE = ""
            Else
                D_CLOSE = tmpDataSet.Tables(0).Rows(0).Item("D_CLOSE").ToString
            End If

            Return_Value = tmpDataSet.Tables(0).Rows(0).Item("RC")

            ' RC 0, 10 and 100 map to results exactly as in CHECK_D_END_PS, and any other code
            ' keeps False.
            Select Case Return_Value
                Case 10 : Common.MsgError("Паспорт сделки не найден в базе данных.", Me.Text)
                    CHECK_D_CLOSE_PS = False
                Case 100 : CHECK_D_CLOSE_PS = False
                Case 0 : CHECK_D_CLOSE_PS = True
            End Select

        Catch tmpException As Exception
            Common.MsgError("Ошибка при выполнении процедуры U_CHECK_D_CLOSE." + vbNewLine + _
                        tmpException.Message.ToString, Me.Text)
        Finally
            ' Leaves the shared connection closed for the next helper call, on success or error.
            gConString.Close()
        End Try
    End Function

#End Region

End Class
End Namespace
