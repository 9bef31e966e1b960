' Deletes either a whole certificate of currency operations or a single currency operation in it,
' and resets the entry fields before the next operation is added. Delete_SPR_VAL_OPR reads the
' shared flags Priz_DEL_Spr and Priz_DEL_Opr to pick the confirmation text and the stored
' procedure. It passes the saved resident, certificate and operation IDs, then acts on the RC
' column of the first returned row. On success it reloads the certificate combo on FrmSPR_VAL_OPR,
' while ClsFields bumps the line number and, when Priz_Clear_Fields is set, blanks the operation
' fields with the certificate header kept locked.
Imports System.Data.SqlClient
Namespace VELVATIX
Partial Public Class FrmSPR_VAL_OPRD
    Inherits System.Windows.Forms.Form

#Region " Обработка удаление Справки и/или Валютной операции "

    '*****************************************************************************************
    Public Shared Sub Delete_SPR_VAL_OPR()

        Dim DA As SqlDataAdapter
        ' Both branches share DS and read Tables(0).Rows(0), so the procedure must return at least
        ' one row with an RC column. Otherwise the index error lands in the Catch and is shown as
        ' a procedure failure.
        Dim DS As New DataSet
        Dim RC As Integer
        Dim MsgResult As Integer

        ' The certificate flag is checked first, so it decides the prompt when both flags are set.
        ' With neither flag set, the routine reports an internal error and changes nothing.
        If Priz_DEL_Spr = True Then
            ' DefaultButton2 makes Cancel the default button, so pressing Enter does not delete.
            MsgResult = MsgBox("Вы действительно хотите удалить текущую Cправку о валютных операциях ?", _
                                MsgBoxStyle.Question + MsgBoxStyle.OkCancel + MsgBoxStyle.DefaultButton2, _
                                "Удаление Справки о валютных операциях")

        ElseIf Priz_DEL_Opr = True Then
            MsgResult = MsgBox("Вы действительно хотите удалить валютную операцию № строки : " & _
                               VELVATIX.REFRESH.GetCurSPR_VAL_OPR_NPP().ToString & _
                               " в справке № : " & _
                               VELVATIX.REFRESH.GetCurSPR_VAL_OPR_ID().ToString & _
                               " ?", _
                                MsgBoxStyle.Question + MsgBoxStyle.OkCancel + MsgBoxStyle.DefaultButton2, _
                                "Удаление валютной операции")
        Else
            MsgError("Ошибка при определении признака удаления в FrmSPR_VAL_OPRD.Delete_SPR_VAL_OPR.", _
                     "Сообщение для программиста")
            Exit Sub
        End If

        ' Any answer other than OK, including closing the box, leaves the data untouched.
        If MsgResult = MsgBoxResult.Ok Then

            If Priz_DEL_Spr = True Then
                Try
                    ' The resident and certificate IDs go into the command text as literals, and
                    ' only the user name is bound as a parameter. @RC = 0 is sent as an input, and
                    ' the real outcome comes back in the RC column of the result.
                    DA = New SqlDataAdapter("EXECUTE U_SPR_VAL_OPR_DELETE " & _
                                            " @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & _
                                            ", @SPR_ID      = " & SPR_ID_Saved.ToString & _
                                            ", @USER_ID     = @USER_ID" & _
                                            ", @RC          = 0", _
                                            gConString)
                    ' Concatenating with "" turns a Nothing user name into an empty string, so the
                    ' parameter always carries a value.
                    DA.SelectCommand.Parameters.AddWithValue("@USER_ID", "" & gAppUserName)
                    DA.Fill(DS)

                    RC = Convert.ToInt32(DS.Tables(0).Rows(0).Item("RC"))

                    ' The return codes are 0 for success, 10 when the delete itself failed, 50
                    ' when links to image documents could not be removed and 100 when event
                    ' logging failed. Any other value is reported as unhandled.
                    Select Case RC
                        Case 10
                            MsgError("Ошибка при удалении Справки о валютных операциях.", _
                                     "Удаление Справки о валютных операциях")
                            Exit Sub
                        Case 50
                            MsgError("Ошибка при удалении ссылок на графические документы.", _
                                     "Удаление Справки о валютных операциях")
                            Exit Sub
                        Case 100
                            MsgError("Ошибка при регистрации события.", _
                                     "Удаление Справки о валютных операциях")
                            Exit Sub

                        Case 0
                            ' Once the whole certificate is gone, the combo is reloaded with 0
                            ' rather than with the deleted ID.
                            FrmSPR_VAL_OPR.Load_Cmb(0)
                            MsgBox("Изменения внесены в базу данных.", _
                                    MsgBoxStyle.Information + MsgBoxStyle.OkOnly, _
                                    "Удаление Справки о валютных операциях")
                        Case Else
                            MsgError("Необработанный код возврата процедуры U_SPR_VAL_OPR_DELETE: " & RC.ToString, _
                                     "Сообщение для программиста")
                            Exit Sub
                    End Select
                Catch ex As Exception
                    MsgError("Ошибка при выполнении хранимой процедуры U_SPR_VAL_OPR_DELETE: " & Chr(13) & Chr(10) & ex.Message.ToString, _
                             "Удаление Справки о валютных операциях")
                    Exit Sub
                Finally
                    ' Finally still runs after the Exit Sub in the Catch or in the Select, so the
                    ' connection is closed on every path out of this block.
                    gConString.Close()
                End Try
            End If

            If Priz_DEL_Opr = True Then
                Try
                    DA = New SqlDataAdapter("EXECUTE U_SPR_VAL_OPR_DELETE_BY_ID " & _
                                            " @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & _
                                            ", @VO_ID       = " & VO_ID_Saved.ToString & _
                                            ", @USER_ID     = @USER_ID" & _
                                            ", @RC          = 0", _
                                            gConString)
                    DA.SelectCommand.Parameters.AddWithValue("@USER_ID", "" & gAppUserName)
                    DA.Fill(DS)

                    RC = Convert.ToInt32(DS.Tables(0).Rows(0).Item("RC"))

                    Select Case RC
                        Case 10
                            MsgError("Ошибка при удалении валютной операции.", _
                                     "Удаление валютной операции")
                            Exit Sub
                        Case 50
                            MsgError("Ошибка при удалении ссылок на графические документы.", _
                                     "Удаление валютной операции")
                            Exit Sub
                        Case 100
                            MsgError("Ошибка при регистрации события.", _
                                     "Удаление валютной операции")
                            Exit Sub

                        Case 0
                            ' The certificate ID is read from the combo before the reload, so the
                            ' list stays on the certificate that just lost a line.
                            FrmSPR_VAL_OPR.Load_Cmb(VELVATIX.REFRESH.GetCurSPR_VAL_OPR_ID_From_Cmb())
                            MsgBox("Изменения внесены в базу данных.", _
                                   MsgBoxStyle.Information + MsgBoxStyle.OkOnly, _
                                   "Удаление валютной операции")
                        Case Else
                            MsgError("Необработанный код возврата процедуры U_SPR_VAL_OPR_DELETE_BY_ID: " & RC.ToString, _
                                     "Сообщение для программиста")
                            Exit Sub
                    End Select
                Catch ex As Exception
                    MsgError("Ошибка при выполнении хранимой процедуры U_SPR_VAL_OPR_DELETE_BY_ID: " & Chr(13) & Chr(10) & ex.Message.ToString, _
                             "Удаление валютной операции")
                    Exit Sub
                Finally
                    gConString.Close()
                End Try
            End If
        Else
            Exit Sub
        End If

    End Sub
    '*****************************************************************************************

