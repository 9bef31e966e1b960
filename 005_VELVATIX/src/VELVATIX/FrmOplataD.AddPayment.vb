Imports System.Data.SqlClient

Namespace VELVATIX
Partial Public Class FrmOplataD
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs after cmbKODOP passes validation. It snaps the selection to the list item matching the
    ''' typed code, then enables or resets three dependent fields. cmbTYPE is enabled only for 35010
    ''' or 35020 when cmbPS or tbVID_KONTR has text. cmbTYPE_99010 is enabled only for 99010 with a
    ''' qualifying cmbPS or tbVID_KONTR value. cmbKONTR_SROK is enabled when VK.IsOplataAdvance
    ''' accepts the code. A disabled field is emptied so AddOplata sends NULL for it rather than a
    ''' value left from an earlier code.
    ''' </summary>
    Private Sub cmbKODOP_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKODOP.Validated
        If cmbKODOP.Text.Trim.Length > 0 Then
            ' FindStringExact yields -1 when no item matches exactly, so a code typed but absent
            ' from the list ends with no selected item.
            cmbKODOP.SelectedIndex = cmbKODOP.FindStringExact(cmbKODOP.Text.Trim)
            ' Example: code 35020 with cmbPS empty but tbVID_KONTR filled enables cmbTYPE. The
            ' same code with both fields empty clears and disables it.
            If (cmbKODOP.Text.Trim = "35010" Or cmbKODOP.Text.Trim = "35020") And _
                (cmbPS.Text.Trim.Length > 0 Or tbVID_KONTR.Text.Trim.Length > 0) Then

                cmbTYPE.Enabled = True
            Else
                cmbTYPE.SelectedIndex = -1
                cmbTYPE.Enabled = False
            End If
            ' Mid is 1-based, so Mid(cmbPS.Text, 20, 1) is the 20th character of the untrimmed
            ' 22-character text. Example: code 99010 with a 22-character cmbPS whose 20th
            ' character is 6 enables cmbTYPE_99010. The same applies when tbVID_KONTR starts with
            ' 5 or 6.
            If cmbKODOP.Text.Trim = "99010" And _
               ((cmbPS.Text.Length = 22 And (Mid(cmbPS.Text, 20, 1) = "5" Or Mid(cmbPS.Text, 20, 1) = "6")) Or _
                 (tbVID_KONTR.Text.Trim.Length > 0 And (Mid(tbVID_KONTR.Text.Trim, 1, 1) = "5" Or Mid(tbVID_KONTR.Text.Trim, 1, 1) = "6"))) Then
                cmbTYPE_99010.Enabled = True
            Else
                cmbTYPE_99010.SelectedIndex = -1
                cmbTYPE_99010.Enabled = False
            End If
            ' Clearing the text when disabled matters because AddOplata passes @KONTR_SROK as NULL
            ' only when cmbKONTR_SROK text is empty.
            If VK.IsOplataAdvance(cmbKODOP.Text.Trim) = True Then
                cmbKONTR_SROK.Enabled = True
            Else
                cmbKONTR_SROK.Text = ""
                cmbKONTR_SROK.Enabled = False
            End If
        Else
            ' With no code entered, both type combos are reset and disabled. cmbKONTR_SROK is not
            ' touched in this branch.
            cmbTYPE.SelectedIndex = -1
            cmbTYPE.Enabled = False
            cmbTYPE_99010.SelectedIndex = -1
            cmbTYPE_99010.Enabled = False
        End If

        If cmbKODOP.Text.Trim.Length > 0 Then
            ' tbKODOP shows whatever KodopName returns for the trimmed code, and is emptied when
            ' there is no code.
            tbKODOP.Text = KodopName(cmbKODOP.Text.Trim)
        Else
            tbKODOP.Text = ""
        End If
        ' SetEnabled_D_OZHID runs on every validation, whether or not a code was entered.
        SetEnabled_D_OZHID()
    End Sub

    ''' <summary>
    ''' Priz_ADD decides the action: True inserts a new payment through AddOplata, otherwise
    ''' EditOplata is called.
    ''' </summary>
    Private Sub BtnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnAdd.Click
        If Priz_ADD = True Then
            AddOplata()
        Else
            EditOplata()
        End If
    End Sub

    ''' <summary>
    ''' Fills the form-level values that AddOplata pastes into the procedure call text. Each value
    ''' is ready-made SQL literal text: the word NULL when nothing is chosen, a bare id read from a
    ''' bound DataSet row, or a quoted one-character string. They must stay in that form, since they
    ''' are concatenated without further quoting.
    ''' </summary>
    Private Sub MakeSomeParameters()
        'Подготовка параметров
        If RadioBtn_138I.Checked = True Then
            ' PRIZ_138 carries its own quotes so it lands in the call as a string literal.
            PRIZ_138 = "'1'"
        Else
            PRIZ_138 = "'0'"
        End If

        If cmbBanks.SelectedIndex < 0 Then
            BANK_ID = "NULL"
        Else
            ' The combo index is used directly as the row index into DS_Banks, so the combo items
            ' must follow the table's row order.
            BANK_ID = Trim(DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex).Item("BANK_ID"))
        End If

        If cmbNumSchet.SelectedIndex < 0 Then
            SCHET_ID = "NULL"
        Else
            ' Same index-to-row rule as for banks, against DS_SCHET.
            SCHET_ID = Trim(DS_SCHET.Tables(0).Rows(cmbNumSchet.SelectedIndex).Item("SCHET_ID"))
        End If

        '******************
        '--выделяем код нап направления расчетов
        DIRECTION = Mid(cmbDIRECTION.Text.Trim, 1, 1)
        ' Here the index is shifted by one because item 0 of cmbListInPartner is not a table row.
        ' Indexes -1 and 0 both give NULL, and index 3 reads row 2 of DS_IN_PARTNER.
        If cmbListInPartner.SelectedIndex <= 0 Then
            PARTNER_ID = "NULL"
        Else
            PARTNER_ID = Trim(DS_IN_PARTNER.Tables(0).Rows(cmbListInPartner.SelectedIndex - 1).Item("PARTNER_ID"))
        End If

        ' Same one-item offset as the partner list: index 0 gives NULL, index n reads row n-1 of
        ' DS_IN_PART_BANKS.
        If cmbIN_PART_BANKS.SelectedIndex <= 0 Then
            IN_PART_BANK_ID = "NULL"
        Else
            IN_PART_BANK_ID = Trim(DS_IN_PART_BANKS.Tables(0).Rows(cmbIN_PART_BANKS.SelectedIndex - 1).Item("IN_PART_BANK_ID"))
        End If

        If cmbTYPE.Text.Trim.Length = 0 Then
            TYPE = "NULL"
        Else
            ' Only the first character of the chosen text is sent, wrapped in quotes. For example,
            ' text starting with 2 gives '2'.
            TYPE = "'" & cmbTYPE.Text.Trim.Substring(0, 1) & "'"
        End If

        If cmbTYPE_99010.Text.Trim.Length = 0 Then
            TYPE_99010 = "NULL"
        Else
            ' Same first-character rule as cmbTYPE, applied to cmbTYPE_99010.
            TYPE_99010 = "'" & cmbTYPE_99010.Text.Trim.Substring(0, 1) & "'"
        End If
        ' PS_ID, DOG_ID and DOG_NPP are reset to NULL on every call, so values from a previous
        ' call cannot carry into this one.
        PS_ID = "NULL"
        DOG_ID = "NULL"
        DOG_NPP = "NULL"
        '------------------------------------------------------------------
        If cmbPS.Text.Trim.Length = 0 Then
            ' With no cmbPS text, the saved contract pair is used only when both DOG_ID_Saved and
            ' DOG_NPP_Saved are positive; otherwise both stay NULL. When cmbPS has text, only
            ' PS_ID is set, so this method does not send both a contract and a PS reference; the
            ' procedure rejects that combination with code 57.
            If DOG_ID_Saved > 0 And DOG_NPP_Saved > 0 Then
                DOG_ID = DOG_ID_Saved
                DOG_NPP = DOG_NPP_Saved
            End If
        Else
            '--если указан № ПС, то du_id = NULL     
            PS_ID = Trim(DS_PS.Tables(0).Rows(cmbPS.SelectedIndex).Item("PS_ID"))
            '-------------------------------------
        End If
    End Sub

    ''' <summary>
    ''' Inserts a new payment. Check, CheckControlMsg("ADD") and CheckControlDouble("ADD") run in
    ''' that order, and the first one returning False stops the method. MakeSomeParameters must run
    ''' before the command text is built, because it supplies the literal fragments used there. The
    ''' procedure U_OPLATA_INSERT is run through a data adapter, and the result code RC is read from
    ''' the first returned row.
    ''' </summary>
    Private Sub AddOplata()
        Dim da As SqlClient.SqlDataAdapter
        Dim ds As New DataSet
        Dim iRC As Integer

        If Check() = False Then
            Exit Sub
        End If
        If CheckControlMsg("ADD") = False Then
            Exit Sub
        End If
        '-------------------------------
        If CheckControlDouble("ADD") = False Then
            Exit Sub
        End If

        '---------------------------------------------
        MakeSomeParameters()

        ' The call mixes two styles. Ids, sums, dates and flags are written in as literal text,
        ' formatted by the Common helpers or MakeSomeParameters. Code and free-text fields go
        ' through @P_ placeholders. An optional field is written as NULL when its trimmed text is
        ' empty, otherwise as its placeholder. @OPL_ID and @RC are passed as 0.
        Try
            da = New SqlClient.SqlDataAdapter("EXECUTE U_OPLATA_INSERT @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & _
                                                  ",  @NPP         = @P_NPP" & _
                                                  ",  @DIRECTION   = @P_DIRECTION" & _
                                                  ",  @BANK_ID     = " & BANK_ID & _
                                                  ",  @SCHET_ID    = " & SCHET_ID & _
                                                  ",  @KODOP       = @P_KODOP" & _
                                                  ",  @VALP        = @P_VALP" & _
                                                  ",  @SUMP        = " & Common.FormatSumForSQL(tbSUMP.Text.Trim) & _
                                                  ", @VALK        = " & IIf(cmbVALK.Text.Trim.Length = 0, "NULL", "@P_VALK") & _
                                                  ",  @SUMK        = " & Common.FormatSumForSQL(tbSUMK.Text.Trim) & _
                                                  ", @KKURS       = " & Common.FormatSumForSQL(tbKKURS.Text.Trim) & _
                                                  ", @KODS        = @P_KODS" & _
                                                  ", @PS_ID       = " & PS_ID & _
                                                  ",  @N_PS_OLD    = " & IIf(Len(Common.CheckQuotes(tbN_PS_OLD.Text.Trim)) = 0, "NULL", "@P_N_PS_OLD") & _
                                                  ",  @D_PLAT      = " & Common.FormatDateForSQL(tbD_PLAT.Text.Trim) & _
                                                  ",  @N_PLAT      = " & IIf(Len(Common.CheckQuotes(tbN_PLAT.Text.Trim)) = 0, "NULL", "@P_N_PLAT") & _
                                                  ",  @D_REFER     = " & Common.FormatDateForSQL(tbD_REFER.Text.Trim) & _
                                                  ",  @N_REFER     = " & IIf(Len(Common.CheckQuotes(tbN_REFER.Text.Trim)) = 0, "NULL", "@P_N_REFER") & _
                                                  ",  @PRIZ_OUT    = " & IIf((Not ChkPRIZ_OUT.Checked), "NULL", "'N'") & _
                                                  ",  @PRIZ_138      = " & PRIZ_138 & _
                                                  " ,  @KOR           = " & (IIf((Not chkKOR.Checked), "NULL", "'*'")).ToString() & _
                                                  ", @D_OZHID       = " & IIf(tbD_OZHID.Text.Trim.Length = 0, "NULL", Common.FormatDateForSQL(tbD_OZHID.Text.Trim)) & _
                                                  ",  @PRIM        = " & IIf(tbPRIM.Text.Trim.Length = 0, "NULL", "@P_PRIM") & _
                                                  ",  @USER_ID     = @P_USER_ID" & _
                                                   ", @TYPE        = " & TYPE & _
                                                   " ,  @TYPE_99010  = " & TYPE_99010 & _
                                                   " ,  @KODS_IN_BANK  = " & IIf(cmbKODS_IN_BANK.Text.Trim.Length = 0, "NULL", "@P_KODS_IN_BANK") & _
                                                   ",  @D_VAL         = " & IIf(tbD_VAL.Text.Trim.Length = 0, "NULL", Common.FormatDateForSQL(tbD_VAL.Text.Trim)) & _
                                                   ",  @KOD_VAL       = " & IIf(cmbKOD_VAL.Text.Trim.Length = 0, "NULL", "@P_KOD_VAL") & _
                                                   ",  @SUM_VAL       = " & IIf(tbSUM_VAL.Text.Trim.Length = 0, "NULL", Common.FormatSumForSQL(tbSUM_VAL.Text.Trim)) & _
                                                   ",  @VID_USLUG     = " & IIf(cmbVID_USLUG.Text.Trim.Length = 0, "NULL", "@P_VID_USLUG") & _
                                                   ",  @VID_DIRECTION = " & IIf(cmbVID_DIRECTION.Text.Trim.Length = 0, "NULL", "@P_VID_DIRECTION") & _
                                                   ",  @PRIM_USLUG    = " & IIf(tbPRIM_USL.Text.Trim.Length = 0, "NULL", "@P_PRIM_USLUG") & _
                                                   ",  @PRIM_BANK     = " & IIf(tbPRIM_BANK.Text.Trim.Length = 0, "NULL", "@P_PRIM_BANK") & _
                                                   ",  @PARTNER_ID    = " & PARTNER_ID & _
                                                   ",  @IN_PART_BANK_ID = " & IN_PART_BANK_ID & _
                                                   ",  @DOG_ID        = " & DOG_ID & _
                                                   ",  @DOG_NPP       = " & DOG_NPP & _
                                                   ",  @N_KONTR       = " & IIf(Len(Common.CheckQuotes(tbN_KONTR_OLD.Text.Trim)) = 0, "NULL", "@P_N_KONTR") & _
                                                   ",  @KONTR_SROK    = " & IIf(cmbKONTR_SROK.Text.Trim.Length = 0, "NULL", "@P_KONTR_SROK") & _
                                                   ",  @OPL_ID        = 0" & _
                                                   ",  @RC            = 0", gConString)
            ' All placeholders are added whether or not the text references them. Each value is
            ' the same trimmed text that chose NULL versus placeholder above. @P_KODOP and @P_VALP
            ' are sent untrimmed, and @P_KONTR_SROK is upper-cased.
            With da.SelectCommand.Parameters
                .AddWithValue("@P_NPP", tbNPP.Text.ToString.Trim)
                .AddWithValue("@P_KODOP", cmbKODOP.Text)
                .AddWithValue("@P_VALP", cmbVALP.Text)
                .AddWithValue("@P_VALK", cmbVALK.Text.Trim)
                .AddWithValue("@P_KODS", cmbCountry.Text.Trim)
                .AddWithValue("@P_USER_ID", gAppUserName.ToString)
                .AddWithValue("@P_KODS_IN_BANK", cmbKODS_IN_BANK.Text.Trim)
                .AddWithValue("@P_KOD_VAL", cmbKOD_VAL.Text.Trim)
                .AddWithValue("@P_VID_USLUG", cmbVID_USLUG.Text.Trim)
                .AddWithValue("@P_VID_DIRECTION", cmbVID_DIRECTION.Text.Trim)
                .AddWithValue("@P_KONTR_SROK", cmbKONTR_SROK.Text.Trim.ToUpper)
                .AddWithValue("@P_DIRECTION", DIRECTION.Trim)
                .AddWithValue("@P_N_PS_OLD", tbN_PS_OLD.Text.Trim)
                .AddWithValue("@P_N_PLAT", tbN_PLAT.Text.Trim)
                .AddWithValue("@P_N_REFER", tbN_REFER.Text.Trim)
                .AddWithValue("@P_PRIM", tbPRIM.Text.Trim)
                .AddWithValue("@P_PRIM_USLUG", tbPRIM_USL.Text.Trim)
                .AddWithValue("@P_PRIM_BANK", tbPRIM_BANK.Text.Trim)
                .AddWithValue("@P_N_KONTR", tbN_KONTR_OLD.Text.Trim)
            End With
            ' Fill runs the batch. The code expects the first result table to hold a row with RC
            ' and, on success, OPL_ID.
            da.Fill(ds)
            iRC = ds.Tables(0).Rows(0).Item("RC")

            ' RC 0 means success. Each other known code shows its message and, where a field is
            ' involved, switches to the tab holding that field and focuses it. Codes 10, 20, 55,
            ' 56, 57 and 100 only show a message. Any unknown code is shown as a number.
            Select Case iRC
                Case 0
                    '--------------------------
                    MsgBox("Платёж добавлен в базу данных.", MsgBoxStyle.Information, Me.Text)
                    ' Reloads the FrmOplata grid, positioned on the OPL_ID of the newly inserted
                    ' payment.
                    Call FrmOplata.Load_Grid(ds.Tables(0).Rows(0).Item("OPL_ID"))
                    '----------------------------------
                    'при работе с платежами: добавить в связанной форме перечисления
                    If Trim(BANK_ID) <> "NULL" Then
                        ' Linked list forms are repositioned only for references actually set. The
                        ' "NULL" text comparison works because MakeSomeParameters stores missing
                        ' ids that way, and CInt turns the stored id text back into a number.
                        Call VELVATIX.REFRESH.PositionInGrid("FrmBanks", FrmBanks.intStateFrm, FrmBanks.FGrid, FrmBanks.intFGridRowCount, FrmBanks.FTS, FrmBanks.FTSColumnsCount, "BANK_ID", CInt(BANK_ID))
                    End If
                    If Trim(SCHET_ID) <> "NULL" Then
                        ' The accounts grid is positioned by SCHET_ID together with
                        ' RESIDENT_ID_Saved.
                        Call VELVATIX.REFRESH.PositionInGrid2("FrmScheta", FrmScheta.intStateFrm, FrmScheta.FGrid, FrmScheta.intFGridRowCount, FrmScheta.FTS, FrmScheta.FTSColumnsCount, "SCHET_ID", CInt(SCHET_ID), "RESIDENT_ID", RESIDENT_ID_Saved)
                    End If
                    If Trim(PARTNER_ID) <> "NULL" Then
                        Call VELVATIX.REFRESH.PositionInGrid("FrmIn_Partner", FrmIn_Partner.intStateFrm, FrmIn_Partner.FGrid, FrmIn_Partner.intFGridRowCount, FrmIn_Partner.FTS, FrmIn_Partner.FTSColumnsCount, "PARTNER_ID", CInt(PARTNER_ID))
                    End If
                    If Trim(PARTNER_ID) <> "NULL" And Trim(IN_PART_BANK_ID) <> "NULL" Then
                        ' The partner-bank grid is keyed by partner as well, so it is repositioned
                        ' only when both the partner and partner-bank ids are set.
                        Call VELVATIX.REFRESH.PositionInGrid2("FrmIn_Part_Banks", FrmIn_Part_Banks.intStateFrm, FrmIn_Part_Banks.FGrid, FrmIn_Part_Banks.intFGridRowCount, FrmIn_Part_Banks.FTS, FrmIn_Part_Banks.FTSColumnsCount, "IN_PART_BANK_ID", CInt(IN_PART_BANK_ID), "PARTNER_ID", CInt(PARTNER_ID))
                    End If
                    '----------------------------------
                    If Parent_Form.Trim.ToUpper = "FrmSPR_VAL_OPR".ToUpper Or Parent_Form.Trim.ToUpper = "FrmSPR_RUB".ToUpper Then
                        ' When the form was opened from FrmSPR_VAL_OPR or FrmSPR_RUB, it closes
                        ' after a successful insert; uppercasing both sides makes the comparison
                        ' case-insensitive.
                        Me.Close()
                    End If

                    ' The form is then cleared for the next entry, with focus returned to the
                    ' number field on the main tab.
                    Clear_Window()
                    tabOPLATA_D.SelectedTab = tabOPLATA
                    tbNPP.Focus()
                Case 10
                    Common.MsgError("Ошибка при добавлении Платежа.", Me.Text)
                Case 20
                    Common.MsgError("Ошибка при вычислении идентификатора Платежа.", Me.Text)
                Case 40 'код валюты отсутствует в справочнике
                    Common.MsgError("Код валюты платежа отсутствует в справочнике.", Me.Text)
                    tabOPLATA_D.SelectedTab = tabOPLATA
                    cmbVALP.Focus()
                Case 45 'код валюты отсутствует в справочнике
                    Common.MsgError("Код валюты цены контракта отсутствует в справочнике.", Me.Text)
                    tabOPLATA_D.SelectedTab = tabOPLATA
                    cmbVALK.Focus()
                Case 46
                    Common.MsgError("Код валюты корреспондентского счёта отсутствует в справочнике.", Me.Text)
                    tabOPLATA_D.SelectedTab = tabUSLUGI
                    cmbKOD_VAL.Focus()
                Case 47
                    Common.MsgError("Код валюты цены контракта (договора) не соответсвует коду валюты, указанному в контракте (договоре).", Me.Text)
                    tabOPLATA_D.SelectedTab = tabOPLATA
                    cmbVALK.Focus()
                Case 50 'коды валютной операции отсутствует в справочнике
                    Common.MsgError("Код вида валютной операции отсутствует в справочнике.", Me.Text)
                    tabOPLATA_D.SelectedTab = tabOPLATA
                    cmbKODOP.Focus()
                Case 51
                    Common.MsgError("Код вида работ, услуг, результатов интеллектуальной деятельности отсутствует в справочнике.", Me.Text)
                    tabOPLATA_D.SelectedTab = tabUSLUGI
                    cmbVID_USLUG.Focus()
                Case 55
                    Common.MsgError("Договор отсутствует в БД.", Me.Text)
                Case 56
                    Common.MsgError("ПС отсутствует в БД.", Me.Text)
                Case 57
                    Common.MsgError("Ссылка платежа одновременно и на Договор и на ПС недопустима.", Me.Text)
                Case 58
                    Common.MsgError("Не определён признак Идентификации платежа (по 117-И или по 138-И).", Me.Text)
                    tabOPLATA_D.SelectedTab = tabOPLATA
                    RadioBtn_138I.Focus()
                Case 59
                    Common.MsgError("Код ВО не входит в перечень кодов, действующих дату платежа, или неверная идентификация платежа.", Me.Text)
                    tabOPLATA_D.SelectedTab = tabOPLATA
                    cmbKODOP.Focus()
                Case 60
                    Common.MsgError("Платёж идентифицирован по 117-И, но дата платежа больше либо равна дате вступления в силу 138-И.", Me.Text)
                    tabOPLATA_D.SelectedTab = tabOPLATA
                    tbD_REFER.Focus()
                Case 61
                    Common.MsgError("Не указан ожидаемый срок для платежа по ПС с признаком платежа 2,9 или 0 и кодом вида ВО 11100, 21100, 23100 или 23110.", Me.Text)
                    tabOPLATA_D.SelectedTab = tabOPLATA
                    tbD_OZHID.Focus()
                Case 90
                    Common.MsgError("Код страны банка - отправителя (получателя) платежа отсутствует в справочнике.", Me.Text)
                    tabOPLATA_D.SelectedTab = tabIN_PART
                    cmbCountry.Focus()
                Case 95
                    Common.MsgError("Код страны банка - нерезидента отсутствует в справочнике.", Me.Text)
                    tabOPLATA_D.SelectedTab = tabOPLATA
                    cmbKODS_IN_BANK.Focus()
                Case 100 'ошибка при регистрации события
                    Common.MsgError("Ошибка при регистрации события.", Me.Text)
                Case 130
                    Common.MsgError("Дублирование номера платежа.", Me.Text)
                    tabOPLATA_D.SelectedTab = tabOPLATA
                    tbNPP.Focus()
                Case Else
                    Common.MsgError("Необработанный код возврата процедуры U_OPLATA_INSERT: " & iRC.ToString, "Сообщение для программиста")
            End Select
        Catch ex As System.Exception
            ' Any exception from building the command, filling or reading RC shows its message,
            ' and the entered data stays on the form.
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_OPLATA_INSERT: " & Chr(13) & Chr(10) & ex.Message.ToString, Me.Text)
            Exit Sub
        Finally
            ' Finally closes gConString on every path, after success, a reported error code or an
            ' exception.
            gConString.Close()
        End Try
    End Sub

End Class
End Namespace
