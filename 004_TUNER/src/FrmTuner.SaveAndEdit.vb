Imports System.Data.SqlClient

Partial Public Class FrmTuner
    Inherits System.Windows.Forms.Form

#Region " Declarations "

#End Region

#Region " Subrutines "

    ''' <summary>
    ''' Empties the resident input fields, then clears Flag_Changes, restores black text and hides
    ''' LbFirebrick. cmbTYPE is not cleared here, although SetBlackColorForTextboxes resets its
    ''' color.
    ''' </summary>
    Private Sub ClsTextBox()
        tbNameR.Text = ""
        tbNAMER_S.Text = ""
        TxtSub.Text = ""
        TxtRegion.Text = ""
        TxtCity.Text = ""
        TxtPunkt.Text = ""
        TxtStreet.Text = ""
        TxtHouse.Text = ""
        TxtKorpus.Text = ""
        TxtOffice.Text = ""
        TxtOGRN.Text = ""
        TxtDGR.Text = ""
        TxtINN.Text = ""
        TxtKPP.Text = ""
        TxtPRIM.Text = ""
        tbKey1.Text = ""
        tbKey2.Text = ""
        tbKey3.Text = ""
        tbKey4.Text = ""
        ' Cleared only after every field is emptied, so the form ends up marked as unchanged after
        ' the reset.
        Flag_Changes = False
        SetBlackColorForTextboxes()

        LbFirebrick.Visible = False

    End Sub
    ''' <summary>
    ''' Covers the same fields that ClsTextBox empties, plus cmbTYPE, so that any field shown in
    ''' another color returns to black.
    ''' </summary>
    Private Sub SetBlackColorForTextboxes()
        tbNameR.ForeColor = Color.Black
        tbNAMER_S.ForeColor = Color.Black
        TxtSub.ForeColor = Color.Black
        TxtRegion.ForeColor = Color.Black
        TxtCity.ForeColor = Color.Black
        TxtPunkt.ForeColor = Color.Black
        TxtStreet.ForeColor = Color.Black
        TxtHouse.ForeColor = Color.Black
        TxtKorpus.ForeColor = Color.Black
        TxtOffice.ForeColor = Color.Black
        TxtOGRN.ForeColor = Color.Black
        TxtDGR.ForeColor = Color.Black
        TxtINN.ForeColor = Color.Black
        TxtKPP.ForeColor = Color.Black
        cmbTYPE.ForeColor = Color.Black
        TxtPRIM.ForeColor = Color.Black
        tbKey1.ForeColor = Color.Black
        tbKey2.ForeColor = Color.Black
        tbKey3.ForeColor = Color.Black
        tbKey4.ForeColor = Color.Black
    End Sub

    'Дополнительная корректировка при переключении между вкладками
    Private Sub tabTuner_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabTuner.SelectedIndexChanged

        ' Shows the button group for the selected tab. Tab 0 shows the add, edit and delete
        ' resident buttons, tab 1 shows the connection save button and tab 2 shows the path save
        ' button. Any other index leaves visibility as it was.
        Select Case tabTuner.SelectedIndex
            Case 0
                btnAddBank.Visible = True
                btnEditBank.Visible = True
                btnDelBank.Visible = True
                btnSaveConnectBase.Visible = False
                btnSavePathDir.Visible = False
            Case 1
                btnAddBank.Visible = False
                btnEditBank.Visible = False
                btnDelBank.Visible = False
                btnSaveConnectBase.Visible = True
                btnSavePathDir.Visible = False
            Case 2
                btnAddBank.Visible = False
                btnEditBank.Visible = False
                btnDelBank.Visible = False
                btnSaveConnectBase.Visible = False
                btnSavePathDir.Visible = True
        End Select
    End Sub

    ''' <summary>
    ''' Runs the steps in a fixed order, and each step must succeed before the next one starts. The
    ''' fields are validated, the connection is tested, the values are written to the INI file, then
    ''' they are copied into the globals and the user's role is checked. A failure at any step exits
    ''' before the globals are touched.
    ''' </summary>
    Private Sub btnSaveConnectBase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveConnectBase.Click
        If Not CheckFillInf() Then
            Exit Sub
        Else
            'Проверяем работоспособность параметров подключения с базой данных
            If CheckConnectBase(tbSQLServerName.Text.Trim, tbDataBaseName.Text.Trim, tbUserTmp_ID.Text.Trim, tbUserTmp_PW.Text.Trim) = False Then
                Exit Sub
            Else
                If SaveConnectBase() = False Then
                    Exit Sub
                Else
                    'Запомнили параметры подключения к базе данных в переменных приложения
                    gSQLServerName = tbSQLServerName.Text
                    gDataBaseName = tbDataBaseName.Text
                    gSQLUserTmp_ID = tbUserTmp_ID.Text
                    gSQLUserTmp_PW = tbUserTmp_PW.Text

                    'Проверяем ROLE пользователя
                    Select Case CheckSecurity()
                        ' Only a CheckSecurity result of 0 continues. Inside that case only
                        ' gUserRole "USER" rebuilds the connection string and reloads the grid.
                        ' Any other role, or any other result, shows a critical message and the
                        ' End statement terminates the whole application.
                        Case 0
                            If gUserRole = "USER" Then
                                MakeConnectionString()
                                Load_Grid(Me)

                            Else
                                Beep()
                                MsgBox("Критическая ошибка." & vbNewLine _
                                       & "Отказано в доступе к данному приложению." & vbNewLine _
                                       & "Возможно Вы являетесь Администратором или Пользователем (только просмотр)." & vbNewLine _
                                       & "При входе в данное приложение укажите Имя и Пароль Пользователя.", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Сообщение об ошибке")
                                End
                            End If
                        Case Else

                            ' Every non-zero CheckSecurity result ends up here and closes the
                            ' application.
                            Beep()
                            MsgBox("Критическая ошибка." & vbNewLine _
                                   & "Отказано в доступе к базе данных." & vbNewLine _
                                   & "При следующем запуске Приложения укажите Имя Пользователя и Пароль Пользователя, авторизованного для работы с базой данных." & vbNewLine _
                                   & "Приложение будет закрыто.", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Сообщение об ошибке")
                            End
                    End Select


                End If
            End If
        End If
    End Sub

    'Проверка правильности заполнения Текстовых Полей на форме
    Private Function CheckFillInf() As Boolean
        ' Stays False unless all four fields are non-blank after trimming. The fields are checked
        ' in order: server, database, login, password. Only the first blank one is reported and
        ' gets focus.
        Dim IRes As Boolean = False

        If tbSQLServerName.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Заполните Имя SQL Server.", MsgBoxStyle.Information, Me.Text)
            tbSQLServerName.Focus()
        ElseIf tbDataBaseName.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Заполните Имя базы данных.", MsgBoxStyle.Information, Me.Text)
            tbDataBaseName.Focus()
        ElseIf tbUserTmp_ID.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Заполните Login SQL Server для вызова хранимой процедуры LOGIN.", MsgBoxStyle.Information, Me.Text)
            tbUserTmp_ID.Focus()
        ElseIf tbUserTmp_PW.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Заполните Password SQL Server для вызова хранимой процедуры LOGIN.", MsgBoxStyle.Information, Me.Text)
            tbUserTmp_PW.Focus()
        Else
            IRes = True
        End If

        Return IRes
    End Function

    'Сохранение информации о параметрах подключения к базе данных
    'Параметры подключения к базе сохраняетя в файле SELNEZO.INI
    Private Function SaveConnectBase() As Boolean
        ' Returns True only if the values were written and CheckParamsSaved confirms them. An
        ' exception or a failed read-back gives False, and the caller then stops.
        Dim IRes As Boolean = False

        Try
            SetPrivateIni("CONNECTION", "SQLServerName", tbSQLServerName.Text.Trim, gCCFEAINIFileName)
            ' The key name carries gMultiBaseNumber as a suffix. For example, a value of 2 writes
            ' the key "DataBaseName2", so each numbered base keeps its own database name in the
            ' same section.
            SetPrivateIni("CONNECTION", "DataBaseName" & gMultiBaseNumber, tbDataBaseName.Text.Trim, gCCFEAINIFileName)
            SetPrivateIni("CONNECTION", "UserTmp_ID", tbUserTmp_ID.Text.Trim, gCCFEAINIFileName)
            SetPrivateIni("CONNECTION", "UserTmp_PW", tbUserTmp_PW.Text.Trim, gCCFEAINIFileName)

            ' Reads the values back because the write calls raise no error here. The comparison is
            ' the only evidence that the file was actually updated.
            If CheckParamsSaved() = True Then
                IRes = True
                MsgBox("Параметры для соединения с базой данных сохранены.", MsgBoxStyle.Information, "Cообщение")
            Else
                MsgError("Ошибка записи информации в файл " & Chr(13) & Chr(10) _
                                  & gCCFEAINIFileName & Chr(13) & Chr(10) _
                                  & "Возможно у Вас недостаточно прав для этого. Обратитесь к администратору." & Chr(13) & Chr(10) & Chr(13) & Chr(10) _
                                  & "Параметры для соединения с базой данных не сохранены.", "Сообщение об ошибке")
            End If

        Catch ex As Exception
            MsgError("Ошибка при сохранении Параметров для соединения с базой данных в файл " & Chr(13) & Chr(10) _
                              & gCCFEAINIFileName & Chr(13) & Chr(10) _
                              & ex.Message.ToString, "Сообщение об ошибке")
        End Try

        Return IRes
    End Function
    'Проверка того что информация о параметрах соединения с базой данных записана
    Private Function CheckParamsSaved() As Boolean
        ' Each INI read is wrapped in its own On Error Resume Next. A failed read then leaves that
        ' value as "" and the other reads still run. A "" can never match the field, because
        ' CheckFillInf rejected blank fields, so the result becomes False.
        CheckParamsSaved = False

        Dim xSQLServerName As String = ""
        Dim xDataBaseName As String = ""
        Dim xUserTmp_ID As String = ""
        Dim xUserTmp_PW As String = ""

        On Error Resume Next
        xSQLServerName = GetPrivateIni("CONNECTION", "SQLServerName", gCCFEAINIFileName)
        On Error GoTo 0

        On Error Resume Next
        xDataBaseName = GetPrivateIni("CONNECTION", "DataBaseName" & gMultiBaseNumber, gCCFEAINIFileName)
        On Error GoTo 0

        On Error Resume Next
        xUserTmp_ID = GetPrivateIni("CONNECTION", "UserTmp_ID", gCCFEAINIFileName)
        On Error GoTo 0

        On Error Resume Next
        xUserTmp_PW = GetPrivateIni("CONNECTION", "UserTmp_PW", gCCFEAINIFileName)
        On Error GoTo 0

        ' All four stored values must equal the trimmed field texts. For example, a server written
        ' as "SRV" but read back as "" fails the whole check.
        If tbSQLServerName.Text.Trim = xSQLServerName And tbDataBaseName.Text.Trim = xDataBaseName And tbUserTmp_ID.Text.Trim = xUserTmp_ID And tbUserTmp_PW.Text.Trim = xUserTmp_PW Then
            CheckParamsSaved = True
        End If

    End Function

  
    ''' <summary>
    ''' Writes the five work directory paths, trimmed, to the PATHWORKDIR section of
    ''' gCCFEASETFileName. Unlike SaveConnectBase, nothing is read back. The success message appears
    ''' whenever no exception is thrown.
    ''' </summary>
    Private Sub SavePathWorkDir()
        Try
            SetPrivateIni("PATHWORKDIR", "PathProtokol", tbPathProtokol.Text.Trim, gCCFEASETFileName)
            SetPrivateIni("PATHWORKDIR", "PathStream", tbPathStream.Text.Trim, gCCFEASETFileName)
            SetPrivateIni("PATHWORKDIR", "PathToBanks", tbPathToBanks.Text.Trim, gCCFEASETFileName)
            SetPrivateIni("PATHWORKDIR", "PathTemp", tbPathTemp.Text.Trim, gCCFEASETFileName)
            SetPrivateIni("PATHWORKDIR", "PathQuery", tbPathQuery.Text.Trim, gCCFEASETFileName)

            MsgBox("Информация сохранена.", MsgBoxStyle.Information, "Cообщение")
        Catch ex As Exception
            MsgError("Ошибка записи информации в файл " & Chr(13) & Chr(10) _
                              & gCCFEASETFileName & Chr(13) & Chr(10) _
                              & ex.Message.ToString, "Сообщение об ошибке")
        End Try
    End Sub

