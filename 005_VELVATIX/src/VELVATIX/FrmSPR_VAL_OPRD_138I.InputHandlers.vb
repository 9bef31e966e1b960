' Handles keyboard navigation, input filtering and linked-field recalculation for the form's entry
' controls. Enter either sends focus to a fixed control or uses SelectNextControl to move to the
' next tab stop, and KeyPress handlers swallow the carriage return it produces. Date, sum and
' number boxes call the Common filters on every text change and the Common formatters on focus
' loss. Code and name combos for both currencies keep the same SelectedIndex, so both lists must
' be loaded in the same order. Choosing or validating cmbPS reloads the operation-code and
' contract-currency lists and locks or unlocks the contract fields, while the sum and rate boxes
' recompute each other when they lose focus.
#Region "Imports"
Imports VELVATIX.Common
#End Region

Namespace VELVATIX
Partial Public Class FrmSPR_VAL_OPRD_138I
    Inherits System.Windows.Forms.Form

#Region " Variables "
#End Region

#Region "Переменные на уровне формы"

#End Region

    '*** событие KeyDown выбор по ENTER
    Private Sub tbNumberSpravki_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbNumberSpravki.KeyDown
        ' Enter jumps straight to tbD_PRED instead of following the tab order, and e.Handled is
        ' left unset here.
        If e.KeyCode = Keys.Enter Then tbD_PRED.Focus()
    End Sub
    
    Private Sub tbD_PRED_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbD_PRED.TextChanged
        ' TextChanged also fires when code assigns Text, so the date filter sees programmatic
        ' values as well as typed ones.
        Common.FiltrInputDate(tbD_PRED)
    End Sub
    Private Sub tbD_PRED_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PRED.LostFocus
        ' Formatting happens only on focus loss, so a partly typed date stays as typed until the
        ' user leaves the box.
        Common.FormatInputDate(tbD_PRED)
    End Sub

    Private Sub tbD_UVED_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_UVED.TextChanged
        Common.FiltrInputDate(tbD_UVED)
    End Sub

    Private Sub tbD_UVED_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_UVED.LostFocus
        Common.FormatInputDate(tbD_UVED)
    End Sub

    '*** событие KeyDown выбор по ENTER
    Private Sub tbD_PRED_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_PRED.KeyDown
        ' Enter from the date box goes directly to tbD_PRED_BANK, skipping whatever sits between
        ' them in the tab order.
        If e.KeyCode = Keys.Enter Then tbD_PRED_BANK.Focus()
    End Sub

    '*** событие KeyDown выбор по ENTER
    Private Sub tbNPP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbNPP.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Marking the key handled, then calling SelectNextControl with forward, tabStopOnly,
            ' nested and wrap all True, moves to the next tab stop and wraps to the first one
            ' after the last.
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub tbN_UVED_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbN_UVED.LostFocus
        ' Collapsing the selection on exit leaves just a caret, so the text does not remain
        ' highlighted.
        tbN_UVED.SelectionLength = 0
    End Sub

    Private Sub tbN_UVED_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbN_UVED.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Same Enter-to-next-tab-stop pattern as tbNPP_KeyDown.
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    '*** событие KeyDown выбор по ENTER
    Private Sub cmbNumSchet_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbNumSchet.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' The target depends on cmbKODS_IN_BANK.Enabled, so Enter never lands on that combo
            ' while it is disabled and goes to tbNPP instead.
            If cmbKODS_IN_BANK.Enabled Then cmbKODS_IN_BANK.Focus() Else tbNPP.Focus()
        End If
    End Sub

    Private Sub tbD_SPR_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_SPR.GotFocus
        ' With the selection collapsed on entry, typing inserts at the caret instead of replacing
        ' the whole date.
        tbD_SPR.SelectionLength = 0
    End Sub
    '*** событие KeyDown выбор по ENTER
    Private Sub tbD_SPR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_SPR.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub
    '*** событие KeyDown выбор по ENTER
    Private Sub cmbDIRECTION_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbDIRECTION.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub
    Private Sub cmbKODOP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbKODOP.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub
    Private Sub cmbVALP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbVALP.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub
    Private Sub tbSUMP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbSUMP.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub tbN_DOG_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbN_DOG.LostFocus
        tbN_DOG.SelectionLength = 0
    End Sub
    Private Sub tbN_ZA_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbN_DOG.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub
    Private Sub cmbPS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbPS.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub tbSUMK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbSUMK.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub
    Private Sub tbKKURS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbKKURS.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub tbD_UVED_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_UVED.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    '*** запрет перехода на новую строку при нажатии Enter
    Private Sub FrmSPR_VAL_OPRD_138I_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Chr(13) is the character Enter produces, and marking it handled stops it from being
        ' processed as input. Navigation on Enter is left to the KeyDown handlers.
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub

    Private Sub cmbNumSchet_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbNumSchet.KeyPress
        ' Each combo also consumes the carriage return itself, so suppression does not depend on
        ' the form-level handler.
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub
    Private Sub cmbDIRECTION_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbDIRECTION.KeyPress
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub
    Private Sub cmbKODOP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbKODOP.KeyPress
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub
    Private Sub cmbVALP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbVALP.KeyPress
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub
    Private Sub cmbNameVALP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbNameVALP.KeyPress
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub
    Private Sub cmbPS_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbPS.KeyPress
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub
    '*** обработчик события VALIDATED - проверка по названию вида операции
    Private Sub cmbKODOP_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKODOP.Validated
        ' Empty or blank text clears tbKODOP, and otherwise tbKODOP gets KodopName of the trimmed
        ' code. SetEnabled_D_OZHID runs in both branches, after tbKODOP has been updated.
        If (cmbKODOP.Text.Trim.Length > 0) Then
            tbKODOP.Text = KodopName(cmbKODOP.Text.Trim)
        Else
            tbKODOP.Text = ""
        End If
        SetEnabled_D_OZHID() ' устанавливаем доступность TextBox дата
    End Sub

    '*** обработчик события LostFocus 
    Private Sub cmbKODOP_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKODOP.LostFocus
        ' Clears the selection, then, for non-empty text, re-selects the item whose text matches
        ' exactly. FindStringExact returns -1 when nothing matches, so typed text that is not in
        ' the list leaves no item selected.
        cmbKODOP.SelectionLength = 0
        If Len(cmbKODOP.Text.Trim) <> 0 Then
            cmbKODOP.SelectedIndex = cmbKODOP.FindStringExact(cmbKODOP.Text.Trim())
        End If
    End Sub

    '*** обработчик событий SelectedIndexChanged & Validated 
    Private Sub cmbVALP_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVALP.SelectedIndexChanged
        '--- связываем с индексом остальные cmb
        cmbNameVALP.SelectedIndex = cmbVALP.SelectedIndex
    End Sub
    ''' <summary>
    ''' Mirror of the handler above. Setting SelectedIndex to its current value raises no
    ''' SelectedIndexChanged, so the two handlers stop after one exchange and do not loop.
    ''' </summary>
    Private Sub cmbNameVALP_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNameVALP.SelectedIndexChanged
        '--- связываем с индексом остальные cmb
        cmbVALP.SelectedIndex = cmbNameVALP.SelectedIndex
    End Sub
    Private Sub cmbVALP_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVALP.Validated
        ' An exact lookup by code: if the typed code is missing, SelectedIndex becomes -1, the
        ' error is shown, focus returns to the box and the name combo is cleared. Empty text just
        ' clears the name combo.
        If Len(cmbVALP.Text.Trim) <> 0 Then
            '--- ищем по коду ВАЛЮТЫ
            cmbVALP.SelectedIndex = cmbVALP.FindStringExact(cmbVALP.Text.Trim())
            If cmbVALP.SelectedIndex < 0 Then ' не найдено
                MsgError("Код валюты отсутствует в справочнике.", "Сообщение")
                cmbVALP.Focus()
                cmbNameVALP.SelectedIndex = -1
            End If
        Else
            cmbNameVALP.SelectedIndex = -1
        End If
    End Sub

    '*** обработчик событий SelectedIndexChanged & Validated
    Private Sub cmbPS_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPS.SelectedIndexChanged
        Dim Index_PS As Integer
        Dim returnValue As Integer

        Index_PS = cmbPS.SelectedIndex ' сохраняем индекс ПАСПОРТА СДЕЛКИ
        ' A row is used only when an item is selected and the text is exactly 22 characters long.
        ' Substring(19, 1) then takes the 20th character, which becomes the filter passed to
        ' Read_VIDOP_DS_2 together with a fixed date string.
        If (Index_PS >= 0) And (cmbPS.Text.Length = 22) Then
            ' The items and DS_KODOP are cleared before each reload so entries do not pile up
            ' across selections.
            cmbKODOP.Items.Clear()
            DS_KODOP.Clear()
            '--- Добавление КОДОВ ОПЕРАЦИИ   
            returnValue = Read_VIDOP_DS_2(cmbKODOP, DS_KODOP, cmbPS.Text.Substring(19, 1), "01.10.2012")
            ' When the load reports failure, the operation-code selection is reset.
            If returnValue = False Then
                cmbKODOP.SelectedIndex = -1
            End If
            btnTuningKODOP.Enabled = True ' устанавливаем в доступный режим btn Настройки
            '--- Добавление ВАЛЮТЫ (К) из ДОГОВОРА            
            cmbVALK.Items.Clear()
            cmbNameVALK.Items.Clear()
            '--- Параметры: RESIDENT_ID
            returnValue = DogovorVALKRead(RESIDENT_ID_Saved, Convert.ToInt32(DS_PS.Tables(0).Rows(Index_PS).Item("PS_ID")), 0, cmbVALK, cmbNameVALK)
            ' A DBNull KVALK leaves no currency selected. Otherwise the trimmed stored code is
            ' placed in the combo text.
            If Convert.IsDBNull(DS_PS.Tables(0).Rows(Index_PS).Item("KVALK")) Then
                cmbVALK.SelectedIndex = -1 ' добавлено 04.08.2009 в связи с исключением 
            Else
                cmbVALK.Text = DS_PS.Tables(0).Rows(Index_PS).Item("KVALK").ToString.Trim ' добавлено 04.08.2009 
            End If
            ' While a PS is chosen, the contract number and date are blanked and locked. The else
            ' branch unlocks them again.
            tbN_DOG.Text = ""
            tbD_DOG.Text = ""
            tbN_DOG.Enabled = False
            tbD_DOG.Enabled = False
        Else
            cmbKODOP.Items.Clear()
            DS_KODOP.Clear()
            ' With no valid PS, operation codes are loaded using "0" in place of the PS character,
            ' and the settings button is disabled.
            returnValue = Read_VIDOP_DS_2(cmbKODOP, DS_KODOP, "0", "01.10.2012")
            If returnValue = False Then
                cmbKODOP.SelectedIndex = -1
            End If
            btnTuningKODOP.Enabled = False ' устанавливаем в не доступный режим btn Настройки

            cmbVALK.SelectedIndex = -1
            cmbVALK.Items.Clear()
            cmbNameVALK.Items.Clear()
            ' Without a PS, the currency combos get the general list from VALWRead_For_2 instead
            ' of the contract's currencies, and both texts are blanked if that read fails.
            returnValue = VALWRead_For_2(cmbVALK, cmbNameVALK)
            If returnValue = False Then
                cmbVALK.Text = ""
                cmbNameVALK.Text = ""
            End If
            tbN_DOG.Enabled = True
            tbD_DOG.Enabled = True
        End If
    End Sub
    Private Sub cmbPS_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPS.Validated
        ' PS_Validation runs first, so SetEnabled_D_OZHID sees the operation-code list and
        ' contract fields as they stand after validation.
        PS_Validation()
        SetEnabled_D_OZHID() 'устанавливаем доступность TextBox дата
    End Sub
    Private Sub PS_Validation()
        Dim returnValue As Integer
        If (cmbPS.Text.Trim.Length <> 0) Then ' проверка по номеру 
            '--- ищем по НОМЕРУ
            cmbPS.SelectedIndex = cmbPS.FindStringExact(cmbPS.Text.Trim())
            If cmbPS.SelectedIndex < 0 Then ' не найдено
                ' An unknown PS number shows an error, returns focus to cmbPS and clears the
                ' contract-currency selection.
                MsgError("Паспорт сделки не найден.", "Сообщение")
                cmbPS.Focus()
                cmbVALK.SelectedIndex = -1
            Else
                cmbKODOP.Items.Clear()
                DS_KODOP.Clear()
                '--- Добавление КОДОВ ОПЕРАЦИИ             
                returnValue = Read_VIDOP_DS_2(cmbKODOP, DS_KODOP, cmbPS.Text.Substring(19, 1), "01.10.2012") ' 19-й символ номера ПС
                If returnValue = False Then
                    cmbKODOP.SelectedIndex = -1
                End If
                btnTuningKODOP.Enabled = True ' устанавливаем в доступный режим btn Настройки
                tbN_DOG.Text = ""
                tbD_DOG.Text = ""
                tbN_DOG.Enabled = False
                tbD_DOG.Enabled = False
            End If
        Else ' номер не заполнен
            ' An empty PS number restores the same defaults as the else branch of
            ' cmbPS_SelectedIndexChanged: the "0" operation-code list, the general currency list
            ' and unlocked contract fields.
            cmbKODOP.Items.Clear()
            DS_KODOP.Clear()
            returnValue = Read_VIDOP_DS_2(cmbKODOP, DS_KODOP, "0", "01.10.2012")
            If returnValue = False Then
                cmbKODOP.SelectedIndex = -1
            End If
            btnTuningKODOP.Enabled = False ' устанавливаем в недоступный режим btn Настройки
            cmbVALK.Items.Clear()
            cmbNameVALK.Items.Clear()
            returnValue = VALWRead_For_2(cmbVALK, cmbNameVALK)
            If returnValue = False Then
                cmbVALK.Text = ""
                cmbNameVALK.Text = ""
            End If
            tbN_DOG.Enabled = True
            tbD_DOG.Enabled = True
        End If
    End Sub


    '*** обработка нажатия кнопки закрытия формы (x)
    Private Sub cmbExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbExit.Click
        ' Closing goes through the normal Close path, so any FormClosing handlers still run.
        Me.Close()
    End Sub

