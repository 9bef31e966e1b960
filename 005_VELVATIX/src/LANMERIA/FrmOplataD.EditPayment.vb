Imports System.Data.SqlClient

Namespace LANMERIA
Partial Public Class FrmOplataD
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves the edits to an existing payment by running the stored procedure U_OPLATA_UPDATE, then
    ''' reports the outcome. Three validation calls run first, and any one returning False stops the
    ''' method before the database is touched. MakeSomeParameters is then called, and the command
    ''' text is built from form controls and several string fields. The procedure's return code,
    ''' read from the result set, picks the branch. On success the other open list forms are
    ''' refreshed and repositioned. On a known failure the method selects the tab holding the
    ''' offending control and focuses it.
    ''' </summary>
    Private Sub EditOplata()
        Dim DA As SqlDataAdapter
        Dim DS As New DataSet
        Dim RC As Integer    'Код возврата

        ' The checks run in this order and each one can end the method. A failed check leaves the
        ' record unchanged and shows nothing further from this method.
        If Check() = False Then
            Exit Sub
        End If

        If CheckControlMsg("EDIT") = False Then
            Exit Sub
        End If

        If CheckControlDouble("EDIT") = False Then  'проверка уникальности КОДА
            Exit Sub
        End If

        ' This runs after validation and before the SQL text is built. That text splices in
        ' BANK_ID, SCHET_ID, PS_ID, TYPE, TYPE_99010, PARTNER_ID and IN_PART_BANK_ID unquoted.
        ' Each must therefore already be numeric text or the literal NULL.
        MakeSomeParameters()

        Try

            ' Each optional field writes either the keyword NULL or its @placeholder, depending on
            ' whether its trimmed text is empty. For example, a tbN_PLAT holding only spaces gives
            ' "@N_PLAT = NULL". DIRECTION becomes '1' for the first combo item and '2' for any
            ' other. PRIZ_OUT is 'N' when checked and NULL otherwise. D_VAL and SUM_VAL are
            ' inlined as formatted literals rather than parameters. The trailing "@RC = 0" is an
            ' input, and the real code comes back in the result set.
            DA = New SqlDataAdapter( _
                    "EXECUTE U_OPLATA_UPDATE " & _
                    "@RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & ", " & _
                    " @OPL_ID      = " & ID_Saved.ToString & ", " & _
                    " @NPP         = @NPP, " & _
                    " @DIRECTION   = '" & IIf(cmbDIRECTION.SelectedIndex = 0, "1", "2") & "', " & _
                    " @BANK_ID     = " & BANK_ID & ", " & _
                    " @SCHET_ID    = " & SCHET_ID & ", " & _
                    " @KODOP       = @KODOP, " & _
                    " @VALP        = @VALP, " & _
                    " @SUMP        = " & FormatSumForSQL(tbSUMP.Text.Trim) & ", " & _
                    "@VALK        = " & IIf(cmbVALK.Text.Trim.Length = 0, "NULL", "@VALK") & ", " & _
                    " @SUMK        = " & FormatSumForSQL(tbSUMK.Text.Trim) & ", " & _
                    "@KKURS       = " & FormatSumForSQL(tbKKURS.Text.Trim) & ", " & _
                    "@KODS        = @KODS, " & _
                    "@PS_ID       = " & PS_ID & ", " & _
                    " @N_PS_OLD    = " & IIf(tbN_PS_OLD.Text.Trim.Length = 0, "NULL", "@N_PS_OLD") & ", " & _
                    " @D_PLAT      = " & FormatDateForSQL(tbD_PLAT.Text.Trim) & ", " & _
                    " @N_PLAT      = " & IIf(tbN_PLAT.Text.Trim.Length = 0, "NULL", "@N_PLAT") & ", " & _
                    " @D_REFER     = " & FormatDateForSQL(tbD_REFER.Text.Trim) & ", " & _
                    " @N_REFER     = " & IIf(tbN_REFER.Text.Trim.Length = 0, "NULL", "@N_REFER") & ", " & _
                    " @PRIZ_OUT    = " & IIf(ChkPRIZ_OUT.Checked = False, "NULL", "'N'") & ", " & _
                    " @N_KONTR     = " & IIf(tbN_KONTR.Text.Trim.Length = 0, "NULL", "@N_KONTR") & ", " & _
                    " @PRIM        = " & IIf(tbPRIM.Text.Trim.Length = 0, "NULL", "@PRIM") & ", " & _
                    " @USER_ID	   = @USER_ID, " & _
                    "@TYPE        = " & TYPE & " , " & _
                    " @TYPE_99010  = " & TYPE_99010 & " , " & _
                    " @KODS_IN_BANK = " & IIf(cmbKODS_IN_BANK.Text.Trim.Length = 0, "NULL", "@KODS_IN_BANK") & ", " & _
                    " @PARTNER_ID  = " & PARTNER_ID & ", " & _
                    " @IN_PART_BANK_ID = " & IN_PART_BANK_ID & ", " & _
                    " @D_VAL         = " & IIf(tbD_VAL.Text.Trim.Length = 0, "NULL", FormatDateForSQL(tbD_VAL.Text.Trim)) & ", " & _
                    " @KOD_VAL       = " & IIf(cmbKOD_VAL.Text.Trim.Length = 0, "NULL", "@KOD_VAL") & ", " & _
                    " @SUM_VAL       = " & IIf(tbSUM_VAL.Text.Trim.Length = 0, "NULL", FormatSumForSQL(tbSUM_VAL.Text.Trim)) & ", " & _
                    " @VID_USLUG     = " & IIf(cmbVID_USLUG.Text.Trim.Length = 0, "NULL", "@VID_USLUG") & ", " & _
                    " @VID_DIRECTION = " & IIf(cmbVID_DIRECTION.Text.Trim.Length = 0, "NULL", "@VID_DIRECTION") & ", " & _
                    " @PRIM_USLUG    = " & IIf(tbPRIM_USL.Text.Trim.Length = 0, "NULL", "@PRIM_USLUG") & ", " & _
                    " @PRIM_BANK     = " & IIf(tbPRIM_BANK.Text.Trim.Length = 0, "NULL", "@PRIM_BANK") & ", " & _
                    " @RC            = 0", gConString)
            ' The invariant culture makes the dot the decimal separator, whatever the Windows
            ' regional settings are. Text that cannot be parsed, including an empty box, throws
            ' here and lands in the Catch block before anything runs.
            DA.SelectCommand.Parameters.Add("@NPP", SqlDbType.Decimal).Value = Decimal.Parse(tbNPP.Text.ToString.Trim, System.Globalization.CultureInfo.InvariantCulture)
            ' KODOP and VALP are passed as typed, without Trim. The parameters below them are
            ' trimmed.
            DA.SelectCommand.Parameters.Add("@KODOP", SqlDbType.VarChar).Value = cmbKODOP.Text.ToString
            DA.SelectCommand.Parameters.Add("@VALP", SqlDbType.VarChar).Value = cmbVALP.Text.ToString
            ' These parameters are added whatever the text contains. When the command text used
            ' NULL instead of the placeholder, the parameter is declared but never referenced.
            DA.SelectCommand.Parameters.Add("@VALK", SqlDbType.VarChar).Value = cmbVALK.Text.Trim
            DA.SelectCommand.Parameters.Add("@KODS", SqlDbType.VarChar).Value = cmbCountry.Text.Trim
            DA.SelectCommand.Parameters.Add("@N_PS_OLD", SqlDbType.VarChar).Value = tbN_PS_OLD.Text.Trim
            DA.SelectCommand.Parameters.Add("@N_PLAT", SqlDbType.VarChar).Value = tbN_PLAT.Text.Trim
            DA.SelectCommand.Parameters.Add("@N_REFER", SqlDbType.VarChar).Value = tbN_REFER.Text.Trim
            DA.SelectCommand.Parameters.Add("@N_KONTR", SqlDbType.VarChar).Value = tbN_KONTR.Text.Trim
            DA.SelectCommand.Parameters.Add("@PRIM", SqlDbType.VarChar).Value = tbPRIM.Text.Trim
            DA.SelectCommand.Parameters.Add("@USER_ID", SqlDbType.VarChar).Value = gAppUserName.ToString
            DA.SelectCommand.Parameters.Add("@KODS_IN_BANK", SqlDbType.VarChar).Value = cmbKODS_IN_BANK.Text.Trim
            DA.SelectCommand.Parameters.Add("@KOD_VAL", SqlDbType.VarChar).Value = cmbKOD_VAL.Text.Trim
            DA.SelectCommand.Parameters.Add("@VID_USLUG", SqlDbType.VarChar).Value = cmbVID_USLUG.Text.Trim
            DA.SelectCommand.Parameters.Add("@VID_DIRECTION", SqlDbType.VarChar).Value = cmbVID_DIRECTION.Text.Trim
            DA.SelectCommand.Parameters.Add("@PRIM_USLUG", SqlDbType.VarChar).Value = tbPRIM_USL.Text.Trim()
            DA.SelectCommand.Parameters.Add("@PRIM_BANK", SqlDbType.VarChar).Value = tbPRIM_BANK.Text.Trim()
            ' Fill runs the EXECUTE as the adapter's select command. The procedure must return at
            ' least one result set carrying an RC column.
            DS.Clear()
            DA.Fill(DS)


            ' If no table or no row comes back, or RC is not numeric, this line throws and the
            ' Catch block reports the error.
            RC = CInt(DS.Tables(0).Rows(0).Item("RC"))
            Select Case RC
                Case 0 'Изменения успешно выполнены
                    MsgBox("Изменения внесены в базу данных.", MsgBoxStyle.Information, Me.Text)
                    ' The list form is reloaded with ID_Saved so it can show the edited payment.
                    ' RecalcOstatok runs first.
                    RecalcOstatok()
                    Call FrmOplata.Load_Grid(ID_Saved)

                    ' Each related form is repositioned only when its key is not the text NULL.
                    ' This same sentinel is what the command text received, and it keeps CInt from
                    ' being given non-numeric text.
                    If BANK_ID.Trim <> "NULL" Then
                        Call PositionInGrid("FrmBanks", FrmBanks.intStateFrm, FrmBanks.FGrid, FrmBanks.intFGridRowCount, FrmBanks.FTS, FrmBanks.FTSColumnsCount, "BANK_ID", CInt(BANK_ID))
                    End If

                    If SCHET_ID.Trim <> "NULL" Then
                        Call PositionInGrid2("FrmScheta", FrmScheta.intStateFrm, FrmScheta.FGrid, FrmScheta.intFGridRowCount, FrmScheta.FTS, FrmScheta.FTSColumnsCount, "SCHET_ID", CInt(SCHET_ID), "RESIDENT_ID", RESIDENT_ID_Saved)
                    End If

                    If PARTNER_ID.Trim <> "NULL" Then
                        Call PositionInGrid("FrmIn_Partner", FrmIn_Partner.intStateFrm, FrmIn_Partner.FGrid, FrmIn_Partner.intFGridRowCount, FrmIn_Partner.FTS, FrmIn_Partner.FTSColumnsCount, "PARTNER_ID", CInt(PARTNER_ID))
                    End If

                    ' The partner combo on FrmIn_Part_Banks is positioned before its grid. The
                    ' grid lookup below needs both the partner key and the bank key to be real
                    ' numbers.
                    If PARTNER_ID.Trim <> "NULL" Then
                        Call PositionInCmb("FrmIn_Part_Banks", FrmIn_Part_Banks.intStateFrm, FrmIn_Part_Banks.FCmbIN_PART, FrmIn_Part_Banks.FCmbIN_PART_ID, CInt(PARTNER_ID))
                    End If
                    If PARTNER_ID.Trim <> "NULL" And IN_PART_BANK_ID.Trim <> "NULL" Then
                        Call PositionInGrid2("FrmIn_Part_Banks", FrmIn_Part_Banks.intStateFrm, FrmIn_Part_Banks.FGrid, FrmIn_Part_Banks.intFGridRowCount, FrmIn_Part_Banks.FTS, FrmIn_Part_Banks.FTSColumnsCount, "IN_PART_BANK_ID", CInt(IN_PART_BANK_ID), "PARTNER_ID", CInt(PARTNER_ID))
                    End If

                ' Codes 10, 15 and 100 only show a message. No single field is to blame for them,
                ' so focus stays where it was.
                Case 10 '  Ошибка при коррекции Платежа.
                    MsgError("Ошибка при коррекции Платежа.", Me.Text)

                Case 15 '  Платёж не найден. Обновите списочную форму.
                    MsgError("Платёж не найден. Обновите списочную форму.", Me.Text)

                Case 40  '  Код валюты платежа отсутствует в справочнике.
                    MsgError("Код валюты платежа отсутствует в справочнике.", Me.Text)
                    ' For field-specific codes the form stays open with the edits intact. The
                    ' matching tab is selected before Focus so that the focused control is visible
                    ' and can be corrected and saved again.
                    tabOPLATA_D.SelectedTab = tabOPLATA
                    cmbVALP.Focus()

                Case 45  '  Код валюты цены контракта отсутствует в справочнике.
                    MsgError("Код валюты цены контракта отсутствует в справочнике.", Me.Text)
                    tabOPLATA_D.SelectedTab = tabOPLATA
                    cmbVALK.Focus()

                Case 46  '  Код валюты корреспондентского счёта отсутствует в справочнике.
                    MsgError("Код валюты корреспондентского счёта отсутствует в справочнике.", Me.Text)
                    tabOPLATA_D.SelectedTab = tabUSLUGI
                    cmbKOD_VAL.Focus()

                Case 50  '  Код вида валютной операции отсутствует в справочнике.
                    MsgError("Код вида валютной операции отсутствует в справочнике.", Me.Text)
                    tabOPLATA_D.SelectedTab = tabOPLATA
                    cmbKODOP.Focus()

                Case 90  '  Код страны банка отправителя (получателя) платежа отсутствует в справочнике.
                    MsgError("Код страны банка отправителя (получателя) платежа отсутствует в справочнике.", Me.Text)
                    tabOPLATA_D.SelectedTab = tabIN_PART
                    cmbCountry.Focus()

                Case 95  '  Код страны банка - нерезидента отсутствует в справочнике.
                    MsgError("Код страны банка - нерезидента отсутствует в справочнике.", Me.Text)
                    tabOPLATA_D.SelectedTab = tabOPLATA
                    cmbKODS_IN_BANK.Focus()

                ' Code 99 means the new contract-currency sum is below what has already been
                ' distributed, so tbSUMK is focused.
                Case 99  '  Сумма в валюте цены контракта не может быть меньше распределённой суммы.
                    MsgError("Сумма в валюте цены контракта не может быть меньше распределённой суммы.", Me.Text)
                    tabOPLATA_D.SelectedTab = tabOPLATA
                    tbSUMK.Focus()

                Case 100  '  Ошибка при регистрации события.
                    MsgError("Ошибка при регистрации события.", Me.Text)

                Case 130  '  Дублирование номера платежа.
                    MsgError("Дублирование номера платежа.", Me.Text)
                    tabOPLATA_D.SelectedTab = tabOPLATA
                    tbNPP.Focus()

                ' Codes 201–205 reject changes to fields that are locked once the payment is
                ' distributed. Each code focuses the control for its field: the deal passport, the
                ' contract currency, the direction, the operation code or its detail.
                Case 201 '  Платёж распределён: менять Паспорт сделки нельзя.
                    MsgError("Платёж распределён: менять Паспорт сделки нельзя.", Me.Text)
                    tabOPLATA_D.SelectedTab = tabOPLATA
                    cmbPS.Focus()

                Case 202  '  Платёж распределён: менять Код валюты цены контракта нельзя.
                    MsgError("Платёж распределён: менять Код валюты цены контракта нельзя.", Me.Text)
                    tabOPLATA_D.SelectedTab = tabOPLATA
                    cmbVALK.Focus()

                Case 203  '  Платёж распределён: менять направление Платежа нельзя.
                    MsgError("Платёж распределён: менять направление Платежа нельзя.", Me.Text)
                    tabOPLATA_D.SelectedTab = tabOPLATA
                    cmbDIRECTION.Focus()

                Case 204  '  Платёж распределён: менять Код вида валютной операции нельзя.
                    MsgError("Платёж распределён: менять Код вида валютной операции нельзя.", Me.Text)
                    tabOPLATA_D.SelectedTab = tabOPLATA
                    cmbKODOP.Focus()

                Case 205  '  Платёж распределён: менять Детализацию кода вида валютной операции нельзя.
                    MsgError("Платёж распределён: менять Детализацию кода вида валютной операции нельзя.", Me.Text)
                    tabOPLATA_D.SelectedTab = tabOPLATA
                    cmbTYPE.Focus()

                ' Any other code is shown with its number under a separate caption. Nothing is
                ' refreshed in this case.
                Case Else
                    MsgError("Необработанный код возврата: " + RC.ToString, "Сообщение для программиста")
            End Select

        Catch ex As Exception
            ' Any exception raised while parsing, calling the procedure or reading RC is shown
            ' together with its message. Control then goes to Finally.
            MsgError("Ошибка при коррекции информации о Платеже." & ControlChars.NewLine & ex.Message.ToString, Me.Text)
        Finally
            ' Finally closes the shared connection on every path that leaves the Try block,
            ' whether it ends in success or an error. The validation exits happen before Try and
            ' never reach this line.
            gConString.Close()
        End Try

    End Sub

End Class
End Namespace
