' Validates the entries on a credit transaction passport form and returns True only when every
' check passes, so a caller can act on the result. Check runs a fixed sequence of guard clauses
' over the form's tab pages. The first rule that fails beeps, shows an exclamation box titled with
' the form caption, switches TabPS_Credit to the relevant page, focuses the offending control and
' exits with False, so only one problem is reported per call. The checks read the form's controls
' and the fields DOG_ID_Saved, DOG_NPP_Saved, Priz_ADD and strKVALK. Date comparisons pass both
' sides through Common.FormatDateForEqual, and number formats go through VK.Check_Format_PS and
' CheckResidentRekv.
Namespace VELVATIX
Partial Public Class FrmPS_Credit
    Inherits System.Windows.Forms.Form

    Private Function Check() As Boolean

        ' The result starts as False, and every failed rule leaves through Exit Function without
        ' changing it. Only falling through every check to the last line sets True.
        Check = False
        ' Holds the explanation that VK.Check_Format_PS is given to fill, which is shown verbatim
        ' when a passport number fails its format check.
        Dim strMessage As String

        If cmbBanks.Text.Length = 0 Then
            Beep()
            MsgBox("Отсутствует Уполномоченный Банк.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
            cmbBanks.Focus()
            Exit Function
        End If

        '----------------------------------------------------------------------------------------------
        If Common.FormatDateForEqual(tbD_PS.Text.Trim) >= Common.FormatDateForEqual("01.10.2012") Then
            Beep()
            MsgBox("Дата ПС, оформленного по форме 117-И, должна быть меньше " & _
                   "01.10.2012 - даты вступления в силу 138-И.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, _
                   Me.Text)
            tbD_PS.Focus()
            Exit Function
        End If

        ' CheckResidentRekv validates the resident details. When it returns False, validation
        ' stops with False and this method shows no message of its own.
        If CheckResidentRekv() = False Then
            Exit Function
        End If

        '----------------------------------------------------------------------------------------------
        If Me.ChbPriz_Project.Checked = False Then

            ' The number is uppercased and written back into the textbox before the format check.
            ' The check and the later substring comparisons then see the same text the form will
            ' keep.
            tbN_PS.Text = tbN_PS.Text.ToUpper

            ' Builds the full passport number from its five parts joined by "/" (number, two
            ' registration parts, contract kind code, reserve) and validates it as one string.
            Dim Result = VK.Check_Format_PS(tbN_PS.Text.Trim & "/" & tbRegN1.Text.Trim & "/" _
                                                             & tbRegN2.Text.Trim & "/" _
                                                             & tbKodContract.Text.Trim & "/" _
                                                             & tbRezerv.Text.Trim, strMessage)
            If Result = False Then
                Beep()
                MsgBox(strMessage, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                Me.TabPS_Credit.SelectedTab = Me.TabResidentRekvizit
                tbN_PS.Focus()
                Exit Function
            End If

            ' The first four characters of the number are compared as text against "0611". Each
            ' side is two two-digit groups, so the comparison follows the numeric order. A number
            ' starting "1003" is on or after "0611" and gets the signing-date checks below. One
            ' starting "0510" takes the Else branch.
            If tbN_PS.Text.Trim.Substring(0, 4) >= "0611" Then
                'Проверки даты подписания ПС при наличии номера с 06/11.

                If tbD_PS.Text.Trim.Length = 0 Then
                    Beep()
                    MsgBox("Отсутствует дата подписания ПС.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                    tbD_PS.Focus()
                    Exit Function
                End If

                ' The lower bound 01.11.2006 matches the "0611" prefix threshold used above.
                If Common.FormatDateForEqual(tbD_PS.Text.Trim) < Common.FormatDateForEqual("01.11.2006") Then
                    Beep()
                    MsgBox("Дата подписания ПС должна быть не ранее 01 ноября 2006 г.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                    tbD_PS.Focus()
                    Exit Function
                End If
                '---------------------------------------------------------------------------------------------
                If Common.FormatDateForEqual(tbD_PS.Text.Trim) > Common.FormatDateForEqual(Format(System.DateTime.Now, "dd.MM.yyyy")) Then
                    Beep()
                    MsgBox("Дата подписания ПС должна быть не позже текущей даты.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                    tbD_PS.Focus()
                    Exit Function
                End If
                '---------------------------------------------------------------------------------------------
                If tbD_PS.Text.Trim.Substring(3, 2) <> tbN_PS.Text.Trim.Substring(2, 2) Or _
                   tbD_PS.Text.Trim.Substring(8, 2) <> tbN_PS.Text.Trim.Substring(0, 2) Then
                    Beep()
                    MsgBox("Дата подписания ПС должна соответствовать дате в номере ПС.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                    tbD_PS.Focus()
                    Exit Function
                End If

            Else
                'Проверка на ввод даты подписания ПС при отсутствии номера с 06/11.
                If tbD_PS.Text.Trim.Length > 0 Then
                    Beep()
                    MsgBox("По ПС, оформленным до 01.11.2006, дата подписания ПС не заполняется.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                    tbD_PS.Focus()
                    Exit Function
                End If
            End If

        End If

        '----------------------------------------------------------------------------------------------
        If DOG_ID_Saved = 0 Or DOG_NPP_Saved = 0 Then
            Beep()
            MsgBox("Не выбран Контракт.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
            Me.TabPS_Credit.SelectedTab = Me.TabContractRekvizit
            Me.btnFindDOGOVOR.Focus()
            Exit Function
        End If

        If tbD_END.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует Дата завершения исполнения обязательств по кредитному договору.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
            Me.TabPS_Credit.SelectedTab = Me.TabContractRekvizit
            tbD_END.Focus()
            Exit Function
        End If

        ' Len(Trim(...)) is the same emptiness test as .Trim.Length used elsewhere; only the
        ' spelling differs.
        If Len(Trim(cmbListInPartner.Text)) = 0 Then
            Beep()
            MsgBox("Отсутствует Иностранный Контрагент.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
            Me.TabPS_Credit.SelectedTab = Me.TabIn_PartnerRekvizit
            cmbListInPartner.Focus()
            Exit Function
        End If

        If Len(Trim(tbN_KONTR.Text)) = 0 Then
            Beep()
            MsgBox("Отсутствует номер кредитного договора.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
            Me.TabPS_Credit.SelectedTab = Me.TabContractRekvizit
            tbN_KONTR.Focus()
            Exit Function
        End If

        ' Only presence is tested here. Whether the contract date is a valid date is left to the
        ' FormatDateForEqual comparison that follows.
        If Len(tbD_KONTR.Text.Trim) = 0 Then
            Beep()
            MsgBox("Некорректное значение даты.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
            Me.TabPS_Credit.SelectedTab = Me.TabContractRekvizit
            tbD_KONTR.Focus()
            Exit Function
        End If

        If Common.FormatDateForEqual(tbD_KONTR.Text.Trim) > Common.FormatDateForEqual(Format(System.DateTime.Now, "dd.MM.yyyy")) Then
            Beep()
            MsgBox("Дата Контракта должна быть не больше текущей даты.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
            Me.TabPS_Credit.SelectedTab = Me.TabContractRekvizit
            tbD_KONTR.Focus()
            Exit Function
        End If

        ' The currency code and its looked-up name are checked separately. A code typed in with an
        ' empty name beside it is reported as absent from the reference list, and focus returns to
        ' the code box.
        If cmbKVALK.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует код валюты цены.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
            Me.TabPS_Credit.SelectedTab = Me.TabContractRekvizit
            cmbKVALK.Focus()
            Exit Function
        End If

        If tbNameValw.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Код валюты отсутствует в справочнике.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
            Me.TabPS_Credit.SelectedTab = Me.TabContractRekvizit
            cmbKVALK.Focus()
            Exit Function
        End If

        ' Only an empty sum is refused. As the message tells the user, 0 is an accepted entry when
        ' the amount cannot be determined.
        If tbSUMK.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует сумма кредитного договора. При невозможности определения " & _
                   "суммы кредитного договора, проставляется 0.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
            Me.TabPS_Credit.SelectedTab = Me.TabContractRekvizit
            tbSUMK.Focus()
            Exit Function
        End If

        '----------------------------------------------------------------------------------------------
        If tbR3_G7.Text.Trim.Length <> 0 Then
            Try
                If CDbl(tbR3_G7.Text) <= 0 Then
                    Beep()
                    MsgBox("Некорректное значение суммы.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                    Me.TabPS_Credit.SelectedTab = Me.TabContractRekvizit
                    tbR3_G7.Focus()
                    Exit Function
                End If
            Catch ex As Exception
                MsgBox("Некорректное значение суммы.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                Me.TabPS_Credit.SelectedTab = Me.TabContractRekvizit
                tbR3_G7.Focus()
                Exit Function
            End Try
        End If

        '----------------------------------------------------------------------------------------------
        If tbF2_R3_G8.Text.Trim.Length <> 0 Then
            Try
                If CDbl(tbF2_R3_G8.Text) <= 0 Then
                    Beep()
                    MsgBox("Некорректное значение суммы.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                    Me.TabPS_Credit.SelectedTab = Me.TabContractRekvizit
                    tbF2_R3_G8.Focus()
                    Exit Function
                End If
            Catch ex As Exception
                MsgBox("Некорректное значение суммы.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                Me.TabPS_Credit.SelectedTab = Me.TabContractRekvizit
                tbF2_R3_G8.Focus()
                Exit Function
            End Try
        End If

        '----------------------------------------------------------------------------------------------
        If tbN_PS_DR.Text.Trim.Length > 0 Then
            Dim Result = VK.Check_Format_PS(Me.tbN_PS_DR.Text.Trim, strMessage)
            If Result = False Then
                Beep()
                MsgBox(strMessage, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                Me.TabPS_Credit.SelectedTab = Me.TabDopInformation
                tbN_PS_DR.Focus()
                Exit Function
            End If
        End If

        ' An entered LIBOR code must be at least six characters long. Its first three characters
        ' must then prefix some item in the combo's list.
        If cmbF2_R61_G2.Text.Trim.Length <> 0 Then
            If cmbF2_R61_G2.Text.Trim.Length < 6 Then
                Beep()
                MsgBox("Некорректое значение кода ЛИБОР.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                Me.TabPS_Credit.SelectedTab = Me.TabPaymentCredit
                cmbF2_R61_G2.Focus()
                Exit Function
            Else
                ' For example, "USD 3M" yields "USD". FindString matches list items that start
                ' with that text, ignoring case, and returns -1 when none do.
                Dim StrDoc As String = Mid(Me.cmbF2_R61_G2.Text, 1, 3)
                If cmbF2_R61_G2.FindString(StrDoc.Trim) < 0 Then
                    Beep()
                    MsgBox("Некорректое значение кода ЛИБОР. Данный код ЛИБОР отсутствует в справочнике.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                    Me.TabPS_Credit.SelectedTab = Me.TabPaymentCredit
                    cmbF2_R61_G2.Focus()
                    Exit Function
                End If
            End If
        End If

        ' An outstanding principal amount requires both a currency and the as-of date. The
        ' currency is checked first, so it is the one reported when both are missing.
        If tbF2_R62_G2.Text.Trim.Length <> 0 Then
            If cmbF2_R62_G1.Text.Trim.Length = 0 Then
                Beep()
                MsgBox("Отсутствует код валюты цены.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                Me.TabPS_Credit.SelectedTab = Me.TabZadolgnost
                cmbF2_R62_G1.Focus()
                Exit Function
            Else
                If tbF2_R62_G3_DATE.Text.Trim.Length = 0 Then
                    Beep()
                    MsgBox("Отсутствует дата, по состоянию на которую указывается задолженность по основному долгу." & vbCrLf & vbCrLf _
                           & "(Укажите дату, предшествующую дате представления резидентом в уполномоченный банк" & vbCrLf _
                           & "паспорта сделки для подписания.)", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                    Me.TabPS_Credit.SelectedTab = Me.TabZadolgnost
                    Me.tbF2_R62_G3_DATE.Focus()
                    Exit Function
                End If
            End If
        End If

        ' The reverse direction of the rule above. An as-of date requires a currency and an
        ' amount, so the date and amount are only accepted together.
        If tbF2_R62_G3_DATE.Text.Trim.Length <> 0 Then
            If cmbF2_R62_G1.Text.Trim.Length = 0 Then
                Beep()
                MsgBox("Отсутствует код валюты цены.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                Me.TabPS_Credit.SelectedTab = Me.TabZadolgnost
                cmbF2_R62_G1.Focus()
                Exit Function
            End If

            If tbF2_R62_G2.Text.Trim.Length = 0 Then
                Beep()
                MsgBox("Отсутствует сумма задолжненности по основному долгу.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                Me.TabPS_Credit.SelectedTab = Me.TabZadolgnost
                tbF2_R62_G2.Focus()
                Exit Function
            End If

            ' The as-of date may not be later than today.
            If Common.FormatDateForEqual(tbF2_R62_G3_DATE.Text.Trim) > Common.FormatDateForEqual(Format(System.DateTime.Now, "dd.MM.yyyy")) Then
                Beep()
                MsgBox("Дата, по состоянию на которую указывается задолженность по основному долгу, должна быть не больше текущей даты.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                Me.TabPS_Credit.SelectedTab = Me.TabZadolgnost
                tbF2_R62_G3_DATE.Focus()
                Exit Function
            End If

            ' The as-of date must fall strictly before the document submission date when that is
            ' filled. Otherwise it is compared with the passport signing date, and with neither
            ' date filled no upper limit beyond today applies.
            If tbD_PRED.Text.Trim.Length > 0 Then
                If Common.FormatDateForEqual(tbF2_R62_G3_DATE.Text.Trim) >= Common.FormatDateForEqual(tbD_PRED.Text.Trim) Then
                    Beep()
                    MsgBox("Дата, по состоянию на которую указывается задолженность по основному долгу, должна быть меньше Даты представления документов для оформления ПС (" & tbD_PRED.Text.Trim & ").", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                    Me.TabPS_Credit.SelectedTab = Me.TabZadolgnost
                    tbF2_R62_G3_DATE.Focus()
                    Exit Function
                End If
            Else
                If Me.tbD_PS.Text.Trim.Length > 0 Then
                    If Common.FormatDateForEqual(tbF2_R62_G3_DATE.Text.Trim) >= Common.FormatDateForEqual(Me.tbD_PS.Text.Trim) Then
                        Beep()
                        MsgBox("Дата, по состоянию на которую указывается задолженность по основному долгу, должна быть меньше Даты подписания ПС.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                        Me.TabPS_Credit.SelectedTab = Me.TabZadolgnost
                        tbF2_R62_G3_DATE.Focus()
                        Exit Function
                    End If
                End If
            End If
        End If

        '----------------------------------------------------------------------------------------------
        If tbF2_R67_SUM.Text.Trim.Length <> 0 Then
            Try
                If CDbl(tbF2_R67_SUM.Text) <= 0 Then
                    Beep()
                    MsgBox("Некорректное значение суммы.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                    Me.TabPS_Credit.SelectedTab = Me.TabLabelInvestirovanie
                    tbF2_R67_SUM.Focus()
                    Exit Function
                End If
            Catch ex As Exception
                MsgBox("Некорректное значение суммы.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                Me.TabPS_Credit.SelectedTab = Me.TabLabelInvestirovanie
                tbF2_R67_SUM.Focus()
                Exit Function
            End Try
        End If

        '----------------------------------------------------------------------------------------------
        If Me.ChbPriz_Project.Checked = False Then
            ' For non-project passports whose number does not start with "#", the reissue number
            ' and reissue date must be both filled or both empty. Each direction is checked
            ' separately so the message names the missing one.
            If Mid(Me.tbN_PS.Text.Trim, 1, 1) <> "#" Then
                If tbN_PS_MOD.Text.Trim.Length > 0 Then
                    If tbD_PS_MOD.Text.Trim.Length = 0 Then
                        Beep()
                        MsgBox("Отсутствует дата переоформления ПС", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                        Me.TabPS_Credit.SelectedTab = Me.TabDopInformation
                        tbD_PS_MOD.Focus()
                        Exit Function
                    End If
                End If

                If tbD_PS_MOD.Text.Trim.Length > 0 Then
                    If tbN_PS_MOD.Text.Trim.Length = 0 Then
                        Beep()
                        MsgBox("Отсутствует номер переоформления ПС", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                        Me.TabPS_Credit.SelectedTab = Me.TabDopInformation
                        tbN_PS_MOD.Focus()
                        Exit Function
                    End If
                End If
            End If
        End If

        '----------------------------------------------------------------------------------------------
        If tbDatePodpisiB.Text.Trim.Length > 0 Then
            If Common.FormatDateForEqual(tbDatePodpisiB.Text.Trim) < Common.FormatDateForEqual(tbD_PS.Text.Trim) Then
                Beep()
                MsgBox("Дата подписи уполномоченным лицом от Банка не должна быть ранее даты подписания ПС.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                Me.TabPS_Credit.SelectedTab = Me.TabPodpisi
                tbDatePodpisiB.Focus()
                Exit Function
            End If

            If Common.FormatDateForEqual(tbDatePodpisiB.Text.Trim) > Common.FormatDateForEqual(Format(System.DateTime.Now, "dd.MM.yyyy")) Then
                Beep()
                MsgBox("Дата подписи уполномоченным лицом от Банка не должна быть позже текущей даты.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                Me.TabPS_Credit.SelectedTab = Me.TabPodpisi
                tbDatePodpisiB.Focus()
                Exit Function
            End If
        End If

        ' The participant signature dates have only the not-after-today limit. They are not
        ' compared with the passport signing date.
        If tbDatePodpisiR1.Text.Trim.Length > 0 Then
            If Common.FormatDateForEqual(tbDatePodpisiR1.Text.Trim) > Common.FormatDateForEqual(Format(System.DateTime.Now, "dd.MM.yyyy")) Then
                Beep()
                MsgBox("Дата подписи уполномоченным лицом от Участника ВЭД не должна быть позже текущей даты.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                Me.TabPS_Credit.SelectedTab = Me.TabPodpisi
                tbDatePodpisiR1.Focus()
                Exit Function
            End If
        End If

        If tbDatePodpisiR2.Text.Trim.Length > 0 Then
            If Common.FormatDateForEqual(tbDatePodpisiR2.Text.Trim) > Common.FormatDateForEqual(Format(System.DateTime.Now, "dd.MM.yyyy")) Then
                Beep()
                MsgBox("Дата подписи уполномоченным лицом от Участника ВЭД не должна быть позже текущей даты.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                Me.TabPS_Credit.SelectedTab = Me.TabPodpisi
                tbDatePodpisiR2.Focus()
                Exit Function
            End If
        End If

        ' The bank signer's position and name are required as a pair. Either one filled without
        ' the other is refused, and the two directions give different messages.
        If tbDOLUpolnomB.Text.Trim.Length = 0 And cmbFIOUpolnomB.Text.Trim.Length > 0 Then
            Beep()
            MsgBox("Отсутствует должность уполномоченного лица Банка.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
            Me.TabPS_Credit.SelectedTab = Me.TabPodpisi
            tbDOLUpolnomB.Focus()
            Exit Function
        End If

        If tbDOLUpolnomB.Text.Trim.Length > 0 And cmbFIOUpolnomB.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует Ф.И.О. уполномоченного лица Банка.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
            Me.TabPS_Credit.SelectedTab = Me.TabPodpisi
            cmbFIOUpolnomB.Focus()
            Exit Function
        End If

        ' For the participant's first and second signers, only the name is demanded once a
        ' position is entered. A name without a position passes.
        If cmbFIOUpolnomR1.Text.Trim.Length = 0 And tbDOLUpolnomR1.Text.Trim.Length > 0 Then
            Beep()
            MsgBox("Отсутствует Ф.И.О. уполномоченного лица Участника ВЭД с правом первой подписи.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
            Me.TabPS_Credit.SelectedTab = Me.TabPodpisi
            cmbFIOUpolnomR1.Focus()
            Exit Function
        End If

        If tbDOLUpolnomR2.Text.Trim.Length > 0 And cmbFIOUpolnomR2.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует Ф.И.О. уполномоченного лица Участника ВЭД с правом второй подписи.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
            Me.TabPS_Credit.SelectedTab = Me.TabPodpisi
            cmbFIOUpolnomR2.Focus()
            Exit Function
        End If

        '----------------------------------------------------------------------------------------------
        If tbD_PS_MOD.Text.Trim.Length <> 0 Then
            If Common.FormatDateForEqual(tbD_PS_MOD.Text.Trim) > Common.FormatDateForEqual(Format(System.DateTime.Now, "dd.MM.yyyy")) Then
                Beep()
                MsgBox("Дата переоформления Паспорта сделки должна быть не больше текущей даты.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                Me.TabPS_Credit.SelectedTab = Me.TabDopInformation
                tbD_PS_MOD.Focus()
                Exit Function
            End If
        End If

        ' The closing date may not be later than today.
        If tbD_CLOSE.Text.Trim.Length <> 0 Then
            If Common.FormatDateForEqual(tbD_CLOSE.Text.Trim) > Common.FormatDateForEqual(Format(System.DateTime.Now, "dd.MM.yyyy")) Then
                Beep()
                MsgBox("Дата закрытия Паспорта сделки должна быть не больше текущей даты.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                Me.TabPS_Credit.SelectedTab = Me.TabInfClosePs
                tbD_CLOSE.Focus()
                Exit Function
            End If
        End If

        ' When both are present, reissue must come strictly before closing. Equal dates are
        ' refused.
        If tbD_PS_MOD.Text.Trim.Length <> 0 And tbD_CLOSE.Text.Trim.Length <> 0 Then
            If Common.FormatDateForEqual(tbD_PS_MOD.Text.Trim) >= Common.FormatDateForEqual(tbD_CLOSE.Text.Trim) Then
                Beep()
                MsgBox("Дата переоформления Паспорта сделки должна быть меньше Даты закрытия Паспорта сделки.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                Me.TabPS_Credit.SelectedTab = Me.TabDopInformation
                tbD_PS_MOD.Focus()
                Exit Function
            End If
        End If

        ' Closing on or after 01.10.2012 is refused, because the message requires re-registering
        ' under 138-I before closing.
        If tbD_CLOSE.Text.Trim.Length <> 0 Then
            If Common.FormatDateForEqual(tbD_CLOSE.Text.Trim) >= Common.FormatDateForEqual("01.10.2012") Then
                Beep()
                MsgBox("Дата закрытия ПС превышает дату вступления в силу 138-И. " & _
                       "Перед закрытием ПС необходимо переоформить по форме 138-И.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                Me.TabPS_Credit.SelectedTab = Me.TabInfClosePs
                tbD_CLOSE.Focus()
                Exit Function
            End If
        End If

        ' The closing date and the closing reason must be filled together. Each direction has its
        ' own message and its own focused control.
        If tbD_CLOSE.Text.Trim.Length <> 0 And cmbO_CLOSE.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Должно быть заполнено основание закрытия Паспорта сделки.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
            Me.TabPS_Credit.SelectedTab = Me.TabInfClosePs
            cmbO_CLOSE.Focus()
            Exit Function
        End If

        If tbD_CLOSE.Text.Trim.Length = 0 And cmbO_CLOSE.Text.Trim.Length <> 0 Then
            Beep()
            MsgBox("Должна быть заполнена дата закрытия Паспорта сделки.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
            Me.TabPS_Credit.SelectedTab = Me.TabInfClosePs
            tbD_CLOSE.Focus()
            Exit Function
        End If
        '----------------------------------------------------------------------------------------------
        Dim ItogoPriz As Integer = 0

        If chkF2_R65_MFK.Checked Then ItogoPriz += 1
        If chkF2_R65_EBRR.Checked Then ItogoPriz += 1
        If chkF2_R65_MB.Checked Then ItogoPriz += 1
        If chkF2_R65_DMFO.Checked Then ItogoPriz += 1
        If chkF2_R65_KRED.Checked Then ItogoPriz += 1

        ' Kind code "5" allows no organization mark at all. This rule runs before the count limit,
        ' so with code "5" and two marks this message is the one shown.
        If ItogoPriz > 0 And Me.tbKodContract.Text.Trim = "5" Then
            Beep()
            MsgBox("Для данного кода вида кредитного договора не должна проставляться отметка " & _
                   "о принадлежности иностранного кредитора к международной финансовой организации.", _
                   MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
            Me.TabPS_Credit.SelectedTab = Me.TabInOrganization
            Exit Function
        End If

        ' At most one mark is allowed for any code. The first half of the condition adds nothing,
        ' because ItogoPriz > 1 already implies it.
        If ItogoPriz <> 0 And ItogoPriz > 1 Then
            Beep()
            MsgBox("Допускается только одна отметка о принадлежности иностранного кредитора к международной финансовой организации.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
            Me.TabPS_Credit.SelectedTab = Me.TabInOrganization
            Exit Function
        End If

        ' Kind code "6" requires one mark. Combined with the rules above, code "6" needs exactly
        ' one, code "5" needs none, and any other code accepts zero or one.
        If ItogoPriz = 0 And Me.tbKodContract.Text.Trim = "6" Then
            Beep()
            MsgBox("Не заполнена отметка о принадлежности иностранного кредитора к международной финансовой организации.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
            Me.TabPS_Credit.SelectedTab = Me.TabInOrganization
            Exit Function
        End If
        '----------------------------------------------------------------------------------------------
        If Not Priz_ADD Then
            If strKVALK.Trim <> Me.cmbKVALK.Text.Trim Then
                ' The prompt offers OK and Cancel with the second button, Cancel, as the default,
                ' so pressing Enter does not continue by accident.
                Dim Rez = MsgBox("Внимание !" & vbCrLf & vbCrLf & _
                "Был изменён код валюты цены кредитного договора." & vbCrLf & "Не забудьте выполнить следующие действия: " & _
                vbCrLf & "1. Уменьшить (списать) текушую задолженность по старой валюте (раздел 6.2);" _
                & vbCrLf & "2. Увеличить (начислить) начальную задолженность в новой валюте (раздел 6.2)." & vbCrLf _
                & vbCrLf & "Продолжить коррекцию Паспорта сделки ?", _
                MsgBoxStyle.OkCancel + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question, Me.Text)

                ' Cancel counts as a failed check. It returns False and opens the debt tab with
                ' focus on the add button so the user can adjust the debt entries. OK lets
                ' validation finish.
                If Rez = MsgBoxResult.Cancel Then
                    Me.TabPS_Credit.SelectedTab = Me.TabZadolgnost
                    Me.btnAddZadol.Focus()
                    Exit Function
                End If
            End If
        End If
        ' Reached only when no rule exited early, so True means every check above passed.
        Check = True
    End Function

End Class
End Namespace