#Region "Обработка Даты поставки"
    Private Sub tbD_SPR_TextChanged(ByVal x As Object, ByVal e As System.EventArgs) Handles tbD_SPR.TextChanged
        ' Applies the same filter-on-change, format-on-exit pair as the other date boxes.
        Common.FiltrInputDate(tbD_SPR)
    End Sub
    Private Sub tbD_SPR_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_SPR.LostFocus
        Common.FormatInputDate(tbD_SPR)
    End Sub
#End Region

#Region "Обработка Суммы(П)"
    Private Sub tbSUMP_TextChanged(ByVal x As Object, ByVal e As System.EventArgs) Handles tbSUMP.TextChanged
        ' The sum filter runs on every change to tbSUMP's text.
        Common.FiltrInputSum(tbSUMP)
    End Sub
    Private Sub tbSUMP_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMP.LostFocus
        ' Formats the entered sum, then derives the rate. Matching non-empty currency codes force
        ' a rate of 1 and copy SUMP into SUMK. Otherwise, with both sums present, rate = SUMK /
        ' SUMP shown with 8 decimals, e.g. 8000 / 100 = 80.00000000. A SUMP of zero or less gives
        ' a rate of 0 instead of dividing.
        Common.FormatInputSum(tbSUMP)
        'добавлено 08.06.2009
        If (cmbVALP.Text.Trim = cmbVALK.Text.Trim) And (cmbVALK.Text.Trim.Length > 0) And (tbSUMP.Text.Trim.Length > 0) Then
            tbKKURS.Text = (CType("1", Decimal)).ToString("N8")
            tbSUMK.Text = tbSUMP.Text
        ElseIf (tbSUMP.Text.Trim.Length > 0) And (tbSUMK.Text.Trim.Length > 0) Then
            If (CType(tbSUMP.Text.Trim, Decimal) > 0) Then
                tbKKURS.Text = (CType(tbSUMK.Text, Decimal) / CType(tbSUMP.Text, Decimal)).ToString("N8")
            Else
                tbKKURS.Text = (CType("0", Decimal)).ToString("N8")
            End If
        End If
    End Sub
