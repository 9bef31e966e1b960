' Keeps the payment edit form's dependent controls in step with the deal passport and the
' operation code, and loads one saved payment into those controls. PS_Validation checks the typed
' passport against its list. When the passport is exactly 22 characters long, its 20th character
' decides whether the foreign-bank country and 99010-type controls are enabled, and it is passed
' on when the operation code list is refilled. cmbKODOP_SelectedIndexChanged applies the same
' enabling rules when the operation code changes. FillSchets_For_Bank rebuilds the account list
' with a leading blank item, so account rows sit one position below their combo index;
' cmbNumSchet_SelectedIndexChanged and FillFields both depend on that offset. FillFields reads one
' payment row and maps each column to a control by matching IDs against DS_Banks, DS_PS, DS_SCHET
' and the partner datasets, so those must already be loaded in the same order as their combos.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace LANMERIA
Partial Public Class FrmOplataD
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no parameters and reads only cmbPS, ChkPRIZ_OUT and cmbKODOP, so callers must put the
    ''' passport text and checkbox state in place before calling it.
    ''' </summary>
    Private Sub PS_Validation()
        Dim IND_SEL As Integer
        Dim RET_FIND_KODOP As Integer
#Region "Определение ИНДЕКСА и Кода валюты ПАСПОРТА СДЕЛКИ. Заполнение списка КодВалЮты."
        ' A blank passport refills both currency lists through VK.VALWRead_For_2; a zero return
        ' from that call blanks both currency texts.
        If cmbPS.Text.Trim.Length = 0 Then
            cmbVALK.Items.Clear()
            cmbNameVALK.Items.Clear()
            RET_FIND_KODOP = VK.VALWRead_For_2(cmbVALK, cmbNameVALK)
            If RET_FIND_KODOP = 0 Then
                cmbVALK.Text = ""
                cmbNameVALK.Text = ""
            End If
        Else
            ' FindStringExact returns -1 when the typed text matches no item, so a passport that
            ' is not in the list leaves no selection, shows the error and returns focus to the
            ' combo.
            cmbPS.SelectedIndex = cmbPS.FindStringExact(cmbPS.Text)
            If cmbPS.SelectedIndex < 0 Then
                Common.MsgError("Паспорт сделки не найден.", "Сообщение")
                cmbVALK.Text = ""
                cmbNameVALK.Text = ""
                cmbPS.Focus()
            End If
        End If
