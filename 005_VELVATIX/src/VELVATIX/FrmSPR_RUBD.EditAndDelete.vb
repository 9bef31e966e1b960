Imports System.Data.SqlClient

Namespace VELVATIX
Partial Public Class FrmSPR_RUBD
    Inherits System.Windows.Forms.Form

    Private Sub Edit()
        Dim SP As SqlDataAdapter
        Dim DS As New DataSet
        Dim err_No As Integer

        If Check() = True Then
            'Получение недостающих значений (параметров)
            MakeSomeParameters()

            Try
                ' Most values are joined into the SQL text; empty optional fields become the
                ' literal NULL and text values go through CheckQuotes inside quotes. IIf evaluates
                ' both branches, so FormatDateForSQL runs on an empty tbD_PRED_BANK too, though
                ' only "NULL" is used. Combo values are looked up by SelectedIndex in
                ' DS_RUB_SCHET, DS_Banks and DS_RUB_PS, so an index of -1 throws and lands in the
                ' Catch below.
                SP = New SqlDataAdapter("EXECUTE U_SPR_RUB_UPDATE " & _
                "@RESIDENT_ID   = " & RESIDENT_ID_Saved.ToString() & _
                ", @SPR_ID        = @SPR_ID" & _
                ", @NPP           = @NPP" & _
                ", @NPP_ORIGINAL  = " & NPP_Saved.ToString() & _
                ", @SCHET_ID		= " & DS_RUB_SCHET.Tables(0).Rows(cmbNumSchet.SelectedIndex)("SCHET_ID").ToString.Trim() & _
                ", @BANK_ID       = " & DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex)("BANK_ID").ToString.Trim() & _
                ", @D_PRED        = " & Common.FormatDateForSQL(tbD_PRED.Text.Trim()) & _
                ", @D_PRED_BANK   = " & CType(IIf(tbD_PRED_BANK.Text.Trim.Length = 0, "NULL", Common.FormatDateForSQL(tbD_PRED_BANK.Text.Trim())), Object).ToString() & _
                ", @D_ZACH        = " & Common.FormatDateForSQL(tbD_ZACH.Text.Trim()) & _
                ", @KODOP         = '" & Common.CheckQuotes(cmbKODOP.Text.Trim()) & _
                "', @VALK          = " & CType(IIf(cmbVALK.Text.Trim.Length = 0, "NULL", "'" + Common.CheckQuotes(cmbVALK.Text.Trim()) + "'"), Object).ToString() & _
                ",  @PRIM          = " & CType(IIf(tbPrim.Text.Trim.Length = 0, "NULL", "'" + Common.CheckQuotes(tbPrim.Text.Trim()) + "'"), Object).ToString() & _
                ",  @FLAG_READY_TO_BANK     = " & FLAG_READY_TO_BANK & _
                " ,  @SUM_RUB       = " & Common.FormatSumForSQL(tbSUM_RUB.Text.Trim()) & _
                ", @SUM_VALK      = " & Common.FormatSumForSQL(tbSUMK.Text.Trim()) & _
                ", @KKURS         = " & Common.FormatSumForSQL(tbKKURS.Text.Trim()) & _
                ", @PS_ID         = " & DS_RUB_PS.Tables(0).Rows(cmbPS.SelectedIndex)("PS_ID").ToString.Trim() & _
                ", @FIO_UPOLNOMR1 = " & CType(IIf(cmbFIOUpolnomR1.Text.Trim.Length = 0, "NULL", "'" + Common.CheckQuotes(cmbFIOUpolnomR1.Text.Trim()) + "'"), Object).ToString() & _
                ", @DOL_UPOLNOMR1 = " & CType(IIf(tbDOLUpolnomR1.Text.Trim.Length = 0, "NULL", "'" + Common.CheckQuotes(tbDOLUpolnomR1.Text.Trim()) + "'"), Object).ToString() & _
                ", @FIO_UPOLNOMR2 = " & CType(IIf(cmbFIOUpolnomR2.Text.Trim.Length = 0, "NULL", "'" + Common.CheckQuotes(cmbFIOUpolnomR2.Text.Trim()) + "'"), Object).ToString() & _
                ", @DOL_UPOLNOMR2 = " & CType(IIf(tbDOLUpolnomR2.Text.Trim.Length = 0, "NULL", "'" + Common.CheckQuotes(tbDOLUpolnomR2.Text.Trim()) + "'"), Object).ToString() & _
                ", @FIO_UPOLNOMB  = " & CType(IIf(cmbFIOUpolnomB.Text.Trim.Length = 0, "NULL", "'" + Common.CheckQuotes(cmbFIOUpolnomB.Text.Trim()) + "'"), Object).ToString() & _
                ", @DOL_UPOLNOMB  = " & CType(IIf(tbDOLUpolnomB.Text.Trim.Length = 0, "NULL", "'" + Common.CheckQuotes(tbDOLUpolnomB.Text.Trim()) + "'"), Object).ToString() & _
                ", @USER_ID	    = '" & Common.CheckQuotes(gAppUserName) & _
                "', @RC            = 0", gConString)
                ' Only @SPR_ID and @NPP go in as typed parameters. CInt throws on blank or
                ' non-numeric text, for example tbNPP = "abc", and that is reported by the Catch
                ' rather than sent to the server.
                SP.SelectCommand.Parameters.Add("@SPR_ID", SqlDbType.Int).Value = CInt(NumberSpravki.Trim())
                SP.SelectCommand.Parameters.Add("@NPP", SqlDbType.Int).Value = CInt(tbNPP.Text.Trim())
                SP.Fill(DS)

                ' Reads RC from the first row of the first result table. A result with no table or
                ' no row throws and is reported by the Catch.
                err_No = Convert.ToInt32(DS.Tables(0).Rows(0).Item("RC"))

                'проверка возврата из процедуры U_SPR_RUB_UPDATE
                Select Case err_No
                    Case 10
                        Common.MsgError("Ошибка при редактировании платежа.", Me.Text)
                        Exit Sub

                    ' This case has no Exit Sub, but VB does not fall through, so the message is
                    ' the only effect: control leaves the Select, runs Finally, and the lists are
                    ' not reloaded.
                    Case 11
                        Common.MsgError("Ошибка при изменении таблицы ГОД.", Me.Text)

                    Case 30
                        Common.MsgError("Отсутствует сумма в валюте цены контракта.", Me.Text)
                        ' For codes tied to one field, the General tab is selected before Focus,
                        ' because a control on a hidden tab page cannot take focus.
                        Me.TabControl1.SelectedTab = Me.TabPageGeneral
                        Me.tbSUMK.Focus()
                        Exit Sub

                    Case 40
                        Common.MsgError("Код валюты цены отсутствует в справочнике.", Me.Text)
                        Me.TabControl1.SelectedTab = Me.TabPageGeneral
                        Me.cmbVALK.Focus()
                        Exit Sub

                    Case 50
                        Common.MsgError("Код операции отсутствует в справочнике.", Me.Text)
                        Me.TabControl1.SelectedTab = Me.TabPageGeneral
                        Me.cmbKODOP.Focus()
                        Exit Sub

                    Case 51
                        Common.MsgError("Код ВО не входит в перечень кодов, действующих дату СПРФ.", Me.Text)
                        Me.TabControl1.SelectedTab = Me.TabPageGeneral
                        Me.cmbKODOP.Focus()
                        Exit Sub

                    Case 60
                        Common.MsgError("Ошибка при редактировании уполномоченного лица Участника ВЭД.", Me.Text)
                        Exit Sub

                    Case 70
                        Common.MsgError("Ошибка при редактировании уполномоченного лица Банка.", Me.Text)
                        Exit Sub

                    Case 100
                        Common.MsgError("Ошибка при регистрации события.", Me.Text)
                        Exit Sub

                    Case 130
                        Common.MsgError("Дублирование порядкового номера записи в справке.", Me.Text)
                        Me.TabControl1.SelectedTab = Me.TabPageGeneral
                        Me.tbNPP.Focus()
                        Exit Sub

                    ' Code 0 means the line was saved.
                    Case 0
                        MsgBox("Поступление валюты РФ изменено.", MsgBoxStyle.Information, Me.Text)
                        'запоминание ключевых переменных
                        NPP_Saved = tbNPP.Text.Trim()
                        ' NPP_Saved now holds the possibly changed number, so the next Edit sends
                        ' it as @NPP_ORIGINAL and PositionInGrid3 looks up the row by its new key.
                        ' The FrmSPR_RUB list is reloaded for the certificate picked in the combo.
                        ' The grids of FrmSPR_RUB, FrmBanks and FrmScheta are then moved to the
                        ' saved keys and to the bank and account chosen on this form.
                        FrmSPR_RUB.Load_Cmb(GetCurSPR_RUB_ID_From_Cmb())
                        PositionInGrid3("FrmSPR_RUB", FrmSPR_RUB.intStateFrm, FrmSPR_RUB.FGrid, FrmSPR_RUB.intFGridRowCount, FrmSPR_RUB.FTS, FrmSPR_RUB.FTSColumnsCount, "NPP", NPP_Saved, "SPR_ID", SPR_ID_Saved, "RESIDENT_ID", RESIDENT_ID_Saved)
                        PositionInGrid("FrmBanks", FrmBanks.intStateFrm, FrmBanks.FGrid, FrmBanks.intFGridRowCount, FrmBanks.FTS, FrmBanks.FTSColumnsCount, "BANK_ID", DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex)("BANK_ID"))
                        PositionInGrid2("FrmScheta", FrmScheta.intStateFrm, FrmScheta.FGrid, FrmScheta.intFGridRowCount, FrmScheta.FTS, FrmScheta.FTSColumnsCount, "SCHET_ID", DS_RUB_SCHET.Tables(0).Rows(cmbNumSchet.SelectedIndex)("SCHET_ID"), "RESIDENT_ID", RESIDENT_ID_Saved)
                        Me.tbNPP.Focus()
                        Exit Sub
                    ' An RC value not listed above is shown with its number under a caption meant
                    ' for the developer.
                    Case Else
                        Common.MsgError("Необработанный код возврата процедуры U_SPR_RUB_UPDATE: " & err_No.ToString, "Сообщение для программиста")
                        Exit Sub
                End Select
            Catch ex As Exception
                Common.MsgError("Ошибка при выполнении хранимой процедуры U_SPR_RUB_UPDATE: " & vbCrLf & ex.Message.ToString, Me.Text)
                Exit Sub
            Finally
                gConString.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Gets the form ready to add the next line under the same certificate. The caption switches to
    ''' add mode, and the header fields (certificate number, account, dates, bank and the account
    ''' buttons) are locked so the new line keeps that header.
    ''' </summary>
    Private Function ClsFields() As Integer
        Me.Text = "Добавление поступления валюты РФ"
        Me.tbNumberSpravki.Enabled = False
        Me.cmbNumSchet.Enabled = False
        Me.tbD_PRED.Enabled = False
        Me.tbD_PRED_BANK.Enabled = False
        Me.cmbBanks.Enabled = False

        Me.cmbNumSchet.Enabled = False
        Me.btnAddSchet.Enabled = False
        Me.btnFindSchet.Enabled = False

        Try
            ' Moves the line number forward by one, for example "7" becomes "8". Empty or
            ' non-numeric text makes CInt throw, and the field is then left blank.
            tbNPP.Text = CInt(tbNPP.Text) + 1
        Catch ex As Exception
            tbNPP.Text = ""
        End Try

        ' Line-level fields are cleared only when Priz_Clear_Fields is set; otherwise they keep
        ' their values as a template for the new line. Resetting SelectedIndex to -1 leaves no
        ' item selected, so Edit would fail its row lookup until the user picks one again.
        If Priz_Clear_Fields = True Then
            Me.tbD_ZACH.Text = ""
            Me.cmbKODOP.Text = ""
            Me.cmbKODOP.SelectedIndex = -1
            Me.btnTuningKODOP.Enabled = False
            Me.tbSUM_RUB.Text = ""
            Me.cmbPS.Text = ""
            Me.cmbPS.SelectedIndex = -1
            Me.cmbVALK.SelectedIndex = -1
            Me.tbSUMK.Text = ""
            Me.tbKKURS.Text = ""
            Me.tbPrim.Text = ""
        End If
        ' Always returns 0.
        Return 0

    End Function

    ''' <summary>
    ''' Shared routine that deletes either a whole certificate or one line of it, depending on which
    ''' of the Priz_DEL_Spr and Priz_DEL_Opr flags is set. The rows it deletes come from
    ''' RESIDENT_ID_Saved, SPR_ID_Saved and NPP_Saved.
    ''' </summary>
    Public Shared Sub Delete_SPR_RUB()
        Dim SP As SqlDataAdapter
        Dim DS As New DataSet
        Dim err_No As Integer
        Dim Answer As Integer

        ' Priz_DEL_Spr is tested first, so if both flags are set the user is shown the
        ' whole-certificate prompt. DefaultButton2 makes Cancel the default, so pressing Enter
        ' does not delete. If neither flag is set, the routine reports the problem and stops.
        If Priz_DEL_Spr = True Then
            Answer = MsgBox("Вы действительно хотите удалить текущую Cправку о поступлении валюты РФ ?", MsgBoxStyle.OKCancel + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "Удаление Справки о поступлении валюты РФ")
        ElseIf Priz_DEL_Opr = True Then
            ' The prompt text uses GetCurSPR_RUB_NPP and GetCurSPR_RUB_ID, but the delete uses the
            ' saved fields, so both pairs must point at the same row for the prompt to match what
            ' gets deleted.
            Answer = MsgBox("Вы действительно хотите удалить поступление валюты РФ № строки : " & GetCurSPR_RUB_NPP().ToString & " в справке № : " & GetCurSPR_RUB_ID().ToString & " ?", MsgBoxStyle.OKCancel + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "Удаление поступления валюты РФ")
        Else
            Common.MsgError("Ошибка при определении признака удаления в FrmSPR_RUBD.Delete_SPR_RUB.", "Сообщение для программиста")
            Exit Sub
        End If

        ' 1 is the value of the OK result; Cancel skips both deletions.
        If Answer = 1 Then
            If Priz_DEL_Spr = True Then
                'Delete in table

                Try
                    SP = New SqlDataAdapter("EXECUTE U_SPR_RUB_DELETE " & _
                    " @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString() & _
                    ", @SPR_ID      = " & SPR_ID_Saved.ToString() & _
                    ", @USER_ID     = '" & Common.CheckQuotes(gAppUserName) & _
                    "', @RC          = 0", gConString)
                    SP.Fill(DS)

                    ' As in Edit, the result is read from the RC column of the first returned row.
                    err_No = Convert.ToInt32(DS.Tables(0).Rows(0).Item("RC"))

                    Select Case err_No
                        Case 10
                            Common.MsgError("Ошибка при удалении Справки о поступлении валюты РФ.", "Удаление Справки о поступлении валюты РФ")
                            Exit Sub

                        Case 50
                            Common.MsgError("Ошибка при удалении ссылок на графические документы.", "Удаление Справки о поступлении валюты РФ")
                            Exit Sub
                        Case 100
                            Common.MsgError("Ошибка при регистрации события.", "Удаление Справки о поступлении валюты РФ")
                            Exit Sub

                        ' This success branch has no Exit Sub, so control goes on to the
                        ' Priz_DEL_Opr check below. If both flags are set, the line delete also
                        ' runs on the same DS. The list is reloaded with 0, while the line delete
                        ' reloads it with the id from the combo.
                        Case 0
                            'Обновление FGrid
                            FrmSPR_RUB.Load_Cmb(0)
                            MsgBox("Изменения внесены в базу данных.", MsgBoxStyle.Information, "Удаление Справки о поступлении валюты РФ")
                        Case Else
                            Common.MsgError("Необработанный код возврата процедуры U_SPR_RUB_DELETE: " & err_No.ToString, "Сообщение для программиста")
                            Exit Sub
                    End Select
                Catch ex As Exception
                    ' Unlike the other handlers, this one shows the full exception text
                    ' (ex.ToString) and not just its message.
                    Common.MsgError("Ошибка при выполнении хранимой процедуры U_SPR_RUB_DELETE: " & vbCrLf & ex.ToString, "Удаление Справки о поступлении валюты РФ")
                    Exit Sub
                Finally
                    gConString.Close()
                End Try
            End If


            ' This check is separate from the one above, so it also runs after a successful
            ' whole-certificate delete when both flags are set.
            If Priz_DEL_Opr = True Then
                'Delete in table

                Try
                    SP = New SqlDataAdapter("EXECUTE U_SPR_RUB_DELETE_BY_ID " & _
                    " @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString() & _
                    ", @SPR_ID      = " & SPR_ID_Saved.ToString() & _
                    ", @NPP         = " & NPP_Saved.ToString() & _
                    ", @USER_ID     = '" & Common.CheckQuotes(gAppUserName) & _
                    "', @RC          = 0", gConString)
                    SP.Fill(DS)

                    err_No = Convert.ToInt32(DS.Tables(0).Rows(0).Item("RC"))

                    Select Case err_No
                        Case 10
                            Common.MsgError("Ошибка при удалении поступления валюты РФ.", "Удаление поступления валюты РФ")
                            Exit Sub

                        Case 50
                            Common.MsgError("Ошибка при удалении ссылок на графические документы.", "Удаление поступления валюты РФ")
                            Exit Sub
                        Case 100
                            Common.MsgError("Ошибка при регистрации события.", "Удаление поступления валюты РФ")
                            Exit Sub

                        ' After a line is deleted, the list is reloaded for the certificate still
                        ' picked in the combo, so the user stays on the same certificate.
                        Case 0
                            'Обновление FGrid
                            FrmSPR_RUB.Load_Cmb(GetCurSPR_RUB_ID_From_Cmb())
                            MsgBox("Изменения внесены в базу данных.", MsgBoxStyle.Information, "Удаление поступления валюты РФ")
                            Exit Sub
                        Case Else
                            Common.MsgError("Необработанный код возврата процедуры U_SPR_RUB_DELETE_BY_ID: " & err_No.ToString, "Сообщение для программиста")
                            Exit Sub
                    End Select
                Catch ex As Exception
                    Common.MsgError("Ошибка при выполнении хранимой процедуры U_SPR_RUB_DELETE_BY_ID: " & vbCrLf & ex.Message.ToString, "Удаление поступления валюты РФ")
                    Exit Sub
                Finally
                    gConString.Close()
                End Try
            End If
        End If

    End Sub
End Class
End Namespace
