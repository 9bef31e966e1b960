' Handles keyboard and field events for the FrmSPR_CONFIRMD form: Enter moves focus along a fixed
' chain of inputs, text boxes are filtered while typing and reformatted when they lose focus, and
' paired code and name combos are kept on the same index. Several handlers derive one field from
' others, such as the tbKKURS rate from the two sums, the cmbDIRECTION options from cmbKODD and
' the 20th character of FrmMain.FCmbPS text, and whether cmbTYPE or ChbFlagReadyToBank may be
' used. Lookup lists are filled from stored procedures through SqlDataAdapter into DataSets such
' as DS_UpolnomRID and DS_UpolnomBID. Later handlers read rows from those DataSets by the selected
' combo index, so each combo's items must stay in the same order as the rows they were filled
' from. Two functions fetch default numbers from the database and return -1 when the lookup fails.
Namespace VELVATIX
Partial Public Class FrmSPR_CONFIRMD
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Normalises the tbD_PRED date, then rejects dates before 15.06.2004. The test compares text
    ''' with "20040615", so it orders dates correctly only when FormatDateForEqual yields year,
    ''' month and day digits in that layout. On rejection, focus is pulled back to the field. Only
    ''' an accepted date leads to FillCmbKODD refilling the cmbKODD list.
    ''' </summary>
    Private Sub tbD_PRED_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PRED.LostFocus
        With tbD_PRED
            Call FormatInputDate(tbD_PRED)
        End With
        If FormatDateForEqual(tbD_PRED.Text.Trim) < "20040615" Then
            Beep()
            MsgBox("Дата справки меньше 15.06.2004 .", MsgBoxStyle.Exclamation, Me.Text)
            tbD_PRED.Focus()
        Else
            FillCmbKODD()
        End If
    End Sub
    ''' <summary>
    ''' Filtering runs on every keystroke, while formatting into a full date waits for
    ''' tbD_DOC_LostFocus below.
    ''' </summary>
    Private Sub tbD_DOC_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_DOC.TextChanged
        With tbD_DOC
            Call FiltrInputDate(tbD_DOC)
        End With
    End Sub

    Private Sub tbD_DOC_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_DOC.LostFocus
        With tbD_DOC
            Call FormatInputDate(tbD_DOC)
        End With
    End Sub
    ''' <summary>
    ''' First link of the Enter chain; each KeyDown handler below names the next control explicitly
    ''' instead of relying on tab order.
    ''' </summary>
    Private Sub tbNumberSpravki_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbNumberSpravki.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbD_PRED.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Enter from tbD_PRED goes to tbD_PRED_BANK, whose own KeyDown handler decides the next stop
    ''' from the state of cmbBanks and the bank date.
    ''' </summary>
    Private Sub tbD_PRED_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_PRED.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.tbD_PRED_BANK.Focus()
        Else

        End If
    End Sub
    Private Sub tbNPP_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbNPP.GotFocus
    End Sub

    Private Sub tbNPP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbNPP.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.tbD_DOC.Focus()
        Else

        End If
    End Sub

    ''' <summary>
    ''' Clears the selection on entry, so the caret sits in the text and the first keystroke does
    ''' not replace the whole value. tbN_GTD, tbSUMP, tbSUMK and tbKKURS do the same.
    ''' </summary>
    Private Sub tbD_DOC_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_DOC.GotFocus
        Me.tbD_DOC.SelectionLength = 0
    End Sub
    Private Sub tbD_DOC_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_DOC.KeyDown
        If e.KeyCode = Keys.Enter Then
            cmbKODD.Focus()
        Else

        End If
    End Sub

    ''' <summary>
    ''' cmbDIRECTION is a stop only while cmbKODD_SelectedIndexChanged has enabled it, which happens
    ''' for codes 01, 02, 04 and 14. For any other code, Enter skips straight to tbN_GTD.
    ''' </summary>
    Private Sub cmbKODD_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbKODD.KeyDown
        If e.KeyCode = Keys.Enter Then
            If Me.cmbDIRECTION.Enabled = True Then
                Me.cmbDIRECTION.Focus()
            Else
                tbN_GTD.Focus()
            End If
        End If
    End Sub
    Private Sub tbN_GTD_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbN_GTD.GotFocus
        Me.tbN_GTD.SelectionLength = 0
    End Sub
    Private Sub tbN_GTD_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbN_GTD.KeyDown
        If e.KeyCode = Keys.Enter Then
            cmbVALP.Focus()
        Else

        End If
    End Sub

    Private Sub cmbVALP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbVALP.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbSUMP.Focus()
        Else

        End If
    End Sub
    ''' <summary>
    ''' Swallows the Enter character after KeyDown has already moved focus, so the combo does not
    ''' also process it. The other combos and the form-level KeyPress handler repeat this pattern.
    ''' </summary>
    Private Sub cmbVALP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbVALP.KeyPress
        If e.KeyChar = vbCr Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Keeps cmbNameVALP on the same position as cmbVALP, so both lists must hold matching entries
    ''' in the same order. The mirror handler sets cmbVALP back, and the loop stops because a
    ''' ComboBox raises SelectedIndexChanged only when the index actually changes.
    ''' </summary>
    Private Sub cmbVALP_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVALP.SelectedIndexChanged
        Me.cmbNameVALP.SelectedIndex = Me.cmbVALP.SelectedIndex
    End Sub
    ''' <summary>
    ''' Accepts typed cmbVALP text only if it exactly matches a list item after trimming. Setting
    ''' SelectedIndex also moves cmbNameVALP through the sync handler. With no match,
    ''' FindStringExact gives -1, the error is shown and focus returns to cmbVALP. An empty field
    ''' just clears the name combo.
    ''' </summary>
    Private Sub cmbVALP_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVALP.Validated
        If cmbVALP.Text.Trim.Length <> 0 Then
            cmbVALP.SelectedIndex = cmbVALP.FindStringExact(cmbVALP.Text.Trim)

            If cmbVALP.SelectedIndex < 0 Then
                MsgError("Код валюты отсутствует в справочнике.", "Сообщение")
                cmbVALP.Focus()
                ' Also cleared explicitly: if cmbVALP's index was already -1, no change event
                ' fires to clear it through the sync handler.
                cmbNameVALP.SelectedIndex = -1
            End If
        Else
            cmbNameVALP.SelectedIndex = -1
        End If
    End Sub
    Private Sub FrmSPR_CONFIRMD_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = vbCr Then
            e.Handled = True
        End If
    End Sub
    Private Sub tbSUMP_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMP.GotFocus
        Me.tbSUMP.SelectionLength = 0
    End Sub

    Private Sub tbSUMP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbSUMP.KeyDown
        If e.KeyCode = Keys.Enter Then
            cmbVALK.Focus()
        Else

        End If
    End Sub

    Private Sub tbSUMK_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMK.GotFocus
        Me.tbSUMK.SelectionLength = 0
    End Sub
    Private Sub tbSUMK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbSUMK.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbKKURS.Focus()
        Else

        End If
    End Sub
    Private Sub tbKKURS_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbKKURS.GotFocus
        Me.tbKKURS.SelectionLength = 0
    End Sub
    Private Sub tbKKURS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbKKURS.KeyDown
        If e.KeyCode = Keys.Enter Then
            chkKOR.Focus()
        Else

        End If
    End Sub
    ''' <summary>
    ''' chkKOR has no fixed successor. Enter is marked handled and focus moves to the next tab-stop
    ''' control, searching nested containers and wrapping past the last one.
    ''' </summary>
    Private Sub chkKOR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkKOR.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        Else

        End If
    End Sub
    Private Sub cmbKODD_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbKODD.KeyPress
        If e.KeyChar = vbCr Then
            e.Handled = True
        End If
    End Sub

    Private Sub cmbNameVALP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbNameVALP.KeyPress
        If e.KeyChar = vbCr Then
            e.Handled = True
        End If
    End Sub
    Private Sub cmbNameVALP_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNameVALP.SelectedIndexChanged
        Me.cmbVALP.SelectedIndex = Me.cmbNameVALP.SelectedIndex
    End Sub
    ''' <summary>
    ''' Sums are filtered per keystroke and formatted by FormatInputSum only when the box loses
    ''' focus.
    ''' </summary>
    Private Sub tbSUMP_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMP.TextChanged
        With tbSUMP
            Call FiltrInputSum(tbSUMP)
        End With
    End Sub
    Private Sub tbSUMP_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMP.LostFocus
        With tbSUMP
            Call FormatInputSum(tbSUMP)
        End With
    End Sub
    Private Sub tbSUMK_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMK.TextChanged
        With tbSUMK
            Call FiltrInputSum(tbSUMK)
        End With
    End Sub

    ''' <summary>
    ''' Derives tbKKURS once tbSUMK is formatted. When cmbVALP and cmbVALK show the same text, the
    ''' rate is forced to 1 and tbSUMK is overwritten with tbSUMP, discarding what was typed there.
    ''' Otherwise, if both sums are filled, the rate is SUMK divided by SUMP shown with 8 decimals:
    ''' for example, SUMP 100 and SUMK 7500 give 75.00000000. If either sum is empty, the rate is
    ''' left unchanged.
    ''' </summary>
    Private Sub tbSUMK_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMK.LostFocus
        With tbSUMK
            Call FormatInputSum(Me.tbSUMK)
        End With
        If Trim(cmbVALP.Text) = Trim(cmbVALK.Text) Then
            Me.tbKKURS.Text = CDec("1").ToString("N8")
            Me.tbSUMK.Text = Me.tbSUMP.Text
        Else
            If Len(tbSUMP.Text.Trim) > 0 And Len(tbSUMK.Text.Trim) > 0 Then
                ' A SUMP of 0 or less sets the rate to 0 instead of dividing, which also avoids
                ' division by zero.
                If CDec(tbSUMP.Text.Trim) > 0 Then
                    tbKKURS.Text = (CDec(tbSUMK.Text) / CDec(tbSUMP.Text)).ToString("N8")
                Else
                    tbKKURS.Text = CDec("0").ToString("N8")
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' The rate is filtered like a sum while typing, but formatted by FormatInputKOEF rather than
    ''' FormatInputSum when focus leaves.
    ''' </summary>
    Private Sub tbKKURS_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbKKURS.TextChanged
        With tbKKURS
            Call FiltrInputSum(tbKKURS)
        End With
    End Sub
    Private Sub tbKKURS_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbKKURS.LostFocus
        With tbKKURS
            Call FormatInputKOEF(Me.tbKKURS)
        End With
    End Sub

    ''' <summary>
    ''' Number boxes only filter input; they have no LostFocus formatting step.
    ''' </summary>
    Private Sub tbNPP_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbNPP.TextChanged
        With tbNPP
            Call FiltrInputNumber(Me.tbNPP)
        End With
    End Sub

    Private Sub tbNumberSpravki_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbNumberSpravki.TextChanged
        With tbNumberSpravki
            Call FiltrInputNumber(Me.tbNumberSpravki)
        End With
    End Sub

    Private Sub cmbVALK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbVALK.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.tbSUMK.Focus()
        Else

        End If
    End Sub
    Private Sub cmbVALK_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbVALK.KeyPress
        If e.KeyChar = vbCr Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Applies the same-text rule as tbSUMK_LostFocus as soon as cmbVALK is left: with matching
    ''' cmbVALP and cmbVALK texts, the rate becomes 1 and tbSUMK copies tbSUMP. Different texts
    ''' change nothing here; the rate is then recomputed when tbSUMK loses focus.
    ''' </summary>
    Private Sub cmbVALK_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVALK.LostFocus
        If Trim(cmbVALP.Text) = Trim(cmbVALK.Text) Then
            Me.tbKKURS.Text = CDec("1").ToString("N8")
            Me.tbSUMK.Text = Me.tbSUMP.Text
        End If
    End Sub
    ''' <summary>
    ''' Same two-way index sync as the cmbVALP pair; cmbVALK and cmbNameVALK must list matching
    ''' entries in the same order.
    ''' </summary>
    Private Sub cmbVALK_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVALK.SelectedIndexChanged
        Me.cmbNameVALK.SelectedIndex = Me.cmbVALK.SelectedIndex
    End Sub
    Private Sub cmbNameVALK_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNameVALK.SelectedIndexChanged
        Me.cmbVALK.SelectedIndex = Me.cmbNameVALK.SelectedIndex
    End Sub
    Private Sub cmbNameVALK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbNameVALK.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.tbSUMK.Focus()
        Else

        End If
    End Sub
    Private Sub cmbNameVALK_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbNameVALK.KeyPress
        If e.KeyChar = vbCr Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Same exact-match check as cmbVALP_Validated: no match gives index -1, shows the error,
    ''' refocuses cmbVALK and clears cmbNameVALK even when no change event fires.
    ''' </summary>
    Private Sub cmbVALK_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVALK.Validated
        If Len(cmbVALK.Text.Trim) <> 0 Then
            cmbVALK.SelectedIndex = cmbVALK.FindStringExact(cmbVALK.Text.Trim)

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
    ''' Like chkKOR, cmbTYPE hands Enter to the next control in tab order with wrapping.
    ''' </summary>
    Private Sub cmbTYPE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbTYPE.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        Else

        End If
    End Sub


    ''' <summary>
    ''' From tbPrim, Enter switches to TabPagePodpisi and tbDOLUpolnomB when that box is enabled.
    ''' Otherwise it goes back to tbNPP on the current tab.
    ''' </summary>
    Private Sub tbPrim_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbPrim.KeyDown
        If e.KeyCode = Keys.Enter Then
            If Me.tbDOLUpolnomB.Enabled Then
                Me.TabControl1.SelectedTab = Me.TabPagePodpisi
                Me.tbDOLUpolnomB.Focus()
            Else
                tbNPP.Focus()
            End If
        Else

        End If
    End Sub

    ''' <summary>
    ''' Rebuilds cmbDIRECTION for the chosen cmbKODD. Codes 01/02, 04 and 14 each get two options
    ''' and enable the combo, while any other code leaves it empty and disabled. Then, only while
    ''' Priz_ADD_Opr is True, a default is preselected from the 20th character of FrmMain.FCmbPS
    ''' text. Every other path clears the selection.
    ''' </summary>
    Private Sub cmbKODD_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKODD.SelectedIndexChanged
        Dim StrKODD As String
        Dim PSSubKOd As String
        Dim StrDirect As String

        StrKODD = Me.cmbKODD.Text.Trim
        ' Cleared before the Select Case, so a code outside the three groups leaves no stale
        ' options behind the disabled combo.
        cmbDIRECTION.Items.Clear()

        Select Case cmbKODD.Text.Trim
            Case "01", "02"

                Me.cmbDIRECTION.Enabled = True
                cmbDIRECTION.Items.Add("1 - ВВОЗ ТОВАРОВ НА ТАМОЖ.ТЕРРИТОРИЮ РФ")
                cmbDIRECTION.Items.Add("2 - ВЫВОЗ ТОВАРОВ С ТАМОЖ.ТЕРРИТОРИИ РФ")

            Case "04"
                Me.cmbDIRECTION.Enabled = True

                cmbDIRECTION.Items.Add("1 - ПОЛУЧЕНИЕ РЕЗИДЕНТОМ УСЛУГ")
                cmbDIRECTION.Items.Add("2 - ОКАЗАНИЕ РЕЗИДЕНТОМ УСЛУГ")

            Case "14"
                Me.cmbDIRECTION.Enabled = True
                cmbDIRECTION.Items.Add("1 - ИСПОЛНЕНИЕ ОБЯЗАТЕЛЬСТВ РЕЗИДЕНТОМ")
                cmbDIRECTION.Items.Add("2 - ИСПОЛНЕНИЕ ОБЯЗАТЕЛЬСТВ НЕРЕЗИДЕНТОМ")

            Case Else
                Me.cmbDIRECTION.Enabled = False


        End Select


        If FrmMain.FCmbPS.Text.Trim.Length = 0 Then
            PSSubKOd = ""
        Else
            ' Substring(19, 1) is the 20th character, the same position that
            ' cmbPS_SelectedIndexChanged reads with Mid(cmbPS.Text, 20, 1).
            PSSubKOd = FrmMain.FCmbPS.Text.Substring(19, 1)

        End If
        If Priz_ADD_Opr Then
            If PSSubKOd.Trim.Length = 0 Then
                cmbDIRECTION.SelectedIndex = -1
                Exit Sub
            End If
            StrDirect = PSSubKOd.Trim
            ' "1" picks index 1 and "2" picks index 0 for codes 01/02, while "3" picks index 1 and
            ' "4" picks index 0 for code 04. For example, character "3" with cmbKODD "04" selects
            ' the second item. Any other pairing, including any character with code 14, leaves
            ' nothing selected.
            Select Case StrDirect
                Case "1"
                    If StrKODD = "01" Or StrKODD = "02" Then
                        Me.cmbDIRECTION.SelectedIndex = 1
                    Else
                        cmbDIRECTION.SelectedIndex = -1
                    End If

                Case "2"
                    If StrKODD = "01" Or StrKODD = "02" Then
                        Me.cmbDIRECTION.SelectedIndex = 0
                    Else
                        cmbDIRECTION.SelectedIndex = -1
                    End If

                Case "3"
                    If StrKODD = "04" Then
                        Me.cmbDIRECTION.SelectedIndex = 1
                    Else
                        cmbDIRECTION.SelectedIndex = -1
                    End If

                Case "4"
                    If StrKODD = "04" Then
                        Me.cmbDIRECTION.SelectedIndex = 0
                    Else
                        cmbDIRECTION.SelectedIndex = -1
                    End If

                Case Else
                    cmbDIRECTION.SelectedIndex = -1

            End Select
        Else
            cmbDIRECTION.SelectedIndex = -1
        End If

    End Sub

    ''' <summary>
    ''' Enter from cmbDIRECTION continues to tbN_GTD, the same stop cmbKODD uses when cmbDIRECTION
    ''' is disabled.
    ''' </summary>
    Private Sub cmbDIRECTION_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbDIRECTION.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.tbN_GTD.Focus()
        Else

        End If
    End Sub

    Private Sub cmbDIRECTION_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbDIRECTION.KeyPress
        If e.KeyChar = vbCr Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Enter goes to cmbBanks when it is enabled. Otherwise, an empty date leads to
    ''' ChbFlagReadyToBank, which SetFlagReadyToBank keeps enabled only for an empty date. A filled
    ''' date jumps to TabPageGeneral and tbNPP.
    ''' </summary>
    Private Sub tbD_PRED_BANK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_PRED_BANK.KeyDown
        If e.KeyCode = Keys.Enter Then
            If Me.cmbBanks.Enabled() Then
                Me.cmbBanks.Focus()
            ElseIf tbD_PRED_BANK.Text.Trim.Length = 0 Then
                Me.ChbFlagReadyToBank.Focus()
            Else
                Me.TabControl1.SelectedTab = Me.TabPageGeneral

                tbNPP.Focus()
            End If

        Else

        End If
    End Sub

    Private Sub tbD_PRED_BANK_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PRED_BANK.TextChanged
        With tbD_PRED_BANK
            Call FiltrInputDate(tbD_PRED_BANK)
        End With
    End Sub

    ''' <summary>
    ''' Formats the date first, so SetFlagReadyToBank tests the final text rather than the raw
    ''' input.
    ''' </summary>
    Private Sub tbD_PRED_BANK_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PRED_BANK.LostFocus
        With tbD_PRED_BANK
            Call FormatInputDate(tbD_PRED_BANK)
        End With
        SetFlagReadyToBank()
    End Sub
    ''' <summary>
    ''' A filled bank date forces ChbFlagReadyToBank off and locks it. Clearing the date re-enables
    ''' the box but does not re-check it, so the user has to set it again.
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
    ''' Reloads both R1 and R2 lists for RESIDENT_ID_Saved. Both combos are cleared first, so an
    ''' empty result or a failed query leaves them empty. Each returned row adds its FIO to both
    ''' combos in row order, which cmbFIOUpolnomR1_SelectedIndexChanged relies on when it reads DOL
    ''' from the row at the selected index.
    ''' </summary>
    Private Sub FillTabPodpisi()

        Me.tbDOLUpolnomR1.Text = ""
        Me.cmbFIOUpolnomR1.Items.Clear()
        Me.cmbFIOUpolnomR1.Text = ""

        Me.tbDOLUpolnomR2.Text = ""
        Me.cmbFIOUpolnomR2.Items.Clear()
        Me.cmbFIOUpolnomR2.Text = ""


        Dim SqlCommand As String
        Dim sda As SqlClient.SqlDataAdapter

        SqlCommand = "EXECUTE U_UPOLNOMR_SELECT @RESIDENT_ID = @RESIDENT_ID"

        Try

            sda = New SqlClient.SqlDataAdapter(SqlCommand, gConString)
            sda.SelectCommand.Parameters.AddWithValue("@RESIDENT_ID", Me.RESIDENT_ID_Saved)
            ' Clearing DS_UpolnomRID before Fill keeps rows from an earlier call from being
            ' appended and breaking the index-to-row match.
            DS_UpolnomRID.Clear()
            sda.Fill(DS_UpolnomRID, "U_UPOLNOMR")

            If Me.DS_UpolnomRID.Tables(0).Rows.Count <= 0 Then
                ' Exit Sub inside Try still runs the Finally block.
                Exit Sub
            End If


            Dim I As Integer

            For I = 0 To Me.DS_UpolnomRID.Tables(0).Rows.Count - 1


                Me.cmbFIOUpolnomR1.Items.Add(Me.DS_UpolnomRID.Tables(0).Rows(I).Item("FIO"))
                Me.cmbFIOUpolnomR2.Items.Add(Me.DS_UpolnomRID.Tables(0).Rows(I).Item("FIO"))

            Next

        Catch ex As Exception
            MsgError("Ошибка чтения информации из таблицы U_UPOLNOMR." + Chr(13) + Chr(10) + ex.Message.ToString, Me.Text)
        Finally
            gConString.Close()
        End Try


    End Sub

    ''' <summary>
    ''' cmbTYPE is usable only when the cmbPS text has "9" as its 20th character. Empty text or any
    ''' other character clears and disables it.
    ''' </summary>
    Private Sub cmbPS_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPS.SelectedIndexChanged

        If Me.cmbPS.Text.Trim.Length = 0 Then
            Me.cmbTYPE.SelectedIndex = -1
            Me.cmbTYPE.Enabled = False
        Else
            If Mid(cmbPS.Text, 20, 1) = "9" Then
                Me.cmbTYPE.Enabled = True
            Else
                Me.cmbTYPE.SelectedIndex = -1
                Me.cmbTYPE.Enabled = False
            End If
        End If

    End Sub
    ''' <summary>
    ''' Runs U_SPR_CONFIRM_DEF_SPR_ID for RESIDENT_ID_Saved and PS_ID_Saved and returns SPR_ID from
    ''' the first row. Any exception shows an error and returns -1, so callers must treat -1 as no
    ''' number. This includes an empty result, where Rows(0) does not exist, and a DBNull value that
    ''' Convert.ToInt32 rejects.
    ''' </summary>
    Private Function NextFreeNSPR_PD() As Integer

        Dim sda As SqlClient.SqlDataAdapter
        Dim SqlCommand As String

        Dim ds As DataSet = New DataSet

        NextFreeNSPR_PD = -1
        SqlCommand = "EXECUTE U_SPR_CONFIRM_DEF_SPR_ID @RESIDENT_ID = @RESIDENT_ID , @PS_ID = @PS_ID"


        Try


            sda = New SqlClient.SqlDataAdapter(SqlCommand, gConString)
            sda.SelectCommand.Parameters.AddWithValue("@RESIDENT_ID", Me.RESIDENT_ID_Saved)
            sda.SelectCommand.Parameters.AddWithValue("@PS_ID", Me.PS_ID_Saved)
            sda.Fill(ds)
            NextFreeNSPR_PD = Convert.ToInt32(ds.Tables(0).Rows(0).Item("SPR_ID"))
            'НОМЕР УКАЗАН ПО_УМОЛЧАНИЮ
        Catch ex As Exception
            NextFreeNSPR_PD = -1
            MsgError("Ошибка чтения информации из таблицы U_SPR_CONFIRM." + Chr(13) + Chr(10) + ex.Message.ToString, "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try


    End Function

    ''' <summary>
    ''' A bank change reloads the cmbPS list first, then the bank signer list. Both read the bank's
    ''' row from DS_Banks by cmbBanks.SelectedIndex, so cmbBanks items must follow DS_Banks row
    ''' order.
    ''' </summary>
    Private Sub cmbBanks_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBanks.SelectedIndexChanged
        Call FillPS_For_Bank()
        Call FillTabPodpisi_FromBank()

    End Sub
    ''' <summary>
    ''' Clears the B fields, then stops if no bank is selected. Otherwise it loads rows for the
    ''' selected bank's trimmed BANK_ID into DS_UpolnomBID and lists their FIO in cmbFIOUpolnomB in
    ''' row order, matching the lookup in cmbFIOUpolnomB_SelectedIndexChanged.
    ''' </summary>
    Private Sub FillTabPodpisi_FromBank()

        Me.tbDOLUpolnomB.Text = ""
        Me.cmbFIOUpolnomB.Items.Clear()
        Me.cmbFIOUpolnomB.Text = ""

        If Me.cmbBanks.SelectedIndex < 0 Then Exit Sub

        Dim SqlCommand As String
        Dim sda As SqlClient.SqlDataAdapter

        SqlCommand = "EXECUTE U_UPOLNOMB_SELECT @BANK_ID  = @BANK_ID"

        Try

            sda = New SqlClient.SqlDataAdapter(SqlCommand, gConString)
            sda.SelectCommand.Parameters.AddWithValue("@BANK_ID", Trim(Me.DS_Banks.Tables(0).Rows(Me.cmbBanks.SelectedIndex).Item("BANK_ID")))
            DS_UpolnomBID.Clear()
            sda.Fill(DS_UpolnomBID, "U_UPOLNOMB")

            If DS_UpolnomBID.Tables(0).Rows.Count <= 0 Then
                Exit Sub
            End If


            Dim I As Integer

            For I = 0 To DS_UpolnomBID.Tables(0).Rows.Count - 1


                Me.cmbFIOUpolnomB.Items.Add(DS_UpolnomBID.Tables(0).Rows(I).Item("FIO"))

            Next

        Catch ex As Exception
            MsgError("Ошибка чтения информации из таблицы U_UPOLNOMB." + Chr(13) + Chr(10) + ex.Message.ToString, Me.Text)
        Finally
            gConString.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Empties cmbPS and DS_PS before anything else, so a blank cmbBanks leaves no choices.
    ''' Read_PS_For_Bank fills both from the selected bank's BANK_ID; when it returns a nonzero
    ''' value, cmbPS is left with no selection.
    ''' </summary>
    Private Sub FillPS_For_Bank()
        Me.cmbPS.Items.Clear()
        Me.cmbPS.Text = ""
        Me.DS_PS.Clear()
        If Me.cmbBanks.Text.Trim.Length <= 0 Then Exit Sub
        Dim Result As Integer

        Result = Read_PS_For_Bank(Me.cmbPS, DS_PS, Me.DS_Banks.Tables(0).Rows(Me.cmbBanks.SelectedIndex).Item("BANK_ID"), 0)

        If Result <> 0 Then Me.cmbPS.SelectedIndex = -1


    End Sub
    ''' <summary>
    ''' Non-empty cmbPS text is accepted only when it exactly matches a listed item. Otherwise, the
    ''' error is shown, focus returns to cmbPS and cmbVALK is deselected. With cmbPS empty, both
    ''' cmbVALK lists are reloaded through VALWRead_For_2, and their texts are blanked when it
    ''' returns 0.
    ''' </summary>
    Private Sub PS_Validation()
        Dim Result As Integer

        If Me.cmbPS.Text.Trim.Length <> 0 Then

            Me.cmbPS.SelectedIndex = Me.cmbPS.FindStringExact(Me.cmbPS.Text)

            If Me.cmbPS.SelectedIndex < 0 Then
                MsgError("Паспорт сделки не найден.", "Сообщение")
                Me.cmbPS.Focus()
                Me.cmbVALK.SelectedIndex = -1
            End If
        Else
            Me.cmbVALK.Items.Clear()
            Me.cmbNameVALK.Items.Clear()
            Result = VALWRead_For_2(Me.cmbVALK, Me.cmbNameVALK)
            If Result = 0 Then
                Me.cmbVALK.Text = ""
                Me.cmbNameVALK.Text = ""
            End If
        End If


    End Sub
    ''' <summary>
    ''' Same pattern as NextFreeNSPR_PD, but the procedure also takes SPR_ID_Saved and the NPP
    ''' column of the first row is returned. Here too, -1 means the lookup failed or returned no
    ''' usable row.
    ''' </summary>
    Private Function NextFreeNPP_PD() As Integer

        Dim sda As SqlClient.SqlDataAdapter
        Dim SqlCommand As String

        Dim ds As DataSet = New DataSet

        NextFreeNPP_PD = -1
        SqlCommand = "EXECUTE U_SPR_CONFIRM_DEF_NPP @RESIDENT_ID = @RESIDENT_ID, @PS_ID = @PS_ID, @SPR_ID = @SPR_ID"


        Try

            sda = New SqlClient.SqlDataAdapter(SqlCommand, gConString)
            sda.SelectCommand.Parameters.AddWithValue("@RESIDENT_ID", Me.RESIDENT_ID_Saved)
            sda.SelectCommand.Parameters.AddWithValue("@PS_ID", Me.PS_ID_Saved)
            sda.SelectCommand.Parameters.AddWithValue("@SPR_ID", Me.SPR_ID_Saved)
            sda.Fill(ds)
            NextFreeNPP_PD = Convert.ToInt32(ds.Tables(0).Rows(0).Item("NPP"))
            'НОМЕР УКАЗАН ПО_УМОЛЧАНИЮ
        Catch ex As Exception
            NextFreeNPP_PD = -1
            MsgError("Ошибка чтения информации из таблицы U_SPR_CONFIRM." + Chr(13) + Chr(10) + ex.Message.ToString, "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try


    End Function
    ''' <summary>
    ''' Shows DOL for the chosen entry, using the selected index directly as a row number into
    ''' DS_UpolnomBID table 0. This works because FillTabPodpisi_FromBank added items in that row
    ''' order. No selection (-1) or a DBNull DOL leaves tbDOLUpolnomB empty.
    ''' </summary>
    Private Sub cmbFIOUpolnomB_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFIOUpolnomB.SelectedIndexChanged
        Dim Sel_Pos As Integer


        Me.tbDOLUpolnomB.Text = ""

        Sel_Pos = Me.cmbFIOUpolnomB.SelectedIndex

        If Sel_Pos >= 0 Then
            If IsDBNull(Me.DS_UpolnomBID.Tables(0).Rows(Sel_Pos).Item("DOL")) Then
                Me.tbDOLUpolnomB.Text = ""
            Else
                Me.tbDOLUpolnomB.Text = Trim(Me.DS_UpolnomBID.Tables(0).Rows(Sel_Pos).Item("DOL"))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same index-to-row lookup for R1 against DS_UpolnomRID, whose row order FillTabPodpisi used
    ''' when adding the FIO items.
    ''' </summary>
    Private Sub cmbFIOUpolnomR1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFIOUpolnomR1.SelectedIndexChanged
        Dim Sel_Pos As Integer


        Me.tbDOLUpolnomR1.Text = ""

        Sel_Pos = Me.cmbFIOUpolnomR1.SelectedIndex

        If Sel_Pos >= 0 Then
            If IsDBNull(Me.DS_UpolnomRID.Tables(0).Rows(Sel_Pos).Item("DOL")) Then
                Me.tbDOLUpolnomR1.Text = ""
            Else
                Me.tbDOLUpolnomR1.Text = Trim(Me.DS_UpolnomRID.Tables(0).Rows(Sel_Pos).Item("DOL"))
            End If
        End If
    End Sub

End Class
End Namespace
