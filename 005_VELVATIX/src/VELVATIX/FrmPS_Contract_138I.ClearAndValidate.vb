' Clears and validates the inputs of a form that edits a transaction passport (ПС) tied to a
' contract, and runs before the record is used further. ClsFields and Check share the form's
' controls and the saved contract keys DOG_ID_Saved and DOG_NPP_Saved: ClsFields sets both keys to
' 0, and Check treats 0 as "no contract chosen". Check runs its rules in a fixed order and stops
' at the first one that fails. For that rule it beeps, shows a message, switches TabPS_Contract to
' the page holding the field and focuses the field. It returns True only when every rule passes.
' Dates are handled as dd.MM.yyyy text and compared only after passing through
' Common.FormatDateForEqual.
Namespace VELVATIX
Partial Public Class FrmPS_Contract_138I
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Resets the form's inputs to an empty state, but only when Priz_Clear_Fields is set;
    ''' otherwise it changes nothing. It is declared without a return type and never assigns one, so
    ''' callers get no result from it. Controls it does not touch, such as tbRegN1, tbRegN2,
    ''' tbRezerv and tbNAMEB_OFORM, keep their text.
    ''' </summary>
    Private Function ClsFields()
        If Me.Priz_Clear_Fields Then
            Me.tbD_PS.Text = ""
            ' Index 0 selects the first item, so cmbKodContract must already hold at least one
            ' item when this runs, or setting the index throws.
            Me.cmbKodContract.SelectedIndex = 0
            ' SelectedIndex -1 leaves the combo with no selected item, unlike the 0 used for
            ' cmbKodContract.
            Me.cmbBanks.SelectedIndex = -1
            Me.ChbPriz_Project.Checked = False
            Me.tbN_PS.Text = ""
            Me.cmbListInPartner.SelectedIndex = -1
            Me.tbCountry.Text = ""
            Me.tbKod.Text = ""
            ' Detaching the data source empties the partner's contract grid, and the two buttons
            ' below stay disabled until something else turns them on again.
            Me.gridDOGOVOR_IN_PART.DataSource = Nothing
            Me.btnAddDOG_NPP.Enabled = False
            Me.btnEditDogovor.Enabled = False
            ' Zero in both keys is what Check treats as "Не выбран Контракт", so after a clear the
            ' user has to pick a contract again before Check can pass.
            Me.DOG_ID_Saved = 0
            Me.DOG_NPP_Saved = 0
            Me.tbNameP.Text = ""
            Me.tbN_KONTR.Text = ""
            Me.tbD_KONTR.Text = ""
            Me.tbN_DOPSOGL.Text = ""
            Me.tbD_DOPSOGL.Text = ""
            ' The text is cleared first and then the selection is dropped, so an item that is
            ' still selected cannot leave its text in the box; cmbVALK4 below follows the same
            ' order.
            Me.cmbKVALK.Text = ""
            Me.cmbKVALK.SelectedIndex = -1
            Me.tbNameValw.Text = ""
            Me.tbSUMK.Text = ""
            Me.tbD_END.Text = ""
            Me.tbR3_G7.Text = ""
            Me.tbF1_R3_G8.Checked = False
            Me.chkF1_R3_G9.Checked = False
            Me.chkF1_R3_G10.Checked = False
            Me.tbN_PS_DR.Text = ""
            Me.tbD_PRED.Text = ""
            Me.tbD_PRED_PEREOF.Text = ""
            Me.tbPRIM.Text = ""
            Me.tbD_CLOSE.Text = ""
            Me.cmbO_CLOSE.Text = ""
            Me.cmbFIOUpolnomB.Text = ""
            Me.tbDOLUpolnomB.Text = ""
            Me.tbDatePodpisiB.Text = ""
            Me.cmbFIOUpolnomR1.Text = ""
            Me.tbDOLUpolnomR1.Text = ""
            Me.tbDatePodpisiR1.Text = ""
            Me.cmbFIOUpolnomR2.Text = ""
            Me.tbDOLUpolnomR2.Text = ""
            Me.tbDatePodpisiR2.Text = ""
            Me.cmbVID_USLUG.Text = ""
            Me.tbD_OFORM_PEREVOD.Text = ""
            Me.cmbTYPE_DOC_PRED.SelectedIndex = -1
            Me.tbDATE_DOC_PRED.Text = ""
            Me.cmbTYPE_PS_NAPRAV.SelectedIndex = -1
            Me.tbDATE_PS_NAPRAV.Text = ""
            Me.cmbVALK4.Text = ""
            Me.cmbVALK4.SelectedIndex = -1
            Me.cmbNameVALK4.SelectedIndex = -1
            Me.tbN_RAZR.Text = ""
            Me.tbD_RAZR.Text = ""
            Me.tbSUM_RAZR.Text = ""
            Me.tbD_END_RAZR.Text = ""
            Me.chkF1_VBK_R7_2_1_PRIZ.Checked = False
            Me.tbF1_VBK_R7_2_2_DAYS.Text = ""
        End If
    End Function


    ''' <summary>
    ''' Validates the whole form in a fixed order and returns True only if control reaches the last
    ''' line. Each failing rule leaves the result at False, tells the user, moves to the right tab
    ''' and exits, so the user sees only the first problem. VB's And/Or do not short-circuit, so
    ''' every operand in each condition is evaluated.
    ''' </summary>
    Private Function Check() As Boolean

        Dim RetErr As String
        Dim ResultSub As Boolean
        ' False is the default result; every early Exit Function returns it unchanged.
        Check = False

        ' When PRIZ_PEREOF_FROM_117_TO_138 is set and no row is current in gridPS_MOD
        ' (CurrentRowIndex < 0), any text in the re-registration number, date or D_PRED_PEREOF
        ' fields is refused until such a row exists.
        If Me.PRIZ_PEREOF_FROM_117_TO_138 Then
            If Me.gridPS_MOD.CurrentRowIndex < 0 And (Me.tbN_PS_MOD.Text.Trim.Length > 0 Or Me.tbD_PS_MOD.Text.Trim.Length > 0 Or Me.tbD_PRED_PEREOF.Text.Trim.Length > 0) Then
                Beep()
                MsgBox("Заполните сведения о пероформлении ПС.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
                Me.TabPS_Contract.SelectedTab = TabPS_MOD
                Me.tbN_PS_MOD.Focus()
                Exit Function
            End If
        End If

        ' The bank combo's text is tested without Trim, so a text made only of spaces passes this
        ' check.
        If Me.cmbBanks.Text.Length = 0 Then
            Beep()
            MsgBox("Отсутствует Уполномоченный Банк.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
            Me.cmbBanks.Focus()
            Exit Function
        End If

        ' The passport-number and signing-date rules are skipped entirely when ChbPriz_Project is
        ' checked; the later checks on the other number parts still run.
        If Not Me.ChbPriz_Project.Checked Then
            ' The number is upper-cased in the text box itself, so the change stays on the form
            ' even if a later check fails.
            Me.tbN_PS.Text = Me.tbN_PS.Text.ToUpper()
            ' The five parts are joined with "/" (N_PS/RegN1/RegN2/KodContract/Rezerv) and checked
            ' as one number by VK.Check_Format_PS, whose error text comes back in RetErr and is
            ' shown as is.
            ResultSub = VK.Check_Format_PS(Me.tbN_PS.Text.Trim & "/" & Me.tbRegN1.Text.Trim & "/" & Me.tbRegN2.Text.Trim & "/" & Me.tbKodContract.Text.Trim & "/" & Me.tbRezerv.Text.Trim, RetErr)
            If Not ResultSub Then
                Beep()
                MsgBox(RetErr, MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
                Me.TabPS_Contract.SelectedTab = TabResidentRekvizit
                Me.tbN_PS.Focus()
                Exit Function
            End If
            ' The first four characters of the number are compared as text with "0611". For
            ' example, "0705…" is not less than "0611", so a signing date is required, while
            ' "0510…" is less, so the signing date must stay empty.
            If Me.tbN_PS.Text.Trim.Substring(0, 4) >= "0611" Then
                If Me.tbD_PS.Text.Trim.Length = 0 Then
                    ' A number whose first character is "#" is let through with no signing date;
                    ' any other number gets the error below.
                    If Mid(Me.tbN_PS.Text.Trim, 1, 1) = "#" Then
                    Else
                        Beep()
                        MsgBox("Отсутствует дата подписания ПС.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
                        Me.tbD_PS.Focus()
                        Exit Function
                    End If
                Else
                    ' The signing date must not be earlier than 01.11.2006 or later than today.
                    ' Both sides are passed through Common.FormatDateForEqual before being
                    ' compared.
                    If Common.FormatDateForEqual(Me.tbD_PS.Text.Trim) < Common.FormatDateForEqual("01.11.2006") Then
                        Beep()
                        MsgBox("Дата подписания ПС должна быть не ранее 01 ноября 2006 г.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
                        Me.tbD_PS.Focus()
                        Exit Function
                    End If
                    If Common.FormatDateForEqual(Me.tbD_PS.Text.Trim) > Common.FormatDateForEqual(Format(Date.Now, "dd.MM.yyyy")) Then
                        Beep()
                        MsgBox("Дата подписания ПС должна быть не позже текущей даты.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
                        Me.tbD_PS.Focus()
                        Exit Function
                    End If
                    ' The signing date must match the year and month that start the number. With a
                    ' date of "15.05.2007", Substring(3,2) is "05" and Substring(8,2) is "07", so
                    ' the number must begin "0705". The date must be at least 10 characters long
                    ' and the number at least 4, or Substring throws.
                    If Me.tbD_PS.Text.Trim.Substring(3, 2) <> Me.tbN_PS.Text.Trim.Substring(2, 2) Or Me.tbD_PS.Text.Trim.Substring(8, 2) <> Me.tbN_PS.Text.Trim.Substring(0, 2) Then
                        Beep()
                        MsgBox("Дата подписания ПС должна соответствовать дате в номере ПС.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
                        Me.tbD_PS.Focus()
                        Exit Function
                    End If
                End If
            Else
                ' For numbers below "0611" the signing date must be blank.
                If Me.tbD_PS.Text.Trim.Length > 0 Then
                    Beep()
                    MsgBox("По ПС, оформленным до 01.11.2006, дата подписания ПС не заполняется.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
                    Me.tbD_PS.Focus()
                    Exit Function
                End If
            End If
        End If

        ' The second and third parts of the number must each be exactly four characters after
        ' trimming. An empty value gets its own "missing" message before the length check runs.
        If Me.tbRegN1.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует 2-ая часть Номера ПС.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
            Me.tbRegN1.Focus()
            Exit Function
        End If

        If Me.tbRegN1.Text.Trim.Length <> 4 Then
            Beep()
            MsgBox("Ошибка во 2-ой части Номера ПС.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
            Me.tbRegN1.Focus()
            Exit Function
        End If

        If Me.tbRegN2.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует 3-я часть Номера ПС.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
            Me.tbRegN2.Focus()
            Exit Function
        End If

        If Me.tbRegN2.Text.Trim.Length <> 4 Then
            Beep()
            MsgBox("Ошибка в 3-ей части Номера ПС.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
            Me.tbRegN2.Focus()
            Exit Function
        End If

        If Me.tbRezerv.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует 5-ая часть Номера ПС.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
            Me.tbRezerv.Focus()
            Exit Function
        End If

        ' The fifth part is accepted only as the single characters "0", "1", "2" or "3" after
        ' trimming.
        If Me.tbRezerv.Text.Trim <> "0" And Me.tbRezerv.Text.Trim <> "1" And Me.tbRezerv.Text.Trim <> "2" And Me.tbRezerv.Text.Trim <> "3" Then
            Beep()
            MsgBox("Ошибка в 5-ой части Номера ПС. Допустимые значения 0, 1, 2 или 3", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
            Me.tbRezerv.Focus()
            Exit Function
        End If

        ' CheckResidentRekv and CheckRazreshen below are treated only as pass/fail here. When
        ' either returns False, Check exits without showing a message of its own.
        If Not Me.CheckResidentRekv() Then
            Exit Function
        End If

        If Me.cmbListInPartner.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует Иностранный контрагент.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
            Me.TabPS_Contract.SelectedTab = TabIn_PartnerRekvizit
            Me.cmbListInPartner.Focus()
            Exit Function
        End If

        ' Both saved contract keys must be non-zero. ClsFields resets them to 0, so focus goes to
        ' btnFindDOGOVOR so the user can pick a contract.
        If Me.DOG_ID_Saved = 0 Or Me.DOG_NPP_Saved = 0 Then
            Beep()
            MsgBox("Не выбран Контракт.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
            Me.TabPS_Contract.SelectedTab = TabContractRekvizit
            Me.btnFindDOGOVOR.Focus()
            Exit Function
        End If

        If Me.tbN_KONTR.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует номер Контракта.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
            Me.TabPS_Contract.SelectedTab = TabContractRekvizit
            Me.tbN_KONTR.Focus()
            Exit Function
        End If

        ' Only emptiness is tested here, although the message speaks of an incorrect date. The
        ' next rule then keeps the contract date from being later than today.
        If Me.tbD_KONTR.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Некорректное значение даты.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
            Me.TabPS_Contract.SelectedTab = TabContractRekvizit
            Me.tbD_KONTR.Focus()
            Exit Function
        End If

        If Common.FormatDateForEqual(Me.tbD_KONTR.Text.Trim) > Common.FormatDateForEqual(Format(Date.Now, "dd.MM.yyyy")) Then
            Beep()
            MsgBox("Дата контракта должна быть не больше текущей даты.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
            Me.TabPS_Contract.SelectedTab = TabContractRekvizit
            Me.tbD_KONTR.Focus()
            Exit Function
        End If

        If Me.cmbKVALK.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует код валюты цены.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
            Me.TabPS_Contract.SelectedTab = TabContractRekvizit
            Me.cmbKVALK.Focus()
            Exit Function
        End If

        If Me.tbNameValw.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Код валюты отсутствует в справочнике.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
            Dim k As Integer = Me.cmbKVALK.Items.Count
            MsgBox(k.ToString)
            Me.TabPS_Contract.SelectedTab = TabContractRekvizit
            Me.cmbKVALK.Focus()
            Exit Function
        End If

        If Me.tbSUMK.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует сумма контракта. При невозможности определения суммы контракта, проставляется 0.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
            Me.TabPS_Contract.SelectedTab = TabContractRekvizit
            Me.tbSUMK.Focus()
            Exit Function
        End If

        If Me.tbD_END.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует Дата завершения исполнения обязательств по контракту.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
            Me.TabPS_Contract.SelectedTab = TabContractRekvizit
            Me.tbD_END.Focus()
            Exit Function
        End If

        ' An empty tbR3_G7 is allowed. Any other text must convert with CDbl, which follows the
        ' current culture's number format, to a value greater than zero. For example, "0" and "-5"
        ' fail, and so does text that will not convert.
        If Me.tbR3_G7.Text.Trim.Length = 0 Then
        Else
            Try
                If CDbl(Me.tbR3_G7.Text) <= 0 Then
                    Beep()
                    MsgBox("Некорректное значение суммы.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
                    Me.TabPS_Contract.SelectedTab = TabContractRekvizit
                    Me.tbR3_G7.Focus()
                    Exit Function
                End If
            Catch ext As Exception
                ' Text that CDbl cannot convert is reported the same way as an amount that is not
                ' greater than zero.
                Beep()
                MsgBox("Некорректное значение суммы.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
                Me.TabPS_Contract.SelectedTab = TabContractRekvizit
                Me.tbR3_G7.Focus()
                Exit Function
            End Try
        End If

        ' The close date and the close reason must be filled together or left empty together. A
        ' close date also may not be later than today.
        If Me.tbD_CLOSE.Text.Trim.Length <> 0 Then
            If Common.FormatDateForEqual(Me.tbD_CLOSE.Text.Trim) > Common.FormatDateForEqual(Format(Date.Now, "dd.MM.yyyy")) Then
                Beep()
                MsgBox("Дата должна быть не больше текущей даты.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
                Me.TabPS_Contract.SelectedTab = TabPS_PEREVOD
                Me.tbD_CLOSE.Focus()
                Exit Function
            End If
        End If

        If Me.tbD_CLOSE.Text.Trim.Length <> 0 And Me.cmbO_CLOSE.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Должно быть заполнено Основание закрытия Паспорта сделки.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
            Me.TabPS_Contract.SelectedTab = TabPS_PEREVOD
            Me.cmbO_CLOSE.Focus()
            Exit Function
        End If

        If Me.tbD_CLOSE.Text.Trim.Length = 0 And Me.cmbO_CLOSE.Text.Trim.Length <> 0 Then
            Beep()
            MsgBox("Должна быть заполнена Дата закрытия Паспорта сделки.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
            Me.TabPS_Contract.SelectedTab = TabPS_PEREVOD
            Me.tbD_CLOSE.Focus()
            Exit Function
        End If

        ' An optional second passport number is checked with the same VK.Check_Format_PS, but as
        ' the raw trimmed text rather than a joined five-part number.
        If Me.tbN_PS_DR.Text.Trim.Length > 0 Then
            ResultSub = VK.Check_Format_PS(Me.tbN_PS_DR.Text.Trim, RetErr)
            If Not ResultSub Then
                Beep()
                MsgBox(RetErr, MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
                Me.TabPS_Contract.SelectedTab = TabPS_DR
                Me.tbN_PS_DR.Focus()
                Exit Function
            End If
        End If

        ' The way documents were presented and the date they were presented must be given
        ' together; either one alone is rejected.
        If Me.cmbTYPE_DOC_PRED.Text.Trim.Length = 0 And Me.tbDATE_DOC_PRED.Text.Trim.Length > 0 Then
            Beep()
            MsgBox("Отсутствует Способ представления резидентом документов для оформления, (переоформления, принятия на обслуживание, закрытия) ПС.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
            Me.TabPS_Contract.SelectedTab = TabDopInformation
            Me.cmbTYPE_DOC_PRED.Focus()
            Exit Function
        End If

        If Me.tbDATE_DOC_PRED.Text.Trim.Length = 0 And Me.cmbTYPE_DOC_PRED.Text.Trim.Length > 0 Then
            Beep()
            MsgBox("Отсутствует Дата представления резидентом документов для оформления, (переоформления, принятия на обслуживание, закрытия) ПС.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
            Me.TabPS_Contract.SelectedTab = TabDopInformation
            Me.tbDATE_DOC_PRED.Focus()
            Exit Function
        End If

        ' The name of the bank that first issued the passport is always required, whatever the
        ' other flags are set to.
        If Me.tbNAMEB_OFORM.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует Наименование банка, впервые оформившего Паспорт сделки.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
            Me.TabPS_Contract.SelectedTab = TabDopInformation
            Me.tbNAMEB_OFORM.Focus()
            Exit Function
        End If


        If Not Me.CheckRazreshen Then
            Exit Function
        End If

        ' For the bank's signer, position and full name must be filled together; either one alone
        ' is rejected.
        If Me.tbDOLUpolnomB.Text.Trim.Length = 0 And Me.cmbFIOUpolnomB.Text.Trim.Length > 0 Then
            Beep()
            MsgBox("Отсутствует должность Уполномоченного лица банка.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
            Me.TabPS_Contract.SelectedTab = TabPodpisi
            Me.tbDOLUpolnomB.Focus()
            Exit Function
        End If

        If Me.tbDOLUpolnomB.Text.Trim.Length > 0 And Me.cmbFIOUpolnomB.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует Ф.И.О. Уполномоченного лица банка.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
            Me.TabPS_Contract.SelectedTab = TabPodpisi
            Me.cmbFIOUpolnomB.Focus()
            Exit Function
        End If

        ' The bank signature date, when given, may not be earlier than the passport signing date
        ' or later than today.
        If Me.tbDatePodpisiB.Text.Trim.Length > 0 Then
            If Common.FormatDateForEqual(Me.tbDatePodpisiB.Text.Trim) < Common.FormatDateForEqual(Me.tbD_PS.Text.Trim) Then
                Beep()
                MsgBox("Дата подписи уполномоченным лицом от Банка не должна быть ранее даты подписания ПС.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
                Me.TabPS_Contract.SelectedTab = TabPodpisi
                Me.tbDatePodpisiB.Focus()
                Exit Function
            End If
        End If

        If Me.tbDatePodpisiB.Text.Trim.Length > 0 Then
            If Common.FormatDateForEqual(Me.tbDatePodpisiB.Text.Trim) > Common.FormatDateForEqual(Format(Date.Now, "dd.MM.yyyy")) Then
                Beep()
                MsgBox("Дата подписи уполномоченным лицом от Банка не должна быть позже текущей даты.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
                Me.TabPS_Contract.SelectedTab = TabPodpisi
                Me.tbDatePodpisiB.Focus()
                Exit Function
            End If
        End If

        ' Both of the participant's signature dates share one message, so the control that gets
        ' focus is what shows which date is wrong.
        If Me.tbDatePodpisiR1.Text.Trim.Length > 0 Then
            If Common.FormatDateForEqual(Me.tbDatePodpisiR1.Text.Trim) > Common.FormatDateForEqual(Format(Date.Now, "dd.MM.yyyy")) Then
                Beep()
                MsgBox("Дата подписи уполномоченным лицом от Участника ВЭД не должна быть позже текущей даты.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
                Me.TabPS_Contract.SelectedTab = TabPodpisi
                Me.tbDatePodpisiR1.Focus()
                Exit Function
            End If
        End If

        If Me.tbDatePodpisiR2.Text.Trim.Length > 0 Then
            If Common.FormatDateForEqual(Me.tbDatePodpisiR2.Text.Trim) > Common.FormatDateForEqual(Format(Date.Now, "dd.MM.yyyy")) Then
                Beep()
                MsgBox("Дата подписи уполномоченным лицом от Участника ВЭД не должна быть позже текущей даты.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
                Me.TabPS_Contract.SelectedTab = TabPodpisi
                Me.tbDatePodpisiR2.Focus()
                Exit Function
            End If
        End If

        If Me.tbDOLUpolnomB.Text.Trim.Length = 0 And Me.cmbFIOUpolnomB.Text.Trim.Length > 0 Then
            Beep()
            MsgBox("Отсутствует должность уполномоченного лица Банка.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
            Me.TabPS_Contract.SelectedTab = TabPodpisi
            Me.tbDOLUpolnomB.Focus()
            Exit Function
        End If

        If Me.tbDOLUpolnomB.Text.Trim.Length > 0 And Me.cmbFIOUpolnomB.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует Ф.И.О. уполномоченного лица Банка.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
            Me.TabPS_Contract.SelectedTab = TabPodpisi
            Me.cmbFIOUpolnomB.Focus()
            Exit Function
        End If

        ' For the participant's first signer, a position without a full name is rejected, but a
        ' full name without a position is accepted. The second signer below follows the same
        ' one-way rule.
        If Me.cmbFIOUpolnomR1.Text.Trim.Length = 0 And Me.tbDOLUpolnomR1.Text.Trim.Length > 0 Then
            Beep()
            MsgBox("Отсутствует Ф.И.О. уполномоченного лица Участника ВЭД с правом первой подписи.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
            Me.TabPS_Contract.SelectedTab = TabPodpisi
            Me.cmbFIOUpolnomR1.Focus()
            Exit Function
        End If

        If Me.tbDOLUpolnomR2.Text.Trim.Length > 0 And Me.cmbFIOUpolnomR2.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует Ф.И.О. уполномоченного лица Участника ВЭД с правом второй подписи.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
            Me.TabPS_Contract.SelectedTab = TabPodpisi
            Me.cmbFIOUpolnomR2.Focus()
            Exit Function
        End If

        ' Reached only after every rule above has passed; this is the single place the result
        ' becomes True.
        Check = True
    End Function

End Class
End Namespace
