' Prepares the credit-agreement deal-passport form when it loads, in add or edit mode as chosen by
' Priz_ADD. Load first needs a current resident. It then fills the lookup combo boxes through VK
' reader calls. In add mode it resets the saved ids and disables related controls. In edit mode it
' fills the record's currency lists and calls FillFields to read the stored data. The Finally
' block then locks the editing buttons for the AUDIT role.
Namespace VELVATIX
Partial Public Class FrmPS_Credit_138I
    Inherits System.Windows.Forms.Form

    Private Sub FrmPS_Credit_138I_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        TabPS_Credit.SelectedTab = TabResidentRekvizit ' Mono shows no page when the selected one goes: the first real page is selected before
        TabPageNull.Dispose()

        FGridOPLATA = gridOPLATA
        tsGridOPLATA = Nothing

        FGridSPR_CONFIRM = gridSPR_CONFIRM
        tsGridSPR_CONFIRM = Nothing

        ' Nothing else can load without a chosen resident. Close and Exit Sub together
        ' keep the rest of Load from running on a closed form.
        If VELVATIX.REFRESH.GetCurRESIDENT_ID() <= 0 Then
            Common.MsgError("Не выбран Участник ВЭД.", Me.Text)
            Me.Close()
            Exit Sub
        End If

        Try
        FGridZadol = gridZADOL
        FBtnAddZadol = btnAddZadol
        FBtnEditZadol = btnEditZadol
        FBtnDelZadol = btnDelZadol

        KodContract = Me.tbKodContract

        D_PS = Me.tbD_PS
        D_CLOSE = Me.tbD_CLOSE

        ' The passport date defaults to today, written as a two-digit day and month followed by a
        ' four-digit year.
        Me.tbD_PS.Text = Format(Date.Now, "dd.MM.yyyy")

        ' The VK readers return an Integer that is compared with False, which converts to 0, so
        ' zero means success and any other value means failure. A failed read of contract types,
        ' currencies, repayment codes or LIBOR ends Load. A failed read of banks or service types
        ' only skips clearing the selection.
        Dim err_ As Integer

        Me.cmbKodContract.Items.Clear()
        err_ = VK.Vid_KontrRead(Me.cmbKodContract, 2)
        If err_ <> False Then Exit Sub
        Me.cmbKodContract.SelectedIndex = 0

        Me.cmbBanks.Items.Clear()
        err_ = VK.Read_Banks_DS(Me.cmbBanks, DS_Banks)
        If err_ = False Then
            Me.cmbBanks.SelectedIndex = -1
        End If

        Me.cmbKVALK.Items.Clear()
        err_ = VK.VALWRead(Me.cmbKVALK)
        If err_ <> False Then Exit Sub
        Me.cmbKVALK.SelectedIndex = -1

        FillTabIn_PartnerRekvizit(Me.cmbListInPartner)

        FillTabPodpisi()

        Me.cmbVID_USLUG.Items.Clear()
        err_ = VK.Read_VID_USLUG_DS(Me.cmbVID_USLUG, DS_VID_USLUG)
        If err_ = False Then
            Me.cmbVID_USLUG.SelectedIndex = -1
        End If

        Me.cmbF2_R3_G10.Items.Clear()
        err_ = VK.POGASHENRead(Me.cmbF2_R3_G10, "2")
        If err_ <> False Then Exit Sub
        Me.cmbF2_R3_G10.SelectedIndex = -1

        Me.cmbF2_R61_G2.Items.Clear()
        err_ = VK.LIBORRead(Me.cmbF2_R61_G2, "")
        If err_ <> False Then Exit Sub
        Me.cmbF2_R61_G2.SelectedIndex = -1

        ' Add mode zeroes DOG_ID_Saved and DOG_NPP_Saved and disables the controls for related
        ' data. FindString returns -1 when strType_PS matches no item, which leaves the contract
        ' type unselected.
        If Priz_ADD = True Then
            Me.cmbKodContract.SelectedIndex = Me.cmbKodContract.FindString(strType_PS)
            FillTabResidentRekvizit(True)
            Me.Text = "Добавление Паспорта сделки (кредитный договор) по форме 138-И"
            Me.btnSave.Text = "Добавить"
            DOG_ID_Saved = 0
            DOG_NPP_Saved = 0
            Me.cmbListInPartner.SelectedIndex = -1

            Me.btnTransh.Enabled = False
            gbPS_PEREVOD.Enabled = False
            TabPS_MOD.Enabled = False
            gbGRAF_VOZVR.Enabled = False
            lblGRAF_VOZVR.Enabled = False

            TabZAIM.Enabled = False

            PnlZadol.Enabled = False
            LblZadol.Enabled = False

            TabOPLATA.Enabled = False
            TabSPR_CONFIRM.Enabled = False

            Me.cmbF2_R62_G1.Enabled = False

            LblD_UnLoad.Visible = False
            tbD_UnLoad.Visible = False
            BtnClrD_UnLoad.Visible = False

            btnAddDOG_NPP.Enabled = False
            btnEditDogovor.Enabled = False

            TabPS_Credit.SelectedTab = TabResidentRekvizit
            Me.cmbBanks.Focus()
        Else

            Me.Text = "Коррекция Паспорта сделки (кредитный договор) по форме 138-И"

            Me.btnSave.Text = "Записать"

            Me.cmbVALK68.Items.Clear()
            Me.cmbNameVALK68.Items.Clear()
            ' The 68 and 64 currency lists are read with the same arguments, so both start with
            ' the same items. Each list gets its first item selected only when its own read
            ' succeeds.
            err_ = VK.DogovorVALKRead(RESIDENT_ID_Saved, ID_Saved, 0, Me.cmbVALK68, Me.cmbNameVALK68)
            If err_ = False Then
                Me.cmbVALK68.SelectedIndex = 0
            End If

            Me.cmbVALK64.Items.Clear()
            Me.cmbNameVALK64.Items.Clear()
            err_ = VK.DogovorVALKRead(RESIDENT_ID_Saved, ID_Saved, 0, Me.cmbVALK64, Me.cmbNameVALK64)
            If err_ = False Then
                Me.cmbVALK64.SelectedIndex = 0
            End If

            Me.cmbF2_R62_G1.Enabled = True
            Me.cmbF2_R62_G1.Items.Clear()
            ' Unlike the two lists above, this combo gets no item preselected.
            err_ = VK.DogovorVALKReadForCmb(RESIDENT_ID_Saved, ID_Saved, 0, Me.cmbF2_R62_G1)

            Me.cmbInPartner.Items.Clear()
            Me.cmbInPartner_ID.Items.Clear()
            FillTabIn_PartnerRekvizit(Me.cmbInPartner)
            Me.cmbInPartner.SelectedIndex = -1

            FillFields()

            ' The unload-date controls are shown only in edit mode; add mode hides them.
            Me.LblD_UnLoad.Visible = True
            Me.tbD_UnLoad.Visible = True
            Me.BtnClrD_UnLoad.Visible = True

            TabPS_Credit.SelectedTab = TabResidentRekvizit
            Me.cmbKodContract.Focus()
        End If

        Finally
        ' Finally runs even after an Exit Sub inside Try, so an AUDIT user gets these buttons
        ' disabled even when a lookup read stopped Load part way. The early close at the top of
        ' Load is outside Try and skips this block.
        If [GLOBAL].gUserRole = "AUDIT" Then
            Me.btnSave.Enabled = False
            Me.btnAdd.Enabled = False
            Me.btnAdd64.Enabled = False
            Me.btnAdd68.Enabled = False
            Me.btnEdit.Enabled = False
            Me.btnEdit64.Enabled = False
            Me.btnEdit68.Enabled = False
            Me.btnDel.Enabled = False
            Me.btnDel64.Enabled = False
            Me.btnDel68.Enabled = False
            Me.BtnClrD_UnLoad.Enabled = False

            Me.btnAddZadol.Enabled = False
            Me.btnEditZadol.Enabled = False
            Me.btnDelZadol.Enabled = False

        End If
        End Try

    End Sub

    Private Sub FillFields()

        ' These reads run before the conversion branch below. That branch then replaces the mod
        ' number, the dates and the bank name that the reads filled.
        Read_PS()
        Read_DOGOVOR()
        Load_PS_PEREVOD(0)
        Load_PS_MOD(0)
        Load_ZADOL(0)
        Load_GRAF_VOZVR(0)
        Load_ZAIM(0)

        Read_UpolnomB()
        Read_UpolnomR()

        If PRIZ_PEREOF_FROM_117_TO_138 = True Then   'Приведение Паспорт сделки 117-И к форме 138-И
            Me.Text = "Приведение Паспорта сделки (кредитный договор) к форме по 138-И"
            Me.btnSave.Text = "Привести"
            ' The button is set to a fixed size so the longer conversion caption fits.
            btnSave.Size = New System.Drawing.Size(101, 23)
            Me.TxtWarning.Visible = True

            Me.tbN_PS_MOD.Text = N_PS_MOD
            Me.tbD_PS_MOD.Text = D_PS_MOD
            Me.tbD_PRED_PEREOF.Text = D_PRED_PEREOF

            ' The bank name is looked up in DS_Banks by the combo's index, which assumes cmbBanks
            ' holds one item per row of table 0, in the same order. The check skips the lookup
            ' when no bank is selected, because -1 would fail as a row index.
            If Me.cmbBanks.SelectedIndex >= 0 Then
                Me.tbNAMEB_OFORM.Text = DS_Banks.Tables(0).Rows(Me.cmbBanks.SelectedIndex).Item("NAMEB_F").ToString
            End If
        End If

    End Sub

End Class
End Namespace
