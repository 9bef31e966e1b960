' Event handlers and helpers for the tuner form. The database tab validates four connection
' fields, test-connects, writes them to the INI file, then checks the user's role before reloading
' the grid. The work-directory paths are saved to a separate settings file. Editing a
' foreign-trade participant sends the form fields to the U_RESIDENTS_UPDATE stored procedure and
' reads its return code. TextOrNull and DateOrNull turn blank or unparseable input into DBNull, so
' empty boxes are stored as NULL rather than as empty strings.
Imports System.Data.SqlClient

Partial Public Class FrmTuner
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' Resets the text colour of every participant field and the four key boxes to black, so any
    ''' colour set elsewhere to mark a field is cleared in one call.
    ''' </summary>
    Private Sub SetBlackColorForTextboxes()
        Me.tbNameR.ForeColor = Color.Black
        Me.tbNAMER_S.ForeColor = Color.Black
        Me.TxtSub.ForeColor = Color.Black
        Me.TxtRegion.ForeColor = Color.Black
        Me.TxtCity.ForeColor = Color.Black
        Me.TxtPunkt.ForeColor = Color.Black
        Me.TxtStreet.ForeColor = Color.Black
        Me.TxtHouse.ForeColor = Color.Black
        Me.TxtKorpus.ForeColor = Color.Black
        Me.TxtOffice.ForeColor = Color.Black
        Me.TxtOGRN.ForeColor = Color.Black
        Me.TxtDGR.ForeColor = Color.Black
        Me.TxtINN.ForeColor = Color.Black
        Me.TxtKPP.ForeColor = Color.Black
        Me.TxtPRIM.ForeColor = Color.Black
        Me.tbKey1.ForeColor = Color.Black
        Me.tbKey2.ForeColor = Color.Black
        Me.tbKey3.ForeColor = Color.Black
        Me.tbKey4.ForeColor = Color.Black
    End Sub

    ''' <summary>
    ''' Shows only the buttons for the selected tab. Index 0 (tables) shows add, edit and delete.
    ''' Index 1 (database) shows only the connection-save button. Index 2 (paths) shows only the
    ''' path-save button. Any other index leaves visibility as it was.
    ''' </summary>
    Private Sub tabTuner_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles tabTuner.SelectedIndexChanged
        Select Case tabTuner.SelectedIndex
            Case 0 ' отображение таблиц
                btnAddBank.Visible = True
                btnEditBank.Visible = True
                btnDelBank.Visible = True
                btnSaveConnectBase.Visible = False
                btnSavePathDir.Visible = False
            Case 1 ' база данных
                btnAddBank.Visible = False
                btnEditBank.Visible = False
                btnDelBank.Visible = False
                btnSaveConnectBase.Visible = True
                btnSavePathDir.Visible = False
            Case 2 ' путь  к раб каталогу
                btnAddBank.Visible = False
                btnEditBank.Visible = False
                btnDelBank.Visible = False
                btnSaveConnectBase.Visible = False
                btnSavePathDir.Visible = True

        End Select
    End Sub

    ''' <summary>
    ''' Runs three gates in order: non-empty fields, a working test connection, and a successful INI
    ''' write. Any failing gate stops the handler silently here, because each check shows its own
    ''' message.
    ''' </summary>
    Private Sub btnSaveConnectBase_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSaveConnectBase.Click
        If (CheckFillInf()) Then
            If CheckConnectBase(tbSQLServerName.Text.Trim, tbDataBaseName.Text.Trim, tbUserTmp_ID.Text.Trim, tbUserTmp_PW.Text.Trim) Then
                If SaveConnectBase() Then

                    ' The globals change only after the INI write is confirmed, so a failed save
                    ' leaves the previous settings in effect. They take the box text as typed,
                    ' while the INI received trimmed values.
                    gSQLServerName = tbSQLServerName.Text
                    gDataBaseName = tbDataBaseName.Text
                    gSQLUserTmp_ID = tbUserTmp_ID.Text
                    gSQLUserTmp_PW = tbUserTmp_PW.Text

                    ' A CheckSecurity result of 0 means access was granted. Only the "USER" role
                    ' may continue, which rebuilds the connection string and reloads the grid. Any
                    ' other role, or any non-zero result, shows a critical message and then ends
                    ' the whole application with End.
                    Select Case CheckSecurity()
                        Case 0
                            Select Case gUserRole
                                Case "USER"
                                    MakeConnectionString() ' устанавливает строку подключения
                                    Load_Grid(Me)

                                Case Else
                                    Beep()
                                    MsgBox("Критическая ошибка." + Chr(13) + Chr(10) + _
                                           "Отказано в доступе к данному приложению." + Chr(13) + Chr(10) + _
                                           "Возможно Вы являетесь Администратором или Пользователем (только просмотр)." + Chr(13) + Chr(10) + _
                                           "При входе в данное приложение укажите Имя и Пароль Пользователя.", MsgBoxStyle.Critical, "Сообщение об ошибке")
                                    End
                            End Select
                        Case Else
                            Beep()
                            MsgBox("Критическая ошибка." + Chr(13) + Chr(10) + _
                                   "Отказано в доступе к базе данных." + Chr(13) + Chr(10) + _
                                   "При следующем запуске Приложения укажите Имя Пользователя и Пароль Пользователя, авторизованного для работы с базой данных." + Chr(13) + Chr(10) + _
                                   "Приложение будет закрыто.", MsgBoxStyle.Critical, "Сообщение об ошибке")
                            End
                    End Select
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Checks the server name, database name, login and password in that order and stops at the
    ''' first blank one. For example, a filled server name with a database name of "   " shows the
    ''' database message, focuses that box and returns False, and the login and password are never
    ''' checked. Returns True only when all four have non-blank text.
    ''' </summary>
    Private Function CheckFillInf() As Boolean
        CheckFillInf = False
        If tbSQLServerName.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Заполните Имя SQL Server.", MsgBoxStyle.Information, Me.Text)
            tbSQLServerName.Focus()
            Exit Function
        End If
        If tbDataBaseName.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Заполните Имя базы данных.", MsgBoxStyle.Information, Me.Text)
            tbDataBaseName.Focus()
            Exit Function
        End If
        If tbUserTmp_ID.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Заполните Login SQL Server для вызова хранимой процедуры LOGIN.", MsgBoxStyle.Information, _
                   Me.Text)
            tbUserTmp_ID.Focus()
            Exit Function
        End If
        If tbUserTmp_PW.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Заполните Password SQL Server для вызова хранимой процедуры LOGIN.", MsgBoxStyle.Information, _
                   Me.Text)
            tbUserTmp_PW.Focus()
            Exit Function
        End If

        CheckFillInf = True
    End Function

    ''' <summary>
    ''' Returns True only when all four values are written and CheckParamsSaved confirms them. A
    ''' failed confirmation or any exception shows an error and leaves the result False.
    ''' </summary>
    Private Function SaveConnectBase() As Boolean
        SaveConnectBase = False
        Try
            SetPrivateIni("CONNECTION", "SQLServerName", tbSQLServerName.Text.Trim, gCCFEAINIFileName)
            ' The key name has gMultiBaseNumber appended, so each base number keeps its own
            ' database name, while the server, login and password keys are shared.
            SetPrivateIni("CONNECTION", "DataBaseName" + gMultiBaseNumber, tbDataBaseName.Text.Trim, gCCFEAINIFileName)
            SetPrivateIni("CONNECTION", "UserTmp_ID", tbUserTmp_ID.Text.Trim, gCCFEAINIFileName)
            SetPrivateIni("CONNECTION", "UserTmp_PW", tbUserTmp_PW.Text.Trim, gCCFEAINIFileName)

            If (CheckParamsSaved() = True) Then
                SaveConnectBase = True
                MsgBox("Параметры для соединения с базой данных сохранены.", MsgBoxStyle.Information, "Cообщение")
                Exit Function
            Else
                MsgError("Ошибка записи информации в файл " + Chr(13) & Chr(10) + _
                         gCCFEAINIFileName + _
                       Chr(13) & Chr(10) + _
                      "Возможно у Вас недостаточно прав для этого. Обратитесь к администратору." + Chr(13) & Chr(10) + _
                    Chr(13) & Chr(10) + _
                    "Параметры для соединения с базой данных не сохранены.", "Сообщение об ошибке")
            End If
        Catch ex As Exception
            MsgError("Ошибка при сохранении Параметров для соединения с базой данных в файл " + Chr(13) & Chr(10) + _
                     gCCFEAINIFileName + Chr(13) & Chr(10) + ex.Message.ToString, "Сообщение об ошибке")
        End Try
    End Function

    ''' <summary>
    ''' Writes five trimmed directory paths to the SET file, not the INI file used for the
    ''' connection. The writes happen one by one, so if one throws, the keys written before it stay
    ''' saved and the error message names the SET file.
    ''' </summary>
    Private Sub SavePathWorkDir()
        Try
            'Путь к каталогу Protokol    
            SetPrivateIni("PATHWORKDIR", "PathProtokol", tbPathProtokol.Text.Trim, gCCFEASETFileName)
            ' Путь к каталогу PathStream  
            SetPrivateIni("PATHWORKDIR", "PathStream", tbPathStream.Text.Trim, gCCFEASETFileName)
            ' Путь к каталогу PathToBanks 
            SetPrivateIni("PATHWORKDIR", "PathToBanks", tbPathToBanks.Text.Trim, gCCFEASETFileName)
            ' Путь к каталогу PathTemp    
            SetPrivateIni("PATHWORKDIR", "PathTemp", tbPathTemp.Text.Trim, gCCFEASETFileName)
            ' Путь к каталогу PathQuery   
            SetPrivateIni("PATHWORKDIR", "PathQuery", tbPathQuery.Text.Trim, gCCFEASETFileName)

            MsgBox("Информация сохранена.", MsgBoxStyle.Information, "Cообщение")

        Catch ex As Exception
            MsgError("Ошибка записи информации в файл " + Chr(13) & Chr(10) + _
                     gCCFEASETFileName + Chr(13) & Chr(10) + ex.Message.ToString, "Сообщение об ошибке")

        End Try
    End Sub
    Private Sub btnEditBank_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEditBank.Click
        EditResident()
    End Sub

    ''' <summary>
    ''' Does nothing unless CheckResidentRekv passes. The stored procedure is run through a data
    ''' adapter's select command so that its result set, which carries RC, lands in a DataSet.
    ''' </summary>
    Private Sub EditResident()
        Dim sqlCOMMAND As SqlDataAdapter    ' объект SQL
        Dim myDataSet As New DataSet()      ' объект для загрузки данных
        Dim rc As Integer                   ' возвращаемое хран. процедурой значение

        If CheckResidentRekv() Then
            Try
                ' @RC is passed as the literal 0, and the procedure's outcome is read from the RC
                ' column of the returned row. The tab characters only pad the SQL text.
                sqlCOMMAND = New SqlDataAdapter("EXECUTE U_RESIDENTS_UPDATE @RESIDENT_ID" + vbTab + "= @RESIDENT_ID" & _
                                                ", @NAMER" + vbTab + "    = @NAMER" & _
                                                ", @NAMER_S      = @NAMER_S" & _
                                                ", @SUB" + vbTab + "        = @SUB" & _
                                                ", @REGION        = @REGION" & _
                                                ", @CITY          = @CITY" & _
                                                ", @PUNKT         = @PUNKT" & _
                                                ", @STREET        = @STREET" & _
                                                ", @HOUSE         = @HOUSE" & _
                                                ", @KORPUS        = @KORPUS" & _
                                                ", @OFFICE        = @OFFICE" & _
                                                ", @OGRN          = @OGRN" & _
                                                ", @DGR           = @DGR" & _
                                                ", @INN" + vbTab + "         = @INN" & _
                                                ", @KPP           = @KPP" & _
                                                ", @PRIM          = @PRIM" & _
                                                ",  @KEY_PRG       = @KEY_PRG" & _
                                                ",  @RC            = 0", gConString)
                With sqlCOMMAND.SelectCommand.Parameters
                    ' gRESIDENT_ID chooses which participant row is updated. It is passed as is,
                    ' without the blank-to-NULL conversion applied to the text fields.
                    .AddWithValue("@RESIDENT_ID", gRESIDENT_ID)
                    .AddWithValue("@NAMER", TextOrNull(tbNameR.Text))
                    .AddWithValue("@NAMER_S", TextOrNull(tbNAMER_S.Text))
                    .AddWithValue("@SUB", TextOrNull(TxtSub.Text))
                    .AddWithValue("@REGION", TextOrNull(TxtRegion.Text))
                    .AddWithValue("@CITY", TextOrNull(TxtCity.Text))
                    .AddWithValue("@PUNKT", TextOrNull(TxtPunkt.Text))
                    .AddWithValue("@STREET", TextOrNull(TxtStreet.Text))
                    .AddWithValue("@HOUSE", TextOrNull(TxtHouse.Text))
                    .AddWithValue("@KORPUS", TextOrNull(TxtKorpus.Text))
                    .AddWithValue("@OFFICE", TextOrNull(TxtOffice.Text))
                    .AddWithValue("@OGRN", TextOrNull(TxtOGRN.Text))
                    ' Registration date goes through DateOrNull, so text that does not parse as a
                    ' date is sent as NULL rather than causing an error.
                    .AddWithValue("@DGR", DateOrNull(TxtDGR.Text))
                    .AddWithValue("@INN", TextOrNull(TxtINN.Text))
                    .AddWithValue("@KPP", TextOrNull(TxtKPP.Text))
                    .AddWithValue("@PRIM", TextOrNull(TxtPRIM.Text))
                End With
                ' The program key is the four boxes trimmed and joined, e.g. "12", "34", "56",
                ' "78" gives "12345678". With all four empty it is an empty string, not DBNull.
                sqlCOMMAND.SelectCommand.Parameters.AddWithValue("@KEY_PRG", tbKey1.Text.Trim + tbKey2.Text.Trim + _
                                                tbKey3.Text.Trim + tbKey4.Text.Trim)

                myDataSet.Clear()               ' очищаем переменную перед заполнением
                sqlCOMMAND.Fill(myDataSet)      ' заполняем dataset данными

                ' проверка корректности выполнения хранимой процедури
                rc = CInt(myDataSet.Tables(0).Rows(0).Item("RC")) ' вернуло значение хран. процедура
                ' Codes 10, 30 and 40 show an error and leave without reloading. Code 15 shows an
                ' error but falls through to the grid reload. Code 0 confirms success and then
                ' reloads. Any other code reloads without a message.
                Select Case rc               ' анализ возврашаемого хранимой процедурой значения
                    Case 10 ' ошибка коррекции 
                        MsgError("Ошибка при изменении информации.", Me.Text)
                        Exit Sub
                    Case 15  ' Участника ВЭД не найдено 
                        MsgError("Участник ВЭД не найден.", Me.Text)
                    Case 30 ' дублирование
                        MsgError("Дублирование информации.", Me.Text)
                        Exit Sub
                    Case 40 ' участник ВЭД с таким ИНН уже есть в базе данных
                        MsgError("Участник ВЭД с таким ИНН уже есть в базе данных.", Me.Text)
                        Exit Sub
                    Case 0 ' корректировка
                        MsgBox("Изменения внесены в базу данных.", MsgBoxStyle.Information, Me.Text)
                End Select
                Load_Grid(Me)
                tbNameR.Focus()

            Catch er As Exception
                MsgError("Ошибка при коррекции реквизитов Участника ВЭД." + Chr(13) + Chr(10) + _
                         er.Message.ToString, Me.Text)
            Finally
                ' Runs on every path, including the early Exit Sub cases and exceptions, so the
                ' shared connection is closed after each attempt.
                gConString.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Blank or whitespace-only text, or Nothing, becomes DBNull. Other text is trimmed, e.g. "
    ''' Moscow " becomes "Moscow".
    ''' </summary>
    Private Shared Function TextOrNull(ByVal value As String) As Object
        If value Is Nothing OrElse value.Trim.Length = 0 Then Return DBNull.Value
        Return Trim(value)
    End Function

    ''' <summary>
    ''' Parses the trimmed text using the current culture's date rules. Nothing, empty text or text
    ''' like "abc" gives DBNull.
    ''' </summary>
    Private Shared Function DateOrNull(ByVal value As String) As Object
        Dim d As Date
        If value IsNot Nothing AndAlso Date.TryParse(value.Trim, d) Then Return d
        Return DBNull.Value
    End Function

    ''' <summary>
    ''' The add button delegates to AddResident, as the edit button delegates to EditResident.
    ''' </summary>
    Private Sub btnAddBank_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAddBank.Click
        AddResident()
    End Sub

End Class