#End Region

        ' Taken after the exact-match lookup, so the branch below sees whether the typed text
        ' resolved to a real list item.
        IND_SEL = cmbPS.SelectedIndex

        ' Both a resolved selection and a length of exactly 22 are required. Mid(text, 20, 1) is
        ' 1-based and Substring(19, 1) is 0-based, so both read the 20th character. For example, a
        ' 22-character passport whose 20th character is "5", with ChkPRIZ_OUT checked, enables the
        ' foreign bank country fields.
        If IND_SEL >= 0 And cmbPS.Text.Length = 22 Then
            If ChkPRIZ_OUT.Checked And (Mid(cmbPS.Text, 20, 1) = "5" Or Mid(cmbPS.Text, 20, 1) = "6") Then
                cmbKODS_IN_BANK.Enabled = True
                cmbNameCountry_IN_BANK.Enabled = True
            Else
                ' Disabling also clears the selection and the text, so a country picked earlier
                ' does not stay in a disabled control.
                cmbKODS_IN_BANK.SelectedIndex = -1
                cmbKODS_IN_BANK.Text = ""
                cmbKODS_IN_BANK.Enabled = False
                cmbNameCountry_IN_BANK.SelectedIndex = -1
                cmbNameCountry_IN_BANK.Enabled = False
            End If

            ' Same rule as in cmbKODOP_SelectedIndexChanged, except that this one tests
            ' cmbKODOP.Enabled where the handler tests for a non-blank passport.
            If cmbKODOP.Enabled And cmbKODOP.Text.Trim = "99010" And (Mid(cmbPS.Text, 20, 1) = "5" Or Mid(cmbPS.Text, 20, 1) = "6") Then
                cmbTYPE_99010.Enabled = True
            Else
                cmbTYPE_99010.SelectedIndex = -1
                cmbTYPE_99010.Enabled = False
            End If

            ' Items and DS_KODOP are cleared together before the reload, so combo index N and row
            ' N of DS_KODOP.Tables(0) refer to the same operation; the tooltip lookup in
            ' cmbKODOP_SelectedIndexChanged uses that index directly as a row number.
            cmbKODOP.Items.Clear()
            DS_KODOP.Clear()
            RET_FIND_KODOP = VK.Read_VIDOP_DS_2(cmbKODOP, DS_KODOP, cmbPS.Text.Substring(19, 1))
            ' A zero return leaves no operation selected.
            If RET_FIND_KODOP = 0 Then
                cmbKODOP.SelectedIndex = -1
            End If

            btnTuningKODOP.Enabled = True
        Else
            ' Without a valid 22-character passport, every passport-dependent control is reset and
            ' disabled.
            cmbKODS_IN_BANK.SelectedIndex = -1
            cmbKODS_IN_BANK.Text = ""
            cmbKODS_IN_BANK.Enabled = False
            cmbNameCountry_IN_BANK.SelectedIndex = -1
            cmbNameCountry_IN_BANK.Enabled = False

            cmbVID_USLUG.SelectedIndex = -1

            cmbTYPE_99010.SelectedIndex = -1
            cmbTYPE_99010.Enabled = False

            ' "0" is passed in place of the passport's 20th character when no valid passport is
            ' selected.
            RET_FIND_KODOP = VK.Read_VIDOP_DS_2(cmbKODOP, DS_KODOP, "0")
            If RET_FIND_KODOP = 0 Then
                cmbKODOP.SelectedIndex = -1
            End If
            btnTuningKODOP.Enabled = False
        End If

        ' Only a blank passport resets the purchase type and contract number; for a non-blank
        ' passport, cmbTYPE is handled in cmbKODOP_SelectedIndexChanged.
        If cmbPS.Text.Trim.Length = 0 Then
            cmbTYPE.SelectedIndex = -1
            cmbTYPE.Enabled = False
            tbN_KONTR.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Index 0 is the blank item added by FillSchets_For_Bank, so combo index N reads row N-1 of
    ''' DS_SCHET. For example, selecting index 2 shows KODV from row 1. Selecting the blank item
    ''' with non-blank text leaves the previous currency in place.
    ''' </summary>
    Private Sub cmbNumSchet_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbNumSchet.SelectedIndexChanged
        If cmbNumSchet.Text.Trim.Length = 0 Then
            tbKodValwSchet.Text = ""
        Else
            If cmbNumSchet.SelectedIndex > 0 Then
                tbKodValwSchet.Text = DS_SCHET.Tables(0).Rows(cmbNumSchet.SelectedIndex - 1).Item("KODV")
            End If
        End If
    End Sub

    Private Sub cmbKODOP_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbKODOP.SelectedIndexChanged
        Dim IND_SEL As Integer

        ' The index comes from an exact text match, not from SelectedIndex, and is used unchanged
        ' as a DS_KODOP row, because this list has no leading blank item.
        IND_SEL = cmbKODOP.FindStringExact(cmbKODOP.Text.Trim)
        If IND_SEL >= 0 Then
            ToolTipKODOP.Active = False
            ToolTipKODOP.SetToolTip(cmbKODOP, DS_KODOP.Tables(0).Rows(IND_SEL).Item("NAMEOP"))
            ToolTipKODOP.Active = True
        End If
        '35010, 35020 -покупка
        If (cmbKODOP.Text.Trim = "35010" Or cmbKODOP.Text.Trim = "35020") And cmbPS.Text.Trim.Length > 0 Then
            cmbTYPE.Enabled = True
        Else
            cmbTYPE.SelectedIndex = -1
            cmbTYPE.Enabled = False
        End If

        ' 99010 subtype: the code must be 99010, a passport must be present and its 20th character
        ' must be "5" or "6". For example, a passport ending in "…5xx" with code 99010 enables the
        ' control.
        If cmbKODOP.Text.Trim = "99010" And cmbPS.Text.Trim.Length > 0 And (Mid(cmbPS.Text, 20, 1) = "5" Or Mid(cmbPS.Text, 20, 1) = "6") Then
            cmbTYPE_99010.Enabled = True
        Else
            cmbTYPE_99010.SelectedIndex = -1
            cmbTYPE_99010.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The bank ID is read from the DS_Banks row at cmbBanks.SelectedIndex, so cmbBanks items must
    ''' align with DS_Banks rows, and non-blank bank text must come with a real selection.
    ''' </summary>
    Private Sub FillSchets_For_Bank()
        Dim ret_sch As Integer

        ' The currency box is cleared first, so a bank change never leaves the previous account's
        ' currency visible.
        tbKodValwSchet.Text = ""

        cmbNumSchet.Items.Clear()
        ' This blank first item is the source of the +1 and -1 offsets used wherever cmbNumSchet
        ' is mapped to DS_SCHET rows.
        cmbNumSchet.Items.Add("")
        DS_SCHET.Clear()
        If cmbBanks.Text.Trim.Length > 0 Then
            ret_sch = VK.Read_Schet(cmbNumSchet, DS_SCHET, CType(DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex).Item("BANK_ID"), Integer))
            ' A zero return leaves no selection; otherwise the blank item is selected, so no
            ' account is preselected.
            If ret_sch = 0 Then
                cmbNumSchet.SelectedIndex = -1
            Else
                cmbNumSchet.SelectedIndex = 0
            End If

        End If
    End Sub

    ''' <summary>
    ''' Loads the payment identified by RESIDENT_ID_Saved and ID_Saved. Each column either resets
    ''' its control (when DBNull) or fills it. Reference combos are filled by ID lookup, so their
    ''' datasets must be populated before this runs. A missing row closes the form, and any
    ''' exception is reported as a message box.
    ''' </summary>
    Private Sub FillFields()
        Dim dsGetUr As New DataSet
        Dim adSelCommand As SqlDataAdapter
        Dim i As Integer
        Dim tbFormat As TextBox

        Try
            ' Both stored-procedure parameters are passed by name and bound through AddWithValue
            ' rather than spliced into the command text.
            adSelCommand = New SqlDataAdapter("EXECUTE U_OPLATA_SELECT_BY_ID  @RESIDENT_ID = @RESIDENT_ID, @OPL_ID      = @OPL_ID", gConString)
            adSelCommand.SelectCommand.Parameters.AddWithValue("@RESIDENT_ID", RESIDENT_ID_Saved)
            adSelCommand.SelectCommand.Parameters.AddWithValue("@OPL_ID", ID_Saved)
            adSelCommand.Fill(dsGetUr)

            ' Only the first returned row is used.
            If dsGetUr.Tables(0).Rows.Count > 0 Then
                If IsDBNull(dsGetUr.Tables(0).Rows(0).Item("BANK_ID")) Then
                    cmbBanks.SelectedIndex = -1
                Else
                    ' The loop has no early exit, so duplicate BANK_IDs select the last match, and
                    ' no match leaves the earlier selection unchanged.
                    For i = 0 To DS_Banks.Tables(0).Rows.Count - 1
                        If CType(DS_Banks.Tables(0).Rows(i).Item("BANK_ID"), Integer) = CType(dsGetUr.Tables(0).Rows(0).Item("BANK_ID"), Integer) Then
                            cmbBanks.SelectedIndex = i
                        End If
                    Next
                End If

                If IsDBNull(dsGetUr.Tables(0).Rows(0).Item("NPP")) Then
                    tbNPP.Text = ""
                Else
                    tbNPP.Text = dsGetUr.Tables(0).Rows(0).Item("NPP").ToString
                End If

                If IsDBNull(dsGetUr.Tables(0).Rows(0).Item("KODOP")) Then
                    cmbKODOP.SelectedIndex = -1
                Else
                    cmbKODOP.Text = dsGetUr.Tables(0).Rows(0).Item("KODOP").ToString
                End If

                If IsDBNull(dsGetUr.Tables(0).Rows(0).Item("PS_ID")) Then
                    cmbPS.SelectedIndex = -1
                Else
                    For i = 0 To DS_PS.Tables(0).Rows.Count - 1
                        If CType(dsGetUr.Tables(0).Rows(0).Item("PS_ID"), Integer) = CType(DS_PS.Tables(0).Rows(i).Item("PS_ID"), Integer) Then
                            cmbPS.SelectedIndex = i
                        End If
                    Next
                End If

                ' A trimmed value of "1" maps to the first direction item; any other non-null
                ' value maps to the second.
                If IsDBNull(dsGetUr.Tables(0).Rows(0).Item("DIRECTION")) Then
                    cmbDIRECTION.SelectedIndex = -1
                Else
                    If Trim(CType(dsGetUr.Tables(0).Rows(0).Item("DIRECTION"), String)) = "1" Then
                        cmbDIRECTION.SelectedIndex = 0
                    Else
                        cmbDIRECTION.SelectedIndex = 1
                    End If
                End If

                ' DS_SCHET must already hold the accounts of the bank selected above for these IDs
                ' to match.
                If IsDBNull(dsGetUr.Tables(0).Rows(0).Item("SCHET_ID")) Then
                    cmbNumSchet.SelectedIndex = -1
                Else
                    For i = 0 To DS_SCHET.Tables(0).Rows.Count - 1
                        If CType(DS_SCHET.Tables(0).Rows(i).Item("SCHET_ID"), Integer) = CType(dsGetUr.Tables(0).Rows(0).Item("SCHET_ID"), Integer) Then
                            ' +1 skips the blank first item that FillSchets_For_Bank adds.
                            cmbNumSchet.SelectedIndex = i + 1
                        End If
                    Next
                End If

                ' The stored KODV is written after the account is chosen, so it replaces whatever
                ' the account handler may have shown.
                If IsDBNull(dsGetUr.Tables(0).Rows(0).Item("KODV")) Then
                    tbKodValwSchet.Text = ""
                Else
                    tbKodValwSchet.Text = dsGetUr.Tables(0).Rows(0).Item("KODV").ToString
                End If

                If IsDBNull(dsGetUr.Tables(0).Rows(0).Item("TYPE")) Then
                    cmbTYPE.SelectedIndex = -1
                Else
                    ' FindString is a prefix match, so the first item whose text begins with the
                    ' stored value is selected; no match gives -1.
                    cmbTYPE.SelectedIndex = cmbTYPE.FindString(dsGetUr.Tables(0).Rows(0).Item("TYPE").ToString.Trim)
                End If

                If IsDBNull(dsGetUr.Tables(0).Rows(0).Item("TYPE_99010")) Then
                    cmbTYPE_99010.SelectedIndex = -1
                Else
                    cmbTYPE_99010.SelectedIndex = cmbTYPE_99010.FindString(dsGetUr.Tables(0).Rows(0).Item("TYPE_99010").ToString.Trim)
                End If

                If IsDBNull(dsGetUr.Tables(0).Rows(0).Item("VALP")) Then
                    cmbVALP.SelectedIndex = -1
                Else
                    cmbVALP.Text = Trim(dsGetUr.Tables(0).Rows(0).Item("VALP"))
                End If

                If IsDBNull(dsGetUr.Tables(0).Rows(0).Item("SUMP")) Then
                    tbSUMP.Text = ""
                Else
                    tbSUMP.Text = Trim(dsGetUr.Tables(0).Rows(0).Item("SUMP"))
                End If

                If IsDBNull(dsGetUr.Tables(0).Rows(0).Item("VALK")) Then
                    cmbVALK.SelectedIndex = -1
                    cmbVALK.SelectedIndex = -1
                Else
                    ' The stored value is set as both the index and the text, so it still shows
                    ' even if the exact lookup returns -1.
                    cmbVALK.SelectedIndex = cmbVALK.FindStringExact(Trim(dsGetUr.Tables(0).Rows(0).Item("VALK")))
                    cmbVALK.Text = Trim(dsGetUr.Tables(0).Rows(0).Item("VALK"))
                End If

                If IsDBNull(dsGetUr.Tables(0).Rows(0).Item("SUMK")) Then
                    tbSUMK.Text = ""
                Else
                    tbSUMK.Text = Trim(dsGetUr.Tables(0).Rows(0).Item("SUMK"))
                End If

                If IsDBNull(dsGetUr.Tables(0).Rows(0).Item("KKURS")) Then
                    tbKKURS.Text = ""
                Else
                    tbKKURS.Text = Trim(dsGetUr.Tables(0).Rows(0).Item("KKURS"))
                End If

                ' Only nullness is tested: any stored value, whatever it is, checks the box.
                If IsDBNull(dsGetUr.Tables(0).Rows(0).Item("PRIZ_OUT")) Then
                    ChkPRIZ_OUT.Checked = False
                Else
                    ChkPRIZ_OUT.Checked = True
                End If

                If IsDBNull(dsGetUr.Tables(0).Rows(0).Item("KODS_IN_BANK")) Then
                    cmbKODS_IN_BANK.SelectedIndex = -1
                Else
                    cmbKODS_IN_BANK.Text = Trim(dsGetUr.Tables(0).Rows(0).Item("KODS_IN_BANK"))
                End If
                If IsDBNull(dsGetUr.Tables(0).Rows(0).Item("D_REFER")) Then
                    tbD_REFER.Text = ""
                Else
                    ' Dates are shown as dd.MM.yyyy, the same format used for D_VAL and D_PLAT
                    ' below.
                    tbD_REFER.Text = Format(CType(dsGetUr.Tables(0).Rows(0).Item("D_REFER"), Date), "dd.MM.yyyy")
                End If

                If IsDBNull(dsGetUr.Tables(0).Rows(0).Item("N_REFER")) Then
                    tbN_REFER.Text = ""
                Else
                    tbN_REFER.Text = Trim(dsGetUr.Tables(0).Rows(0).Item("N_REFER"))
                End If

                If IsDBNull(dsGetUr.Tables(0).Rows(0).Item("KODS")) Then
                    cmbCountry.SelectedIndex = -1
                Else
                    cmbCountry.Text = Trim(dsGetUr.Tables(0).Rows(0).Item("KODS"))
                End If

                'Партнеры Нерезиденты по договорам РФ
                If IsDBNull(dsGetUr.Tables(0).Rows(0).Item("PARTNER_ID")) Then
                    cmbListInPartner.SelectedIndex = -1
                    cmbIN_PART_BANKS.SelectedIndex = -1
                Else
                    ' Partner rows are offset by one in the combo, like accounts, so a match
                    ' selects i + 1.
                    For i = 0 To DS_IN_PARTNER.Tables(0).Rows.Count - 1
                        If CType(DS_IN_PARTNER.Tables(0).Rows(i).Item("PARTNER_ID"), Integer) = CType(dsGetUr.Tables(0).Rows(0).Item("PARTNER_ID"), Integer) Then
                            cmbListInPartner.SelectedIndex = i + 1
                        End If
                    Next
                    If Not IsDBNull(dsGetUr.Tables(0).Rows(0).Item("IN_PART_BANK_ID")) Then
                        ' The partner's bank is looked up only if a partner ended up selected; its
                        ' combo uses the same +1 offset against DS_IN_PART_BANKS.
                        If cmbListInPartner.SelectedIndex >= 0 Then
                            For i = 0 To DS_IN_PART_BANKS.Tables(0).Rows.Count - 1
                                If CType(DS_IN_PART_BANKS.Tables(0).Rows(i).Item("IN_PART_BANK_ID"), Integer) = CType(dsGetUr.Tables(0).Rows(0).Item("IN_PART_BANK_ID"), Integer) Then
                                    cmbIN_PART_BANKS.SelectedIndex = i + 1
                                End If
                            Next
                        End If
                    End If
                End If

                If IsDBNull(dsGetUr.Tables(0).Rows(0).Item("VID_USLUG")) Then
                    cmbVID_USLUG.SelectedIndex = -1
                Else
                    cmbVID_USLUG.SelectedIndex = cmbVID_USLUG.FindString(Trim(dsGetUr.Tables(0).Rows(0).Item("VID_USLUG")))
                End If

                If IsDBNull(dsGetUr.Tables(0).Rows(0).Item("VID_DIRECTION")) Then
                    cmbVID_DIRECTION.SelectedIndex = -1
                Else
                    cmbVID_DIRECTION.SelectedIndex = cmbVID_DIRECTION.FindString(Trim(dsGetUr.Tables(0).Rows(0).Item("VID_DIRECTION")))
                End If

                If IsDBNull(dsGetUr.Tables(0).Rows(0).Item("D_VAL")) Then
                    tbD_VAL.Text = ""
                Else
                    tbD_VAL.Text = Format(CType(dsGetUr.Tables(0).Rows(0).Item("D_VAL"), Date), "dd.MM.yyyy")
                End If

                If IsDBNull(dsGetUr.Tables(0).Rows(0).Item("KOD_VAL")) Then
                    cmbKOD_VAL.SelectedIndex = -1
                Else
                    cmbKOD_VAL.SelectedIndex = cmbKOD_VAL.FindStringExact(dsGetUr.Tables(0).Rows(0).Item("KOD_VAL").ToString.Trim)
                End If

                If IsDBNull(dsGetUr.Tables(0).Rows(0).Item("SUM_VAL")) Then
                    tbSUM_VAL.Text = ""
                Else
                    tbSUM_VAL.Text = Trim(dsGetUr.Tables(0).Rows(0).Item("SUM_VAL"))
                End If

                If IsDBNull(dsGetUr.Tables(0).Rows(0).Item("PRIM_USLUG")) Then
                    tbPRIM_USL.Text = ""
                Else
                    tbPRIM_USL.Text = Trim(dsGetUr.Tables(0).Rows(0).Item("PRIM_USLUG"))
                End If

                If IsDBNull(dsGetUr.Tables(0).Rows(0).Item("N_PS_OLD")) Then
                    tbN_PS_OLD.Text = ""
                Else
                    tbN_PS_OLD.Text = Trim(dsGetUr.Tables(0).Rows(0).Item("N_PS_OLD"))
                End If

                If IsDBNull(dsGetUr.Tables(0).Rows(0).Item("N_KONTR")) Then
                    tbN_KONTR.Text = ""
                Else
                    tbN_KONTR.Text = Trim(dsGetUr.Tables(0).Rows(0).Item("N_KONTR"))
                End If

                If IsDBNull(dsGetUr.Tables(0).Rows(0).Item("D_PLAT")) Then
                    tbD_PLAT.Text = ""
                Else
                    tbD_PLAT.Text = Format(CType(dsGetUr.Tables(0).Rows(0).Item("D_PLAT"), Date), "dd.MM.yyyy")
                End If

                If IsDBNull(dsGetUr.Tables(0).Rows(0).Item("N_PLAT")) Then
                    tbN_PLAT.Text = ""
                Else
                    tbN_PLAT.Text = Trim(dsGetUr.Tables(0).Rows(0).Item("N_PLAT"))
                End If

                If IsDBNull(dsGetUr.Tables(0).Rows(0).Item("PRIM")) Then
                    tbPRIM.Text = ""
                Else
                    tbPRIM.Text = Trim(dsGetUr.Tables(0).Rows(0).Item("PRIM"))
                End If

                If IsDBNull(dsGetUr.Tables(0).Rows(0).Item("PRIM_BANK")) Then
                    tbPRIM_BANK.Text = ""
                Else
                    tbPRIM_BANK.Text = dsGetUr.Tables(0).Rows(0).Item("PRIM_BANK").ToString.Trim
                End If

                'Распределение платежа
                If Not IsDBNull(dsGetUr.Tables(0).Rows(0).Item("SUMK_RASP_ALL")) AndAlso CDbl(dsGetUr.Tables(0).Rows(0).Item("SUMK_RASP_ALL")) > 0 Then
                    GBoxRaspred.Visible = True
                    GBoxRaspred.Enabled = True
                    ' The distribution box copies the amount and currency already loaded above, so
                    ' it depends on SUMK and VALK being read first.
                    TxtRasp_SUMK.Text = tbSUMK.Text
                    TxtRasp_VALK.Text = cmbVALK.Text
                    TxtRasp_NameVALK.Text = cmbNameVALK.Text
                    TxtRasp_SUMK_Raspred_All.Text = Trim(dsGetUr.Tables(0).Rows(0).Item("SUMK_RASP_ALL"))
                    ' The text box is passed to Common.FormatInputSum through the local tbFormat
                    ' and then assigned back to the field; the same pattern repeats for each
                    ' distribution amount.
                    tbFormat = TxtRasp_SUMK_Raspred_All
                    Common.FormatInputSum(tbFormat)
                    TxtRasp_SUMK_Raspred_All = tbFormat

                    If IsDBNull(dsGetUr.Tables(0).Rows(0).Item("SUMK_RASP_VOZV")) Then
                        TxtRasp_SUMK_Raspred_Vozvrat.Text = ""
                    Else
                        TxtRasp_SUMK_Raspred_Vozvrat.Text = Trim(dsGetUr.Tables(0).Rows(0).Item("SUMK_RASP_VOZV"))
                        tbFormat = TxtRasp_SUMK_Raspred_Vozvrat
                        Common.FormatInputSum(tbFormat)
                        TxtRasp_SUMK_Raspred_Vozvrat = tbFormat

                        ' Called only when a return amount is stored; a DBNull value just blanks
                        ' the field.
                        SetDisFieldsForRaspredVozv()
                    End If

                    If IsDBNull(dsGetUr.Tables(0).Rows(0).Item("SUMK_RASP_PD")) Then
                        TxtRasp_SUMK_Raspred_PD.Text = ""
                    Else
                        TxtRasp_SUMK_Raspred_PD.Text = Trim(dsGetUr.Tables(0).Rows(0).Item("SUMK_RASP_PD"))
                        tbFormat = TxtRasp_SUMK_Raspred_PD
                        Common.FormatInputSum(tbFormat)
                        TxtRasp_SUMK_Raspred_PD = tbFormat

                        ' Called only when a PD amount is stored.
                        SetDisFieldsForRaspredPD()
                    End If

                    If IsDBNull(dsGetUr.Tables(0).Rows(0).Item("SUMK_OSTATOK")) Then
                        TxtRasp_SUMK_Ostatok.Text = ""
                    Else
                        TxtRasp_SUMK_Ostatok.Text = Trim(dsGetUr.Tables(0).Rows(0).Item("SUMK_OSTATOK"))
                        tbFormat = TxtRasp_SUMK_Ostatok
                        Common.FormatInputSum(tbFormat)
                        TxtRasp_SUMK_Ostatok = tbFormat
                    End If

                End If

                If IsDBNull(dsGetUr.Tables(0).Rows(0).Item("NPP_BANK")) Then
                    LblBankInfo.Text = ""
                Else
                    ' Shows the payment's sequence number in the bank, or clears the label when
                    ' none is stored.
                    LblBankInfo.Text = "В Банке: № п/п платежа " + dsGetUr.Tables(0).Rows(0).Item("NPP_BANK").ToString
                End If
            Else
                ' A missing row means the payment no longer matches the caller's list, so the form
                ' is closed and disposed; the Finally block still runs afterwards.
                Common.MsgError("Платёж не найден. Обновите список Платежей", Me.Text)
                Me.Close()
                Me.Dispose(True)
            End If
        Catch e As System.Exception
            ' Chr(13) + Chr(10) puts the exception text on its own line below the fixed message.
            Common.MsgError("Ошибка чтения информации из таблицы U_OPLATA." + Chr(13) + Chr(10) + e.Message.ToString, Me.Text)
        Finally
            ' Runs on every path, including the close-and-dispose branch and the error branch.
            gConString.Close()
        End Try
    End Sub

End Class
End Namespace
