' Keeps the payment form's dependent fields in step with each other as the operation code, cmbPS,
' tbVID_KONTR, the direction and the two regime radio buttons change, and moves focus across tabs
' when Enter is pressed. FillCmbKODOP rebuilds the operation code list and DS_KODOP through
' Read_VIDOP_DS_2; KodopName and the enable checks then read that list. The radio buttons, the
' code selection dialog and tbVID_KONTR all apply the same rules that enable or clear cmbTYPE,
' cmbTYPE_99010, cmbKONTR_SROK, tbD_OZHID and the bank country fields. Selection dialogs return
' results through class-level fields, which are reset or backed up before each dialog opens so a
' change can be detected.
Imports VELVATIX.Common
Imports VELVATIX.FNS
Imports VELVATIX.VK
Namespace VELVATIX
Partial Public Class FrmOplataD
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Derives the contract deadline from the reference date plus a four-character day count, for
    ''' example "0030" adds 30 days to tbD_REFER and shows the result as dd.MM.yyyy.
    ''' </summary>
    Private Sub Recalc_D_KONTR_SROK()
        Dim strD_KONTR_SROK_old As String
        strD_KONTR_SROK_old = tbD_KONTR_SROK.Text.Trim
        ' The field is emptied first, so every early exit or conversion failure below leaves it
        ' blank rather than holding a stale date.
        tbD_KONTR_SROK.Text = ""

        ' Only a four-character term is used; a three- or five-character entry leaves the deadline
        ' empty.
        If cmbKONTR_SROK.Text.Trim.Length <> 4 Then
            Exit Sub
        End If
        ' With no reference date, or with one of the three listed special terms, no deadline is
        ' computed.
        If (tbD_REFER.Text.Trim.Length = 0 Or cmbKONTR_SROK.Text.Trim.ToUpper = "НДАН" Or cmbKONTR_SROK.Text.Trim.ToUpper = "СВТР" Or cmbKONTR_SROK.Text.Trim.ToUpper = "0000") Then
            Exit Sub
        End If

        Try

            ' A non-numeric term throws here and lands in the empty Catch; a term that converts to
            ' zero or less, such as "-010", also leaves the field blank.
            If Convert.ToInt32(cmbKONTR_SROK.Text.Trim) > 0 Then
                Dim DD_KONTR_SROK As DateTime = DateAdd(DateInterval.Day, (CType(cmbKONTR_SROK.Text.Trim, Int32)), Convert_DDdotMMdotYYYY_To_Date(tbD_REFER.Text.Trim))
                tbD_KONTR_SROK.Text = Format(DD_KONTR_SROK, "dd.MM.yyyy")

                ' The user is warned only when an earlier non-empty deadline is replaced by a
                ' different one; a first calculation is silent.
                If strD_KONTR_SROK_old <> tbD_KONTR_SROK.Text.Trim And strD_KONTR_SROK_old.Trim.Length > 0 Then
                    MsgBox("Дата истечения контрактного срока по платежу изменена на: " & tbD_KONTR_SROK.Text.Trim, 64, "Предупреждающее сообщение")
                End If


            End If
        Catch ex As Exception
        End Try

    End Sub
    '****

    Private Sub BtnClrDogovor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClrDogovor.Click
        ' зачистка таблицы
        CLEAR_TAB_DOGOVOR()
        'определяем список доступных кодов операций, вид операции в счете D
        FillCmbKODOP()
    End Sub

    Private Sub btnFindDOGOVOR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindDOGOVOR.Click
        ' The shared contract identifiers are copied before the dialog opens so that afterwards
        ' the code can tell whether a different contract was picked.
        Dim DOG_ID_backup As Integer = DOG_ID_Saved
        Dim DOG_NPP_backup As Integer = DOG_NPP_Saved

        Dim Frm As New FrmFindBIK_SWIFT

        '   Для ДОГОВОР_качества_ОПЛАТА
        Frm.Tag = "DOGOVOR_OPLATA"

        Frm.ShowDialog()

        ' Read_DOGOVOR reloads only when either saved value differs from its backup; closing the
        ' dialog without a new choice leaves the form untouched.
        If DOG_ID_Saved <> DOG_ID_backup Or DOG_NPP_Saved <> DOG_NPP_backup Then
            Read_DOGOVOR(DOG_ID_Saved, DOG_NPP_Saved, False)
        End If

    End Sub
    '**************

    '22.06.2016 новая кнопка
    Private Sub btnClearTabUSLUGI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearTabUSLUGI.Click
        ' Setting SelectedIndex to -1 clears each combo's selection, and the text boxes are
        ' emptied, resetting the whole service block.
        cmbVID_USLUG.SelectedIndex = -1
        cmbVID_DIRECTION.SelectedIndex = -1
        tbD_VAL.Text = ""
        cmbKOD_VAL.SelectedIndex = -1
        tbSUM_VAL.Text = ""
    End Sub
    ' *** 28.06.2016 перетаскиваем на выдачу D_KONTR_SROK
    Private Sub tbD_KONTR_SROK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_KONTR_SROK.KeyDown
        ' Key code 13 is Enter; it jumps to the payment tab and focuses the bank list if enabled,
        ' otherwise tbNPP.
        If e.KeyCode = 13 Then
            tabOPLATA_D.SelectedTab = tabOPLATA
            If cmbBanks.Enabled Then
                cmbBanks.Focus()
            Else
                tbNPP.Focus()
            End If
        End If
    End Sub

    Private Sub cmbKONTR_SROK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbKONTR_SROK.KeyDown
        If e.KeyCode = 13 Then
            ' Marking the key handled stops the combo from processing Enter itself before focus
            ' moves to the next control in tab order.
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub tbVID_KONTR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbVID_KONTR.KeyDown
        If e.KeyCode = 13 Then
            tabOPLATA_D.SelectedTab = tabDOP_INFO
            tbN_PS_OLD.Focus()
        End If
    End Sub

    Private Sub btnFindSchet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindSchet.Click
        FindInCmb(cmbNumSchet, True)
    End Sub


    ''' <summary>
    ''' Finds the name by position: the index of the exact match in cmbKODOP is used as the row
    ''' index into DS_KODOP.Tables(0), so combo items and table rows must stay in the same order. An
    ''' unknown code returns an empty string.
    ''' </summary>
    Private Function KodopName(ByVal pKOD As String) As String
        Dim sPosition As Integer
        Dim tmpKodopName As String = ""

        sPosition = cmbKODOP.FindStringExact(pKOD)
        If sPosition >= 0 Then
            tmpKodopName = DS_KODOP.Tables(0).Rows(sPosition).Item("NAMEOP").ToString.Trim
        End If

        KodopName = tmpKodopName
    End Function

    Private Sub btnSelectKODOP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectKODOP.Click
        Dim VV As New FrmVidopOrVid_Uslug
        ' The dialog's shared result fields are cleared first, so a selection left over from an
        ' earlier call cannot be read back as a new choice.
        VV.sKODForFind = ""
        FrmVidopOrVid_Uslug.sKODSelected = ""
        FrmVidopOrVid_Uslug.sD_DOC = ""

        If cmbKODOP.Text.Trim.Length > 0 Then
            VV.sKODForFind = cmbKODOP.Text.Trim
        End If
        ' The regime radio button decides which of two fixed date strings the dialog receives, the
        ' same pair FillCmbKODOP passes to Read_VIDOP_DS_2.
        If RadioBtn_138I.Checked Then
            FrmVidopOrVid_Uslug.sD_DOC = "01.10.2012"
        Else
            FrmVidopOrVid_Uslug.sD_DOC = "30.09.2012"
        End If
        VV.Tag = "List_KODOP"

        VV.ShowDialog()

        If FrmVidopOrVid_Uslug.sKODSelected.Trim.Length > 0 Then
            cmbKODOP.Text = FrmVidopOrVid_Uslug.sKODSelected
            tbKODOP.Text = KodopName(FrmVidopOrVid_Uslug.sKODSelected)
            cmbKODOP.SelectedIndex = cmbKODOP.FindStringExact(FrmVidopOrVid_Uslug.sKODSelected)

            ' cmbTYPE is enabled only for the two listed codes, and only when cmbPS or tbVID_KONTR
            ' holds something; otherwise its selection is cleared.
            If (cmbKODOP.Text.Trim = "35010" Or cmbKODOP.Text.Trim = "35020") And (cmbPS.Text.Trim.Length > 0 Or tbVID_KONTR.Text.Trim.Length > 0) Then
                cmbTYPE.Enabled = True
            Else
                cmbTYPE.SelectedIndex = -1
                cmbTYPE.Enabled = False
            End If

            ' For code 99010, cmbTYPE_99010 is enabled when a 22-character cmbPS has "5" or "6" as
            ' its 20th character, or when tbVID_KONTR starts with "5" or "6"; for example
            ' tbVID_KONTR "5..." qualifies.
            If cmbKODOP.Text.Trim = "99010" And ((cmbPS.Text.Length = 22 And (Mid(cmbPS.Text, 20, 1) = "5" Or Mid(cmbPS.Text, 20, 1) = "6")) Or (tbVID_KONTR.Text.Trim.Length > 0 And (Mid(tbVID_KONTR.Text.Trim, 1, 1) = "5" Or Mid(tbVID_KONTR.Text.Trim, 1, 1) = "6"))) Then
                cmbTYPE_99010.Enabled = True
            Else
                cmbTYPE_99010.SelectedIndex = -1
                cmbTYPE_99010.Enabled = False
            End If

            'КОНТРАКТНЫЙ СРОК
            If IsOplataAdvance(cmbKODOP.Text.Trim) Then
                cmbKONTR_SROK.Enabled = True
            Else
                cmbKONTR_SROK.Text = ""
                cmbKONTR_SROK.Enabled = False
            End If

        End If

    End Sub

    ''' <summary>
    ''' Repeats the enable rules used after a code is picked in the dialog, so editing tbVID_KONTR
    ''' re-evaluates them against the current code.
    ''' </summary>
    Private Sub tbVID_KONTR_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbVID_KONTR.TextChanged
        If (cmbKODOP.Text.Trim = "35010" Or cmbKODOP.Text.Trim = "35020") And (cmbPS.Text.Trim.Length > 0 Or tbVID_KONTR.Text.Trim.Length > 0) Then
            cmbTYPE.Enabled = True
        Else
            cmbTYPE.SelectedIndex = -1
            cmbTYPE.Enabled = False
        End If

        If cmbKODOP.Text.Trim = "99010" And ((cmbPS.Text.Length = 22 And (Mid(cmbPS.Text, 20, 1) = "5" Or Mid(cmbPS.Text, 20, 1) = "6")) Or (tbVID_KONTR.Text.Trim.Length > 0 And (Mid(tbVID_KONTR.Text.Trim, 1, 1) = "5" Or Mid(tbVID_KONTR.Text.Trim, 1, 1) = "6"))) Then
            cmbTYPE_99010.Enabled = True
        Else
            cmbTYPE_99010.SelectedIndex = -1
            cmbTYPE_99010.Enabled = False
        End If

    End Sub

    '===================================================================================
    Private Sub cmbNameVALK_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNameVALK.LostFocus
        ' When payment and contract currencies match, the rate is set to 1 with eight decimals and
        ' the contract sum copies the payment sum.
        If cmbVALP.Text.Trim = cmbVALK.Text.Trim And cmbVALK.Text.Trim.Length > 0 Then
            tbKKURS.Text = (CDec("1")).ToString("N8")
            tbSUMK.Text = tbSUMP.Text
        End If
    End Sub

    Private Sub tbD_OZHID_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbD_OZHID.TextChanged
        FiltrInputDate(tbD_OZHID)
    End Sub

    Private Sub tbD_OZHID_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_OZHID.LostFocus
        FormatInputDate(tbD_OZHID)
    End Sub

    Private Sub tbD_OZHID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_OZHID.KeyDown
        If e.KeyCode = 13 Then
            tabOPLATA_D.SelectedTab = tabIN_PART
            cmbListInPartner.Focus()
        End If
    End Sub

    Private Sub btnClearSchet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearSchet.Click
        cmbNumSchet.SelectedIndex = -1
    End Sub

    Private Sub cmbDIRECTION_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDIRECTION.SelectedIndexChanged
        SetEnabled_D_OZHID()
    End Sub

    Private Sub RadioBtn_138I_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioBtn_138I.CheckedChanged
        FillCmbKODOP()

        ' *** это только для чистки
        FillDIRECTION()
        PS_Validation()
        '***

        SetEnabled_D_OZHID()

        If RadioBtn_138I.Checked Then
            chkKOR.Enabled = True
        Else
            chkKOR.Enabled = False
            chkKOR.Checked = False
        End If

        If RadioBtn_138I.Checked Then

            If ChkPRIZ_OUT.Checked Then
                cmbKODS_IN_BANK.Enabled = True
                cmbNameCountry_IN_BANK.Enabled = True
            Else
                cmbKODS_IN_BANK.SelectedIndex = -1
                cmbKODS_IN_BANK.Text = ""
                cmbKODS_IN_BANK.Enabled = False
                cmbNameCountry_IN_BANK.SelectedIndex = -1
                cmbNameCountry_IN_BANK.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the operation code list while keeping the user's current code and expected date.
    ''' The direction digit comes from the 20th character of a 22-character cmbPS, or else from the
    ''' first character of tbVID_KONTR.
    ''' </summary>
    Private Sub FillCmbKODOP()
        Dim sKODOP As String
        Dim D_OZHID As String
        Dim Vid_Direct As String
        Dim Ind_Select As Integer

        Vid_Direct = ""
        ' The current code and tbD_OZHID text are saved before the list is cleared and are put
        ' back after it is reloaded.
        sKODOP = cmbKODOP.Text
        D_OZHID = tbD_OZHID.Text.Trim

        If cmbPS.Text.Trim.Length > 0 And cmbPS.Text.Length = 22 Then
            Vid_Direct = Mid(cmbPS.Text, 20, 1)
        ElseIf tbVID_KONTR.Text.Trim.Length > 0 Then
            Vid_Direct = Mid(tbVID_KONTR.Text, 1, 1)
        End If


        cmbKODOP.SelectedIndex = -1
        cmbKODOP.Items.Clear()
        cmbKODOP.Text = ""
        cmbTYPE.SelectedIndex = -1
        cmbTYPE_99010.SelectedIndex = -1
        If RadioBtn_138I.Checked Then
            Ind_Select = Read_VIDOP_DS_2(cmbKODOP, DS_KODOP, Vid_Direct, "01.10.2012")
        Else
            Ind_Select = Read_VIDOP_DS_2(cmbKODOP, DS_KODOP, Vid_Direct, "30.09.2012")
        End If

        If Ind_Select = 0 Then
            cmbKODOP.SelectedIndex = -1
        End If

        ' Without a direction digit the tuning button is disabled.
        If Vid_Direct.Trim.Length = 0 Then
            btnTuningKODOP.Enabled = False
        Else
            btnTuningKODOP.Enabled = True
        End If

        ' If the saved code is absent from the new list, FindStringExact returns -1, the selection
        ' stays empty and only the text is restored.
        cmbKODOP.SelectedIndex = cmbKODOP.FindStringExact(sKODOP)
        cmbKODOP.Text = sKODOP

        tbD_OZHID.Text = D_OZHID.Trim

        ' из 22.06.2016
        If cmbKODOP.SelectedIndex = -1 Then
            cmbTYPE.SelectedIndex = -1
            cmbTYPE_99010.Enabled = False
        End If
    End Sub

    Private Sub RadioBtn_117I_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioBtn_117I.CheckedChanged
        FillCmbKODOP()

        ' *** это только для чистки
        FillDIRECTION()
        PS_Validation()
        '***

        SetEnabled_D_OZHID()

        ' chkKOR is usable only outside the 117I regime; entering 117I also unchecks it.
        If RadioBtn_117I.Checked Then
            chkKOR.Enabled = False
            chkKOR.Checked = False
        Else
            chkKOR.Enabled = True
        End If

        If RadioBtn_117I.Checked Then

            ' Under 117I the in-bank country fields open only when a 22-character cmbPS is
            ' selected, ChkPRIZ_OUT is checked and the 20th character is "5" or "6"; in every
            ' other case they are cleared and disabled.
            If cmbPS.SelectedIndex >= 0 And cmbPS.Text.Length = 22 Then
                If ChkPRIZ_OUT.Checked And (Mid(cmbPS.Text, 20, 1) = "5" Or Mid(cmbPS.Text, 20, 1) = "6") Then

                    cmbKODS_IN_BANK.Enabled = True
                    cmbNameCountry_IN_BANK.Enabled = True
                Else
                    cmbKODS_IN_BANK.SelectedIndex = -1
                    cmbKODS_IN_BANK.Text = ""
                    cmbKODS_IN_BANK.Enabled = False
                    cmbNameCountry_IN_BANK.SelectedIndex = -1
                    cmbNameCountry_IN_BANK.Enabled = False
                End If
            Else

                cmbKODS_IN_BANK.SelectedIndex = -1
                cmbKODS_IN_BANK.Text = ""
                cmbKODS_IN_BANK.Enabled = False
                cmbNameCountry_IN_BANK.SelectedIndex = -1
                cmbNameCountry_IN_BANK.Enabled = False
            End If
        End If
    End Sub

    Private Sub cmbKODOP_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKODOP.LostFocus
        cmbKODOP.SelectionLength = 0

        ' An empty code is skipped so the current selection is kept; otherwise the selection
        ' follows the exact typed text, or -1 if nothing matches.
        If Len(cmbKODOP.Text.Trim) = 0 Then Exit Sub

        cmbKODOP.SelectedIndex = cmbKODOP.FindStringExact(cmbKODOP.Text.Trim)
    End Sub


    ''' <summary>
    ''' The expected date is editable only under 138I, when the direction does not start with "1"
    ''' and the code is one of the four listed; otherwise it is emptied and locked.
    ''' </summary>
    Private Sub SetEnabled_D_OZHID()
        If RadioBtn_138I.Checked And (Mid(cmbDIRECTION.Text.Trim, 1, 1) = "1") = False And (cmbKODOP.Text.Trim = "11100" Or cmbKODOP.Text = "21100" Or cmbKODOP.Text = "23100" Or cmbKODOP.Text = "23110") Then
            tbD_OZHID.Enabled = True
        Else
            tbD_OZHID.Text = ""
            tbD_OZHID.Enabled = False
        End If
    End Sub

    Private Sub tbD_REFER_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_REFER.GotFocus
        tbD_REFER.SelectionLength = 0
        ' Records the value the field had when it gained focus, before any edit.
        strD_REFER = tbD_REFER.Text.Trim
    End Sub


    Private Sub chkKOR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkKOR.KeyDown
        If e.KeyCode = 13 Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub
End Class
End Namespace
