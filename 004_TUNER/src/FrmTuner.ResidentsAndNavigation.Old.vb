' Handles the resident and settings parts of the tuner form: it adds and deletes a resident
' through stored procedures, moves focus between fields on Enter, picks work folders, and handles
' input in the resident detail boxes. AddResident and DelResident each build a SqlDataAdapter on
' the shared gConString, fill a DataSet and read a return code RC from its first row. They show
' one message per known code, reload the grid with Load_Grid and put focus back on tbNameR.
' AddResident stores the new id in the shared gRESIDENT_ID, and DelResident sends that same
' variable as the id to delete. The key handlers replace Enter with a focus move, either along
' fixed chains of boxes or through the tab order.
Partial Public Class FrmTuner
    Inherits System.Windows.Forms.Form

    '''*********************************************************************************
    ''' <summary>
    ''' Добавление информации об Участнике ВЭД в базу данных
    ''' </summary>
    Private Sub AddResident()

        Dim da As SqlClient.SqlDataAdapter
        Dim ds As New DataSet

        ' When gChkType is D in upper or lower case, the four key boxes are overwritten with fixed
        ' text before validation, so the key sent as @KEY_PRG is that text repeated four times
        ' rather than what the user typed.
        If UCase(gChkType) = "D" Then 'Таблица обмена
            tbKey1.Text = "XXXXX"
            tbKey2.Text = "XXXXX"
            tbKey3.Text = "XXXXX"
            tbKey4.Text = "XXXXX"
        End If

        'Проверяем наличие обязательных реквизитов
        If CheckResidentRekv() Then

            ' Nothing reaches the database unless CheckResidentRekv returns True; from here on any
            ' exception, including a missing result row, is shown by the Catch, and the connection
            ' is still closed in Finally.
            Try
                Dim RC As Integer

                ' Text values go in as parameters, but @DGR is placed into the command as literal
                ' SQL text from FormatDateForSQL. The tab characters inside the string are
                ' whitespace to SQL Server, so the parameter names are unaffected. @RESIDENT_ID
                ' and @RC are passed as 0, and their results are read back from the columns of the
                ' first row the procedure returns.
                da = New SqlClient.SqlDataAdapter("EXECUTE U_RESIDENTS_INSERT @NAMER" & vbTab & "      = @NAMER_VALUE" & _
                                                              ", @NAMER_S       = @NAMER_S_VALUE" & _
                                                              ", @SUB" & vbTab & "          = @SUB_VALUE" & _
                                                              ", @REGION        = @REGION_VALUE" & _
                                                              ", @CITY          = @CITY_VALUE" & _
                                                              ", @PUNKT         = @PUNKT_VALUE" & _
                                                              ", @STREET        = @STREET_VALUE" & _
                                                              ", @HOUSE         = @HOUSE_VALUE" & _
                                                              ", @KORPUS        = @KORPUS_VALUE" & _
                                                              ", @OFFICE        = @OFFICE_VALUE" & _
                                                              ", @OGRN          = @OGRN_VALUE" & _
                                                              ", @DGR           = " & FormatDateForSQL(TxtDGR.Text) & _
                                                              ", @INN" & vbTab & "          = @INN_VALUE" & _
                                                              ", @KPP           = @KPP_VALUE" & _
                                                              ", @PRIM          = @PRIM_VALUE" & _
                                                              ",  @KEY_PRG       = @KEY_PRG_VALUE" & _
                                                              ",  @USER_ID       = @USER_ID_VALUE" & _
                                                              ",  @RESIDENT_ID   = 0, @RC            = 0", gConString)
                ' Each text box goes through TextParamValue, so a blank field reaches the
                ' procedure as NULL rather than as an empty string.
                da.SelectCommand.Parameters.AddWithValue("@NAMER_VALUE", TextParamValue(tbNameR.Text))
                da.SelectCommand.Parameters.AddWithValue("@NAMER_S_VALUE", TextParamValue(tbNAMER_S.Text))
                da.SelectCommand.Parameters.AddWithValue("@SUB_VALUE", TextParamValue(TxtSub.Text))
                da.SelectCommand.Parameters.AddWithValue("@REGION_VALUE", TextParamValue(TxtRegion.Text))
                da.SelectCommand.Parameters.AddWithValue("@CITY_VALUE", TextParamValue(TxtCity.Text))
                da.SelectCommand.Parameters.AddWithValue("@PUNKT_VALUE", TextParamValue(TxtPunkt.Text))
                da.SelectCommand.Parameters.AddWithValue("@STREET_VALUE", TextParamValue(TxtStreet.Text))
                da.SelectCommand.Parameters.AddWithValue("@HOUSE_VALUE", TextParamValue(TxtHouse.Text))
                da.SelectCommand.Parameters.AddWithValue("@KORPUS_VALUE", TextParamValue(TxtKorpus.Text))
                da.SelectCommand.Parameters.AddWithValue("@OFFICE_VALUE", TextParamValue(TxtOffice.Text))
                da.SelectCommand.Parameters.AddWithValue("@OGRN_VALUE", TextParamValue(TxtOGRN.Text))
                da.SelectCommand.Parameters.AddWithValue("@INN_VALUE", TextParamValue(TxtINN.Text))
                da.SelectCommand.Parameters.AddWithValue("@KPP_VALUE", TextParamValue(TxtKPP.Text))
                da.SelectCommand.Parameters.AddWithValue("@PRIM_VALUE", TextParamValue(TxtPRIM.Text))
                ' The key is the four boxes trimmed and joined with no separator; for example 'AB
                ' ', 'CD', '12' and ' 34' give 'ABCD1234'. Unlike the other fields it is never
                ' turned into NULL.
                da.SelectCommand.Parameters.AddWithValue("@KEY_PRG_VALUE", tbKey1.Text.Trim & tbKey2.Text.Trim & tbKey3.Text.Trim & tbKey4.Text.Trim)
                ' Concatenating with an empty string turns a Nothing user name into an empty
                ' string instead of a null parameter value.
                da.SelectCommand.Parameters.AddWithValue("@USER_ID_VALUE", "" & gAppUserName)

                ' Fill opens gConString if it is closed and runs the procedure; the result must
                ' contain at least one table with one row, or Rows(0) throws into the Catch.
                ds.Clear()
                da.Fill(ds)
                ' RC is converted to Integer, so a NULL RC throws here and ends in the Catch.
                RC = ds.Tables(0).Rows(0).Item("RC")

                ' Codes 10 to 50 each show their own error and leave before the grid reload; 0
                ' means success. Any other value shows no message and falls through to the reload.
                Select Case RC
                    Case 10
                        MsgError("Ошибка при добавлении информации.", Me.Text)
                        Exit Sub
                    Case 20
                        MsgError("Ошибка при вычислении идентификатора нового Участника ВЭД.", Me.Text)
                        Exit Sub
                    Case 30
                        MsgError("Дублирование информации.", Me.Text)
                        Exit Sub
                    Case 40
                        MsgError("Участник ВЭД с таким ИНН уже есть в базе данных.", Me.Text)
                        Exit Sub
                    Case 50
                        MsgError("Ошибка при выдаче прав пользователю.", Me.Text)
                        Exit Sub
                    Case 0
                        MsgBox("Информация добавлена в базу данных.", 64, Me.Text)
                        ' A NULL RESIDENT_ID on success is stored as 0, so gRESIDENT_ID holds a
                        ' number after every successful add.
                        If IsDBNull(ds.Tables(0).Rows(0).Item("RESIDENT_ID")) Then
                            gRESIDENT_ID = 0
                        Else
                            gRESIDENT_ID = ds.Tables(0).Rows(0).Item("RESIDENT_ID")
                        End If
                End Select
                ' Reached on success or on an unlisted code: the grid is reloaded from the
                ' database and focus returns to the name box for the next entry.
                Call Load_Grid(Me)
                tbNameR.Focus()

            Catch exp As Exception
                MsgError("Ошибка при добавлении информации в базу данных." & vbNewLine & exp.Message.ToString, Me.Text)
            Finally
                ' Runs even after an Exit Sub in the Select, so the shared connection is closed on
                ' every path; closing a connection that is already closed does nothing.
                gConString.Close()
            End Try
        End If

    End Sub
    ''' <summary>
    ''' Turns box text into a parameter value: whitespace-only text becomes DBNull.Value and
    ''' anything else is trimmed, so '  Moscow ' becomes 'Moscow' and '   ' becomes NULL.
    ''' </summary>
    Private Shared Function TextParamValue(ByVal text As String) As Object
        If text.Trim.Length = 0 Then
            Return DBNull.Value
        End If
        Return Trim(text)
    End Function
    '''*********************************************************************************
    '''<summary>
    ''' Обработка нажатия кнопки 'Удаление Участника ВЭД'
    '''</summary>
    Private Sub btnDelBank_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelBank.Click
        Dim result As Integer
        ' 289 combines OK/Cancel buttons, a question icon and the second button as default, so
        ' pressing Enter at once cancels; MsgBox returns 1 only for OK.
        result = MsgBox("Вы действительно хотите удалить Участника ВЭД?", 289, "Удаление Участника ВЭД")
        ' Если пользователь подтвердил удаление,
        If result = 1 Then
            ' вызываем процедуру удаления записи из базы данных
            DelResident()
        End If
    End Sub
    '''*********************************************************************************
    '''<summary>
    ''' Удаление информации из таблиц  U_RESIDENTS и U_USERS_RESIDENTS
    '''</summary>
    Private Sub DelResident()

        Dim da As SqlClient.SqlDataAdapter
        Dim ds As New DataSet

        Try
            Dim RC As Integer
            ' The id to delete is the current value of gRESIDENT_ID, written into the command text
            ' as a number; AddResident sets it after a successful insert.
            da = New SqlClient.SqlDataAdapter("EXECUTE U_RESIDENTS_DELETE @RESIDENT_ID  = " & gRESIDENT_ID.ToString & _
                                              ", @RC           = 0", gConString)
            ds.Clear()
            da.Fill(ds)
            ' As in AddResident, RC is read from the first row of the first result table, and a
            ' missing row or NULL value ends in the Catch.
            RC = ds.Tables(0).Rows(0).Item("RC")

            ' Codes 10 and 20 are failed deletes, and 300 to 350 each name a kind of linked record
            ' that blocks the delete. All of these leave before the reload, while 0 and any
            ' unlisted code reach it.
            Select Case RC
                Case 10
                    MsgError("Ошибка при удалении информации.", Me.Text)
                    Exit Sub
                Case 20
                    MsgError("Ошибка при удалении информации из таблицы U_USERS_RESIDENTS.", Me.Text)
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
                Case 0
                    MsgBox("Информация удалена из базы данных.", 64, Me.Text)
            End Select

            ' The grid is reloaded so the removed resident disappears from it; gRESIDENT_ID itself
            ' is left unchanged here.
            Call Load_Grid(Me)
            tbNameR.Focus()

        Catch exp As Exception
            MsgError("Ошибка при удалении Участника ВЭД." & vbNewLine & exp.Message.ToString, Me.Text)
        Finally
            gConString.Close()
        End Try

    End Sub
    '''*********************************************************************************
    '''<summary>
    ''' Обработка нажатий клавиш при вводе имени базы данных 
    '''</summary>
    Private Sub tbDataBaseName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbDataBaseName.KeyDown
        ' Enter in the database name moves to the login box; with the next two handlers it forms
        ' the chain database name, login, password, server name.
        If e.KeyCode = Keys.Enter Then
            tbUserTmp_ID.Focus()
        End If
    End Sub
    '''*********************************************************************************
    '''<summary>
    ''' Обработка нажатий клавиш при вводе пароля
    '''</summary>
    Private Sub tbUserTmp_PW_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbUserTmp_PW.KeyDown
        ' Last link of the connection chain: Enter in the password box moves to the server name
        ' box.
        If e.KeyCode = Keys.Enter Then
            tbSQLServerName.Focus()
        End If
    End Sub
    '''*********************************************************************************
    '''<summary>
    ''' Обработка нажатий клавиш при вводе логина
    '''</summary>
    Private Sub tbUserTmp_ID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbUserTmp_ID.KeyDown
        ' Middle link of the chain: Enter in the login box moves to the password box.
        If e.KeyCode = Keys.Enter Then
            tbUserTmp_PW.Focus()
        End If
    End Sub
    '''*********************************************************************************
    '''<summary>
    ''' Обработка события нажатия клавиш на клавиатуре
    '''</summary>
    Private Sub FrmTuner_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Chr(13) is the carriage return that Enter produces; when the form receives it, marking
        ' it handled keeps it from being processed as a typed character, while the KeyDown
        ' handlers do the focus moves.
        If e.KeyChar = Chr(13) Then
            e.Handled = True
        End If
    End Sub
    '''*********************************************************************************
    '''<summary>
    ''' Обработка нажатия кнопки 'Помощь'
    '''</summary>
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Dim i As Integer
        ' Shell starts the HTML Help viewer on TUNER.CHM with window style 4, a normal window that
        ' does not take focus, and returns the process id.
        i = Shell("hh.exe TUNER.CHM", 4)
    End Sub
    '''*********************************************************************************
    '''<summary>
    ''' Обработка нажатия клавиш при вводе 4-го поля таблицы обмена
    '''</summary>
    Private Sub tbKey4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbKey4.KeyDown
        ' Enter in the last key box leaves the key chain and moves on to the resident name.
        If e.KeyCode = Keys.Enter Then
            tbNameR.Focus()
        End If

    End Sub
    '''*********************************************************************************
    '''<summary>
    ''' Обработка нажатия клавиш при вводе 1-го поля таблицы обмена
    '''</summary>
    Private Sub tbKey1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbKey1.KeyDown
        ' The key boxes chain in the order 1, 2, 3, 4 on Enter, and the fourth hands off to
        ' tbNameR.
        If e.KeyCode = Keys.Enter Then
            tbKey2.Focus()
        End If
    End Sub
    '''*********************************************************************************
    '''<summary>
    ''' Обработка нажатия клавиш при вводе 2-го поля таблицы обмена
    '''</summary>
    Private Sub tbKey2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbKey2.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbKey3.Focus()
        End If
    End Sub
    '''*********************************************************************************
    '''<summary>
    ''' Обработка нажатия клавиш при вводе 3-го поля таблицы обмена
    '''</summary>
    Private Sub tbKey3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbKey3.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbKey4.Focus()
        End If
    End Sub
    '''*********************************************************************************
    '''<summary>
    ''' Выбор каталога для хранения протоколов
    '''</summary>
    Private Sub btnFindPathProtokol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindPathProtokol.Click
        ' The target box is updated only when SelectedPath is not blank, so an empty path leaves
        ' the current text in place; every folder button follows this pattern.
        FolderBrowserDialog1.ShowDialog()

        If Len(Trim(FolderBrowserDialog1.SelectedPath)) > 0 Then
            tbPathProtokol.Text = FolderBrowserDialog1.SelectedPath
        End If

        ' The same FolderBrowserDialog1 component is shared by all folder buttons and disposed
        ' after each use.
        FolderBrowserDialog1.Dispose()
    End Sub
    '''*********************************************************************************
    '''<summary>
    ''' Выбор каталога для хранения данных ЦБ
    '''</summary>
    Private Sub btnFindPathCentralBank_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindPathCentralBank.Click
        FolderBrowserDialog1.ShowDialog()

        If Len(Trim(FolderBrowserDialog1.SelectedPath)) > 0 Then
            tbPathToBanks.Text = FolderBrowserDialog1.SelectedPath
        End If

        FolderBrowserDialog1.Dispose()
    End Sub
    '''*********************************************************************************
    '''<summary>
    ''' Выбор каталога для хранения файлов приема-передачи
    '''</summary>
    Private Sub btnFindPathF665_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindPathF665.Click
        ' Despite the button name, the chosen folder goes into tbPathStream.
        FolderBrowserDialog1.ShowDialog()

        If Len(Trim(FolderBrowserDialog1.SelectedPath)) > 0 Then
            tbPathStream.Text = FolderBrowserDialog1.SelectedPath
        End If

        FolderBrowserDialog1.Dispose()
    End Sub
    '''*********************************************************************************
    '''<summary>
    ''' Выбор каталога для хранению временных файлов
    '''</summary>
    Private Sub btnFindPathTemp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindPathTemp.Click
        FolderBrowserDialog1.ShowDialog()

        If Len(Trim(FolderBrowserDialog1.SelectedPath)) > 0 Then
            tbPathTemp.Text = FolderBrowserDialog1.SelectedPath
        End If

        FolderBrowserDialog1.Dispose()
    End Sub
    '''*********************************************************************************
    '''<summary>
    ''' Обработка нажатия кнопки 'Сохранить каталоги'
    '''</summary>
    Private Sub btnSavePathDir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSavePathDir.Click
        ' The folders are saved only when CheckPathWorkDir returns True; otherwise nothing is
        ' written.
        If CheckPathWorkDir() Then
            SavePathWorkDir()
        End If
    End Sub
    '''*********************************************************************************
    '''<summary>
    ''' Обработка нажатий клавиш при вводе пути к папке для хранениz  протоколов
    '''</summary>
    Private Sub tbPathProtokol_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbPathProtokol.KeyDown
        ' On Enter the path boxes form a closed loop: protocols, stream, banks, temp, query and
        ' back to protocols.
        If e.KeyCode = Keys.Enter Then
            tbPathStream.Focus()
        End If
    End Sub
    '''*********************************************************************************
    '''<summary>
    ''' Обработка нажатий клавиш при вводе пути к папке для хранения файлов приема-передачи
    '''</summary>
    Private Sub tbPathStream_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbPathStream.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbPathToBanks.Focus()
        End If
    End Sub
    '''*********************************************************************************
    '''<summary>
    ''' Обработка нажатий клавиш при вводе пути к папке для хранения данных ЦБ
    '''</summary>
    Private Sub tbPathToBanks_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbPathToBanks.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbPathTemp.Focus()
        End If
    End Sub
    '''*********************************************************************************
    '''<summary>
    ''' Обработка нажатий клавиш при вводе пути к папке для хранению временных  файлов
    '''</summary>
    Private Sub tbPathTemp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbPathTemp.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter in the temp path moves to the query path, the last box before the loop wraps.
            tbPathQuery.Focus()
        End If
    End Sub
    '''*********************************************************************************
    '''<summary>
    ''' Выбор каталога для хранения запросов
    '''</summary>
    Private Sub btnFindPathQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindPathQuery.Click
        FolderBrowserDialog1.ShowDialog()

        If Len(Trim(FolderBrowserDialog1.SelectedPath)) > 0 Then
            tbPathQuery.Text = FolderBrowserDialog1.SelectedPath
        End If

        FolderBrowserDialog1.Dispose()
    End Sub
    '''*********************************************************************************
    '''<summary>
    ''' Обработка нажатий клавиш при вводе пути к папке для хранениz  запросов
    '''</summary>
    Private Sub tbPathQuery_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbPathQuery.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Closes the loop by returning to the first path box.
            tbPathProtokol.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Clearing the selection on focus keeps the existing text from being highlighted, so the first
    ''' keystroke does not replace it; every resident field below repeats this.
    ''' </summary>
    Private Sub tbNameR_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbNameR.GotFocus
        tbNameR.SelectionLength = 0
    End Sub
    Private Sub tbNameR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbNameR.KeyDown
        ' Enter is marked handled and focus moves to the next tab-stop control, including nested
        ' ones and wrapping past the end, so Enter acts like Tab through the resident fields.
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub tbNAMER_S_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbNAMER_S.GotFocus
        tbNAMER_S.SelectionLength = 0
    End Sub
    Private Sub tbNAMER_S_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbNAMER_S.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub TxtSub_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtSub.GotFocus
        TxtSub.SelectionLength = 0
    End Sub
    Private Sub TxtSub_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtSub.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub TxtRegion_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtRegion.GotFocus
        TxtRegion.SelectionLength = 0
    End Sub
    Private Sub TxtRegion_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtRegion.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub TxtCity_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtCity.GotFocus
        TxtCity.SelectionLength = 0
    End Sub
    Private Sub TxtCity_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtCity.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub TxtPunkt_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtPunkt.GotFocus
        TxtPunkt.SelectionLength = 0
    End Sub
    Private Sub TxtPunkt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtPunkt.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub TxtStreet_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtStreet.GotFocus
        TxtStreet.SelectionLength = 0
    End Sub
    Private Sub TxtStreet_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtStreet.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub TxtHouse_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtHouse.GotFocus
        TxtHouse.SelectionLength = 0
    End Sub
    Private Sub TxtHouse_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtHouse.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub TxtKorpus_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtKorpus.GotFocus
        TxtKorpus.SelectionLength = 0
    End Sub
    Private Sub TxtKorpus_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtKorpus.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub TxtOffice_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtOffice.GotFocus
        TxtOffice.SelectionLength = 0
    End Sub
    Private Sub TxtOffice_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtOffice.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub TxtOGRN_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtOGRN.GotFocus
        TxtOGRN.SelectionLength = 0
    End Sub
    Private Sub TxtOGRN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtOGRN.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub
    ''' <summary>
    ''' On every text change the input goes through FiltrInputNumber first, then the form is flagged
    ''' as changed and the box is passed to SetRedColorForTextbox; INN and KPP follow the same
    ''' steps.
    ''' </summary>
    Private Sub TxtOGRN_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtOGRN.TextChanged
        FiltrInputNumber(TxtOGRN)
        Flag_Changes = True
        SetRedColorForTextbox(sender)
    End Sub

    Private Sub TxtDGR_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtDGR.GotFocus
        TxtDGR.SelectionLength = 0
    End Sub
    Private Sub TxtDGR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtDGR.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub
    ''' <summary>
    ''' On leaving the date box its text is passed to FormatInputDate; AddResident later sends
    ''' TxtDGR.Text through FormatDateForSQL.
    ''' </summary>
    Private Sub TxtDGR_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtDGR.LostFocus
        FormatInputDate(TxtDGR)
    End Sub
    ''' <summary>
    ''' Date input is filtered with FiltrInputDate instead of the number filter, then flagged and
    ''' colored like the other checked fields.
    ''' </summary>
    Private Sub TxtDGR_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtDGR.TextChanged
        FiltrInputDate(TxtDGR)
        Flag_Changes = True
        SetRedColorForTextbox(sender)
    End Sub

    Private Sub TxtINN_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtINN.GotFocus
        TxtINN.SelectionLength = 0
    End Sub
    Private Sub TxtINN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtINN.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub
    ''' <summary>
    ''' Same three steps as the OGRN box, in the same order.
    ''' </summary>
    Private Sub TxtINN_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtINN.TextChanged
        FiltrInputNumber(TxtINN)
        Flag_Changes = True
        SetRedColorForTextbox(sender)
    End Sub

    Private Sub TxtKPP_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtKPP.GotFocus
        TxtKPP.SelectionLength = 0
    End Sub
    Private Sub TxtKPP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtKPP.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub
    Private Sub TxtKPP_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtKPP.TextChanged
        FiltrInputNumber(TxtKPP)
        Flag_Changes = True
        SetRedColorForTextbox(sender)
    End Sub


    Private Sub TxtPRIM_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtPRIM.GotFocus
        TxtPRIM.SelectionLength = 0
    End Sub
    ''' <summary>
    ''' The note field moves on by tab order like the other resident fields, wrapping to the first
    ''' tab-stop control when no later one exists.
    ''' </summary>
    Private Sub TxtPRIM_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtPRIM.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

End Class