#End Region

#Region "Обработка Суммы(К)"
    Private Sub tbSUMK_TextChanged(ByVal x As Object, ByVal e As System.EventArgs) Handles tbSUMK.TextChanged
        ' The same sum filter used for tbSUMP.
        Common.FiltrInputSum(tbSUMK)
    End Sub
    Private Sub tbSUMK_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMK.GotFocus
        tbSUMK.SelectionLength = 0
    End Sub
    Private Sub tbSUMK_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMK.LostFocus
        ' Unlike the SUMP handler, the equal-currency branch does not require SUMP to be filled,
        ' so SUMK is replaced by SUMP's text even when that text is empty.
        Common.FormatInputSum(tbSUMK)
        'добавлено 08.06.2009
        If (cmbVALP.Text.Trim = cmbVALK.Text.Trim) And (cmbVALK.Text.Trim.Length > 0) Then
            tbKKURS.Text = CType("1", Decimal).ToString("N8")
            tbSUMK.Text = tbSUMP.Text
        ElseIf (tbSUMP.Text.Trim.Length > 0) And (tbSUMK.Text.Trim.Length > 0) Then
            ' The positive-SUMP check protects the division, so SUMP = 0 yields a rate of
            ' 0.00000000.
            If (CType(tbSUMP.Text.Trim, Decimal) > 0) Then
                tbKKURS.Text = (CType(tbSUMK.Text, Decimal) / CType(tbSUMP.Text, Decimal)).ToString("N8")
            Else
                tbKKURS.Text = (CType("0", Decimal)).ToString("N8")
            End If
        End If
    End Sub
