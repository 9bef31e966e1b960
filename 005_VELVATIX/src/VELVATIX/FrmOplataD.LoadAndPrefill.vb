' Sets up the payment edit form when it opens and prefills it from the record that opened it. Load
' checks that a participant is chosen, fills the lookup combo boxes from VK readers and fixed
' lists, then either prepares a new payment or loads an existing one. For a new payment, the owner
' form's name picks the source: a currency-operation certificate, a rouble-receipt certificate,
' another payment, or, with no owner, the current PS and its default bank. The two certificate
' loaders each fetch one row through a stored procedure and map its columns onto controls. Where
' they look up an id in DS_Banks, DS_PS or DS_SCHET, the row index found is used directly as the
' combo's SelectedIndex, so each dataset's row order must match its combo's item order.
#Region "Imports"

Imports System
Imports System.Data
Imports System.Drawing
Imports System.Security.Cryptography
Imports System.Data.SqlClient

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared

#End Region

Namespace VELVATIX
Partial Public Class FrmOplataD
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Order matters here: every lookup combo is filled before any prefill runs, because the
    ''' prefills select items by index or by text within those lists.
    ''' </summary>
    Private Sub FrmOplataD_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        tabOPLATA_D.SelectedTab = tabOPLATA ' Mono shows no page when the selected one goes: the first real page is selected before
        TabPageNull.Dispose()
        ' Close does not end this handler, so Exit Sub is needed to skip the rest of the
        ' loading.
        If RESIDENT_ID_Saved <= 0 Then
            Common.MsgError("Не выбран Участник ВЭД.", Me.Text)
            Me.Close()
            Exit Sub
        End If
        ' The contract id and number start at zero on every opening of the form.
        DOG_ID_Saved = 0
        DOG_NPP_Saved = 0

        ' The AUDIT role can open and view the form, but its save button stays disabled.
        If gUserRole = "AUDIT" Then
            BtnAdd.Enabled = False
        End If

        GBoxRaspred.Visible = False
        GBoxRaspred.Enabled = False


        ' The owner's name is compared later, case-insensitively, to choose the prefill source; an
        ' empty name means no owner and leads to the default-PS path.
        If IsNothing(Me.Owner) = False Then
            Parent_Form = Me.Owner.Name
        Else
            Parent_Form = ""
        End If

        Dim i As Integer
        Dim z As Integer

#Region " Fill ComboBox Banks "

        cmbBanks.Items.Clear()
        ' When the reader returns 0, the bank combo is left with no selection; the same check
        ' follows each reader below.
        z = VK.Read_Banks_DS(cmbBanks, DS_Banks)
        If z = 0 Then
            cmbBanks.SelectedIndex = -1
        End If

#End Region

#Region " Fill ComboBox KODOP "

        FillCmbKODOP()

#End Region

#Region " Fill  ComboBox VALP и NameVALP "

        cmbVALP.Items.Clear()
        cmbNameVALP.Items.Clear()

        ' The same currency reader fills a code combo and a name combo together, so index i refers
        ' to the same currency in both.
        z = VK.VALWRead_For_2(cmbVALP, cmbNameVALP)
        If z = 0 Then
            cmbVALP.SelectedIndex = -1
            cmbNameVALP.SelectedIndex = -1
        End If

#End Region

#Region " Fill ComboBox VALK и NameVALK "

        cmbVALK.Items.Clear()
        cmbNameVALK.Items.Clear()

        ' The counter-currency pair is filled by the same reader, so it offers the same currency
        ' list as the payment-currency pair.
        z = VK.VALWRead_For_2(cmbVALK, cmbNameVALK)
        If z = 0 Then
            cmbVALK.SelectedIndex = -1
            cmbNameVALK.SelectedIndex = -1
        End If

#End Region

        FillTabIn_Partner()

