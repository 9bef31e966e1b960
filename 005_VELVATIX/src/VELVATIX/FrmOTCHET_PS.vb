' Collects filter settings for a list of deal passports and hands them to FrmReportViewer as a
' Crystal Reports selection formula, plus a resident id and a bank id. On load, the resident,
' bank, contract-type and currency combos are filled by shared readers, and the first three get an
' '< все >' item first. Print runs Check, which stops at the first invalid field, then
' FillSelectionFormula, which appends one condition per filled field, and then maps the combo
' selections to dataset rows. The contract-type and bank handlers share strRegNumBank and the two
' type digits to keep the hint labels beside the passport number boxes in step. Date and sum boxes
' are passed to helpers while typed and on leaving, and Enter moves focus forward through the
' fields.
Namespace VELVATIX
Public Class FrmOTCHET_PS
    ''' <summary>
    ''' Holds the residents read at load; btnPrint_Click reads row i for combo item i+1, because
    ''' item 0 is the '&lt; все &gt;' entry added before the reader runs.
    ''' </summary>
    Private DS_Residents As New DataSet
    ''' <summary>
    ''' Same layout as DS_Residents for the bank combo, read with the same offset of one.
    ''' </summary>
    Private DS_Banks As New DataSet
    ''' <summary>
    ''' Characters 1-4 and 6-9 of this value go into the passport-number hint labels; position 5 is
    ''' skipped as the separator.
    ''' </summary>
    Private strRegNumBank As String = "xxxx/xxxx"
    ''' <summary>
    ''' Type digits shown in the from and to labels; '1' and '9' are used when no contract type is
    ''' chosen, and both become the chosen type's first character otherwise.
    ''' </summary>
    Private strTypePS1 As String = "1"
    Private strTypePS2 As String = "9"
    Private Sub FrmOTCHET_PS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim nAns As Integer

        ' The '< все >' item is added before the reader so that dataset rows line up with the
        ' combo items shifted by one.
        Me.cmbResidents.Items.Clear()
        Me.cmbResidents.Items.Add("< все >")

        Me.DS_Residents.Clear()
        ' A nonzero reader result means failure: the combo is emptied, the search button is
        ' disabled, and loading stops here, so the bank, contract and currency combos are not
        ' filled.
        nAns = Read_Residents(Me.cmbResidents, Me.DS_Residents)
        If nAns <> 0 Then
            Me.cmbResidents.Items.Clear()
            Me.btnFindResident.Enabled = False
            Exit Sub
        Else
            ' Index 0 is '< все >', so by default there is no resident filter.
            Me.cmbResidents.SelectedIndex = 0
        End If

        Me.cmbBanks.Items.Clear()
        Me.cmbBanks.Items.Add("< все >")
        ' Bank loading follows the same pattern as residents; on failure, loading stops before the
        ' contract and currency combos.
        nAns = Read_Banks_DS(Me.cmbBanks, Me.DS_Banks)
        If nAns <> 0 Then
            Me.cmbBanks.Items.Clear()
            Exit Sub
        Else
            Me.cmbBanks.SelectedIndex = 0
        End If

        Me.cmbKodContract.Items.Clear()
        Me.cmbKodContract.Items.Add("< все >")
        ' Contract types follow the all item; the first character of an item's text is later used
        ' as the type digit.
        nAns = Vid_KontrRead(Me.cmbKodContract, 0)
        If nAns <> 0 Then
            Me.cmbKodContract.Items.Clear()
            Exit Sub
        Else
            Me.cmbKodContract.SelectedIndex = 0
        End If

        Me.cmbKVALK.Items.Clear()
        nAns = VALWRead(cmbKVALK)
        If nAns <> 0 Then Exit Sub
        ' No currency is selected, so the currency condition is left out of the formula until the
        ' user picks or types one.
        Me.cmbKVALK.SelectedIndex = -1


    End Sub
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' Check shows its own message and sets focus, so nothing below runs when any field fails.
        If Not Check() Then Exit Sub
        Dim strS As String
        ' strS is filled by reference with the complete formula string.
        FillSelectionFormula(strS)
        ' Zero is passed to the report when the '< все >' item is chosen for residents or banks.
        Dim lResidentId As Integer = 0
        Dim lBankId As Integer = 0

        ' Subtracting one maps the combo position back to a dataset row; for example, the third
        ' item, index 2, reads row 1.
        If Me.cmbResidents.SelectedIndex > 0 Then lResidentId = DS_Residents.Tables(0).Rows(Me.cmbResidents.SelectedIndex - 1).Item("RESIDENT_ID")
        If Me.cmbBanks.SelectedIndex > 0 Then lBankId = DS_Banks.Tables(0).Rows(Me.cmbBanks.SelectedIndex - 1).Item("BANK_ID")

        ' View mode opens a viewer window first and calls the report with mode 0; print mode calls
        ' it with mode 1 and opens no window.
        If Me.RadioBtnView.Checked Then
            Dim frmViewer As New FrmReportViewer
            frmViewer.Text = "Список Паспортов сделок"
            frmViewer.Show()
            FrmReportViewer.Print_PS_OTCHET(0, strS, lResidentId, lBankId)
        End If

        If Me.RadioBtnPrint.Checked Then FrmReportViewer.Print_PS_OTCHET(1, strS, lResidentId, lBankId)
    End Sub
    Private Sub FillSelectionFormula(ByRef S As String)
        ' Starting from a condition that is always true lets every filter below be appended with '
        ' And'; with all fields empty and the All radio set, the formula stays '1 = 1'.
        S = "1 = 1"

        ' The contract type is the first character of the combo text, compared with character 20
        ' of the passport number; after 8 leading characters, the label text '/xxxx/xxxx/1/0'
        ' places the type digit at position 20.
        If (Me.cmbKodContract.Text.Trim.Length <> 0) Then
            If (Not Me.cmbKodContract.Text = "< все >") Then
                S = S & " And Mid ({U_CRP_PS_SELECT_ALL;1.N_PS}, 20,1 ) = '" & Mid(Me.cmbKodContract.Text.Trim, 1, 1) & "'"
            End If
        End If
        ' Passport numbers are compared by their first 8 characters as strings, and single quotes
        ' are doubled so the typed value stays inside its literal; input 00001234 gives Mid(N_PS,
        ' 1, 8) >= '00001234'.
        If Me.txtN_PS_C.Text.Trim.Length <> 0 Then
            S = S & " And Mid ({U_CRP_PS_SELECT_ALL;1.N_PS}, 1, 8 ) >= '" & Replace(Me.txtN_PS_C.Text.Trim, "'", "''") & "'"
        End If
        If Me.txtN_PS_PO.Text.Trim.Length <> 0 Then
            S = S & " And Mid ({U_CRP_PS_SELECT_ALL;1.N_PS}, 1, 8 ) <= '" & Replace(Me.txtN_PS_PO.Text.Trim, "'", "''") & "'"
        End If

        ' Each date bound is converted by Common.FormatDateForCrystal; the from and to bounds give
        ' inclusive >= and <= conditions, and either one may be left empty for an open range.
        If Me.txtDKONTR_C.Text.Trim.Length <> 0 Then
            S = S & " And {U_CRP_PS_SELECT_ALL;1.D_KONTR__DOG} >= " & Common.FormatDateForCrystal(Me.txtDKONTR_C.Text.Trim)
        End If
        If Me.txtDKONTR_PO.Text.Trim.Length <> 0 Then
            S = S & " And {U_CRP_PS_SELECT_ALL;1.D_KONTR__DOG} <= " & Common.FormatDateForCrystal(Me.txtDKONTR_PO.Text.Trim)
        End If

        If Me.txtDEND_C.Text.Trim.Length <> 0 Then
            S = S & " And {U_CRP_PS_SELECT_ALL;1.D_END__DOG} >= " & Common.FormatDateForCrystal(Me.txtDEND_C.Text.Trim)
        End If
        If Me.txtDEND_PO.Text.Trim.Length <> 0 Then
            S = S & " And {U_CRP_PS_SELECT_ALL;1.D_END__DOG} <= " & Common.FormatDateForCrystal(Me.txtDEND_PO.Text.Trim)
        End If

        If Me.TxtDPereof_C.Text.Trim.Length <> 0 Then
            S = S & " And {U_CRP_PS_SELECT_ALL;1.D_PS_MOD} >= " & Common.FormatDateForCrystal(Me.TxtDPereof_C.Text.Trim)
        End If
        If Me.TxtDPereof_PO.Text.Trim.Length <> 0 Then
            S = S & " And {U_CRP_PS_SELECT_ALL;1.D_PS_MOD} <= " & Common.FormatDateForCrystal(Me.TxtDPereof_PO.Text.Trim)
        End If

        If Me.txtDClose_C.Text.Trim.Length <> 0 Then
            S = S & " And {U_CRP_PS_SELECT_ALL;1.D_CLOSE} >= " & Common.FormatDateForCrystal(Me.txtDClose_C.Text.Trim)
        End If
        If Me.txtDClose_PO.Text.Trim.Length <> 0 Then
            S = S & " And {U_CRP_PS_SELECT_ALL;1.D_CLOSE} <= " & Common.FormatDateForCrystal(Me.txtDClose_PO.Text.Trim)
        End If

        ' Sums go through Common.FormatSumForSQL and are wrapped in CDbl inside the formula, so
        ' the field is compared as a number.
        If Me.txtSUMK_C.Text.Trim.Length <> 0 Then
            S = S & " And {U_CRP_PS_SELECT_ALL;1.SUMK__DOG} >= CDbl( " & Common.FormatSumForSQL(Me.txtSUMK_C.Text.Trim) & ")"
        End If
        If Me.txtSUMK_PO.Text.Trim.Length <> 0 Then
            S = S & " And {U_CRP_PS_SELECT_ALL;1.SUMK__DOG} <= CDbl( " & Common.FormatSumForSQL(Me.txtSUMK_PO.Text.Trim) & ")"
        End If

        ' The currency code is matched exactly as typed; Check has already confirmed that it is an
        ' item of the combo.
        If Me.cmbKVALK.Text.Trim.Length <> 0 Then
            S = S & " And {U_CRP_PS_SELECT_ALL;1.KVALK__DOG} = '" & Me.cmbKVALK.Text.Trim & "'"
        End If

        ' Open passports are those with no close date, and closed ones have one; when the All
        ' radio is set, neither branch runs and no condition is added.
        If Me.RadiobtnOpenPS.Checked Then
            S = S & " And IsNull({U_CRP_PS_SELECT_ALL;1.D_CLOSE})"
        ElseIf Me.RadiobtnClosePS.Checked Then
            S = S & " And Not IsNull({U_CRP_PS_SELECT_ALL;1.D_CLOSE})"
        End If

    End Sub
    Private Function Check() As Boolean

        ' The result stays False unless every rule passes; each failure beeps, shows an
        ' exclamation box (style 48) and moves focus to the field, and only the first failure in
        ' the chain is reported.
        Check = False

        ' An empty combo text fails here, while '< все >' counts as a value.
        If Me.cmbResidents.Text.Trim.Length = 0 Then
            Beep() : MsgBox("Отсутствует Участник ВЭД.", 48, Me.Text)
            Me.cmbResidents.Focus()

        ElseIf Me.cmbBanks.Text.Trim.Length = 0 Then
            Beep() : MsgBox("Отсутствует Уполномоченный Банк.", 48, Me.Text)
            Me.cmbBanks.Focus()

        ElseIf Me.cmbKodContract.Text.Trim.Length = 0 Then
            Beep() : MsgBox("Отсутствует тип контракта.", 48, Me.Text)
            Me.cmbKodContract.Focus()

        ElseIf (Me.txtN_PS_C.Text.Trim.Length > 0 And Me.txtN_PS_PO.Text.Trim.Length > 0) AndAlso Me.txtN_PS_C.Text.Trim > Me.txtN_PS_PO.Text.Trim Then
            Beep() : MsgBox("Неверный диапазон номеров ПС (1-8 разряд).", 48, Me.Text)
            Me.txtN_PS_C.Focus()

        ElseIf (Me.txtDKONTR_C.Text.Trim.Length <> 0 And Me.txtDKONTR_PO.Text.Trim.Length <> 0) AndAlso Common.FormatDateForEqual(Me.txtDKONTR_C.Text) > Common.FormatDateForEqual(Me.txtDKONTR_PO.Text) Then
            Beep() : MsgBox("Неверный диапазон дат.", 48, Me.Text)
            Me.txtDKONTR_C.Focus()

        ElseIf (Me.txtDEND_C.Text.Trim.Length <> 0 And Me.txtDEND_PO.Text.Trim.Length <> 0) AndAlso Common.FormatDateForEqual(Me.txtDEND_C.Text) > Common.FormatDateForEqual(Me.txtDEND_PO.Text) Then
            Beep() : MsgBox("Неверный диапазон дат.", 48, Me.Text)
            Me.txtDEND_C.Focus()

        ElseIf (Me.TxtDPereof_C.Text.Trim.Length <> 0 And Me.TxtDPereof_PO.Text.Trim.Length <> 0) AndAlso Common.FormatDateForEqual(Me.TxtDPereof_C.Text) > Common.FormatDateForEqual(Me.TxtDPereof_PO.Text) Then
            Beep() : MsgBox("Неверный диапазон дат.", 48, Me.Text)
            Me.TxtDPereof_C.Focus()

        ElseIf (Me.txtDClose_C.Text.Trim.Length <> 0 And Me.txtDClose_PO.Text.Trim.Length <> 0) AndAlso Common.FormatDateForEqual(Me.txtDClose_C.Text) > Common.FormatDateForEqual(Me.txtDClose_PO.Text) Then
            Beep() : MsgBox("Неверный диапазон дат.", 48, Me.Text)
            Me.txtDClose_C.Focus()

        ElseIf (Me.txtSUMK_C.Text.Trim.Length <> 0 And Me.txtSUMK_PO.Text.Trim.Length <> 0) AndAlso CDbl(Me.txtSUMK_C.Text.Trim) > CDbl(Me.txtSUMK_PO.Text.Trim) Then
            Beep() : MsgBox("Неверный диапазон Суммы контракта.", 48, Me.Text)
            Me.txtSUMK_C.Focus()
        Else
            ' Проверка справочников
            If Me.cmbKVALK.Text.Trim.Length <> 0 Then
                Dim nAns As Integer
                ' FindStringExact returns -1 when the typed code matches no item, which blocks
                ' printing even when the code was typed rather than picked.
                nAns = Me.cmbKVALK.FindStringExact(Me.cmbKVALK.Text.Trim)
                If nAns < 0 Then
                    Beep() : MsgBox("Код валюты отсутствует в справочнике.", 48, Me.Text)
                    Me.cmbKVALK.Focus() : Exit Function
                End If
            End If

            Check = True

        End If

    End Function
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub txtN_PS_C_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtN_PS_C.TextChanged

    End Sub

    Private Sub txtN_PS_PO_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtN_PS_PO.TextChanged
    End Sub

    ''' <summary>
    ''' Each date box goes to FiltrInputDate on every change and to FormatInputDate when it loses
    ''' focus; all eight date boxes repeat this pairing.
    ''' </summary>
    Private Sub txtDKONTR_C_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDKONTR_C.TextChanged
        FiltrInputDate(txtDKONTR_C)
    End Sub
    Private Sub txtDKONTR_C_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDKONTR_C.LostFocus
        FormatInputDate(txtDKONTR_C)
    End Sub
    Private Sub txtDKONTR_PO_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDKONTR_PO.TextChanged
        FiltrInputDate(txtDKONTR_PO)
    End Sub
    Private Sub txtDKONTR_PO_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDKONTR_PO.LostFocus
        FormatInputDate(txtDKONTR_PO)
    End Sub
    Private Sub txtDEND_C_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDEND_C.TextChanged
        FiltrInputDate(txtDEND_C)
    End Sub
    Private Sub txtDEND_C_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDEND_C.LostFocus
        FormatInputDate(txtDEND_C)
    End Sub
    Private Sub txtDEND_PO_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDEND_PO.TextChanged
        FiltrInputDate(txtDEND_PO)
    End Sub
    Private Sub txtDEND_PO_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDEND_PO.LostFocus
        FormatInputDate(txtDEND_PO)
    End Sub
    ''' <summary>
    ''' Shows the currency name next to the code; a nonzero result from VALW_GetName clears the name
    ''' box.
    ''' </summary>
    Private Sub cmbKVALK_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKVALK.SelectedIndexChanged
        Dim sName As String
        Dim nAns As Integer

        nAns = VALW_GetName(Trim(Me.cmbKVALK.Text), sName)
        If nAns = 0 Then
            Me.txtNameV.Text = sName
        Else
            Me.txtNameV.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Len of the trimmed text serves as the condition, so any non-empty code is looked up; an
    ''' unknown code clears the name, warns and sends focus back to the combo.
    ''' </summary>
    Private Sub cmbKVALK_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKVALK.Validated
        If Len(Me.cmbKVALK.Text.Trim) Then
            Dim nAns As Integer
            Dim sName As String
            nAns = VALW_GetName(Trim(Me.cmbKVALK.Text), sName)
            If nAns = 0 Then
                Me.txtNameV.Text = sName
            Else
                Me.txtNameV.Text = ""
                MsgBox("Код валюты отсутствует в справочнике", 48, "Список ПС")
                Me.cmbKVALK.Focus()
                Exit Sub

            End If
        End If

    End Sub
    ''' <summary>
    ''' Returns the form to its state after loading: the all item in the three lists, every range
    ''' empty, no currency, all passports, and view mode.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        Me.cmbResidents.SelectedIndex = 0
        Me.cmbBanks.SelectedIndex = 0
        ' When this changes the contract index, its change handler resets the type digits to '1'
        ' and '9' and rebuilds the labels.
        Me.cmbKodContract.SelectedIndex = 0
        Me.txtN_PS_C.Text = ""
        Me.txtN_PS_PO.Text = ""
        Me.txtDKONTR_C.Text = ""
        Me.txtDKONTR_PO.Text = ""
        Me.txtDEND_C.Text = ""
        Me.txtDEND_PO.Text = ""

        Me.TxtDPereof_C.Text = ""
        Me.TxtDPereof_PO.Text = ""
        Me.txtDClose_C.Text = ""
        Me.txtDClose_PO.Text = ""
        Me.txtSUMK_C.Text = ""
        Me.txtSUMK_PO.Text = ""
        Me.cmbKVALK.Text = ""
        Me.txtNameV.Text = ""
        Me.RadiobtnAllPS.Checked = True

        Me.RadioBtnView.Checked = True

    End Sub

    ''' <summary>
    ''' Clears the currency name once the code is erased, so the name box does not keep the last
    ''' looked-up name.
    ''' </summary>
    Private Sub cmbKVALK_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKVALK.LostFocus
        If Len(Me.cmbKVALK.Text.Trim) = 0 Then
            Me.txtNameV.Text = ""
        End If

    End Sub
    Private Sub cmbKodContract_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKodContract.SelectedIndexChanged
        ' With a type chosen, both labels show that type, so the hint covers one type; with '< все
        ' >' they show 1 and 9. For a type item starting with '4', both labels read
        ' '/xxxx/xxxx/4/0'.
        If (Me.cmbKodContract.SelectedIndex > 0) Then
            strTypePS1 = Mid(Me.cmbKodContract.Text, 1, 1)
            strTypePS2 = Mid(Me.cmbKodContract.Text, 1, 1)
        Else
            strTypePS1 = "1"
            strTypePS2 = "9"
        End If

        ' Mid(…,1,4) and Mid(…,6,4) take the two four-character groups on either side of position
        ' 5.
        Me.lbN_PS_C.Text = "/" & Mid(strRegNumBank, 1, 4) & "/" & Mid(strRegNumBank, 6, 4) & "/" & strTypePS1 & "/0"
        Me.lbN_PS_PO.Text = "/" & Mid(strRegNumBank, 1, 4) & "/" & Mid(strRegNumBank, 6, 4) & "/" & strTypePS2 & "/0"
    End Sub
    Private Sub FrmOTCHET_PS_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Marks the Enter character as handled so it is not processed further as a keystroke.
        If e.KeyChar = Chr(13) Then
            e.Handled = True
        End If
    End Sub
    Private Sub cmbResidents_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbResidents.KeyDown
        ' Enter moves from residents straight to banks, and banks send it on to the contract
        ' combo, rather than following the tab order.
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.cmbBanks.Focus()
        End If
    End Sub
    Private Sub cmbKodContract_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbKodContract.KeyDown
        ' Enter acts like Tab here: SelectNextControl moves forward through tab stops, including
        ' nested controls, and wraps at the end.
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(DirectCast(sender, Control), True, True, True, True)
        End If
    End Sub
    Private Sub txtN_PS_C_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtN_PS_C.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(DirectCast(sender, Control), True, True, True, True)
        End If
    End Sub
    Private Sub txtN_PS_PO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtN_PS_PO.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(DirectCast(sender, Control), True, True, True, True)
        End If
    End Sub
    Private Sub txtDKONTR_C_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDKONTR_C.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(DirectCast(sender, Control), True, True, True, True)
        End If
    End Sub
    Private Sub txtDKONTR_PO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDKONTR_PO.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(DirectCast(sender, Control), True, True, True, True)
        End If
    End Sub
    Private Sub txtDEND_C_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDEND_C.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(DirectCast(sender, Control), True, True, True, True)
        End If
    End Sub
    Private Sub txtDEND_PO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDEND_PO.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(DirectCast(sender, Control), True, True, True, True)
        End If
    End Sub
    Private Sub cmbKVALK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbKVALK.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(DirectCast(sender, Control), True, True, True, True)
        End If
    End Sub
    Private Sub txtNameV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNameV.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(DirectCast(sender, Control), True, True, True, True)
        End If
    End Sub
    Private Sub RadiobtnOpenPS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadiobtnOpenPS.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(DirectCast(sender, Control), True, True, True, True)
        End If
    End Sub
    Private Sub RadiobtnClosePS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadiobtnClosePS.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(DirectCast(sender, Control), True, True, True, True)
        End If
    End Sub
    Private Sub RadiobtnAllPS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadiobtnAllPS.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(DirectCast(sender, Control), True, True, True, True)
        End If
    End Sub
    Private Sub RadioBtnView_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnView.KeyDown
        ' Enter on either output mode button sends focus back to the resident combo, closing the
        ' keyboard loop through the form.
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.cmbResidents.Focus()
        End If
    End Sub
    Private Sub RadioBtnPrint_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnPrint.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.cmbResidents.Focus()
        End If
    End Sub
    Private Sub btnFindResident_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindResident.Click
        ' FindInCmb receives the resident combo with True; the bank search button does the same
        ' for banks.
        FindInCmb(Me.cmbResidents, True)
    End Sub
    Private Sub TxtDPereof_C_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtDPereof_C.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(DirectCast(sender, Control), True, True, True, True)
        End If
    End Sub
    Private Sub TxtDPereof_PO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtDPereof_PO.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(DirectCast(sender, Control), True, True, True, True)
        End If
    End Sub
    Private Sub TxtDPereof_C_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDPereof_C.LostFocus
        FormatInputDate(TxtDPereof_C)
    End Sub
    Private Sub TxtDPereof_PO_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDPereof_PO.LostFocus
        FormatInputDate(TxtDPereof_PO)
    End Sub

    Private Sub TxtDPereof_C_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtDPereof_C.TextChanged
        FiltrInputDate(TxtDPereof_C)
    End Sub

    Private Sub TxtDPereof_PO_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtDPereof_PO.TextChanged
        FiltrInputDate(TxtDPereof_PO)
    End Sub


    Private Sub txtDClose_C_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDClose_C.TextChanged
        FiltrInputDate(txtDClose_C)
    End Sub
    Private Sub txtDClose_C_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDClose_C.LostFocus
        FormatInputDate(txtDClose_C)
    End Sub
    Private Sub txtDClose_PO_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDClose_PO.LostFocus
        FormatInputDate(txtDClose_PO)
    End Sub
    Private Sub txtDClose_PO_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDClose_PO.TextChanged
        FiltrInputDate(txtDClose_PO)
    End Sub
    Private Sub txtDClose_C_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDClose_C.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(DirectCast(sender, Control), True, True, True, True)
        End If
    End Sub
    Private Sub txtDClose_PO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDClose_PO.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(DirectCast(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub cmbBanks_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBanks.SelectedIndexChanged
        ' The labels are rebuilt the same way as in the contract handler, so they follow whichever
        ' of the two combos changed last.
        If (Me.cmbBanks.SelectedIndex > 0) Then
            Me.strRegNumBank = "xxxx/xxxx"
        Else
            Me.strRegNumBank = "xxxx/xxxx"
        End If

        Me.lbN_PS_C.Text = "/" & Mid(strRegNumBank, 1, 4) & "/" & Mid(strRegNumBank, 6, 4) & "/" & strTypePS1 & "/0"
        Me.lbN_PS_PO.Text = "/" & Mid(strRegNumBank, 1, 4) & "/" & Mid(strRegNumBank, 6, 4) & "/" & strTypePS2 & "/0"
    End Sub
    Private Sub cmbBanks_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbBanks.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            ' Enter moves from the bank combo directly to the contract combo.
            Me.cmbKodContract.Focus()
        End If
    End Sub

    Private Sub txtSUMK_C_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSUMK_C.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(DirectCast(sender, Control), True, True, True, True)
        End If
    End Sub
    Private Sub txtSUMK_PO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSUMK_PO.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(DirectCast(sender, Control), True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Sum boxes go to FiltrInputSum on each change and to FormatInputSum on leaving, matching the
    ''' pairing used for the date boxes.
    ''' </summary>
    Private Sub txtSUMK_C_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSUMK_C.TextChanged
        FiltrInputSum(txtSUMK_C)
    End Sub

    Private Sub txtSUMK_PO_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSUMK_PO.TextChanged
        FiltrInputSum(txtSUMK_PO)
    End Sub

    Private Sub txtSUMK_PO_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSUMK_PO.LostFocus
        FormatInputSum(txtSUMK_PO)
    End Sub
    Private Sub txtSUMK_C_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSUMK_C.LostFocus
        FormatInputSum(txtSUMK_C)
    End Sub

    Private Sub btnFindBank_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindBank.Click
        ' Searches the bank combo through FindInCmb, in the same way as the resident search.
        FindInCmb(Me.cmbBanks, True)

    End Sub
End Class
End Namespace