#End Region

#Region " Работа с резидентами "

    ''' <summary>
    ''' Editing is delegated to EditResident, which does its own validation.
    ''' </summary>
    Private Sub btnEditBank_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditBank.Click
        EditResident()
    End Sub
    'Подпрограмма изменения резидента
    Private Sub EditResident()
        ' Sends the form's resident data to U_RESIDENTS_UPDATE and reads the procedure's return
        ' code from the first row of the result set. The grid is reloaded only after code 0 or 15.
        Dim da As SqlDataAdapter
        Dim ds As New DataSet

        Dim IRC As Integer
        Dim ERC As Integer
        'Проверяем необходимый минимум реквизитов на заполненность
        If CheckResidentRekv() = False Then
            Exit Sub
        Else
            ' Runs before the command is built, so the values it prepares are in place when the
            ' command text is assembled.
            MakeSomeParameters()
            Try
                ' gRESIDENT_ID, the formatted TxtDGR date and TYPE are spliced directly into the
                ' command text. The other fields are bound as parameters, and @RC is passed as the
                ' literal 0.
                Dim cmd As New SqlCommand("EXECUTE U_RESIDENTS_UPDATE " _
                                         & " @RESIDENT_ID	= " & gRESIDENT_ID.ToString _
                                         & ", @NAMER	    = @NAMER" _
                                         & ", @NAMER_S      = @NAMER_S" _
                                         & ", @SUB	        = @SUB" _
                                         & ", @REGION        = @REGION" _
                                         & ", @CITY          = @CITY" _
                                         & ", @PUNKT         = @PUNKT" _
                                         & ", @STREET        = @STREET" _
                                         & ", @HOUSE         = @HOUSE" _
                                         & ", @KORPUS        = @KORPUS" _
                                         & ", @OFFICE        = @OFFICE" _
                                         & ", @OGRN          = @OGRN" _
                                         & ", @DGR           = " & FormatDateForSQL(TxtDGR.Text) _
                                         & ", @INN	         = @INN" _
                                         & ", @KPP           = @KPP" _
                                         & ", @TYPE          = " & [TYPE] _
                                         & " ,  @PRIM          = @PRIM" _
                                         & ",  @KEY_PRG       = @KEY_PRG" _
                                         & ",  @RC            = 0" _
                                         , gConString)
                ' TextOrNull sends blank fields as SQL NULL and non-blank fields trimmed.
                cmd.Parameters.AddWithValue("@NAMER", TextOrNull(tbNameR.Text))
                cmd.Parameters.AddWithValue("@NAMER_S", TextOrNull(tbNAMER_S.Text))
                cmd.Parameters.AddWithValue("@SUB", TextOrNull(TxtSub.Text))
                cmd.Parameters.AddWithValue("@REGION", TextOrNull(TxtRegion.Text))
                cmd.Parameters.AddWithValue("@CITY", TextOrNull(TxtCity.Text))
                cmd.Parameters.AddWithValue("@PUNKT", TextOrNull(TxtPunkt.Text))
                cmd.Parameters.AddWithValue("@STREET", TextOrNull(TxtStreet.Text))
                cmd.Parameters.AddWithValue("@HOUSE", TextOrNull(TxtHouse.Text))
                cmd.Parameters.AddWithValue("@KORPUS", TextOrNull(TxtKorpus.Text))
                cmd.Parameters.AddWithValue("@OFFICE", TextOrNull(TxtOffice.Text))
                cmd.Parameters.AddWithValue("@OGRN", TextOrNull(TxtOGRN.Text))
                cmd.Parameters.AddWithValue("@INN", TextOrNull(TxtINN.Text))
                cmd.Parameters.AddWithValue("@KPP", TextOrNull(TxtKPP.Text))
                cmd.Parameters.AddWithValue("@PRIM", TextOrNull(TxtPRIM.Text))
                ' The four key boxes are trimmed and joined. For example, "AB", "CD", "" and "EF"
                ' give "ABCDEF". This value bypasses TextOrNull, so all-blank keys are sent as an
                ' empty string, not NULL.
                cmd.Parameters.AddWithValue("@KEY_PRG", tbKey1.Text.Trim & tbKey2.Text.Trim & tbKey3.Text.Trim & tbKey4.Text.Trim)
                ' Fill opens the closed connection itself and closes it again when it finishes.
                da = New SqlDataAdapter(cmd)

                'Очистка результирующего набора записей   
                ds.Clear()
                'Заполняем result-сет - Вносим данные в результирующий набор записей
                da.Fill(ds)
                ' If the procedure returns no row or no RC column, this line throws, and the Catch
                ' below reports it as an execution error.
                IRC = CInt(ds.Tables(0).Rows(0)("RC"))
                ERC = IRC
                ' Code 0 confirms the update. Codes 10, 30 and 40 and unknown codes show an error
                ' and exit. Code 15 shows its message but does not exit, so it still reaches the
                ' grid reload and focus.
                Select Case ERC
                    Case 0
                        MsgBox("Изменения внесены в базу данных.", MsgBoxStyle.Information, Me.Text)
                    Case 10
                        MsgError("Ошибка при изменении информации.", Me.Text)
                        Exit Sub
                    Case 15
                        MsgError("Участник ВЭД не найден.", Me.Text)
                    Case 30
                        MsgError("Дублирование информации.", Me.Text)
                        Exit Sub
                    Case 40
                        MsgError("Участник ВЭД с таким ИНН уже есть в базе данных.", Me.Text)
                        Exit Sub
                    Case Else
                        MsgError("Необработанный код возврата процедуры U_RESIDENTS_UPDATE: " & IRC.ToString, "Сообщение для программиста")
                        Exit Sub
                End Select
                ' Refreshes the grid so that it shows the database state after the update.
                Load_Grid(Me)
                tbNameR.Focus()
            Catch ex As Exception
                MsgError("Ошибка при выполнении хранимой процедуры U_RESIDENTS_UPDATE: " & Chr(13) & Chr(10) _
                                  & ex.Message.ToString, Me.Text)
            Finally
                'Закрываем соединение на всякий случай
                gConString.Close()
            End Try
        End If

    End Sub
    ''' <summary>
    ''' Trims the input. Empty or whitespace-only text becomes DBNull.Value so the parameter is sent
    ''' as NULL. For example, "  Moscow " becomes "Moscow" and "   " becomes NULL.
    ''' </summary>
    Private Shared Function TextOrNull(ByVal value As String) As Object
        If value.Trim.Length = 0 Then Return DBNull.Value
        Return Trim(value)
    End Function
    ''' <summary>
    ''' Adding is delegated to AddResident.
    ''' </summary>
    Private Sub btnAddBank_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddBank.Click
        AddResident()
    End Sub

#End Region

End Class
