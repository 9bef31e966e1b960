' Handles field events for a form that records a sum in two currencies with a conversion rate. It
' covers Enter-key moves between fields and tabs, input filtering and formatting through the
' Common helpers, and recalculation across fields. Paired code and name combo boxes for country,
' currency and bank country stay on the same row because each copies its SelectedIndex to the
' other, and typed codes are checked with FindStringExact when validated. Leaving the rate field
' recomputes the counter sum or the rate. Leaving the report date re-derives contract dates, locks
' the instruction radio buttons and refills the operation codes, and a stored procedure supplies
' the next free sequence number.
Imports System.Data.SqlClient


Namespace VELVATIX
Partial Public Class FrmOplataD
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' On leaving the rate field, the rate is first normalised by Common.FormatInputKOEF, then two
    ''' passes run in order. The first fills an empty counter sum from the rate, and the second
    ''' derives the rate back from the two sums whenever both are present, so the rate shown at the
    ''' end is the one the sums imply.
    ''' </summary>
    Private Sub tbKKURS_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbKKURS.LostFocus

        Common.FormatInputKOEF(tbKKURS)

        ' Runs only when the payment sum and rate are filled and the counter sum is blank.
        ' Example: rate 75 and payment sum 100 in different currencies give a counter sum of 7500
        ' with two decimals.
        If tbSUMP.Text.Trim.Length > 0 And tbKKURS.Text.Trim.Length > 0 And tbSUMK.Text.Trim.Length = 0 Then
            ' Equal currency codes mean no conversion: the rate is forced to 1 with eight decimals
            ' and the counter sum copies the payment sum text as it stands.
            If CStr(cmbVALP.Text.Trim) = CStr(cmbVALK.Text.Trim) Then
                tbKKURS.Text = CDec("1").ToString("N8")
                tbSUMK.Text = tbSUMP.Text
            Else
                tbSUMK.Text = (CDec(tbKKURS.Text) * CDec(tbSUMP.Text)).ToString("N2")
            End If

        End If


        ' This pass also runs right after the first pass fills the counter sum, so the rate is
        ' recomputed as counter sum divided by payment sum: 7500 / 100 gives 75.00000000.
        If tbSUMP.Text.Trim.Length > 0 And tbSUMK.Text.Trim.Length > 0 Then

            ' Applies the same equal-currency rule as the first pass, so equal codes end with rate
            ' 1 and identical sums.
            If CStr(cmbVALP.Text.Trim) = CStr(cmbVALK.Text.Trim) Then
                tbKKURS.Text = CDec("1").ToString("N8")
                tbSUMK.Text = tbSUMP.Text
            Else
                ' A payment sum of zero or less is not used as a divisor; the rate becomes 0
                ' instead.
                If CDec(tbSUMP.Text.Trim) > 0 Then
                    tbKKURS.Text = (CDec(tbSUMK.Text) / CDec(tbSUMP.Text)).ToString("N8")
                Else
                    tbKKURS.Text = CDec("0").ToString("N8")
                End If
            End If
        End If

    End Sub

    Private Sub tbKKURS_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbKKURS.TextChanged
        'фильтруем введеные символы
        Common.FiltrInputSum(tbKKURS)
    End Sub

    ''' <summary>
    ''' Enter in the country code jumps to the services tab and its first field instead of the next
    ''' control in tab order; the name combo does the same.
    ''' </summary>
    Private Sub CmbCountry_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbCountry.KeyDown
        If e.KeyCode = Keys.Enter Then
            tabOPLATA_D.SelectedTab = tabUSLUGI
            cmbVID_USLUG.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Code and name lists are paired by position, so both must be filled with the same rows in the
    ''' same order; the name handler copies the index back the other way.
    ''' </summary>
    Private Sub CmbCountry_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCountry.SelectedIndexChanged
        CmbNameCountry.SelectedIndex = cmbCountry.SelectedIndex
    End Sub

    ''' <summary>
    ''' Validation maps the typed text to a list row. An empty code clears the name, while an
    ''' unknown code gets SelectedIndex -1 (the no-match result of FindStringExact), shows the error
    ''' and returns focus to the code field.
    ''' </summary>
    Private Sub CmbCountry_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCountry.Validated
        If cmbCountry.Text.Trim.Length = 0 Then
            CmbNameCountry.SelectedIndex = -1
        Else
            'устанавливаем SelectIndex
            cmbCountry.SelectedIndex = cmbCountry.FindStringExact(cmbCountry.Text.Trim)
            If cmbCountry.SelectedIndex < 0 Then

                Common.MsgError("Код страны отсутствует в справочнике.", "Сообщение")
                cmbCountry.Focus()
                CmbNameCountry.SelectedIndex = -1
                Exit Sub
            End If
        End If
    End Sub

    Private Sub CmbNameCountry_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CmbNameCountry.KeyDown
        If e.KeyCode = Keys.Enter Then
            tabOPLATA_D.SelectedTab = tabUSLUGI
            cmbVID_USLUG.Focus()
        End If
    End Sub

    Private Sub CmbNameCountry_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbNameCountry.SelectedIndexChanged
        cmbCountry.SelectedIndex = CmbNameCountry.SelectedIndex
    End Sub

    Private Sub tbD_REFER_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_REFER.TextChanged
        ' фильтруем даты
        Common.FiltrInputDate(tbD_REFER)
    End Sub

    ''' <summary>
    ''' Enter acts like Tab here and in the other handlers with this body: Handled stops further
    ''' processing of the key, and SelectNextControl moves forward over tab stops, into nested
    ''' containers, wrapping around after the last control.
    ''' </summary>
    Private Sub tbD_REFER_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_REFER.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Leaving the report date formats it. If the date is valid, a filled term list drives
    ''' Recalc_D_KONTR_SROK; otherwise an existing contract date drives Recalc_KONTR_SROK.
    ''' </summary>
    Private Sub tbD_REFER_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_REFER.LostFocus
        'форматируем дату
        Common.FormatInputDate(tbD_REFER)
        'проверяем дату
        If tbD_REFER.Text.Trim.Length > 0 Then
            If Common.CheckDate(tbD_REFER.Text.Trim) = True Then

                If cmbKONTR_SROK.Text.Trim.Length > 0 Then
                    Recalc_D_KONTR_SROK()
                Else
                    'пересчет даты контракта
                    If tbD_KONTR_SROK.Text.Trim.Length > 0 Then
                        Recalc_KONTR_SROK()
                    End If
                End If
            End If
        End If


        If tbD_REFER.Text.Trim.Length > 0 Then
            ' Relies on FormatDateForEqual returning values that compare in calendar order. From
            ' the threshold date on, RadioBtn_138I is checked and, since Enabled is set to
            ' Checked, it stays enabled while RadioBtn_117I is disabled; earlier or empty dates
            ' let the user pick either.
            If Common.FormatDateForEqual(tbD_REFER.Text.Trim) >= Common.FormatDateForEqual("01.10.2012") Then
                'Если дата по отчету больше или равна 01.10.2012 , то 138-И
                RadioBtn_138I.Checked = True
                RadioBtn_117I.Checked = False
                RadioBtn_138I.Enabled = RadioBtn_138I.Checked
                RadioBtn_117I.Enabled = RadioBtn_117I.Checked
            Else
                RadioBtn_138I.Enabled = True
                RadioBtn_117I.Enabled = True
            End If
        Else
            RadioBtn_138I.Enabled = True
            RadioBtn_117I.Enabled = True
        End If

        'Если значение даты изменилось, то перезаполняем список кодов операции
        If strD_REFER <> tbD_REFER.Text.Trim Then
            FillCmbKODOP()
        End If

    End Sub

    ''' <summary>
    ''' Enter goes to the expected date when that field is enabled; otherwise it switches to
    ''' tabIN_PART and focuses cmbListInPartner.
    ''' </summary>
    Private Sub tbN_REFER_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbN_REFER.KeyDown
        If e.KeyCode = Keys.Enter Then
            If tbD_OZHID.Enabled = True Then
                tbD_OZHID.Focus()
            Else
                tabOPLATA_D.SelectedTab = tabIN_PART
                cmbListInPartner.Focus()
            End If
        End If
    End Sub

    Private Sub tbD_PLAT_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PLAT.TextChanged
        ' фильтруем даты
        Common.FiltrInputDate(tbD_PLAT)
    End Sub

    Private Sub tbD_PLAT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_PLAT.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub tbD_PLAT_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PLAT.LostFocus
        'форматируем дату
        Common.FormatInputDate(tbD_PLAT)
    End Sub

    Private Sub tbN_PLAT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbN_PLAT.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub tbN_PS_OLD_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbN_PS_OLD.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub tbN_KONTR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbN_KONTR_OLD.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub tbPRIM_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbPRIM.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub cmbNumSchet_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbNumSchet.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub cmbDIRECTION_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbDIRECTION.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Enter jumps to the account list rather than following the tab order.
    ''' </summary>
    Private Sub cmbPS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbPS.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            cmbNumSchet.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Only a carriage return is swallowed; every other character reaches the focused control.
    ''' </summary>
    Private Sub FrmOplataD_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        'откючаем вызов первого попавшегося контрола при нажатии Enter
        If CStr(e.KeyChar) = ControlChars.Cr Then
            e.Handled = True
        End If
    End Sub

    Private Sub tbNPP_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbNPP.TextChanged
        ' фильтруем цифры
        Common.FiltrInputNumber(tbNPP)
    End Sub

    Private Sub tbNPP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbNPP.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub cmbTYPE_99010_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbTYPE_99010.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Choosing a bank country syncs the name list, then clears and locks the account number and
    ''' its add, find and clear buttons; clearing the country unlocks them. FillDIRECTION runs in
    ''' both cases, so the direction list follows the country.
    ''' </summary>
    Private Sub cmbKODS_IN_BANK_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKODS_IN_BANK.SelectedIndexChanged
        cmbNameCountry_IN_BANK.SelectedIndex = cmbKODS_IN_BANK.SelectedIndex

        'При смене страны создания сбрасываем списки счетов, направлений
        If cmbKODS_IN_BANK.Text.Trim.Length = 0 Then
            cmbNumSchet.Enabled = True
            btnAddSchet.Enabled = True
            btnFindSchet.Enabled = True
            btnClearSchet.Enabled = True
        Else
            cmbNumSchet.SelectedIndex = -1
            cmbNumSchet.Enabled = False
            btnAddSchet.Enabled = False
            btnFindSchet.Enabled = False
            btnClearSchet.Enabled = False
        End If

        FillDIRECTION()
    End Sub

    Private Sub cmbNameCountry_IN_BANK_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNameCountry_IN_BANK.SelectedIndexChanged
        cmbKODS_IN_BANK.SelectedIndex = cmbNameCountry_IN_BANK.SelectedIndex
    End Sub

    Private Sub cmbKODS_IN_BANK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbKODS_IN_BANK.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub ChkPRIZ_OUT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChkPRIZ_OUT.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub cmbNameCountry_IN_BANK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbNameCountry_IN_BANK.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' The Enter chain here runs partner list, partner banks, then country if enabled, else the
    ''' services tab.
    ''' </summary>
    Private Sub cmbListInPartner_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbListInPartner.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            cmbIN_PART_BANKS.Focus()
        End If
    End Sub

    Private Sub cmbIN_PART_BANKS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbIN_PART_BANKS.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            If cmbCountry.Enabled = True Then
                cmbCountry.Focus()
            Else
                tabOPLATA_D.SelectedTab = tabUSLUGI
                cmbVID_USLUG.Focus()
            End If
        End If
    End Sub

    Private Sub cmbKODUSL_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbVID_USLUG.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' On focus loss a typed code is matched to a list row, so SelectedIndex, which the tooltip
    ''' reads, follows the text; empty text leaves the selection as it is.
    ''' </summary>
    Private Sub cmbKODUSL_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVID_USLUG.LostFocus
        If cmbVID_USLUG.Text.Trim.Length = 0 Then
            Exit Sub
        Else
            'устанавливаем SelectIndex
            cmbVID_USLUG.SelectedIndex = cmbVID_USLUG.FindStringExact(cmbVID_USLUG.Text.Trim)
        End If
    End Sub


    ''' <summary>
    ''' Validation repeats the match and gates btnFillFromTabOPLATA: the button is enabled only when
    ''' the code is found, and disabled for empty or unknown codes.
    ''' </summary>
    Private Sub cmbKODUSL_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVID_USLUG.Validated
        If cmbVID_USLUG.Text.Trim.Length = 0 Then
            btnFillFromTabOPLATA.Enabled = False
            Exit Sub
        Else
            'устанавливаем SelectIndex
            cmbVID_USLUG.SelectedIndex = cmbVID_USLUG.FindStringExact(cmbVID_USLUG.Text.Trim)
            If cmbVID_USLUG.SelectedIndex < 0 Then
                Common.MsgError("Код вида работ, услуг, результатов интеллектуальной деятельности отсутствует в справочнике.", "Сообщение")
                tabOPLATA_D.SelectedTab = tabUSLUGI
                cmbVID_USLUG.Focus()
                btnFillFromTabOPLATA.Enabled = False
                Exit Sub
            Else
                btnFillFromTabOPLATA.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' List items and DS_Vid_Uslug rows share positions, so the selected index reads the service
    ''' name from the table row with the same index.
    ''' </summary>
    Private Sub cmbKODUSL_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmbVID_USLUG.MouseMove
        If cmbVID_USLUG.SelectedIndex >= 0 Then
            TTKodUsl.SetToolTip(cmbVID_USLUG, DS_Vid_Uslug.Tables(0).Rows(cmbVID_USLUG.SelectedIndex)("NAME_USLUG").ToString())
        End If
    End Sub

    Private Sub cmbVID_DIRECTION_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbVID_DIRECTION.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Enter in the services note moves on to the contract tab.
    ''' </summary>
    Private Sub tbPRIM_USL_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbPRIM_USL.KeyDown
        If e.KeyCode = Keys.Enter Then
            tabOPLATA_D.SelectedTab = TabDOGOVOR
            tbVID_KONTR.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter goes to the contract term list if it is enabled. Otherwise it goes to the payment tab
    ''' and lands on the bank list, or on the sequence number field when the bank list is locked.
    ''' </summary>
    Private Sub tbPRIM_BANKS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbPRIM_BANK.KeyDown
        If e.KeyCode = Keys.Enter Then
            If cmbKONTR_SROK.Enabled = True Then
                cmbKONTR_SROK.Focus()
            Else
                tabOPLATA_D.SelectedTab = TabOPLATA
                If cmbBanks.Enabled = True Then
                    cmbBanks.Focus()
                Else
                    tbNPP.Focus()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Index 0 is skipped and rows are offset by one, so the list has one leading item with no
    ''' table row: item 3 shows the name from row 2.
    ''' </summary>
    Private Sub cmbVID_DIRECTION_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmbVID_DIRECTION.MouseMove
        If cmbVID_DIRECTION.SelectedIndex > 0 Then
            TTKodUsl.SetToolTip(cmbVID_DIRECTION, DS_Vid_Direction.Tables(0).Rows(cmbVID_DIRECTION.SelectedIndex - 1)("NAME_DIRECTION").ToString())
        End If
    End Sub

    Private Sub tbD_VAL_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_VAL.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub tbD_VAL_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_VAL.LostFocus
        Common.FormatInputDate(tbD_VAL)
    End Sub

    Private Sub tbD_VAL_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_VAL.TextChanged
        Common.FiltrInputDate(tbD_VAL)
    End Sub

    Private Sub cmbNumSchet_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNumSchet.LostFocus
        'при анулировании номера счета анулируем код валюты счета
        If cmbNumSchet.Text.Trim.Length = 0 Then
            tbKodValwSchet.Text = ""
        End If
    End Sub

    Private Sub cmbKOD_VAL_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbKOD_VAL.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' The amount in the chosen currency is copied from whichever sum has that currency, the
    ''' payment sum checked first; if neither matches, the current amount is kept.
    ''' </summary>
    Private Sub cmbKOD_VAL_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKOD_VAL.LostFocus
        If CStr(cmbVALP.Text.Trim) = CStr(cmbKOD_VAL.Text.Trim) Then
            tbSUM_VAL.Text = tbSUMP.Text
        ElseIf CStr(cmbVALK.Text.Trim) = CStr(cmbKOD_VAL.Text.Trim) Then
            tbSUM_VAL.Text = tbSUMK.Text
        End If
    End Sub
    Private Sub cmbKOD_VAL_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKOD_VAL.SelectedIndexChanged
        cmbNameKOD_VAL.SelectedIndex = cmbKOD_VAL.SelectedIndex
    End Sub
    ''' <summary>
    ''' Same validation as the country code: an unknown currency code is reported, refocused and its
    ''' name list cleared.
    ''' </summary>
    Private Sub cmbKOD_VAL_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKOD_VAL.Validated
        If cmbKOD_VAL.Text.Trim.Length = 0 Then
            cmbNameKOD_VAL.SelectedIndex = -1
        Else

            'устанавливаем SelectIndex
            cmbKOD_VAL.SelectedIndex = cmbKOD_VAL.FindStringExact(cmbKOD_VAL.Text.Trim)
            If cmbKOD_VAL.SelectedIndex < 0 Then

                Common.MsgError("Код валюты отсутствует в справочнике.", "Сообщение")
                cmbKOD_VAL.Focus()
                cmbNameKOD_VAL.SelectedIndex = -1
                Exit Sub
            End If

        End If

    End Sub

    Private Sub cmbNameKOD_VAL_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNameKOD_VAL.SelectedIndexChanged
        cmbKOD_VAL.SelectedIndex = cmbNameKOD_VAL.SelectedIndex

    End Sub

    Private Sub cmbNameKOD_VAL_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbNameKOD_VAL.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub tbSUM_VAL_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbSUM_VAL.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub tbSUM_VAL_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUM_VAL.LostFocus
        'форматируем сумму
        Common.FormatInputSum(tbSUM_VAL)
    End Sub

    Private Sub tbSUM_VAL_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUM_VAL.TextChanged
        'фильтруем введеные символы
        Common.FiltrInputSum(tbSUM_VAL)
    End Sub


    ''' <summary>
    ''' MouseMove sets a tooltip only while a row is selected, so the old service name is removed
    ''' here once the text is emptied.
    ''' </summary>
    Private Sub cmbVID_USLUG_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVID_USLUG.TextChanged
        If cmbVID_USLUG.Text.Trim.Length = 0 Then
            TTKodUsl.SetToolTip(cmbVID_USLUG, "")
        End If

    End Sub

    Private Sub cmbBanks_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbBanks.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub
    ''' <summary>
    ''' Changing the bank reloads both dependent lists, accounts first, then the PS list.
    ''' </summary>
    Private Sub cmbBanks_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBanks.SelectedIndexChanged
        FillSchets_For_Bank()
        FillPS_For_Bank()

    End Sub


    ''' <summary>
    ''' The PS list, its text and DS_PS are cleared before the empty-bank exit, so with no bank
    ''' chosen the list stays empty.
    ''' </summary>
    Private Sub FillPS_For_Bank()
        Dim Status As Integer
        cmbPS.Items.Clear()
        cmbPS.Text = ""
        DS_PS.Clear()

        If cmbBanks.Text.Trim.Length = 0 Then Exit Sub
        ' BANK_ID is read from the DS_Banks row at the bank list's selected index, so that list
        ' must mirror the table's row order. A non-zero status clears the PS selection, enables
        ' the contract find and clear buttons and hides the link hint; a zero status leaves them
        ' as they are.
        Status = VK.Read_PS_For_Bank(cmbPS, DS_PS, DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex)("BANK_ID"), 0)
        If Status <> 0 Then
            cmbPS.SelectedIndex = -1
            btnFindDOGOVOR.Enabled = True
            BtnClrDogovor.Enabled = True
            LblLinkPSorDOGInfo.Visible = False
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Returns the next sequence number for RESIDENT_ID_Saved, read from the NPP column of the
    ''' first returned row, or -1 after any failure, which is also reported in a message.
    ''' </summary>
    Private Function NextFreeOplataNPP() As Integer
        Dim S_DA As SqlDataAdapter
        Dim DS_NPP As New DataSet
        Dim SQLString As String

        Dim retVal As Integer
        'по умолчанию будем возвращать -1
        retVal = -1

        Try
            SQLString = "EXECUTE U_OPLATA_DEF_NPP @RESIDENT_ID = @RESIDENT_ID"

            ' gConString serves as the connection; Fill opens it when it is closed, and the
            ' Finally block closes it after success and error alike.
            S_DA = New SqlDataAdapter(SQLString, gConString)
            S_DA.SelectCommand.Parameters.Add(New SqlParameter("@RESIDENT_ID", RESIDENT_ID_Saved))
            S_DA.Fill(DS_NPP)

            ' An empty result makes Rows(0) throw and a null NPP makes Convert.ToInt32 throw; both
            ' land in the Catch and yield -1.
            retVal = Convert.ToInt32(DS_NPP.Tables(0).Rows(0)("NPP"))


        Catch ex As Exception
            retVal = -1
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_OPLATA_DEF_NPP: " & Chr(13) & Chr(10) & ex.ToString, "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try
        Return retVal
    End Function

#Region "Раздел распределения контролей по отчетам бухгалтерии"

    ''' <summary>
    ''' Locks fields for this distribution case: each instruction radio button stays enabled only if
    ''' it is the checked one, and the bank, PS, currency, direction, operation code, type and
    ''' contract search controls are disabled.
    ''' </summary>
    Private Sub SetDisFieldsForRaspredPD()
        RadioBtn_138I.Enabled = RadioBtn_138I.Checked
        RadioBtn_117I.Enabled = RadioBtn_117I.Checked
        cmbBanks.Enabled = False
        cmbPS.Enabled = False
        cmbVALK.Enabled = False
        cmbNameVALK.Enabled = False
        cmbDIRECTION.Enabled = False
        cmbKODOP.Enabled = False
        btnSelectKODOP.Enabled = False
        cmbTYPE.Enabled = False
        btnFindDOGOVOR.Enabled = False
        BtnClrDogovor.Enabled = False
    End Sub

    ''' <summary>
    ''' Same lock as SetDisFieldsForRaspredPD except for btnSelectKODOP, which this variant leaves
    ''' unchanged.
    ''' </summary>
    Private Sub SetDisFieldsForRaspredVozv()
        RadioBtn_138I.Enabled = RadioBtn_138I.Checked
        RadioBtn_117I.Enabled = RadioBtn_117I.Checked
        cmbBanks.Enabled = False
        cmbPS.Enabled = False
        cmbVALK.Enabled = False
        cmbNameVALK.Enabled = False
        cmbDIRECTION.Enabled = False
        cmbKODOP.Enabled = False
        cmbTYPE.Enabled = False
        btnFindDOGOVOR.Enabled = False
        BtnClrDogovor.Enabled = False
    End Sub

    ''' <summary>
    ''' The remainder is the counter sum minus the total distributed: 1000 - 250 gives 750, which is
    ''' then formatted as a sum. With no distributed total, the remainder field is left alone,
    ''' though the copied counter sum still updates.
    ''' </summary>
    Private Sub RecalcOstatok()
        'Пересчитываем остаток
        TxtRasp_SUMK.Text = tbSUMK.Text
        If TxtRasp_SUMK_Raspred_All.Text.Trim.Length > 0 Then
            TxtRasp_SUMK_Ostatok.Text = (CDbl(tbSUMK.Text.Trim) - CDbl(TxtRasp_SUMK_Raspred_All.Text.Trim)).ToString
            Common.FormatInputSum(TxtRasp_SUMK_Ostatok)
        End If

    End Sub

    Private Sub TxtRasp_SUMK_Raspred_All_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtRasp_SUMK_Raspred_All.TextChanged
        Common.FiltrInputSum(TxtRasp_SUMK_Raspred_All)
    End Sub

    Private Sub TxtRasp_SUMK_Ostatok_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtRasp_SUMK_Ostatok.TextChanged
        Common.FiltrInputSum(TxtRasp_SUMK_Ostatok)
    End Sub

    Private Sub TxtRasp_SUMK_Raspred_PD_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtRasp_SUMK_Raspred_PD.TextChanged
        Common.FiltrInputSum(TxtRasp_SUMK_Raspred_PD)
    End Sub
    Private Sub TxtRasp_SUMK_Raspred_Vozvrat_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtRasp_SUMK_Raspred_Vozvrat.TextChanged
        Common.FiltrInputSum(TxtRasp_SUMK_Raspred_Vozvrat)
    End Sub

#End Region


    ''' <summary>
    ''' Picks the operation code tuner from one character: position 20 of a PS text exactly 22
    ''' characters long, or else the first character of the contract kind; with neither, nothing
    ''' opens.
    ''' </summary>
    Private Sub btnTuningKODOP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTuningKODOP.Click
        Dim Forma As New FrmTunerVIDOP
        Dim KtoNapolnyal_KODOP As String = ""

        If cmbPS.Text.Trim.Length > 0 And cmbPS.Text.Length = 22 Then
            KtoNapolnyal_KODOP = Mid(cmbPS.Text, 20, 1)
        ElseIf tbVID_KONTR.Text.Trim.Length > 0 Then
            KtoNapolnyal_KODOP = Mid(tbVID_KONTR.Text, 1, 1)
        Else
            Exit Sub
        End If

        ' A blank selected character, such as a space at position 20, also stops here.
        If KtoNapolnyal_KODOP.Trim.Length = 0 Then Exit Sub

        ' Characters 1-4 and 9 select the contract setup and 5 and 6 the credit setup; any other
        ' character leaves Tag unset but the dialog still opens. Example: a PS text whose 20th
        ' character is 6 opens the credit setup.
        Select Case KtoNapolnyal_KODOP.Trim
            Case "1", "2", "3", "4", "9"
                Forma.Tag = "KODOP_FOR_KONTRAKT"
            Case "5", "6"
                Forma.Tag = "KODOP_FOR_KREDIT"

        End Select

        ' The dialog is modal, so the operation code list is refilled only after it closes and
        ' picks up any changes made there.
        Forma.ShowDialog()
        'перезаполняем список кодов операции
        FillCmbKODOP()

    End Sub
End Class

End Namespace
