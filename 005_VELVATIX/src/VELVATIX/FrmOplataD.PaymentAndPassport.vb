' Fills the payment form from one stored payment row and keeps the controls that depend on the
' chosen passport (cmbPS) in step. FillFromOPLATA maps each column of the U_OPLATA_SELECT_BY_ID
' result onto a control, and turns stored IDs into combo positions by finding the matching row in
' the preloaded DS_Banks, DS_PS, DS_SCHET, DS_IN_PARTNER and DS_IN_PART_BANKS sets. Selecting a
' passport, whether done by FillFromOPLATA or by the user, raises cmbPS_SelectedIndexChanged. That
' handler refills operation codes, the currency lists and the contract tab from the passport row,
' so values loaded later in FillFromOPLATA overwrite what it set. The TextChanged and Validated
' handlers clear the contract tab when the passport text is blank and call PS_Validation once the
' user leaves the box.
Imports VELVATIX.CLASS_BANK
Namespace VELVATIX
Partial Public Class FrmOplataD
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads the payment for RESIDENT_ID_Saved and REFRESH.GetCurOPL_ID and fills the form from the
    ''' first returned row only. If no row comes back, the form is closed.
    ''' </summary>
    Private Sub FillFromOPLATA()
        ' One loop index is shared by every ID-to-combo lookup below.
        Dim CmbIdx As Integer
        Dim DS As New DataSet
        Try
            ' The IDs are passed as SQL parameters, not concatenated into the statement text.
            Dim Sqlstmt = "EXECUTE U_OPLATA_SELECT_BY_ID" _
                        & "  @RESIDENT_ID = @RESIDENT_ID" _
                        & ", @OPL_ID      = @OPL_ID"
            Dim daOPLATA As New SqlClient.SqlDataAdapter(Sqlstmt, gConString)
            daOPLATA.SelectCommand.Parameters.AddWithValue("@RESIDENT_ID", RESIDENT_ID_Saved)
            daOPLATA.SelectCommand.Parameters.AddWithValue("@OPL_ID", VELVATIX.REFRESH.GetCurOPL_ID)
            daOPLATA.Fill(DS)
            ' When no row is returned, the form closes. Exit Sub is inside the Try block, so the
            ' Finally block still closes the connection.
            If DS.Tables(0).Rows.Count <= 0 Then
                Common.MsgError("Платёж не найден. Обновите список Платежей.", Me.Text)
                Me.Close() : Exit Sub
            End If
            'ПРИЗ
            If Not IsDBNull(DS.Tables(0).Rows(0).Item("PRIZ_138")) Then
                ' A stored "0" selects 117I and any other non-null value selects 138I. A null
                ' leaves both radio buttons as they were. The date check further down can override
                ' this choice.
                If DS.Tables(0).Rows(0).Item("PRIZ_138").ToString = "0" Then RadioBtn_117I.Checked = True Else RadioBtn_138I.Checked = True
            End If
            'BANK
            If IsDBNull(DS.Tables(0).Rows(0).Item("BANK_ID")) Then
                cmbBanks.SelectedIndex = -1
            Else
                ' The row index of DS_Banks is used directly as the combo index, which assumes the
                ' combo items follow the table rows one to one. The loop does not stop at the
                ' first hit, so with duplicate IDs the last match wins. With no match, the
                ' previous selection is left unchanged.
                For CmbIdx = 0 To DS_Banks.Tables(0).Rows.Count - 1
                    If CInt(DS_Banks.Tables(0).Rows(CmbIdx).Item("BANK_ID")) = CInt(DS.Tables(0).Rows(0).Item("BANK_ID")) Then
                        cmbBanks.SelectedIndex = CmbIdx
                    End If
                Next
            End If
            'K
            If IsDBNull(DS.Tables(0).Rows(0).Item("KOR")) Then
                chkKOR.Checked = False
            Else
                chkKOR.Checked = True
            End If
            'KODOP
            If IsDBNull(DS.Tables(0).Rows(0).Item("KODOP")) Then
                cmbKODOP.SelectedIndex = -1
            Else
                ' The code is applied by setting Text, not by searching the items.
                cmbKODOP.Text = DS.Tables(0).Rows(0).Item("KODOP").ToString
            End If
            'PARTNER_PS
            If IsDBNull(DS.Tables(0).Rows(0).Item("PS_ID")) Then
                cmbPS.SelectedIndex = -1
                'AS_DOG_LK2LK
                'When DOG_ID Then OK
                If Not IsDBNull(DS.Tables(0).Rows(0).Item("DOG_ID")) And Not IsDBNull(DS.Tables(0).Rows(0).Item("DOG_NPP")) Then
                    Read_DOGOVOR(DS.Tables(0).Rows(0).Item("DOG_ID"), DS.Tables(0).Rows(0).Item("DOG_NPP"), False)
                End If
            Else
                ' Setting SelectedIndex here raises cmbPS_SelectedIndexChanged. That handler
                ' rebuilds cmbVALK, fills tbN_PS_OLD from the passport and reads the passport's
                ' contract. The later VALK and N_PS_OLD steps then replace those values with the
                ' payment's own.
                For CmbIdx = 0 To DS_PS.Tables(0).Rows.Count - 1
                    If CInt(DS.Tables(0).Rows(0).Item("PS_ID")) = CInt(DS_PS.Tables(0).Rows(CmbIdx).Item("PS_ID")) Then
                        cmbPS.SelectedIndex = CmbIdx
                    End If
                Next
            End If
            'SCHET
            If IsDBNull(DS.Tables(0).Rows(0).Item("SCHET_ID")) Then
                cmbNumSchet.SelectedIndex = -1
            Else
                For CmbIdx = 0 To DS_SCHET.Tables(0).Rows.Count - 1
                    If CInt(DS_SCHET.Tables(0).Rows(CmbIdx).Item("SCHET_ID")) = CInt(DS.Tables(0).Rows(0).Item("SCHET_ID")) Then
                        cmbNumSchet.SelectedIndex = CmbIdx
                    End If
                Next
            End If
            'ПРИЗ_ВЫВОЗА
            If IsDBNull(DS.Tables(0).Rows(0).Item("PRIZ_OUT")) Then
                ChkPRIZ_OUT.Checked = False
            Else
                ChkPRIZ_OUT.Checked = True
            End If
            'KODS_IN_BANK
            If IsDBNull(DS.Tables(0).Rows(0).Item("KODS_IN_BANK")) Then
                cmbKODS_IN_BANK.SelectedIndex = -1
            Else
                cmbKODS_IN_BANK.Text = Trim(DS.Tables(0).Rows(0).Item("KODS_IN_BANK"))
                cmbKODS_IN_BANK.Enabled = True
            End If
            'PRIZ_SDELKA
            If IsDBNull(DS.Tables(0).Rows(0).Item("DIRECTION")) Then
                cmbDIRECTION.SelectedIndex = -1
            Else
                ' FindString matches by case-insensitive prefix and returns -1 when nothing
                ' matches, which clears the selection. For example, a stored "1" selects the first
                ' item whose text begins with "1".
                cmbDIRECTION.SelectedIndex = cmbDIRECTION.FindString(Trim(DS.Tables(0).Rows(0).Item("DIRECTION")))
            End If
            If IsDBNull(DS.Tables(0).Rows(0).Item("TYPE")) Then
                cmbTYPE.SelectedIndex = -1
            Else
                cmbTYPE.SelectedIndex = cmbTYPE.FindString(DS.Tables(0).Rows(0).Item("TYPE").ToString().Trim())
            End If
            If IsDBNull(DS.Tables(0).Rows(0).Item("TYPE_99010")) Then
                cmbTYPE_99010.SelectedIndex = -1
            Else
                cmbTYPE_99010.SelectedIndex = cmbTYPE_99010.FindString(DS.Tables(0).Rows(0).Item("TYPE_99010").ToString().Trim())
            End If
            'S_SUMM
            If IsDBNull(DS.Tables(0).Rows(0).Item("VALP")) Then
                cmbVALP.SelectedIndex = -1
            Else
                cmbVALP.Text = Trim(DS.Tables(0).Rows(0).Item("VALP"))
            End If
            If IsDBNull(DS.Tables(0).Rows(0).Item("SUMP")) Then
                tbSUMP.Text = ""
            Else
                tbSUMP.Text = Trim(DS.Tables(0).Rows(0).Item("SUMP"))
            End If
            If IsDBNull(DS.Tables(0).Rows(0).Item("VALK")) Then
                cmbVALK.SelectedIndex = -1
                cmbVALK.SelectedIndex = -1
            Else
                ' By this point the passport handler may already have refilled cmbVALK for the
                ' passport. The exact search runs on that list, and the code is then also written
                ' to Text so an editable box still shows it when no item matched.
                cmbVALK.SelectedIndex = cmbVALK.FindStringExact(Trim(DS.Tables(0).Rows(0).Item("VALK")))
                cmbVALK.Text = Trim(DS.Tables(0).Rows(0).Item("VALK"))
            End If
            If IsDBNull(DS.Tables(0).Rows(0).Item("SUMK")) Then
                tbSUMK.Text = ""
            Else
                tbSUMK.Text = Trim(DS.Tables(0).Rows(0).Item("SUMK"))
            End If
            If IsDBNull(DS.Tables(0).Rows(0).Item("KKURS")) Then
                tbKKURS.Text = ""
            Else
                tbKKURS.Text = Trim(DS.Tables(0).Rows(0).Item("KKURS"))
            End If
            If IsDBNull(DS.Tables(0).Rows(0).Item("D_REFER")) Then
                tbD_REFER.Text = ""
            Else
                ' Dates are shown as dd.MM.yyyy, the form the comparison below parses.
                tbD_REFER.Text = Format(CDate(DS.Tables(0).Rows(0).Item("D_REFER")), "dd.MM.yyyy")
            End If
            'Only 138
            If Common.FormatDateForEqual(tbD_REFER.Text.Trim()) >= Common.FormatDateForEqual("01.10.2012") Then
                RadioBtn_138I.Checked = True : RadioBtn_117I.Checked = False : RadioBtn_117I.Enabled = False
            End If
            If IsDBNull(DS.Tables(0).Rows(0).Item("N_REFER")) Then
                tbN_REFER.Text = ""
            Else
                tbN_REFER.Text = Trim(DS.Tables(0).Rows(0).Item("N_REFER"))
            End If
            If IsDBNull(DS.Tables(0).Rows(0).Item("D_OZHID")) Then
                tbD_OZHID.Text = ""
            Else
                ' The expected date box is enabled only when the payment has one.
                tbD_OZHID.Text = Format(DS.Tables(0).Rows(0).Item("D_OZHID"), "dd.MM.yyyy")
                tbD_OZHID.Enabled = True
            End If
            If IsDBNull(DS.Tables(0).Rows(0).Item("KODS")) Then
                cmbCountry.SelectedIndex = -1
            Else
                cmbCountry.Text = Trim(DS.Tables(0).Rows(0).Item("KODS"))
            End If
            'INFO_PARTNER
            If IsDBNull(DS.Tables(0).Rows(0).Item("PARTNER_ID")) Then
                cmbListInPartner.SelectedIndex = -1
                cmbIN_PART_BANKS.SelectedIndex = -1
            Else
                For CmbIdx = 0 To DS_IN_PARTNER.Tables(0).Rows.Count - 1
                    If CInt(DS_IN_PARTNER.Tables(0).Rows(CmbIdx).Item("PARTNER_ID")) = CInt(DS.Tables(0).Rows(0).Item("PARTNER_ID")) Then
                        ' Combo items are offset by one from the table rows, so the item before
                        ' the data rows is skipped. For example, a partner found at row 0 is
                        ' selected as item 1.
                        cmbListInPartner.SelectedIndex = CmbIdx + 1
                    End If
                Next
                If Not IsDBNull(DS.Tables(0).Rows(0).Item("IN_PART_BANK_ID")) Then
                    ' The partner's bank is looked up only if a partner was actually selected,
                    ' using whatever DS_IN_PART_BANKS holds at that moment.
                    If cmbListInPartner.SelectedIndex >= 0 Then
                        For CmbIdx = 0 To DS_IN_PART_BANKS.Tables(0).Rows.Count - 1
                            If CInt(DS_IN_PART_BANKS.Tables(0).Rows(CmbIdx).Item("IN_PART_BANK_ID")) = CInt(DS.Tables(0).Rows(0).Item("IN_PART_BANK_ID")) Then
                                cmbIN_PART_BANKS.SelectedIndex = CmbIdx + 1
                            End If
                        Next
                    End If
                End If
            End If
            'VID_USLUG
            If IsDBNull(DS.Tables(0).Rows(0).Item("VID_USLUG")) Then
                cmbVID_USLUG.SelectedIndex = -1
            Else
                cmbVID_USLUG.SelectedIndex = cmbVID_USLUG.FindString(Trim(DS.Tables(0).Rows(0).Item("VID_USLUG")))
            End If
            'VID_DIRECTION
            If IsDBNull(DS.Tables(0).Rows(0).Item("VID_DIRECTION")) Then
                cmbVID_DIRECTION.SelectedIndex = -1
            Else
                cmbVID_DIRECTION.SelectedIndex = cmbVID_DIRECTION.FindString(Trim(DS.Tables(0).Rows(0).Item("VID_DIRECTION")))
            End If
            'VSK_S_SUMM 
            If IsDBNull(DS.Tables(0).Rows(0).Item("D_VAL")) Then
                tbD_VAL.Text = ""
            Else
                tbD_VAL.Text = Format(CDate(DS.Tables(0).Rows(0).Item("D_VAL")), "dd.MM.yyyy")
            End If
            'VSK_S_SUMM V  V
            If IsDBNull(DS.Tables(0).Rows(0).Item("KOD_VAL")) Then
                cmbKOD_VAL.SelectedIndex = -1
            Else
                cmbKOD_VAL.SelectedIndex = cmbKOD_VAL.FindStringExact(DS.Tables(0).Rows(0).Item("KOD_VAL").ToString().Trim())
            End If
            If IsDBNull(DS.Tables(0).Rows(0).Item("SUM_VAL")) Then
                tbSUM_VAL.Text = ""
            Else
                tbSUM_VAL.Text = Trim(DS.Tables(0).Rows(0).Item("SUM_VAL"))
            End If
            If IsDBNull(DS.Tables(0).Rows(0).Item("PRIM_USLUG")) Then
                tbPRIM_USL.Text = ""
            Else
                tbPRIM_USL.Text = Trim(DS.Tables(0).Rows(0).Item("PRIM_USLUG"))
            End If
            If IsDBNull(DS.Tables(0).Rows(0).Item("N_KONTR")) Then
                tbN_KONTR_OLD.Text = ""
            Else
                tbN_KONTR_OLD.Text = Trim(DS.Tables(0).Rows(0).Item("N_KONTR"))
            End If
            If IsDBNull(DS.Tables(0).Rows(0).Item("N_PS_OLD")) Then
                tbN_PS_OLD.Text = ""
            Else
                tbN_PS_OLD.Text = Trim(DS.Tables(0).Rows(0).Item("N_PS_OLD"))
            End If
            If IsDBNull(DS.Tables(0).Rows(0).Item("D_PLAT")) Then
                tbD_PLAT.Text = ""
            Else
                tbD_PLAT.Text = Format(CDate(DS.Tables(0).Rows(0).Item("D_PLAT")), "dd.MM.yyyy")
            End If
            If IsDBNull(DS.Tables(0).Rows(0).Item("N_PLAT")) Then
                tbN_PLAT.Text = ""
            Else
                tbN_PLAT.Text = Trim(DS.Tables(0).Rows(0).Item("N_PLAT"))
            End If
            If IsDBNull(DS.Tables(0).Rows(0).Item("PRIM")) Then
                tbPRIM.Text = ""
            Else
                tbPRIM.Text = Trim(DS.Tables(0).Rows(0).Item("PRIM"))
            End If
            If IsDBNull(DS.Tables(0).Rows(0).Item("PRIM_BANK")) Then
                tbPRIM_BANK.Text = ""
            Else
                tbPRIM_BANK.Text = DS.Tables(0).Rows(0).Item("PRIM_BANK").ToString.Trim
            End If
            If IsDBNull(DS.Tables(0).Rows(0).Item("KONTR_SROK")) Then
                cmbKONTR_SROK.Text = ""
            Else
                cmbKONTR_SROK.Text = Trim(DS.Tables(0).Rows(0).Item("KONTR_SROK"))
                ' The dependent date is recalculated only when a term was loaded.
                Recalc_D_KONTR_SROK()
            End If
        Catch exp As Exception
            ' Any failure is reported and the form stays open, with the controls filled up to the
            ' failing column.
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_OPLATA_SELECT_BY_ID: " & vbCrLf & exp.Message.ToString, Me.Text)
        Finally
            ' Runs on every exit path, including the early close when no row is found.
            gConString.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Reacts to any change of passport selection, whether from the user or from FillFromOPLATA. It
    ''' rebuilds everything that depends on the passport.
    ''' </summary>
    Private Sub cmbPS_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPS.SelectedIndexChanged
        ' A passport counts as chosen only when the text is exactly 22 characters. A partial entry
        ' such as 21 characters takes the clearing branch.
        If cmbPS.SelectedIndex >= 0 And cmbPS.Text.Length = 22 Then
            FillCmbKODOP()
            ' The type combo is open only for operation codes 35010 and 35020. Otherwise it is
            ' cleared and locked.
            If (cmbKODOP.Text.Trim = "35010" Or cmbKODOP.Text.Trim = "35020") And (cmbPS.Text.Trim.Length > 0 Or tbVID_KONTR.Text.Trim.Length > 0) Then
                cmbTYPE.Enabled = True
            Else
                cmbTYPE.SelectedIndex = -1 : cmbTYPE.Enabled = False
            End If
            ' And binds tighter than Or, so 99010 unlocks the extra type when the 22-character
            ' passport has "5" or "6" at character 20 (Mid is 1-based), or when the contract type
            ' starts with "5" or "6".
            If cmbKODOP.Enabled And cmbKODOP.Text.Trim = "99010" _
              And (cmbPS.Text.Length = 22 And (Mid(cmbPS.Text, 20, 1) = "5" Or Mid(cmbPS.Text, 20, 1) = "6") _
               Or tbVID_KONTR.Text.Trim.Length > 0 And (Mid(tbVID_KONTR.Text.Trim, 1, 1) = "5" Or Mid(tbVID_KONTR.Text.Trim, 1, 1) = "6")) Then
                cmbTYPE_99010.Enabled = True
            Else
                cmbTYPE_99010.SelectedIndex = -1 : cmbTYPE_99010.Enabled = False
            End If
            cmbVALK.Items.Clear()
            cmbNameVALK.Items.Clear()
            'CALL  DOG_VALK_SELECT (DOG_ID, PS_ID, KODOP)
            Dim RESULT = VK.DogovorVALKRead(RESIDENT_ID_Saved, DS_PS.Tables(0).Rows(cmbPS.SelectedIndex).Item("PS_ID"), 0, cmbVALK, cmbNameVALK)
            ' The passport's KVALK becomes the default currency. FillFromOPLATA may overwrite it
            ' afterwards.
            If IsDBNull(DS_PS.Tables(0).Rows(cmbPS.SelectedIndex).Item("KVALK")) Then
                cmbVALK.SelectedIndex = -1 : cmbVALK.Text = ""
            Else
                cmbVALK.Text = Trim(DS_PS.Tables(0).Rows(cmbPS.SelectedIndex).Item("KVALK"))
            End If
            ' Only under 117I, the bank-country fields open when export is ticked and the
            ' passport's character 20 is "5" or "6". In every other 117I case they are emptied and
            ' locked.
            If RadioBtn_117I.Checked Then
                If ChkPRIZ_OUT.Checked And (Mid(cmbPS.Text, 20, 1) = "5" Or Mid(cmbPS.Text, 20, 1) = "6") Then
                    cmbKODS_IN_BANK.Enabled = True : cmbNameCountry_IN_BANK.Enabled = True
                Else
                    cmbKODS_IN_BANK.SelectedIndex = -1 : cmbKODS_IN_BANK.Text = "" : cmbKODS_IN_BANK.Enabled = False
                    cmbNameCountry_IN_BANK.SelectedIndex = -1 : cmbNameCountry_IN_BANK.Enabled = False
                End If
            End If


            If IsDBNull(DS_PS.Tables(0).Rows(cmbPS.SelectedIndex).Item("N_PS_OLD")) Then
                tbN_PS_OLD.Text = ""
            Else
                tbN_PS_OLD.Text = DS_PS.Tables(0).Rows(cmbPS.SelectedIndex).Item("N_PS_OLD").ToString.Trim
            End If
            If IsDBNull(DS_PS.Tables(0).Rows(cmbPS.SelectedIndex).Item("F1_R62_SROK")) Then
                tbKONTR_SROK_PS.Text = ""
            Else
                tbKONTR_SROK_PS.Text = DS_PS.Tables(0).Rows(cmbPS.SelectedIndex).Item("F1_R62_SROK").ToString.Trim
            End If
            ' The contract is taken from the passport, and the manual contract search and clear
            ' buttons are locked while the link label is shown, so the contract stays tied to the
            ' passport.
            Read_DOGOVOR(DS_PS.Tables(0).Rows(cmbPS.SelectedIndex).Item("DOG_ID"), DS_PS.Tables(0).Rows(cmbPS.SelectedIndex).Item("DOG_NPP"), True)
            Me.btnFindDOGOVOR.Enabled = False : Me.BtnClrDogovor.Enabled = False
            Me.LblLinkPSorDOGInfo.Visible = True
        Else
            ' No passport, or an incomplete one, is selected. Passport-driven fields are reset and
            ' the full currency list is loaded.
            FillCmbKODOP()
            cmbTYPE.SelectedIndex = -1 : cmbTYPE.Enabled = False
            cmbTYPE_99010.SelectedIndex = -1 : cmbTYPE_99010.Enabled = False
            cmbVALK.Items.Clear()
            cmbNameVALK.Items.Clear()
            Dim RESULT = VK.VALWRead_For_2(cmbVALK, cmbNameVALK)
            ' In a single-line If, both statements after the colon depend on the condition. The
            ' Text resets on the next line always run.
            If RESULT = 0 Then cmbVALK.SelectedIndex = -1 : cmbNameVALK.SelectedIndex = -1
            cmbVALK.Text = "" : cmbNameVALK.Text = ""
            If RadioBtn_117I.Checked Then
                cmbKODS_IN_BANK.SelectedIndex = -1 : cmbKODS_IN_BANK.Text = "" : cmbKODS_IN_BANK.Enabled = False
                cmbNameCountry_IN_BANK.SelectedIndex = -1 : cmbNameCountry_IN_BANK.Enabled = False
            End If
            tbN_PS_OLD.Text = ""
            tbKONTR_SROK_PS.Text = ""
            CLEAR_TAB_DOGOVOR()
            ' The contract buttons come back only when the text is completely empty, not for a
            ' partial entry.
            If cmbPS.Text.Length = 0 Then
                Me.btnFindDOGOVOR.Enabled = True : Me.BtnClrDogovor.Enabled = True
                Me.LblLinkPSorDOGInfo.Visible = False
            End If
        End If
    End Sub

    Private Sub cmbPS_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPS.TextChanged
        ' Unlike the check above, this one trims, so whitespace-only text also clears the contract
        ' tab.
        If cmbPS.Text.Trim.Length = 0 Then CLEAR_TAB_DOGOVOR()
    End Sub

    Private Sub cmbPS_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPS.Validated
        ' Runs after focus leaves cmbPS and validation has passed.
        PS_Validation()
    End Sub

End Class
End Namespace
