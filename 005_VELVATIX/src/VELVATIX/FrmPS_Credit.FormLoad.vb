' Prepares the credit-contract passport form on load, in either add or edit mode depending on
' Priz_ADD. It stores the designer controls in fields and fills the lookup combo boxes. In add
' mode it clears the saved IDs and disables the parts that need a saved contract. In edit mode it
' fills the combos tied to the saved contract, loads its data through FillFields and snapshots the
' key values. The Finally block applies the read-only rule for the AUDIT role.
Option Strict Off
Option Explicit On

Namespace VELVATIX
Partial Public Class FrmPS_Credit
	Inherits System.Windows.Forms.Form

	Private Sub FrmPS_Credit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		TabPS_Credit.SelectedTab = TabResidentRekvizit ' Mono shows no page when the selected one goes: the first real page is selected before
		TabPageNull.Dispose()

		' Without a selected participant the form closes itself inside Load, and
		' nothing after this line runs.
		If VELVATIX.REFRESH.GetCurRESIDENT_ID <= 0 Then
			Common.MsgError("Не выбран Участник ВЭД.", Me.Text)
			Me.Close()
			Exit Sub
		End If

		' Every Exit Sub inside this Try still runs the Finally block, so the AUDIT lock applies
		' even when a lookup load fails. The early exit above sits outside the Try and skips it.
		Try
		' Control references are stored before any lookup load, so they are set even if a later
		' load exits early.
		FGridZadol = gridZADOL
		FBtnAddZadol = btnAddZadol
		FBtnEditZadol = btnEditZadol
		FBtnDelZadol = btnDelZadol

		N_KONTR = tbN_KONTR
		D_KONTR = tbD_KONTR
		KVALK = cmbKVALK
		SUMK = tbSUMK
		D_END = tbD_END
		N_PS = tbN_PS
		RegN1 = tbRegN1
		RegN2 = tbRegN2
		KodContract = tbKodContract
		Rezerv = tbRezerv
		R3_G7 = tbR3_G7
		F2_R3_G8 = tbF2_R3_G8
		F2_R3_G9 = chkF2_R3_G9
		F2_R3_G10 = cmbF2_R3_G10
		D_PS_MOD = tbD_PS_MOD
		N_PS_MOD = tbN_PS_MOD
		D_PS = tbD_PS
		D_CLOSE = tbD_CLOSE

		' Date is written as two-digit day, two-digit month and four-digit year, separated by
		' dots.
		tbD_PS.Text = Format(Date.Now, "dd.MM.yyyy")

		cmbKodContract.Items.Clear()
		' Each required lookup returns 0 on success. Any other value exits the rest of setup,
		' leaving later combos empty and skipping the mode-specific branch.
		Dim res As Integer = Vid_KontrRead(cmbKodContract, 2) 'вид 2 - кредитный договор
		If res <> 0 Then Exit Sub

		' In add mode this default is replaced by the FindString match below.
		cmbKodContract.SelectedIndex = 0

		' Загружаем справочник банков - не связанный DataSet
		cmbBanks.Items.Clear()
		' Bank and service-type lookups are optional: a failure does not stop loading, and the
		' selection is cleared only on success.
		res = Read_Banks_DS(cmbBanks, DS_Banks)
		If res = 0 Then
			cmbBanks.SelectedIndex = -1
		End If

		cmbKVALK.Items.Clear()
		res = VALWRead(cmbKVALK)
		If res <> 0 Then Exit Sub

		cmbKVALK.SelectedIndex = -1

		Me.FillTabIn_PartnerRekvizit(cmbListInPartner)
		Me.FillTabPodpisi()

		cmbVID_USLUG.Items.Clear()
		res = Read_VID_USLUG_DS(cmbVID_USLUG, DS_VID_USLUG)
		If res = 0 Then
			cmbVID_USLUG.SelectedIndex() = -1
		End If

		cmbF2_R3_G10.Items.Clear()
		res = POGASHENRead(cmbF2_R3_G10, "2")
		If res <> 0 Then Exit Sub

		cmbF2_R3_G10.SelectedIndex = -1

		cmbF2_R61_G2.Items.Clear()
		res = LIBORRead(cmbF2_R61_G2, "")
		If res <> 0 Then Exit Sub

		cmbF2_R61_G2.SelectedIndex = -1

		If Priz_ADD Then
			' FindString returns -1 when no item starts with strType_PS, which leaves no contract
			' type selected.
			cmbKodContract.SelectedIndex = cmbKodContract.FindString(strType_PS)
			FillTabResidentRekvizit()

			Me.Text = "Добавление Паспорта сделки (кредитный договор) по форме 117-И"
			btnSave.Text = "Добавить"

			'выставляем DOG_ID_Saved и т.п.
			DOG_ID_Saved = 0
			DOG_NPP_Saved = 0
			cmbListInPartner.SelectedIndex = -1

			btnTransh.Enabled = False
			TabRazreshenia.Enabled = False
			TabGrafPayment.Enabled = False
			TabGRAF_VOZVRAT.Enabled = False
			TabZAIM.Enabled = False
			PnlZadol.Enabled = False
			LblZadol.Enabled = False
			cmbF2_R62_G1.Enabled = False

			LblD_UnLoad.Visible = False
			tbD_UnLoad.Visible = False
			BtnClrD_UnLoad.Visible = False

			btnAddDOG_NPP.Enabled = False
			btnEditDogovor.Enabled = False
			TabPS_Credit.SelectedTab = TabResidentRekvizit
			cmbBanks.Focus()
		Else
			Me.Text = "Коррекция Паспорта сделки (кредитный договор) по форме 117-И"
			btnSave.Text = "Записать"

			cmbKODS.Items.Clear()
			tbNAMES.Text = ""
			res = KODSRead(cmbKODS)
			If res = 0 Then
				cmbKODS.SelectedIndex = -1
			End If

			cmbVALK4.Items.Clear()
			cmbNameVALK4.Items.Clear()
			' The same read fills four pairs of code and name combos from the saved contract. The
			' first entry is selected only when the read succeeds.
			res = DogovorVALKRead(RESIDENT_ID_Saved, ID_Saved, 0, cmbVALK4, cmbNameVALK4)
			If res = 0 Then
				cmbVALK4.SelectedIndex = 0
			End If

			cmbVALK68.Items.Clear()
			cmbNameVALK68.Items.Clear()
			res = DogovorVALKRead(RESIDENT_ID_Saved, ID_Saved, 0, cmbVALK68, cmbNameVALK68)
			If res = 0 Then
				cmbVALK68.SelectedIndex = 0
			End If

			cmbVALK64.Items.Clear()
			cmbNameVALK64.Items.Clear()
			res = DogovorVALKRead(RESIDENT_ID_Saved, ID_Saved, 0, cmbVALK64, cmbNameVALK64)
			If res = 0 Then
				cmbVALK64.SelectedIndex = 0
			End If

			CmbVALK63.Items.Clear()
			cmbNameVALK63.Items.Clear()
			res = DogovorVALKRead(RESIDENT_ID_Saved, ID_Saved, 0, CmbVALK63, cmbNameVALK63)
			If res = 0 Then
				CmbVALK63.SelectedIndex = 0
			End If

			cmbF2_R62_G1.Enabled = True
			cmbF2_R62_G1.Items.Clear()
			' This result is not checked, so a failed read does not stop the edit setup.
			res = DogovorVALKReadForCmb(RESIDENT_ID_Saved, ID_Saved, 0, cmbF2_R62_G1)

			cmbInPartner.Items.Clear()
			cmbInPartner_ID.Items.Clear()
			Me.FillTabIn_PartnerRekvizit(cmbInPartner)
			cmbInPartner.SelectedIndex() = -1

			' Loads the saved passport and its related tables. It must run before the snapshot
			' below so the snapshot holds loaded values, not defaults.
			FillFields()

			'запоминаем даные формы для проверки - были ли они изменены
			strN_KONTR = tbN_KONTR.Text.Trim
			strD_KONTR = tbD_KONTR.Text.Trim
			strKVALK = cmbKVALK.Text.Trim
			strSUMK = tbSUMK.Text.Trim
			strD_END = tbD_END.Text.Trim
			strR3_G7 = tbR3_G7.Text.Trim
			strF2_R3_G8 = tbF2_R3_G8.Text.Trim
			vrchkF2_R3_G9 = chkF2_R3_G9.Checked
			strF2_R3_G10 = cmbF2_R3_G10.Text.Trim

			LblD_UnLoad.Visible = True
			tbD_UnLoad.Visible = True
			BtnClrD_UnLoad.Visible = True

			TabPS_Credit.SelectedTab = TabResidentRekvizit
			cmbKodContract.Focus()
		End If

		Finally
		' AUDIT users may view but not change data: every save, add, edit and delete button on the
		' form is disabled.
		If gUserRole = "AUDIT" Then
			btnSave.Enabled = False
			btnAdd.Enabled = False
			btnAdd63.Enabled = False
			btnAdd64.Enabled = False
			btnAdd68.Enabled = False
			btnEdit.Enabled = False
			btnEdit63.Enabled = False
			btnEdit64.Enabled = False
			btnEdit68.Enabled = False
			btnDel.Enabled = False
			btnDel63.Enabled = False
			btnDel64.Enabled = False
			btnDel68.Enabled = False
			BtnClrD_UnLoad.Enabled = False

			btnAddZadol.Enabled = False
			btnEditZadol.Enabled = False
			btnDelZadol.Enabled = False

		End If
		End Try

	End Sub

	''' <summary>
	''' Reads the passport and contract first, then the related lists, each loaded with argument 0.
	''' </summary>
	Private Sub FillFields()
		Read_PS()
		Read_DOGOVOR()
		Load_Razresh(0)
		Read_UpolnomB()
		Read_UpolnomR()
		Load_GRAF_PLAT(0)
		Load_GRAF_VOZVR(0)
		Load_ZAIM(0)
		Load_ZADOL(0)
	End Sub

End Class
End Namespace
