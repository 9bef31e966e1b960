Imports System.Data.SqlClient

Partial Public Class FrmTuner
    Inherits System.Windows.Forms.Form

    '********************************************************************************************************************************
    'Процедура вставляет новую запись в таблицу Резидентов (в случае успеха выводит сообщение и загружает таблицу на форму)
    '********************************************************************************************************************************
    Private Sub AddResident()
        ' Holds the result set that the insert procedure returns. Only Tables(0).Rows(0) is read
        ' below, for the RC return code and the new RESIDENT_ID.
        Dim t_Data As DataSet = New DataSet                                 'Временный датасет
        ' Gets the whole EXECUTE text and gConString as its connection. Fill both runs the
        ' procedure and captures its result.
        Dim t_Command As SqlDataAdapter                                     'Временная команда

        ' In restricted mode "D", the key boxes are hidden and the user cannot type in them.
        ' Filling all four with "XXXXX" here means the KEY_PRG sent below becomes twenty X
        ' characters. UCase makes "d" select this mode too. The boxes are overwritten before
        ' validation, so they keep the placeholders even when validation fails.
        Select Case UCase(gChkType)
            Case "D"
                tbKey1.Text = "XXXXX"
                tbKey2.Text = "XXXXX"
                tbKey3.Text = "XXXXX"
                tbKey4.Text = "XXXXX"
        End Select

        ' When validation returns False, nothing is built or sent. Every field keeps the text the
        ' user typed, apart from the key boxes that were filled above.
        If CheckResidentRekv() = False Then Exit Sub

        ' Must run before the command text is built, because it sets [TYPE], which is put into the
        ' text as it stands. The value is either the bare word NULL or the quoted one-character
        ' code taken from cmbTYPE.
        MakeSomeParameters()

        ' Each text field becomes an unquoted NULL when it is blank after trimming. Otherwise its
        ' trimmed text goes through CheckQuotes and is wrapped in single quotes, so "  Omsk " is
        ' sent as 'Omsk'. DGR takes whatever FormatDateForSQL returns. KEY_PRG and USER_ID are
        ' always quoted, with apostrophes doubled, so an empty key is sent as '' and not NULL.
        ' RESIDENT_ID and RC are passed as 0. The vbTab pieces only add whitespace between a
        ' parameter name and its "=".
        Try
            'Добавление информации

            t_Command = New SqlDataAdapter( _
            "EXECUTE U_RESIDENTS_INSERT " & _
            " @NAMER" & vbTab & "      = " & IIf(tbNameR.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(Trim$(tbNameR.Text)) & "'") & _
            ", @NAMER_S       = " & IIf(tbNAMER_S.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(Trim$(tbNAMER_S.Text)) & "'") & _
            ", @SUB" & vbTab & "          = " & IIf(TxtSub.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(Trim$(TxtSub.Text)) & "'") & _
            ", @REGION        = " & IIf(TxtRegion.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(Trim$(TxtRegion.Text)) & "'") & _
            ", @CITY          = " & IIf(TxtCity.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(Trim$(TxtCity.Text)) & "'") & _
            ", @PUNKT         = " & IIf(TxtPunkt.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(Trim$(TxtPunkt.Text)) & "'") & _
            ", @STREET        = " & IIf(TxtStreet.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(Trim$(TxtStreet.Text)) & "'") & _
            ", @HOUSE         = " & IIf(TxtHouse.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(Trim$(TxtHouse.Text)) & "'") & _
            ", @KORPUS        = " & IIf(TxtKorpus.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(Trim$(TxtKorpus.Text)) & "'") & _
            ", @OFFICE        = " & IIf(TxtOffice.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(Trim$(TxtOffice.Text)) & "'") & _
            ", @OGRN          = " & IIf(TxtOGRN.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(Trim$(TxtOGRN.Text)) & "'") & _
            ", @DGR           = " & FormatDateForSQL(TxtDGR.Text) & _
            ", @INN" & vbTab & "          = " & IIf(TxtINN.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(Trim$(TxtINN.Text)) & "'") & _
            ", @KPP           = " & IIf(TxtKPP.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(Trim$(TxtKPP.Text)) & "'") & _
            ", @TYPE          = " & [TYPE] & _
            " ,  @PRIM          = " & IIf(TxtPRIM.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(Trim$(TxtPRIM.Text)) & "'") & _
            ",  @KEY_PRG       = '" & Replace(tbKey1.Text.Trim & tbKey2.Text.Trim & tbKey3.Text.Trim & tbKey4.Text.Trim, "'", "''") & _
            "',  @USER_ID       = '" & Replace(gAppUserName, "'", "''") & _
            "',  @RESIDENT_ID   = 0" & _
            ", @RC            = 0", gConString)

            ' The dataset is new, so Clear finds nothing to remove. Fill then puts the procedure's
            ' first result set into Tables(0).
            t_Data.Clear()
            ' Any server error raised while the procedure runs surfaces here as an exception and
            ' goes to the Catch block below.
            t_Command.Fill(t_Data)
            ' Needs at least one row with an RC column. An empty result makes Rows(0) throw. A
            ' DBNull RC fails the implicit conversion to Integer. Both cases end in the generic
            ' error message.
            Dim t_RC As Integer = t_Data.Tables(0).Rows(0)("RC")        'Код возврата процедуры

            ' Every known nonzero code shows its own message and leaves with Exit Sub, before
            ' Load_Grid runs. The grid is not reloaded and the form keeps what the user entered,
            ' so they can correct it and try again.
            Select Case t_RC
                Case 10
                    MsgError("Ошибка при добавлении информации.", Me.Text)
                    Exit Sub
                Case 20
                    MsgError("Ошибка при вычислении идентификатора нового Участника ВЭД.", Me.Text)
                    Exit Sub
                Case 30
                    ' Code 30 reports duplicated data in general. Code 40 reports the specific
                    ' case of an INN that is already in the database.
                    MsgError("Дублирование информации.", Me.Text)
                    Exit Sub
                Case 40
                    MsgError("Участник ВЭД с таким ИНН уже есть в базе данных.", Me.Text)
                    Exit Sub
                Case 50
                    MsgError("Ошибка при выдаче прав пользователю.", Me.Text)
                    Exit Sub
                ' Code 0 is the only branch that goes on to reload the grid.
                Case 0
                    MsgBox("Информация добавлена в базу данных.", MsgBoxStyle.Information, Me.Text)
                    ' A DBNull id gives gRESIDENT_ID = 0. Load_Grid then calls SearchInGRID(0),
                    ' which finds no row with id 0, so row 0 stays current and gRESIDENT_ID takes
                    ' row 0's id.
                    If IsDBNull(t_Data.Tables(0).Rows(0)("RESIDENT_ID")) = True Then
                        gRESIDENT_ID = 0
                    Else
                        ' The implicit conversion turns the returned id into the Integer global
                        ' that Load_Grid passes to SearchInGRID. This selects the new participant,
                        ' for example id 57, in the reloaded grid.
                        gRESIDENT_ID = t_Data.Tables(0).Rows(0)("RESIDENT_ID")
                    End If
                ' Any code not listed above, such as 60, is shown with its number under a title
                ' addressed to the programmer. It also stops before the reload.
                Case Else
                    MsgError("Необработанный код возврата процедуры U_RESIDENTS_INSERT: " & t_RC.ToString, "Сообщение для программиста")
                    Exit Sub
            End Select

            ' Load_Grid queries U_RESIDENTS_SELECT again and resets ResidentsCount. It then
            ' reselects the row of gRESIDENT_ID, and MoveInfToTextbox refills the fields from that
            ' row and clears Flag_Changes.
            Load_Grid(Me)                'Загрузка таблицы на форму
            ' After a successful add, focus goes back to the first data field, ready for the next
            ' entry.
            tbNameR.Focus()

        Catch Ex As Exception
            ' Reached when building, filling or reading the result throws. No reload happens, so
            ' the grid and the typed fields stay as they were.
            MsgError("Ошибка при выполнении хранимой процедуры U_RESIDENTS_INSERT: " & vbNewLine & Ex.Message.ToString, Me.Text)

        Finally
            ' Runs on every path, including each Exit Sub inside the Select. Load_Grid closes
            ' gConString in its own Finally as well, and closing an already closed SqlConnection
            ' does not throw.
            gConString.Close()
        End Try

    End Sub

    '********************************************************************************************************************************
    'Проверка существования указанных каталогов
    'Возвращает true - если все каталоги проверены (п.п. если ошибок не случилось), false - если случая ошибка
    '********************************************************************************************************************************
    Private Function CheckPathWorkDir() As Boolean
        ' Stays False on every early exit. Exit Function returns the function's own default value,
        ' which is also False, because it is never assigned before that point.
        Dim t_Lisk As Boolean = False
        ' A runtime error in Dir$, for example from a malformed path, jumps to err_. That block
        ' reports the error and returns False.
        On Error GoTo err_

        ' A blank box is skipped, so empty paths always pass. Dir$ with the Directory attribute
        ' returns the name of a matching entry, or "" when there is none. So "C:\Logs" gives
        ' "Logs", which has length 4 and passes, while a missing folder gives length 0 and fails.
        If tbPathProtokol.Text.Trim.Length > 0 Then
            If Len(Trim$(Dir$(tbPathProtokol.Text.Trim, FileAttribute.Directory))) = 0 Then
                Beep()
                MsgBox("Указанный каталог не найден.", MsgBoxStyle.Information, Me.Text)
                tbPathProtokol.Focus()
                Exit Function
            End If
        End If

        ' Same check for the stream path. The checks run in box order and stop at the first
        ' missing folder, so only that box gets focus.
        If tbPathStream.Text.Trim.Length > 0 Then
            If Len(Trim$(Dir$(tbPathStream.Text.Trim, FileAttribute.Directory))) = 0 Then
                Beep()
                MsgBox("Указанный каталог не найден.", MsgBoxStyle.Information, Me.Text)
                tbPathStream.Focus()
                Exit Function
            End If
        End If

        ' Same check for the path in tbPathToBanks.
        If tbPathToBanks.Text.Trim.Length > 0 Then
            If Len(Trim$(Dir$(tbPathToBanks.Text.Trim, FileAttribute.Directory))) = 0 Then
                Beep()
                MsgBox("Указанный каталог не найден.", MsgBoxStyle.Information, Me.Text)
                tbPathToBanks.Focus()
                Exit Function
            End If
        End If

        ' Same check for the temporary files path.
        If tbPathTemp.Text.Trim.Length > 0 Then
            If Len(Trim$(Dir$(tbPathTemp.Text.Trim, FileAttribute.Directory))) = 0 Then
                Beep()
                MsgBox("Указанный каталог не найден.", MsgBoxStyle.Information, Me.Text)
                tbPathTemp.Focus()
                Exit Function
            End If
        End If

        ' The last check, for the query path. Reaching the end means every non-blank path exists.
        If tbPathQuery.Text.Trim.Length > 0 Then
            If Len(Trim$(Dir$(tbPathQuery.Text.Trim, FileAttribute.Directory))) = 0 Then
                Beep()
                MsgBox("Указанный каталог не найден.", MsgBoxStyle.Information, Me.Text)
                tbPathQuery.Focus()
                Exit Function
            End If
        End If

        ' The error handler is switched off before the success value is returned, so nothing after
        ' this point jumps to err_.
        On Error GoTo 0
        t_Lisk = True
        Return t_Lisk

