Imports System.Data.SqlClient

Namespace VELVATIX
Partial Public Class FrmSPR_VAL_OPRD_138I
    Inherits System.Windows.Forms.Form

#Region "Редактирование валютной операции в справке"
    ''' <summary>
    ''' Saves the edited currency operation through U_SPR_VAL_OPR_UPDATE and turns the procedure's
    ''' return code into a message, or into a refresh of the linked forms on success. Nothing is
    ''' sent unless Check() returns True. MakeSomeParameters() runs first, and only then are PS_ID,
    ''' SCHET_ID, DIRECTION and FLAG_READY_TO_BANK read into the command.
    ''' </summary>
    Private Sub Edit()
        Dim da As SqlDataAdapter
        Dim ds As New DataSet
        Dim RC As Integer

        If Check() Then
            MakeSomeParameters()

            Try
                ' The call is built as one EXECUTE string. Most values are inlined as literals,
                ' and only @SPR_ID, @NPP, @DIRECTION and @USER_ID are bound as parameters. An
                ' optional field whose trimmed text is empty becomes NULL. For example, a notice
                ' number of "  " gives @N_UVED = NULL, while "12" gives @N_UVED = '12'. @KOR is
                ' '*' when chkKOR is ticked and NULL otherwise. @PRIZ_138 is always '1', and @D_ZA
                ' and @N_ZA are always NULL.
                da = New SqlDataAdapter("EXECUTE U_SPR_VAL_OPR_UPDATE " & _
                "@RESIDENT_ID   = " & RESIDENT_ID_Saved.ToString & _
                ", @VO_ID         = " & VO_ID_Saved.ToString & _
                ", @SPR_ID        = @SPR_ID" & _
                ", @D_PRED        = " & FormatDateForSQL(tbD_PRED.Text.Trim) & _
                ", @D_PRED_BANK   = " & IIf(tbD_PRED_BANK.Text.Trim.Length = 0, "NULL", FormatDateForSQL(tbD_PRED_BANK.Text.Trim)).ToString & _
                ", @NPP           = @NPP" & _
                ", @PS_ID         = " & PS_ID & _
                ", @N_UVED        = " & IIf(tbN_UVED.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbN_UVED.Text.Trim) & "'").ToString & _
                ", @SCHET_ID      = " & SCHET_ID & _
                ", @BANK_ID       = " & DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex).Item("BANK_ID").ToString.Trim & _
                ", @D_SPR         = " & FormatDateForSQL(tbD_SPR.Text.Trim) & _
                ", @DIRECTION     = @DIRECTION" & _
                ", @KODOP         = '" & CheckQuotes(cmbKODOP.Text.Trim) & _
                "', @VALP          = '" & CheckQuotes(cmbVALP.Text.Trim) & _
                "', @VALK          = " & IIf(cmbVALK.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(cmbVALK.Text.Trim) & "'").ToString & _
                ",  @SUMP          = " & FormatSumForSQL(tbSUMP.Text.Trim) & _
                ", @D_ZA          = NULL" & _
                ", @N_ZA          = NULL" & _
                ", @SUMK          = " & FormatSumForSQL(tbSUMK.Text.Trim) & _
                ", @KKURS         = " & FormatSumForSQL(tbKKURS.Text.Trim) & _
                ", @PRIZ_138      = '1'" & _
                ",  @KODS_IN_BANK  = " & IIf(cmbKODS_IN_BANK.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(cmbKODS_IN_BANK.Text.Trim) & "'").ToString & _
                ",  @KOR           = " & IIf(chkKOR.Checked = False, "NULL", "'*'").ToString & _
                ", @D_UVED        = " & IIf(tbD_UVED.Text.Trim.Length = 0, "NULL", FormatDateForSQL(tbD_UVED.Text.Trim)).ToString & _
                ", @N_DOG         = " & IIf(tbN_DOG.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbN_DOG.Text.Trim) & "'").ToString & _
                ", @D_DOG         = " & IIf(tbD_DOG.Text.Trim.Length = 0, "NULL", FormatDateForSQL(tbD_DOG.Text.Trim)).ToString & _
                ", @D_OZHID       = " & IIf(tbD_OZHID.Text.Trim.Length = 0, "NULL", FormatDateForSQL(tbD_OZHID.Text.Trim)).ToString & _
                ", @D_IZM_FOR_KOR = " & IIf(tbD_IZM_FOR_KOR.Text.Trim.Length = 0, "NULL", FormatDateForSQL(tbD_IZM_FOR_KOR.Text.Trim)).ToString & _
                ", @D_SPR_DR_BANK = " & IIf(tbD_SPR_DR_BANK.Text.Trim.Length = 0, "NULL", FormatDateForSQL(tbD_SPR_DR_BANK.Text.Trim)).ToString & _
                ", @D_ACCEPT      = " & IIf(tbD_ACCEPT.Text.Trim.Length = 0, "NULL", FormatDateForSQL(tbD_ACCEPT.Text.Trim)).ToString & _
                ", @PRIM          = " & IIf(tbPrim.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbPrim.Text.Trim) & "'").ToString & _
                ", @FLAG_READY_TO_BANK     = " & FLAG_READY_TO_BANK & _
                " ,  @FIO_UPOLNOMR1 = " & IIf(cmbFIOUpolnomR1.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(cmbFIOUpolnomR1.Text.Trim) & "'").ToString & _
                ", @DOL_UPOLNOMR1 = " & IIf(tbDOLUpolnomR1.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbDOLUpolnomR1.Text.Trim) & "'").ToString & _
                ", @FIO_UPOLNOMR2 = " & IIf(cmbFIOUpolnomR2.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(cmbFIOUpolnomR2.Text.Trim) & "'").ToString & _
                ", @DOL_UPOLNOMR2 = " & IIf(tbDOLUpolnomR2.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbDOLUpolnomR2.Text.Trim) & "'").ToString & _
                ", @FIO_UPOLNOMB  = " & IIf(cmbFIOUpolnomB.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(cmbFIOUpolnomB.Text.Trim) & "'").ToString & _
                ", @DOL_UPOLNOMB  = " & IIf(tbDOLUpolnomB.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbDOLUpolnomB.Text.Trim) & "'").ToString & _
                ", @USER_ID" & vbTab & "    = @USER_ID, @RC            = 0", gConString)
                ' These four placeholders are filled as strings by AddWithValue, so the server
                ' converts them to the procedure's parameter types.
                da.SelectCommand.Parameters.AddWithValue("@SPR_ID", tbNumberSpravki.Text.Trim)
                da.SelectCommand.Parameters.AddWithValue("@NPP", tbNPP.Text.Trim)
                da.SelectCommand.Parameters.AddWithValue("@DIRECTION", DIRECTION.Trim)
                da.SelectCommand.Parameters.AddWithValue("@USER_ID", gAppUserName)

                ' The procedure must return a result set with an RC column. If that set is empty,
                ' reading row 0 throws, and the Catch block reports the failure.
                da.Fill(ds)
                ' RC selects the outcome below. It is read after Fill, so the whole update has
                ' already run on the server by this point.
                RC = Convert.ToInt32(ds.Tables(0).Rows(0).Item("RC"))

                ' Non-zero codes are validation or server errors. Most of them also switch to
                ' TabPageGeneral and focus the control tied to the fault, so the user can correct
                ' it and save again.
                Select Case RC
                    Case 10
                        MsgError("Ошибка при редактировании валютной операции.", Text)

                    Case 30
                        MsgError("Отсутствует сумма в валюте цены контракта.", Text)
                        ' The tab is selected before Focus because a control on a hidden tab page
                        ' cannot take focus.
                        TabControl1.SelectedTab = TabPageGeneral
                        tbSUMK.Focus()

                    Case 40
                        MsgError("Код валюты платежа отсутствует в справочнике.", Text)
                        TabControl1.SelectedTab = TabPageGeneral
                        cmbVALP.Focus()

                    Case 41
                        MsgError("Код валюты цены отсутствует в справочнике.", Text)
                        TabControl1.SelectedTab = TabPageGeneral
                        cmbVALK.Focus()

                    Case 50
                        MsgError("Код операции отсутствует в справочнике.", Text)
                        TabControl1.SelectedTab = TabPageGeneral
                        cmbKODOP.Focus()

                    ' Code 51 has no single field to point at, so only the message is shown.
                    Case 51
                        MsgError("Не определён признак Идентификации ВО (по 117-И или по 138-И).", Text)

                    Case 52
                        MsgError("Код ВО не входит в перечень кодов, действующих дату СВО.", Text)
                        TabControl1.SelectedTab = TabPageGeneral
                        cmbKODOP.Focus()

                    Case 53
                        MsgError("ВО идентифицирована по 117-И, но дата ВО больше либо равна дате вступления в силу 138-И.", Text)
                        TabControl1.SelectedTab = TabPageGeneral
                        tbD_SPR.Focus()

                    Case 54
                        MsgError("Для СВО по 138-И необходимо указать Номер расчётного или иного документа.", Text)
                        TabControl1.SelectedTab = TabPageGeneral
                        tbN_UVED.Focus()

                    Case 55
                        MsgError("Для СВО по 138-И необходимо указать Дату расчётного или иного документа.", Text)
                        TabControl1.SelectedTab = TabPageGeneral
                        tbD_UVED.Focus()

                    Case 56
                        MsgError("Для СВО по 138-И необходимо указать либо Номер ПС, либо Номер и дату договора (контракта), либо заполнить поле Примечание.", Text)
                        TabControl1.SelectedTab = TabPageGeneral
                        cmbPS.Focus()

                    Case 57
                        MsgError("Для СВО по 138-И указан Номер, но не указана дата договора (контракта).", Text)
                        TabControl1.SelectedTab = TabPageGeneral
                        tbD_DOG.Focus()

                    Case 58
                        MsgError("Для СВО по 138-И указана Дата, но не указан номер договора (контракта). При отсутствии номера указывается БН.", Text)
                        TabControl1.SelectedTab = TabPageGeneral
                        tbN_DOG.Focus()

                    ' Unlike its neighbours, this case focuses tbD_ACCEPT without changing the
                    ' selected tab.
                    Case 59
                        MsgError("Дата принятия СВО меньше Даты СВО или Даты представления СВО.", Text)
                        tbD_ACCEPT.Focus()

                    ' Codes 60 and 70 concern saving the authorised persons sent as @FIO_UPOLNOMR1
                    ' through @DOL_UPOLNOMB. Code 100 concerns event logging. None of these is
                    ' tied to a single control.
                    Case 60
                        MsgError("Ошибка при добавлении уполномоченного лица Участника ВЭД.", Text)

                    Case 61
                        MsgError("Не указан ожидаемый срок для ВО по ПС с признаком платежа 2,9 или 0 и кодом вида ВО 11100, 21100, 23100 или 23110.", Text)
                        TabControl1.SelectedTab = TabPageGeneral
                        tbD_OZHID.Focus()

                    Case 70
                        MsgError("Ошибка при добавлении уполномоченного лица Банка.", Text)

                    Case 100
                        MsgError("Ошибка при регистрации события.", Text)

                    ' Code 130 means the record number in tbNPP is already used within this
                    ' certificate, so focus returns to that field.
                    Case 130
                        MsgError("Дублирование порядкового номера записи в справке.", Text)
                        TabControl1.SelectedTab = TabPageGeneral
                        tbNPP.Focus()

                    ' On success the lists on the other open forms are brought up to date with the
                    ' saved row.
                    Case 0
                        MsgBox("Валютная операция изменена.", vbOKOnly + vbInformation, Text)
                        ' The certificate combo on FrmSPR_VAL_OPR is reloaded while keeping the
                        ' currently selected certificate id.
                        FrmSPR_VAL_OPR.Load_Cmb(VELVATIX.REFRESH.GetCurSPR_VAL_OPR_ID_From_Cmb())
                        ' The operations grid is positioned on the row matching both VO_ID and
                        ' RESIDENT_ID, since the key is built from the two values together.
                        PositionInGrid2("FrmSPR_VAL_OPR", FrmSPR_VAL_OPR.intStateFrm, FrmSPR_VAL_OPR.FGrid, FrmSPR_VAL_OPR.intFGridRowCount, FrmSPR_VAL_OPR.FTS, FrmSPR_VAL_OPR.FTSColumnsCount, "VO_ID", VO_ID_Saved, "RESIDENT_ID", RESIDENT_ID_Saved)
                        ' The bank id is taken from the DS_Banks row at cmbBanks.SelectedIndex.
                        ' This relies on the combo items being in the same order as that table's
                        ' rows.
                        PositionInGrid("FrmBanks", FrmBanks.intStateFrm, FrmBanks.FGrid, FrmBanks.intFGridRowCount, FrmBanks.FTS, FrmBanks.FTSColumnsCount, "BANK_ID", DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex).Item("BANK_ID"))
                        ' An account is optional. With SelectedIndex at -1, indexing DS_SCHET
                        ' would throw, so the accounts grid is only positioned when an account is
                        ' chosen.
                        If cmbNumSchet.SelectedIndex >= 0 Then
                            PositionInGrid2("FrmScheta", FrmScheta.intStateFrm, FrmScheta.FGrid, FrmScheta.intFGridRowCount, _
                                            FrmScheta.FTS, FrmScheta.FTSColumnsCount, "SCHET_ID", DS_SCHET.Tables(0).Rows(cmbNumSchet.SelectedIndex).Item("SCHET_ID"), "RESIDENT_ID", RESIDENT_ID_Saved)
                        End If
                        ' Focus goes back to the record number, ready for the next edit.
                        tbNPP.Focus()

                    Case Else
                        ' An RC with no matching case is reported to the programmer together with
                        ' its value, and no refresh is done.
                        MsgError("Необработанный код возврата процедуры U_SPR_VAL_OPR_UPDATE: " & RC.ToString, "Сообщение для программиста")
                End Select

            Catch ex As Exception
                ' Any exception from building the command, running Fill or reading RC ends up
                ' here, including a missing RC column or an empty result.
                MsgError("Ошибка при выполнении хранимой процедуры U_SPR_VAL_OPR_UPDATE: " + vbCrLf + ex.Message.ToString, Text)
            Finally
                ' The shared connection is closed on every path, whether the save succeeded or
                ' failed.
                gConString.Close()
            End Try

        End If

    End Sub