#Region " Fill ComboBox Cmb Country and NameCountry "

        cmbCountry.Items.Clear()
        CmbNameCountry.Items.Clear()

        z = VK.CountryRead(CmbNameCountry, cmbCountry)
        If z = 0 Then
            cmbCountry.SelectedIndex = -1
            CmbNameCountry.SelectedIndex = -1
        End If

        ' Copies the country list into the in-bank country pair item by item, so index i names the
        ' same country in all four combos; this assumes the code and name lists have equal counts.
        For i = 0 To cmbCountry.Items.Count - 1
            cmbKODS_IN_BANK.Items.Add(cmbCountry.Items(i))
            cmbNameCountry_IN_BANK.Items.Add(CmbNameCountry.Items(i))

        Next i
#End Region

#Region " Fill Combobox cmbTYPE "

        ' Four fixed deal types are listed with none selected, and the user cannot change the
        ' choice.
        cmbTYPE.Items.Clear()
        cmbTYPE.Items.Add("1 - ЭКСПОРТ")
        cmbTYPE.Items.Add("2 - ИМПОРТ")
        cmbTYPE.Items.Add("3 - УСЛУГИ РЕЗИДЕНТА")
        cmbTYPE.Items.Add("4 - УСЛУГИ НЕРЕЗИДЕНТА")
        cmbTYPE.SelectedIndex = -1
        cmbTYPE.Enabled = False

#End Region

#Region " Fill Combobox cmbTYPE_99010 "

        ' Two fixed debt kinds are listed, left unselected and disabled, in the same way as the
        ' type combo.
        cmbTYPE_99010.Items.Clear()
        cmbTYPE_99010.Items.Add("1 - ОСНОВНОЙ ДОЛГ")
        cmbTYPE_99010.Items.Add("2 - ПРОЦЕНТНЫЕ ПЛАТЕЖИ")
        cmbTYPE_99010.SelectedIndex = -1
        cmbTYPE_99010.Enabled = False

#End Region

#Region " Fill ComboBox VID_USLUG "

        cmbVID_USLUG.Items.Clear()

        z = VK.Read_VID_USLUG_DS(cmbVID_USLUG, DS_VID_USLUG)
        If z = 0 Then
            cmbVID_USLUG.SelectedIndex = -1
        End If

#End Region

#Region " Fill ComboBox VID_DIRECTION "

        cmbVID_DIRECTION.Items.Clear()
        ' The blank item is added before the reader runs, so the direction list offers an empty
        ' choice ahead of the loaded ones.
        cmbVID_DIRECTION.Items.Add("")
        z = VK.Read_VID_DIRECTION(cmbVID_DIRECTION, DS_VID_DIRECTION)
        If z = 0 Then
            cmbVID_DIRECTION.SelectedIndex = -1
        End If

#End Region

#Region " Fill  ComboBox KOD_VAL и NameKOD_VAL "

        cmbKOD_VAL.Items.Clear()
        cmbNameKOD_VAL.Items.Clear()

        ' A third currency pair is filled by the same reader and pairs up by index in the same
        ' way.
        z = VK.VALWRead_For_2(cmbKOD_VAL, cmbNameKOD_VAL)
        If z = 0 Then
            cmbKOD_VAL.SelectedIndex = -1
            cmbNameKOD_VAL.SelectedIndex = -1
        End If

#End Region

#Region " Fill Combobox KONTR_SROK "

        ' Three fixed term codes are listed, but no selection is set and the combo is disabled.
        cmbKONTR_SROK.Items.Clear()
        cmbKONTR_SROK.Items.Add("0000")
        cmbKONTR_SROK.Items.Add("НДАН")
        cmbKONTR_SROK.Items.Add("СВТР")
        cmbKONTR_SROK.Enabled = False

