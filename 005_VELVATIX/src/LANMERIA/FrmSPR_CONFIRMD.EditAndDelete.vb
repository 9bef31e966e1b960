Imports System.Data.SqlClient
Namespace VELVATIX
Partial Public Class FrmSPR_CONFIRMD
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Updates one confirming document through U_SPR_CONFIRM_UPDATE and reacts to the code the
    ''' procedure returns in its result set. Validation comes first, then the call, then the refresh
    ''' of the parent form and its grids.
    ''' </summary>
    Private Sub Edit()
        Dim SQLDA As SqlDataAdapter
        Dim DS As New DataSet
        Dim RC As Integer

        ' Check shows one message and focuses the field at fault. CheckControlMsg and
        ' CheckControlDouble, called with "EDIT", run only if the step before them passed, so the
        ' first False ends the edit and nothing is sent to the server.
        If Not Check() Then Exit Sub
        If Not CheckControlMsg("EDIT") Then Exit Sub
        If Not CheckControlDouble("EDIT") Then Exit Sub

        ' Runs only after every check has passed and before the command text below is assembled.
        MakeSomeParameters()

        Try

            ' Most values are written straight into the command text. Dates go through
            ' FormatDateForSQL, sums and the cross rate through FormatSumForSQL, and text has
            ' single quotes doubled. Empty optional fields become NULL. The bank id is read from
            ' the row of DS_Banks' first table at cmbBanks.SelectedIndex, so the combo's item
            ' order must match that table; an index of -1 throws and ends in the Catch.
            ' @NPP_ORIGINAL carries NPP_Saved, the line number as it was before this edit, next to
            ' the new one in @NPP.
            SQLDA = New SqlDataAdapter("EXECUTE U_SPR_CONFIRM_UPDATE @RESIDENT_ID   = " & RESIDENT_ID_Saved.ToString & _
                                       ", @PS_ID         = " & PS_ID_Saved.ToString & _
                                       ", @SPR_ID        = " & SPR_ID_Saved.ToString & _
                                       ", @BANK_ID       = " & DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex).Item("BANK_ID").ToString().Trim & _
                                       ", @NPP           = @NPP_VALUE" & _
                                       ", @NPP_ORIGINAL  = " & NPP_Saved.ToString & _
                                       ", @KODD          = '" & cmbKODD.Text.Trim.Replace("'", "''") & "'" & _
                                       ", @DIRECTION     = " & DIRECTION & _
                                       " ,  @D_PRED        = " & Common.FormatDateForSQL(tbD_PRED.Text.Trim) & _
                                       ", @D_PRED_BANK   = " & CStr(IIf(tbD_PRED_BANK.Text.Trim.Length = 0, "NULL", Common.FormatDateForSQL(tbD_PRED_BANK.Text.Trim))).ToString() & _
                                       ", @D_DOC         = " & Common.FormatDateForSQL(tbD_DOC.Text.Trim) & _
                                       ", @N_GTD         = " & CStr(IIf(tbN_GTD.Text.Trim.Length = 0, "NULL", "'" & tbN_GTD.Text.Trim.Replace("'", "''") & "'")).ToString() & _
                                       ", @SUMP          = " & Common.FormatSumForSQL(tbSUMP.Text.Trim) & _
                                       ", @VALP          = '" & cmbVALP.Text.Trim.Replace("'", "''") & "'" & _
                                       ", @VALK          = " & CStr(IIf(cmbVALK.Text.Trim.Length = 0, "NULL", "'" & cmbVALK.Text.Trim.Replace("'", "''") & "'")).ToString() & _
                                       ",  @SUMK          = " & Common.FormatSumForSQL(tbSUMK.Text.Trim) & _
                                       ", @KOR           = " & CStr(IIf(Not chkKOR.Checked, "NULL", "'*'")).ToString() & _
                                       ", @KKURS         = " & Common.FormatSumForSQL(tbKKURS.Text.Trim) & _
                                       ", @PRIM          = " & CStr(IIf(tbPrim.Text.Trim.Length = 0, "NULL", "'" & Trim(tbPrim.Text).Replace("'", "''") & "'")).ToString() & _
                                       ", @FLAG_READY_TO_BANK     = " & FLAG_READY_TO_BANK & _
                                        " ,  @FIO_UPOLNOMR1 = " & CStr(IIf(cmbFIOUpolnomR1.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(cmbFIOUpolnomR1.Text.Trim()) & "'")).ToString() & _
                                       ", @DOL_UPOLNOMR1 = " & CStr(IIf(tbDOLUpolnomR1.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(tbDOLUpolnomR1.Text.Trim()) & "'")).ToString() & _
                                       ", @FIO_UPOLNOMR2 = " & CStr(IIf(cmbFIOUpolnomR2.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(cmbFIOUpolnomR2.Text.Trim()) & "'")).ToString() & _
                                       ", @DOL_UPOLNOMR2 = " & CStr(IIf(tbDOLUpolnomR2.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(tbDOLUpolnomR2.Text.Trim()) & "'")).ToString() & _
                                       ", @FIO_UPOLNOMB  = " & CStr(IIf(cmbFIOUpolnomB.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(cmbFIOUpolnomB.Text.Trim()) & "'")).ToString() & _
                                       ", @DOL_UPOLNOMB  = " & CStr(IIf(tbDOLUpolnomB.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(tbDOLUpolnomB.Text.Trim()) & "'")).ToString() & _
                                       ", @USER_ID" & vbTab & "    = @USER_ID_VALUE" & _
                                       ", @TYPE        = " & TYPE & _
                                       " ,  @RC            = 0", gConString)
            ' Only the line number and the user name are sent as real parameters. CInt does not
            ' fail here because Check already required a positive integer in tbNPP.
            SQLDA.SelectCommand.Parameters.AddWithValue("@NPP_VALUE", CInt(tbNPP.Text.Trim))
            SQLDA.SelectCommand.Parameters.AddWithValue("@USER_ID_VALUE", gAppUserName)
            DS.Clear()
            ' Fill opens the connection itself when it is closed, and the procedure's result set
            ' becomes DS.Tables(0).
            SQLDA.Fill(DS)
            ' The procedure must return at least one row with an RC column; an empty result throws
            ' and is reported by the Catch.
            RC = Convert.ToInt32(DS.Tables(0).Rows(0).Item("RC"))

            ' Each nonzero code shows its own message. Where a single field is at fault, the code
            ' also switches to the General tab and focuses that field. For example, 130 means the
            ' new line number duplicates another line in the certificate, so tbNPP gets focus.
            Select Case RC
                Case 10
                    MsgError("Ошибка при редактировании подтверждающего документа.", Me.Text)
                    Exit Sub
                Case 40
                    MsgError("Код валюты документа отсутствует в справочнике.", Me.Text)
                    TabControl1.SelectedTab = TabPageGeneral : cmbVALP.Focus()
                    Exit Sub
                Case 41
                    MsgError("Код валюты цены контракта отсутствует в справочнике.", Me.Text)
                    TabControl1.SelectedTab = TabPageGeneral : cmbVALK.Focus()
                    Exit Sub
                Case 60
                    MsgError("Код вида документа отсутствует в справочнике.", Me.Text)
                    TabControl1.SelectedTab = TabPageGeneral : cmbKODD.Focus()
                    Exit Sub
                Case 65
                    MsgError("Код вида документа не входит в перечень кодов, действующих на дату заполнения справки.", Me.Text)
                    TabControl1.SelectedTab = TabPageGeneral : cmbKODD.Focus()
                    Exit Sub
                Case 80
                    MsgError("Ошибка при добавлении уполномоченного лица Участника ВЭД.", Me.Text)
                    Exit Sub
                Case 90
                    MsgError("Ошибка при добавлении уполномоченного лица Банка.", Me.Text)
                    Exit Sub
                Case 99
                    MsgError("Сумма в валюте цены контракта не может быть меньше распределённой суммы.", Me.Text)
                    TabControl1.SelectedTab = TabPageGeneral : tbSUMK.Focus()
                    Exit Sub
                Case 100
                    MsgError("Ошибка при регистрации события.", Me.Text)
                    Exit Sub
                Case 130
                    MsgError("Дублирование порядкового номера записи в справке.", Me.Text)
                    TabControl1.SelectedTab = TabPageGeneral : tbNPP.Focus()
                    Exit Sub
                ' Codes 201 to 203 refuse a change to the contract currency, the document code or
                ' its detail once the document has been distributed.
                Case 201
                    MsgError("ПД распределён: менять Код валюты цены контракта нельзя.", Me.Text)
                    TabControl1.SelectedTab = TabPageGeneral : cmbVALK.Focus()
                    Exit Sub
                Case 202
                    MsgError("ПД распределён: менять Код вида документа нельзя.", Me.Text)
                    TabControl1.SelectedTab = TabPageGeneral : cmbKODD.Focus()
                    Exit Sub
                Case 203
                    MsgError("ПД распределён: менять Детализацию кода вида документа нельзя.", Me.Text)
                    TabControl1.SelectedTab = TabPageGeneral : cmbDIRECTION.Focus()
                    Exit Sub

                Case 0
                    ' The value 64 shows the information icon with only an OK button.
                    MsgBox("Подтверждающий документ изменён.", 0 + 64 + 0, Me.Text)

                    ' The saved number now follows the edited line, so a later edit or delete
                    ' addresses the renumbered record.
                    NPP_Saved = CInt(tbNPP.Text.Trim)
                    RecalcOstatok()
                    ' The parent form reloads the current certificate. The next line then
                    ' positions its grid on this record by the NPP, SPR_ID, PS_ID and RESIDENT_ID
                    ' keys, and the banks grid is positioned on the chosen bank.
                    FrmSPR_CONFIRM.Load_Cmb(VELVATIX.REFRESH.GetCurSPR_CONFIRM_ID_From_Cmb)
                    'Если справка открыта то отобразить ПД в гриде
                    VELVATIX.REFRESH.PositionInGrid4("FrmSPR_CONFIRM", FrmSPR_CONFIRM.intStateFrm, FrmSPR_CONFIRM.FGrid, FrmSPR_CONFIRM.intFGridRowCount, FrmSPR_CONFIRM.FTS, FrmSPR_CONFIRM.FTSColumnsCount, "NPP", NPP_Saved, "SPR_ID", SPR_ID_Saved, "PS_ID", PS_ID_Saved, "RESIDENT_ID", RESIDENT_ID_Saved)
                    'Справочник Банки // SPR_CONFIRMD
                    VELVATIX.REFRESH.PositionInGrid("FrmBanks", FrmBanks.intStateFrm, FrmBanks.FGrid, FrmBanks.intFGridRowCount, FrmBanks.FTS, FrmBanks.FTSColumnsCount, "BANK_ID", CInt(DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex).Item("BANK_ID")))

                    ' Focus returns to the line number, and the form stays open for further edits.
                    tbNPP.Focus()
                    Exit Sub

                ' A code not listed above is shown to the programmer with its number and is
                ' treated as a failure.
                Case Else
                    MsgError("Необработанный код возврата: " & RC.ToString, "Сообщение для программиста") : Exit Sub
            End Select

        Catch ex As Exception
            ' Any exception lands here with its message appended, including a failed conversion, a
            ' bad bank index or a missing RC row.
            MsgError("Ошибка при изменении подтверждающего документа." & Chr(13) + Chr(10) & ex.Message.ToString, Me.Text)
            Exit Sub
        Finally
            ' Finally runs on every exit from the Try, including each Exit Sub inside the Select,
            ' so the connection is closed after both success and failure.
            gConString.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Deletes either a whole certificate or one confirming document in it, chosen by Priz_DEL_Spr
    ''' and Priz_DEL_Opr, after the user confirms. Being Shared, it has no form instance, so the
    ''' keys it sends come from the *_Saved fields and the refresh goes through FrmSPR_CONFIRM.
    ''' </summary>
    Shared Sub Delete_SPR_CONFIRM()
        Dim SQLDA As SqlDataAdapter
        Dim DS As New DataSet

        Dim RC As Integer

        Dim Response As Integer

        ' Priz_DEL_Spr is tested first, so with both flags set the prompt asks about the whole
        ' certificate. DefaultButton2 makes Cancel the default, so pressing Enter deletes nothing.
        If Priz_DEL_Spr = True Then
            'Удаление Cправки Получателя
            Response = MsgBox("Вы действительно хотите удалить текущую Cправку о подтверждающих документах ?", _
                              MsgBoxStyle.OKCancel + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, _
                              "Удаление Справки о подтверждающих документах")

        ElseIf Priz_DEL_Opr = True Then
            'Удаление Подтверждающего документа
            Response = MsgBox("Вы действительно хотите удалить подтверждающий документ № строки : " & VELVATIX.REFRESH.GetCurSPR_CONFIRM_NPP().ToString & _
                              " в справке № : " & VELVATIX.REFRESH.GetCurSPR_CONFIRM_ID.ToString & " ?", _
                              MsgBoxStyle.OKCancel + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, _
                              "Удаление подтверждающего документа")
        Else

            ' With neither flag set, nothing is asked and nothing is deleted; the message is meant
            ' for the programmer.
            MsgError("Ошибка при определении признака удаления в FrmSPR_CONFIRMD.Delete_SPR_CONFIRM.", "Сообщение для программиста")
            Exit Sub

        End If

        ' Any answer other than OK, including closing the dialog, skips both deletion blocks.
        If Response = MsgBoxResult.OK Then

            If Priz_DEL_Spr = True Then
                Try
                    ' Removes the certificate identified by the resident, certificate and PS ids;
                    ' the user name is passed as a parameter.
                    SQLDA = New SqlDataAdapter("EXECUTE U_SPR_CONFIRM_DELETE  @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & _
                                                                            ", @SPR_ID      = " & SPR_ID_Saved.ToString & _
                                                                            ", @PS_ID       = " & PS_ID_Saved.ToString & _
                                                                            ", @USER_ID     = @USER_ID_VALUE" & _
                                                                            ", @RC          = 0", _
                                               gConString)
                    SQLDA.SelectCommand.Parameters.AddWithValue("@USER_ID_VALUE", gAppUserName)

                    ' The procedure's answer, with its RC column, becomes the first table of DS.
                    SQLDA.Fill(DS)
                    RC = Convert.ToInt32(DS.Tables(0).Rows(0).Item("RC"))

                    Select Case RC
                        Case 10
                            MsgError("Ошибка при удалении Справки о подтверждающих документах.", "Удаление Справки о подтверждающих документах")
                            Exit Sub
                        Case 50
                            MsgError("Ошибка при удалении ссылок на графические документы.", "Удаление Справки о подтверждающих документах")
                            Exit Sub
                        Case 100
                            MsgError("Ошибка при регистрации события.", "Удаление Справки о подтверждающих документах")
                            Exit Sub
                        ' 300 means a document in this certificate is distributed to payments, so
                        ' the server refuses the deletion.
                        Case 300
                            MsgError("Удалять Справку нельзя, так как в ней есть ПД с распределением на Платежи.", "Удаление Справки о подтверждающих документах")
                            Exit Sub
                        ' On success the certificate list is reloaded with 0 rather than with the
                        ' current certificate id used after a single document is deleted.
                        Case 0

                            MsgBox("Изменения внесены в базу данных.", 0 + 64 + 0, "Удаление Справки о подтверждающих документах")
                            'Обновляем Справки о подтверждающих документах
                            FrmSPR_CONFIRM.Load_Cmb(0)

                        Case Else
                            MsgError("Необработанный код возврата: " & RC.ToString, "Сообщение для программиста") : Exit Sub
                    End Select
                Catch ex As Exception
                    MsgError("Ошибка при удалении Справки о подтверждающих документах." & Chr(13) + Chr(10) & ex.Message.ToString, "Удаление Справки о подтверждающих документах")
                    Exit Sub
                Finally
                    ' Closes the connection on every path out of this Try, including each Exit
                    ' Sub.
                    gConString.Close()
                End Try

            End If


            ' Deletes one document. Besides the certificate keys, it sends NPP_Saved and
            ' PD_ID_Saved. The prompt took its line and certificate numbers from the REFRESH
            ' getters, so the saved fields must describe the same row for the user to confirm what
            ' is actually deleted.
            If Priz_DEL_Opr = True Then
                Try
                    SQLDA = New SqlDataAdapter("EXECUTE U_SPR_CONFIRM_DELETE_BY_ID  @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & _
                                                                                    ", @SPR_ID      = " & SPR_ID_Saved.ToString & _
                                                                                    ", @PS_ID       = " & PS_ID_Saved.ToString & _
                                                                                    ", @NPP         = " & NPP_Saved.ToString & _
                                                                                    ", @PD_ID       = " & PD_ID_Saved.ToString & _
                                                                                    ", @USER_ID     = @USER_ID_VALUE" & _
                                                                                    ", @RC          = 0", _
                                               gConString)
                    SQLDA.SelectCommand.Parameters.AddWithValue("@USER_ID_VALUE", gAppUserName)

                    SQLDA.Fill(DS)
                    ' As with the certificate delete, a result without an RC row throws and is
                    ' reported by the Catch.
                    RC = Convert.ToInt32(DS.Tables(0).Rows(0).Item("RC"))


                    Select Case RC
                        Case 10
                            MsgError("Ошибка при удалении подтверждающего документа.", "Удаление подтверждающего документа")
                            Exit Sub
                        Case 50
                            MsgError("Ошибка при удалении ссылок на графические документы.", "Удаление подтверждающего документа")
                            Exit Sub
                        Case 100
                            MsgError("Ошибка при регистрации события.", "Удаление подтверждающего документа")
                            Exit Sub
                        ' As for the whole certificate, 300 means this document is distributed to
                        ' payments and cannot be removed.
                        Case 300
                            MsgError("Удалять ПД нельзя, так как есть распределение на Платежи.", "Удаление подтверждающего документа")
                            Exit Sub
                        Case 0

                            ' On success the document list is reloaded on the certificate
                            ' currently selected in the combo.
                            MsgBox("Изменения внесены в базу данных.", 0 + 64 + 0, "Удаление подтверждающего документа")
                            'Обновляем Подтверждающие документы
                            FrmSPR_CONFIRM.Load_Cmb(VELVATIX.REFRESH.GetCurSPR_CONFIRM_ID_From_Cmb)
                            Exit Sub
                        Case Else
                            MsgError("Необработанный код возврата: " & RC.ToString, "Сообщение для программиста") : Exit Sub
                    End Select
                Catch ex As Exception
                    ' Conversion or connection failures land here with the exception text
                    ' appended.
                    MsgError("Ошибка при удалении подтверждающего документа." & Chr(13) + Chr(10) & ex.Message.ToString, "Удаление подтверждающего документа")
                    Exit Sub
                Finally
                    ' Runs whether the deletion succeeded, was refused by a return code or threw.
                    gConString.Close()
                End Try
            End If

        End If

    End Sub

End Class
End Namespace
