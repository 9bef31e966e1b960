Imports VELVATIX.Common.LOGFILE
Imports VELVATIX.Common
Imports System.Data.SqlClient

Namespace VELVATIX
Partial Public Class FrmOplataD
    Inherits System.Windows.Forms.Form

#Region " ДАЛЕЕ СЛЕДУЕТ ПРОЦЕДИРА ОБРАБОТКИ ИЗМЕНЕНИЙ "

    ''' <summary>
    ''' Saves the edited payment. It runs the form checks, builds one EXECUTE of U_OPLATA_UPDATE
    ''' from the controls and the saved ids, then reads the procedure's return code. On an error
    ''' code it shows a message and usually focuses the offending control. On 0 it recalculates the
    ''' balance and repositions the related list forms. A check that fails before the Try returns
    ''' without touching the database or the connection.
    ''' </summary>
    Private Sub EditOplata()        ' ПРОЦЕДИРА ОБРАБОТКИ ЕСТЬ ИЗМЕНЕНИЯ

        '=======================================================================
        Dim ds As DataSet           ' НАБОР ДАННЫХ, ЧИСЛО ТАБЛИЦ ОПРЕДЕЛЯЕТСЯ ОПЕРАТОРОМ SELECT
        Dim da As SqlDataAdapter    ' АДАПТЕР В SQL, СВЯЗУЕМЫЙ НАБОР ДАННЫХ
        ' The procedure's result is taken from a column named RC in the first row of the first
        ' result table, not from an output parameter. The @RC argument below is sent as a literal
        ' 0 and is not read back.
        Dim rc As Integer           ' КОД ВОЗВРАТА ХРАНИМОЙ ПРОЦЕДУРЫ U_OPLATA_UPDATE
        ds = New DataSet
        '=======================================================================
        If Check() = False Then Exit Sub   ' ФОРМАЛЬНАЯ ПРОВЕРКА ДАННЫХ РЕЗИДЕНТА НА ФОРМЕ
        ' The checks run in order and the first one to return False ends the method. With the mode
        ' "EDIT", a failed consistency check means the duplicate check is never run.
        If CheckControlMsg("EDIT") = False Then Exit Sub   ' ПРОВЕРКА СООТВЕСТВИЯ ДАННЫХ НА ТЕКУЩЕЙ ФОРМЕ
        If CheckControlDouble("EDIT") = False Then Exit Sub ' ПРОВЕРКА ДУБЛИРОВАНИЯ ДАННЫХ
        ' BANK_ID, SCHET_ID, PS_ID, PRIZ_138, TYPE, TYPE_99010, PARTNER_ID, IN_PART_BANK_ID,
        ' DOG_ID and DOG_NPP are pasted unquoted into the command text below. Each must therefore
        ' already hold a number or the literal text NULL. The success branch compares four of them
        ' against "NULL" and converts the others with CInt.
        MakeSomeParameters()        ' ПОДГОТОВКА ПАРАМЕТРОВ ДЛЯ ЗАПРОСОВ, ОПРЕДЕЛЯЕМЫХ МАКРОСОМ

        ' The Finally block closes gConString on every path that enters this Try, including each
        ' Exit Sub in the Select Case.
        Try

            ' The whole call is one text batch, and only NPP goes through a real parameter. An
            ' empty optional text field becomes NULL; otherwise the value is trimmed and quoted
            ' with single quotes doubled. For example, cmbKODOP text A'B is sent as 'A''B', and an
            ' empty cmbVALK is sent as NULL. SUMP, SUMK, KKURS, D_PLAT and D_REFER always go
            ' through the formatters, even when empty. D_OZHID, D_VAL and SUM_VAL become NULL when
            ' empty. A checked KOR sends '*' and a checked PRIZ_OUT sends 'N'. Only KONTR_SROK is
            ' uppercased.
            da = New SqlDataAdapter("EXECUTE U_OPLATA_UPDATE @RESIDENT_ID = " & FrmOplataD.RESIDENT_ID_Saved.ToString & ", " & _
                                        " @OPL_ID      = " & FrmOplataD.ID_Saved.ToString & ", " & _
                                        " @NPP         = @NPP_VALUE, " & _
                                        " @DIRECTION   = '" & DIRECTION.Trim & "', " & _
                                        " @BANK_ID     = " & BANK_ID & ", " & _
                                        " @SCHET_ID    = " & SCHET_ID & ", " & _
                                        " @KODOP       = '" & cmbKODOP.Text.Replace("'", "''") & "', " & _
                                        " @VALP        = '" & cmbVALP.Text.Replace("'", "''") & "', " & _
                                        " @SUMP        = " & FormatSumForSQL(tbSUMP.Text.Trim) & "," & _
                                        " @VALK        = " & IIf(cmbVALK.Text.Trim.Length = 0, "NULL", "'" & cmbVALK.Text.Trim.Replace("'", "''") & "'") & ", " & _
                                        " @SUMK        = " & FormatSumForSQL(tbSUMK.Text.Trim) & "," & _
                                        " @KKURS       = " & FormatSumForSQL(tbKKURS.Text.Trim) & "," & _
                                        " @KODS        = '" & cmbCountry.Text.Trim.Replace("'", "''") & "'," & _
                                        " @PS_ID       = " & PS_ID & ", " & _
                                        " @N_PS_OLD    = " & IIf(Len(CheckQuotes(tbN_PS_OLD.Text.Trim)) = 0, "NULL", "'" & CheckQuotes(tbN_PS_OLD.Text.Trim) & "'") & ", " & _
                                        " @D_PLAT      = " & FormatDateForSQL(tbD_PLAT.Text.Trim) & ", " & _
                                        " @N_PLAT      = " & IIf(Len(CheckQuotes(tbN_PLAT.Text.Trim)) = 0, "NULL", "'" & CheckQuotes(tbN_PLAT.Text.Trim) & "'") & ", " & _
                                        " @D_REFER     = " & FormatDateForSQL(tbD_REFER.Text.Trim) & ", " & _
                                        " @N_REFER     = " & IIf(Len(CheckQuotes(tbN_REFER.Text.Trim)) = 0, "NULL", "'" & CheckQuotes(tbN_REFER.Text.Trim) & "'") & ", " & _
                                        " @PRIZ_OUT    = " & IIf(ChkPRIZ_OUT.Checked = False, "NULL", "'N'") & ", " & _
                                        " @PRIZ_138      = " & PRIZ_138 & " , " & _
                                        " @KOR           = " & IIf(chkKOR.Checked = False, "NULL", "'" & "*" & "'").ToString & "," & _
                                        " @D_OZHID       = " & IIf(tbD_OZHID.Text.Trim.Length = 0, "NULL", FormatDateForSQL(tbD_OZHID.Text.Trim)) & ", " & _
                                        " @PRIM        = " & IIf(tbPRIM.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbPRIM.Text.Trim) & "'") & ", " & _
                                        " @USER_ID" & vbTab & "   = '" & gAppUserName.ToString.Replace("'", "''") & "'," & _
                                        " @TYPE        = " & TYPE & " , " & _
                                        " @TYPE_99010  = " & TYPE_99010 & " , " & _
                                        " @KODS_IN_BANK = " & IIf(cmbKODS_IN_BANK.Text.Trim.Length = 0, "NULL", "'" & cmbKODS_IN_BANK.Text.Trim.Replace("'", "''") & "'") & ", " & _
                                        " @PARTNER_ID  = " & PARTNER_ID & ", " & _
                                        " @IN_PART_BANK_ID = " & IN_PART_BANK_ID & ", " & _
                                        " @D_VAL         = " & IIf(tbD_VAL.Text.Trim.Length = 0, "NULL", FormatDateForSQL(tbD_VAL.Text.Trim)) & ", " & _
                                        " @KOD_VAL       = " & IIf(cmbKOD_VAL.Text.Trim.Length = 0, "NULL", "'" & cmbKOD_VAL.Text.Trim.Replace("'", "''") & "'") & ", " & _
                                        " @SUM_VAL       = " & IIf(tbSUM_VAL.Text.Trim.Length = 0, "NULL", FormatSumForSQL(tbSUM_VAL.Text.Trim)) & ", " & _
                                        " @VID_USLUG     = " & IIf(cmbVID_USLUG.Text.Trim.Length = 0, "NULL", "'" & cmbVID_USLUG.Text.Trim.Replace("'", "''") & "'") & ", " & _
                                        " @VID_DIRECTION = " & IIf(cmbVID_DIRECTION.Text.Trim.Length = 0, "NULL", "'" & cmbVID_DIRECTION.Text.Trim.Replace("'", "''") & "'") & ", " & _
                                        " @PRIM_USLUG    = " & IIf(tbPRIM_USL.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbPRIM_USL.Text.Trim) & "'") & ", " & _
                                        " @PRIM_BANK     = " & IIf(tbPRIM_BANK.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbPRIM_BANK.Text.Trim) & "'") & ", " & _
                                        " @DOG_ID        = " & DOG_ID & ", " & _
                                        " @DOG_NPP       = " & DOG_NPP & ", " & _
                                        " @N_KONTR       = " & IIf(Len(CheckQuotes(tbN_KONTR_OLD.Text.Trim)) = 0, "NULL", "'" & CheckQuotes(tbN_KONTR_OLD.Text.Trim) & "'") & ", " & _
                                        " @KONTR_SROK    = " & IIf(cmbKONTR_SROK.Text.Trim.Length = 0, "NULL", "'" & cmbKONTR_SROK.Text.Trim.ToUpper.Replace("'", "''") & "'") & ", " & _
                                        " @RC            = " & "0", gConString)
            ' AddWithValue passes NPP as a String, so the server converts the text to the
            ' procedure's parameter type. Text that does not convert raises an SqlException, which
            ' the Catch reports.
            da.SelectCommand.Parameters.AddWithValue("@NPP_VALUE", tbNPP.Text.ToString.Trim)

            ds.Clear()
            ' Fill opens a closed connection and closes it again afterwards; an already open
            ' connection is left open. Either way the adapter's first result set lands in
            ' ds.Tables(0).
            da.Fill(ds)
            ' A procedure that returns no table or no row makes Tables(0) or Rows(0) throw. A
            ' DBNull RC makes CInt throw. Both cases end in the Catch, not in Case Else.
            rc = CInt(ds.Tables(0).Rows(0)("RC"))
            ' Every non-zero code shows a message and exits without reloading anything. Codes 10,
            ' 15, 55, 56, 57, 100 and 206 only report. The others also select a tab and focus the
            ' control holding the rejected value.
            Select Case rc
                Case 10
                    MsgError("Ошибка при коррекции Платежа.", Me.Text)
                    Exit Sub
                Case 15
                    MsgError("Платёж не найден. Обновите списочную форму.", Me.Text)
                    Exit Sub
                Case 40
                    MsgError("Код валюты платежа отсутствует" & " в справочнике.", Me.Text)
                    ' The tab is selected before Focus because a control on a hidden tab page is
                    ' not visible and cannot take focus.
                    tabOPLATA_D.SelectedTab = tabOPLATA
                    cmbVALP.Focus()
                    Exit Sub
                Case 45
                    MsgError("Код валюты цены контракта (договора) отсутствует в справочнике.", Me.Text)
                    tabOPLATA_D.SelectedTab = tabOPLATA
                    cmbVALK.Focus()
                    Exit Sub
                Case 46
                    MsgError("Код валюты корреспондентского счёта отсутствует в справочнике.", Me.Text)
                    ' Code 46 concerns the correspondent-account currency, so it switches to the
                    ' services tab, not the payment tab used by the other currency codes.
                    tabOPLATA_D.SelectedTab = tabUSLUGI
                    cmbKOD_VAL.Focus()
                    Exit Sub
                Case 47
                    MsgError("Код валюты цены контракта (договора) не соответсвует коду валюты, указанному в контракте (договоре).", Me.Text)
                    tabOPLATA_D.SelectedTab = tabOPLATA
                    cmbVALK.Focus()
                    Exit Sub
                Case 50
                    MsgError("Код вида валютной операции отсутствует в справочнике.", Me.Text)
                    tabOPLATA_D.SelectedTab = tabOPLATA
                    cmbKODOP.Focus()
                    Exit Sub
                Case 51
                    MsgError("Код вида работ, услуг, результатов интеллектуальной деятельности отсутствует в справочнике.", Me.Text)
                    tabOPLATA_D.SelectedTab = tabUSLUGI
                    cmbVID_USLUG.Focus()
                    Exit Sub
                Case 55
                    MsgError("Договор отсутствует в БД.", Me.Text)
                    Exit Sub
                Case 56
                    MsgError("ПС отсутствует в БД.", Me.Text)
                    Exit Sub
                Case 57
                    MsgError("Ссылка платежа одновременно и на Договор и на ПС недопустима.", Me.Text)
                    Exit Sub
                Case 58
                    MsgError("Не определён признак Идентификации платежа (по 117-И или по 138-И).", Me.Text)
                    tabOPLATA_D.SelectedTab = tabOPLATA
                    ' Focus goes to the 138I button even though the code means neither regulation
                    ' flag was determined.
                    RadioBtn_138I.Focus()
                    Exit Sub
                Case 59
                    MsgError("Код ВО не входит в перечень кодов, действующих дату платежа" & _
                            ", или неверная идентификация платежа.", Me.Text)
                    tabOPLATA_D.SelectedTab = tabOPLATA
                    cmbKODOP.Focus()
                    Exit Sub
                Case 60
                    MsgError("Платёж идентифицирован по 117-И, но дата платежа больше " & _
                            "либо равна дате вступления в силу 138-И.", Me.Text)
                    tabOPLATA_D.SelectedTab = tabOPLATA
                    ' For code 60 the cursor goes to the reference date, not the payment date,
                    ' because the message compares the payment date with the 138I start.
                    tbD_REFER.Focus()
                    Exit Sub
                Case 61
                    MsgError("Не указан ожидаемый срок для платежа по ПС с признаком платежа 2,9 или 0" & _
                            " и кодом вида ВО 11100, 21100, 23100 или 23110.", Me.Text)
                    tabOPLATA_D.SelectedTab = tabOPLATA
                    tbD_OZHID.Focus()
                    Exit Sub
                Case 90
                    MsgError("Код страны банка отправителя (получателя) платежа" & _
                            " отсутствует в справочнике.", Me.Text)
                    tabOPLATA_D.SelectedTab = tabIN_PART
                    cmbCountry.Focus()
                    Exit Sub
                Case 95
                    MsgError("Код страны банка - нерезидента отсутствует " & _
                            "в справочнике.", Me.Text)
                    tabOPLATA_D.SelectedTab = tabOPLATA
                    cmbKODS_IN_BANK.Focus()
                    Exit Sub
                Case 99
                    MsgError("Сумма в валюте цены контракта" & _
                            " не может быть меньше распределённой суммы.", Me.Text)
                    tabOPLATA_D.SelectedTab = tabOPLATA
                    tbSUMK.Focus()
                    Exit Sub
                Case 100
                    MsgError("Ошибка при регистрации события.", Me.Text)
                    Exit Sub
                Case 130
                    MsgError("Дублирование номера платежа.", Me.Text)
                    tabOPLATA_D.SelectedTab = tabOPLATA
                    ' A duplicate number reported by the server returns focus to tbNPP, the value
                    ' sent through @NPP_VALUE.
                    tbNPP.Focus()
                    Exit Sub
                    '-------- New -----19.01.2005-- вместо первой пятёрки -----------------------
                Case 201
                    ' Codes 201 to 206 reject changes to a payment that has already been
                    ' distributed; each names the field that may no longer change.
                    MsgError("Платёж распределён: менять Паспорт сделки нельзя.", Me.Text)
                    tabOPLATA_D.SelectedTab = tabOPLATA
                    cmbPS.Focus()
                    Exit Sub
                Case 202
                    MsgError("Платёж распределён: менять Код валюты цены контракта нельзя.", Me.Text)
                    tabOPLATA_D.SelectedTab = tabOPLATA
                    cmbVALK.Focus()
                    Exit Sub
                Case 203
                    MsgError("Платёж распределён: менять направление Платежа нельзя.", Me.Text)
                    tabOPLATA_D.SelectedTab = tabOPLATA
                    ' Code 203 focuses cmbDIRECTION, although the value sent was the DIRECTION
                    ' field and not the combo's text.
                    cmbDIRECTION.Focus()
                    Exit Sub
                Case 204
                    MsgError("Платёж распределён: менять Код вида валютной операции нельзя.", Me.Text)
                    tabOPLATA_D.SelectedTab = tabOPLATA
                    cmbKODOP.Focus()
                    Exit Sub
                Case 205
                    MsgError("Платёж распределён: менять Детализацию кода вида валютной операции нельзя.", Me.Text)
                    tabOPLATA_D.SelectedTab = tabOPLATA
                    cmbTYPE.Focus()
                    Exit Sub
                Case 206
                    MsgError("Платёж распределён: менять Договор (контракт) нельзя.", Me.Text)
                    ' Code 206 has no contract control on this form to focus, so it only reports.
                    Exit Sub
                    '-------- End New ---------------------------
                Case 0
                    ' On success the message is shown before any refresh, so the user has
                    ' confirmed the save before the balance and grids are reloaded.
                    MsgBox("Изменения внесены в базу данных.", MsgBoxStyle.Information, Me.Text)

                    '+++  НОВОЕ ПРИСТРОЙСТВО ДЛЯ РЕКЛАКУЛИРОВАНИЯ СУММЫ ПРИ ИЗМЕНЕНАХ +++
                    RecalcOstatok()   ' пересчет сумм ОСТАТКА на лицевом счете
                    ' The payment list is reloaded with the edited payment's id after the balance
                    ' recalculation.
                    FrmOplata.Load_Grid(FrmOplataD.ID_Saved)
                    ' Each related form is repositioned only when its id field holds a value
                    ' rather than the text NULL. If CInt fails on that text, the exception goes to
                    ' the Catch and is reported as a procedure error, even though the update has
                    ' already succeeded.
                    If BANK_ID.Trim <> "NULL" Then
                        VELVATIX.REFRESH.PositionInGrid("FrmBanks", FrmBanks.intStateFrm, FrmBanks.FGrid, FrmBanks.intFGridRowCount, FrmBanks.FTS, FrmBanks.FTSColumnsCount, "BANK_ID", CInt(BANK_ID))
                    End If
                    If SCHET_ID.Trim <> "NULL" Then
                        ' The account grid is located by two keys, SCHET_ID together with the
                        ' saved RESIDENT_ID, hence PositionInGrid2.
                        VELVATIX.REFRESH.PositionInGrid2("FrmScheta", FrmScheta.intStateFrm, FrmScheta.FGrid, FrmScheta.intFGridRowCount, FrmScheta.FTS, FrmScheta.FTSColumnsCount, "SCHET_ID", CInt(SCHET_ID), "RESIDENT_ID", FrmOplataD.RESIDENT_ID_Saved)
                    End If
                    If PARTNER_ID.Trim <> "NULL" Then
                        VELVATIX.REFRESH.PositionInGrid("FrmIn_Partner", FrmIn_Partner.intStateFrm, FrmIn_Partner.FGrid, FrmIn_Partner.intFGridRowCount, FrmIn_Partner.FTS, FrmIn_Partner.FTSColumnsCount, "PARTNER_ID", CInt(PARTNER_ID))
                    End If
                    If PARTNER_ID.Trim <> "NULL" Then
                        ' The partner combo on FrmIn_Part_Banks is set before that form's bank
                        ' grid is positioned in the next block.
                        VELVATIX.REFRESH.PositionInCmb("FrmIn_Part_Banks", FrmIn_Part_Banks.intStateFrm, FrmIn_Part_Banks.FCmbIN_PART, FrmIn_Part_Banks.FCmbIN_PART_ID, CInt(PARTNER_ID))
                    End If
                    If PARTNER_ID.Trim <> "NULL" And IN_PART_BANK_ID.Trim <> "NULL" Then
                        ' The partner-bank grid needs both ids, so it is skipped whenever either
                        ' the partner or the partner bank is NULL.
                        VELVATIX.REFRESH.PositionInGrid2("FrmIn_Part_Banks", FrmIn_Part_Banks.intStateFrm, FrmIn_Part_Banks.FGrid, FrmIn_Part_Banks.intFGridRowCount, FrmIn_Part_Banks.FTS, FrmIn_Part_Banks.FTSColumnsCount, "IN_PART_BANK_ID", CInt(IN_PART_BANK_ID), "PARTNER_ID", CInt(PARTNER_ID))
                    End If
                Case Else
                    ' An unknown code is shown with a developer caption instead of the form title;
                    ' nothing is reloaded.
                    MsgError("Необработанный код возврата процедуры U_OPLATA_UPDATE" & _
                                                                    ": " & rc.ToString, "Сообщение для программиста")
            End Select
        Catch ex As Exception
            ' Any exception lands here, including one raised during the refresh after a successful
            ' save and the lookup failures on the result table.
            MsgError("Ошибка при выполнении хранимой процедуры U_OPLATA_UPDATE" & _
                                                            ": " & vbCrLf & ex.Message.ToString, Me.Text)
        Finally
            ' This close runs only after the Try was entered. The early returns from the checks
            ' before it leave the connection as they found it.
            gConString.Close()
        End Try

    End Sub

#End Region

#Region " Автоматически сгенерированные участки кода "

#End Region

End Class
End Namespace