#End Region

        ' Priz_ADD chooses between adding a new payment and correcting an existing one.
        If Priz_ADD Then

            Me.Text = "Добавление Платежа"
            BtnAdd.Text = "Добавить"
            tbNPP.Text = ""

            ' The next free number is only a suggestion: any exception is swallowed, and a result
            ' of 0 or less leaves the number box empty for the user to fill.
            Try
                z = NextFreeOplataNPP()
                If z > 0 Then
                    tbNPP.Text = CStr(z)
                End If
            Catch err As Exception
            End Try

            ' These are separate Ifs rather than an ElseIf chain, but the owner names differ, so
            ' at most one prefill runs.
            If Parent_Form.ToUpper = "FrmSPR_VAL_OPR".ToUpper Then
                FillFromSPR_VAL_OPR()
            End If
            If Parent_Form.ToUpper = "FrmSPR_RUB".ToUpper Then
                FillFromSPR_RUB()
            End If
            If Parent_Form.ToUpper = "FrmOPLATA".ToUpper Then
                FillFromOPLATA()
            End If
            ' With no owner, nothing supplies a regime, so today's date decides it: on or after
            ' the cutoff date written in the code, 138I is selected, and before it, 117I.
            If Parent_Form.Trim.Length = 0 Then
                If Common.FormatDateForEqual("01.10.2012".Trim) <= Common.FormatDateForEqual(Format(Date.Now, "dd.MM.yyyy")) Then
                    RadioBtn_138I.Checked = True
                Else
                    RadioBtn_117I.Checked = True
                End If

                ' The default bank for the PS chosen on the main form is found by scanning
                ' DS_Banks for its id. The loop does not stop at a hit, so the last matching row
                ' wins, and no match leaves the bank unselected.
                If FrmMain.FCmbPS.Text.Trim.Length > 0 Then
                    Dim cur_bank_id As Integer
                    cur_bank_id = VK.DefBANK_ID_For_PS(VELVATIX.REFRESH.GetCurPS_ID_From_Cmb)
                    For i = 0 To DS_Banks.Tables(0).Rows.Count - 1
                        If CType(DS_Banks.Tables(0).Rows(i)("BANK_ID"), Integer) = cur_bank_id Then
                            cmbBanks.SelectedIndex = i
                        End If
                    Next i
                End If
                ' The current PS is selected in the same way, by finding its id among the DS_PS
                ' rows.
                If FrmMain.FCmbPS.Text.Trim.Length > 0 Then
                    Dim cur_ps_id As Integer
                    cur_ps_id = VELVATIX.REFRESH.GetCurPS_ID_From_Cmb
                    For i = 0 To DS_PS.Tables(0).Rows.Count - 1
                        If CType(DS_PS.Tables(0).Rows(i)("PS_ID"), Integer) = cur_ps_id Then
                            cmbPS.SelectedIndex = i
                        End If
                    Next i
                End If
            End If

            ' Runs on every add path, after whichever prefill applied.
            FillDIRECTION()
        Else
            Me.Text = "Коррекция Платежа"
            BtnAdd.Text = "Записать"

            ' In correction mode, the fields come from the stored payment rather than from an
            ' owner record.
            FillFields()
        End If

        ' Runs in both modes, after all fields have been set.
        SetInfoForPS()

        ' Focus is set last so that the cursor is in the number box when the form appears.
        tabOPLATA_D.SelectedTab = tabOPLATA
        tabOPLATA.Focus()
        tbNPP.Focus()

    End Sub


    ''' <summary>
    ''' Loads the certificate row chosen in the REFRESH list, matched by participant and VO_ID. If
    ''' the row is missing, the form closes, but Exit Sub leaves only this method: the Load handler
    ''' still runs its remaining steps.
    ''' </summary>
    Private Sub FillFromSPR_VAL_OPR()

        Dim CMD As System.Data.SqlClient.SqlDataAdapter
        Dim DS As New System.Data.DataSet
        Dim i As Integer
        Dim z As Integer

        Try
            ' Both values are passed as SqlParameters rather than being concatenated into the
            ' EXECUTE text.
            CMD = New SqlClient.SqlDataAdapter("EXECUTE U_SPR_VAL_OPR_SELECT_BY_NPP " & _
                                " @RESIDENT_ID = @RESIDENT_ID, " & _
                                " @VO_ID       = @VO_ID", gConString)
            CMD.SelectCommand.Parameters.Add(New SqlClient.SqlParameter("@RESIDENT_ID", CObj(RESIDENT_ID_Saved)))
            CMD.SelectCommand.Parameters.Add(New SqlClient.SqlParameter("@VO_ID", CObj(VELVATIX.REFRESH.GetCurSPR_VAL_OPR_VO_ID)))
            CMD.Fill(DS)

            ' Only row 0 is used; an empty result is reported and the form is closed.
            If DS.Tables(0).Rows.Count <= 0 Then
                Common.MsgError("Валютная операция не найдена. Обновите список Справок о валютных операциях.", Me.Text)
                Me.Close()
                Exit Sub
            Else
                ' A PRIZ_138 of "0" selects 117I, and any other non-null value selects 138I; a
                ' null leaves the radio buttons as they were. The date check further down can
                ' still override this choice.
                If Not IsDBNull(DS.Tables(0).Rows(0).Item("PRIZ_138")) Then
                    If DS.Tables(0).Rows(0).Item("PRIZ_138").ToString = "0" Then
                        RadioBtn_117I.Checked = True
                    Else
                        RadioBtn_138I.Checked = True
                    End If
                End If

                If IsDBNull(DS.Tables(0).Rows(0).Item("BANK_ID")) Then
                    cmbBanks.SelectedIndex = -1
                Else
                    ' Finds the row whose id matches and uses its index as the combo selection;
                    ' the last match wins, and no match leaves the bank unselected.
                    For z = 0 To DS_Banks.Tables(0).Rows.Count - 1
                        If CInt(DS_Banks.Tables(0).Rows(z)("BANK_ID")) = CInt(DS.Tables(0).Rows(0).Item("BANK_ID")) Then
                            cmbBanks.SelectedIndex = z
                        End If
                    Next z
                End If

                ' Any non-null KOR value, whatever it is, ticks the checkbox.
                If IsDBNull(DS.Tables(0).Rows(0).Item("KOR")) Then
                    chkKOR.Checked = False
                Else
                    chkKOR.Checked = True
                End If

                If IsDBNull(DS.Tables(0).Rows(0).Item("KODOP")) Then
                    cmbKODOP.SelectedIndex = -1
                Else
                    ' KODOP is selected by setting the combo's text, so the stored value must
                    ' match an item's text to select that item.
                    cmbKODOP.Text = DS.Tables(0).Rows(0).Item("KODOP").ToString
                End If

                If IsDBNull(DS.Tables(0).Rows(0).Item("PS_ID")) Then
                    cmbPS.SelectedIndex = -1
                Else
                    For z = 0 To DS_PS.Tables(0).Rows.Count - 1
                        If CInt(DS.Tables(0).Rows(0).Item("PS_ID")) = CInt(DS_PS.Tables(0).Rows(z)("PS_ID")) Then
                            cmbPS.SelectedIndex = z
                        End If
                    Next z
                End If

                If IsDBNull(DS.Tables(0).Rows(0).Item("SCHET_ID")) Then
                    cmbNumSchet.SelectedIndex = -1
                Else
                    For z = 0 To DS_SCHET.Tables(0).Rows.Count - 1
                        If CInt(DS_SCHET.Tables(0).Rows(z)("SCHET_ID")) = CInt(DS.Tables(0).Rows(0).Item("SCHET_ID")) Then
                            cmbNumSchet.SelectedIndex = z
                        End If
                    Next z
                End If
                ' A non-null KODS_IN_BANK both ticks the checkbox and, just below, fills and
                ' enables the in-bank country combo; a null clears both.
                If IsDBNull(DS.Tables(0).Rows(0).Item("KODS_IN_BANK")) Then
                    ChkPRIZ_OUT.Checked = False
                Else
                    ChkPRIZ_OUT.Checked = True
                End If

                If IsDBNull(DS.Tables(0).Rows(0).Item("KODS_IN_BANK")) Then
                    cmbKODS_IN_BANK.SelectedIndex = -1
                Else
                    cmbKODS_IN_BANK.Text = Trim(CStr(DS.Tables(0).Rows(0).Item("KODS_IN_BANK")))
                    cmbKODS_IN_BANK.Enabled = True
                End If

                If IsDBNull(DS.Tables(0).Rows(0).Item("DIRECTION")) Then
                    cmbDIRECTION.SelectedIndex = -1
                Else
                    ' FindString matches by prefix, so a DIRECTION of "2" selects the first item
                    ' that begins with "2"; if nothing matches, the result is -1, which means no
                    ' selection.
                    cmbDIRECTION.SelectedIndex = cmbDIRECTION.FindString(Trim(CStr(DS.Tables(0).Rows(0).Item("DIRECTION"))))
                End If

                If IsDBNull(DS.Tables(0).Rows(0).Item("VALP")) Then
                    cmbVALP.SelectedIndex = -1
                Else
                    ' An exact match is used for the currency code; a code missing from the list
                    ' gives -1, which leaves the combo unselected.
                    cmbVALP.SelectedIndex = cmbVALP.FindStringExact(Trim(CStr(DS.Tables(0).Rows(0).Item("VALP"))))
                End If

                If IsDBNull(DS.Tables(0).Rows(0).Item("SUMP")) Then
                    tbSUMP.Text = ""
                Else
                    tbSUMP.Text = Trim(CStr(DS.Tables(0).Rows(0).Item("SUMP")))
                End If

                If IsDBNull(DS.Tables(0).Rows(0).Item("VALK")) Then
                    cmbVALK.SelectedIndex = -1
                Else
                    ' Text is assigned after the exact lookup, so a code missing from the list
                    ' still appears in the box.
                    cmbVALK.SelectedIndex = cmbVALK.FindStringExact(Trim(CStr(DS.Tables(0).Rows(0).Item("VALK"))))
                    cmbVALK.Text = Trim(CStr(DS.Tables(0).Rows(0).Item("VALK")))
                End If

                If IsDBNull(DS.Tables(0).Rows(0).Item("SUMK")) Then
                    tbSUMK.Text = ""
                Else
                    tbSUMK.Text = Trim(CStr(DS.Tables(0).Rows(0).Item("SUMK")))
                End If

                If IsDBNull(DS.Tables(0).Rows(0).Item("KKURS")) Then
                    tbKKURS.Text = ""
                Else
                    tbKKURS.Text = Trim(CStr(DS.Tables(0).Rows(0).Item("KKURS")))
                End If

                If IsDBNull(DS.Tables(0).Rows(0).Item("D_SPR")) Then
                    tbD_REFER.Text = ""
                Else
                    ' Dates are written as dd.MM.yyyy, the same format that the cutoff comparison
                    ' below reads back.
                    tbD_REFER.Text = Format(DS.Tables(0).Rows(0).Item("D_SPR"), "dd.MM.yyyy")
                End If

                ' A reference date on or after the cutoff forces 138I and locks out 117I,
                ' overriding whatever PRIZ_138 selected above.
                If Common.FormatDateForEqual(tbD_REFER.Text.Trim) >= Common.FormatDateForEqual("01.10.2012") Then
                    RadioBtn_138I.Checked = True
                    RadioBtn_117I.Checked = False
                    RadioBtn_117I.Enabled = False
                End If

                If IsDBNull(DS.Tables(0).Rows(0).Item("D_OZHID")) Then
                    tbD_OZHID.Text = ""
                Else
                    tbD_OZHID.Text = Format(DS.Tables(0).Rows(0).Item("D_OZHID"), "dd.MM.yyyy")
                    ' The expected date box is enabled only when a date was loaded into it.
                    tbD_OZHID.Enabled = True
                End If

                ' Under 117I, when DIRECTION is "2", the certificate date becomes the payment date
                ' unless VALP is "643" or that date is null. For example, VALP 840 copies D_SPR,
                ' while VALP 643 leaves the box empty. A null DIRECTION becomes "" here and skips
                ' the block entirely.
                If RadioBtn_117I.Checked = True Then
                    If Trim(DS.Tables(0).Rows(0).Item("DIRECTION").ToString) = "2" Then
                        If (IsDBNull(DS.Tables(0).Rows(0).Item("D_SPR")) = False) AndAlso (DS.Tables(0).Rows(0).Item("VALP").ToString <> "643") Then
                            tbD_PLAT.Text = Format(DS.Tables(0).Rows(0).Item("D_SPR"), "dd.MM.yyyy")
                        Else
                            tbD_PLAT.Text = ""
                        End If
                    End If
                End If

                ' Under 138I, for the same direction, the notice date D_UVED is used instead, and
                ' a null clears the box.
                If RadioBtn_138I.Checked = True Then
                    If Trim(DS.Tables(0).Rows(0).Item("DIRECTION").ToString) = "2" Then

                        If IsDBNull(DS.Tables(0).Rows(0).Item("D_UVED")) Then
                            tbD_PLAT.Text = ""
                        Else
                            tbD_PLAT.Text = Format(DS.Tables(0).Rows(0).Item("D_UVED"), "dd.MM.yyyy")
                        End If
                    End If
                End If

                ' The notice number is copied whatever the direction or regime.
                If IsDBNull(DS.Tables(0).Rows(0).Item("N_UVED")) Then
                    tbN_PLAT.Text = ""
                Else
                    tbN_PLAT.Text = Trim(CStr(DS.Tables(0).Rows(0).Item("N_UVED")))
                End If

                If IsDBNull(DS.Tables(0).Rows(0).Item("PRIM")) Then
                    tbPRIM.Text = ""
                Else
                    tbPRIM.Text = DS.Tables(0).Rows(0).Item("PRIM").ToString.Trim
                End If

            End If

        Catch ex As System.Exception
            ' The error is only reported: the form stays open with whatever fields were set before
            ' the failure.
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_SPR_VAL_OPR_SELECT_BY_NPP: " & _
                        Chr(13) & Chr(10) & _
                        ex.Message.ToString, Me.Text)
        Finally
            ' The shared connection is closed on every exit path, including the Exit Sub after an
            ' empty result.
            gConString.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Loads the rouble-receipt certificate chosen in the REFRESH list, matched by participant,
    ''' SPR_ID and NPP. Unlike the currency-operation loader, it fixes the regime to 117I, fixes
    ''' direction and currency, and applies no date cutoff. KOR, the in-bank country, the expected
    ''' date and the payment-date fields are left untouched here.
    ''' </summary>
    Private Sub FillFromSPR_RUB()

        Dim CMD As SqlClient.SqlDataAdapter
        Dim DS As New DataSet
        Dim i As Integer
        Dim z As Integer

        Try
            CMD = New SqlClient.SqlDataAdapter("EXECUTE U_SPR_RUB_SELECT_BY_NPP " & _
                                    " @RESIDENT_ID = @RESIDENT_ID, " & _
                                    " @SPR_ID      = @SPR_ID" & _
                                    ", @NPP         = @NPP", gConString)
            CMD.SelectCommand.Parameters.Add(New SqlClient.SqlParameter("@RESIDENT_ID", CObj(RESIDENT_ID_Saved)))
            CMD.SelectCommand.Parameters.Add(New SqlClient.SqlParameter("@SPR_ID", CObj(VELVATIX.REFRESH.GetCurSPR_RUB_ID)))
            CMD.SelectCommand.Parameters.Add(New SqlClient.SqlParameter("@NPP", CObj(VELVATIX.REFRESH.GetCurSPR_RUB_NPP)))
            CMD.Fill(DS)

            ' An empty result is reported and the form is closed; as in the other loader, the Load
            ' handler still continues after Exit Sub.
            If DS.Tables(0).Rows.Count <= 0 Then
                Common.MsgError("Поступление валюты РФ не найдено. Обновите список Справок о поступлении валюты РФ.", Me.Text)
                Me.Close()
                Exit Sub
            Else

                ' A rouble receipt is always treated as 117I, and 138I is disabled.
                RadioBtn_117I.Checked = True
                RadioBtn_138I.Checked = False
                RadioBtn_138I.Enabled = False

                If IsDBNull(DS.Tables(0).Rows(0).Item("BANK_ID")) Then
                    cmbBanks.SelectedIndex = -1
                Else
                    ' Selects the bank by matching ids against the DS_Banks rows in their order;
                    ' the last match wins.
                    For z = 0 To DS_Banks.Tables(0).Rows.Count - 1
                        If CInt(DS_Banks.Tables(0).Rows(z)("BANK_ID")) = CInt(DS.Tables(0).Rows(0).Item("BANK_ID")) Then
                            cmbBanks.SelectedIndex = z
                        End If
                    Next z
                End If


                ' KODOP is selected by setting the combo's text, so the stored value must match an
                ' item's text.
                If IsDBNull(DS.Tables(0).Rows(0).Item("KODOP")) Then
                    cmbKODOP.SelectedIndex = -1
                Else
                    cmbKODOP.Text = DS.Tables(0).Rows(0).Item("KODOP").ToString
                End If

                If IsDBNull(DS.Tables(0).Rows(0).Item("PS_ID")) Then
                    cmbPS.SelectedIndex = -1
                Else
                    ' Selects the PS by matching ids against the DS_PS rows in their order; the
                    ' last match wins.
                    For z = 0 To DS_PS.Tables(0).Rows.Count - 1
                        If CInt(DS.Tables(0).Rows(0).Item("PS_ID")) = CInt(DS_PS.Tables(0).Rows(z)("PS_ID")) Then
                            cmbPS.SelectedIndex = z
                        End If
                    Next z
                End If

                If IsDBNull(DS.Tables(0).Rows(0).Item("SCHET_ID")) Then
                    cmbNumSchet.SelectedIndex = -1
                Else
                    ' Selects the account by matching ids against the DS_SCHET rows in their
                    ' order; the last match wins.
                    For z = 0 To DS_SCHET.Tables(0).Rows.Count - 1
                        If CInt(DS_SCHET.Tables(0).Rows(z)("SCHET_ID")) = CInt(DS.Tables(0).Rows(0).Item("SCHET_ID")) Then
                            cmbNumSchet.SelectedIndex = z
                        End If
                    Next z
                End If

                ' Direction is set to the first item beginning with "1", and the payment currency
                ' to the exact code "643", whatever the row holds.
                cmbDIRECTION.SelectedIndex = cmbDIRECTION.FindString("1")
                cmbVALP.SelectedIndex = cmbVALP.FindStringExact("643")

                ' The rouble amount SUM_RUB fills the payment-sum box.
                If IsDBNull(DS.Tables(0).Rows(0).Item("SUM_RUB")) Then
                    tbSUMP.Text = ""
                Else
                    tbSUMP.Text = Trim(CStr(DS.Tables(0).Rows(0).Item("SUM_RUB")))
                End If

                If IsDBNull(DS.Tables(0).Rows(0).Item("VALK")) Then
                    cmbVALK.SelectedIndex = -1
                Else
                    ' Text is assigned after the exact lookup, so a code missing from the list
                    ' still appears in the box.
                    cmbVALK.SelectedIndex = cmbVALK.FindStringExact(Trim(CStr(DS.Tables(0).Rows(0).Item("VALK"))))
                    cmbVALK.Text = Trim(CStr(DS.Tables(0).Rows(0).Item("VALK")))
                End If

                ' SUM_VALK fills the counter-currency sum box.
                If IsDBNull(DS.Tables(0).Rows(0).Item("SUM_VALK")) Then
                    tbSUMK.Text = ""
                Else
                    tbSUMK.Text = Trim(CStr(DS.Tables(0).Rows(0).Item("SUM_VALK")))
                End If

                If IsDBNull(DS.Tables(0).Rows(0).Item("KKURS")) Then
                    tbKKURS.Text = ""
                Else
                    tbKKURS.Text = Trim(CStr(DS.Tables(0).Rows(0).Item("KKURS")))
                End If


                ' The crediting date D_ZACH serves as the reference date.
                If IsDBNull(DS.Tables(0).Rows(0).Item("D_ZACH")) Then
                    tbD_REFER.Text = ""
                Else
                    tbD_REFER.Text = Format(DS.Tables(0).Rows(0).Item("D_ZACH"), "dd.MM.yyyy")
                End If

                If IsDBNull(DS.Tables(0).Rows(0).Item("PRIM")) Then
                    tbPRIM.Text = ""
                Else
                    tbPRIM.Text = DS.Tables(0).Rows(0).Item("PRIM").ToString.Trim
                End If
            End If

        Catch ex As System.Exception
            ' The error is only reported, and the form stays open with whatever fields were
            ' already set.
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_SPR_RUB_SELECT_BY_NPP: " & _
                        Chr(13) & Chr(10) & _
                        ex.Message.ToString, Me.Text)
        Finally
            ' Closes the shared connection on every exit path, including the Exit Sub after an
            ' empty result.
            gConString.Close()
        End Try
    End Sub


End Class

End Namespace
