' Event handlers for an entry form, working through shared datasets and combo boxes that the rest
' of the class fills. Picking a record in cmbNumberSpravki selects a bank. The bank then drives
' the account list, the cmbPS list and the bank signer list. The cmbPS choice in turn drives the
' operation codes and the currency list. Amount fields keep tbKKURS equal to tbSUMK divided by
' tbSUM_RUB, and currency code 643 forces the rate to 1. Several handlers reach rows by combo
' index, so each combo must hold its items in the same order as the rows of its dataset.
Namespace VELVATIX
Partial Public Class FrmSPR_RUBD
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' After formatting, recomputes the rate from both amounts. For example, tbSUMK 100 and
    ''' tbSUM_RUB 50 give 2.00000000. With currency 643 the rate is forced to 1 and tbSUMK is
    ''' overwritten with the rub amount. A zero rub amount yields a rate of 0 instead of dividing.
    ''' </summary>
    Private Sub tbSUM_VALK_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbSUMK.LostFocus
        FormatInputSum(tbSUMK)

        If cmbVALK.Text.Trim = "643" Then
            tbKKURS.Text = CDec("1").ToString("N8")
            tbSUMK.Text = tbSUM_RUB.Text
        Else
            If tbSUM_RUB.Text.Trim.Length > 0 And tbSUMK.Text.Trim.Length > 0 Then
                If CDec(tbSUM_RUB.Text.Trim) > 0 Then
                    tbKKURS.Text = (CDec(tbSUMK.Text) / CDec(tbSUM_RUB.Text)).ToString("N8")
                Else
                    tbKKURS.Text = CDec("0").ToString("N8")
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Clears any selection so the typed text is not replaced on entry.
    ''' </summary>
    Private Sub tbSUM_VALK_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbSUMK.GotFocus
        tbSUMK.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' Enter moves along the entry chain from the currency amount to the rate.
    ''' </summary>
    Private Sub tbSUM_VALK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbSUMK.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbKKURS.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Filters typed characters in the rate box on every edit.
    ''' </summary>
    Private Sub tbKKURS_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbKKURS.TextChanged
        FiltrInputSum(tbKKURS)
    End Sub

    ''' <summary>
    ''' Two passes run in order. The first fills an empty tbSUMK from rate times rub amount, for
    ''' example 2.5 × 40 = 100.00. The second then recomputes the rate from the two amounts, so the
    ''' rate is normalised to 2.50000000. Without the first pass, the second would not run while
    ''' tbSUMK is empty.
    ''' </summary>
    Private Sub tbKKURS_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbKKURS.LostFocus
        FormatInputKOEF(tbKKURS)

        If tbSUM_RUB.Text.Trim.Length > 0 And tbKKURS.Text.Trim.Length > 0 And tbSUMK.Text.Trim.Length = 0 Then
            If cmbVALK.Text.Trim = "643" Then
                tbKKURS.Text = CDec("1").ToString("N8")
                tbSUMK.Text = tbSUM_RUB.Text
            Else
                tbSUMK.Text = (CDec(tbKKURS.Text) * CDec(tbSUM_RUB.Text)).ToString("N2")
            End If
        End If

        ' Runs whenever both amounts exist, including right after the first pass has filled
        ' tbSUMK.
        If tbSUM_RUB.Text.Trim.Length > 0 And tbSUMK.Text.Trim.Length > 0 Then
            If cmbVALK.Text.Trim = "643" Then
                tbKKURS.Text = CDec("1").ToString("N8")
                tbSUMK.Text = tbSUM_RUB.Text
            Else
                If CDec(tbSUM_RUB.Text.Trim) > 0 Then
                    tbKKURS.Text = (CDec(tbSUMK.Text) / CDec(tbSUM_RUB.Text)).ToString("N8")
                Else
                    tbKKURS.Text = CDec("0").ToString("N8")
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same selection reset as the currency amount box.
    ''' </summary>
    Private Sub tbKKURS_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbKKURS.GotFocus
        tbKKURS.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' Enter from the rate moves on to tbPrim, the next stop in the chain.
    ''' </summary>
    Private Sub tbKKURS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbKKURS.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbPrim.Focus()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Marks a carriage return as handled so the form does no further processing of it. The combo
    ''' boxes below do the same, while their KeyDown handlers move focus.
    ''' </summary>
    Private Sub FrmSPR_RUBD_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = vbCr Then e.Handled = True
    End Sub

    Private Sub cmbNumSchet_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbNumSchet.KeyPress
        If e.KeyChar = vbCr Then e.Handled = True
    End Sub

    Private Sub cmbKODOP_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbKODOP.KeyPress
        If e.KeyChar = vbCr Then e.Handled = True
    End Sub

    Private Sub cmbPS_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbPS.KeyPress
        If e.KeyChar = vbCr Then e.Handled = True
    End Sub

    ''' <summary>
    ''' On leaving the operation code combo, shows the name that KodopName returns for the trimmed
    ''' code, or clears it.
    ''' </summary>
    Private Sub cmbKODOP_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKODOP.Validated
        If cmbKODOP.Text.Trim.Length > 0 Then
            tbKODOP.Text = KodopName(cmbKODOP.Text.Trim)
        Else
            tbKODOP.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Row S of DS_RUB_PS is read by combo index, so the combo and the table must be in the same
    ''' order. Only a 22-character entry counts as a selection. Its character at index 19 selects
    ''' which operation codes Read_VIDOP_DS_2 loads.
    ''' </summary>
    Private Sub cmbPS_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPS.SelectedIndexChanged
        Dim Result As Integer
        Dim S As Integer = cmbPS.SelectedIndex

        If S >= 0 And cmbPS.Text.Length = 22 Then

            cmbKODOP.Items.Clear()
            DS_KODOP.Clear()
            Result = Read_VIDOP_DS_2(cmbKODOP, DS_KODOP, cmbPS.Text.Substring(19, 1), "30.09.2012")
            If Result = 0 Then
                cmbKODOP.SelectedIndex = -1
            End If
            btnTuningKODOP.Enabled = True

            cmbVALK.Items.Clear()
            cmbNameVALK.Items.Clear()
            ' Loads the currencies for the chosen row's PS_ID into the code and name combos
            ' together. It then preselects the row's KVALK when that value is present.
            Result = DogovorVALKRead(RESIDENT_ID_Saved, Convert.ToInt32(DS_RUB_PS.Tables(0).Rows(S).Item("PS_ID")), 0, cmbVALK, cmbNameVALK)
            If IsDBNull(DS_RUB_PS.Tables(0).Rows(S).Item("KVALK")) Then
                cmbVALK.SelectedIndex = -1
            Else
                cmbVALK.Text = DS_RUB_PS.Tables(0).Rows(S).Item("KVALK").ToString.Trim
            End If

        Else

            ' With no valid cmbPS entry, operation codes load with "0" and btnTuningKODOP is
            ' disabled. The currency combos are refilled by VALWRead_For_2, and their text is
            ' blanked when it returns 0.
            cmbKODOP.Items.Clear()
            DS_KODOP.Clear()
            Result = Read_VIDOP_DS_2(cmbKODOP, DS_KODOP, "0", "30.09.2012")
            If Result = 0 Then
                cmbKODOP.SelectedIndex = -1
            End If
            btnTuningKODOP.Enabled = False

            cmbVALK.SelectedIndex = -1
            cmbVALK.Items.Clear()
            cmbNameVALK.Items.Clear()
            Result = VALWRead_For_2(cmbVALK, cmbNameVALK)
            If Result = 0 Then
                cmbVALK.Text = ""
                cmbNameVALK.Text = ""
            End If

        End If

    End Sub

    ''' <summary>
    ''' Validation reruns the full cmbPS check once focus leaves the combo.
    ''' </summary>
    Private Sub cmbPS_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPS.Validated
        PS_Validation()
    End Sub

    ''' <summary>
    ''' Also called from FillPS_For_Bank after the cmbPS list is rebuilt. An empty entry resets
    ''' operation codes and currencies as in the no-selection case above. A typed entry must exactly
    ''' match a list item; otherwise an error is shown, focus returns and the currency selection is
    ''' cleared. A matching entry reloads operation codes from character 19 but leaves the currency
    ''' lists as they are.
    ''' </summary>
    Private Sub PS_Validation()
        Dim Result As Integer
        If cmbPS.Text.Trim.Length = 0 Then
            cmbKODOP.Items.Clear()
            DS_KODOP.Clear()
            Result = Read_VIDOP_DS_2(cmbKODOP, DS_KODOP, "0", "30.09.2012")
            If Result = 0 Then
                cmbKODOP.SelectedIndex = -1
            End If
            btnTuningKODOP.Enabled = False

            cmbVALK.Items.Clear()
            cmbNameVALK.Items.Clear()
            Result = VALWRead_For_2(cmbVALK, cmbNameVALK)
            If Result = 0 Then
                cmbVALK.Text = ""
                cmbNameVALK.Text = ""
            End If
        Else
            cmbPS.SelectedIndex = cmbPS.FindStringExact(cmbPS.Text)

            If cmbPS.SelectedIndex < 0 Then
                MsgError("Паспорт сделки не найден.", "Сообщение")
                cmbPS.Focus()
                cmbVALK.SelectedIndex = -1
            Else
                cmbKODOP.Items.Clear()
                DS_KODOP.Clear()
                Result = Read_VIDOP_DS_2(cmbKODOP, DS_KODOP, cmbPS.Text.Substring(19, 1), "30.09.2012")
                If Result = 0 Then
                    cmbKODOP.SelectedIndex = -1
                End If
                btnTuningKODOP.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Both number boxes pass every edit through FiltrInputNumber.
    ''' </summary>
    Private Sub tbNumberSpravki_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbNumberSpravki.TextChanged
        FiltrInputNumber(tbNumberSpravki)
    End Sub

    Private Sub tbNPP_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbNPP.TextChanged
        FiltrInputNumber(tbNPP)
    End Sub

    ''' <summary>
    ''' The code and name combos are filled in parallel, so copying the index keeps them on the same
    ''' currency. Setting an index that is already current raises no further change event, which
    ''' keeps the two handlers from looping.
    ''' </summary>
    Private Sub cmbVALK_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbVALK.SelectedIndexChanged
        cmbNameVALK.SelectedIndex = cmbVALK.SelectedIndex
    End Sub

    ''' <summary>
    ''' Enter in either currency combo jumps to the currency amount.
    ''' </summary>
    Private Sub cmbVALK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbVALK.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbSUMK.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Choosing code 643 applies the fixed rate of 1 and copies the rub amount, as the amount
    ''' handlers do.
    ''' </summary>
    Private Sub cmbVALK_LostFocus(ByVal sender As System.Object, ByVal e As EventArgs) Handles cmbVALK.LostFocus
        If cmbVALK.Text.Trim = "643" Then
            tbKKURS.Text = CDec("1").ToString("N8")
            tbSUMK.Text = tbSUM_RUB.Text
        End If
    End Sub

    ''' <summary>
    ''' An empty code clears the name. A typed code must match a list item exactly. When it does
    ''' not, the message asks for the cmbPS entry if that is empty, otherwise it reports the code as
    ''' missing from the list; focus then returns to the code.
    ''' </summary>
    Private Sub cmbVALK_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbVALK.Validated
        If Len(cmbVALK.Text.Trim) = 0 Then
            cmbNameVALK.SelectedIndex = -1
        Else
            cmbVALK.SelectedIndex = cmbVALK.FindStringExact(cmbVALK.Text.Trim)
            If cmbVALK.SelectedIndex < 0 Then
                If cmbPS.Text.Trim.Length = 0 Then
                    MsgError("Заполните № ПС.", "Сообщение")
                Else
                    MsgError("Код валюты отсутствует в списке.", "Сообщение")
                End If
                cmbVALK.Focus()
                cmbNameVALK.SelectedIndex = -1
            End If

        End If
    End Sub

    Private Sub cmbVALK_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbVALK.KeyPress
        If e.KeyChar = vbCr Then e.Handled = True
    End Sub

    Private Sub cmbNameVALK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbNameVALK.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbSUMK.Focus()
        End If
    End Sub

    Private Sub cmbNameVALK_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbNameVALK.KeyPress
        If e.KeyChar = vbCr Then e.Handled = True
    End Sub

    Private Sub cmbNameVALK_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbNameVALK.SelectedIndexChanged
        cmbVALK.SelectedIndex = cmbNameVALK.SelectedIndex
    End Sub

    ''' <summary>
    ''' Loads the chosen DS_SPR row into the form: dates, ready flag, next free NPP, bank, account
    ''' and signers. SetFlagReadyToBank runs after the checkbox is set, so a filled bank date
    ''' unchecks and locks it. Setting cmbBanks raises its change handler, which reloads
    ''' DS_RUB_SCHET and DS_UpolnomBID. The account and bank signer searches below therefore scan
    ''' lists for the newly chosen bank.
    ''' </summary>
    Private Sub cmbNumberSpravki_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNumberSpravki.SelectedIndexChanged

        Dim I As Integer

        tbD_PRED.Text = Format(DS_SPR.Tables(0).Rows(cmbNumberSpravki.SelectedIndex).Item("D_PRED"), "dd.MM.yyyy")

        If IsDBNull(DS_SPR.Tables(0).Rows(cmbNumberSpravki.SelectedIndex).Item("D_PRED_BANK")) Then
            tbD_PRED_BANK.Text = ""
        Else
            tbD_PRED_BANK.Text = Format(DS_SPR.Tables(0).Rows(cmbNumberSpravki.SelectedIndex).Item("D_PRED_BANK"), "dd.MM.yyyy")
        End If

        If IsDBNull(DS_SPR.Tables(0).Rows(cmbNumberSpravki.SelectedIndex).Item("FLAG_READY_TO_BANK")) Then
            ChbFlagReadyToBank.Checked = False
        Else
            ChbFlagReadyToBank.Checked = True
        End If
        SetFlagReadyToBank()

        ' присвоение счетчика нового номера записи
        tbNPP.Text = NextFreeNPP_RUB(Convert.ToInt32(DS_SPR.Tables(0).Rows(cmbNumberSpravki.SelectedIndex).Item("SPR_ID"))).ToString

        'поиск выбраного банка
        If IsDBNull(DS_SPR.Tables(0).Rows(cmbNumberSpravki.SelectedIndex).Item("BANK_ID")) Then
            cmbBanks.SelectedIndex = -1
        Else
            ' Linear search without an early exit, so the last row with a matching BANK_ID wins.
            ' If no row matches, the previous selection stays.
            For I = 0 To DS_Banks.Tables(0).Rows.Count - 1
                If CInt(DS_Banks.Tables(0).Rows(I).Item("BANK_ID")) = CInt(DS_SPR.Tables(0).Rows(cmbNumberSpravki.SelectedIndex).Item("BANK_ID")) Then
                    cmbBanks.SelectedIndex = I
                End If
            Next
        End If

        'поиск выбраного счета
        If IsDBNull(DS_SPR.Tables(0).Rows(cmbNumberSpravki.SelectedIndex).Item("SCHET_ID")) Then
            cmbNumSchet.SelectedIndex = -1
        Else
            ' Matches SCHET_ID against the account rows just loaded for the bank; the combo index
            ' equals the row index.
            For I = 0 To DS_RUB_SCHET.Tables(0).Rows.Count - 1
                If CInt(DS_RUB_SCHET.Tables(0).Rows(I).Item("SCHET_ID")) = CInt(DS_SPR.Tables(0).Rows(cmbNumberSpravki.SelectedIndex).Item("SCHET_ID")) Then
                    cmbNumSchet.SelectedIndex = I
                End If
            Next
        End If

        If IsDBNull(DS_SPR.Tables(0).Rows(cmbNumberSpravki.SelectedIndex).Item("UPOLNOMB_ID")) Then
            cmbFIOUpolnomB.SelectedIndex = -1
        Else
            ' Searches the bank signer rows loaded by FillTabPodpisi_FromBank.
            For I = 0 To DS_UpolnomBID.Tables(0).Rows.Count - 1
                If CInt(DS_SPR.Tables(0).Rows(cmbNumberSpravki.SelectedIndex).Item("UPOLNOMB_ID")) = CInt(DS_UpolnomBID.Tables(0).Rows(I).Item("UPOLNOMB_ID")) Then
                    cmbFIOUpolnomB.SelectedIndex = I
                End If
            Next
        End If

        ' Both resident signer slots search the same DS_UpolnomRID rows, comparing that table's
        ' UPOLNOMR_ID with UPOLNOMR_ID1 here and UPOLNOMR_ID2 below.
        If IsDBNull(DS_SPR.Tables(0).Rows(cmbNumberSpravki.SelectedIndex).Item("UPOLNOMR_ID1")) Then
            cmbFIOUpolnomR1.SelectedIndex = -1
        Else
            For I = 0 To DS_UpolnomRID.Tables(0).Rows.Count - 1
                If CInt(DS_SPR.Tables(0).Rows(cmbNumberSpravki.SelectedIndex).Item("UPOLNOMR_ID1")) = CInt(DS_UpolnomRID.Tables(0).Rows(I).Item("UPOLNOMR_ID")) Then
                    cmbFIOUpolnomR1.SelectedIndex = I
                End If
            Next
        End If

        If IsDBNull(DS_SPR.Tables(0).Rows(cmbNumberSpravki.SelectedIndex).Item("UPOLNOMR_ID2")) Then
            cmbFIOUpolnomR2.SelectedIndex = -1
        Else
            For I = 0 To DS_UpolnomRID.Tables(0).Rows.Count - 1
                If CInt(DS_SPR.Tables(0).Rows(cmbNumberSpravki.SelectedIndex).Item("UPOLNOMR_ID2")) = CInt(DS_UpolnomRID.Tables(0).Rows(I).Item("UPOLNOMR_ID")) Then
                    cmbFIOUpolnomR2.SelectedIndex = I
                End If
            Next
        End If


    End Sub

    ''' <summary>
    ''' Enter after choosing the record moves to tbNPP.
    ''' </summary>
    Private Sub cmbNumberSpravki_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbNumberSpravki.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbNPP.Focus()
            Exit Sub
        End If
    End Sub

    Private Sub cmbNumberSpravki_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbNumberSpravki.KeyPress
        If e.KeyChar = vbCr Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Looks up the DS_KODOP row at the index of the exactly matching item, relying on item order
    ''' matching row order. It shows that row's NAMEOP as the tooltip and refreshes the code name
    ''' box.
    ''' </summary>
    Private Sub cmbKODOP_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKODOP.SelectedIndexChanged
        Dim i As Integer

        i = cmbKODOP.FindStringExact(cmbKODOP.Text.Trim)

        If i >= 0 Then
            ToolTipKODOP.Active = False
            ToolTipKODOP.SetToolTip(cmbKODOP, DS_KODOP.Tables(0).Rows(i).Item("NAMEOP").ToString)
            ToolTipKODOP.Active = True
        Else
            ToolTipKODOP.SetToolTip(cmbKODOP, "")
        End If

        If cmbKODOP.Text.Trim.Length > 0 Then
            tbKODOP.Text = KodopName(cmbKODOP.Text.Trim)
        Else
            tbKODOP.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Any edit clears the tooltip and name until a selection or validation fills them again.
    ''' </summary>
    Private Sub cmbKODOP_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKODOP.TextChanged
        ToolTipKODOP.SetToolTip(cmbKODOP, "")
        tbKODOP.Text = ""
    End Sub

    ''' <summary>
    ''' Snaps typed text to the exactly matching item; unknown text sets the index to -1. Empty text
    ''' is left untouched.
    ''' </summary>
    Private Sub cmbKODOP_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKODOP.LostFocus
        Dim S As Integer
        If Len(cmbKODOP.Text.Trim) = 0 Then Exit Sub
        S = cmbKODOP.FindStringExact(cmbKODOP.Text.Trim)
        cmbKODOP.SelectedIndex = S
    End Sub

    ''' <summary>
    ''' Enter from tbPrim goes to the signatures tab when the bank signer field is enabled,
    ''' otherwise back to tbNPP to start the next entry.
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
    ''' Enter from the bank date goes to cmbBanks if enabled. Otherwise it goes to the ready
    ''' checkbox when no date is set, or back to the general tab when one is.
    ''' </summary>
    Private Sub tbD_PRED_BANK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_PRED_BANK.KeyDown
        If e.KeyCode = Keys.Enter Then
            If cmbBanks.Enabled = True Then
                cmbBanks.Focus()
            Else
                If tbD_PRED_BANK.Text.Trim.Length = 0 Then
                    ChbFlagReadyToBank.Focus()
                Else
                    TabControl1.SelectedTab = TabPageGeneral
                    tbNPP.Focus()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Formats the date first so the flag rule sees the final text.
    ''' </summary>
    Private Sub tbD_PRED_BANK_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PRED_BANK.LostFocus
        FormatInputDate(tbD_PRED_BANK)
        SetFlagReadyToBank()
    End Sub

    ''' <summary>
    ''' A bank date and the ready flag exclude each other: with a date the checkbox is unchecked and
    ''' disabled. Without one it is only re-enabled, keeping its current state.
    ''' </summary>
    Private Sub SetFlagReadyToBank()
        If tbD_PRED_BANK.Text.Trim.Length > 0 Then
            ChbFlagReadyToBank.Checked = False
            ChbFlagReadyToBank.Enabled = False
        Else
            ChbFlagReadyToBank.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' While typing, only the enabled state follows the text; unchecking happens on LostFocus
    ''' through SetFlagReadyToBank.
    ''' </summary>
    Private Sub tbD_PRED_BANK_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbD_PRED_BANK.TextChanged
        FiltrInputDate(tbD_PRED_BANK)
        If tbD_PRED_BANK.Text.Trim.Length = 0 Then
            ChbFlagReadyToBank.Enabled = True
        Else
            ChbFlagReadyToBank.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' A bank change refreshes its dependents in order: accounts, cmbPS entries (which resets
    ''' operation codes and currencies), then bank signers.
    ''' </summary>
    Private Sub cmbBanks_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbBanks.SelectedIndexChanged
        FillSchets_For_Bank()
        FillPS_For_Bank()
        FillTabPodpisi_FromBank()
    End Sub

    ''' <summary>
    ''' Always clears the bank signer fields first, so having no bank leaves them empty. FIO values
    ''' are added in row order, which cmbFIOUpolnomB_SelectedIndexChanged relies on to read DOL by
    ''' index. Query failures are reported through MsgError.
    ''' </summary>
    Private Sub FillTabPodpisi_FromBank()
        Dim I As Integer
        Dim DA_UPOLNOMB As SqlClient.SqlDataAdapter

        tbDOLUpolnomB.Text = ""
        cmbFIOUpolnomB.Items.Clear()
        cmbFIOUpolnomB.Text = ""

        If cmbBanks.SelectedIndex < 0 Then Exit Sub
        Try
            ' BANK_ID is passed as a command parameter taken from the selected DS_Banks row.
            DA_UPOLNOMB = New SqlClient.SqlDataAdapter("EXECUTE U_UPOLNOMB_SELECT @BANK_ID  = @BANK_ID", [GLOBAL].gConString)
            DA_UPOLNOMB.SelectCommand.Parameters.Add("@BANK_ID", Trim(DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex).Item("BANK_ID")))
            DS_UpolnomBID.Clear()
            DA_UPOLNOMB.Fill(DS_UpolnomBID, "U_UPOLNOMB")

            If DS_UpolnomBID.Tables(0).Rows.Count <= 0 Then
                Exit Sub
            End If

            For I = 0 To DS_UpolnomBID.Tables(0).Rows.Count - 1
                cmbFIOUpolnomB.Items.Add(DS_UpolnomBID.Tables(0).Rows(I).Item("FIO"))
            Next
        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_UPOLNOMB_SELECT: " & Chr(13) & Chr(10) & ex.Message.ToString, Me.Text)
            Exit Sub
        Finally
            [GLOBAL].gConString.Close()
        End Try

    End Sub

    Private Sub FillTabPodpisi()
        Dim I As Integer

        Dim DA_UPOLNOMR As SqlClient.SqlDataAdapter

        tbDOLUpolnomR1.Text = ""
        cmbFIOUpolnomR1.Items.Clear()
        cmbFIOUpolnomR1.Text = ""
        tbDOLUpolnomR2.Text = ""
        cmbFIOUpolnomR2.Items.Clear()
        cmbFIOUpolnomR2.Text = ""

        Try
            ' RESIDENT_ID_Saved is concatenated into the command text rather than passed as a
            ' parameter.
            DA_UPOLNOMR = New SqlClient.SqlDataAdapter("EXECUTE U_UPOLNOMR_SELECT @RESIDENT_ID = " + RESIDENT_ID_Saved.ToString, [GLOBAL].gConString)
            DS_UpolnomRID.Clear()
            DA_UPOLNOMR.Fill(DS_UpolnomRID, "U_UPOLNOMR")

            If DS_UpolnomRID.Tables(0).Rows.Count <= 0 Then
                Exit Sub
            End If

            For I = 0 To DS_UpolnomRID.Tables(0).Rows.Count - 1
                cmbFIOUpolnomR1.Items.Add(DS_UpolnomRID.Tables(0).Rows(I).Item("FIO"))
                cmbFIOUpolnomR2.Items.Add(DS_UpolnomRID.Tables(0).Rows(I).Item("FIO"))
            Next
        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедурыы U_UPOLNOMR_SELECT: " & Chr(13) & Chr(10) & ex.Message.ToString, Me.Text)
            Exit Sub
        Finally
            [GLOBAL].gConString.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Clears the account list and its dataset, then reloads them for the selected bank. The
    ''' selection is dropped when Read_Rub_Schet returns 0.
    ''' </summary>
    Private Sub FillSchets_For_Bank()
        Dim Result As Integer

        cmbNumSchet.Items.Clear()
        DS_RUB_SCHET.Clear()
        If cmbBanks.Text.Trim.Length <= 0 Then Exit Sub
        Result = Read_Rub_Schet(cmbNumSchet, DS_RUB_SCHET, CInt(DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex).Item("BANK_ID")))
        If Result = 0 Then cmbNumSchet.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' Rebuilds the cmbPS list for the bank and then runs PS_Validation. Because the text was just
    ''' cleared, that validation takes the empty branch and resets operation codes and currencies.
    ''' With no bank, only that reset happens.
    ''' </summary>
    Private Sub FillPS_For_Bank()
        Dim Result As Integer

        cmbPS.Items.Clear()
        cmbPS.Text = ""
        DS_RUB_PS.Clear()
        If cmbBanks.Text.Trim.Length > 0 Then
            Result = Read_PS_For_Bank(cmbPS, DS_RUB_PS, CInt(DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex).Item("BANK_ID")), 0)
            If Result <> 0 Then cmbPS.SelectedIndex = -1
        End If
        PS_Validation()

    End Sub

    ''' <summary>
    ''' Shows the DOL of the chosen bank signer from the row at the same index, or blank for a null
    ''' DOL or no selection.
    ''' </summary>
    Private Sub cmbFIOUpolnomB_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbFIOUpolnomB.SelectedIndexChanged
        Dim S As Integer
        tbDOLUpolnomB.Text = ""
        S = cmbFIOUpolnomB.SelectedIndex
        If S >= 0 Then
            If IsDBNull(DS_UpolnomBID.Tables(0).Rows(S).Item("DOL")) Then
                tbDOLUpolnomB.Text = ""
            Else
                tbDOLUpolnomB.Text = Trim(DS_UpolnomBID.Tables(0).Rows(S).Item("DOL"))
            End If
        End If
    End Sub

End Class
End Namespace
