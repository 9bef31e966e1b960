' Validates the entries on the PS credit form. Check returns True only when every rule passes.
' Otherwise it stops at the first rule that fails: it beeps, shows a warning that names the
' problem, switches TabPS_Credit to the page holding the field and puts focus there. The rules run
' in a fixed order: re-registration data, bank, the parts and signing date of the PS number,
' contract, sums, closure, debt, signatures, and a changed currency. Date rules compare values
' passed through Common.FormatDateForEqual, with today formatted as dd.MM.yyyy so it goes through
' the same conversion. Apart from upper-casing tbN_PS, the only data it changes is the tab and
' focus, and its last step may ask the user to confirm a new currency code.
Option Strict Off
Option Explicit On 
Imports VELVATIX.ClVars
Namespace VELVATIX
Partial Public Class FrmPS_Credit_138I
    Inherits System.Windows.Forms.Form

    Private Function Check() As Boolean

        ' False is the default result, so every Exit Function below returns False and only the
        ' assignment at the end returns True.
        Check = False
        ' Receives the text that VK.Check_Format_PS leaves for display when a PS number fails its
        ' format check.
        Dim msg As String
        Dim bFormatOK As Boolean

        If PRIZ_PEREOF_FROM_117_TO_138 = True Then

            ' With no row selected in gridPS_MOD, any text in the three re-registration boxes is
            ' rejected. VB's And/Or evaluate every operand, which is harmless here because all of
            ' them are plain property reads.
            If Me.gridPS_MOD.CurrentRowIndex < 0 And (tbN_PS_MOD.Text.Trim.Length > 0 Or tbD_PS_MOD.Text.Trim.Length > 0 Or tbD_PRED_PEREOF.Text.Trim.Length > 0) Then
                ' MsgBox style 48 + 0 means an exclamation icon with only an OK button; the same
                ' beep, warning, tab switch and focus pattern repeats for every rule below.
                Beep()
                MsgBox("Заполните сведения о пероформлении ПС.", 48 + 0, Me.Text)
                ' The tab is selected before Focus so that the target control sits on the visible
                ' page, because Focus does nothing for a control on a hidden tab page.
                Me.TabPS_Credit.SelectedTab = Me.TabPS_MOD
                Me.tbN_PS_MOD.Focus()
                Exit Function
            End If

        End If

        ' The bank combo text is tested without Trim, so text made only of spaces passes this
        ' rule.
        If cmbBanks.Text.Length = 0 Then
            Beep()
            MsgBox("Отсутствует Уполномоченный Банк.", 48 + 0, Me.Text)
            Me.cmbBanks.Focus()
            Exit Function
        End If

        'PS_Credit
        If Me.ChbPriz_Project.Checked = False Then

            'проверка Номера ПС
            tbN_PS.Text = tbN_PS.Text.ToUpper
            ' The five number parts are joined with "/" and checked as one string. The number box
            ' was upper-cased just before this, so both the format check and whatever the form
            ' keeps see capital letters.
            bFormatOK = VK.Check_Format_PS(tbN_PS.Text.Trim & "/" & tbRegN1.Text.Trim & "/" & tbRegN2.Text.Trim & "/" & tbKodContract.Text.Trim & "/" & tbRezerv.Text.Trim, msg)
            If Not bFormatOK Then
                Beep()
                MsgBox(msg, 48 + 0, Me.Text)
                Me.TabPS_Credit.SelectedTab = Me.TabResidentRekvizit
                Me.tbN_PS.Focus()
                Exit Function
            End If

            '9.07.2007 - по ПС, оформленным с 01.11.2006, вводится Дата подписания ПС.
            If Me.tbN_PS.Text.Trim.Substring(0, 4) >= "0611" Then

                'проверка вводимых данных Даты подписания ПС
                If Me.tbD_PS.Text.Trim.Length = 0 Then
                    ' This block runs when the first four characters of the number compare, as
                    ' strings, at or above "0611". For example "0703" >= "0611" is True, so a
                    ' signing date is required, while "0512" falls to the Else branch, where the
                    ' date must stay empty.
                    Beep()
                    MsgBox("Отсутствует дата подписания ПС.", 48 + 0, Me.Text)
                    Me.tbD_PS.Focus()
                    Exit Function
                End If
                ' Both sides go through the same Common.FormatDateForEqual conversion, so this
                ' compares converted values, not raw dd.MM.yyyy text.
                If Common.FormatDateForEqual(Me.tbD_PS.Text.Trim) < Common.FormatDateForEqual("01.11.2006") Then
                    Beep()
                    MsgBox("Дата подписания ПС должна быть не ранее 01 ноября 2006 г.", 48 + 0, Me.Text)
                    Me.tbD_PS.Focus()
                    Exit Function
                End If
                ' Today is formatted as dd.MM.yyyy so that it is converted exactly as the typed
                ' date is.
                If Common.FormatDateForEqual(Me.tbD_PS.Text.Trim) > Common.FormatDateForEqual(Format(Date.Now, "dd.MM.yyyy")) Then
                    Beep()
                    MsgBox("Дата подписания ПС должна быть не позже текущей даты.", 48 + 0, Me.Text)
                    Me.tbD_PS.Focus()
                    Exit Function
                End If

                'проверка соответствия Даты подписания в номере ПС                
                If Me.tbD_PS.Text.Trim.Substring(3, 2) <> Me.tbN_PS.Text.Trim.Substring(2, 2) Or Me.tbD_PS.Text.Trim.Substring(8, 2) <> Me.tbN_PS.Text.Trim.Substring(0, 2) Then
                    ' The rule uses fixed positions in a dd.MM.yyyy date: Substring(3,2) is the
                    ' month and Substring(8,2) is the last two digits of the year. These must
                    ' match number characters 2-3 and 0-1. For example, date 15.03.2007 gives "03"
                    ' and "07", so the number must begin "0703".
                    Beep()
                    MsgBox("Дата подписания ПС должна соответствовать дате в номере ПС.", 48 + 0, Me.Text)
                    Me.tbD_PS.Focus()
                    Exit Function
                End If
            Else
                ' For numbers whose prefix is below "0611", any signing date is rejected instead
                ' of being ignored.
                If Me.tbD_PS.Text.Trim.Length > 0 Then
                    Beep()
                    MsgBox("По ПС, оформленным до 01.11.2006, дата подписания ПС не заполняется.", 48 + 0, Me.Text)
                    Me.tbD_PS.Focus()
                    Exit Function
                End If
            End If

        End If

        ' Unlike the format check above, these part checks run even when ChbPriz_Project is
        ' checked. A blank second part and a wrong length get separate messages, and after
        ' trimming the length must be exactly 4.
        If Me.tbRegN1.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует 2-ая часть Номера ПС.", 48 + 0, Me.Text)
            Me.tbRegN1.Focus()
            Exit Function
        ElseIf Me.tbRegN1.Text.Trim.Length <> 4 Then
            Beep()
            MsgBox("Ошибка во 2-ой части Номера ПС.", 48 + 0, Me.Text)
            Me.tbRegN1.Focus()
            Exit Function
        End If

        ' The third part follows the same rule: it must be present and exactly 4 characters after
        ' trimming.
        If Me.tbRegN2.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует 3-я часть Номера ПС.", 48 + 0, Me.Text)
            Me.tbRegN2.Focus()
            Exit Function
        ElseIf Me.tbRegN2.Text.Trim.Length <> 4 Then
            Beep()
            MsgBox("Ошибка в 3-ей части Номера ПС.", 48 + 0, Me.Text)
            Me.tbRegN2.Focus()
            Exit Function
        End If

        ' The fifth part must be exactly one of the single characters "0" to "3" after trimming,
        ' so "4", "01" or "00" are all rejected.
        If Me.tbRezerv.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует 5-ая часть Номера ПС.", 48 + 0, Me.Text)
            Me.tbRezerv.Focus()
            Exit Function
        ElseIf Me.tbRezerv.Text.Trim <> "0" And Me.tbRezerv.Text.Trim <> "1" And Me.tbRezerv.Text.Trim <> "2" And Me.tbRezerv.Text.Trim <> "3" Then
            Beep()
            MsgBox("Ошибка в 5-ой части Номера ПС. Допустимые значения 0, 1, 2 или 3", 48 + 0, Me.Text)
            Me.tbRezerv.Focus()
            Exit Function
        End If

        ' Every remaining rule, including the only path that returns True, sits inside this
        ' condition. When CheckResidentRekv yields False, Check returns False without showing any
        ' message of its own.
        If Me.CheckResidentRekv Then

            If Len(Trim(Me.cmbListInPartner.Text)) = 0 Then
                Beep()
                MsgBox("Отсутствует Иностранный Контрагент.", 48 + 0, Me.Text)
                Me.TabPS_Credit.SelectedTab = Me.TabIn_PartnerRekvizit
                Me.cmbListInPartner.Focus()
                Exit Function
            End If

            ' A zero in either saved contract key counts as no contract chosen. Focus goes to the
            ' search button, not to a text box, because the contract is picked through that
            ' button.
            If Me.DOG_ID_Saved = 0 Or Me.DOG_NPP_Saved = 0 Then
                Beep()
                MsgBox("Не выбран Контракт.", 48 + 0, Me.Text)
                Me.TabPS_Credit.SelectedTab = Me.TabContractRekvizit
                Me.btnFindDOGOVOR.Focus()
                Exit Function
            End If

            If Len(Trim(Me.tbN_KONTR.Text)) = 0 Then
                Beep()
                MsgBox("Отсутствует номер кредитного договора.", 48 + 0, Me.Text)
                Me.TabPS_Credit.SelectedTab = Me.TabContractRekvizit
                Me.tbN_KONTR.Focus()
                Exit Function
            End If

            ' Only emptiness is tested here, although the message speaks of an incorrect date
            ' value.
            If Len(Me.tbD_KONTR.Text.Trim) = 0 Then
                Beep()
                MsgBox("Некорректное значение даты.", 48 + 0, Me.Text)
                Me.TabPS_Credit.SelectedTab = Me.TabContractRekvizit
                Me.tbD_KONTR.Focus()
                Exit Function
            End If

            ' A contract date later than today is rejected; today itself is allowed.
            If Common.FormatDateForEqual(Me.tbD_KONTR.Text.Trim) > Common.FormatDateForEqual(Format(Date.Now, "dd.MM.yyyy")) Then
                Beep()
                MsgBox("Дата Контракта должна быть не больше текущей даты.", 48 + 0, Me.Text)
                Me.TabPS_Credit.SelectedTab = Me.TabContractRekvizit
                Me.tbD_KONTR.Focus()
                Exit Function
            End If

            If Me.cmbKVALK.Text.Trim.Length = 0 Then
                Beep()
                MsgBox("Отсутствует код валюты цены.", 48 + 0, Me.Text)
                Me.TabPS_Credit.SelectedTab = Me.TabContractRekvizit
                Me.cmbKVALK.Focus()
                Exit Function
            End If

            ' An empty currency name is taken to mean the code was not found in the reference
            ' list. Focus goes back to the code combo, not to the name box.
            If Me.tbNameValw.Text.Trim.Length = 0 Then
                Beep()
                MsgBox("Код валюты отсутствует в справочнике.", 48 + 0, Me.Text)
                Me.TabPS_Credit.SelectedTab = Me.TabContractRekvizit
                Me.cmbKVALK.Focus()
                Exit Function
            End If

            ' Only presence is required. As the message says, 0 is an accepted value when the sum
            ' cannot be determined, and no numeric test is made here.
            If tbSUMK.Text.Trim.Length = 0 Then
                Beep()
                MsgBox("Отсутствует сумма кредитного договора. При невозможности определения суммы кредитного договора, проставляется 0.", 48 + 0, Me.Text)
                Me.TabPS_Credit.SelectedTab = Me.TabContractRekvizit
                Me.tbSUMK.Focus()
                Exit Function
            End If

            If Me.tbD_END.Text.Trim.Length = 0 Then
                Beep()
                MsgBox("Отсутствует Дата завершения исполнения обязательств по кредитному договору.", 48 + 0, Me.Text)
                Me.TabPS_Credit.SelectedTab = Me.TabContractRekvizit
                Me.tbD_END.Focus()
                Exit Function
            End If

            ' This optional sum must convert with CDbl and be greater than zero. "0" and "-5"
            ' reach the message through the If, text that will not convert reaches it through the
            ' Catch, and the Catch path shows the same message without a beep.
            If Me.tbR3_G7.Text.Trim.Length <> 0 Then
                Try
                    If CDbl(Me.tbR3_G7.Text) <= 0 Then
                        Beep()
                        MsgBox("Некорректное значение суммы.", 48 + 0, Me.Text)
                        Me.TabPS_Credit.SelectedTab = Me.TabContractRekvizit
                        Me.tbR3_G7.Focus()
                        Exit Function
                    End If
                Catch ex As Exception
                    MsgBox("Некорректное значение суммы.", 48 + 0, Me.Text)
                    Me.TabPS_Credit.SelectedTab = Me.TabContractRekvizit
                    Me.tbR3_G7.Focus()
                    Exit Function
                End Try
            End If
            ' The same optional-positive-sum rule applies to the second sum on the contract page.
            If Me.tbF2_R3_G8.Text.Trim.Length <> 0 Then
                Try
                    If CDbl(Me.tbF2_R3_G8.Text) <= 0 Then
                        Beep()
                        MsgBox("Некорректное значение суммы.", 48 + 0, Me.Text)
                        Me.TabPS_Credit.SelectedTab = Me.TabContractRekvizit
                        Me.tbF2_R3_G8.Focus()
                        Exit Function
                    End If
                Catch ex As Exception
                    MsgBox("Некорректное значение суммы.", 48 + 0, Me.Text)
                    Me.TabPS_Credit.SelectedTab = Me.TabContractRekvizit
                    Me.tbF2_R3_G8.Focus()
                    Exit Function
                End Try
            End If

            ' A closure date may be empty, but when present it cannot be later than today.
            If Me.tbD_CLOSE.Text.Trim.Length <> 0 Then
                If Common.FormatDateForEqual(Me.tbD_CLOSE.Text.Trim) > Common.FormatDateForEqual(Format(Date.Now, "dd.MM.yyyy")) Then
                    Beep()
                    MsgBox("Дата закрытия Паспорта сделки должна быть не больше текущей даты.", 48 + 0, Me.Text)
                    Me.TabPS_Credit.SelectedTab = Me.TabPS_PEREVOD
                    Me.tbD_CLOSE.Focus()
                    Exit Function
                End If
            End If

            ' The closure date and the closure reason must be given together or left out together.
            ' A date with no reason, or a reason with no date, each gets its own message.
            If Me.tbD_CLOSE.Text.Trim.Length <> 0 And Me.cmbO_CLOSE.Text.Trim.Length = 0 Then
                Beep()
                MsgBox("Должно быть заполнено основание закрытия Паспорта сделки.", 48 + 0, Me.Text)
                Me.TabPS_Credit.SelectedTab = Me.TabPS_PEREVOD
                Me.cmbO_CLOSE.Focus()
                Exit Function
            ElseIf Me.tbD_CLOSE.Text.Trim.Length = 0 And Me.cmbO_CLOSE.Text.Trim.Length <> 0 Then
                Beep()
                MsgBox("Должна быть заполнена дата закрытия Паспорта сделки.", 48 + 0, Me.Text)
                Me.TabPS_Credit.SelectedTab = Me.TabPS_PEREVOD
                Me.tbD_CLOSE.Focus()
                Exit Function
            End If

            'проверка строки Номера ПС дозакрытия
            If Me.tbN_PS_DR.Text.Trim.Length > 0 Then
                ' This optional number is checked whole as typed, not assembled from parts as the
                ' main number is.
                bFormatOK = VK.Check_Format_PS(Me.tbN_PS_DR.Text.Trim, msg)
                If Not bFormatOK Then
                    Beep()
                    MsgBox(msg, 48 + 0, Me.Text)
                    Me.TabPS_Credit.SelectedTab = Me.TabPS_DR
                    Me.tbN_PS_DR.Focus()
                    Exit Function
                End If
            End If

            ' The method and the date of document presentation are a pair: one filled without the
            ' other fails here or in the next rule.
            If Me.cmbTYPE_DOC_PRED.Text.Trim.Length = 0 And Me.tbDATE_DOC_PRED.Text.Trim.Length > 0 Then
                Beep()
                MsgBox("Отсутствует Способ представления резидентом документов для оформления, (переоформления, принятия на обслуживание, закрытия) ПС.", 48 + 0, Me.Text)
                Me.TabPS_Credit.SelectedTab = Me.TabDopInformation
                Me.cmbTYPE_DOC_PRED.Focus()
                Exit Function
            End If
            If Me.tbDATE_DOC_PRED.Text.Trim.Length = 0 And Me.cmbTYPE_DOC_PRED.Text.Trim.Length > 0 Then
                Beep()
                MsgBox("Отсутствует Дата представления резидентом документов для оформления, (переоформления, принятия на обслуживание, закрытия) ПС.", 48 + 0, Me.Text)
                Me.TabPS_Credit.SelectedTab = Me.TabDopInformation
                Me.tbDATE_DOC_PRED.Focus()
                Exit Function
            End If
            ' The name of the bank that first issued the PS is required regardless of other
            ' fields.
            If Me.tbNAMEB_OFORM.Text.Trim.Length = 0 Then
                Beep()
                MsgBox("Отсутствует Наименование банка, впервые оформившего Паспорт сделки.", 48 + 0, Me.Text)
                Me.TabPS_Credit.SelectedTab = Me.TabDopInformation
                Me.tbNAMEB_OFORM.Focus()
                Exit Function
            End If

            ' A non-empty LIBOR entry must be at least 6 characters long. Its first three
            ' characters, taken with 1-based Mid, must then start some item in the combo's list,
            ' since FindString returns -1 when no item begins with that text.
            If Me.cmbF2_R61_G2.Text.Trim.Length <> 0 Then
                If Me.cmbF2_R61_G2.Text.Trim.Length < 6 Then
                    Beep()
                    MsgBox("Некорректое значение кода ЛИБОР.", 48 + 0, Me.Text)
                    Me.TabPS_Credit.SelectedTab = Me.TabPaymentCredit
                    Me.cmbF2_R61_G2.Focus()
                    Exit Function
                Else
                    Dim strCode As String = Mid(Me.cmbF2_R61_G2.Text, 1, 3)
                    If Me.cmbF2_R61_G2.FindString(strCode.Trim) < 0 Then
                        Beep()
                        MsgBox("Некорректое значение кода ЛИБОР. Данный код ЛИБОР отсутствует в справочнике.", 48 + 0, Me.Text)
                        Me.TabPS_Credit.SelectedTab = Me.TabPaymentCredit
                        Me.cmbF2_R61_G2.Focus()
                        Exit Function
                    End If
                End If

            End If
            ' A debt amount requires both a currency and an as-of date.
            If Me.tbF2_R62_G2.Text.Trim.Length <> 0 Then
                If Me.cmbF2_R62_G1.Text.Trim.Length = 0 Then
                    Beep()
                    MsgBox("Отсутствует код валюты цены.", 48 + 0, Me.Text)
                    Me.TabPS_Credit.SelectedTab = Me.TabZadolgnost
                    Me.cmbF2_R62_G1.Focus()
                    Exit Function
                End If
                If Me.tbF2_R62_G3_DATE.Text.Trim.Length = 0 Then
                    Beep()
                    MsgBox("Отсутствует дата, по состоянию на которую указывается задолженность по основному долгу." & Chr(13) & Chr(10) & Chr(13) & Chr(10) & "(Укажите дату, предшествующую дате представления резидентом в уполномоченный банк" & Chr(13) & Chr(10) & "паспорта сделки для подписания.)", 48 + 0, Me.Text)
                    Me.TabPS_Credit.SelectedTab = Me.TabZadolgnost
                    Me.tbF2_R62_G3_DATE.Focus()
                    Exit Function
                End If
            End If
            ' An as-of date in turn requires a currency and an amount, so amount and date can only
            ' be entered together.
            If Me.tbF2_R62_G3_DATE.Text.Trim.Length <> 0 Then
                If Me.cmbF2_R62_G1.Text.Trim.Length = 0 Then
                    Beep()
                    MsgBox("Отсутствует код валюты цены.", 48 + 0, Me.Text)
                    Me.TabPS_Credit.SelectedTab = Me.TabZadolgnost
                    Me.cmbF2_R62_G1.Focus()
                    Exit Function
                End If
                If Me.tbF2_R62_G2.Text.Trim.Length = 0 Then
                    Beep()
                    MsgBox("Отсутствует сумма задолжненности по основному долгу.", 48 + 0, Me.Text)
                    Me.TabPS_Credit.SelectedTab = Me.TabZadolgnost
                    Me.tbF2_R62_G2.Focus()
                    Exit Function
                End If

                ' The as-of date cannot be later than today.
                If Common.FormatDateForEqual(Me.tbF2_R62_G3_DATE.Text.Trim) > Common.FormatDateForEqual(Format(Date.Now, "dd.MM.yyyy")) Then
                    Beep()
                    MsgBox("Дата, по состоянию на которую указывается задолженность по основному долгу, должна быть не больше текущей даты.", 48 + 0, Me.Text)
                    Me.TabPS_Credit.SelectedTab = Me.TabZadolgnost
                    Me.tbF2_R62_G3_DATE.Focus()
                    Exit Function
                End If
                ' The as-of date must be strictly earlier than the presentation date when one is
                ' given, and otherwise strictly earlier than the signing date. For example, an
                ' as-of date of 10.04.2008 against a presentation date of 10.04.2008 fails because
                ' of the >=. When both dates are empty, no ordering is checked.
                If Me.tbD_PRED.Text.Trim.Length > 0 Then
                    If Common.FormatDateForEqual(Me.tbF2_R62_G3_DATE.Text.Trim) >= Common.FormatDateForEqual(Me.tbD_PRED.Text.Trim) Then
                        Beep()
                        MsgBox("Дата, по состоянию на которую указывается задолженность по основному долгу, должна быть меньше Даты представления документов для оформления ПС (" & Me.tbD_PRED.Text.Trim & ").", 48 + 0, Me.Text)
                        Me.TabPS_Credit.SelectedTab = Me.TabZadolgnost
                        Me.tbF2_R62_G3_DATE.Focus()
                        Exit Function
                    End If
                Else
                    If Me.tbD_PS.Text.Trim.Length > 0 Then
                        If Common.FormatDateForEqual(Me.tbF2_R62_G3_DATE.Text.Trim) >= Common.FormatDateForEqual(Me.tbD_PS.Text.Trim) Then
                            Beep()
                            MsgBox("Дата, по состоянию на которую указывается задолженность по основному долгу, должна быть меньше Даты подписания ПС.", 48 + 0, Me.Text)
                            Me.TabPS_Credit.SelectedTab = Me.TabZadolgnost
                            Me.tbF2_R62_G3_DATE.Focus()
                            Exit Function
                        End If
                    End If
                End If
            End If

            ' This is the investment-page sum, with the same optional-positive rule and the same
            ' Catch behaviour as the contract sums.
            If Me.tbF2_R67_SUM.Text.Trim.Length <> 0 Then
                Try
                    If CDbl(Me.tbF2_R67_SUM.Text) <= 0 Then
                        Beep()
                        MsgBox("Некорректное значение суммы.", 48 + 0, Me.Text)
                        Me.TabPS_Credit.SelectedTab = Me.TabLabelInvestirovanie
                        Me.tbF2_R67_SUM.Focus()
                        Exit Function
                    End If
                Catch ex As Exception
                    MsgBox("Некорректное значение суммы.", 48 + 0, Me.Text)
                    Me.TabPS_Credit.SelectedTab = Me.TabLabelInvestirovanie
                    Me.tbF2_R67_SUM.Focus()
                    Exit Function
                End Try
            End If

            ' The bank signature date must fall between the signing date and today, inclusive at
            ' both ends; a date before the signing date is reported first.
            If Me.tbDatePodpisiB.Text.Trim.Length > 0 Then
                If Common.FormatDateForEqual(Me.tbDatePodpisiB.Text.Trim) < Common.FormatDateForEqual(Me.tbD_PS.Text.Trim) Then
                    Beep()
                    MsgBox("Дата подписи уполномоченным лицом от Банка не должна быть ранее даты подписания ПС.", 48 + 0, Me.Text)
                    Me.TabPS_Credit.SelectedTab = Me.TabPodpisi
                    Me.tbDatePodpisiB.Focus()
                    Exit Function
                ElseIf Common.FormatDateForEqual(Me.tbDatePodpisiB.Text.Trim) > Common.FormatDateForEqual(Format(Date.Now, "dd.MM.yyyy")) Then
                    Beep()
                    MsgBox("Дата подписи уполномоченным лицом от Банка не должна быть позже текущей даты.", 48 + 0, Me.Text)
                    Me.TabPS_Credit.SelectedTab = Me.TabPodpisi
                    Me.tbDatePodpisiB.Focus()
                    Exit Function
                End If
            End If

            ' The first resident signer's date may not be later than today.
            If Me.tbDatePodpisiR1.Text.Trim.Length > 0 Then
                If Common.FormatDateForEqual(Me.tbDatePodpisiR1.Text.Trim) > Common.FormatDateForEqual(Format(Date.Now, "dd.MM.yyyy")) Then
                    Beep()
                    MsgBox("Дата подписи уполномоченным лицом от Участника ВЭД не должна быть позже текущей даты.", 48 + 0, Me.Text)
                    Me.TabPS_Credit.SelectedTab = Me.TabPodpisi
                    Me.tbDatePodpisiR1.Focus()
                    Exit Function
                End If
            End If
            ' The second resident signer follows the same rule, with the same message text as the
            ' first.
            If Me.tbDatePodpisiR2.Text.Trim.Length > 0 Then
                If Common.FormatDateForEqual(Me.tbDatePodpisiR2.Text.Trim) > Common.FormatDateForEqual(Format(Date.Now, "dd.MM.yyyy")) Then
                    Beep()
                    MsgBox("Дата подписи уполномоченным лицом от Участника ВЭД не должна быть позже текущей даты.", 48 + 0, Me.Text)
                    Me.TabPS_Credit.SelectedTab = Me.TabPodpisi
                    Me.tbDatePodpisiR2.Focus()
                    Exit Function
                End If
            End If

            ' For the bank's authorised person, position and full name must be filled together;
            ' this rule and the next cover each direction.
            If Me.tbDOLUpolnomB.Text.Trim.Length = 0 And Me.cmbFIOUpolnomB.Text.Trim.Length > 0 Then
                Beep()
                MsgBox("Отсутствует должность уполномоченного лица Банка.", 48 + 0, Me.Text)
                Me.TabPS_Credit.SelectedTab = Me.TabPodpisi
                Me.tbDOLUpolnomB.Focus()
                Exit Function
            End If
            If Me.tbDOLUpolnomB.Text.Trim.Length > 0 And Me.cmbFIOUpolnomB.Text.Trim.Length = 0 Then
                Beep()
                MsgBox("Отсутствует Ф.И.О. уполномоченного лица Банка.", 48 + 0, Me.Text)
                Me.TabPS_Credit.SelectedTab = Me.TabPodpisi
                Me.cmbFIOUpolnomB.Focus()
                Exit Function
            End If

            ' For both resident signers, only a position without a name is rejected; a name
            ' without a position passes.
            If Me.cmbFIOUpolnomR1.Text.Trim.Length = 0 And Me.tbDOLUpolnomR1.Text.Trim.Length > 0 Then
                Beep()
                MsgBox("Отсутствует Ф.И.О. уполномоченного лица Участника ВЭД с правом первой подписи.", 48 + 0, Me.Text)
                Me.TabPS_Credit.SelectedTab = Me.TabPodpisi
                Me.cmbFIOUpolnomR1.Focus()
                Exit Function
            End If
            If Me.tbDOLUpolnomR2.Text.Trim.Length > 0 And Me.cmbFIOUpolnomR2.Text.Trim.Length = 0 Then
                Beep()
                MsgBox("Отсутствует Ф.И.О. уполномоченного лица Участника ВЭД с правом второй подписи.", 48 + 0, Me.Text)
                Me.TabPS_Credit.SelectedTab = Me.TabPodpisi
                Me.cmbFIOUpolnomR2.Focus()
                Exit Function
            End If

            ' This confirmation applies only when Priz_ADD is False and strKVALK differs from the
            ' currency now chosen.
            If Me.Priz_ADD = False Then
                If strKVALK.Trim <> Me.cmbKVALK.Text.Trim Then
                    ' Style 32 + 256 + 1 gives a question icon with OK and Cancel buttons, and
                    ' Cancel is the default button. The text reminds the user to write off the
                    ' debt in the old currency and add the opening debt in the new one.
                    Dim mess As Integer = MsgBox("Внимание !" & Chr(13) & Chr(10) & Chr(13) & Chr(10) & "Был изменён код валюты цены кредитного договора." & Chr(13) & Chr(10) & "Не забудьте выполнить следующие действия: " & Chr(13) & Chr(10) & "1. Уменьшить (списать) текушую задолженность по старой валюте (раздел 6.2);" & Chr(13) & Chr(10) & "2. Увеличить (начислить) начальную задолженность в новой валюте (раздел 6.2)." & Chr(13) & Chr(10) & Chr(13) & Chr(10) & "Продолжить коррекцию Паспорта сделки ?", 32 + 256 + 1, Me.Text)
                    ' A result of 2 means Cancel. The user is taken to the debt page with focus on
                    ' the add button and Check returns False, while OK lets validation finish.
                    If mess = 2 Then
                        Me.TabPS_Credit.SelectedTab = Me.TabZadolgnost
                        Me.btnAddZadol.Focus()
                        Exit Function
                    End If
                End If
            End If


            ' This is the only assignment of True, reached only after every earlier rule has
            ' passed inside the CheckResidentRekv block.
            Check = True

        End If

    End Function

End Class
End Namespace
