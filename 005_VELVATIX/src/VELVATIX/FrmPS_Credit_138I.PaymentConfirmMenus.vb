' Context-menu handlers on the credit form manage two grids tied to the current deal passport:
' payments from other banks and other-bank documents from the confirmation reference. Bulk flag
' changes and deletion run a stored procedure through a SqlDataAdapter on the shared gConString
' connection. They read the outcome from the RC column of the first returned row and reload the
' affected grid only on code 0. Add and edit open a modal detail form and hand it the resident and
' passport ids saved on this form. After the dialog closes, the grid is reloaded only if the
' dialog signals a saved record.
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports System.Data.SqlDbType
Imports Microsoft.VisualBasic

Namespace VELVATIX
Partial Public Class FrmPS_Credit_138I

    Inherits System.Windows.Forms.Form

    'Таблица стилей таблицы "ОПЛАТА" гриде "Платежи других банков"

    'Таблица стилей таблицы "СПР_CONFIRM_VBK" гриде "ПД других банков"

    Private Sub MnuNotUseOPLATA_For_Dogovor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuNotUseOplata_For_Dogovor.Click

        Dim DataAdapter As SqlClient.SqlDataAdapter

        Dim DataSet As New DataSet

        ' A negative CurrentRowIndex means the grid has no current row, so the bulk change is
        ' refused. The procedure call does not use the row, but the reload after success reads its
        ' OPL_VBK_ID.
        If gridOPLATA.CurrentRowIndex < 0 Then
            MsgBox("Платёжи других банков не найдены.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, Me.Text)
            Exit Sub
        End If

        Dim t As Integer

        ' DefaultButton2 makes Cancel the default button, so pressing Enter does not change every
        ' payment of the passport.
        If MsgBox("Вы действительно хотите не использовать все Платежи других банков в расчётах по Договору?", MsgBoxStyle.Question + MsgBoxStyle.OkCancel + MsgBoxStyle.DefaultButton2, Me.Text) = MsgBoxResult.Ok Then
            Try

                ' OPL_VBK_ID = 0 addresses all other-bank payments of this passport rather than
                ' one, and PRIZ_USE_CALC_FOR_DOG = 0 clears their use in contract calculations.
                ' Resident and passport ids are written into the command text from the saved
                ' fields, while the user name is bound as @USER_ID.
                DataAdapter = New SqlClient.SqlDataAdapter("EXECUTE U_OPLATA_VBK_UPDATE_PRIZ " & _
                                                             " @RESIDENT_ID              = " & RESIDENT_ID_Saved.ToString() & _
                                                             ", @PS_ID                    = " & ID_Saved.ToString() & _
                                                             ", @OPL_VBK_ID               = 0" & _
                                                             ", @PRIZ_USE_CALC_FOR_DOG    = 0" & _
                                                             ", @USER_ID	   = @USER_ID" & _
                                                             ", @RC          = 0", gConString)
                DataAdapter.SelectCommand.Parameters.AddWithValue("@USER_ID", gAppUserName.ToString())

                DataSet.Clear()

                DataAdapter.Fill(DataSet)

                ' The procedure must return at least one row with an RC column. A missing table or
                ' row, or an RC value that cannot convert to Integer, throws and is reported by
                ' the Catch below.
                t = DataSet.Tables(0).Rows(0).Item("RC")

                ' Code 0 is success. Codes 10 and 100 are failures, reported as an error changing
                ' the data and an error recording the event. Any other value is shown as an
                ' unhandled return code addressed to the programmer.
                Select Case t
                    Case 10
                        Common.MsgError("Ошибка при изменении информации.", Me.Text)
                        Exit Sub
                    Case 100
                        Common.MsgError("Ошибка при регистрации события.", Me.Text)
                        Exit Sub
                    Case 0
                        MsgBox("Изменения внесены в базу данных.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, Me.Text)

                        ' The reload is given the OPL_VBK_ID of the row that was current when the
                        ' change was made.
                        Load_OPLATA_VBK(gridOPLATA.Item(gridOPLATA.CurrentRowIndex, TSGrids.GetColNumberByName(tsGridOPLATA, tsGridOPLATAColumnsCount, "OPL_VBK_ID")))
                    Case Else
                        Common.MsgError("Необработанный код возврата процедуры U_OPLATA_VBK_UPDATE_PRIZ: " & t.ToString(), "Сообщение для программиста")
                End Select

            Catch ex As Exception
                Common.MsgError("Ошибка при выполнении хранимой процедуры U_OPLATA_VBK_UPDATE_PRIZ: " & vbCrLf & ex.Message.ToString(), Me.Text)
            Finally
                ' Finally also runs after the Exit Sub branches inside Try and after an exception,
                ' so gConString is closed on every path once the user has confirmed.
                gConString.Close()
            End Try

        End If

    End Sub

    Private Sub MnuDelSpr_Confirm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuDelSpr_Confirm.Click

        Dim DataAdapter As SqlClient.SqlDataAdapter

        Dim DataSet As New DataSet

        ' Here the current row matters directly, because its PD_VBK_ID names the document to
        ' delete.
        If gridSPR_CONFIRM.CurrentRowIndex < 0 Then
            MsgBox("ПД другого банка не выбран.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, Me.Text)
            Exit Sub
        End If

        Dim t As Integer

        ' As with the other bulk actions, Cancel is the default, so an accidental Enter does not
        ' delete.
        If MsgBox("Вы действительно хотите удалить ПД другого банка?", MsgBoxStyle.Question + MsgBoxStyle.OkCancel + MsgBoxStyle.DefaultButton2, Me.Text) = MsgBoxResult.Ok Then
            Try

                DataAdapter = New SqlClient.SqlDataAdapter("EXECUTE U_SPR_CONFIRM_VBK_DELETE " & _
                                                             " @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString() & _
                                                             ", @PS_ID       = " & ID_Saved.ToString() & _
                                                             ", @PD_VBK_ID   = @PD_VBK_ID" & _
                                                             ", @USER_ID     = @USER_ID" & _
                                                             ", @RC          = 0", gConString)
                ' Trim turns the PD_VBK_ID cell into text without surrounding spaces, and that
                ' text is what the procedure receives as @PD_VBK_ID.
                DataAdapter.SelectCommand.Parameters.AddWithValue("@PD_VBK_ID", Trim(gridSPR_CONFIRM.Item(gridSPR_CONFIRM.CurrentRowIndex, TSGrids.GetColNumberByName(tsGridSPR_CONFIRM, tsGridSPR_CONFIRMColumnsCount, "PD_VBK_ID"))))
                DataAdapter.SelectCommand.Parameters.AddWithValue("@USER_ID", gAppUserName)

                DataSet.Clear()

                DataAdapter.Fill(DataSet)

                t = DataSet.Tables(0).Rows(0).Item("RC")

                ' Besides codes 10 and 100, this procedure can return 200, reported as a failure
                ' to write the correction date into the deal passport. The delete path is the only
                ' one in this class that checks that code.
                Select Case t
                    Case 10
                        Common.MsgError("Ошибка при удалении ПД другого банка.", Me.Text)
                        Exit Sub
                    Case 100
                        Common.MsgError("Ошибка при регистрации события.", Me.Text)
                        Exit Sub
                    Case 200
                        Common.MsgError("Ошибка при записи даты коррекции в Паспорт сделки.", Me.Text)
                        Exit Sub
                    Case 0
                        MsgBox("ПД другого банка удалён.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, Me.Text)
                        ' The reload gets 0 because the row that was current has just been
                        ' deleted, so its id can no longer be used to select it.
                        Load_SPR_CONFIRM_VBK(0)
                    Case Else
                        Common.MsgError("Необработанный код возврата процедуры U_SPR_CONFIRM_VBK_DELETE: " & t.ToString(), "Сообщение для программиста")
                End Select

            Catch ex As Exception
                Common.MsgError("Ошибка при выполнении хранимой процедуры U_SPR_CONFIRM_VBK_DELETE: " & vbCrLf & ex.Message.ToString(), Me.Text)
            Finally
                gConString.Close()
            End Try

        End If

    End Sub

    Private Sub MnuUseSpr_Confirm_For_Dogovor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuUseSpr_Confirm_For_Dogovor.Click

        Dim DataAdapter As SqlClient.SqlDataAdapter

        Dim DataSet As New DataSet

        ' The row check protects the reload after success, which reads PD_VBK_ID from the current
        ' row.
        If gridSPR_CONFIRM.CurrentRowIndex < 0 Then
            MsgBox("ПД других банков не найдены.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, Me.Text)
            Exit Sub
        End If

        Dim t As Integer

        If MsgBox("Вы действительно хотите использовать все ПД других банков в расчётах по Договору?", MsgBoxStyle.Question + MsgBoxStyle.OkCancel + MsgBoxStyle.DefaultButton2, Me.Text) = MsgBoxResult.Ok Then
            Try

                ' PD_VBK_ID = 0 together with PRIZ_USE_CALC_FOR_DOG = 1 marks every other-bank
                ' document of the passport as used in contract calculations. The handler below
                ' sends the same call with 0 to clear the mark.
                DataAdapter = New SqlClient.SqlDataAdapter("EXECUTE U_SPR_CONFIRM_VBK_UPDATE_PRIZ " & _
                                                             " @RESIDENT_ID              = " & RESIDENT_ID_Saved.ToString() & _
                                                             ", @PS_ID                    = " & ID_Saved.ToString() & _
                                                             ", @PD_VBK_ID                = 0" & _
                                                             ", @PRIZ_USE_CALC_FOR_DOG    = 1" & _
                                                             ", @USER_ID	   = @USER_ID" & _
                                                             ", @RC          = 0", gConString)
                DataAdapter.SelectCommand.Parameters.AddWithValue("@USER_ID", gAppUserName.ToString())

                DataSet.Clear()

                DataAdapter.Fill(DataSet)

                t = DataSet.Tables(0).Rows(0).Item("RC")

                ' Return codes mean the same as in the payment handler: 0 reloads, 10 and 100 are
                ' reported failures, anything else is unhandled.
                Select Case t
                    Case 10
                        Common.MsgError("Ошибка при изменении информации.", Me.Text)
                        Exit Sub
                    Case 100
                        Common.MsgError("Ошибка при регистрации события.", Me.Text)
                        Exit Sub
                    Case 0
                        MsgBox("Изменения внесены в базу данных.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, Me.Text)

                        ' After the update, the grid is reloaded with the PD_VBK_ID of the row
                        ' that was current.
                        Load_SPR_CONFIRM_VBK(gridSPR_CONFIRM.Item(gridSPR_CONFIRM.CurrentRowIndex, TSGrids.GetColNumberByName(tsGridSPR_CONFIRM, tsGridSPR_CONFIRMColumnsCount, "PD_VBK_ID")))
                    Case Else
                        Common.MsgError("Необработанный код возврата процедуры U_SPR_CONFIRM_VBK_UPDATE_PRIZ: " & t.ToString(), "Сообщение для программиста")
                End Select

            Catch ex As Exception
                Common.MsgError("Ошибка при выполнении хранимой процедуры U_SPR_CONFIRM_VBK_UPDATE_PRIZ: " & vbCrLf & ex.Message.ToString(), Me.Text)
            Finally
                gConString.Close()
            End Try

        End If

    End Sub

    Private Sub MnuNotUseSpr_Confirm_For_Dogovor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuNotUseSpr_Confirm_For_Dogovor.Click

        Dim DataAdapter As SqlClient.SqlDataAdapter

        Dim DataSet As New DataSet

        If gridSPR_CONFIRM.CurrentRowIndex < 0 Then
            MsgBox("ПД других банков не найдены.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, Me.Text)
            Exit Sub
        End If

        Dim t As Integer

        If MsgBox("Вы действительно хотите не использовать все ПД других банков в расчётах по Договору?", MsgBoxStyle.Question + MsgBoxStyle.OkCancel + MsgBoxStyle.DefaultButton2, Me.Text) = MsgBoxResult.Ok Then
            Try

                ' This is the same call as in the setting handler above, differing only in
                ' PRIZ_USE_CALC_FOR_DOG = 0, so all other-bank documents of the passport are
                ' excluded from contract calculations.
                DataAdapter = New SqlClient.SqlDataAdapter("EXECUTE U_SPR_CONFIRM_VBK_UPDATE_PRIZ " & _
                                                             " @RESIDENT_ID              = " & RESIDENT_ID_Saved.ToString() & _
                                                             ", @PS_ID                    = " & ID_Saved.ToString() & _
                                                             ", @PD_VBK_ID                = 0" & _
                                                             ", @PRIZ_USE_CALC_FOR_DOG    = 0" & _
                                                             ", @USER_ID	   = @USER_ID" & _
                                                             ", @RC          = 0", gConString)
                DataAdapter.SelectCommand.Parameters.AddWithValue("@USER_ID", gAppUserName.ToString())

                DataSet.Clear()

                DataAdapter.Fill(DataSet)

                t = DataSet.Tables(0).Rows(0).Item("RC")

                ' If the RC value is 0, the grid is reloaded with the current row's id; codes 10
                ' and 100 show an error and end the handler.
                Select Case t
                    Case 10
                        Common.MsgError("Ошибка при изменении информации.", Me.Text)
                        Exit Sub
                    Case 100
                        Common.MsgError("Ошибка при регистрации события.", Me.Text)
                        Exit Sub
                    Case 0
                        MsgBox("Изменения внесены в базу данных.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, Me.Text)

                        Load_SPR_CONFIRM_VBK(gridSPR_CONFIRM.Item(gridSPR_CONFIRM.CurrentRowIndex, TSGrids.GetColNumberByName(tsGridSPR_CONFIRM, tsGridSPR_CONFIRMColumnsCount, "PD_VBK_ID")))
                    Case Else
                        Common.MsgError("Необработанный код возврата процедуры U_SPR_CONFIRM_VBK_UPDATE_PRIZ: " & t.ToString(), "Сообщение для программиста")
                End Select

            Catch ex As Exception
                Common.MsgError("Ошибка при выполнении хранимой процедуры U_SPR_CONFIRM_VBK_UPDATE_PRIZ: " & vbCrLf & ex.Message.ToString(), Me.Text)
            Finally
                gConString.Close()
            End Try

        End If

    End Sub

    Private Sub MnuAddOplata_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuAddOplata.Click

        'Присвоение идентификатора по умолчанию на случай ошибки
        gLastAddedID.OPL_VBK_ID = 0

        ' gLastAddedID.OPL_VBK_ID was zeroed just above, and the grid is refreshed only if it is
        ' above zero after the dialog closes. A cancelled or failed insert therefore leaves the
        ' grid as it was.
        Dim FrmOPLATA_VBKD As New FrmOPLATA_VBKD

        ' Priz_ADD = True with ID_Saved = 0 opens the detail form in add mode. The resident and
        ' passport ids attach the new payment to the passport shown on this form.
        FrmOPLATA_VBKD.Priz_ADD = True
        FrmOPLATA_VBKD.Priz_Save_Ok = False
        FrmOPLATA_VBKD.ID_Saved = 0
        FrmOPLATA_VBKD.RESIDENT_ID_Saved = RESIDENT_ID_Saved
        FrmOPLATA_VBKD.PS_ID_Saved = ID_Saved

        ' ShowDialog blocks until the detail form closes, so the check below sees whatever value
        ' the form left in gLastAddedID.
        FrmOPLATA_VBKD.ShowDialog()

        'обновление данных при успешном выполнении вставки нового элемента
        If gLastAddedID.OPL_VBK_ID > 0 Then
            ' The new payment's id is passed to the reload.
            Load_OPLATA_VBK(gLastAddedID.OPL_VBK_ID)
        End If
    End Sub

    Private Sub MnuEditOplata_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuEditOplata.Click

        If gridOPLATA.CurrentRowIndex < 0 Then
            MsgBox("Платёжи других банков не найдены.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, Me.Text)
            Exit Sub
        End If

        Dim FrmOPLATA_VBKD As New FrmOPLATA_VBKD

        FrmOPLATA_VBKD.Priz_ADD = False
        FrmOPLATA_VBKD.Priz_Save_Ok = False
        ' In edit mode, the detail form receives the OPL_VBK_ID of the current row, which the
        ' guard above ensures exists.
        FrmOPLATA_VBKD.ID_Saved = gridOPLATA.Item(gridOPLATA.CurrentRowIndex, TSGrids.GetColNumberByName(tsGridOPLATA, tsGridOPLATAColumnsCount, "OPL_VBK_ID"))
        FrmOPLATA_VBKD.RESIDENT_ID_Saved = RESIDENT_ID_Saved
        FrmOPLATA_VBKD.PS_ID_Saved = ID_Saved

        FrmOPLATA_VBKD.ShowDialog()

        ' Edit success is read from the dialog's own Priz_Save_Ok, which was reset to False before
        ' showing, so closing without saving skips the reload. The id for the reload is read back
        ' from the dialog's ID_Saved.
        If FrmOPLATA_VBKD.Priz_Save_Ok = True Then
            Load_OPLATA_VBK(FrmOPLATA_VBKD.ID_Saved)
        End If

    End Sub

    Private Sub MnuAddSpr_Confirm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuAddSpr_Confirm.Click

        'Присвоение идентификатора по умолчанию на случай ошибки
        gLastAddedID.PD_VBK_ID = 0

        ' This mirrors payment adding: gLastAddedID.PD_VBK_ID was zeroed above and is checked
        ' after the dialog to decide whether to reload.
        Dim FrmSPR_CONFIRM_VBKD As New FrmSPR_CONFIRM_VBKD

        ' Add mode is selected by Priz_ADD = True and ID_Saved = 0, and the document is linked to
        ' this passport through PS_ID_Saved.
        FrmSPR_CONFIRM_VBKD.Priz_ADD = True
        FrmSPR_CONFIRM_VBKD.Priz_Save_Ok = False
        FrmSPR_CONFIRM_VBKD.ID_Saved = 0
        FrmSPR_CONFIRM_VBKD.RESIDENT_ID_Saved = RESIDENT_ID_Saved
        FrmSPR_CONFIRM_VBKD.PS_ID_Saved = ID_Saved

        FrmSPR_CONFIRM_VBKD.ShowDialog()

        'обновление данных при успешном выполнении вставки нового элемента
        If gLastAddedID.PD_VBK_ID > 0 Then
            ' A positive id means an insert happened, and that id is passed to the reload.
            Load_SPR_CONFIRM_VBK(gLastAddedID.PD_VBK_ID)
        End If
    End Sub

    Private Sub MnuEditSpr_Confirm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuEditSpr_Confirm.Click

        If gridSPR_CONFIRM.CurrentRowIndex < 0 Then
            MsgBox("ПД другого банка не выбран.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, Me.Text)
            Exit Sub
        End If

        Dim FrmSPR_CONFIRM_VBKD As New FrmSPR_CONFIRM_VBKD

        FrmSPR_CONFIRM_VBKD.Priz_ADD = False
        FrmSPR_CONFIRM_VBKD.Priz_Save_Ok = False
        ' The document to edit is identified by the PD_VBK_ID cell of the current row.
        FrmSPR_CONFIRM_VBKD.ID_Saved = gridSPR_CONFIRM.Item(gridSPR_CONFIRM.CurrentRowIndex, TSGrids.GetColNumberByName(tsGridSPR_CONFIRM, tsGridSPR_CONFIRMColumnsCount, "PD_VBK_ID"))
        FrmSPR_CONFIRM_VBKD.RESIDENT_ID_Saved = RESIDENT_ID_Saved
        FrmSPR_CONFIRM_VBKD.PS_ID_Saved = ID_Saved

        FrmSPR_CONFIRM_VBKD.ShowDialog()

        ' The grid is reloaded only when the dialog reports a save, using the id read back from
        ' the dialog.
        If FrmSPR_CONFIRM_VBKD.Priz_Save_Ok = True Then
            Load_SPR_CONFIRM_VBK(FrmSPR_CONFIRM_VBKD.ID_Saved)
        End If

    End Sub

    Private Sub chbPRIZ_NOT_USE_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbPRIZ_NOT_USE.CheckedChanged
        ' The label stays visible exactly while the box is checked, and is updated on every change
        ' of its check state.
        LblPRIZ_NOT_USE.Visible = chbPRIZ_NOT_USE.Checked
    End Sub

End Class
End Namespace
