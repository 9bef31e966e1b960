' Handles field events on this form. Typed operation, currency and country codes are matched
' against their combo lists, and each code combo is kept on the same index as its name combo.
' Pressing Enter in a field moves focus to the next control. The operation code and the tbN_PS
' text together decide whether cmbTYPE and cmbTYPE_99010 can be used. That rule runs both after
' manual entry and after picking a code from the lookup dialog. When cmbVALP and cmbVALK hold the
' same code, tbSUMP is copied into tbSUMK.
Namespace VELVATIX
Partial Public Class FrmOPLATA_VBKD
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs after cmbKODOP passes validation. It snaps the typed text to an exact list item,
    ''' decides which type combos are usable and refreshes the name shown in tbKODOP.
    ''' btnSelectKODOP_Click repeats the same enabling rules, so any change to them must be made in
    ''' both places.
    ''' </summary>
    Private Sub cmbKODOP_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKODOP.Validated
        If cmbKODOP.Text.Trim.Length > 0 Then
            ' FindStringExact returns -1 when nothing matches, so an unknown code leaves no item
            ' selected. Unlike the currency and country handlers, no message is shown here.
            cmbKODOP.SelectedIndex = cmbKODOP.FindStringExact(cmbKODOP.Text.Trim)
            ' cmbTYPE is enabled only for codes 35010 and 35020, and only when tbN_PS has some
            ' text. In every other case its selection is cleared, so a type chosen for an earlier
            ' code is not kept.
            If (cmbKODOP.Text.Trim = "35010" Or cmbKODOP.Text.Trim = "35020") And tbN_PS.Text.Trim.Length > 0 Then
                cmbTYPE.Enabled = True
            Else
                cmbTYPE.SelectedIndex = -1
                cmbTYPE.Enabled = False
            End If

            ' cmbTYPE_99010 needs code 99010 and a tbN_PS exactly 22 characters long whose 20th
            ' character (Mid is 1-based) is 5 or 6. For example, code 99010 with a 22-character
            ' number whose 20th character is 5 enables it. The same number with only 21 characters
            ' disables it and clears its selection.
            If cmbKODOP.Text.Trim = "99010" And (tbN_PS.Text.Length = 22 And (Mid(tbN_PS.Text, 20, 1) = "5" Or _
                                                                              Mid(tbN_PS.Text, 20, 1) = "6")) Then
                cmbTYPE_99010.Enabled = True
            Else
                cmbTYPE_99010.SelectedIndex = -1
                cmbTYPE_99010.Enabled = False
            End If
        Else
            ' An empty code disables and clears both type combos.
            cmbTYPE.SelectedIndex = -1
            cmbTYPE.Enabled = False

            cmbTYPE_99010.SelectedIndex = -1
            cmbTYPE_99010.Enabled = False
        End If

        ' The name lookup uses the same empty test as the branch above; an empty code blanks
        ' tbKODOP.
        If cmbKODOP.Text.Trim.Length > 0 Then
            tbKODOP.Text = KodopName(cmbKODOP.Text.Trim)
        Else
            tbKODOP.Text = ""
        End If


    End Sub
    ''' <summary>
    ''' Returns the NAMEOP value for a code, or an empty string when the code is not found in
    ''' cmbKODOP.
    ''' </summary>
    Private Function KodopName(ByVal pKOD As String) As String
        Dim p_KODOP = ""
        Dim index As Integer
        ' The combo index is used directly as a row number in DS_KODOP.Tables(0). This relies on
        ' the combo items being in the same order as that table's rows; otherwise the wrong name
        ' would be shown.
        index = cmbKODOP.FindStringExact(pKOD)
        If index >= 0 Then
            p_KODOP = DS_KODOP.Tables(0).Rows(index).Item("NAMEOP").ToString.Trim
        End If
        Return p_KODOP
    End Function

    ''' <summary>
    ''' Opens FrmTunerVIDOP in a mode chosen from tbN_PS, then reloads the cmbKODOP list so that
    ''' edits made in the dialog appear.
    ''' </summary>
    Private Sub btnTuningKODOP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTuningKODOP.Click

        Dim _Form As New FrmTunerVIDOP
        Dim _VIDOP As String = ""

        ' Only a 22-character tbN_PS yields a character at position 20. Otherwise _VIDOP stays
        ' empty and the dialog is not opened at all.
        If tbN_PS.Text.Trim.Length > 0 And tbN_PS.Text.Length = 22 Then
            _VIDOP = Mid(tbN_PS.Text, 20, 1)
        End If


        If _VIDOP.Trim.Length > 0 Then

            ' Characters 1, 2, 3, 4 and 9 select one Tag, and 5 or 6 the other. Any other
            ' character, such as 7, matches no case, so the dialog opens with its Tag left unset.
            Select Case (_VIDOP.Trim)
                Case "1", "2", "3", "4", "9"
                    _Form.Tag = "KODOP_FOR_KONTRAKT"

                Case "5", "6"
                    _Form.Tag = "KODOP_FOR_KREDIT"

            End Select

            _Form.ShowDialog()
            ' Runs after the modal dialog closes, so the list reflects any codes changed there.
            FillCmbKODOP()
        End If
        ' Disposal happens on every path, including when the dialog was never shown.
        _Form.Dispose()


    End Sub

    ''' <summary>
    ''' Lets the user pick an operation code from FrmVidopOrVid_Uslug, then applies the same
    ''' enabling rules as cmbKODOP_Validated.
    ''' </summary>
    Private Sub btnSelectKODOP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectKODOP.Click

        'Выбор существующего в справочнике классификации КодОП

        Dim form As New FrmVidopOrVid_Uslug

        form.sKODForFind = ""               'Сбрасываю значение для поиска
        ' sKODSelected and sD_DOC are read through the type name, so they are shared rather than
        ' per instance. Resetting them first stops a result from an earlier call being taken as
        ' this call's selection.
        FrmVidopOrVid_Uslug.sKODSelected = ""             'Сбрасываю значение в списке выбранного
        FrmVidopOrVid_Uslug.sD_DOC = ""

        If cmbKODOP.Text.Trim.Length > 0 Then

            ' Passes the current code to the dialog so it can look it up.
            form.sKODForFind = cmbKODOP.Text.Trim

        End If

        ' sD_DOC is given one of two fixed date strings, depending only on whether RadioBtn_138I
        ' is checked.
        If RadioBtn_138I.Checked = True Then
            FrmVidopOrVid_Uslug.sD_DOC = "01.10.2012"
        Else
            FrmVidopOrVid_Uslug.sD_DOC = "30.09.2012"
        End If

        form.Tag = "List_KODOP"
        form.ShowDialog()
        form.Dispose()


        ' An empty result leaves the form unchanged.
        If FrmVidopOrVid_Uslug.sKODSelected.Trim.Length > 0 Then
            cmbKODOP.Text = FrmVidopOrVid_Uslug.sKODSelected
            ' The name is looked up by exact match, so a code missing from cmbKODOP leaves tbKODOP
            ' empty.
            tbKODOP.Text = KodopName(FrmVidopOrVid_Uslug.sKODSelected)

            cmbKODOP.SelectedIndex = cmbKODOP.FindStringExact(FrmVidopOrVid_Uslug.sKODSelected)


            ' Same rules as in cmbKODOP_Validated, applied to the newly picked code.
            If (cmbKODOP.Text.Trim = "35010" Or cmbKODOP.Text.Trim = "35020") And tbN_PS.Text.Trim.Length > 0 Then
                cmbTYPE.Enabled = True
            Else
                cmbTYPE.SelectedIndex = -1
                cmbTYPE.Enabled = False
            End If

            If cmbKODOP.Text.Trim = "99010" And (tbN_PS.Text.Length = 22 And (Mid(tbN_PS.Text, 20, 1) = "5" Or _
                                                                              Mid(tbN_PS.Text, 20, 1) = "6")) Then
                cmbTYPE_99010.Enabled = True
            Else
                cmbTYPE_99010.SelectedIndex = -1
                cmbTYPE_99010.Enabled = False
            End If
        End If


    End Sub

    ''' <summary>
    ''' Enter moves focus to the next tab stop, and marking the key handled stops the combo from
    ''' also processing it. The arguments request forward order, tab stops only and nested controls,
    ''' and wrap around to the first control after the last. Most KeyDown handlers below repeat this
    ''' pattern.
    ''' </summary>
    Private Sub cmbTYPE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbTYPE.KeyDown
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
    ''' The code and name combos are kept on the same index, so both lists must be filled in the
    ''' same order. cmbNameVALP_SelectedIndexChanged makes the reverse assignment.
    ''' </summary>
    Private Sub cmbVALP_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVALP.SelectedIndexChanged
        cmbNameVALP.SelectedIndex = cmbVALP.SelectedIndex
    End Sub

    Private Sub cmbVALP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbVALP.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If

    End Sub

    ''' <summary>
    ''' Mirror of cmbVALP_SelectedIndexChanged: picking a name selects the code at the same
    ''' position.
    ''' </summary>
    Private Sub cmbNameVALP_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNameVALP.SelectedIndexChanged
        cmbVALP.SelectedIndex = cmbNameVALP.SelectedIndex

    End Sub

    Private Sub cmbNameVALP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbNameVALP.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If

    End Sub

    ''' <summary>
    ''' Every edit passes the box to FiltrInputSum. FormatInputSum runs only when focus leaves the
    ''' box.
    ''' </summary>
    Private Sub tbSUMP_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMP.TextChanged
        Call FiltrInputSum(tbSUMP)
    End Sub

    Private Sub tbSUMP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbSUMP.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If

    End Sub

    Private Sub tbSUMP_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMP.LostFocus
        Call FormatInputSum(tbSUMP)
    End Sub

    Private Sub cmbVALK_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVALK.SelectedIndexChanged
        cmbNameVALK.SelectedIndex = cmbVALK.SelectedIndex
    End Sub

    Private Sub cmbVALK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbVALK.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' When cmbVALP and cmbVALK hold the same non-empty code, tbSUMP is copied into tbSUMK,
    ''' overwriting anything typed there. When the codes differ, tbSUMK is left alone.
    ''' </summary>
    Private Sub cmbVALK_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVALK.LostFocus

        If cmbVALP.Text.Trim = cmbVALK.Text.Trim And cmbVALK.Text.Trim.Length > 0 Then

            tbSUMK.Text = tbSUMP.Text
        End If


    End Sub

    ''' <summary>
    ''' An unknown currency code shows an error, returns focus to cmbVALK and clears the name combo.
    ''' An empty code only clears the name.
    ''' </summary>
    Private Sub cmbVALK_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVALK.Validated

        If cmbVALK.Text.Trim.Length <> 0 Then
            cmbVALK.SelectedIndex = cmbVALK.FindStringExact(cmbVALK.Text.Trim)
            'Проверяем Наличие кода валюты в списке
            If cmbVALK.SelectedIndex < 0 Then
                MsgError("Код валюты отсутствует в справочнике.", "Сообщение")
                ' Focus is put back so the user corrects the code before moving on.
                cmbVALK.Focus()
                cmbNameVALK.SelectedIndex = -1
            End If
        Else
            cmbNameVALK.SelectedIndex = -1
        End If

    End Sub


    ''' <summary>
    ''' Same check as cmbVALK_Validated, applied to cmbVALP and cmbNameVALP.
    ''' </summary>
    Private Sub cmbVALP_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVALP.Validated
        If cmbVALP.Text.Trim.Length <> 0 Then
            cmbVALP.SelectedIndex = cmbVALP.FindStringExact(cmbVALP.Text.Trim)
            'Проверяем Наличие кода валюты в списке
            If cmbVALP.SelectedIndex < 0 Then
                MsgError("Код валюты отсутствует в справочнике.", "Сообщение")
                cmbVALP.Focus()
                cmbNameVALP.SelectedIndex = -1
            End If
        Else
            cmbNameVALP.SelectedIndex = -1
        End If


    End Sub
    ''' <summary>
    ''' Same filter-then-format pair as tbSUMP.
    ''' </summary>
    Private Sub tbSUMK_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMK.TextChanged
        Call FiltrInputSum(tbSUMK)
    End Sub

    Private Sub tbSUMK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbSUMK.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub tbSUMK_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMK.LostFocus
        Call FormatInputSum(tbSUMK)
    End Sub

    ''' <summary>
    ''' Same pattern as the sum boxes, using the date helpers: FiltrInputDate on every edit,
    ''' FormatInputDate on leaving.
    ''' </summary>
    Private Sub tbD_OZHID_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_OZHID.TextChanged
        Call FiltrInputDate(tbD_OZHID)
    End Sub

    Private Sub tbD_OZHID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_OZHID.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub tbD_OZHID_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_OZHID.LostFocus
        Call FormatInputDate(tbD_OZHID)
    End Sub

    ''' <summary>
    ''' The country code combo and CmbNameCountry share one index, in the same way as the currency
    ''' pairs.
    ''' </summary>
    Private Sub cmbCountry_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCountry.SelectedIndexChanged
        CmbNameCountry.SelectedIndex = cmbCountry.SelectedIndex
    End Sub

    Private Sub cmbCountry_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbCountry.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' An unknown country code shows an error, returns focus and clears CmbNameCountry. An empty
    ''' code only clears the name.
    ''' </summary>
    Private Sub cmbCountry_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCountry.Validated
        If cmbCountry.Text.Trim.Length <> 0 Then
            cmbCountry.SelectedIndex = cmbCountry.FindStringExact(cmbCountry.Text.Trim)

            'Проверяем Наличие кода страны в списке
            If cmbCountry.SelectedIndex < 0 Then
                MsgError("Код страны отсутствует в справочнике.", "Сообщение")
                cmbCountry.Focus()
                CmbNameCountry.SelectedIndex = -1
            End If
        Else
            CmbNameCountry.SelectedIndex = -1
        End If

    End Sub

    ''' <summary>
    ''' Reverse direction of cmbCountry_SelectedIndexChanged.
    ''' </summary>
    Private Sub CmbNameCountry_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbNameCountry.SelectedIndexChanged
        cmbCountry.SelectedIndex = CmbNameCountry.SelectedIndex
    End Sub

    Private Sub CmbNameCountry_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CmbNameCountry.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Keeps cmbNameCountry_IN_BANK on the same index as the code combo.
    ''' </summary>
    Private Sub cmbKODS_IN_BANK_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKODS_IN_BANK.SelectedIndexChanged
        cmbNameCountry_IN_BANK.SelectedIndex = cmbKODS_IN_BANK.SelectedIndex
    End Sub

    Private Sub cmbKODS_IN_BANK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbKODS_IN_BANK.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Same existence check as cmbCountry_Validated, for cmbKODS_IN_BANK. On failure it clears
    ''' cmbNameCountry_IN_BANK.
    ''' </summary>
    Private Sub cmbKODS_IN_BANK_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKODS_IN_BANK.Validated
        If cmbKODS_IN_BANK.Text.Trim.Length <> 0 Then

            cmbKODS_IN_BANK.SelectedIndex = cmbKODS_IN_BANK.FindStringExact(cmbKODS_IN_BANK.Text.Trim)

            'Проверяем Наличие кода страны в списке
            If cmbKODS_IN_BANK.SelectedIndex < 0 Then

                MsgError("Код страны отсутствует в справочнике.", "Сообщение")
                cmbKODS_IN_BANK.Focus()
                cmbNameCountry_IN_BANK.SelectedIndex = -1

            End If

        Else
            cmbNameCountry_IN_BANK.SelectedIndex = -1
        End If

    End Sub

    ''' <summary>
    ''' Reverse direction of cmbKODS_IN_BANK_SelectedIndexChanged.
    ''' </summary>
    Private Sub cmbNameCountry_IN_BANK_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNameCountry_IN_BANK.SelectedIndexChanged
        cmbKODS_IN_BANK.SelectedIndex = cmbNameCountry_IN_BANK.SelectedIndex
    End Sub

    Private Sub cmbNameCountry_IN_BANK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbNameCountry_IN_BANK.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If

    End Sub

    Private Sub chkKOR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkKOR.KeyDown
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

    Private Sub tbREGNB1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbREGNB1.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub tbREGNB2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbREGNB2.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)

        End If
    End Sub

    ''' <summary>
    ''' Unlike the other Enter handlers, this one jumps straight to tbD_REFER instead of the next
    ''' tab stop, and it does not mark the key handled.
    ''' </summary>
    Private Sub chkPRIZ_USE_CALC_FOR_DOG_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkPRIZ_USE_CALC_FOR_DOG.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbD_REFER.Focus()
        End If
    End Sub

    Private Sub RadioBtn_117I_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtn_117I.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)


        End If

    End Sub

    Private Sub RadioBtn_138I_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtn_138I.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)


        End If
    End Sub

    Private Sub cmbNameVALK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbNameVALK.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Same copy rule as cmbVALK_LostFocus, so leaving either of the two cmbVALK-related combos
    ''' applies it.
    ''' </summary>
    Private Sub cmbNameVALK_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNameVALK.LostFocus
        If cmbVALP.Text.Trim = cmbVALK.Text.Trim And cmbVALK.Text.Trim.Length > 0 Then
            tbSUMK.Text = tbSUMP.Text
        End If

    End Sub

    Private Sub cmbNameVALK_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNameVALK.SelectedIndexChanged
        cmbVALK.SelectedIndex = cmbNameVALK.SelectedIndex
    End Sub

    ''' <summary>
    ''' After a name is chosen, this validates the code in cmbVALK rather than the text of
    ''' cmbNameVALK. Its message wording differs slightly from cmbVALK_Validated.
    ''' </summary>
    Private Sub cmbNameVALK_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNameVALK.Validated
        If cmbVALK.Text.Trim.Length <> 0 Then
            cmbVALK.SelectedIndex = cmbVALK.FindStringExact(cmbVALK.Text.Trim)
            'Проверяем Наличие кода валюты в списке
            If cmbVALK.SelectedIndex < 0 Then
                MsgError("Код валюты отсутствует в списке.", "Сообщение")
                cmbVALK.Focus()
                cmbNameVALK.SelectedIndex = -1
            End If
        Else
            cmbNameVALK.SelectedIndex = -1
        End If


    End Sub

    ''' <summary>
    ''' The name combo follows the code combo's enabled state, so other code only needs to enable or
    ''' disable cmbKODS_IN_BANK.
    ''' </summary>
    Private Sub cmbKODS_IN_BANK_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKODS_IN_BANK.EnabledChanged
        cmbNameCountry_IN_BANK.Enabled = cmbKODS_IN_BANK.Enabled
    End Sub


End Class
End Namespace
