' Lets the user maintain the "other bank" payments and other-bank ПД shown in gridOPLATA and
' gridSPR_CONFIRM for the current passport, identified by RESIDENT_ID_Saved and ID_Saved. Bulk
' flag changes and deletes each ask for confirmation and then run one stored procedure through a
' SqlDataAdapter on the shared gConString. Each reads a status code from the first result row,
' reports it, and on success reloads the grid. Add and edit handlers pass their context to a
' detail dialog, then reload the grid using the ID it reports back through gLastAddedID or
' ID_Saved.
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports CrystalDecisions
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Color
Imports VB = Microsoft.VisualBasic
Namespace VELVATIX
Partial Public Class FrmPS_Contract_138I
    Inherits System.Windows.Forms.Form

#Region "Объявление переменных для декларации и описания типа таблиц"

    'DataGrid --> OPLATA_VBK
    'DataGrid --> SPR_CONFIRM_VBK

#End Region

    Private Sub MnuUseOPLATA_For_Dogovor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuUseOPLATA_For_Dogovor.Click
        Dim da As SqlDataAdapter
        Dim ds As New DataSet

        ' CurrentRowIndex is negative when the grid has no rows. The handler stops there, because
        ' the success branch later reads the current row's OPL_VBK_ID.
        If gridOPLATA.CurrentRowIndex < 0 Then
            MsgBox("Платёжи других банков не найдены.", vbOKOnly + vbInformation, Me.Text)
            Exit Sub
        End If

        Dim RC As Integer

        ' vbDefaultButton2 makes Cancel the default button. MsgBox returns 1 only for OK, so
        ' Cancel or closing the box leaves the data untouched.
        Dim ret As Integer = MsgBox("Вы действительно хотите использовать все Платежи других банков в расчётах по Договору?", vbOKCancel + vbQuestion + vbDefaultButton2, Me.Text)
        If ret <> 1 Then Exit Sub

        ' Resident and passport IDs are concatenated into the command text as numbers. Only the
        ' user name is bound as a parameter, @USER_NAME, which the text passes on to @USER_ID.
        Try

            'Изменение информации 
            da = New SqlDataAdapter("EXECUTE U_OPLATA_VBK_UPDATE_PRIZ " & _
             " @RESIDENT_ID              = " & RESIDENT_ID_Saved.ToString & "," & _
             " @PS_ID                    = " & ID_Saved.ToString & "," & _
             " @OPL_VBK_ID               = 0," & _
             " @PRIZ_USE_CALC_FOR_DOG    = 1," & _
             " @USER_ID	   = @USER_NAME," & _
           " @RC          = 0" _
           , gConString)
            ' The parameter name must match the @USER_NAME placeholder inside the EXECUTE text, or
            ' the command fails and the Catch reports it.
            da.SelectCommand.Parameters.AddWithValue("@USER_NAME", gAppUserName.ToString)

            ds.Clear()
            ' Fill opens and runs the command itself. The procedure must return a result set whose
            ' first row has an RC column.
            da.Fill(ds)

            ' If no result set or row comes back, this line throws, and the Catch shows the
            ' message for U_OPLATA_VBK_UPDATE_PRIZ.
            RC = ds.Tables(0).Rows(0).Item("RC")

            ' RC 10 means the change itself failed, 100 means logging the event failed, and 0
            ' means success. Any other value is shown as a programmer message, so a new code from
            ' the procedure must be added here to get a user-level text.
            Select Case RC
                Case 10
                    MsgError("Ошибка при изменении информации.", Me.Text)
                    Exit Sub
                Case 100
                    MsgError("Ошибка при регистрации события.", Me.Text)
                    Exit Sub
                Case 0
                    MsgBox("Изменения внесены в базу данных.", vbOKOnly + vbInformation, Me.Text)
                    ' Reloads the payments grid, passing the OPL_VBK_ID of the row that was
                    ' current before the reload.
                    Load_OPLATA_VBK(gridOPLATA.Item(gridOPLATA.CurrentRowIndex, GetColNumberByName(tsGridOPLATA, tsGridOPLATAColumnsCount, "OPL_VBK_ID")))
                    Exit Sub
                Case Else
                    MsgError("Необработанный код возврата процедуры U_OPLATA_VBK_UPDATE_PRIZ: " + RC.ToString, "Сообщение для программиста")
                    Exit Sub
            End Select

        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_OPLATA_VBK_UPDATE_PRIZ: " & vbCrLf & ex.Message.ToString, Me.Text)
        Finally
            ' Finally closes the shared connection in every outcome, including an early Exit Sub
            ' from the Select and an exception.
            gConString.Close()
        End Try


    End Sub

    Private Sub MnuNotUseOPLATA_For_Dogovor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuNotUseOPLATA_For_Dogovor.Click
        Dim da As SqlDataAdapter
        Dim ds As New DataSet

        ' The empty-grid check is still needed, because the success branch reads the current row's
        ' OPL_VBK_ID to reload the grid.
        If gridOPLATA.CurrentRowIndex < 0 Then
            MsgBox("Платёжи других банков не найдены.", vbOKOnly + vbInformation, Me.Text)
            Exit Sub
        End If

        Dim RC As Integer

        Dim ret As Integer = MsgBox("Вы действительно хотите не использовать все Платежи других банков в расчётах по Договору?", vbOKCancel + vbQuestion + vbDefaultButton2, Me.Text)
        If ret <> 1 Then Exit Sub

        Try

            'Изменение информации 
            da = New SqlDataAdapter("EXECUTE U_OPLATA_VBK_UPDATE_PRIZ " & _
             " @RESIDENT_ID              = " & RESIDENT_ID_Saved.ToString & "," & _
             " @PS_ID                    = " & ID_Saved.ToString & "," & _
             " @OPL_VBK_ID               = 0," & _
             " @PRIZ_USE_CALC_FOR_DOG    = 0," & _
             " @USER_ID	   = @USER_NAME," & _
           " @RC          = 0" _
           , gConString)
            da.SelectCommand.Parameters.AddWithValue("@USER_NAME", gAppUserName.ToString)

            ds.Clear()
            da.Fill(ds)

            RC = ds.Tables(0).Rows(0).Item("RC")

            Select Case RC
                Case 10
                    MsgError("Ошибка при изменении информации.", Me.Text)
                    Exit Sub
                Case 100
                    MsgError("Ошибка при регистрации события.", Me.Text)
                    Exit Sub
                Case 0
                    MsgBox("Изменения внесены в базу данных.", vbOKOnly + vbInformation, Me.Text)
                    ' The flag change does not remove rows, so the previously current payment ID
                    ' is still valid for the reload.
                    Load_OPLATA_VBK(gridOPLATA.Item(gridOPLATA.CurrentRowIndex, GetColNumberByName(tsGridOPLATA, tsGridOPLATAColumnsCount, "OPL_VBK_ID")))
                    Exit Sub
                Case Else
                    MsgError("Необработанный код возврата процедуры U_OPLATA_VBK_UPDATE_PRIZ: " + RC.ToString, "Сообщение для программиста")
                    Exit Sub
            End Select

        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_OPLATA_VBK_UPDATE_PRIZ: " & vbCrLf & ex.Message.ToString, Me.Text)
        Finally
            gConString.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Deletes the single other-bank ПД selected in gridSPR_CONFIRM. Unlike the bulk handlers, it
    ''' sends that row's PD_VBK_ID rather than 0.
    ''' </summary>
    Private Sub MnuDelSpr_Confirm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuDelSpr_Confirm.Click
        Dim da As SqlDataAdapter
        Dim ds As New DataSet

        ' A negative index means nothing is selected. Reading the PD_VBK_ID cell without this
        ' check would fail.
        If gridSPR_CONFIRM.CurrentRowIndex < 0 Then
            MsgBox("ПД другого банка не выбран.", vbOKOnly + vbInformation, Me.Text)
            Exit Sub
        End If

        Dim RC As Integer

        Dim ret As Integer = MsgBox("Вы действительно хотите удалить ПД другого банка?", vbOKCancel + vbQuestion + vbDefaultButton2, Me.Text)
        If ret <> 1 Then Exit Sub

        Try

            'Удаление ПД другого банка
            da = New SqlDataAdapter("EXECUTE U_SPR_CONFIRM_VBK_DELETE " & _
             " @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & "," & _
             " @PS_ID       = " & ID_Saved.ToString & "," & _
             " @PD_VBK_ID   = @PD_VBK_VALUE," & _
             " @USER_ID     = @USER_NAME," & _
           " @RC          = 0" _
           , gConString)
            ' Trim turns the grid cell into a string with surrounding spaces removed, so
            ' @PD_VBK_VALUE is bound as text. The user name is bound from gAppUserName directly,
            ' without ToString.
            da.SelectCommand.Parameters.AddWithValue("@PD_VBK_VALUE", Trim(gridSPR_CONFIRM.Item(gridSPR_CONFIRM.CurrentRowIndex, GetColNumberByName(tsGridSPR_CONFIRM, tsGridSPR_CONFIRMColumnsCount, "PD_VBK_ID"))))
            da.SelectCommand.Parameters.AddWithValue("@USER_NAME", gAppUserName)

            ds.Clear()
            da.Fill(ds)

            ' Same contract as the update procedures: the first row of the first table must hold
            ' RC, or the Catch reports the failure.
            RC = ds.Tables(0).Rows(0).Item("RC")

            Select Case RC
                Case 10
                    MsgError("Ошибка при удалении ПД другого банка.", Me.Text)
                    Exit Sub
                Case 100
                    MsgError("Ошибка при регистрации события.", Me.Text)
                    Exit Sub
                ' Code 200 exists only for the delete. It means writing the correction date into
                ' the passport failed, after the procedure reached that step.
                Case 200
                    MsgError("Ошибка при записи даты коррекции в Паспорт сделки.", Me.Text)
                    Exit Sub
                Case 0
                    ' The reload passes 0 instead of an ID, because the current row's document has
                    ' just been deleted.
                    MsgBox("ПД другого банка удалён.", vbOKOnly + vbInformation, Me.Text)
                    'Обновляем данные по ПД других банков
                    Load_SPR_CONFIRM_VBK(0)
                    Exit Sub
                Case Else
                    ' Unknown return codes go to a programmer-facing caption rather than the form
                    ' title.
                    MsgError("Необработанный код возврата процедуры U_SPR_CONFIRM_VBK_DELETE: " + RC.ToString, "Сообщение для программиста")
                    Exit Sub
            End Select

        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_SPR_CONFIRM_VBK_DELETE: " & vbCrLf & ex.Message.ToString, Me.Text)
        Finally
            gConString.Close()
        End Try

    End Sub

    Private Sub MnuUseSpr_Confirm_For_Dogovor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuUseSpr_Confirm_For_Dogovor.Click
        Dim da As SqlDataAdapter
        Dim ds As New DataSet

        If gridSPR_CONFIRM.CurrentRowIndex < 0 Then
            MsgBox("ПД других банков не найдены.", vbOKOnly + vbInformation, Me.Text)
            Exit Sub
        End If

        Dim RC As Integer

        Dim ret As Integer = MsgBox("Вы действительно хотите использовать все ПД других банков в расчётах по Договору?", vbOKCancel + vbQuestion + vbDefaultButton2, Me.Text)
        If ret <> 1 Then Exit Sub

        Try

            'Изменение информации 
            da = New SqlDataAdapter("EXECUTE U_SPR_CONFIRM_VBK_UPDATE_PRIZ " & _
             " @RESIDENT_ID              = " & RESIDENT_ID_Saved.ToString & "," & _
             " @PS_ID                    = " & ID_Saved.ToString & "," & _
             " @PD_VBK_ID                = 0," & _
             " @PRIZ_USE_CALC_FOR_DOG    = 1," & _
             " @USER_ID	   = @USER_NAME," & _
           " @RC          = 0" _
           , gConString)
            da.SelectCommand.Parameters.AddWithValue("@USER_NAME", gAppUserName.ToString)

            ds.Clear()
            da.Fill(ds)

            RC = ds.Tables(0).Rows(0).Item("RC")

            Select Case RC
                Case 10
                    MsgError("Ошибка при изменении информации.", Me.Text)
                    Exit Sub
                Case 100
                    MsgError("Ошибка при регистрации события.", Me.Text)
                    Exit Sub
                Case 0
                    MsgBox("Изменения внесены в базу данных.", vbOKOnly + vbInformation, Me.Text)
                    ' The grid is reloaded with the PD_VBK_ID of the row current before the
                    ' update, which still exists because only a flag changed.
                    Load_SPR_CONFIRM_VBK(gridSPR_CONFIRM.Item(gridSPR_CONFIRM.CurrentRowIndex, GetColNumberByName(tsGridSPR_CONFIRM, tsGridSPR_CONFIRMColumnsCount, "PD_VBK_ID")))
                    Exit Sub
                Case Else
                    MsgError("Необработанный код возврата процедуры U_SPR_CONFIRM_VBK_UPDATE_PRIZ: " + RC.ToString, "Сообщение для программиста")
                    Exit Sub
            End Select

        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_SPR_CONFIRM_VBK_UPDATE_PRIZ: " & vbCrLf & ex.Message.ToString, Me.Text)
        Finally
            gConString.Close()
        End Try

    End Sub

    Private Sub MnuNotUseSpr_Confirm_For_Dogovor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuNotUseSpr_Confirm_For_Dogovor.Click
        Dim da As SqlDataAdapter
        Dim ds As New DataSet

        If gridSPR_CONFIRM.CurrentRowIndex < 0 Then
            MsgBox("ПД других банков не найдены.", vbOKOnly + vbInformation, Me.Text)
            Exit Sub
        End If

        Dim RC As Integer

        Dim ret As Integer = MsgBox("Вы действительно хотите не использовать все ПД других банков в расчётах по Договору?", vbOKCancel + vbQuestion + vbDefaultButton2, Me.Text)
        If ret <> 1 Then Exit Sub

        Try

            'Изменение информации 
            da = New SqlDataAdapter("EXECUTE U_SPR_CONFIRM_VBK_UPDATE_PRIZ " & _
              " @RESIDENT_ID              = " & RESIDENT_ID_Saved.ToString & "," & _
              " @PS_ID                    = " & ID_Saved.ToString & "," & _
              " @PD_VBK_ID                = 0," & _
              " @PRIZ_USE_CALC_FOR_DOG    = 0," & _
              " @USER_ID	   = @USER_NAME," & _
            " @RC          = 0" _
            , gConString)
            da.SelectCommand.Parameters.AddWithValue("@USER_NAME", gAppUserName.ToString)

            ds.Clear()
            da.Fill(ds)

            RC = ds.Tables(0).Rows(0).Item("RC")

            Select Case RC
                Case 10
                    MsgError("Ошибка при изменении информации.", Me.Text)
                    Exit Sub
                Case 100
                    MsgError("Ошибка при регистрации события.", Me.Text)
                    Exit Sub
                Case 0
                    MsgBox("Изменения внесены в базу данных.", vbOKOnly + vbInformation, Me.Text)
                    ' Same reload as in the "use" variant. The current row's ID is read before the
                    ' grid is refilled.
                    Load_SPR_CONFIRM_VBK(gridSPR_CONFIRM.Item(gridSPR_CONFIRM.CurrentRowIndex, GetColNumberByName(tsGridSPR_CONFIRM, tsGridSPR_CONFIRMColumnsCount, "PD_VBK_ID")))
                    Exit Sub
                Case Else
                    MsgError("Необработанный код возврата процедуры U_SPR_CONFIRM_VBK_UPDATE_PRIZ: " + RC.ToString, "Сообщение для программиста")
                    Exit Sub
            End Select

        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_SPR_CONFIRM_VBK_UPDATE_PRIZ: " & vbCrLf & ex.Message.ToString, Me.Text)
        Finally
            gConString.Close()
        End Try

    End Sub