#End Region

#Region "Обработка Курса(К)"
    Private Sub tbKKURS_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbKKURS.GotFocus
        tbKKURS.SelectionLength = 0
    End Sub
    Private Sub tbKKURS_TextChanged(ByVal x As Object, ByVal e As System.EventArgs) Handles tbKKURS.TextChanged
        ' The rate box uses the sum filter while typing but FormatInputKOEF on exit.
        Common.FiltrInputSum(tbKKURS)
    End Sub
    Private Sub tbKKURS_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbKKURS.LostFocus
        ' The first block fills an empty SUMK from the rate, e.g. rate 80 and SUMP 100 give SUMK
        ' 8,000.00 (N2). The second block then recomputes the rate from the two sums, so a typed
        ' rate is kept only through the SUMK it produced. If SUMK was already filled, the rate is
        ' overwritten with SUMK / SUMP.
        Common.FormatInputKOEF(tbKKURS)
        'условие
        If (tbSUMP.Text.Trim.Length > 0) And (tbKKURS.Text.Trim.Length > 0) And (tbSUMK.Text.Trim.Length = 0) Then
            ' Matching currencies override the typed rate with 1 and copy SUMP into SUMK.
            If (cmbVALP.Text.Trim = cmbVALK.Text.Trim) And (cmbVALK.Text.Trim.Length > 0) Then
                tbKKURS.Text = CType("1", Decimal).ToString("N8")
                tbSUMK.Text = tbSUMP.Text
            Else
                tbSUMK.Text = (CType(tbKKURS.Text, Decimal) * CType(tbSUMP.Text, Decimal)).ToString("N2")
            End If
        End If

        ' This block runs after the first one, so it also sees a SUMK the first block has just
        ' computed.
        If (tbSUMP.Text.Trim.Length > 0) And (tbSUMK.Text.Trim.Length > 0) Then
            If (cmbVALP.Text.Trim = cmbVALK.Text.Trim) And (cmbVALK.Text.Trim.Length > 0) Then
                tbKKURS.Text = CType("1", Decimal).ToString("N8")
                tbSUMK.Text = tbSUMP.Text
            Else
                If (CType(tbSUMP.Text.Trim, Decimal) > 0) Then
                    tbKKURS.Text = (CType(tbSUMK.Text, Decimal) / CType(tbSUMP.Text, Decimal)).ToString("N8")
                Else
                    tbKKURS.Text = (CType("0", Decimal)).ToString("N8")
                End If
            End If
        End If

    End Sub