#End Region

#Region " Очистка полей "

    '*****************************************************************************************
    Private Function ClsFields() As Integer
        '------------------------------------------------------------------------------------------
        Me.Text = "Добавление валютной операции в СВО по форме 117-И"
        ' These header fields stay locked while further operations are added to the same
        ' certificate.
        Me.tbNumberSpravki.Enabled = False
        Me.tbD_PRED.Enabled = False
        Me.tbD_PRED_BANK.Enabled = False
        Me.cmbBanks.Enabled = False
        '------------------------------------------------------------------------------------------
        ' ... увеличиваем на 1 порядковый номер в строке 
        '------------------------------------------------------------------------------------------
        Try
            ' The line number is parsed and incremented, so "4" becomes "5". An empty or
            ' non-numeric value makes CType throw, and the field is cleared instead.
            Me.tbNPP.Text = CType(CType(Me.tbNPP.Text, Integer) + 1, String)
        Catch ex As Exception
            Me.tbNPP.Text = ""
        End Try
        '------------------------------------------------------------------------------------------

        If Priz_Clear_Fields = True Then

            ' The operation fields are blanked only when Priz_Clear_Fields is set. Otherwise the
            ' previous values stay in place as a starting point for the next line.
            Me.tbN_UVED.Text = ""
            Me.cmbNumSchet.SelectedIndex = -1
            Me.tbD_SPR.Text = ""
            Me.cmbDIRECTION.SelectedIndex = -1
            ' Editable combos get both their Text and their SelectedIndex reset, which clears
            ' typed text as well as the list selection.
            Me.cmbKODOP.Text = ""
            Me.cmbKODOP.SelectedIndex = -1
            ' The code-tuning button is disabled together with the cleared operation code.
            Me.btnTuningKODOP.Enabled = False
            Me.cmbVALP.Text = ""
            Me.cmbVALP.SelectedIndex = -1
            Me.tbSUMP.Text = ""
            Me.tbD_ZA.Text = ""
            Me.tbN_ZA.Text = ""
            Me.cmbPS.Text = ""
            Me.cmbPS.SelectedIndex = -1
            ' Only the selection of cmbVALK is reset, and its Text is not touched here.
            Me.cmbVALK.SelectedIndex = -1
            Me.tbSUMK.Text = ""
            Me.tbKKURS.Text = ""
            Me.tbPrim.Text = ""

        End If

    End Function
    '*****************************************************************************************

#End Region

End Class
End Namespace
