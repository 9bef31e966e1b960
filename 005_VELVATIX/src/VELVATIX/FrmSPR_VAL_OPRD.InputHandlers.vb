' Keyboard and field events for the entry form. Enter moves focus along a fixed chain of fields,
' and KeyPress handlers swallow the Enter character. Date, sum and number boxes are filtered on
' every text change and reformatted when focus leaves them. Code and name combo pairs are kept on
' the same index. The choice in cmbPS decides which operation codes and currency codes get loaded.
' The two sums and the coefficient are recomputed so that tbSUMK equals tbSUMP times tbKKURS, and
' the coefficient becomes 1 when cmbVALP and cmbVALK hold the same code. Choosing an entry in
' cmbNumberSpravki fills the dates, the flag and the signatory combos from DS_SPR.
Namespace VELVATIX
Partial Public Class FrmSPR_VAL_OPRD
    Inherits System.Windows.Forms.Form

    
    ''' <summary>
    ''' Reformats the typed date through FormatInputDate once the user leaves the box.
    ''' tbD_ZA_KeyDown further down moves focus on to tbN_ZA.
    ''' </summary>
    Private Sub tbD_ZA_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_ZA.LostFocus
        FormatInputDate(tbD_ZA)
    End Sub


    ''' <summary>
    ''' Enter in a field moves focus to the next field. Only KeyDown moves focus; the matching
    ''' KeyPress handlers stop the Enter character itself.
    ''' </summary>
    Private Sub tbNumberSpravki_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbNumberSpravki.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbD_PRED.Focus()
        End If
    End Sub

    Private Sub tbD_PRED_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_PRED.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbD_PRED_BANK.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The main chain runs tbNPP, tbN_UVED, cmbNumSchet, cmbDIRECTION, tbD_SPR, cmbKODOP, cmbVALP,
    ''' tbSUMP, tbD_ZA, tbN_ZA, cmbPS, cmbVALK, tbSUMK, tbKKURS, tbPrim. From tbPrim it goes on to
    ''' the signatures tab or back to tbNPP.
    ''' </summary>
    Private Sub tbNPP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbNPP.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbN_UVED.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Drops any selection when focus leaves, so the box does not keep highlighted text. tbN_ZA
    ''' uses the same step on leave, and tbD_SPR, tbSUMK and tbKKURS use it on entry.
    ''' </summary>
    Private Sub tbN_UVED_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbN_UVED.LostFocus
        tbN_UVED.SelectionLength = 0
    End Sub
    Private Sub tbN_UVED_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbN_UVED.KeyDown
        If e.KeyCode = Keys.Enter Then
            cmbNumSchet.Focus()
        End If
    End Sub
    Private Sub cmbNumSchet_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbNumSchet.KeyDown
        If e.KeyCode = Keys.Enter Then
            cmbDIRECTION.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Clears the selection on entry, so the first typed character does not replace the whole date.
    ''' </summary>
    Private Sub tbD_SPR_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_SPR.GotFocus
        tbD_SPR.SelectionLength = 0
    End Sub
    Private Sub tbD_SPR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_SPR.KeyDown
        If e.KeyCode = Keys.Enter Then
            cmbKODOP.Focus()
        End If
    End Sub

    Private Sub cmbDIRECTION_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbDIRECTION.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbD_SPR.Focus()
        End If
    End Sub

    Private Sub cmbKODOP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbKODOP.KeyDown
        If e.KeyCode = Keys.Enter Then
            cmbVALP.Focus()
        End If
    End Sub

    Private Sub cmbVALP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbVALP.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbSUMP.Focus()
        End If
    End Sub

    Private Sub tbSUMP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbSUMP.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbD_ZA.Focus()
        End If
    End Sub
    Private Sub tbN_ZA_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbN_ZA.LostFocus
        tbN_ZA.SelectionLength = 0
    End Sub
    Private Sub tbN_ZA_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbN_ZA.KeyDown
        If e.KeyCode = Keys.Enter Then
            cmbPS.Focus()
        End If
    End Sub
    Private Sub cmbPS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbPS.KeyDown
        If e.KeyCode = Keys.Enter Then
            cmbVALK.Focus()
        End If
    End Sub
    Private Sub tbSUMK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbSUMK.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbKKURS.Focus()
        End If
    End Sub
    Private Sub tbKKURS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbKKURS.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbPrim.Focus()
        End If
    End Sub
    Private Sub tbD_ZA_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_ZA.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbN_ZA.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Marks the Enter character as handled so nothing processes it further. The per-combo KeyPress
    ''' handlers below do the same for each combo box.
    ''' </summary>
    Private Sub FrmSPR_VAL_OPRD_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Then
            e.Handled = True
        End If
    End Sub

    Private Sub cmbNumSchet_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbNumSchet.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Then
            e.Handled = True
        End If
    End Sub

    Private Sub cmbDIRECTION_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbDIRECTION.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Then
            e.Handled = True
        End If
    End Sub
    Private Sub cmbKODOP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbKODOP.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Then
            e.Handled = True
        End If
    End Sub

    Private Sub cmbVALP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbVALP.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Then
            e.Handled = True
        End If
    End Sub

    Private Sub cmbNameVALP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbNameVALP.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Then
            e.Handled = True
        End If
    End Sub

    Private Sub cmbPS_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbPS.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Refills tbKODOP with the name KodopName gives for the trimmed code, or clears it when the
    ''' code is empty. This restores the name that cmbKODOP_TextChanged wipes on every edit.
    ''' </summary>
    Private Sub cmbKODOP_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKODOP.Validated
        'Проверяем существование кода  

        '2. Проверяем наличие введенного Кода в спр. "видов операций". И показываем/скрываем в списке tbNAMEOP значение спр. Код Наименование.            
        If cmbKODOP.Text.Trim.Length > 0 Then
            tbKODOP.Text = KodopName(cmbKODOP.Text.Trim)
        Else
            tbKODOP.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' FindStringExact returns -1 when no item matches the trimmed text exactly, so an unknown code
    ''' leaves cmbKODOP with no selected item.
    ''' </summary>
    Private Sub cmbKODOP_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKODOP.LostFocus
        cmbKODOP.SelectionLength = 0

        'Проверяем наличие Кода в сп. видов операций и устанавливаем курсор на найденном
        If Len(cmbKODOP.Text.Trim) <> 0 Then cmbKODOP.SelectedIndex = cmbKODOP.FindStringExact(cmbKODOP.Text.Trim)
    End Sub
    
    ''' <summary>
    ''' Keeps the code combo and the name combo on the same index. Setting the index they already
    ''' hold raises no new SelectedIndexChanged, so the two handlers do not call each other
    ''' endlessly. Both lists must be filled in the same order.
    ''' </summary>
    Private Sub cmbVALP_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbVALP.SelectedIndexChanged
        cmbNameVALP.SelectedIndex = cmbVALP.SelectedIndex
    End Sub

    Private Sub cmbNameVALP_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbNameVALP.SelectedIndexChanged
        cmbVALP.SelectedIndex = cmbNameVALP.SelectedIndex
    End Sub
    ''' <summary>
    ''' An empty code clears the name. Otherwise the trimmed text must match an item exactly; if
    ''' not, for example a code missing from the list, an error is shown, focus returns to cmbVALP
    ''' and the name combo is cleared.
    ''' </summary>
    Private Sub cmbVALP_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVALP.Validated
        If Len(cmbVALP.Text.Trim) = 0 Then
            cmbNameVALP.SelectedIndex = -1
            Exit Sub
        End If
        cmbVALP.SelectedIndex = cmbVALP.FindStringExact(cmbVALP.Text.Trim)
        If cmbVALP.SelectedIndex < 0 Then
            MsgError("Код валюты отсутствует в справочнике.", "Сообщение")
            cmbVALP.Focus()
            cmbNameVALP.SelectedIndex = -1
        End If
    End Sub
    ''' <summary>
    ''' Reloads what depends on the cmbPS choice. A valid entry passes its character at index 19 to
    ''' Read_VIDOP_DS_2, enables btnTuningKODOP and loads only the currencies DogovorVALKRead
    ''' returns for that PS_ID. Anything else reloads with "0", disables the button and loads the
    ''' full list from VALWRead_For_2.
    ''' </summary>
    Private Sub cmbPS_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPS.SelectedIndexChanged
        Dim n_row, rc As Integer
        n_row = cmbPS.SelectedIndex
        ' Requiring exactly 22 characters keeps Substring(19, 1) in range. It takes the 20th
        ' character of the entry.
        If n_row >= 0 And cmbPS.Text.Length = 22 Then
            '1. Обновить cmbKodop  (в моем случае tbDIRECTION -> строка 13 табл. PS)
            cmbKODOP.Items.Clear()
            DS_KODOP.Clear()
            ' DS_KODOP is cleared before reloading, because cmbKODOP_SelectedIndexChanged reads
            ' its rows by the combo's item position.
            rc = Read_VIDOP_DS_2(cmbKODOP, DS_KODOP, cmbPS.Text.Substring(19, 1), "30.09.2012")
            ' When the reader returns 0, any selection left in cmbKODOP is cleared.
            If rc = 0 Then
                cmbKODOP.SelectedIndex = -1
            End If
            btnTuningKODOP.Enabled = True

            '2. Обновить Коды валют в cmbVALK
            cmbVALK.Items.Clear()
            cmbNameVALK.Items.Clear()
            ' n_row is also used as a row index into DS_PS.Tables(0), so cmbPS items must be in
            ' the same order as those rows. RESIDENT_ID_Saved must already be set.
            rc = DogovorVALKRead(RESIDENT_ID_Saved, Convert.ToInt32(DS_PS.Tables(0).Rows(n_row)("PS_ID")), 0, cmbVALK, cmbNameVALK)
            ' A null KVALK in the PS row leaves no currency chosen. Otherwise its trimmed value is
            ' put into cmbVALK as the default.
            If CONVERT.IsDBNull(DS_PS.Tables(0).Rows(n_row)("KVALK")) Then
                cmbVALK.SelectedIndex = -1
            Else
                cmbVALK.Text = DS_PS.Tables(0).Rows(n_row)("KVALK").ToString.Trim
            End If

        Else
            '1. Обновить cmbKodop  (в моем случае tbDIRECTION -> строка 13 табл. PS))

            cmbKODOP.Items.Clear()
            ' The same reload as above, but with "0" in place of a character of the PS entry.
            DS_KODOP.Clear()
            rc = Read_VIDOP_DS_2(cmbKODOP, DS_KODOP, "0", "30.09.2012")
            If rc = 0 Then cmbKODOP.SelectedIndex = -1
            btnTuningKODOP.Enabled = False

            '2. Обновить Коды валют в cmbVALK
            cmbVALK.SelectedIndex = -1
            cmbVALK.Items.Clear()
            cmbNameVALK.Items.Clear()
            ' With no valid PS chosen, cmbVALK gets the full currency list instead of a list tied
            ' to one PS.
            rc = VALWRead_For_2(cmbVALK, cmbNameVALK)
            If rc = 0 Then
                cmbVALK.Text = ""
                cmbNameVALK.Text = ""
            End If

        End If
    End Sub
    ''' <summary>
    ''' Checks cmbPS after the user leaves it. The work is in PS_Validation.
    ''' </summary>
    Private Sub cmbPS_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPS.Validated
        PS_Validation()
    End Sub

    ''' <summary>
    ''' Has three outcomes. An empty cmbPS resets the operation codes and the full currency list, as
    ''' the else branch of cmbPS_SelectedIndexChanged does. Text with no exact match shows an error
    ''' and returns focus. A match reloads the operation codes for the entry's character at index
    ''' 19.
    ''' </summary>
    Private Sub PS_Validation()
        Dim rc2 As Integer

        If cmbPS.Text.Trim.Length = 0 Then
            'Пустая строка. Обновим cmbKODOP по указанию ПС на фин.операцию (обнулим) 
            cmbKODOP.Items.Clear()
            DS_KODOP.Clear()
            rc2 = Read_VIDOP_DS_2(cmbKODOP, DS_KODOP, "0", "30.09.2012")
            If rc2 = 0 Then
                cmbKODOP.SelectedIndex = -1
            End If
            btnTuningKODOP.Enabled = False

            '2. Обновить Коды валют в cmbVALK
            cmbVALK.Items.Clear()
            cmbNameVALK.Items.Clear()
            rc2 = VALWRead_For_2(cmbVALK, cmbNameVALK)
            If rc2 = 0 Then
                cmbVALK.Text = ""
                cmbNameVALK.Text = ""
            End If
            Exit Sub
        End If

        If cmbPS.Text.Trim.Length <> 0 Then
            ' When this assignment changes the index, it raises cmbPS_SelectedIndexChanged first.
            ' That handler reloads the codes and currencies before the branch below runs.
            cmbPS.SelectedIndex = cmbPS.FindStringExact(cmbPS.Text.Trim)
            If cmbPS.SelectedIndex < 0 Then
                MsgError("Паспорт сделки не найден.", "Сообщение")
                cmbPS.Focus()
                ' After a failed lookup, the currency selection is cleared so no currency from the
                ' earlier PS stays chosen.
                cmbVALK.SelectedIndex = -1
            Else
                '1. Обновить cmbKODOP по указанию ПС на фин.операцию 
                cmbKODOP.Items.Clear()
                DS_KODOP.Clear()
                rc2 = Read_VIDOP_DS_2(cmbKODOP, DS_KODOP, cmbPS.Text.Substring(19, 1), "30.09.2012")
                If rc2 = 0 Then
                    cmbKODOP.SelectedIndex = -1
                End If
                btnTuningKODOP.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Closes the form.
    ''' </summary>
    Private Sub cmbExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbExit.Click
        Me.Close()
    End Sub

  
    ''' <summary>
    ''' Filters every keystroke through FiltrInputDate. The final date format is applied on leave.
    ''' </summary>
    Private Sub tbD_SPR_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_SPR.TextChanged
        FiltrInputDate(tbD_SPR)
    End Sub

    Private Sub tbD_SPR_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_SPR.LostFocus
        FormatInputDate(tbD_SPR)
    End Sub

    Private Sub tbSUMP_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMP.TextChanged
        Call FiltrInputSum(tbSUMP)
    End Sub

    ''' <summary>
    ''' Formats the sum, then updates the coefficient. Equal, non-empty currency codes set the
    ''' coefficient to 1 and copy tbSUMP into tbSUMK. Otherwise, when both sums are filled, the
    ''' coefficient is tbSUMK / tbSUMP to 8 decimals. For example, 150.00 / 200.00 gives 0.75000000.
    ''' </summary>
    Private Sub tbSUMP_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMP.LostFocus
        Dim nn As Decimal
        Call FormatInputSum(tbSUMP)

        '1. Установить КОЭФ равный 1.00000000 если Коды ВАЛ ПЛ = ВАЛ КПЛ
        If cmbVALP.Text.Trim = cmbVALK.Text.Trim And cmbVALK.Text.Trim.Length > 0 And tbSUMP.Text.Trim.Length > 0 Then
            tbKKURS.Text = CType("1", Decimal).ToString("N8")
            tbSUMK.Text = tbSUMP.Text
            Exit Sub
        End If

        If tbSUMP.Text.Trim.Length > 0 And tbSUMK.Text.Trim.Length > 0 Then
            ' A tbSUMP of zero or less gives a coefficient of 0 instead of dividing.
            If CType(tbSUMP.Text.Trim, Decimal) > 0 Then
                tbKKURS.Text = (CType(tbSUMK.Text, Decimal) / CType(tbSUMP.Text, Decimal)).ToString("N8")
            Else
                tbKKURS.Text = CType("0", Decimal).ToString("N8")
            End If
        End If
    End Sub
    

    Private Sub tbSUMK_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMK.TextChanged
        Call FiltrInputSum(tbSUMK)
    End Sub

    Private Sub tbSUMK_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMK.GotFocus
        tbSUMK.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' Works like tbSUMP_LostFocus. Here the equal-code rule does not check tbSUMP, so with equal
    ''' codes an empty tbSUMP also empties tbSUMK.
    ''' </summary>
    Private Sub tbSUMK_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMK.LostFocus
        Dim nn As Decimal
        Call FormatInputSum(tbSUMK)

        '1. Установить КОЭФ равный 1.0000000 если Коды ВАЛ ПЛ = ВАЛ КПЛ
        If cmbVALP.Text.Trim = cmbVALK.Text.Trim And cmbVALK.Text.Trim.Length > 0 Then
            tbKKURS.Text = CType("1", Decimal).ToString("N8")
            tbSUMK.Text = tbSUMP.Text
            Exit Sub
        End If

        '!2. Считаем КОЭФ
        If tbSUMP.Text.Trim.Length > 0 And tbSUMK.Text.Trim.Length > 0 Then
            If CType(tbSUMP.Text.Trim, Decimal) > 0 Then
                tbKKURS.Text = (CType(tbSUMK.Text, Decimal) / CType(tbSUMP.Text, Decimal)).ToString("N8")
            Else
                tbKKURS.Text = CType("0", Decimal).ToString("N8")
            End If
        End If
    End Sub
    Private Sub tbKKURS_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbKKURS.GotFocus
        tbKKURS.SelectionLength = 0
    End Sub
    Private Sub tbKKURS_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbKKURS.TextChanged
        Call FiltrInputSum(tbKKURS)
    End Sub

    ''' <summary>
    ''' Step 1 fills a missing tbSUMK as coefficient × tbSUMP, rounded to 2 decimals. Step 2 then
    ''' recomputes the coefficient from the two sums. For example, tbSUMP 3 with coefficient 0.3333
    ''' gives tbSUMK 1.00, and step 2 turns the coefficient into 1.00 / 3 = 0.33333333.
    ''' </summary>
    Private Sub tbKKURS_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbKKURS.LostFocus
        Dim nn As Decimal
        Call FormatInputKOEF(tbKKURS)

        '1.!!! Если указана СУММПЛ и КОЭФ, но не указана СУММКЛ - ТО считаем СУММКЛ
        If tbSUMP.Text.Trim.Length > 0 And tbKKURS.Text.Trim.Length > 0 And tbSUMK.Text.Trim.Length = 0 Then
            ' With equal, non-empty currency codes the typed coefficient is ignored: it becomes 1
            ' and tbSUMK copies tbSUMP.
            If Not (cmbVALP.Text.Trim = cmbVALK.Text.Trim And cmbVALK.Text.Trim.Length > 0) Then
                tbSUMK.Text = (CType(tbKKURS.Text, Decimal) * CType(tbSUMP.Text, Decimal)).ToString("N2")
            Else
                tbKKURS.Text = CType("1", Decimal).ToString("N8")
                tbSUMK.Text = tbSUMP.Text
            End If
        End If

        'А если все три параметра присутствуют, то проверяем и если код ВАЛ пл = код ВАЛ кпл, то коэф = 1 и ВАЛК=ВАЛП
        '2. Или если указаны обе суммы, то рассчитываем Коэффициент
        If tbSUMP.Text.Trim.Length > 0 And tbSUMK.Text.Trim.Length > 0 Then
            ' Runs after step 1 as well, so a tbSUMK just computed there is always followed by a
            ' fresh coefficient.
            If cmbVALP.Text.Trim = cmbVALK.Text.Trim And cmbVALK.Text.Trim.Length > 0 Then
                tbKKURS.Text = CType("1", Decimal).ToString("N8")
                tbSUMK.Text = tbSUMP.Text
            Else
                If CType(tbSUMP.Text.Trim, Decimal) > 0 Then
                    tbKKURS.Text = (CType(tbSUMK.Text, Decimal) / CType(tbSUMP.Text, Decimal)).ToString("N8")
                Else
                    tbKKURS.Text = CType("0", Decimal).ToString("N8")
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Lets only what FiltrInputNumber accepts stay in the box.
    ''' </summary>
    Private Sub tbNumberSpravki_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbNumberSpravki.TextChanged
        FiltrInputNumber(tbNumberSpravki)
    End Sub

    Private Sub tbNPP_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbNPP.TextChanged
        FiltrInputNumber(tbNPP)
    End Sub
  
    ''' <summary>
    ''' Mirrors cmbNameVALK_SelectedIndexChanged, so both combos must list the same currencies in
    ''' the same order. The loaders above fill both together.
    ''' </summary>
    Private Sub cmbVALK_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbVALK.SelectedIndexChanged
        cmbNameVALK.SelectedIndex = cmbVALK.SelectedIndex
    End Sub

    Private Sub cmbVALK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbVALK.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbSUMK.Focus()
        End If
    End Sub
    Private Sub cmbVALK_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbVALK.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Choosing the same currency as cmbVALP sets the coefficient to 1 and copies tbSUMP into
    ''' tbSUMK, even before any sum is typed.
    ''' </summary>
    Private Sub cmbVALK_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVALK.LostFocus
        If cmbVALP.Text.Trim = cmbVALK.Text.Trim And cmbVALK.Text.Trim.Length > 0 Then
            tbKKURS.Text = CType("1", Decimal).ToString("N8")
            tbSUMK.Text = tbSUMP.Text
        End If
    End Sub

    ''' <summary>
    ''' Works like cmbVALP_Validated, but the error text depends on the list in use. The first
    ''' message applies when cmbPS is empty, because the list is then the full one from
    ''' VALWRead_For_2. The second applies when the list came from DogovorVALKRead.
    ''' </summary>
    Private Sub cmbVALK_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVALK.Validated
        If Len(cmbVALK.Text.Trim) = 0 Then
            cmbNameVALK.SelectedIndex = -1
            Exit Sub
        End If
        cmbVALK.SelectedIndex = cmbVALK.FindStringExact(cmbVALK.Text.Trim)
        If cmbVALK.SelectedIndex < 0 Then
            If cmbPS.Text.Trim.Length = 0 Then
                MsgError("Код валюты отсутствует в справочнике.", "Сообщение")
            Else
                MsgError("Код валюты отсутствует в списке.", "Сообщение")
            End If
            cmbVALK.Focus()
            cmbNameVALK.SelectedIndex = -1
        End If
    End Sub
    Private Sub cmbNameVALK_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbNameVALK.SelectedIndexChanged
        cmbVALK.SelectedIndex = cmbNameVALK.SelectedIndex
    End Sub
    Private Sub cmbNameVALK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbNameVALK.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbSUMK.Focus()
        End If
    End Sub
    Private Sub cmbNameVALK_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbNameVALK.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Uses SelectedIndex as a row index into DS_SPR.Tables(0). So it needs a chosen item, and the
    ''' items must be in the same order as the rows. It fills both dates as dd.MM.yyyy, sets the
    ''' flag, proposes the next free tbNPP and selects the matching bank and signatories.
    ''' </summary>
    Private Sub cmbNumberSpravki_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbNumberSpravki.SelectedIndexChanged

        tbD_PRED.Text = Format(DS_SPR.Tables(0).Rows(cmbNumberSpravki.SelectedIndex)("D_PRED"), "dd.MM.yyyy")
        If CONVERT.IsDBNull(DS_SPR.Tables(0).Rows(cmbNumberSpravki.SelectedIndex)("D_PRED_BANK")) Then
            tbD_PRED_BANK.Text = ""
        Else
            tbD_PRED_BANK.Text = Format(CType(DS_SPR.Tables(0).Rows(cmbNumberSpravki.SelectedIndex)("D_PRED_BANK"), Date), "dd.MM.yyyy")
        End If
       
        ' The box is checked whenever FLAG_READY_TO_BANK holds any non-null value, whatever that
        ' value is.
        If CONVERT.IsDBNull(DS_SPR.Tables(0).Rows(cmbNumberSpravki.SelectedIndex)("FLAG_READY_TO_BANK")) Then
            Me.ChbFlagReadyToBank.Checked = False
        Else
            Me.ChbFlagReadyToBank.Checked = True
        End If
       
        ' SetFlagReadyToBank runs after the checkbox is set, so it sees the state of the selected
        ' entry.
        SetFlagReadyToBank()
        ' NextFreeNPP gets the SPR_ID of the selected row, and its result fills tbNPP.
        tbNPP.Text = NextFreeNPP(Convert.ToInt32(DS_SPR.Tables(0).Rows(cmbNumberSpravki.SelectedIndex)("SPR_ID"))).ToString
      
        Dim i As Integer

        'Диаграмму эти коды надо обработать отдельно
        If CONVERT.IsDBNull(DS_SPR.Tables(0).Rows(cmbNumberSpravki.SelectedIndex)("BANK_ID")) Then
            cmbBanks.SelectedIndex = -1
        Else
            ' The loop has no early exit, so the last matching row wins. If nothing matches, the
            ' previous bank choice stays.
            For i = 0 To DS_Banks.Tables(0).Rows.Count - 1
                If CType(DS_Banks.Tables(0).Rows(i)("BANK_ID"), Integer) = CType(DS_SPR.Tables(0).Rows(cmbNumberSpravki.SelectedIndex)("BANK_ID"), Integer) Then
                    cmbBanks.SelectedIndex = i
                End If
            Next
        End If
        ' The signatory combos are resolved the same way. Both UPOLNOMR_ID1 and UPOLNOMR_ID2 are
        ' looked up in DS_UpolnomRID, but each sets its own combo.
        If CONVERT.IsDBNull(DS_SPR.Tables(0).Rows(cmbNumberSpravki.SelectedIndex)("UPOLNOMB_ID")) Then
            cmbFIOUpolnomB.SelectedIndex = -1
        Else
            For i = 0 To DS_UpolnomBID.Tables(0).Rows.Count - 1
                If CType(DS_SPR.Tables(0).Rows(cmbNumberSpravki.SelectedIndex)("UPOLNOMB_ID"), Integer) = CType(DS_UpolnomBID.Tables(0).Rows(i)("UPOLNOMB_ID"), Integer) Then
                    cmbFIOUpolnomB.SelectedIndex = i
                End If
            Next
        End If

        If CONVERT.IsDBNull(DS_SPR.Tables(0).Rows(cmbNumberSpravki.SelectedIndex)("UPOLNOMR_ID1")) Then
            cmbFIOUpolnomR1.SelectedIndex = -1
        Else
            For i = 0 To DS_UpolnomRID.Tables(0).Rows.Count - 1
                If CType(DS_SPR.Tables(0).Rows(cmbNumberSpravki.SelectedIndex)("UPOLNOMR_ID1"), Integer) = CType(DS_UpolnomRID.Tables(0).Rows(i)("UPOLNOMR_ID"), Integer) Then
                    cmbFIOUpolnomR1.SelectedIndex = i
                End If
            Next
        End If

        If CONVERT.IsDBNull(DS_SPR.Tables(0).Rows(cmbNumberSpravki.SelectedIndex)("UPOLNOMR_ID2")) Then
            cmbFIOUpolnomR2.SelectedIndex = -1
        Else
            For i = 0 To DS_UpolnomRID.Tables(0).Rows.Count - 1
                If CType(DS_SPR.Tables(0).Rows(cmbNumberSpravki.SelectedIndex)("UPOLNOMR_ID2"), Integer) = CType(DS_UpolnomRID.Tables(0).Rows(i)("UPOLNOMR_ID"), Integer) Then
                    cmbFIOUpolnomR2.SelectedIndex = i
                End If
            Next
        End If
    End Sub

    Private Sub cmbNumberSpravki_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbNumberSpravki.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbNPP.Focus()
        End If
    End Sub

    Private Sub cmbNumberSpravki_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbNumberSpravki.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The tooltip reads the NAMEOP column of DS_KODOP at the position found in the combo. This
    ''' relies on Read_VIDOP_DS_2 filling the items and the rows in the same order. An inexact code
    ''' gets an empty tooltip.
    ''' </summary>
    Private Sub cmbKODOP_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbKODOP.SelectedIndexChanged
        Dim pos As Integer
        pos = cmbKODOP.FindStringExact(cmbKODOP.Text.Trim) '  находим в спр. видов операций строку с введенным полным кодом ВО
        If pos >= 0 Then
            ToolTipKODOP.Active = False
            ToolTipKODOP.SetToolTip(Me.cmbKODOP, DS_KODOP.Tables(0).Rows(pos)("NAMEOP").ToString)
            ToolTipKODOP.Active = True
        Else
            ToolTipKODOP.SetToolTip(Me.cmbKODOP, "")
        End If
        If cmbKODOP.Text.Trim.Length > 0 Then
            tbKODOP.Text = KodopName(cmbKODOP.Text.Trim)
        Else
            tbKODOP.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Any edit wipes the tooltip and the shown name. They stay empty until SelectedIndexChanged or
    ''' Validated finds the code again.
    ''' </summary>
    Private Sub cmbKODOP_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKODOP.TextChanged
        ToolTipKODOP.SetToolTip(Me.cmbKODOP, "")
        tbKODOP.Text = ""
    End Sub


    ''' <summary>
    ''' When the signatory fields are enabled, TabPagePodpisi is made the selected tab before Focus.
    ''' A control on a tab page that is not selected is not visible and cannot take focus. Otherwise
    ''' Enter wraps back to tbNPP.
    ''' </summary>
    Private Sub tbPrim_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbPrim.KeyDown
        If e.KeyCode = Keys.Enter Then
            If tbDOLUpolnomB.Enabled = True Then
                TabControl1.SelectedTab = TabPagePodpisi
                tbDOLUpolnomB.Focus()
            Else
                tbNPP.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' ChbFlagReadyToBank can be changed only while no bank date is entered. Typing any date into
    ''' tbD_PRED_BANK disables it.
    ''' </summary>
    Private Sub tbD_PRED_BANK_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PRED_BANK.TextChanged
        Common.FiltrInputDate(tbD_PRED_BANK)
        If tbD_PRED_BANK.Text.Trim.Length = 0 Then
            Me.ChbFlagReadyToBank.Enabled = True
        Else
            Me.ChbFlagReadyToBank.Enabled = False
        End If
    End Sub

End Class
End Namespace
