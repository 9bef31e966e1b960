' Exports one bank's data for one foreign-trade participant to an XML file when the unload button
' is clicked, then writes a protocol of what was exported. The handler checks the form, asks the
' user to confirm any auto-date options, and runs the stored procedure U_EXPORT_TO_ASVKB. It names
' the twelve result tables by position, writes the DataSet as XML plus a schema file, and adds a
' journal entry. A second pass reads the same DataSet to write per-certificate counts to the
' protocol and to reload other open forms. MakeXMLFileName and StartWriteProtokol run before the
' query and the first WriteRow, CloseProtokol runs in a Finally block, and OpenProtokol runs only
' after a successful export.
Imports System.Xml
Imports System.Data.SqlClient
Imports vb = Microsoft.VisualBasic
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace VELVATIX
Partial Public Class FrmUnload
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The handler has two Try blocks. A failure in the first one does not stop the second, so the
    ''' protocol is still closed and the controls are re-enabled; only the final message and opening
    ''' the protocol depend on the first block succeeding.
    ''' </summary>
    Private Sub btnUnload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnload.Click

        Dim objSqlDataAdapter As SqlDataAdapter
        Dim objDataSet As New DataSet

        Dim intRowIndex As Integer
        ' Each flag is 0 or 1 and is concatenated as text into the stored-procedure call below.
        Dim intFlagPS As Integer = 0 : Dim intFlagSPR_CONFIRM As Integer = 0 : Dim intFlagSPR_VAL_OPR As Integer = 0 : Dim intFlagSPR_RUB As Integer = 0
        ' Set to False only by the first Catch; checked at the end to skip the success message.
        Dim blnXmlOk As Boolean = True

        ' When Check() returns False the click does nothing at all.
        If Check() Then
            ' A zero bank or participant id is rejected before any control is disabled, so these
            ' early exits need no re-enabling.
            If intBANK_ID = 0 Then
                Common.MsgError("Ошибка! Неверный идентификатор Уполномоченного Банка.", "Сообщение об ошибке")
                Exit Sub
            End If

            If intRESIDENT_ID = 0 Then
                Common.MsgError("Ошибка! Неверный идентификатор Участника ВЭД.", "Сообщение об ошибке")
                Exit Sub
            End If

            ' The controls are disabled for the whole export and re-enabled in the Finally of the
            ' second Try, which also runs on its Exit Sub.
            LblFiery.Text = "... Ждите. Выполняется формирование XML-файла для передачи в Банк ..."
            GbXmlFile.Enabled = False
            GbXmlContent.Enabled = False
            btnProt.Enabled = False
            btnJournal.Enabled = False
            btnUnload.Enabled = False

            Try
                ' Unchecked boxes leave the flag at 0, which tells the procedure to skip that kind
                ' of document.
                If ChkPS.Checked Then intFlagPS = 1
                If ChkSPR_CONFIRM.Checked Then intFlagSPR_CONFIRM = 1
                If ChkSPR_VAL_OPR.Checked Then intFlagSPR_VAL_OPR = 1
                If ChkSPR_RUB.Checked Then intFlagSPR_RUB = 1

                ' These flags are reset on every click, so a confirmation from an earlier export
                ' does not carry over.
                intFlag_D_PRED_BANK_SPR_CONFIRM = 0
                intFlag_D_PRED_BANK_SPR_VAL_OPR = 0
                intFlag_D_PRED_BANK_SPR_RUB = 0
                'prompt user
                If ChkSPR_CONFIRM.Checked And ChkFlagSPR_CONFIRM.Checked Then
                    ' The dialog is shown only when both the certificate type and its auto-date
                    ' option are ticked. DefaultButton2 makes Cancel the default, so pressing
                    ' Enter leaves the flag at 0.
                    If MsgBox("Выбрана опция" + vbNewLine + _
                                "Автоматически заполнять поле Дата представления справки в Банк датой формирования XML-файла" + vbNewLine + _
                                "в Справках о ПД." + vbNewLine + vbNewLine + _
                                "Подтвердите выбор данной опции.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkCancel + MsgBoxStyle.DefaultButton2, Me.Text) = MsgBoxResult.Ok Then
                        intFlag_D_PRED_BANK_SPR_CONFIRM = 1
                    End If
                End If
                If ChkSPR_VAL_OPR.Checked And ChkFlagSPR_VAL_OPR.Checked Then
                    If MsgBox("Выбрана опция" + vbNewLine + _
                                "Автоматически заполнять поле Дата представления справки в Банк датой формирования XML-файла" + vbNewLine + _
                                "в Справках о ВО." + vbNewLine + vbNewLine + _
                                "Подтвердите выбор данной опции.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkCancel + MsgBoxStyle.DefaultButton2, Me.Text) = MsgBoxResult.Ok Then
                        intFlag_D_PRED_BANK_SPR_VAL_OPR = 1
                    End If
                End If
                If ChkSPR_RUB.Checked And ChkFlagSPR_RUB.Checked Then
                    If MsgBox("Выбрана опция" + vbNewLine + _
                                "Автоматически заполнять поле Дата представления справки в Банк датой формирования XML-файла" + vbNewLine + _
                                "в Справках о ПВРФ." + vbNewLine + vbNewLine + _
                                "Подтвердите выбор данной опции.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkCancel + MsgBoxStyle.DefaultButton2, Me.Text) = MsgBoxResult.Ok Then
                        intFlag_D_PRED_BANK_SPR_RUB = 1
                    End If
                End If

                ' MakeXMLFileName runs before the query reads strXmlFileName, and
                ' StartWriteProtokol runs before any WriteRow or WriteError.
                MakeXMLFileName()
                StartWriteProtokol()

                ' The numeric ids and flags are inlined as text; for example intBANK_ID = 5
                ' becomes "@BANK_ID = 5". The file name and unload date go through real
                ' parameters.
                objSqlDataAdapter = New SqlDataAdapter("EXECUTE U_EXPORT_TO_ASVKB @BANK_ID                      = " + intBANK_ID.ToString + _
                                                        ",  @RESIDENT_ID                  = " + intRESIDENT_ID.ToString + _
                                                        ",  @FILE_UNLOAD                  = @FILE_UNLOAD" + _
                                                        ",  @D_UNLOAD                     = @D_UNLOAD" + _
                                                        ",  @FLAG_PS                      = " + intFlagPS.ToString + _
                                                        ",  @FLAG_SPR_CONFIRM             = " + intFlagSPR_CONFIRM.ToString + _
                                                        ",  @FLAG_SPR_VAL_OPR             = " + intFlagSPR_VAL_OPR.ToString + _
                                                        ",  @FLAG_SPR_RUB                 = " + intFlagSPR_RUB.ToString + _
                                                        ",  @FLAG_D_PRED_BANK_SPR_CONFIRM = " + intFlag_D_PRED_BANK_SPR_CONFIRM.ToString + _
                                                        ",  @FLAG_D_PRED_BANK_SPR_VAL_OPR = " + intFlag_D_PRED_BANK_SPR_VAL_OPR.ToString + _
                                                        ",  @FLAG_D_PRED_BANK_SPR_RUB     = " + intFlag_D_PRED_BANK_SPR_RUB.ToString, gConString)
                objSqlDataAdapter.SelectCommand.Parameters.AddWithValue("@FILE_UNLOAD", strXmlFileName.Trim)
                objSqlDataAdapter.SelectCommand.Parameters.AddWithValue("@D_UNLOAD", strD_UNLOAD.Trim)
                objDataSet.Clear()
                objSqlDataAdapter.Fill(objDataSet)

                ' The namespace joins the registration number and the INN text with no separator
                ' and is written into the XML.
                objDataSet.Namespace = TxtRegNum.Text.Trim + TxtINN.Text.Trim

                ' The tables are renamed by position, so the procedure must return at least twelve
                ' result sets in this order. If it returns fewer, the indexer throws, no file is
                ' written, and the Catch below handles it.
                objDataSet.Tables(0).TableName = "U_PS"
                objDataSet.Tables(1).TableName = "U_RAZRESH"
                objDataSet.Tables(2).TableName = "U_ZAIM"
                objDataSet.Tables(3).TableName = "U_TRANSH"
                objDataSet.Tables(4).TableName = "U_GRAF_PLAT"
                objDataSet.Tables(5).TableName = "U_GRAF_VOZVR"
                objDataSet.Tables(6).TableName = "U_SPR_CONFIRM"
                objDataSet.Tables(7).TableName = "U_SPR_CONFIRM_ALL"
                objDataSet.Tables(8).TableName = "U_SPR_VAL_OPR"
                objDataSet.Tables(9).TableName = "U_SPR_VAL_OPR_ALL"
                objDataSet.Tables(10).TableName = "U_SPR_RUB"
                objDataSet.Tables(11).TableName = "U_SPR_RUB_ALL"

                ' The schema file gets the same name with ".s" appended, in the same folder. For
                ' example, folder "Out" and name "a.xml" give "Out\a.xml" and "Out\a.xml.s".
                objDataSet.WriteXml(tbPathXmlFile.Text.Trim + "\" + strXmlFileName)
                objDataSet.WriteXmlSchema(tbPathXmlFile.Text.Trim + "\" + strXmlFileName + ".s")

                ' The journal entry is added only after both files have been written, because any
                ' earlier exception skips it.
                Add_JOURNAL_UNLOAD()

                ResetGbXmlContent()
                MakeDSForShow(False)
            Catch ex As Exception
                ' The error is logged to the protocol and shown to the user, and then execution
                ' falls through to the protocol pass.
                blnXmlOk = False
                WriteError("Ошибка при формировании XML-файла для передачи в Банк.", ex.Message.ToString)
                Common.MsgError("Ошибка при формировании XML-файла для передачи в Банк." + vbNewLine + ex.Message.ToString, Me.Text)
            End Try

            Dim intPS_ID As Integer
            Dim intCntPS_ID As Integer
            Dim intSPR_CONFIRM_ID As Integer
            Dim intSPR_VAL_OPR_ID As Integer : Dim intCntSPR_VAL_OPR_ID As Integer
            ' intSCHET_ID is a String, so account ids are compared as text below.
            Dim intSPR_RUB_ID As Integer : Dim intSCHET_ID As String : Dim intCntSPR_RUB_ID As Integer

            Try
                ' IndexOf guards each section against a DataSet that the first block left without
                ' renamed tables after a failure.
                If objDataSet.Tables.IndexOf("U_PS") >= 0 AndAlso objDataSet.Tables("U_PS").Rows.Count > 0 Then
                    WriteRow("Передача Проектов Паспортов сделок:")

                    For intRowIndex = 0 To objDataSet.Tables("U_PS").Rows.Count - 1
                        WriteRow("Проект ПС №: " + Me.GetValueDSItem(objDataSet.Tables("U_PS").Rows(intRowIndex)("N_PS")))
                    Next

                    WriteRow("Всего обработано записей - " + vbTab + objDataSet.Tables("U_PS").Rows.Count.ToString)
                    WriteLine()

                    ' The main form and the passport list are reloaded only when the exported
                    ' participant is the one currently selected.
                    If intRESIDENT_ID = VELVATIX.REFRESH.GetCurRESIDENT_ID Then
                        FrmMain.Load_CmbPS(VELVATIX.REFRESH.GetCurPS_ID_From_Cmb)
                        FrmListPS.Load_Grid(VELVATIX.REFRESH.GetCurPS_ID)
                    End If
                End If

                ' Rows are grouped by runs of equal (SPR_ID, PS_ID), so the procedure must return
                ' each group's rows next to each other. For rows (7,1),(7,1),(8,1): the header
                ' comes from row 0, the count reaches 2, row 2 closes the group with "2" and opens
                ' 8, and the line after the loop writes "1".
                If objDataSet.Tables.IndexOf("U_SPR_CONFIRM") >= 0 AndAlso objDataSet.Tables("U_SPR_CONFIRM").Rows.Count > 0 Then
                    intSPR_CONFIRM_ID = CInt(Me.GetValueDSItem(objDataSet.Tables("U_SPR_CONFIRM").Rows(0)("SPR_ID")))
                    intPS_ID = CInt(Me.GetValueDSItem(objDataSet.Tables("U_SPR_CONFIRM").Rows(0)("PS_ID")))
                    ' The count starts at 0, not 1, because the loop visits row 0 again and
                    ' increments it there.
                    intCntPS_ID = 0

                    WriteRow("Передача Справок о ПД:")
                    WriteString("Справка № " + Me.GetValueDSItem(objDataSet.Tables("U_SPR_CONFIRM").Rows(0)("SPR_ID")) + " от " + Me.GetValueDSItem(objDataSet.Tables("U_SPR_CONFIRM").Rows(0)("D_PRED")) + " по ПС № " + Me.GetValueDSItem(objDataSet.Tables("U_SPR_CONFIRM").Rows(0)("PS__N_PS")))

                    For intRowIndex = 0 To objDataSet.Tables("U_SPR_CONFIRM").Rows.Count - 1
                        ' The ids are compared as Double against the stored Integer. Or evaluates
                        ' both sides, so PS_ID is always read.
                        If CDbl(Me.GetValueDSItem(objDataSet.Tables("U_SPR_CONFIRM").Rows(intRowIndex)("SPR_ID"))) <> intSPR_CONFIRM_ID Or _
                            CDbl(Me.GetValueDSItem(objDataSet.Tables("U_SPR_CONFIRM").Rows(intRowIndex)("PS_ID"))) <> intPS_ID Then

                            ' Closes the previous group with its row count before the new header
                            ' is started.
                            WriteRow("  (ПД в справке - " + intCntPS_ID.ToString + " )")
                            intSPR_CONFIRM_ID = CInt(Me.GetValueDSItem(objDataSet.Tables("U_SPR_CONFIRM").Rows(intRowIndex)("SPR_ID")))
                            intPS_ID = CInt(Me.GetValueDSItem(objDataSet.Tables("U_SPR_CONFIRM").Rows(intRowIndex)("PS_ID")))
                            intCntPS_ID = 1
                            WriteString("Справка № " + Me.GetValueDSItem(objDataSet.Tables("U_SPR_CONFIRM").Rows(intRowIndex)("SPR_ID")) + " от " + Me.GetValueDSItem(objDataSet.Tables("U_SPR_CONFIRM").Rows(intRowIndex)("D_PRED")) + " по ПС № " + Me.GetValueDSItem(objDataSet.Tables("U_SPR_CONFIRM").Rows(intRowIndex)("PS__N_PS")))
                        Else
                            intCntPS_ID += 1
                        End If
                    Next

                    ' The last group is never closed inside the loop, so it is closed here.
                    WriteRow("  (ПД в справке - " + intCntPS_ID.ToString + " )")
                    WriteRow("Всего обработано записей - " + vbTab + objDataSet.Tables("U_SPR_CONFIRM").Rows.Count.ToString)
                    WriteLine()
                    If intRESIDENT_ID = VELVATIX.REFRESH.GetCurRESIDENT_ID Then
                        FrmSPR_CONFIRM.Load_Cmb(VELVATIX.REFRESH.GetCurSPR_CONFIRM_ID_From_Cmb)
                    End If
                End If

                ' Operation certificates are grouped by SPR_ID alone, counting contiguous rows in
                ' the same way as above.
                If objDataSet.Tables.IndexOf("U_SPR_VAL_OPR") >= 0 AndAlso objDataSet.Tables("U_SPR_VAL_OPR").Rows.Count > 0 Then
                    intSPR_VAL_OPR_ID = CInt(Me.GetValueDSItem(objDataSet.Tables("U_SPR_VAL_OPR").Rows(0)("SPR_ID")))
                    intCntSPR_VAL_OPR_ID = 0

                    WriteRow("Передача Справок о ВО:")
                    WriteString("Справка № " + Me.GetValueDSItem(objDataSet.Tables("U_SPR_VAL_OPR").Rows(0)("SPR_ID")) + " от " + Me.GetValueDSItem(objDataSet.Tables("U_SPR_VAL_OPR").Rows(0)("D_PRED")))

                    For intRowIndex = 0 To objDataSet.Tables("U_SPR_VAL_OPR").Rows.Count - 1
                        If CDbl(Me.GetValueDSItem(objDataSet.Tables("U_SPR_VAL_OPR").Rows(intRowIndex)("SPR_ID"))) <> intSPR_VAL_OPR_ID Then
                            WriteRow("  (ВО в справке - " + intCntSPR_VAL_OPR_ID.ToString + " )")
                            intSPR_VAL_OPR_ID = CInt(Me.GetValueDSItem(objDataSet.Tables("U_SPR_VAL_OPR").Rows(intRowIndex)("SPR_ID")))
                            intCntSPR_VAL_OPR_ID = 1
                            WriteString("Справка № " + Me.GetValueDSItem(objDataSet.Tables("U_SPR_VAL_OPR").Rows(intRowIndex)("SPR_ID")) + " от " + Me.GetValueDSItem(objDataSet.Tables("U_SPR_VAL_OPR").Rows(intRowIndex)("D_PRED")))
                        Else
                            intCntSPR_VAL_OPR_ID += 1
                        End If
                    Next

                    WriteRow("  (ВО в справке - " + intCntSPR_VAL_OPR_ID.ToString + " )")
                    WriteRow("Всего обработано записей - " + vbTab + objDataSet.Tables("U_SPR_VAL_OPR").Rows.Count.ToString)
                    WriteLine()
                    If intRESIDENT_ID = VELVATIX.REFRESH.GetCurRESIDENT_ID Then
                        FrmSPR_VAL_OPR.Load_Cmb(VELVATIX.REFRESH.GetCurSPR_VAL_OPR_ID_From_Cmb)
                    End If
                End If

                ' Ruble certificates are grouped by SPR_ID together with SCHET_ID, where SCHET_ID
                ' is compared as a string.
                If objDataSet.Tables.IndexOf("U_SPR_RUB") >= 0 AndAlso objDataSet.Tables("U_SPR_RUB").Rows.Count > 0 Then
                    intSPR_RUB_ID = CInt(Me.GetValueDSItem(objDataSet.Tables("U_SPR_RUB").Rows(0)("SPR_ID")))
                    intSCHET_ID = Me.GetValueDSItem(objDataSet.Tables("U_SPR_RUB").Rows(0)("SCHET_ID"))
                    intCntSPR_RUB_ID = 0

                    WriteRow("Передача Справок о ПВРФ:")
                    WriteString("Справка № " + Me.GetValueDSItem(objDataSet.Tables("U_SPR_RUB").Rows(0)("SPR_ID")) + " от " + Me.GetValueDSItem(objDataSet.Tables("U_SPR_RUB").Rows(0)("D_PRED")) + " счёт № " + Me.GetValueDSItem(objDataSet.Tables("U_SPR_RUB").Rows(0)("SCHET__N_SCHET")))

                    For intRowIndex = 0 To objDataSet.Tables("U_SPR_RUB").Rows.Count - 1
                        If CDbl(Me.GetValueDSItem(objDataSet.Tables("U_SPR_RUB").Rows(intRowIndex)("SPR_ID"))) <> intSPR_RUB_ID Or _
                            Me.GetValueDSItem(objDataSet.Tables("U_SPR_RUB").Rows(intRowIndex)("SCHET_ID")) <> intSCHET_ID Then
                            WriteRow("  (ПВРФ в справке - " + intCntSPR_RUB_ID.ToString + " )")
                            intSPR_RUB_ID = CInt(Me.GetValueDSItem(objDataSet.Tables("U_SPR_RUB").Rows(intRowIndex)("SPR_ID")))
                            intSCHET_ID = Me.GetValueDSItem(objDataSet.Tables("U_SPR_RUB").Rows(intRowIndex)("SCHET_ID"))
                            intCntSPR_RUB_ID = 1
                            WriteString("Справка № " + Me.GetValueDSItem(objDataSet.Tables("U_SPR_RUB").Rows(intRowIndex)("SPR_ID")) + " от " + Me.GetValueDSItem(objDataSet.Tables("U_SPR_RUB").Rows(intRowIndex)("D_PRED")) + " счёт № " + Me.GetValueDSItem(objDataSet.Tables("U_SPR_RUB").Rows(intRowIndex)("SCHET__N_SCHET")))
                        Else
                            intCntSPR_RUB_ID += 1
                        End If
                    Next

                    WriteRow("  (ПВРФ в справке - " + intCntSPR_RUB_ID.ToString + " )")
                    WriteRow("Всего обработано записей - " + vbTab + objDataSet.Tables("U_SPR_RUB").Rows.Count.ToString)
                    WriteLine()
                    If intRESIDENT_ID = VELVATIX.REFRESH.GetCurRESIDENT_ID Then
                        FrmSPR_RUB.Load_Cmb(VELVATIX.REFRESH.GetCurSPR_RUB_ID_From_Cmb)
                    End If
                End If
            Catch ex As Exception
                ' Exit Sub here still runs the Finally block, and it skips the success message and
                ' OpenProtokol.
                WriteError("Ошибка при формировании протокола передачи.", ex.Message.ToString)
                Common.MsgError("Ошибка при формировании протокола передачи." + vbNewLine + ex.Message.ToString, Me.Text)
                Exit Sub
            Finally
                ' Runs on every path through the second Try, so the form is never left disabled
                ' and the protocol is always closed.
                LblFiery.Text = ""
                btnProt.Enabled = True
                btnJournal.Enabled = True
                btnUnload.Enabled = True
                GbXmlFile.Enabled = True
                GbXmlContent.Enabled = True
                CloseProtokol()
            End Try

            btnProt.Enabled = True
            btnJournal.Enabled = True

            ' After an XML failure the user has already seen the error, so no success message is
            ' shown and the protocol is not opened.
            If Not blnXmlOk Then Exit Sub

            MsgBox("Формирование файлов для передачи в Банк завершено." & vbNewLine & vbNewLine & "Сформирован XML-файл: " & vbNewLine & tbPathXmlFile.Text.Trim + "\" + strXmlFileName & vbNewLine & "Сформирован сопроводительный файл: " & vbNewLine & tbPathXmlFile.Text.Trim & "\" & strXmlFileName & ".s", MsgBoxStyle.Information, Me.Text)

            ' Opens the protocol only after CloseProtokol in the Finally has finished writing it.
            OpenProtokol()
        End If

    End Sub

End Class
End Namespace