' Only reached through On Error, because the normal path has already returned above.
err_:
        Beep()
        MsgBox("Ошибка при проверке существования каталога.", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Сообщение об ошибке")
        ' t_Lisk is still False here, so a failed check always blocks saving.
        Return t_Lisk
    End Function

    '********************************************************************************************************************************
    ' Процедура удаления Резидента
    '********************************************************************************************************************************
    Private Sub btnDelBank_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelBank.Click
        ' With DefaultButton2, Cancel is the default button, so pressing Enter on the question
        ' does not delete anything.
        Dim t_Mess As Integer
        t_Mess = MsgBox("Вы действительно хотите удалить Участника ВЭД?", MsgBoxStyle.Question + MsgBoxStyle.OKCancel + MsgBoxStyle.DefaultButton2, "Удаление Участника ВЭД")
        ' A return of 1 is MsgBoxResult.Ok. Cancel, or closing the box, returns another value and
        ' leaves the record in place.
        If t_Mess = 1 Then DelResident()                                                                   'ОК - удаление
    End Sub

    '********************************************************************************************************************************
    'Процедура удаляет Резидента из хранилища (в случае успеха выводит сообщение и загружает таблицу на форму)
    '********************************************************************************************************************************
    Private Sub DelResident()
        ' Receives the single row with RC that the delete procedure returns.
        Dim t_Data As DataSet = New DataSet                       'Временный датасет
        ' Built from gRESIDENT_ID, which grdBANKS_CurrentCellChanged and SearchInGRID keep equal
        ' to the current grid row's id.
        Dim t_Command As SqlDataAdapter                           'Временная команда

        ' Deletes the participant named by gRESIDENT_ID, not by the row index. The current row
        ' therefore has to have gone through those handlers first.
        Try
            'Удаление записи
            t_Command = New SqlDataAdapter( _
            "EXECUTE U_RESIDENTS_DELETE " & _
            "@RESIDENT_ID  = " & gRESIDENT_ID.ToString & _
            ", @RC           = 0", gConString)

            ' The dataset is new, so Clear has nothing to remove before Fill.
            t_Data.Clear()
            t_Command.Fill(t_Data)
            ' An empty result or a DBNull RC throws here and is reported by the Catch block.
            Dim t_RC As Integer = t_Data.Tables(0).Rows(0)("RC")        'Код возврата процедуры

            ' Codes 300 to 350 each name a kind of dependent record that blocks the delete. Codes
            ' 10, 20 and 21 report failures of the delete steps themselves. Every nonzero code
            ' leaves before the reload, so the participant stays selected.
            Select Case t_RC
                Case 10
                    MsgError("Ошибка при удалении информации.", Me.Text)
                    Exit Sub
                Case 20
                    MsgError("Ошибка при удалении информации из таблицы U_USERS_RESIDENTS.", Me.Text)
                    Exit Sub
                Case 21
                    MsgError("Ошибка при удалении информации из таблицы U_JOURNAL_UNLOAD (Журнал передачи информации в Банк).", Me.Text)
                    Exit Sub
                Case 300
                    MsgError("Удаление невозможно, так как существуют Паспорта сделок для данного Участника ВЭД.", Me.Text)
                    Exit Sub
                Case 310
                    MsgError("Удаление невозможно, так как существуют Платежи для данного Участника ВЭД.", Me.Text)
                    Exit Sub
                Case 320
                    MsgError("Удаление невозможно, так как существуют Справки о валютных операциях для данного Участника ВЭД.", Me.Text)
                    Exit Sub
                Case 330
                    MsgError("Удаление невозможно, так как существуют Справки о подтверждающих документах для данного Участника ВЭД.", Me.Text)
                    Exit Sub
                Case 340
                    MsgError("Удаление невозможно, так как существуют Справки о поступлении валюты РФ для данного Участника ВЭД.", Me.Text)
                    Exit Sub
                Case 350
                    MsgError("Удаление невозможно, так как существуют Договоры для данного Участника ВЭД.", Me.Text)
                    Exit Sub
                ' Only code 0 goes on to the reload below.
                Case 0
                    MsgBox("Информация удалена из базы данных.", MsgBoxStyle.Information, Me.Text)
                Case Else
                    MsgError("Необработанный код возврата процедуры U_RESIDENTS_DELETE: " & t_RC.ToString, "Сообщение для программиста")
                    Exit Sub
            End Select

            ' gRESIDENT_ID still holds the deleted id. When rows remain, SearchInGRID finds no
            ' match, keeps row 0 current and sets gRESIDENT_ID to row 0's id. When the table is
            ' now empty, Load_Grid leaves the fields cleared, sets the count to 0 and disables
            ' edit and delete, and gRESIDENT_ID keeps the deleted id.
            Load_Grid(Me)                'Загрузка таблицы на форму
            ' Focus returns to the name field after the grid is refreshed.
            tbNameR.Focus()

        Catch Ex As Exception
            ' Covers failures while building the command, running it or reading RC. The grid is
            ' left as it was.
            MsgError("Ошибка при выполнении хранимой процедуры U_RESIDENTS_DELETE: " & vbNewLine & Ex.Message.ToString, Me.Text)

        Finally
            ' Runs on every exit path, including the Exit Sub branches. Load_Grid has already
            ' closed the same connection after a successful delete.
            gConString.Close()
        End Try

    End Sub

    '*************************************************************************************************
    'Обработка нажатий клавиш в текстовом поле tbDataBaseName (Имя базы данных)
    '*************************************************************************************************
    Private Sub tbDataBaseName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbDataBaseName.KeyDown
        ' Key code 13 is Enter. The connection fields form a loop of server name, database name,
        ' user id, password and then server name again.
        If e.KeyCode = 13 Then tbUserTmp_ID.Focus()
    End Sub

    '*************************************************************************************************
    'Обработка нажатий клавиш в текстовом поле tbUserTmp_PW (Пароль пользователя)
    '*************************************************************************************************
    Private Sub tbUserTmp_PW_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbUserTmp_PW.KeyDown
        ' Enter in the password box wraps focus back to the server name, which closes the loop.
        If e.KeyCode = 13 Then tbSQLServerName.Focus()
    End Sub

    '*************************************************************************************************
    'Обработка нажатий клавиш в текстовом поле tbUserTmp_ID (id-код пользователя)
    '*************************************************************************************************
    Private Sub tbUserTmp_ID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbUserTmp_ID.KeyDown
        ' Enter in the user id box moves on to the password box.
        If e.KeyCode = 13 Then tbUserTmp_PW.Focus()
    End Sub

    '*************************************************************************************************
    'Отключение пикания на ENTER
    '*************************************************************************************************
    Private Sub FrmTuner_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Only a carriage return is marked as handled. Every other character passes on unchanged.
        If e.KeyChar = vbCr Then e.Handled = True                                  'Запрет звукового эфекта
    End Sub

    '*************************************************************************************************
    'Кнопочная подсказка формы MainSetting
    '*************************************************************************************************
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Dim t_Ret As Integer
        ' Shell starts hh.exe with the relative name TUNER.CHM, so the help file is looked up
        ' relative to the working directory of the process. NormalNoFocus keeps the form focused,
        ' and the returned process id is stored in t_Ret.
        t_Ret = Shell("hh.exe TUNER.CHM", AppWinStyle.NormalNoFocus)
    End Sub

    '*************************************************************************************************
    'Обработка нажатий клавиш в текстовом поле tbkey4
    '*************************************************************************************************
    Private Sub tbKey4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbKey4.KeyDown
        ' Enter in the last key box jumps to the participant name, the first data field.
        If e.KeyCode = 13 Then tbNameR.Focus()
    End Sub

    '*************************************************************************************************
    'Обработка нажатий клавиш в текстовом поле tbkey1
    '*************************************************************************************************
    Private Sub tbKey1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbKey1.KeyDown
        ' The key boxes run in order 1, 2, 3, 4, and then on to the name field.
        If e.KeyCode = 13 Then tbKey2.Focus()
    End Sub

    '*************************************************************************************************
    'Обработка нажатий клавиш в текстовом поле tbkey2
    '*************************************************************************************************
    Private Sub tbKey2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbKey2.KeyDown
        ' Enter in the second key box moves on to the third.
        If e.KeyCode = 13 Then tbKey3.Focus()
    End Sub

    '*************************************************************************************************
    'Обработка нажатий клавиш в текстовом поле tbkey3
    '*************************************************************************************************
    Private Sub tbKey3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbKey3.KeyDown
        ' Enter in the third key box moves on to the fourth.
        If e.KeyCode = 13 Then tbKey4.Focus()
    End Sub


    '*************************************************************************************************
    ' Обработка клавиши поиска пути к каталогу для Протокола
    '*************************************************************************************************
    Private Sub btnFindPathProtokol_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFindPathProtokol.Click
        ' The box changes only when the user presses OK with a non-blank folder, so Cancel keeps
        ' the old text. The dialog is disposed after each use and shown again on the next click.
        If FolderBrowserDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK AndAlso Len(Trim(FolderBrowserDialog1.SelectedPath)) > 0 Then tbPathProtokol.Text = FolderBrowserDialog1.SelectedPath
        FolderBrowserDialog1.Dispose()
    End Sub

    '*************************************************************************************************
    ' Обработка клавиши поиска пути к каталогу для F110
    '*************************************************************************************************
    Private Sub btnFindPathCentralBank_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFindPathCentralBank.Click
        ' Fills tbPathToBanks, the box that CheckPathWorkDir checks third.
        If FolderBrowserDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK AndAlso Len(Trim(FolderBrowserDialog1.SelectedPath)) > 0 Then tbPathToBanks.Text = FolderBrowserDialog1.SelectedPath
        FolderBrowserDialog1.Dispose()
    End Sub

    '*************************************************************************************************
    ' Обработка клавиши поиска пути к каталогу для F665
    '*************************************************************************************************
    Private Sub btnFindPathF665_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFindPathF665.Click
        ' Fills tbPathStream, the box that CheckPathWorkDir checks second.
        If FolderBrowserDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK AndAlso Len(Trim(FolderBrowserDialog1.SelectedPath)) > 0 Then tbPathStream.Text = FolderBrowserDialog1.SelectedPath
        FolderBrowserDialog1.Dispose()
    End Sub


    '*************************************************************************************************
    ' Обработка клавиши поиска пути к каталогу для временных файлов
    '*************************************************************************************************
    Private Sub btnFindPathTemp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFindPathTemp.Click
        ' Fills tbPathTemp under the same OK and non-blank rule.
        If FolderBrowserDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK AndAlso Len(Trim(FolderBrowserDialog1.SelectedPath)) > 0 Then tbPathTemp.Text = FolderBrowserDialog1.SelectedPath
        FolderBrowserDialog1.Dispose()
    End Sub

    '*************************************************************************************************
    ' Обработка клавиши Сохранить каталоги для рабочих файлов
    '*************************************************************************************************
    Private Sub btnSavePathDir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSavePathDir.Click
        ' Saving happens only when every non-blank path box names an existing folder. A failed
        ' check has already shown its message and focused the box at fault.
        If CheckPathWorkDir() Then SavePathWorkDir()
    End Sub

    '*************************************************************************************************
    'Обработка нажатий клавиш в текстовом поле PathProtokol
    '*************************************************************************************************
    Private Sub tbPathProtokol_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbPathProtokol.KeyDown
        ' The path boxes form an Enter loop of Protokol, Stream, ToBanks, Temp, Query and then
        ' Protokol again. This matches the order in which CheckPathWorkDir checks them.
        If e.KeyCode = 13 Then tbPathStream.Focus()
    End Sub

    '*************************************************************************************************
    'Обработка нажатий клавиш в текстовом поле PathStream
    '*************************************************************************************************
    Private Sub tbPathStream_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbPathStream.KeyDown
        ' Enter in the stream path moves on to the banks path.
        If e.KeyCode = 13 Then tbPathToBanks.Focus()
    End Sub

    '*************************************************************************************************
    'Обработка нажатий клавиш в текстовом поле PathToBanks
    '*************************************************************************************************
    Private Sub tbPathToBanks_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbPathToBanks.KeyDown
        ' Enter in the banks path moves on to the temp path.
        If e.KeyCode = 13 Then tbPathTemp.Focus()
    End Sub

    '*************************************************************************************************
    'Обработка нажатий клавиш в текстовом поле PathTemp
    '*************************************************************************************************
    Private Sub tbPathTemp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbPathTemp.KeyDown
        ' Enter in the temp path moves on to the query path.
        If e.KeyCode = 13 Then tbPathQuery.Focus()
    End Sub

    '*************************************************************************************************
    ' Обработка клавиши поиска пути к каталогу услуг
    '************************************************************************************************* 
    Private Sub btnFindPathQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindPathQuery.Click
        ' Fills tbPathQuery, the last box that CheckPathWorkDir checks.
        If FolderBrowserDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK AndAlso Len(Trim(FolderBrowserDialog1.SelectedPath)) > 0 Then tbPathQuery.Text = FolderBrowserDialog1.SelectedPath
        FolderBrowserDialog1.Dispose()
    End Sub

    '*************************************************************************************************
    'Обработка нажатий клавиш в текстовом поле PathQueryf
    '*************************************************************************************************
    Private Sub tbPathQuery_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbPathQuery.KeyDown
        ' Enter in the query path wraps focus back to the protocol path.
        If e.KeyCode = 13 Then tbPathProtokol.Focus()
    End Sub

    '*************************************************************************************************
    'Обработка получения фокуса элемента управления tbNameR  
    '*************************************************************************************************
    Private Sub tbNameR_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbNameR.GotFocus
        ' Clears any highlight when the box gets focus, so the first keystroke does not replace
        ' the whole name.
        tbNameR.SelectionLength = 0                                                                         'Запрет выделения текста
    End Sub

    '*************************************************************************************************
    ' Обработка перехода по клавише Enter на следующий элемент управления в tbNameR
    '*************************************************************************************************
    Private Sub tbNameR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbNameR.KeyDown
        ' In a single-line If, the statements joined by the colon all belong to the If, so both
        ' run only on Enter. SelectNextControl moves forward through tab stops, looks inside
        ' containers and wraps from the last control to the first.
        If e.KeyCode = 13 Then e.Handled = True : Me.SelectNextControl(CType(sender, Control), True, True, True, True)
    End Sub

    '*************************************************************************************************
    'Обработка получения фокуса элемента управления tbNAMER_S  
    '*************************************************************************************************
    Private Sub tbNAMER_S_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbNAMER_S.GotFocus
        ' Same no-highlight rule as the full name box.
        tbNAMER_S.SelectionLength = 0                                                                         'Запрет выделения текста
    End Sub

    '*************************************************************************************************
    ' Обработка перехода по клавише Enter на следующий элемент управления в tbNAMER_S
    '*************************************************************************************************
    Private Sub tbNAMER_S_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbNAMER_S.KeyDown
        ' Enter moves on to the next tab stop, as in the other data fields.
        If e.KeyCode = 13 Then e.Handled = True : Me.SelectNextControl(CType(sender, Control), True, True, True, True)
    End Sub

    '*************************************************************************************************
    'Обработка получения фокуса элемента управления Sub  
    '*************************************************************************************************
    Private Sub TxtSub_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtSub.GotFocus
        ' Clears the highlight on focus, as in the name fields.
        TxtSub.SelectionLength = 0                                                                         'Запрет выделения текста
    End Sub

    '*************************************************************************************************
    ' Обработка перехода по клавише Enter на следующий элемент управления в Sub 
    '*************************************************************************************************
    Private Sub TxtSub_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtSub.KeyDown
        ' Enter moves to the next control in tab order, wrapping at the end.
        If e.KeyCode = 13 Then e.Handled = True : Me.SelectNextControl(CType(sender, Control), True, True, True, True)
    End Sub

    '*************************************************************************************************
    'Обработка получения фокуса элемента управления Region  
    '*************************************************************************************************
    Private Sub TxtRegion_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtRegion.GotFocus
        ' Clears the highlight on focus.
        TxtRegion.SelectionLength = 0                                                                         'Запрет выделения текста
    End Sub

    '*************************************************************************************************
    ' Обработка перехода по клавише Enter на следующий элемент управления в Region 
    '*************************************************************************************************
    Private Sub TxtRegion_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtRegion.KeyDown
        ' Enter moves forward in tab order.
        If e.KeyCode = 13 Then e.Handled = True : Me.SelectNextControl(CType(sender, Control), True, True, True, True)
    End Sub

    '*************************************************************************************************
    'Обработка получения фокуса элемента управления CITY  
    '*************************************************************************************************
    Private Sub TxtCity_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtCity.GotFocus
        ' Clears the highlight on focus.
        TxtCity.SelectionLength = 0                                                                         'Запрет выделения текста
    End Sub

    '*************************************************************************************************
    ' Обработка перехода по клавише Enter на следующий элемент управления в CITY 
    '*************************************************************************************************
    Private Sub TxtCity_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtCity.KeyDown
        ' Enter moves forward in tab order.
        If e.KeyCode = 13 Then e.Handled = True : Me.SelectNextControl(CType(sender, Control), True, True, True, True)
    End Sub

    '*************************************************************************************************
    'Обработка получения фокуса элемента управления Punkt  
    '*************************************************************************************************
    Private Sub TxtPunkt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtPunkt.GotFocus
        ' Clears the highlight on focus.
        TxtPunkt.SelectionLength = 0                                                                         'Запрет выделения текста
    End Sub

    '*************************************************************************************************
    ' Обработка перехода по клавише Enter на следующий элемент управления в Punkt 
    '*************************************************************************************************
    Private Sub TxtPunkt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtPunkt.KeyDown
        ' Enter moves forward in tab order.
        If e.KeyCode = 13 Then e.Handled = True : Me.SelectNextControl(CType(sender, Control), True, True, True, True)
    End Sub

    '*************************************************************************************************
    'Обработка получения фокуса элемента управления Street  
    '*************************************************************************************************
    Private Sub TxtStreet_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtStreet.GotFocus
        ' Clears the highlight on focus.
        TxtStreet.SelectionLength = 0                                                                         'Запрет выделения текста
    End Sub

    '*************************************************************************************************
    ' Обработка перехода по клавише Enter на следующий элемент управления в Street 
    '*************************************************************************************************
    Private Sub TxtStreet_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtStreet.KeyDown
        ' Enter moves forward in tab order.
        If e.KeyCode = 13 Then e.Handled = True : Me.SelectNextControl(CType(sender, Control), True, True, True, True)
    End Sub

    '*************************************************************************************************
    'Обработка получения фокуса элемента управления House  
    '*************************************************************************************************
    Private Sub TxtHouse_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtHouse.GotFocus
        ' Clears the highlight on focus.
        TxtHouse.SelectionLength = 0                                                                         'Запрет выделения текста
    End Sub

    '*************************************************************************************************
    ' Обработка перехода по клавише Enter на следующий элемент управления в House 
    '*************************************************************************************************
    Private Sub TxtHouse_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtHouse.KeyDown
        ' Enter moves forward in tab order.
        If e.KeyCode = 13 Then e.Handled = True : Me.SelectNextControl(CType(sender, Control), True, True, True, True)
    End Sub

    '*************************************************************************************************
    'Обработка получения фокуса элемента управления Korpus  
    '*************************************************************************************************
    Private Sub TxtKorpus_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKorpus.GotFocus
        ' Clears the highlight on focus.
        TxtKorpus.SelectionLength = 0                                                                         'Запрет выделения текста
    End Sub

    '*************************************************************************************************
    ' Обработка перехода по клавише Enter на следующий элемент управления в Korpus 
    '*************************************************************************************************
    Private Sub TxtKorpus_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtKorpus.KeyDown
        ' Enter moves forward in tab order.
        If e.KeyCode = 13 Then e.Handled = True : Me.SelectNextControl(CType(sender, Control), True, True, True, True)
    End Sub

    '*************************************************************************************************
    'Обработка получения фокуса элемента управления Office  
    '*************************************************************************************************
    Private Sub TxtOffice_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtOffice.GotFocus
        ' Clears the highlight on focus.
        TxtOffice.SelectionLength = 0                                                                         'Запрет выделения текста
    End Sub

    '*************************************************************************************************
    ' Обработка перехода по клавише Enter на следующий элемент управления в Office 
    '*************************************************************************************************
    Private Sub TxtOffice_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtOffice.KeyDown
        ' Enter moves forward in tab order.
        If e.KeyCode = 13 Then e.Handled = True : Me.SelectNextControl(CType(sender, Control), True, True, True, True)
    End Sub

    '*************************************************************************************************
    'Обработка получения фокуса элемента управления OGRN  
    '*************************************************************************************************
    Private Sub TxtOGRN_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtOGRN.GotFocus
        ' Clears the highlight on focus.
        TxtOGRN.SelectionLength = 0                                                                         'Запрет выделения текста
    End Sub

    '*************************************************************************************************
    ' Обработка перехода по клавише Enter на следующий элемент управления в OGRN 
    '*************************************************************************************************
    Private Sub TxtOGRN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtOGRN.KeyDown
        ' Enter moves forward in tab order.
        If e.KeyCode = 13 Then e.Handled = True : Me.SelectNextControl(CType(sender, Control), True, True, True, True)
    End Sub

    '*************************************************************************************************
    ' Обработка TextChanged в OGRN
    '*************************************************************************************************
    Private Sub TxtOGRN_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtOGRN.TextChanged
        ' Runs on every text change, including when MoveInfToTextbox fills the box from the grid.
        ' That is why MoveInfToTextbox resets Flag_Changes and the text colours only after every
        ' field is set. Otherwise, showing a record would mark it as changed and leave this box
        ' red.
        FiltrInputNumber(TxtOGRN) : Flag_Changes = True : SetRedColorForTextbox(sender)
    End Sub

    '*************************************************************************************************
    'Обработка получения фокуса элемента управления DGR  
    '*************************************************************************************************
    Private Sub TxtDGR_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDGR.GotFocus
        ' Clears the highlight on focus.
        TxtDGR.SelectionLength = 0                                                                         'Запрет выделения текста
    End Sub

    '*************************************************************************************************
    ' Обработка перехода по клавише Enter на следующий элемент управления в DGR 
    '*************************************************************************************************
    Private Sub TxtDGR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtDGR.KeyDown
        ' Enter moves forward in tab order, as in the other data fields.
        If e.KeyCode = 13 Then e.Handled = True : Me.SelectNextControl(CType(sender, Control), True, True, True, True)
    End Sub

End Class