#Region "Процедуры выполнения Рабочих файлов --> Платежи других банков"

    ''' <summary>
    ''' Opens the payment detail dialog in add mode. The grid is reloaded only if the dialog reports
    ''' a new ID through gLastAddedID.OPL_VBK_ID.
    ''' </summary>
    Private Sub MnuAddOplata_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuAddOplata.Click
        ' Resetting to 0 first matters: a leftover ID from an earlier add would otherwise make a
        ' cancelled dialog look like a successful save.
        gLastAddedID.OPL_VBK_ID = 0

        Dim FrmOPLATA_VBKD1 As New FrmOPLATA_VBKD

        ' The mode, save flag and context IDs are written through the FrmOPLATA_VBKD name before
        ' the new instance is shown. ID_Saved = 0 goes with add mode.
        FrmOPLATA_VBKD.Priz_ADD = True
        FrmOPLATA_VBKD.Priz_Save_Ok = False
        FrmOPLATA_VBKD.ID_Saved = 0
        FrmOPLATA_VBKD.RESIDENT_ID_Saved = RESIDENT_ID_Saved
        FrmOPLATA_VBKD.PS_ID_Saved = ID_Saved

        ' ShowDialog blocks until the dialog closes, so the check below sees whatever the dialog
        ' stored.
        FrmOPLATA_VBKD1.ShowDialog()

        ' A positive ID means a record was saved. Load_OPLATA_VBK receives that ID for the
        ' refreshed grid.
        If gLastAddedID.OPL_VBK_ID > 0 Then
            Load_OPLATA_VBK(gLastAddedID.OPL_VBK_ID)
        End If

    End Sub

    ''' <summary>
    ''' Opens the payment dialog in edit mode for the selected row. The grid is refreshed only when
    ''' the dialog sets Priz_Save_Ok.
    ''' </summary>
    Private Sub MnuEditOplata_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuEditOplata.Click
        If gridOPLATA.CurrentRowIndex < 0 Then
            MsgBox("Платёж другого банка не выбран.", vbOKOnly + vbInformation, Me.Text)
            Exit Sub
        End If

        Dim FrmOPLATA_VBKD1 As New FrmOPLATA_VBKD

        FrmOPLATA_VBKD.Priz_ADD = False
        FrmOPLATA_VBKD.Priz_Save_Ok = False
        ' The edited record is identified by the OPL_VBK_ID cell, found by column name through
        ' GetColNumberByName rather than by a fixed index.
        FrmOPLATA_VBKD.ID_Saved = gridOPLATA.Item(gridOPLATA.CurrentRowIndex, GetColNumberByName(tsGridOPLATA, tsGridOPLATAColumnsCount, "OPL_VBK_ID"))
        FrmOPLATA_VBKD.RESIDENT_ID_Saved = RESIDENT_ID_Saved
        FrmOPLATA_VBKD.PS_ID_Saved = ID_Saved

        FrmOPLATA_VBKD1.ShowDialog()

        ' Priz_Save_Ok was cleared before the dialog opened, so True here can only come from the
        ' dialog itself.
        If FrmOPLATA_VBKD.Priz_Save_Ok Then
            'Обновляем данные по ОПЛАТА
            Load_OPLATA_VBK(FrmOPLATA_VBKD.ID_Saved)
        End If

    End Sub

    ''' <summary>
    ''' Add flow for other-bank ПД, parallel to MnuAddOplata_Click. It uses FrmSPR_CONFIRM_VBKD and
    ''' gLastAddedID.PD_VBK_ID.
    ''' </summary>
    Private Sub MnuAddSpr_Confirm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuAddSpr_Confirm.Click

        ' Cleared so that only an ID stored by this dialog session triggers the reload.
        gLastAddedID.PD_VBK_ID = 0

        Dim FrmSPR_CONFIRM_VBKD1 As New FrmSPR_CONFIRM_VBKD

        FrmSPR_CONFIRM_VBKD.Priz_ADD = True
        FrmSPR_CONFIRM_VBKD.Priz_Save_Ok = False
        FrmSPR_CONFIRM_VBKD.ID_Saved = 0
        FrmSPR_CONFIRM_VBKD.RESIDENT_ID_Saved = RESIDENT_ID_Saved
        FrmSPR_CONFIRM_VBKD.PS_ID_Saved = ID_Saved

        FrmSPR_CONFIRM_VBKD1.ShowDialog()

        ' A positive PD_VBK_ID means the dialog saved a new document, and that ID is passed to the
        ' reload.
        If gLastAddedID.PD_VBK_ID > 0 Then
            Load_SPR_CONFIRM_VBK(gLastAddedID.PD_VBK_ID)
        End If

    End Sub

    ''' <summary>
    ''' Edit flow for the selected other-bank ПД, parallel to MnuEditOplata_Click.
    ''' </summary>
    Private Sub MnuEditSpr_Confirm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuEditSpr_Confirm.Click
        If gridSPR_CONFIRM.CurrentRowIndex < 0 Then
            MsgBox("ПД другого банка не выбран.", vbOKOnly + vbInformation, Me.Text)
            Exit Sub
        End If

        Dim FrmSPR_CONFIRM_VBKD1 As New FrmSPR_CONFIRM_VBKD

        FrmSPR_CONFIRM_VBKD.Priz_ADD = False
        FrmSPR_CONFIRM_VBKD.Priz_Save_Ok = False
        ' The PD_VBK_ID of the current row tells the dialog which document to edit. ID_Saved is
        ' read again afterward for the reload.
        FrmSPR_CONFIRM_VBKD.ID_Saved = gridSPR_CONFIRM.Item(gridSPR_CONFIRM.CurrentRowIndex, GetColNumberByName(tsGridSPR_CONFIRM, tsGridSPR_CONFIRMColumnsCount, "PD_VBK_ID"))
        FrmSPR_CONFIRM_VBKD.RESIDENT_ID_Saved = RESIDENT_ID_Saved
        FrmSPR_CONFIRM_VBKD.PS_ID_Saved = ID_Saved

        FrmSPR_CONFIRM_VBKD1.ShowDialog()

        ' Refresh happens only after a confirmed save. Cancelling leaves the grid as it was.
        If FrmSPR_CONFIRM_VBKD.Priz_Save_Ok Then
            'Обновляем данные по Подтверждающему Документу других банков
            Load_SPR_CONFIRM_VBK(FrmSPR_CONFIRM_VBKD.ID_Saved)
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Keeps LblPRIZ_NOT_USE visible exactly while the checkbox is checked, including when the box
    ''' is changed from code.
    ''' </summary>
    Private Sub chbPRIZ_NOT_USE_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbPRIZ_NOT_USE.CheckedChanged
        Me.LblPRIZ_NOT_USE.Visible = Me.chbPRIZ_NOT_USE.Checked
    End Sub

End Class
End Namespace