#End Region

#Region "Удаление справки"
    ''' <summary>
    ''' Deletes either a whole certificate or a single operation, depending on flags kept on
    ''' FrmSPR_VAL_OPRD. It is Shared, so it reads all state through that form, not through an
    ''' instance of this class.
    ''' </summary>
    Public Shared Sub Delete_SPR_VAL_OPR()
        Dim da As SqlDataAdapter
        Dim ds As New DataSet
        Dim RC, Z As Integer

        ' Priz_DEL_Spr is tested first, so when both flags are set the certificate prompt is the
        ' one shown. vbDefaultButton2 makes Cancel the default button, so pressing Enter does not
        ' confirm the deletion.
        If FrmSPR_VAL_OPRD.Priz_DEL_Spr = True Then
            Z = MsgBox("Вы действительно хотите удалить текущую Cправку о валютных операциях ?", vbOKCancel + vbQuestion + vbDefaultButton2, "Удаление Справки о валютных операциях")

        ElseIf FrmSPR_VAL_OPRD.Priz_DEL_Opr = True Then
            Z = MsgBox("Вы действительно хотите удалить валютную операцию № строки : " & VELVATIX.REFRESH.GetCurSPR_VAL_OPR_NPP().ToString & _
                       " в справке № : " & VELVATIX.REFRESH.GetCurSPR_VAL_OPR_ID().ToString & " ?", vbOKCancel + vbQuestion + vbDefaultButton2, "Удаление валютной операции")
        Else
            ' Neither flag is set, so there is nothing to delete and no prompt is shown.
            MsgError("Ошибка при определении признака удаления в FrmSPR_VAL_OPRD_138I.Delete_SPR_VAL_OPR.", "Сообщение для программиста")
            Exit Sub
        End If

        ' Any answer other than OK leaves the database untouched.
        If Z = vbOK Then

            ' Deleting a certificate is keyed by RESIDENT_ID_Saved and SPR_ID_Saved, which are
            ' inlined into the command. Only @USER_ID is bound as a parameter.
            If FrmSPR_VAL_OPRD.Priz_DEL_Spr = True Then
                Try
                    da = New SqlDataAdapter("EXECUTE U_SPR_VAL_OPR_DELETE " & _
                    " @RESIDENT_ID = " & FrmSPR_VAL_OPRD.RESIDENT_ID_Saved.ToString & _
                    ", @SPR_ID      = " & FrmSPR_VAL_OPRD.SPR_ID_Saved.ToString & _
                    ", @USER_ID     = @USER_ID, @RC          = 0", gConString)
                    da.SelectCommand.Parameters.AddWithValue("@USER_ID", gAppUserName)

                    da.Fill(ds)
                    ' As in Edit, the procedure must return a row with an RC column. If it does
                    ' not, the Catch block reports the failure.
                    RC = Convert.ToInt32(ds.Tables(0).Rows(0).Item("RC"))

                    ' Each error code exits at once, so a failed certificate delete never goes on
                    ' to the operation block below.
                    Select Case RC
                        Case 10
                            MsgError("Ошибка при удалении Справки о валютных операциях.", "Удаление Справки о валютных операциях")
                            Exit Sub
                        Case 50
                            MsgError("Ошибка при удалении ссылок на графические документы.", "Удаление Справки о валютных операциях")
                            Exit Sub
                        Case 100
                            MsgError("Ошибка при регистрации события.", "Удаление Справки о валютных операциях")
                            Exit Sub
                        Case 0
                            ' The certificate combo is reloaded with 0 instead of the current id,
                            ' since the current certificate has just been removed.
                            FrmSPR_VAL_OPR.Load_Cmb(0)
                            MsgBox("Изменения внесены в базу данных.", vbOKOnly + vbInformation, "Удаление Справки о валютных операциях")
                        Case Else
                            MsgError("Необработанный код возврата процедуры U_SPR_VAL_OPR_DELETE: " & RC.ToString, "Сообщение для программиста")
                            Exit Sub
                    End Select
                Catch ex As Exception
                    MsgError("Ошибка при выполнении хранимой процедуры U_SPR_VAL_OPR_DELETE: " + vbCrLf + ex.Message.ToString, "Удаление Справки о валютных операциях")
                    Exit Sub
                Finally
                    ' Finally runs even after the Exit Sub statements above, so the connection is
                    ' closed on every path.
                    gConString.Close()
                End Try
            End If

            ' This block is tested on its own, not as an ElseIf, so it runs whenever Priz_DEL_Opr
            ' is set and the certificate block did not exit.
            If FrmSPR_VAL_OPRD.Priz_DEL_Opr = True Then
                Try
                    ' A single operation is identified by RESIDENT_ID_Saved together with
                    ' VO_ID_Saved.
                    da = New SqlDataAdapter("EXECUTE U_SPR_VAL_OPR_DELETE_BY_ID " & _
                    " @RESIDENT_ID = " & FrmSPR_VAL_OPRD.RESIDENT_ID_Saved.ToString & _
                    ", @VO_ID       = " & FrmSPR_VAL_OPRD.VO_ID_Saved.ToString & _
                    ", @USER_ID     = @USER_ID, @RC          = 0", gConString)
                    da.SelectCommand.Parameters.AddWithValue("@USER_ID", gAppUserName)

                    da.Fill(ds)
                    RC = Convert.ToInt32(ds.Tables(0).Rows(0).Item("RC"))

                    Select Case RC
                        Case 10
                            MsgError("Ошибка при удалении валютной операции.", "Удаление валютной операции")
                        Case 50
                            MsgError("Ошибка при удалении ссылок на графические документы.", "Удаление валютной операции")
                        Case 100
                            MsgError("Ошибка при регистрации события.", "Удаление валютной операции")
                        Case 0
                            ' After an operation is deleted, the combo keeps the current
                            ' certificate selected, because the certificate itself still exists.
                            FrmSPR_VAL_OPR.Load_Cmb(VELVATIX.REFRESH.GetCurSPR_VAL_OPR_ID_From_Cmb)
                            MsgBox("Изменения внесены в базу данных.", vbOKOnly + vbInformation, "Удаление валютной операции")
                        Case Else
                            MsgError("Необработанный код возврата процедуры U_SPR_VAL_OPR_DELETE_BY_ID: " & RC.ToString, "Сообщение для программиста")
                    End Select
                Catch ex As Exception
                    MsgError("Ошибка при выполнении хранимой процедуры U_SPR_VAL_OPR_DELETE_BY_ID: " + vbCrLf + ex.Message.ToString, "Удаление валютной операции")
                Finally
                    gConString.Close()
                End Try
            End If

        End If

    End Sub
#End Region

#Region "Очистка (заполнение значением по умолчанию) полей формы, связанных с валютной операцией"
    ''' <summary>
    ''' Resets the form for adding the next operation to the same certificate. Certificate-level
    ''' fields are disabled so every operation added keeps the same header values.
    ''' </summary>
    Private Function ClsFields() As Integer

        Me.Text = "Добавление валютной операции в СВО по форме 138-И"
        tbNumberSpravki.Enabled = False
        tbD_PRED.Enabled = False
        tbD_PRED_BANK.Enabled = False
        tbD_ACCEPT.Enabled = False
        chkKOR.Enabled = False
        cmbBanks.Enabled = False
        cmbNumSchet.Enabled = False
        cmbKODS_IN_BANK.Enabled = False
        cmbNameCountry_IN_BANK.Enabled = False

        Try
            ' The record number moves on by one, so "7" becomes "8". Empty or non-numeric text, or
            ' a value at Integer.MaxValue, makes the conversion throw, and the field is then left
            ' blank for the user to fill in.
            tbNPP.Text = CType(CType(tbNPP.Text, Integer) + 1, String)
        Catch ex As Exception
            tbNPP.Text = ""
        End Try

        ' Only when Priz_Clear_Fields is set are the operation-specific fields emptied. Otherwise
        ' their values are kept as a template for the next entry. The authorised persons and the
        ' disabled certificate fields are never cleared here.
        If Priz_Clear_Fields = True Then
            tbN_UVED.Text = ""
            tbD_UVED.Text = ""
            tbD_SPR_DR_BANK.Text = ""
            tbD_SPR.Text = ""
            tbD_IZM_FOR_KOR.Text = ""
            cmbDIRECTION.SelectedIndex = -1
            ' Combos get both Text cleared and SelectedIndex set to -1. This removes both the
            ' typed text and the selected list item.
            cmbKODOP.Text = ""
            cmbKODOP.SelectedIndex = -1
            ' The button is disabled because no operation code is selected after the reset.
            btnTuningKODOP.Enabled = False
            cmbVALP.Text = ""
            cmbVALP.SelectedIndex = -1
            tbSUMP.Text = ""
            cmbPS.Text = ""
            cmbPS.SelectedIndex = -1
            tbN_DOG.Text = ""
            tbD_DOG.Text = ""
            cmbVALK.Text = ""
            cmbVALK.SelectedIndex = -1
            tbSUMK.Text = ""
            tbKKURS.Text = ""
            tbD_OZHID.Text = ""
            tbPrim.Text = ""
        End If

    End Function
#End Region

End Class
End Namespace
