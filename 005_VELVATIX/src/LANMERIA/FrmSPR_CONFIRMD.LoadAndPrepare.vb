' Opens a dialog for a certificate of supporting documents, or for one document within it. The
' Load handler first checks the saved resident and deal-passport ids and closes the form if either
' is missing. It then fills the currency, contract-currency, type and bank lists and the signature
' tab, and locks the bank and passport combos. Two flags pick one preparer: a new certificate
' (both True), a document added to the certificate chosen in FrmSPR_CONFIRM (Spr False, Opr True),
' or an edit (both False). With Spr True and Opr False, no preparer runs and the defaults set in
' Load stay.
Namespace VELVATIX
Partial Public Class FrmSPR_CONFIRMD
    Inherits System.Windows.Forms.Form

#Region "Variables"

    ' LOADED DS

    ' VARIABLES

    ' CONTROLS

#End Region

#Region "PREPARING"

    Private Sub FrmSPR_CONFIRMD_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        TabControl1.SelectedTab = TabPageGeneral ' Mono shows no page when the selected one goes: the first real page is selected before
        TabPageNull.Dispose()

        ' RESIDENT_ID
        If RESIDENT_ID_Saved <= 0 Then
            ' The form is closed before any list is filled or any mode is
            ' applied.
            Common.MsgError("Не выбран Участник ВЭД.", Me.Text)
            Me.Close()
            Exit Sub
        End If

        ' PS_ID
        If PS_ID_Saved <= 0 Then
            Common.MsgError("Не выбран Паспорт сделки.", Me.Text)
            Me.Close()
            Exit Sub
        End If

        ' KODD
        cmbKODD.Items.Clear()

        ' VALP
        Dim i As Integer

        cmbVALP.Items.Clear()
        cmbNameVALP.Items.Clear()

        ' One call fills both the currency code and currency name combos; clearing both selections
        ' afterwards leaves no currency preselected.
        i = VK.VALWRead_For_2(cmbVALP, cmbNameVALP)
        cmbVALP.SelectedIndex = -1
        cmbNameVALP.SelectedIndex = -1

        ' VALK
        cmbVALK.Items.Clear()
        cmbNameVALK.Items.Clear()

        ' The first contract currency is preselected only when the read returns 0; any other
        ' result leaves the combo without a selection.
        i = VK.DogovorVALKRead(RESIDENT_ID_Saved, PS_ID_Saved, 0, cmbVALK, cmbNameVALK)
        If i = 0 Then
            cmbVALK.SelectedIndex = 0
        End If

        ' TYPE
        cmbTYPE.Items.Clear()
        ' Each item's index is its leading code minus one, so index 2 shows code 3.
        cmbTYPE.Items.Add("1 - Экспорт")
        cmbTYPE.Items.Add("2 - Импорт")
        cmbTYPE.Items.Add("3 - Услуги резидента")
        cmbTYPE.Items.Add("4 - Услуги нерезидента")
        cmbTYPE.SelectedIndex = -1

        ' cmbBanks
        cmbBanks.Items.Clear()
        ' Later code treats row i of DS_Banks as combo item i, so the combo must be filled in the
        ' same order as the dataset rows.
        i = VK.Read_Banks_DS(cmbBanks, DS_Banks)
        If i = 0 Then
            cmbBanks.SelectedIndex = -1
        End If

        ' TABPAGE PODPISI
        FillTabPodpisi()

        ' The bank and passport combos are disabled, so they can only be set by the preparers
        ' below, by matching ids against dataset rows.
        cmbBanks.Enabled = False
        cmbPS.Enabled = False
        LblD_UnLoad.Visible = False
        tbD_UnLoad.Visible = False
        BtnClrD_UnLoad.Visible = False

        If Priz_ADD_Spr = True And Priz_ADD_Opr = True Then
            PrepareForAddSpr()
        End If

        If Priz_ADD_Spr = False And Priz_ADD_Opr = True Then
            PrepareForAddPD()
        End If

        If Priz_ADD_Spr = False And Priz_ADD_Opr = False Then
            PrepareForEditPD()
        End If

        ' This check runs after the mode preparers, so it overrides their settings, including the
        ' clear-unload-date button that edit mode makes visible.
        If gUserRole = "AUDIT" Then
            cmdAdd.Enabled = False
            BtnClrD_UnLoad.Enabled = False
        End If

    End Sub

    '########################
    Private Sub PrepareForAddSpr()

        Me.Text = "Добавление Справки о подтверждающих документах"

        ' cmdADD
        cmdAdd.Text = "Добавить"

        ' TABPAGE PODPISI
        TabPagePodpisi.Enabled = True

        ' tbNumberSpravki
        tbNumberSpravki.Enabled = True

        ' tbD_PRED
        tbD_PRED.Text = Format(Date.Now, "dd.MM.yyyy")

        ' cmbKODD
        FillCmbKODD()

        ' tbNumberSpravki
        Try
            ' If the next free number is zero or less, or the call throws, the number box is left
            ' empty for the user to fill in.
            Dim TempSPR_ID As Integer = NextFreeNSPR_PD()
            If TempSPR_ID > 0 Then
                tbNumberSpravki.Text = TempSPR_ID.ToString.Trim
            Else
                tbNumberSpravki.Text = ""
            End If
        Catch ex As Exception
            tbNumberSpravki.Text = ""
        End Try

        ' tbNPP
        tbNPP.Text = "1"

        ' cmbBanks
        Dim BANK_ID_tmp As Integer = VK.DefBANK_ID_For_PS(PS_ID_Saved)
        Dim j, i As Integer

        ' The loop has no early exit, so if several rows match, the last one wins. If no row
        ' matches, the combo keeps the -1 set in Load.
        For i = 0 To DS_Banks.Tables(0).Rows.Count - 1
            If CInt(DS_Banks.Tables(0).Rows(i)("BANK_ID")) = BANK_ID_tmp Then
                cmbBanks.SelectedIndex = i
            End If
        Next

        ' The same row-to-index matching selects the passport saved for this form in cmbPS.
        For j = 0 To DS_PS.Tables(0).Rows.Count - 1
            If CInt(DS_PS.Tables(0).Rows(j)("PS_ID")) = PS_ID_Saved Then
                cmbPS.SelectedIndex = j
            End If
        Next

        tbNumberSpravki.Focus()

    End Sub

    '####################
    Private Sub PrepareForAddPD()

        ' PRIZNAK
        If FrmSPR_CONFIRM.FCombobox.SelectedIndex <= 0 Then
            ' Dataset rows are read at SelectedIndex - 1, so index 0 is an entry with no row
            ' behind it. For example, SelectedIndex 3 reads row 2.
            MsgBox("Выберите справку, в которую Вы хотите добавить подтверждающий документ", MsgBoxStyle.Exclamation, "Добавление подтверждающего документа")
            Me.Close()
            Exit Sub
        End If

        Me.Text = "Добавление подтверждающего документа"

        ' cmdADD
        cmdAdd.Text = "Добавить"

        ' TABPAGE PODPISI
        TabPagePodpisi.Enabled = False

        tbNumberSpravki.Enabled = False
        tbD_PRED.Enabled = False
        tbD_PRED_BANK.Enabled = False

        ' Number and submission date are copied from the chosen certificate and locked above, so a
        ' new document always belongs to that certificate.
        tbNumberSpravki.Text = FrmSPR_CONFIRM.DS_SPR.Tables(0).Rows(FrmSPR_CONFIRM.FCombobox.SelectedIndex - 1)("SPR_ID")

        tbD_PRED.Text = Format(CDate(FrmSPR_CONFIRM.DS_SPR.Tables(0).Rows(FrmSPR_CONFIRM.FCombobox.SelectedIndex - 1)("D_PRED")), "dd.MM.yyyy")

        ' cmbKODD
        FillCmbKODD()

        ' D_PRED_BANK
        If IsDBNull(FrmSPR_CONFIRM.DS_SPR.Tables(0).Rows(FrmSPR_CONFIRM.FCombobox.SelectedIndex - 1)("D_PRED_BANK")) Then
            tbD_PRED_BANK.Text = ""
        Else
            tbD_PRED_BANK.Text = Format(CDate(FrmSPR_CONFIRM.DS_SPR.Tables(0).Rows(FrmSPR_CONFIRM.FCombobox.SelectedIndex - 1)("D_PRED_BANK")), "dd.MM.yyyy")
        End If

        ' FLAG_READY_TO_BANK
        If IsDBNull(FrmSPR_CONFIRM.DS_SPR.Tables(0).Rows(FrmSPR_CONFIRM.FCombobox.SelectedIndex - 1)("FLAG_READY_TO_BANK")) Then
            ' Any non-null value checks the box; the stored value itself is never read.
            ChbFlagReadyToBank.Checked = False
        Else
            ChbFlagReadyToBank.Checked = True
        End If
        ' Called after the checkbox is set, so it acts on the state just loaded from the
        ' certificate.
        SetFlagReadyToBank()

        ' tbNPP
        Try
            ' If the next sequence number cannot be computed, the field is left blank rather than
            ' the form failing.
            tbNPP.Text = NextFreeNPP_PD()
        Catch ex As Exception
            tbNPP.Text = ""
        End Try

        Dim i, j As Integer

        ' cmbBanks
        If IsDBNull(FrmSPR_CONFIRM.DS_SPR.Tables(0).Rows(FrmSPR_CONFIRM.FCombobox.SelectedIndex - 1)("BANK_ID")) Then
            ' A certificate with no bank leaves the bank combo empty. Otherwise the bank is found
            ' by id, as in PrepareForAddSpr.
            cmbBanks.SelectedIndex = -1
        Else
            For i = 0 To DS_Banks.Tables(0).Rows.Count - 1
                If CInt(DS_Banks.Tables(0).Rows(i)("BANK_ID")) = CInt(FrmSPR_CONFIRM.DS_SPR.Tables(0).Rows(FrmSPR_CONFIRM.FCombobox.SelectedIndex - 1)("BANK_ID")) Then
                    cmbBanks.SelectedIndex = i
                End If
            Next
        End If

        For j = 0 To DS_PS.Tables(0).Rows.Count - 1
            If CInt(DS_PS.Tables(0).Rows(j)("PS_ID")) = PS_ID_Saved Then
                cmbPS.SelectedIndex = j
            End If
        Next

        'UPOLNOMB_ID
        Dim k As Integer
        ' The bank's authorised person and the resident's two authorised persons are each matched
        ' by id against their own dataset, with null giving no selection. Both resident combos
        ' look up the same DS_UpolnomRID table.
        If IsDBNull(FrmSPR_CONFIRM.DS_SPR.Tables(0).Rows(FrmSPR_CONFIRM.FCombobox.SelectedIndex - 1)("UPOLNOMB_ID")) Then
            cmbFIOUpolnomB.SelectedIndex = -1
        Else
            For k = 0 To DS_UpolnomBID.Tables(0).Rows.Count - 1
                If CInt(FrmSPR_CONFIRM.DS_SPR.Tables(0).Rows(FrmSPR_CONFIRM.FCombobox.SelectedIndex - 1)("UPOLNOMB_ID")) = CInt(DS_UpolnomBID.Tables(0).Rows(k)("UPOLNOMB_ID")) Then
                    cmbFIOUpolnomB.SelectedIndex = k
                End If
            Next
        End If

        'UPOLNOMR_ID1
        Dim i1 As Integer
        If IsDBNull(FrmSPR_CONFIRM.DS_SPR.Tables(0).Rows(FrmSPR_CONFIRM.FCombobox.SelectedIndex - 1)("UPOLNOMR_ID1")) Then
            cmbFIOUpolnomR1.SelectedIndex = -1
        Else
            For i1 = 0 To DS_UpolnomRID.Tables(0).Rows.Count - 1
                If CInt(FrmSPR_CONFIRM.DS_SPR.Tables(0).Rows(FrmSPR_CONFIRM.FCombobox.SelectedIndex - 1)("UPOLNOMR_ID1")) = CInt(DS_UpolnomRID.Tables(0).Rows(i1)("UPOLNOMR_ID")) Then
                    cmbFIOUpolnomR1.SelectedIndex = i1
                End If
            Next
        End If

        'UPOLNOMR_ID2
        Dim i2 As Integer
        If IsDBNull(FrmSPR_CONFIRM.DS_SPR.Tables(0).Rows(FrmSPR_CONFIRM.FCombobox.SelectedIndex - 1)("UPOLNOMR_ID2")) Then
            cmbFIOUpolnomR2.SelectedIndex = -1
        Else
            For i2 = 0 To DS_UpolnomRID.Tables(0).Rows.Count - 1
                If CInt(FrmSPR_CONFIRM.DS_SPR.Tables(0).Rows(FrmSPR_CONFIRM.FCombobox.SelectedIndex - 1)("UPOLNOMR_ID2")) = CInt(DS_UpolnomRID.Tables(0).Rows(i2)("UPOLNOMR_ID")) Then
                    cmbFIOUpolnomR2.SelectedIndex = i2
                End If
            Next
        End If

        tbNPP.Focus()

    End Sub

    '######################
    Private Sub PrepareForEditPD()

        Me.Text = "Коррекция подтверждающего документа"

        cmdAdd.Text = "Записать"
        ' The unload-date controls are shown only in edit mode; Load hides them for both add
        ' modes.
        LblD_UnLoad.Visible = True
        tbD_UnLoad.Visible = True
        BtnClrD_UnLoad.Visible = True

        tbNumberSpravki.Enabled = False
        TabPagePodpisi.Enabled = True

        ' FillFields loads the stored document into the controls before the focus is placed.
        FillFields()

        tbD_PRED.Focus()

    End Sub

#End Region

End Class
End Namespace
