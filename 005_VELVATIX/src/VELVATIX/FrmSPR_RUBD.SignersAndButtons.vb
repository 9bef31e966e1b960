' Drives the signer, bank and account part of the reference-document form. Index-change handlers
' copy details from the loaded DataSets into text boxes, and Enter-key handlers move focus through
' the fields or back to the general tab. Stored-procedure helpers get the next free numbers or
' clear the unload date. Button handlers open child dialogs, then read back the shared fields
' those dialogs set (gLastAddedID, FrmVidopOrVid_Uslug.sKODSelected) to refresh the combos. Each
' database call runs its own adapter on gConString and closes it in Finally.
Namespace VELVATIX
Partial Public Class FrmSPR_RUBD
    Inherits System.Windows.Forms.Form

    Private Sub cmbFIOUpolnomR1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                Handles cmbFIOUpolnomR1.SelectedIndexChanged

        ' The combo's SelectedIndex is used directly as a row index into DS_UpolnomRID.Tables(0),
        ' so the combo items must be in the same order as the table rows.
        Dim iID As Integer

        ' The box is cleared first, so a deselected combo (index -1) or a DBNull position both
        ' leave it empty.
        tbDOLUpolnomR1.Text = ""

        iID = Me.cmbFIOUpolnomR1.SelectedIndex

        If iID >= 0 Then
            If IsDBNull(DS_UpolnomRID.Tables(0).Rows(iID).Item("DOL")) = True Then
                tbDOLUpolnomR1.Text = ""
            Else
                tbDOLUpolnomR1.Text = Trim(DS_UpolnomRID.Tables(0).Rows(iID).Item("DOL"))
            End If
        End If

    End Sub

    Private Sub cmbFIOUpolnomR2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                Handles cmbFIOUpolnomR2.SelectedIndexChanged

        ' Same as the first signer handler, but it fills the second position box from the same
        ' DS_UpolnomRID table.
        Dim iID As Integer

        tbDOLUpolnomR2.Text = ""

        iID = Me.cmbFIOUpolnomR2.SelectedIndex

        If iID >= 0 Then
            If IsDBNull(DS_UpolnomRID.Tables(0).Rows(iID).Item("DOL")) = True Then
                tbDOLUpolnomR2.Text = ""
            Else
                tbDOLUpolnomR2.Text = Trim(DS_UpolnomRID.Tables(0).Rows(iID).Item("DOL"))
            End If
        End If

    End Sub

    Private Function NextFreeNPP_RUB(ByVal SPR_ID As Integer) As Integer

        Dim dta As SqlClient.SqlDataAdapter
        Dim daset As New DataSet

        ' -1 is the failure result; callers can tell it apart from a real number because the value
        ' read from the procedure replaces it only on success.
        NextFreeNPP_RUB = -1
        Try
            dta = New SqlClient.SqlDataAdapter("EXECUTE U_SPR_RUB_DEF_NPP" _
            & " @RESIDENT_ID = @RESIDENT_ID" _
            & ", @SPR_ID = @SPR_ID", gConString)
            dta.SelectCommand.Parameters.AddWithValue("@RESIDENT_ID", RESIDENT_ID_Saved)
            dta.SelectCommand.Parameters.AddWithValue("@SPR_ID", SPR_ID)
            dta.Fill(daset)
            ' Only the first row's NPP column is read; an empty result set throws and falls into
            ' the Catch, which returns -1.
            NextFreeNPP_RUB = CInt(daset.Tables(0).Rows(0).Item("NPP"))
        Catch ex As Exception
            NextFreeNPP_RUB = -1
            MsgError("Ошибка при выполнении хранимой процедуры U_SPR_RUB_DEF_NPP: " & vbNewLine & ex.Message.ToString, _
                          "Сообщение об ошибке")
        Finally
            ' Runs on success and on failure, so the shared connection is closed after every call.
            gConString.Close()
        End Try
    End Function

    Private Function NextFreeNSPR_RUB() As Integer

        Dim dta As SqlClient.SqlDataAdapter
        Dim daset As New DataSet

        ' Mirrors NextFreeNPP_RUB: -1 on any error, otherwise SPR_ID from the first returned row.
        NextFreeNSPR_RUB = -1
        Try
            dta = New SqlClient.SqlDataAdapter("EXECUTE U_SPR_RUB_DEF_SPR_ID" _
            & " @RESIDENT_ID = @RESIDENT_ID", gConString)
            dta.SelectCommand.Parameters.AddWithValue("@RESIDENT_ID", RESIDENT_ID_Saved)
            dta.Fill(daset)
            NextFreeNSPR_RUB = CInt(daset.Tables(0).Rows(0).Item("SPR_ID"))
        Catch ex As Exception
            NextFreeNSPR_RUB = -1
            MsgError("Ошибка при выполнении хранимой процедуры U_SPR_RUB_DEF_SPR_ID: " & vbNewLine & ex.Message.ToString, _
                          "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try
    End Function

    Private Sub cmbFIOUpolnomR2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
                                                                            Handles cmbFIOUpolnomR2.KeyDown
        ' Enter goes to the document number box when it is editable, otherwise back to the general
        ' tab's tbNPP. e.Handled is not set here, unlike the plain-advance handlers below.
        If e.KeyCode = Keys.Enter Then
            If tbNumberSpravki.Enabled = True Then
                tbNumberSpravki.Focus()
            Else
                TabControl1.SelectedTab = TabPageGeneral
                tbNPP.Focus()
            End If
        End If
    End Sub

    Private Sub tbDOLUpolnomB_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbDOLUpolnomB.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Marking the key handled stops further processing of Enter. SelectNextControl then
            ' moves forward through tab-stop controls, including nested ones, and wraps at the
            ' end.
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub tbDOLUpolnomR1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbDOLUpolnomR1.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub tbDOLUpolnomR2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbDOLUpolnomR2.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub cmbFIOUpolnomB_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbFIOUpolnomB.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub cmbFIOUpolnomR1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbFIOUpolnomR1.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub cmbBanks_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbBanks.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' An empty tbD_PRED_BANK sends focus to the ready-to-bank checkbox. Otherwise the
            ' checkbox is skipped and focus returns to the general tab.
            If tbD_PRED_BANK.Text.Trim.Length = 0 Then
                ChbFlagReadyToBank.Focus()
            Else
                TabControl1.SelectedTab = TabPageGeneral
                tbNPP.Focus()
            End If
        End If
    End Sub

    Private Sub ChbFlagReadyToBank_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChbFlagReadyToBank.KeyDown
        If e.KeyCode = Keys.Enter Then
            TabControl1.SelectedTab = TabPageGeneral
            tbNPP.Focus()
        End If
    End Sub

    Private Sub BtnClrD_UnLoad_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnClrD_UnLoad.Click

        Clear_D_UnLoad()

    End Sub

    Private Sub Clear_D_UnLoad()

        Dim dta As SqlClient.SqlDataAdapter
        Dim daset As New DataSet
        Dim RC As Integer
        Dim mes As Integer

        ' MsgBox returns 1 for OK. The default button is Cancel, so pressing Enter alone does not
        ' clear the date.
        mes = MsgBox("Вы действительно хотите очистить дату передачи Справки в Банк? ", _
             vbOKCancel + vbQuestion + vbDefaultButton2, "Очистка даты передачи Справки в Банк")

        If mes = 1 Then
            Try
                dta = New SqlClient.SqlDataAdapter("EXECUTE U_SPR_RUB_CLEAR_D_UNLOAD " _
                    & " @RESIDENT_ID = @RESIDENT_ID" _
                    & ", @SPR_ID      = @SPR_ID" _
                    & ", @USER_ID     = @USER_ID" _
                    & ", @RC          = 0", gConString)
                dta.SelectCommand.Parameters.AddWithValue("@RESIDENT_ID", RESIDENT_ID_Saved)
                dta.SelectCommand.Parameters.AddWithValue("@SPR_ID", SPR_ID_Saved)
                dta.SelectCommand.Parameters.AddWithValue("@USER_ID", gAppUserName & "")
                dta.Fill(daset)

                RC = CInt(daset.Tables(0).Rows(0).Item("RC"))
                Select Case RC
                    ' 10 is the procedure's error code. Exit Sub leaves the form unchanged, and
                    ' Finally still closes the connection.
                    Case 10
                        MsgError("Ошибка при очищении даты передачи Справки в Банк.", _
                                "Очистка даты передачи Справки в Банк")
                        Exit Sub
                    Case 0
                        MsgBox("Изменения внесены в базу данных.", _
                                MsgBoxStyle.OkOnly + MsgBoxStyle.Information, _
                                "Очистка даты передачи Справки в Банк")

                        ' On success the list form's grid is reloaded at the current record. Then
                        ' the local date is blanked and the clear button disabled, since nothing
                        ' remains to clear.
                        FrmSPR_RUB.Load_Grid(GetCurSPR_RUB_ID, GetCurSPR_RUB_NPP)

                        tbD_UnLoad.Text = ""
                        BtnClrD_UnLoad.Enabled = False
                    Case Else
                        MsgError("Необработанный код возврата процедуры U_SPR_RUB_CLEAR_D_UNLOAD: " _
                            & RC.ToString, "Сообщение для программиста")
                End Select
            Catch ex As Exception
                MsgError("Ошибка при выполнении хранимой процедуры U_SPR_RUB_CLEAR_D_UNLOAD: " & vbNewLine _
                        & ex.Message.ToString, "Очистка даты передачи Справки в Банк")
            Finally
                gConString.Close()
            End Try
        End If

    End Sub

    Private Sub btnTuningKODOP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                  Handles btnTuningKODOP.Click
        Dim FrmToD As New FrmTunerVIDOP

        Dim RC As Integer

        ' Only a 22-character text is handled. For example, if the character at index 19 (the
        ' 20th) is "5", the tuner opens with the credit tag. Any character not listed leaves Tag
        ' unset.
        If cmbPS.Text.Length = 22 Then

            Select Case cmbPS.Text.Substring(19, 1)

                Case "1", "2", "3", "4", "9"
                    FrmToD.Tag = "KODOP_FOR_KONTRAKT"
                Case "5", "6"
                    FrmToD.Tag = "KODOP_FOR_KREDIT"

            End Select

            FrmToD.ShowDialog()

            ' After the tuner closes, the combo and its DataSet are emptied together so their
            ' indexes stay aligned. Both are then reloaded for the same character with a fixed
            ' string argument.
            cmbKODOP.Items.Clear()
            DS_KODOP.Clear()

            RC = Read_VIDOP_DS_2(cmbKODOP, DS_KODOP, cmbPS.Text.Substring(19, 1), "30.09.2012")
            If RC = 0 Then
                cmbKODOP.SelectedIndex = -1
            End If

        End If

    End Sub

    Private Sub btnAddSchet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                                            Handles btnAddSchet.Click

        If cmbBanks.Text.Trim.Length > 0 Then

            ' Resetting SCHET_ID to 0 lets the code below tell whether the dialog added an
            ' account: only a positive value afterwards counts as an addition.
            gLastAddedID.SCHET_ID = 0

            ' The bank combo index is used as a row index into DS_Banks.Tables(0).
            gLastAddedID.BANK_ID = CInt(DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex).Item("BANK_ID"))

            Dim frmNewSchetaD As New FrmSchetaD
            FrmSchetaD.Priz_ADD = True
            FrmSchetaD.RESIDENT_ID_Saved = RESIDENT_ID_Saved
            FrmSchetaD.Priz_ADD_from_Forms = 643
            frmNewSchetaD.ShowDialog()

            If gLastAddedID.SCHET_ID > 0 Then

                FillSchets_For_Bank()

                Dim i As Integer

                ' Finds the new account in the refreshed list. For example, if SCHET_ID is 57 and
                ' it sits in the third row, index 2 is selected.
                For i = 0 To DS_RUB_SCHET.Tables(0).Rows.Count - 1
                    If DS_RUB_SCHET.Tables(0).Rows(i).Item("SCHET_ID") = gLastAddedID.SCHET_ID Then
                        cmbNumSchet.SelectedIndex = i
                        Exit For
                    End If
                Next
            End If
        Else
            Beep()
            MsgBox("Не выбран Уполномоченный Банк.", MsgBoxStyle.Exclamation, Me.Text)
            cmbBanks.Focus()
            Exit Sub
        End If

    End Sub

    Private Function KodopName(ByVal pKOD As String) As String

        Dim idx As Integer

        KodopName = ""

        ' The exact-match index in cmbKODOP is used as the row index in DS_KODOP, so both must
        ' have been filled together. No match (-1) returns an empty string.
        idx = cmbKODOP.FindStringExact(pKOD)

        If idx >= 0 Then

            KodopName = DS_KODOP.Tables(0).Rows(idx).Item("NAMEOP").ToString.Trim

        End If

    End Function

    Private Sub btnSelectKODOP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                        Handles btnSelectKODOP.Click

        Dim FrmVO_VU As New FrmVidopOrVid_Uslug

        ' The shared selection fields are reset before the dialog opens, so a value left by an
        ' earlier call is not mistaken for a new choice.
        FrmVO_VU.sKODForFind = ""
        FrmVidopOrVid_Uslug.sKODSelected = ""
        FrmVidopOrVid_Uslug.sD_DOC = ""

        If cmbKODOP.Text.Trim.Length > 0 Then
            FrmVO_VU.sKODForFind = cmbKODOP.Text.Trim
        End If

        FrmVidopOrVid_Uslug.sD_DOC = "30.09.2012"
        FrmVO_VU.Tag = "List_KODOP"

        FrmVO_VU.ShowDialog()

        ' An empty sKODSelected after the dialog means nothing was picked, and both fields keep
        ' their current values.
        If FrmVidopOrVid_Uslug.sKODSelected.Trim.Length > 0 Then
            cmbKODOP.Text = FrmVidopOrVid_Uslug.sKODSelected
            tbKODOP.Text = KodopName(FrmVidopOrVid_Uslug.sKODSelected)
        End If

    End Sub

    Private Sub cmbNumSchet_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbNumSchet.SelectedIndexChanged

        tbTypeSchet.Text = ""

        ' Both the text and the index are checked, and a DBNull NAME_TYPE leaves the type box
        ' blank.
        If cmbNumSchet.Text.Trim.Length > 0 And cmbNumSchet.SelectedIndex >= 0 Then
            If IsDBNull(DS_RUB_SCHET.Tables(0).Rows(cmbNumSchet.SelectedIndex).Item("NAME_TYPE")) = False Then
                tbTypeSchet.Text = DS_RUB_SCHET.Tables(0).Rows(cmbNumSchet.SelectedIndex).Item("NAME_TYPE")
            End If
        End If

    End Sub

    Private Sub btnFindSchet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindSchet.Click
        FindInCmb(cmbNumSchet, True)
    End Sub

    Private Sub cmbNameVALK_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNameVALK.LostFocus

        ' For this one currency code the rate is set to 1 with eight decimals, and the currency
        ' amount is copied straight from the ruble amount.
        If cmbVALK.Text.Trim() = "643" Then
            tbKKURS.Text = CDec("1").ToString("N8")
            tbSUMK.Text = tbSUM_RUB.Text
        End If

    End Sub
End Class
End Namespace
