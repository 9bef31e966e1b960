' Loads one rouble receipt line, keyed by resident, certificate number and line number, from
' U_SPR_RUB_SELECT_BY_NPP into the form, and inserts a new line through U_SPR_RUB_INSERT. Combo
' boxes are matched to the lookup datasets DS_Banks, DS_RUB_SCHET, DS_RUB_PS, DS_UpolnomBID and
' DS_UpolnomRID by row position, so a combo's SelectedIndex also works as a row index into its
' table; Add reads the IDs back the same way. The Add button sends the form to Add when either add
' flag is set and to Edit otherwise. Add must call MakeSomeParameters before it builds its
' statement, because that call sets NumberSpravki and FLAG_READY_TO_BANK. Both database routines
' close gConString in Finally.
Imports System.Data.SqlClient

Namespace VELVATIX
Partial Public Class FrmSPR_RUBD
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies the first returned row into the controls. Each nullable column maps to empty text or
    ''' a SelectedIndex of -1. If no row comes back, it reports an error and closes the form. An
    ''' exception is only reported, and the form stays open.
    ''' </summary>
    Private Sub FillFields()
        Dim DS As New DataSet
        Dim DA As SqlDataAdapter

        Try
            ' The three saved keys are written into the statement text through ToString, not
            ' passed as parameters.
            DA = New SqlDataAdapter("EXECUTE U_SPR_RUB_SELECT_BY_NPP " & _
                                     " @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & _
                                    ", @SPR_ID      = " & SPR_ID_Saved.ToString & _
                                    ", @NPP         = " & NPP_Saved.ToString, gConString)
            DA.Fill(DS)

            ' Only row 0 is read, and any further rows are ignored.
            If DS.Tables(0).Rows.Count > 0 Then
                tbNumberSpravki.Text = SPR_ID_Saved.ToString

                If IsDBNull(DS.Tables(0).Rows(0)("D_PRED")) = True Then
                    tbD_PRED.Text = ""
                Else
                    ' D_PRED and D_ZACH go through Trim and CDate, so the value is turned into a
                    ' string and parsed again under the current culture. D_PRED_BANK is formatted
                    ' directly. In both cases dd.MM.yyyy gives a two-digit day and month separated
                    ' by dots.
                    tbD_PRED.Text = Format(CDate(Trim(DS.Tables(0).Rows(0)("D_PRED"))), "dd.MM.yyyy")
                End If

                If IsDBNull(DS.Tables(0).Rows(0)("D_PRED_BANK")) Then
                    tbD_PRED_BANK.Text = ""
                Else
                    tbD_PRED_BANK.Text = Format(DS.Tables(0).Rows(0)("D_PRED_BANK"), "dd.MM.yyyy")
                End If

                Dim ii As Integer

                'выбираем строку в комбо Банк
                If IsDBNull(DS.Tables(0).Rows(0)("BANK_ID")) = True Then
                    cmbBanks.SelectedIndex = -1
                Else
                    ' Linear scan with no early exit, so the last matching row wins. If no row
                    ' matches, the combo keeps whatever index it had before, and it is not reset
                    ' to -1.
                    For ii = 0 To DS_Banks.Tables(0).Rows.Count - 1
                        If CInt(DS_Banks.Tables(0).Rows(ii)("BANK_ID")) = CInt(DS.Tables(0).Rows(0)("BANK_ID")) Then
                            cmbBanks.SelectedIndex = ii
                        End If
                    Next ii
                End If

                If IsDBNull(DS.Tables(0).Rows(0)("D_UNLOAD")) = True Then
                    tbD_UnLoad.Text = ""
                    ' The clear button for the unload date is enabled only when a date is shown.
                    BtnClrD_UnLoad.Enabled = False
                Else
                    ' Unlike the other dates, this one shows the 24-hour time as well.
                    tbD_UnLoad.Text = Format(DS.Tables(0).Rows(0)("D_UNLOAD"), "dd.MM.yyyy HH:mm")
                    BtnClrD_UnLoad.Enabled = True
                End If

                ' Any non-null value ticks the box. On insert, MakeSomeParameters writes '*' for a
                ' ticked box and NULL for an unticked one.
                If IsDBNull(DS.Tables(0).Rows(0)("FLAG_READY_TO_BANK")) Then
                    ChbFlagReadyToBank.Checked = False
                Else
                    ChbFlagReadyToBank.Checked = True
                End If
                ' Runs only after the checkbox holds the loaded value.
                SetFlagReadyToBank()

                tbNPP.Text = NPP_Saved.ToString

                'выбираем строку в комбо Счет
                If IsDBNull(DS.Tables(0).Rows(0)("SCHET_ID")) = True Then
                    cmbNumSchet.SelectedIndex = -1
                Else
                    For ii = 0 To DS_RUB_SCHET.Tables(0).Rows.Count - 1
                        If CInt(DS_RUB_SCHET.Tables(0).Rows(ii)("SCHET_ID")) = CInt(DS.Tables(0).Rows(0)("SCHET_ID")) Then
                            cmbNumSchet.SelectedIndex = ii
                        End If
                    Next ii
                End If

                If IsDBNull(DS.Tables(0).Rows(0)("D_ZACH")) = True Then
                    tbD_ZACH.Text = ""
                Else
                    tbD_ZACH.Text = Format(CDate(Trim(DS.Tables(0).Rows(0)("D_ZACH"))), "dd.MM.yyyy")
                End If


                If IsDBNull(DS.Tables(0).Rows(0)("KODOP")) = True Then
                    cmbKODOP.SelectedIndex = -1
                Else
                    ' FindStringExact returns -1 when the code is not in the list. Setting Text
                    ' afterwards still shows a code that is not in the list.
                    cmbKODOP.SelectedIndex = cmbKODOP.FindStringExact(Trim(DS.Tables(0).Rows(0)("KODOP")))
                    cmbKODOP.Text = Trim(DS.Tables(0).Rows(0)("KODOP"))
                End If

                If IsDBNull(DS.Tables(0).Rows(0)("SUM_RUB")) = True Then
                    tbSUM_RUB.Text = ""
                Else
                    tbSUM_RUB.Text = Trim(DS.Tables(0).Rows(0)("SUM_RUB"))
                End If

                'выбираем строку в комбо Назначение платежа
                If IsDBNull(DS.Tables(0).Rows(0)("PS_ID")) = True Then
                    cmbPS.SelectedIndex = -1
                Else
                    For ii = 0 To DS_RUB_PS.Tables(0).Rows.Count - 1
                        If (CInt(DS.Tables(0).Rows(0)("PS_ID")) = CInt(DS_RUB_PS.Tables(0).Rows(ii)("PS_ID"))) Then
                            cmbPS.SelectedIndex = ii
                        End If
                    Next ii
                End If

                'выбираем строку в комбо код валюты цены
                If IsDBNull(DS.Tables(0).Rows(0)("VALK")) = True Then
                    cmbVALK.SelectedIndex = -1
                Else
                    ' There is no Text fallback here, so a currency code missing from the list
                    ' leaves the combo empty.
                    cmbVALK.SelectedIndex = cmbVALK.FindStringExact(Trim(DS.Tables(0).Rows(0)("VALK")))
                End If

                If IsDBNull(DS.Tables(0).Rows(0)("SUM_VALK")) = True Then
                    tbSUMK.Text = ""
                Else
                    ' Numeric columns become text through the default string conversion, so the
                    ' decimal separator follows the current culture.
                    tbSUMK.Text = Trim(DS.Tables(0).Rows(0)("SUM_VALK"))
                End If

                If IsDBNull(DS.Tables(0).Rows(0)("KKURS")) = True Then
                    tbKKURS.Text = ""
                Else
                    tbKKURS.Text = Trim(DS.Tables(0).Rows(0)("KKURS"))
                End If


                If IsDBNull(DS.Tables(0).Rows(0)("PRIM")) = True Then
                    tbPrim.Text = ""
                Else
                    tbPrim.Text = DS.Tables(0).Rows(0)("PRIM").ToString.Trim
                End If

                Dim I As Integer
                If IsDBNull(DS.Tables(0).Rows(0)("UPOLNOMB_ID")) Then ' если UPOLNOMB_ID = NULL
                    cmbFIOUpolnomB.SelectedIndex = -1
                Else
                    'ищем UPOLNOMB_ID в комбо
                    For I = 0 To DS_UpolnomBID.Tables(0).Rows.Count - 1
                        ' Same positional scan as the bank combo, matched on UPOLNOMB_ID.
                        If CInt(DS.Tables(0).Rows(0)("UPOLNOMB_ID")) = CInt(DS_UpolnomBID.Tables(0).Rows(I)("UPOLNOMB_ID")) Then
                            cmbFIOUpolnomB.SelectedIndex = I
                        End If
                    Next
                End If

                If IsDBNull(DS.Tables(0).Rows(0)("UPOLNOMR_ID1")) Then   ' если UPOLNOMR_ID1 = NULL
                    cmbFIOUpolnomR1.SelectedIndex = -1
                Else
                    'ищем UPOLNOMR_ID1 в комбо
                    For I = 0 To DS_UpolnomRID.Tables(0).Rows.Count - 1
                        ' Both UPOLNOMR_ID1 and UPOLNOMR_ID2 are looked up in the same
                        ' DS_UpolnomRID table by its UPOLNOMR_ID column.
                        If CInt(DS.Tables(0).Rows(0)("UPOLNOMR_ID1")) = CInt(DS_UpolnomRID.Tables(0).Rows(I)("UPOLNOMR_ID")) Then
                            cmbFIOUpolnomR1.SelectedIndex = I
                        End If
                    Next
                End If

                If IsDBNull(DS.Tables(0).Rows(0)("UPOLNOMR_ID2")) Then   ' если UPOLNOMR_ID2 = NULL
                    cmbFIOUpolnomR2.SelectedIndex = -1
                Else
                    'ищем UPOLNOMR_ID2 в комбо
                    For I = 0 To DS_UpolnomRID.Tables(0).Rows.Count - 1
                        If CInt(DS.Tables(0).Rows(0)("UPOLNOMR_ID2")) = CInt(DS_UpolnomRID.Tables(0).Rows(I)("UPOLNOMR_ID")) Then
                            cmbFIOUpolnomR2.SelectedIndex = I
                        End If
                    Next
                End If


                If IsDBNull(DS.Tables(0).Rows(0)("SPR_ID_BANK")) = True Then
                    LblBankInfo.Text = ""
                Else
                    ' For example, SPR_ID_BANK 12 with NPP_BANK 3 gives "В Банке: справка № 12
                    ' строка № 3". The line part is appended only when NPP_BANK is not null.
                    LblBankInfo.Text = "В Банке: справка № " + DS.Tables(0).Rows(0)("SPR_ID_BANK").ToString
                    If IsDBNull(DS.Tables(0).Rows(0)("NPP_BANK")) = False Then LblBankInfo.Text += " строка № " + DS.Tables(0).Rows(0)("NPP_BANK").ToString
                End If
            Else
                MsgError("Поступление валюты РФ не найдено. Обновите список Справок о поступлении валюты РФ.", Me.Text)
                ' Closes the form when the requested line no longer exists, so no empty record is
                ' left open for editing.
                Me.Close()
            End If

        Catch myException As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_SPR_RUB_SELECT_BY_NPP: " + vbCrLf + myException.Message.ToString, Me.Text)
        Finally
            gConString.Close()
        End Try
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' Add runs when either add mode is on, and Edit runs otherwise.
        If Priz_ADD_Spr = True Or Priz_ADD_Opr = True Then
            Add()
        Else
            Edit()
        End If
    End Sub


    ''' <summary>
    ''' Prepares two values used by Add. NumberSpravki comes from the certificate combo only when
    ''' the parent is FrmOplata (compared case-insensitively) and only a line is being added.
    ''' Otherwise it comes from the text box. FLAG_READY_TO_BANK holds SQL literal text, quoted '*'
    ''' or NULL, because it is concatenated straight into the statement.
    ''' </summary>
    Private Sub MakeSomeParameters()

        If Parent_Form.ToUpper = "FrmOplata".ToUpper And Priz_ADD_Spr = False And Priz_ADD_Opr = True Then
            NumberSpravki = cmbNumberSpravki.Text.Trim
        Else
            NumberSpravki = tbNumberSpravki.Text.Trim
        End If

        If (ChbFlagReadyToBank.Checked = False) Then
            FLAG_READY_TO_BANK = "NULL"
        Else
            FLAG_READY_TO_BANK = "'*'"
        End If

    End Sub

    ''' <summary>
    ''' Validates with Check and prepares the parameters. It then executes the insert and reads a
    ''' return code from column RC of the first result row, and each code selects a message and
    ''' which control gets focus.
    ''' </summary>
    Private Sub Add()
        Dim DS As New DataSet
        Dim DA As SqlDataAdapter
        Dim RC As Integer

        If Check() = False Then
            Exit Sub
        End If

        MakeSomeParameters()

        Try
            ' Bank, account and payment-purpose IDs are taken from the lookup rows at each combo's
            ' SelectedIndex. An index of -1 raises an exception, which is caught below. An empty
            ' bank date becomes the literal NULL. @FRAG_ADD_SPR is 1 only when both add flags are
            ' set. @RC is sent as 0, and the outcome is read from the returned row.
            DA = New SqlDataAdapter("EXECUTE U_SPR_RUB_INSERT " & _
                                    "@RESIDENT_ID   = " + RESIDENT_ID_Saved.ToString + _
                                    ", @SPR_ID        = @SPR_ID" & _
                                    ", @NPP           = @NPP" & _
                                    ", @BANK_ID       = " & DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex)("BANK_ID").ToString.Trim & _
                                    ", @SCHET_ID		= " & DS_RUB_SCHET.Tables(0).Rows(cmbNumSchet.SelectedIndex)("SCHET_ID").ToString.Trim & _
                                    ", @D_PRED        = " & FormatDateForSQL(tbD_PRED.Text.Trim) & _
                                    ", @D_PRED_BANK   = " & IIf(tbD_PRED_BANK.Text.Trim.Length = 0, "NULL", FormatDateForSQL(tbD_PRED_BANK.Text.Trim)).ToString & _
                                    ", @D_ZACH        = " & FormatDateForSQL(tbD_ZACH.Text.Trim) & _
                                    ", @KODOP         = @KODOP" & _
                                    ", @VALK          = @VALK" & _
                                    ",  @PRIM          = @PRIM" & _
                                    ",  @FLAG_READY_TO_BANK     = " & FLAG_READY_TO_BANK & _
                                    " ,  @SUM_RUB       = " & FormatSumForSQL(tbSUM_RUB.Text.Trim) & _
                                    ", @SUM_VALK      = " & FormatSumForSQL(tbSUMK.Text.Trim) & _
                                    ", @KKURS         = " & FormatSumForSQL(tbKKURS.Text.Trim) & _
                                    ", @PS_ID         = " & DS_RUB_PS.Tables(0).Rows(cmbPS.SelectedIndex)("PS_ID").ToString.Trim & _
                                    ", @FIO_UPOLNOMR1 = @FIO_UPOLNOMR1" & _
                                    ", @DOL_UPOLNOMR1 = @DOL_UPOLNOMR1" & _
                                    ", @FIO_UPOLNOMR2 = @FIO_UPOLNOMR2" & _
                                    ", @DOL_UPOLNOMR2 = @DOL_UPOLNOMR2" & _
                                    ", @FIO_UPOLNOMB  = @FIO_UPOLNOMB" & _
                                    ", @DOL_UPOLNOMB  = @DOL_UPOLNOMB" & _
                                    ", @FRAG_ADD_SPR  = " & IIf(Priz_ADD_Spr = True And Priz_ADD_Opr = True, "1", "NULL").ToString & _
                                    ", @USER_ID	    = @USER_ID" & _
                                    ", @RC            = 0" _
                                    , gConString)
            ' AddWithValue types each parameter from its .NET value. SPR_ID and NPP are sent as
            ' strings.
            DA.SelectCommand.Parameters.AddWithValue("@SPR_ID", NumberSpravki.Trim)
            DA.SelectCommand.Parameters.AddWithValue("@NPP", tbNPP.Text.Trim)
            DA.SelectCommand.Parameters.AddWithValue("@KODOP", cmbKODOP.Text.Trim)
            ' An empty optional field becomes DBNull, so the procedure receives NULL instead of an
            ' empty string.
            DA.SelectCommand.Parameters.AddWithValue("@VALK", IIf(cmbVALK.Text.Trim.Length = 0, DBNull.Value, cmbVALK.Text.Trim))
            DA.SelectCommand.Parameters.AddWithValue("@PRIM", IIf(tbPrim.Text.Trim.Length = 0, DBNull.Value, tbPrim.Text.Trim))
            DA.SelectCommand.Parameters.AddWithValue("@FIO_UPOLNOMR1", IIf(cmbFIOUpolnomR1.Text.Trim.Length = 0, DBNull.Value, cmbFIOUpolnomR1.Text.Trim))
            DA.SelectCommand.Parameters.AddWithValue("@DOL_UPOLNOMR1", IIf(tbDOLUpolnomR1.Text.Trim.Length = 0, DBNull.Value, tbDOLUpolnomR1.Text.Trim))
            DA.SelectCommand.Parameters.AddWithValue("@FIO_UPOLNOMR2", IIf(cmbFIOUpolnomR2.Text.Trim.Length = 0, DBNull.Value, cmbFIOUpolnomR2.Text.Trim))
            DA.SelectCommand.Parameters.AddWithValue("@DOL_UPOLNOMR2", IIf(tbDOLUpolnomR2.Text.Trim.Length = 0, DBNull.Value, tbDOLUpolnomR2.Text.Trim))
            DA.SelectCommand.Parameters.AddWithValue("@FIO_UPOLNOMB", IIf(cmbFIOUpolnomB.Text.Trim.Length = 0, DBNull.Value, cmbFIOUpolnomB.Text.Trim))
            DA.SelectCommand.Parameters.AddWithValue("@DOL_UPOLNOMB", IIf(tbDOLUpolnomB.Text.Trim.Length = 0, DBNull.Value, tbDOLUpolnomB.Text.Trim))
            DA.SelectCommand.Parameters.AddWithValue("@USER_ID", gAppUserName)
            DA.Fill(DS)
            ' If the procedure returns no result set, the exception is caught below.
            RC = Convert.ToInt32(DS.Tables(0).Rows(0)("RC"))

            Select Case RC
                Case 10
                    MsgError("Ошибка при добавлении.", Me.Text)
                Case 30 'Отсутствует сумма в валюте цены контракта
                    MsgError("Отсутствует сумма в валюте цены контракта.", Me.Text)
                    ' Codes 30, 40, 50, 51 and 130 switch to the general tab before focusing, so
                    ' the focused control is visible. Code 120 focuses the number box without
                    ' switching tabs.
                    TabControl1.SelectedTab = TabPageGeneral
                    tbSUMK.Focus()
                Case 40 'Код валюты цены отсутствует в справочнике
                    MsgError("Код валюты цены отсутствует в справочнике.", Me.Text)
                    TabControl1.SelectedTab = TabPageGeneral
                    cmbVALK.Focus()
                Case 50 'Код операции отсутствует в справочнике
                    MsgError("Код операции отсутствует в справочнике.", Me.Text)
                    TabControl1.SelectedTab = TabPageGeneral
                    cmbKODOP.Focus()
                Case 51 'Код ВО не входит в перечень кодов, действующих дату СПРФ
                    MsgError("Код ВО не входит в перечень кодов, действующих дату СПРФ.", Me.Text)
                    TabControl1.SelectedTab = TabPageGeneral
                    cmbKODOP.Focus()
                Case 60 'Ошибка добавления уполномоченного лица Участника ВЭД
                    MsgError("Ошибка добавления уполномоченного лица Участника ВЭД.", Me.Text)
                Case 70 'Ошибка добавления уполномоченного лица Банка
                    MsgError("Ошибка добавления уполномоченного лица Банка.", Me.Text)
                Case 100 'Ошибка регистрации события
                    MsgError("Ошибка при регистрации события.", Me.Text)
                Case 120 'Справка с таким номером уже существует
                    MsgError("Справка с таким номером уже существует.", Me.Text)
                    tbNumberSpravki.Focus()
                Case 130 'Дублирование порядковых номеров справки и записи в справке
                    MsgError("Дублирование порядковых номеров справки и записи в справке.", Me.Text)
                    TabControl1.SelectedTab = TabPageGeneral
                    tbNPP.Focus()
                Case 0 '= 0 нет ошибки
                    ' After a new certificate is added, its number is reloaded into the combo on
                    ' FrmSPR_RUB. Priz_ADD_Spr is then cleared, so later inserts send
                    ' @FRAG_ADD_SPR as NULL, and the bank combo and signatures tab are locked.
                    If Priz_ADD_Spr = True Then
                        MsgBox("Справка добавлена.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, Me.Text)
                        FrmSPR_RUB.Load_Cmb(CInt(NumberSpravki.Trim()))
                        Priz_ADD_Spr = False
                        cmbBanks.Enabled = False
                        cmbBanks.Enabled = False
                        TabPagePodpisi.Enabled = False
                    Else
                        MsgBox("Поступление валюты РФ добавлено.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, Me.Text)
                        ' In line-only mode, FrmSPR_RUB is repositioned to the certificate and its
                        ' grid is reloaded at the new line number.
                        VELVATIX.REFRESH.PositionInCmb("FrmSPR_RUB", FrmSPR_RUB.intStateFrm, FrmSPR_RUB.FCombobox, FrmSPR_RUB.FCombobox_ID, CInt(NumberSpravki.Trim))
                        FrmSPR_RUB.Load_Grid(CInt(NumberSpravki.Trim), CInt(tbNPP.Text.Trim))
                    End If

                    ' Refreshes the bank and account lists so they point at the IDs that were just
                    ' used.
                    VELVATIX.REFRESH.PositionInGrid("FrmBanks", FrmBanks.intStateFrm, FrmBanks.FGrid, FrmBanks.intFGridRowCount, FrmBanks.FTS, FrmBanks.FTSColumnsCount, "BANK_ID", CInt(DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex)("BANK_ID")))
                    VELVATIX.REFRESH.PositionInGrid2("FrmScheta", FrmScheta.intStateFrm, FrmScheta.FGrid, FrmScheta.intFGridRowCount, FrmScheta.FTS, FrmScheta.FTSColumnsCount, "SCHET_ID", CInt(DS_RUB_SCHET.Tables(0).Rows(cmbNumSchet.SelectedIndex)("SCHET_ID")), "RESIDENT_ID", RESIDENT_ID_Saved)

                    ' Opened from FrmOplata, the form closes after one insert. Otherwise it clears
                    ' the fields and puts focus on the line number, ready for the next entry.
                    If Parent_Form.ToUpper = "FrmOplata".ToUpper Then
                        Me.Close()
                    Else
                        ClsFields()
                        tbNPP.Focus()
                    End If
                Case Else 'неопределенная ошибка
                    ' Any code not handled above is shown with a caption meant for a programmer.
                    MsgError("Необработанный код возврата процедуры U_SPR_RUB_INSERT: " + RC.ToString, "Сообщение для программиста")
            End Select
        Catch myException As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_SPR_RUB_INSERT: " + vbCrLf + myException.Message.ToString, Me.Text)
        Finally
            gConString.Close()
        End Try
    End Sub

End Class
End Namespace