#End Region

#Region "Обработка Номер справки"
    Private Sub tbNumberSpravki_TextChanged(ByVal x As Object, ByVal e As System.EventArgs) Handles tbNumberSpravki.TextChanged
        ' Number boxes are filtered on each change and have no exit formatter.
        Common.FiltrInputNumber(tbNumberSpravki)
    End Sub
    Private Sub tbNPP_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbNPP.TextChanged
        ' Same number filter as the certificate-number box.
        Common.FiltrInputNumber(tbNPP)
    End Sub
#End Region

#Region "обработчик событий SelectedIndexChanged & Validated ВАЛЮТА цены контракта"
    ''' <summary>
    ''' Keeps the contract-currency name in step with the code. Both combos are filled together by
    ''' DogovorVALKRead or VALWRead_For_2, so their indexes line up.
    ''' </summary>
    Private Sub cmbVALK_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVALK.SelectedIndexChanged
        '--- связываем с индексом остальные cmb
        cmbNameVALK.SelectedIndex = cmbVALK.SelectedIndex
    End Sub
    Private Sub cmbVALK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbVALK.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Same Enter-to-next-tab-stop pattern used throughout the form.
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub
    Private Sub cmbVALK_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbVALK.KeyPress
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub

    Private Sub cmbVALK_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVALK.LostFocus
        ' When the contract currency matches the payment currency, the rate becomes 1 and SUMK
        ' takes SUMP's text. There is no else branch, so switching to a different currency leaves
        ' the previous rate and SUMK in place.
        If (cmbVALP.Text.Trim = cmbVALK.Text.Trim) And (cmbVALK.Text.Trim.Length > 0) Then
            tbKKURS.Text = (CType("1", Decimal)).ToString("N8")
            tbSUMK.Text = tbSUMP.Text
        End If
    End Sub

    Private Sub cmbVALK_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVALK.Validated
        ' The typed code must match an item exactly. On a miss, the message depends on cmbPS:
        ' without a PS the list is the general one, and with a PS it holds only the contract's
        ' currencies.
        If cmbVALK.Text.Trim.Length <> 0 Then
            '--- ищем по коду ВАЛЮТЫ
            cmbVALK.SelectedIndex = cmbVALK.FindStringExact(cmbVALK.Text.Trim())
            If cmbVALK.SelectedIndex < 0 Then ' не найдено
                If cmbPS.Text.Trim.Length = 0 Then 'если номер ПС не введен
                    MsgError("Код валюты отсутствует в справочнике.", "Сообщение")
                Else
                    MsgError("Код валюты отсутствует в списке.", "Сообщение")
                End If
                ' After the error, focus returns to the combo and the name combo is cleared. Empty
                ' text clears the name combo without any message.
                cmbVALK.Focus()
                cmbNameVALK.SelectedIndex = -1
            End If
        Else
            cmbNameVALK.SelectedIndex = -1
        End If
    End Sub
    ''' <summary>
    ''' Reverse link: picking a currency name selects the code at the same index.
    ''' </summary>
    Private Sub cmbNameVALK_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNameVALK.SelectedIndexChanged
        '--- связываем с индексом остальные cmb
        cmbVALK.SelectedIndex = cmbNameVALK.SelectedIndex
    End Sub
    Private Sub cmbNameVALK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbNameVALK.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            ' Enter moves forward from the name combo the same way it does from the code combo.
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub
    Private Sub cmbNameVALK_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbNameVALK.KeyPress
        ' Swallows the carriage return so Enter in the name combo acts only through its KeyDown
        ' handler.
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub

#End Region

End Class
End Namespace
