' Handles the bank, account, country and signer parts of the form. Picking an entry in
' cmbNumberSpravki copies the matching DS_SPR row into the controls: dates, flags, bank, account,
' country code and signer ids. List positions are found by comparing ids against DS_Banks,
' DS_SCHET, DS_UpolnomBID and DS_UpolnomRID. When a bank selection changes, the account, PS and
' bank signer lists are rebuilt, so the account and bank signer lookups run against data for the
' chosen bank. Stored procedures run through SqlDataAdapter, with gConString closed in Finally.
' Enter key handlers move focus along fixed paths between the tabs.
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared

Namespace VELVATIX
Partial Public Class FrmSPR_VAL_OPRD_138I
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The selected combo index is used directly as the DS_SPR row index, so the combo must list
    ''' rows in DS_SPR order and must have a selection of 0 or more when this runs.
    ''' </summary>
    Private Sub cmbNumberSpravki_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNumberSpravki.SelectedIndexChanged
        Dim idxSPR As Integer

        ' D_PRED is formatted without a DBNull check, unlike the two dates below, so it is
        ' expected to hold a value; the result has a two-digit day and month and a four-digit
        ' year, separated by dots.
        tbD_PRED.Text = Format(DS_SPR.Tables(0).Rows(cmbNumberSpravki.SelectedIndex).Item("D_PRED"), "dd.MM.yyyy")

        ' A DBNull date shows as an empty box instead of being passed to Format.
        If Convert.IsDBNull(DS_SPR.Tables(0).Rows(cmbNumberSpravki.SelectedIndex).Item("D_PRED_BANK")) Then
            tbD_PRED_BANK.Text = ""
        Else
            tbD_PRED_BANK.Text = Format(DS_SPR.Tables(0).Rows(cmbNumberSpravki.SelectedIndex).Item("D_PRED_BANK"), "dd.MM.yyyy")
        End If

        If Convert.IsDBNull(DS_SPR.Tables(0).Rows(cmbNumberSpravki.SelectedIndex).Item("D_ACCEPT")) Then
            tbD_ACCEPT.Text = ""
        Else
            tbD_ACCEPT.Text = Format(DS_SPR.Tables(0).Rows(cmbNumberSpravki.SelectedIndex).Item("D_ACCEPT"), "dd.MM.yyyy")
        End If

        ' KOR_SPR counts as set only when its trimmed text is non-empty, so a value of spaces only
        ' leaves chkKOR unchecked.
        If Len(Trim(DS_SPR.Tables(0).Rows(cmbNumberSpravki.SelectedIndex).Item("KOR_SPR"))) = 0 Then
            chkKOR.Checked = False
        Else
            chkKOR.Checked = True
        End If

        tbD_IZM_FOR_KOR.Enabled = chkKOR.Checked

        ' Any non-null FLAG_READY_TO_BANK value checks the box, whatever the value is.
        If Convert.IsDBNull(DS_SPR.Tables(0).Rows(cmbNumberSpravki.SelectedIndex).Item("FLAG_READY_TO_BANK")) Then
            ChbFlagReadyToBank.Checked = False
        Else
            ChbFlagReadyToBank.Checked = True
        End If

        ' Runs after the flag is loaded so that a bank date wins: if tbD_PRED_BANK was filled
        ' above, the box just checked is cleared and disabled again.
        SetFlagReadyToBank()

        ' On any failure NextFreeNPP returns -1, and tbNPP then shows "-1".
        tbNPP.Text = NextFreeNPP(Convert.ToInt32(DS_SPR.Tables(0).Rows(cmbNumberSpravki.SelectedIndex).Item("SPR_ID"))).ToString

        ' банк
        If Convert.IsDBNull(DS_SPR.Tables(0).Rows(cmbNumberSpravki.SelectedIndex).Item("BANK_ID")) Then
            cmbBanks.SelectedIndex = -1
        Else
            ' Linear search by BANK_ID that does not stop at the first match, so with repeated ids
            ' the last matching row wins, and with no match the previous selection stays. When
            ' this changes the index, cmbBanks_SelectedIndexChanged rebuilds DS_SCHET and
            ' DS_UpolnomBID before the account and bank signer lookups below read them.
            For idxSPR = 0 To DS_Banks.Tables(0).Rows.Count - 1
                If CInt(DS_Banks.Tables(0).Rows(idxSPR).Item("BANK_ID")) = CInt(DS_SPR.Tables(0).Rows(cmbNumberSpravki.SelectedIndex).Item("BANK_ID")) Then
                    cmbBanks.SelectedIndex = idxSPR
                End If
            Next
        End If

        ' номер счёта
        Dim SCHET_ID As Integer = VK.GetSCHET_ID_forSPR_VAL_OPR(RESIDENT_ID_Saved.ToString, Trim(DS_SPR.Tables(0).Rows(cmbNumberSpravki.SelectedIndex).Item("SPR_ID")))

        ' A SCHET_ID of 0 is treated as no account for this SPR_ID and clears the selection.
        If SCHET_ID = 0 Then
            cmbNumSchet.SelectedIndex = -1
        Else
            ' DS_SCHET holds the accounts loaded for the selected bank, so the account is found
            ' only if it is in that list. Choosing it fires cmbNumSchet_SelectedIndexChanged,
            ' which clears and locks the country code combos.
            For idxSPR = 0 To DS_SCHET.Tables(0).Rows.Count - 1
                If CInt(DS_SCHET.Tables(0).Rows(idxSPR).Item("SCHET_ID")) = SCHET_ID Then
                    cmbNumSchet.SelectedIndex = idxSPR
                End If
            Next
        End If

        ' Only a warning with an exclamation icon (style 48); the values from DS_SPR stay in the
        ' controls either way.
        If saveFromOplata_SCHET_ID <> SCHET_ID Then
            MsgBox("Номер счёта, указанный в Платеже, отличен от Номера счёта, указанного в справке.", 48)
        End If

        ' код страны (из справки)
        Dim KODS_IN_BANK As String = VK.GetKODS_IN_BANK_forSPR_VAL_OPR(RESIDENT_ID_Saved.ToString, Trim(DS_SPR.Tables(0).Rows(cmbNumberSpravki.SelectedIndex).Item("SPR_ID")))

        ' Set after the account on purpose, so that the country code clearing in
        ' cmbNumSchet_SelectedIndexChanged does not wipe it. A blank code clears the selection,
        ' and an unlisted code also gives -1 from FindStringExact.
        If KODS_IN_BANK.Trim.Length = 0 Then
            cmbKODS_IN_BANK.SelectedIndex = -1
        Else
            cmbKODS_IN_BANK.SelectedIndex = cmbKODS_IN_BANK.FindStringExact(KODS_IN_BANK)
        End If

        ' Both sides are trimmed, so differences in padding alone raise no warning.
        If saveFromOplata_KODS_IN_BANK.Trim <> KODS_IN_BANK.Trim Then
            MsgBox("Код страны банка-нерезидента, указанный в Платеже, отличен от Кода страны банка-нерезидента, указанного в справке.", 48)
        End If

        ' DS_UpolnomBID holds only the signers of the currently selected bank, in the same order
        ' as the cmbFIOUpolnomB items, so the matched row index is also the combo index.
        If Convert.IsDBNull(DS_SPR.Tables(0).Rows(cmbNumberSpravki.SelectedIndex).Item("UPOLNOMB_ID")) Then
            cmbFIOUpolnomB.SelectedIndex = -1
        Else
            For idxSPR = 0 To DS_UpolnomBID.Tables(0).Rows.Count - 1
                If CInt(DS_SPR.Tables(0).Rows(cmbNumberSpravki.SelectedIndex).Item("UPOLNOMB_ID")) = CInt(DS_UpolnomBID.Tables(0).Rows(idxSPR).Item("UPOLNOMB_ID")) Then
                    cmbFIOUpolnomB.SelectedIndex = idxSPR
                End If
            Next
        End If

        ' R1 and R2 are both matched against the same DS_UpolnomRID table by UPOLNOMR_ID. Setting
        ' an index fires that combo's handler, which fills its DOL box.
        If Convert.IsDBNull(DS_SPR.Tables(0).Rows(cmbNumberSpravki.SelectedIndex).Item("UPOLNOMR_ID1")) Then
            cmbFIOUpolnomR1.SelectedIndex = -1
        Else
            For idxSPR = 0 To DS_UpolnomRID.Tables(0).Rows.Count - 1
                If CInt(DS_SPR.Tables(0).Rows(cmbNumberSpravki.SelectedIndex).Item("UPOLNOMR_ID1")) = CInt(DS_UpolnomRID.Tables(0).Rows(idxSPR).Item("UPOLNOMR_ID")) Then
                    cmbFIOUpolnomR1.SelectedIndex = idxSPR
                End If
            Next
        End If

        If Convert.IsDBNull(DS_SPR.Tables(0).Rows(cmbNumberSpravki.SelectedIndex).Item("UPOLNOMR_ID2")) Then
            cmbFIOUpolnomR2.SelectedIndex = -1
        Else
            For idxSPR = 0 To DS_UpolnomRID.Tables(0).Rows.Count - 1
                If CInt(DS_SPR.Tables(0).Rows(cmbNumberSpravki.SelectedIndex).Item("UPOLNOMR_ID2")) = CInt(DS_UpolnomRID.Tables(0).Rows(idxSPR).Item("UPOLNOMR_ID")) Then
                    cmbFIOUpolnomR2.SelectedIndex = idxSPR
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Enter jumps straight to tbNPP. The KeyPress handler below marks the carriage return as
    ''' handled so it is not processed further by the combo.
    ''' </summary>
    Private Sub cmbNumberSpravki_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbNumberSpravki.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbNPP.Focus()
        End If
    End Sub

    Private Sub cmbNumberSpravki_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbNumberSpravki.KeyPress
        If e.KeyChar = vbCr Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The index of the exact match is used as the DS_KODOP row index, so the cmbKODOP items must
    ''' follow DS_KODOP row order.
    ''' </summary>
    Private Sub cmbKODOP_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKODOP.SelectedIndexChanged
        Dim idxKODOP As Integer

        idxKODOP = cmbKODOP.FindStringExact(cmbKODOP.Text.Trim)

        If idxKODOP >= 0 Then
            ToolTipKODOP.Active = False
            ToolTipKODOP.SetToolTip(cmbKODOP, DS_KODOP.Tables(0).Rows(idxKODOP).Item("NAMEOP").ToString)
            ToolTipKODOP.Active = True
        Else
            ToolTipKODOP.SetToolTip(cmbKODOP, "")
        End If

        If cmbKODOP.Text.Trim.Length > 0 Then
            ' The name is requested for any non-empty text, even when the exact lookup above found
            ' no item.
            tbKODOP.Text = KodopName(cmbKODOP.Text.Trim)
        Else
            tbKODOP.Text = ""
        End If

        ' Зависимость от кода операции Д_ОЖИД
        SetEnabled_D_OZHID()
    End Sub

    ''' <summary>
    ''' Any text change clears the tooltip and tbKODOP; they are filled only in
    ''' cmbKODOP_SelectedIndexChanged.
    ''' </summary>
    Private Sub cmbKODOP_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKODOP.TextChanged
        ToolTipKODOP.SetToolTip(cmbKODOP, "")
        tbKODOP.Text = ""
    End Sub

    ''' <summary>
    ''' Enter goes to the signatures tab when the bank signer's position box is editable, and
    ''' otherwise back to tbNPP.
    ''' </summary>
    Private Sub tbPrim_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbPrim.KeyDown
        If e.KeyCode = Keys.Enter Then
            If tbDOLUpolnomB.Enabled Then
                TabControl1.SelectedTab = TabPagePodpisi
                tbDOLUpolnomB.Focus()
            Else
                tbNPP.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' While a bank date is being typed, the ready flag box is locked, but it is not unchecked
    ''' until the field loses focus and SetFlagReadyToBank runs.
    ''' </summary>
    Private Sub tbD_PRED_BANK_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PRED_BANK.TextChanged
        FiltrInputDate(tbD_PRED_BANK)

        If tbD_PRED_BANK.Text.Trim.Length = 0 Then
            ChbFlagReadyToBank.Enabled = True
        Else
            ChbFlagReadyToBank.Enabled = False
        End If

    End Sub

    Private Sub tbD_PRED_BANK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_PRED_BANK.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Formats first, so that SetFlagReadyToBank judges the final date text.
    ''' </summary>
    Private Sub tbD_PRED_BANK_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PRED_BANK.LostFocus
        FormatInputDate(tbD_PRED_BANK)
        SetFlagReadyToBank()
    End Sub

    ''' <summary>
    ''' After this runs, a non-empty tbD_PRED_BANK and a checked ChbFlagReadyToBank never coexist. A
    ''' date unchecks and locks the box; no date only unlocks it and leaves the checked state as it
    ''' is.
    ''' </summary>
    Private Sub SetFlagReadyToBank()

        If tbD_PRED_BANK.Text.Trim.Length > 0 Then
            ChbFlagReadyToBank.Checked = False
            ChbFlagReadyToBank.Enabled = False
        Else
            ChbFlagReadyToBank.Enabled = True
        End If
    End Sub

    Private Sub tbD_UVED_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_UVED.GotFocus
        tbD_UVED.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' Each of the three fill routines clears its own list first, so losing the bank selection
    ''' leaves accounts, PS and bank signers empty.
    ''' </summary>
    Private Sub cmbBanks_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBanks.SelectedIndexChanged

        FillSchets_For_Bank()
        FillPS_For_Bank()

        FillTabPodpisi_FromBank()

    End Sub

    ''' <summary>
    ''' Rebuilds DS_UpolnomBID and cmbFIOUpolnomB for the selected bank's BANK_ID. Items are added
    ''' in row order, so a combo index equals a DS_UpolnomBID row index, which
    ''' cmbFIOUpolnomB_SelectedIndexChanged relies on.
    ''' </summary>
    Private Sub FillTabPodpisi_FromBank()
        tbDOLUpolnomB.Text = ""
        cmbFIOUpolnomB.Items.Clear()
        cmbFIOUpolnomB.Text = ""

        ' With no bank selected, no query runs and the signer fields stay empty.
        If cmbBanks.SelectedIndex < 0 Then Exit Sub

        Try
            Dim adp_UpolnomBID As SqlDataAdapter
            Dim idx As Integer

            Try
                adp_UpolnomBID = New SqlDataAdapter("EXECUTE U_UPOLNOMB_SELECT @BANK_ID  = " & Trim(DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex).Item("BANK_ID")), gConString)
                DS_UpolnomBID.Clear()
                adp_UpolnomBID.Fill(DS_UpolnomBID, "U_UPOLNOMB")

                ' Exiting here still runs the outer Finally, so the close call happens on this
                ' path too.
                If DS_UpolnomBID.Tables(0).Rows.Count <= 0 Then Exit Sub

                For idx = 0 To DS_UpolnomBID.Tables(0).Rows.Count - 1
                    cmbFIOUpolnomB.Items.Add(DS_UpolnomBID.Tables(0).Rows(idx).Item("FIO"))
                Next

            Catch ex As Exception
                ' The error is shown and not rethrown; since Fill failed before any item was
                ' added, the combo stays empty.
                MsgError("Ошибка при выполнении хранимой процедуры U_UPOLNOMB_SELECT: " & vbNewLine & ex.Message.ToString, Me.Text)
            End Try
        Finally
            gConString.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the resident's signers once into DS_UpolnomRID and adds each name to both the R1 and
    ''' R2 combos. The same index therefore means the same row in either combo and in the table.
    ''' </summary>
    Private Sub FillTabPodpisi()
        tbDOLUpolnomR1.Text = ""
        cmbFIOUpolnomR1.Items.Clear()
        cmbFIOUpolnomR1.Text = ""

        tbDOLUpolnomR2.Text = ""
        cmbFIOUpolnomR2.Items.Clear()
        cmbFIOUpolnomR2.Text = ""

        Try
            Dim adp_UpolnomRID As SqlDataAdapter
            Dim idx As Integer

            Try
                adp_UpolnomRID = New SqlDataAdapter("EXECUTE U_UPOLNOMR_SELECT @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString, gConString)
                DS_UpolnomRID.Clear()
                adp_UpolnomRID.Fill(DS_UpolnomRID, "U_UPOLNOMR")

                If DS_UpolnomRID.Tables(0).Rows.Count <= 0 Then Exit Sub

                For idx = 0 To DS_UpolnomRID.Tables(0).Rows.Count - 1
                    cmbFIOUpolnomR1.Items.Add(DS_UpolnomRID.Tables(0).Rows(idx).Item("FIO"))
                    cmbFIOUpolnomR2.Items.Add(DS_UpolnomRID.Tables(0).Rows(idx).Item("FIO"))
                Next

            Catch ex As Exception
                MsgError("Ошибка при выполнении хранимой процедуры U_UPOLNOMR_SELECT: " & vbNewLine & ex.Message.ToString, Me.Text)
            End Try
        Finally
            gConString.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Clears the account list, currency and DS_SCHET before loading. An empty bank text skips
    ''' loading, and a return of 0 from VK.Read_Schet leaves no account selected.
    ''' </summary>
    Private Sub FillSchets_For_Bank()
        tbKodValwSchet.Text = ""
        cmbNumSchet.Items.Clear()
        DS_SCHET.Clear()

        If cmbBanks.Text.Trim.Length <= 0 Then Exit Sub

        Dim rc As Integer = VK.Read_Schet(cmbNumSchet, DS_SCHET, DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex).Item("BANK_ID"))

        If rc = 0 Then
            cmbNumSchet.SelectedIndex = -1
        End If

    End Sub

    ''' <summary>
    ''' Clears the PS list and DS_PS, and loads them only when a bank is shown. PS_Validation runs
    ''' in every case, including with an empty list.
    ''' </summary>
    Private Sub FillPS_For_Bank()
        cmbPS.Items.Clear()
        cmbPS.Text = ""
        DS_PS.Clear()

        If cmbBanks.Text.Trim.Length > 0 Then

            Dim rc As Integer = VK.Read_PS_For_Bank(cmbPS, DS_PS, DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex).Item("BANK_ID"), 0)

            If rc <> 0 Then
                cmbPS.SelectedIndex = -1
            End If

        End If

        PS_Validation()

    End Sub

    ''' <summary>
    ''' The combo index is used as the DS_UpolnomBID row index. With no selection or a null DOL, the
    ''' position box stays blank.
    ''' </summary>
    Private Sub cmbFIOUpolnomB_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFIOUpolnomB.SelectedIndexChanged
        Dim idx As Integer

        tbDOLUpolnomB.Text = ""
        idx = cmbFIOUpolnomB.SelectedIndex

        If idx < 0 Then Exit Sub

        If Convert.IsDBNull(DS_UpolnomBID.Tables(0).Rows(idx).Item("DOL")) Then
            tbDOLUpolnomB.Text = ""
        Else
            tbDOLUpolnomB.Text = Trim(DS_UpolnomBID.Tables(0).Rows(idx).Item("DOL"))
        End If
    End Sub

    ''' <summary>
    ''' Same lookup as for the bank signer, here against DS_UpolnomRID for the first resident
    ''' signer.
    ''' </summary>
    Private Sub cmbFIOUpolnomR1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFIOUpolnomR1.SelectedIndexChanged
        Dim idx As Integer

        tbDOLUpolnomR1.Text = ""
        idx = cmbFIOUpolnomR1.SelectedIndex

        If idx < 0 Then Exit Sub

        If Convert.IsDBNull(DS_UpolnomRID.Tables(0).Rows(idx).Item("DOL")) Then
            tbDOLUpolnomR1.Text = ""
        Else
            tbDOLUpolnomR1.Text = Trim(DS_UpolnomRID.Tables(0).Rows(idx).Item("DOL"))
        End If
    End Sub

    ''' <summary>
    ''' Same lookup against DS_UpolnomRID for the second resident signer.
    ''' </summary>
    Private Sub cmbFIOUpolnomR2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFIOUpolnomR2.SelectedIndexChanged
        Dim idx As Integer

        tbDOLUpolnomR2.Text = ""
        idx = cmbFIOUpolnomR2.SelectedIndex

        If idx < 0 Then Exit Sub

        If Convert.IsDBNull(DS_UpolnomRID.Tables(0).Rows(idx).Item("DOL")) Then
            tbDOLUpolnomR2.Text = ""
        Else
            tbDOLUpolnomR2.Text = Trim(DS_UpolnomRID.Tables(0).Rows(idx).Item("DOL"))
        End If
    End Sub

    ''' <summary>
    ''' Picking an account fills its currency and type from DS_SCHET, then clears and locks the
    ''' country code and name combos. Emptying the account unlocks them only when Parent_Form is
    ''' blank. Text with no matching item only clears the type, and FillDIRECTION runs in every
    ''' case.
    ''' </summary>
    Private Sub cmbNumSchet_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNumSchet.SelectedIndexChanged
        tbTypeSchet.Text = ""

        If cmbNumSchet.Text.Trim.Length = 0 Then
            tbKodValwSchet.Text = ""

            If Parent_Form.Trim.Length = 0 Then
                cmbKODS_IN_BANK.Enabled = True
                cmbNameCountry_IN_BANK.Enabled = True
            End If

        ElseIf cmbNumSchet.SelectedIndex >= 0 Then

            tbKodValwSchet.Text = DS_SCHET.Tables(0).Rows(cmbNumSchet.SelectedIndex).Item("KODV")

            If Not Convert.IsDBNull(DS_SCHET.Tables(0).Rows(cmbNumSchet.SelectedIndex).Item("NAME_TYPE")) Then
                tbTypeSchet.Text = DS_SCHET.Tables(0).Rows(cmbNumSchet.SelectedIndex).Item("NAME_TYPE")
            End If

            cmbKODS_IN_BANK.SelectedIndex = -1
            cmbKODS_IN_BANK.Enabled = False
            cmbNameCountry_IN_BANK.Enabled = False
        End If

        FillDIRECTION()
    End Sub

    ''' <summary>
    ''' Returns the next free SPR_ID for RESIDENT_ID_Saved from the first result row, or -1 on any
    ''' failure. An empty result also gives -1, because Rows(0) then throws into the Catch.
    ''' </summary>
    Private Function NextFreeNSPR() As Integer
        Dim DS_DEF As New DataSet
        Dim adp As SqlDataAdapter

        NextFreeNSPR = -1

        Try
            adp = New SqlDataAdapter("EXECUTE U_SPR_VAL_OPR_DEF_SPR_ID @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString, gConString)

            adp.Fill(DS_DEF)

            NextFreeNSPR = Convert.ToInt32(DS_DEF.Tables(0).Rows(0).Item("SPR_ID"))

        Catch ex As Exception
            NextFreeNSPR = -1
            MsgError("Ошибка при выполнении хранимой процедуры U_SPR_VAL_OPR_DEF_SPR_ID: " & vbNewLine & ex.Message.ToString, "Сообщение об ошибке")
            Exit Function
        Finally
            gConString.Close()
        End Try
    End Function

    ''' <summary>
    ''' Same pattern as NextFreeNSPR, giving the next free NPP within one SPR_ID. Its -1 failure
    ''' value goes straight into tbNPP.
    ''' </summary>
    Private Function NextFreeNPP(ByVal SPR_ID As Integer) As Integer
        Dim DS_DEF As New DataSet
        Dim adp As SqlDataAdapter

        NextFreeNPP = -1

        Try
            adp = New SqlDataAdapter("EXECUTE U_SPR_VAL_OPR_DEF_NPP @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & ", @SPR_ID = " & SPR_ID.ToString, gConString)

            adp.Fill(DS_DEF)

            NextFreeNPP = Convert.ToInt32(DS_DEF.Tables(0).Rows(0).Item("NPP"))

        Catch ex As Exception
            NextFreeNPP = -1
            MsgError("Ошибка при выполнении хранимой процедуры U_SPR_VAL_OPR_DEF_NPP: " & vbNewLine & ex.Message.ToString, "Сообщение об ошибке")
            Exit Function
        Finally
            gConString.Close()
        End Try
    End Function

    ''' <summary>
    ''' Enter moves to the ready flag box only when no bank date is set, since the box is locked
    ''' otherwise; in that case focus returns to tbNPP on the general tab.
    ''' </summary>
    Private Sub cmbBanks_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbBanks.KeyDown
        If e.KeyCode = Keys.Enter Then
            If tbD_PRED_BANK.Text.Trim.Length = 0 Then
                ChbFlagReadyToBank.Focus()
            Else
                TabControl1.SelectedTab = TabPageGeneral
                tbNPP.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter after the last resident signer returns to tbNumberSpravki if it is editable, and
    ''' otherwise to tbNPP on the general tab.
    ''' </summary>
    Private Sub cmbFIOUpolnomR2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbFIOUpolnomR2.KeyDown
        If e.KeyCode = Keys.Enter Then
            If tbNumberSpravki.Enabled Then
                tbNumberSpravki.Focus()
            Else
                TabControl1.SelectedTab = TabPageGeneral
                tbNPP.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' This and the similar handlers below mark Enter as handled and move to the next tab-stop
    ''' control, including nested ones, wrapping around after the last control.
    ''' </summary>
    Private Sub tbDOLUpolnomB_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbDOLUpolnomB.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub tbDOLUpolnomR1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbDOLUpolnomR1.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub tbDOLUpolnomR2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbDOLUpolnomR2.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub cmbFIOUpolnomB_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbFIOUpolnomB.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub cmbFIOUpolnomR1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbFIOUpolnomR1.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Enter on the ready flag box ends the bank tab and returns to tbNPP on the general tab.
    ''' </summary>
    Private Sub ChbFlagReadyToBank_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChbFlagReadyToBank.KeyDown
        If e.KeyCode = Keys.Enter Then
            TabControl1.SelectedTab = TabPageGeneral
            tbNPP.Focus()
        End If
    End Sub

    Private Sub BtnClrD_UnLoad_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnClrD_UnLoad.Click
        Clear_D_UnLoad()
    End Sub

    ''' <summary>
    ''' Clears the date the SPR was passed to the bank through U_SPR_VAL_OPR_CLEAR_D_UNLOAD, then
    ''' acts on the RC value in the first result row. RC 0 refreshes the parent grid and the local
    ''' field, RC 10 is reported as a failure, and any other value is reported as unhandled.
    ''' </summary>
    Private Sub Clear_D_UnLoad()
        Dim DS_DEF As New DataSet
        Dim adp As SqlDataAdapter
        Dim rc As Integer

        ' Only OK (return value 1) continues. Cancel is the default button, so pressing Enter in
        ' the dialog cancels.
        If MsgBox("Вы действительно хотите очистить дату передачи Справки в Банк? ", vbQuestion + vbOKCancel + vbDefaultButton2, "Очистка даты передачи Справки в Банк") <> 1 Then Exit Sub

        Try
            adp = New SqlDataAdapter("EXECUTE U_SPR_VAL_OPR_CLEAR_D_UNLOAD " & _
                                     " @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & _
                                     ", @SPR_ID      = @SPR_ID" & _
                                     ", @USER_ID     = @USER_ID" & _
                                     ", @RC          = 0" _
                                     , gConString)
            ' SPR_ID is taken from tbNumberSpravki, not from the combo. A null gAppUserName is
            ' sent as an empty string.
            adp.SelectCommand.Parameters.AddWithValue("@SPR_ID", tbNumberSpravki.Text.Trim)
            adp.SelectCommand.Parameters.AddWithValue("@USER_ID", If(gAppUserName, String.Empty))

            adp.Fill(DS_DEF)
            ' A missing result row throws here and is reported by the Catch below.
            rc = Convert.ToInt32(DS_DEF.Tables(0).Rows(0).Item("RC"))

            Select Case rc

                Case 10
                    MsgError("Ошибка при очищении даты передачи Справки в Банк.", "Очистка даты передачи Справки в Банк")
                    Exit Sub

                Case 0
                    MsgBox("Изменения внесены в базу данных.", 64, "Очистка даты передачи Справки в Банк")
                    ' After the grid refresh, the date box is emptied and the button disabled, so
                    ' the already cleared date cannot be cleared a second time.
                    FrmSPR_VAL_OPR.Load_Grid(VELVATIX.REFRESH.GetCurSPR_VAL_OPR_VO_ID())
                    tbD_UnLoad.Text = ""
                    BtnClrD_UnLoad.Enabled = False

                Case Else
                    MsgError("Необработанный код возврата процедуры U_SPR_VAL_OPR_CLEAR_D_UNLOAD: " & rc.ToString, "Сообщение для программиста")

            End Select

        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_SPR_VAL_OPR_CLEAR_D_UNLOAD: " & vbNewLine & ex.Message.ToString, "Очистка даты передачи Справки в Банк")
            Exit Sub
        Finally
            gConString.Close()
        End Try
    End Sub

End Class
End Namespace
