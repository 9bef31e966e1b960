' Sets up the form for one of three jobs, chosen in Load from the Priz_ADD_Spr and Priz_ADD_Opr
' flags: adding a new справка with its first operation, adding an operation to an existing
' справка, or editing an operation. Load first fills the shared datasets and combo boxes and locks
' the bank and account controls. Only then does it call one Prepare method, which unlocks or fills
' what its mode needs. Values come from one of three sources, depending on who opened the form:
' the payment row read by FillFromOplata when the owner is FrmOplata, the справка selected in
' FrmSPR_RUB.FCombobox, or the PS chosen in FrmMain.FCmbPS when there is no owner. Most lookups
' find a database ID in a dataset and select the combo item at that row's index, so the code
' relies on each dataset's row order matching its combo's item order.
Imports System.Data.SqlClient

Namespace VELVATIX
Partial Public Class FrmSPR_RUBD
    Inherits System.Windows.Forms.Form

    '
    '
    '
    '
    '
    ''
    Private Sub FrmSPR_RUBD_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '
        TabControl1.SelectedTab = TabPageGeneral ' Mono shows no page when the selected one goes: the first real page is selected before
        TabPageNull.Dispose()
        '
        If RESIDENT_ID_Saved <= 0 Then
            ' With no participant chosen the form cannot work; Close does not end this handler, so
            ' Exit Sub is what keeps the rest of Load from running.
            Common.MsgError("Не выбран Участник ВЭД.", Me.Text)
            Me.Close()
            Exit Sub
            '
        End If
        '
        If Not IsNothing(Owner) Then
            '
            Parent_Form = CType(Me.Owner, Windows.Forms.Form).Name
            '
        Else
            '
            Parent_Form = ""
            '
        End If
        '
        '
        Dim RetValFromFunc As Integer
        '
        '
        cmbKODOP.Items.Clear()
        ' Each lookup below reports through RetValFromFunc; a result of 0 leaves the combo with no
        ' selection instead of a default item.
        RetValFromFunc = VK.Read_VIDOP_DS_2(cmbKODOP, DS_KODOP, "0", "30.09.2012")
        If RetValFromFunc = 0 Then
            cmbKODOP.SelectedIndex = -1
        End If
        ' The tuning button stays off in every mode, since nothing in this file enables it.
        btnTuningKODOP.Enabled = False
        '
        cmbVALK.Items.Clear()
        cmbNameVALK.Items.Clear()
        ' The currency code and currency name combos are filled together, and on a 0 result both
        ' are cleared of selection, so the two lists start out unselected in step.
        RetValFromFunc = VK.VALWRead_For_2(cmbVALK, cmbNameVALK)
        If RetValFromFunc = 0 Then
            cmbVALK.SelectedIndex = -1
            cmbNameVALK.SelectedIndex = -1
        End If

        '
        cmbBanks.Items.Clear()
        ' DS_Banks holds the rows behind cmbBanks; later code turns a BANK_ID into
        ' cmbBanks.SelectedIndex by the row's position in this dataset.
        RetValFromFunc = VK.Read_Banks_DS(cmbBanks, DS_Banks)
        If RetValFromFunc = 0 Then
            cmbBanks.SelectedIndex = -1
        End If
        '
        FillTabPodpisi()
        '
        cmbBanks.Enabled = False
        ' Bank and account controls start out locked, and only PrepareForAddSpr unlocks them, so
        ' they can be chosen only while a new справка is created.
        cmbNumSchet.Enabled = False
        btnAddSchet.Enabled = False
        btnFindSchet.Enabled = False
        '
        LblD_UnLoad.Visible = False
        ' The unload date controls are hidden here and shown only by PrepareForEditPVRF.
        tbD_UnLoad.Visible = False
        BtnClrD_UnLoad.Visible = False
        '
        If Priz_ADD_Spr = True And Priz_ADD_Opr = True Then
            '
            PrepareForAddSpr()
            '
        End If
        '
        If Priz_ADD_Spr = False And Priz_ADD_Opr = True Then
            '
            PrepareForAddPVRF()
            '
        End If
        '
        If Priz_ADD_Spr = False And Priz_ADD_Opr = False Then
            '
            PrepareForEditPVRF()
            '
        End If
        '
        If gUserRole = "AUDIT" Then

            ' This runs after the mode setup, so the AUDIT role loses the add and clear buttons
            ' whatever mode was prepared. With Priz_ADD_Spr True and Priz_ADD_Opr False, none of
            ' the three Prepare methods runs and the form keeps the defaults set above.
            btnAdd.Enabled = False
            BtnClrD_UnLoad.Enabled = False
        End If
    End Sub
    '
    Private Sub PrepareForAddSpr()
        '
        Me.Text = "Добавление Справки о поступлении валюты РФ"
        btnAdd.Text = "Добавить"
        '
        cmbBanks.Enabled = True
        ' New справка mode is the only one that unlocks the bank and account choice and the number
        ' field.
        cmbNumSchet.Enabled = True
        btnAddSchet.Enabled = True
        btnFindSchet.Enabled = True
        '
        TabPagePodpisi.Enabled = True
        tbNumberSpravki.Enabled = True
        '
        If Common.FormatDateForEqual(Format(Date.Now, "dd.MM.yyyy")) < Common.FormatDateForEqual("01.10.2012") Then
            ' The presentation date is prefilled with today only while today is before the cutoff
            ' compared above; otherwise the user enters it.
            tbD_PRED.Text = Format(Date.Now, "dd.MM.yyyy")
        End If
        '
        Try
            Dim NextFreeNo As Integer
            ' NextFreeNSPR_RUB proposes the next справка number; a result of zero or less, or an
            ' exception, leaves the field empty for manual entry.
            NextFreeNo = NextFreeNSPR_RUB()
            If NextFreeNo > 0 Then
                tbNumberSpravki.Text = NextFreeNo.ToString.Trim
            Else
                tbNumberSpravki.Text = ""
            End If
        Catch ex As Exception
            tbNumberSpravki.Text = ""
        End Try
        '
        tbNPP.Text = "1"
        '
        If Parent_Form.ToUpper = "FrmOplata".ToUpper Then
            '
            Call FillFromOplata()
            '
        End If
        '
        If Parent_Form.Trim.Length = 0 Then
            '
            ' Значение ФК выбранного ПС
            '
            If FrmMain.FCmbPS.Text.Trim.Length > 0 Then
                Dim idx As Integer, cur_BANK_ID As Integer
                ' The bank is preselected from the PS chosen in the main window: the BANK_ID
                ' obtained for that PS ID is searched in DS_Banks, and the matching row index
                ' becomes the combo index. The loop has no Exit For, so the last matching row
                ' wins, and no match leaves the selection as it was.
                cur_BANK_ID = VK.DefBANK_ID_For_PS(VELVATIX.REFRESH.GetCurPS_ID_From_Cmb)
                For idx = 0 To DS_Banks.Tables(0).Rows.Count - 1
                    If CType(DS_Banks.Tables(0).Rows(idx).Item("BANK_ID"), Integer) = _
                        cur_BANK_ID Then
                        cmbBanks.SelectedIndex = idx
                    End If
                Next
            End If
            '
            ' Значение ПС для Справки
            '
            If FrmMain.FCmbPS.Text.Trim.Length > 0 Then
                Dim idx As Integer, cur_PS_ID As Integer
                ' The PS combo is matched the same way by row position in DS_RUB_PS; both blocks
                ' run only when the form has no owner and the main window's PS box has text.
                cur_PS_ID = VELVATIX.REFRESH.GetCurPS_ID_From_Cmb
                For idx = 0 To DS_RUB_PS.Tables(0).Rows.Count - 1
                    If CType(DS_RUB_PS.Tables(0).Rows(idx).Item("PS_ID"), Integer) = _
                        cur_PS_ID Then
                        cmbPS.SelectedIndex = idx
                    End If
                Next
            End If
            '
        End If
        '
        tbNumberSpravki.Focus()
        '
    End Sub
    '
    Private Sub PrepareForAddPVRF()
        '
        If Parent_Form.ToUpper <> "FrmOplata".ToUpper Then
            '
            If FrmSPR_RUB.FCombobox.SelectedIndex <= 0 Then
                '
                MsgBox("Выберите справку, в которую вы хотите добавить поступление валюты РФ", _
                        MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Добавление поступления валюты РФ")
                ' When the form is not opened from a payment, a справка must be chosen in
                ' FrmSPR_RUB.FCombobox. Index 0 there is not a справка, so 0 or -1 closes the
                ' form. Later code reads FrmSPR_RUB.DS_RUB row SelectedIndex - 1; for example,
                ' combo index 3 reads row 2.
                Me.Close()
                Exit Sub
            End If
            '
        End If
        '
        Me.Text = "Добавление поступления валюты РФ"
        btnAdd.Text = "Добавить"
        '
        TabPagePodpisi.Enabled = False
        ' The справка's header fields and signers tab are locked, so that in this mode only the
        ' operation's own fields are entered.
        tbNumberSpravki.Enabled = False
        tbD_PRED.Enabled = False
        tbD_PRED_BANK.Enabled = False
        '
        cmbNumSchet.Enabled = False
        '
        If Parent_Form.ToUpper = "FrmOplata".ToUpper Then
            '
            Call FillFromOplata()
            '
            If tbSUMK.Text.Trim.Length = 0 Then
                ' An empty SUMK means the payment had no currency sum or was not found, in which
                ' case FillFromOplata has already closed the form, so the rest of the setup is
                ' skipped.
                Exit Sub
            End If
            '
            tbNumberSpravki.Visible = False
            ' From a payment, the справка is picked from a combo instead of typed. The list is
            ' limited to справки of the bank taken from the payment, so without a bank there is
            ' nothing to list.
            cmbNumberSpravki.Visible = True
            If cmbBanks.SelectedIndex < 0 Then
                Common.MsgError("Не найдено ни одной Справки о поступлении валюты РФ в Банке, указанном в платеже.", Me.Text)
                Exit Sub
            End If
            Call VK.SPR_RUB_TO_COMBOBOX(cmbNumberSpravki, DS_SPR, CType(DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex).Item("BANK_ID"), Integer))
            ' DS_SPR holds the rows behind cmbNumberSpravki; an empty result means no справка
            ' exists for that bank.
            If DS_SPR.Tables(0).Rows.Count = 0 Then
                Common.MsgError("Не найдено ни одной Справки о поступлении валюты РФ в Банке, указанном в платеже.", Me.Text)
                Exit Sub
            End If
            '
            If cmbNumSchet.Text.Trim.Length = 0 Then
                MsgBox("Отсутствует счёт в платеже.", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly)

            End If
            Dim tmpSchet As String

            ' The payment's account is kept before the справка is selected, so it can be compared
            ' with the account shown afterwards and any difference reported.
            tmpSchet = cmbNumSchet.Text.Trim
            ' If FrmSPR_RUB is in state 0 or 1 and has a справка selected, that справка's SPR_ID
            ' is searched by exact text in cmbNumberSpravki. If it is not listed, or in any other
            ' case, the first справка is taken. For example, FCombobox index 2 takes the SPR_ID
            ' from DS_RUB row 1.
            If FrmSPR_RUB.intStateFrm = 0 Or FrmSPR_RUB.intStateFrm = 1 Then
                If FrmSPR_RUB.FCombobox.SelectedIndex > 0 Then
                    cmbNumberSpravki.SelectedIndex = _
                        cmbNumberSpravki.FindStringExact(FrmSPR_RUB.DS_RUB.Tables(0).Rows( _
                            FrmSPR_RUB.FCombobox.SelectedIndex - 1).Item("SPR_ID").ToString.Trim)
                    If cmbNumberSpravki.SelectedIndex = -1 Then
                        cmbNumberSpravki.SelectedIndex = 0
                    End If
                Else
                    cmbNumberSpravki.SelectedIndex = 0
                End If
            Else
                cmbNumberSpravki.SelectedIndex = 0
            End If
            If cmbNumSchet.Text.Trim <> tmpSchet.Trim Then
                MsgBox("Счёт № " & tmpSchet.Trim & " в платеже, отличен от счёта № " & cmbNumSchet.Text.Trim & " в Справке о поступлении валюты РФ.", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly)
            End If

            '
            Try
                Dim NextFreeNPP As Integer
                ' The next operation number is requested for the справка whose SPR_ID sits in the
                ' DS_SPR row at the combo's index; an exception leaves the number blank.
                NextFreeNPP = NextFreeNPP_RUB(Convert.ToInt32(DS_SPR.Tables(0).Rows(cmbNumberSpravki.SelectedIndex).Item("SPR_ID")))
                tbNPP.Text = NextFreeNPP.ToString
            Catch ex As Exception
                tbNPP.Text = ""
            End Try
            '
            cmbNumberSpravki.Focus()
            '
        End If
        '
        If Parent_Form.Trim.Length = 0 Then
            '
            ' В блоке "Раздел 1 Справки о поступлении валюты РФ" отображаем Номер Справки
            '
            tbNumberSpravki.Visible = True
            ' Opened without an owner, every value comes from the FrmSPR_RUB.DS_RUB row at
            ' FCombobox.SelectedIndex - 1, which the check at the top keeps at row 0 or above.
            cmbNumberSpravki.Visible = False
            tbNumberSpravki.Text = _
                CStr(FrmSPR_RUB.DS_RUB.Tables(0).Rows(FrmSPR_RUB.FCombobox.SelectedIndex - 1).Item("SPR_ID"))
            '
            tbD_PRED.Text = Format(FrmSPR_RUB.DS_RUB.Tables(0).Rows(FrmSPR_RUB.FCombobox.SelectedIndex - 1).Item("D_PRED"), "dd.MM.yyyy")
            ' A null bank submission date shows as an empty box; dates are shown as dd.MM.yyyy.
            If IsDBNull(FrmSPR_RUB.DS_RUB.Tables(0).Rows(FrmSPR_RUB.FCombobox.SelectedIndex - 1).Item("D_PRED_BANK")) Then
                tbD_PRED_BANK.Text = ""
            Else
                tbD_PRED_BANK.Text = Format(FrmSPR_RUB.DS_RUB.Tables(0).Rows(FrmSPR_RUB.FCombobox.SelectedIndex - 1).Item("D_PRED_BANK"), "dd.MM.yyyy")
            End If
            ' Any non-null FLAG_READY_TO_BANK value counts as set. SetFlagReadyToBank is called
            ' after the checkbox is set, so it acts on the new state.
            If IsDBNull(FrmSPR_RUB.DS_RUB.Tables(0).Rows(FrmSPR_RUB.FCombobox.SelectedIndex - 1).Item("FLAG_READY_TO_BANK")) Then
                ChbFlagReadyToBank.Checked = False
            Else
                ChbFlagReadyToBank.Checked = True
            End If
            Call SetFlagReadyToBank()
            '
            ' В блоке "Реквизиты отдельной операции" отображаем Следующий Номер Операции
            '
            Try
                Dim NextFreeNPP As Integer
                NextFreeNPP = NextFreeNPP_RUB(Convert.ToInt32(FrmSPR_RUB.DS_RUB.Tables(0).Rows(FrmSPR_RUB.FCombobox.SelectedIndex - 1).Item("SPR_ID")))
                tbNPP.Text = NextFreeNPP.ToString
            Catch ex As Exception
                tbNPP.Text = ""
            End Try
            '
            Dim N_BANK_ID As Integer
            ' Bank, account and signers are each matched by ID against their own dataset
            ' (DS_Banks, DS_RUB_SCHET, DS_UpolnomBID, DS_UpolnomRID). A null ID clears the combo,
            ' and an ID that is not present leaves it unchanged.
            If IsDBNull(FrmSPR_RUB.DS_RUB.Tables(0).Rows(FrmSPR_RUB.FCombobox.SelectedIndex - 1).Item("BANK_ID")) Then
                cmbBanks.SelectedIndex = -1
            Else
                For N_BANK_ID = 0 To DS_Banks.Tables(0).Rows.Count - 1
                    If CType(DS_Banks.Tables(0).Rows(N_BANK_ID).Item("BANK_ID"), Integer) = _
                        CType(FrmSPR_RUB.DS_RUB.Tables(0).Rows(FrmSPR_RUB.FCombobox.SelectedIndex - 1).Item("BANK_ID"), Integer) Then
                        cmbBanks.SelectedIndex = N_BANK_ID
                    End If
                Next
            End If
            '
            Dim N_SCHET_ID As Integer
            If IsDBNull(FrmSPR_RUB.DS_RUB.Tables(0).Rows(FrmSPR_RUB.FCombobox.SelectedIndex - 1).Item("SCHET_ID")) Then
                cmbNumSchet.SelectedIndex = -1
            Else
                For N_SCHET_ID = 0 To DS_RUB_SCHET.Tables(0).Rows.Count - 1
                    If CType(DS_RUB_SCHET.Tables(0).Rows(N_SCHET_ID).Item("SCHET_ID"), Integer) = _
                        CType(FrmSPR_RUB.DS_RUB.Tables(0).Rows(FrmSPR_RUB.FCombobox.SelectedIndex - 1).Item("SCHET_ID"), Integer) Then
                        cmbNumSchet.SelectedIndex = N_SCHET_ID
                    End If
                Next
            End If
            '
            ' Значение ФК выбранного ПС
            '
            If FrmMain.FCmbPS.Text.Trim.Length > 0 Then
                Dim idx As Integer, cur_PS_ID As Integer
                ' The PS combo follows the PS selected in the main window, not a value from the
                ' справка's row.
                cur_PS_ID = VELVATIX.REFRESH.GetCurPS_ID_From_Cmb
                For idx = 0 To DS_RUB_PS.Tables(0).Rows.Count - 1
                    If CType(DS_RUB_PS.Tables(0).Rows(idx).Item("PS_ID"), Integer) = _
                        cur_PS_ID Then
                        cmbPS.SelectedIndex = idx
                    End If
                Next
            End If
            '
            Dim N_UPOLNOMB_ID As Integer
            If IsDBNull(FrmSPR_RUB.DS_RUB.Tables(0).Rows(FrmSPR_RUB.FCombobox.SelectedIndex - 1).Item("UPOLNOMB_ID")) Then
                cmbFIOUpolnomB.SelectedIndex = -1
            Else
                For N_UPOLNOMB_ID = 0 To DS_UpolnomBID.Tables(0).Rows.Count - 1
                    If CType(FrmSPR_RUB.DS_RUB.Tables(0).Rows(FrmSPR_RUB.FCombobox.SelectedIndex - 1).Item("UPOLNOMB_ID"), Integer) = _
                        CType(DS_UpolnomBID.Tables(0).Rows(N_UPOLNOMB_ID).Item("UPOLNOMB_ID"), Integer) Then
                        cmbFIOUpolnomB.SelectedIndex = N_UPOLNOMB_ID
                    End If
                Next
            End If
            '
            Dim N_UPOLNOMR_ID1 As Integer
            ' UPOLNOMR_ID1 and UPOLNOMR_ID2 are both searched in DS_UpolnomRID, so cmbFIOUpolnomR1
            ' and cmbFIOUpolnomR2 are both expected to list that table's rows in its order.
            If IsDBNull(FrmSPR_RUB.DS_RUB.Tables(0).Rows(FrmSPR_RUB.FCombobox.SelectedIndex - 1).Item("UPOLNOMR_ID1")) Then
                cmbFIOUpolnomR1.SelectedIndex = -1
            Else
                For N_UPOLNOMR_ID1 = 0 To DS_UpolnomRID.Tables(0).Rows.Count - 1
                    If CType(FrmSPR_RUB.DS_RUB.Tables(0).Rows(FrmSPR_RUB.FCombobox.SelectedIndex - 1).Item("UPOLNOMR_ID1"), Integer) = _
                        CType(DS_UpolnomRID.Tables(0).Rows(N_UPOLNOMR_ID1).Item("UPOLNOMR_ID"), Integer) Then
                        cmbFIOUpolnomR1.SelectedIndex = N_UPOLNOMR_ID1
                    End If
                Next
            End If
            '
            Dim N_UPOLNOMR_ID2 As Integer
            If IsDBNull(FrmSPR_RUB.DS_RUB.Tables(0).Rows(FrmSPR_RUB.FCombobox.SelectedIndex - 1).Item("UPOLNOMR_ID2")) Then
                cmbFIOUpolnomR2.SelectedIndex = -1
            Else
                For N_UPOLNOMR_ID2 = 0 To DS_UpolnomRID.Tables(0).Rows.Count - 1
                    If CType(FrmSPR_RUB.DS_RUB.Tables(0).Rows(FrmSPR_RUB.FCombobox.SelectedIndex - 1).Item("UPOLNOMR_ID2"), Integer) = _
                        CType(DS_UpolnomRID.Tables(0).Rows(N_UPOLNOMR_ID2).Item("UPOLNOMR_ID"), Integer) Then
                        cmbFIOUpolnomR2.SelectedIndex = N_UPOLNOMR_ID2
                    End If
                Next
            End If
            '
            tbNPP.Focus()
            '
        End If
        '
    End Sub
    '
    Private Sub PrepareForEditPVRF()
        '
        Me.Text = "Коррекция поступления валюты РФ"
        ' Edit mode labels the button for saving, shows the unload date controls hidden in Load,
        ' and locks the справка number and account; FillFields then loads the operation being
        ' edited.
        btnAdd.Text = "Записать"
        '
        LblD_UnLoad.Visible = True
        tbD_UnLoad.Visible = True
        BtnClrD_UnLoad.Visible = True
        '
        tbNumberSpravki.Enabled = False
        cmbNumSchet.Enabled = False
        '
        TabPagePodpisi.Enabled = True
        '
        Call FillFields()
        '
    End Sub
    '
    Private Sub FillFromOplata()
        '
        Dim DS_Oplata As New DataSet
        Dim DA_Oplata As SqlDataAdapter
        '
        Try
            '
            DA_Oplata = New SqlDataAdapter("EXECUTE U_OPLATA_SELECT_BY_ID " & _
            " @RESIDENT_ID = @RESIDENT_ID, @OPL_ID      = @OPL_ID", gConString)
            ' Both values are passed as parameters rather than built into the EXECUTE text; the
            ' payment is the one current in the payments list, limited to the saved participant.
            DA_Oplata.SelectCommand.Parameters.AddWithValue("@RESIDENT_ID", RESIDENT_ID_Saved)
            DA_Oplata.SelectCommand.Parameters.AddWithValue("@OPL_ID", VELVATIX.REFRESH.GetCurOPL_ID())
            '
            DA_Oplata.Fill(DS_Oplata)
            '
            If DS_Oplata.Tables(0).Rows.Count <= 0 Then
                '
                Common.MsgError("Платёж не найден. Обновите список Платежей.", Me.Text)
                ' An empty result closes the form, and tbSUMK stays empty, which makes
                ' PrepareForAddPVRF stop after this call.
                Me.Close()
                Exit Sub
                '
            End If
            '
            Dim idx As Integer
            ' Only row 0 of the result is used; bank and account are turned into combo indexes by
            ' row position in DS_Banks and DS_RUB_SCHET.
            If IsDBNull(DS_Oplata.Tables(0).Rows(0).Item("BANK_ID")) Then
                cmbBanks.SelectedIndex = -1
            Else
                For idx = 0 To DS_Banks.Tables(0).Rows.Count - 1
                    If CType(DS_Banks.Tables(0).Rows(idx).Item("BANK_ID"), Integer) = _
                        CType(DS_Oplata.Tables(0).Rows(0).Item("BANK_ID"), Integer) Then
                        cmbBanks.SelectedIndex = idx
                    End If
                Next
            End If
            '
            If IsDBNull(DS_Oplata.Tables(0).Rows(0).Item("SCHET_ID")) Then
                cmbNumSchet.SelectedIndex = -1
            Else
                For idx = 0 To DS_RUB_SCHET.Tables(0).Rows.Count - 1
                    If CType(DS_RUB_SCHET.Tables(0).Rows(idx).Item("SCHET_ID"), Integer) = _
                        CType(DS_Oplata.Tables(0).Rows(0).Item("SCHET_ID"), Integer) Then
                        cmbNumSchet.SelectedIndex = idx
                    End If
                Next
            End If
            '
            If Priz_ADD_Spr = True And Priz_ADD_Opr = True Then
                '
                If IsDBNull(DS_Oplata.Tables(0).Rows(0).Item("SCHET_ID")) Then
                    ' In new справка mode the account is matched again so that a payment account
                    ' missing from the participant's rouble accounts can be reported; in
                    ' add-operation mode no such warning is shown here.
                    cmbNumSchet.SelectedIndex = -1
                Else
                    For idx = 0 To DS_RUB_SCHET.Tables(0).Rows.Count - 1
                        If CType(DS_RUB_SCHET.Tables(0).Rows(idx).Item("SCHET_ID"), Integer) = _
                            CType(DS_Oplata.Tables(0).Rows(0).Item("SCHET_ID"), Integer) Then
                            cmbNumSchet.SelectedIndex = idx
                        End If
                    Next
                    If cmbNumSchet.SelectedIndex = -1 Then
                        MsgBox("Счёт № " & DS_Oplata.Tables(0).Rows(0).Item("N_SCHET").ToString.Trim & " отсутствует в списке рублёвых счетов Участника ВЭД.", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly)
                    End If
                End If
                '
            End If
            '
            If IsDBNull(DS_Oplata.Tables(0).Rows(0).Item("D_REFER")) Then
                tbD_ZACH.Text = ""
            Else
                ' The payment's D_REFER fills the crediting date field.
                tbD_ZACH.Text = Format(DS_Oplata.Tables(0).Rows(0).Item("D_REFER"), "dd.MM.yyyy")
            End If
            '
            If IsDBNull(DS_Oplata.Tables(0).Rows(0).Item("KODOP")) Then
                cmbKODOP.SelectedIndex = -1
            Else
                ' The operation code, and the currency below, are found by exact item text.
                ' FindStringExact returns -1 when the text is absent, so the combo ends up with no
                ' selection.
                cmbKODOP.SelectedIndex = _
                    cmbKODOP.FindStringExact(DS_Oplata.Tables(0).Rows(0).Item("KODOP").ToString.Trim)
            End If
            '
            If IsDBNull(DS_Oplata.Tables(0).Rows(0).Item("SUMP")) Then
                tbSUM_RUB.Text = ""
            Else
                ' SUMP is copied into the rouble sum as its plain string form, with no number
                ' formatting applied.
                tbSUM_RUB.Text = DS_Oplata.Tables(0).Rows(0).Item("SUMP").ToString.Trim
            End If
            '
            If IsDBNull(DS_Oplata.Tables(0).Rows(0).Item("N_PS")) Then
                cmbPS.SelectedIndex = -1
            Else
                For idx = 0 To DS_RUB_PS.Tables(0).Rows.Count - 1
                    If CType(DS_Oplata.Tables(0).Rows(0).Item("PS_ID"), Integer) = _
                        CType(DS_RUB_PS.Tables(0).Rows(idx).Item("PS_ID"), Integer) Then
                        cmbPS.SelectedIndex = idx
                    End If
                Next
            End If
            '
            If IsDBNull(DS_Oplata.Tables(0).Rows(0).Item("VALK")) Then
                cmbVALK.SelectedIndex = -1
            Else
                cmbVALK.SelectedIndex = _
                    cmbVALK.FindStringExact(DS_Oplata.Tables(0).Rows(0).Item("VALK").ToString.Trim)
            End If
            '
            If IsDBNull(DS_Oplata.Tables(0).Rows(0).Item("SUMK")) Then
                tbSUMK.Text = ""
            Else
                ' SUMK, KKURS and PRIM are copied as text and emptied on null; the SUMK value is
                ' what PrepareForAddPVRF checks after this method returns.
                tbSUMK.Text = DS_Oplata.Tables(0).Rows(0).Item("SUMK").ToString.Trim
            End If
            '
            If IsDBNull(DS_Oplata.Tables(0).Rows(0).Item("KKURS")) Then
                tbKKURS.Text = ""
            Else
                tbKKURS.Text = DS_Oplata.Tables(0).Rows(0).Item("KKURS").ToString.Trim
            End If
            '
            If IsDBNull(DS_Oplata.Tables(0).Rows(0).Item("PRIM")) Then
                tbPrim.Text = ""
            Else
                tbPrim.Text = DS_Oplata.Tables(0).Rows(0).Item("PRIM").ToString.Trim
            End If
            '
        Catch ex As Exception
            ' Any failure in the query or the field mapping is shown with the full exception text,
            ' and the form stays open with whatever was filled before the error.
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_OPLATA_SELECT_BY_ID: " & Chr(13) & Chr(10) & _
                ex.ToString, Me.Text)
        Finally
            gConString.Close()
        End Try
        '
    End Sub
    '
End Class
End Namespace
