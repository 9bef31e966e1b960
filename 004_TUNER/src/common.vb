' Module-level globals hold the connection settings, the logged-in user and the working paths, and
' the procedures fill them in a set order. ReadCCFEAINI reads the server, database and temporary
' login from the INI file. CheckSecurity then uses that temporary login to run U_LOGIN and copies
' the real SQL login, role and name into globals, and MakeConnectionString builds gConString from
' them. ReadCCFEASET fills the working-directory paths, and ReadRegionalOptions caches the current
' culture's number separators, which FiltrInputSum relies on. The remaining routines filter or
' reformat TextBox input and turn dd.MM.yyyy text into SQL literals, reporting problems through
' message boxes and integer return codes.
Imports TUNER.INIFILES
Imports System.Data.SqlClient
Module Common
#Region "Переменные уровня проекта"
    ''' <summary>
    ''' Application-level credentials. CheckSecurity and CheckConnectBase send both as the U_LOGIN
    ''' parameters, with Nothing replaced by an empty string.
    ''' </summary>
    Public gAppUserName As String = ""
    Public gAppUserPassword As String = ""

    ''' <summary>
    ''' Real SQL Server login, filled only from the SQL_UNAME and SQL_PW columns in CheckSecurity
    ''' and used by MakeConnectionString, so it stays empty until a successful check.
    ''' </summary>
    Public gSQLUserName As String = ""
    Public gSQLUserPassword As String = ""

    ''' <summary>
    ''' Role and display name of the logged-in user, copied from the ROLE and NAME columns in
    ''' CheckSecurity.
    ''' </summary>
    Public gUserRole As String = ""
    Public gUserName As String = ""

    ''' <summary>
    ''' Connection target read from the CONNECTION section by ReadCCFEAINI.
    ''' </summary>
    Public gSQLServerName As String = ""
    Public gDataBaseName As String = ""

    ''' <summary>
    ''' Temporary login used only to open the connection that calls U_LOGIN, before the real SQL
    ''' login is known.
    ''' </summary>
    Public gSQLUserTmp_ID As String = ""
    Public gSQLUserTmp_PW As String = ""

    Public gRESIDENT_ID As Integer
    Public gMultiBaseNumber As String = ""
    Public gAppSELNEZOPath As String = ""
    Public gCCFEAINIFileName As String = ""
    Public gCCFEASETFileName As String = ""
    ''' <summary>
    ''' Starts as a connection with no connection string. MakeConnectionString replaces the object
    ''' rather than editing it, so any reference taken earlier still points to the old connection.
    ''' </summary>
    Public gConString As SqlConnection = New System.Data.SqlClient.SqlConnection()

    Public gChkBankRegNumber As String
    Public gChkCount As Integer
    Public gChkDate As String

    ''' <summary>
    ''' Working directories read from the PATHWORKDIR section by ReadCCFEASET; each is trimmed, or
    ''' empty when its key is blank.
    ''' </summary>
    Public gPathProtokol As String = ""
    Public gPathStream As String = ""
    Public gPathToBanks As String = ""
    Public gPathTemp As String = ""
    Public gPathQuery As String = ""

    ''' <summary>
    ''' Captured once when the module is initialized; nothing here refreshes it.
    ''' </summary>
    Public gBaseDate As Date = Date.Now

    ''' <summary>
    ''' Culture separators cached by ReadRegionalOptions. They stay Nothing until then, and in that
    ''' state FiltrInputSum lets only digits through.
    ''' </summary>
    Public strDecimalSymbol As String
    Public strDigitGroupingSymbol As String

    Private CurrentMsgLine As String
#End Region

#Region "Процедуры и функции уровня проекта."

#Region "Процедуры конфигурирования приложения."
    ''' <summary>
    ''' Loops until the CONNECTION section yields every required value. It returns 0 when nothing is
    ''' missing, 32 when the user declines to fill the gaps, and 16 when reading the file raises an
    ''' error. Each pass rebuilds the list of missing keys, so after the dialog closes the file is
    ''' read and checked again from the start.
    ''' </summary>
    Public Function ReadCCFEAINI() As Integer
        Do
            'Открытие формы для заполнения информации о базе
            Dim fCon As New FrmConnection()
            Dim iResultQuestion As Integer
            Dim strErrInfo As String = ""
            Dim strWork As String
            'Прочитаем информацию из файла описания базы данных
            '--SQLServerName
            gSQLServerName = ""
            ' Reset on every pass so that values from a previous pass or an earlier call cannot
            ' hide a key that is now missing from the file.
            gSQLUserTmp_ID = ""
            gSQLUserTmp_PW = ""
            ' Any error raised inside GetPrivateIni jumps to TranErr. Trapping is switched off
            ' right after each read, so later errors are not routed there.
            On Error GoTo TranErr
            strWork = GetPrivateIni("CONNECTION", "SQLServerName", gCCFEAINIFileName)
            On Error GoTo 0
            If Len(Trim(strWork)) > 0 Then
                gSQLServerName = strWork
            Else
                strErrInfo += "- Имя SQL Server (параметр SQLServerName)" & vbCrLf
            End If
            ' A database name already set before this call is kept on the first pass and not taken
            ' from the file. After the dialog it is cleared, so the file's value is read again.
            If gDataBaseName.Trim.Length = 0 Then
                On Error GoTo TranErr
                strWork = GetPrivateIni("CONNECTION", "DataBaseName", gCCFEAINIFileName)
                On Error GoTo 0
                If Len(Trim(strWork)) > 0 Then
                    gDataBaseName = strWork
                Else
                    strErrInfo += "- Имя базы данных (параметр DataBaseName)" & vbCrLf
                End If
            End If
            On Error GoTo TranErr
            strWork = GetPrivateIni("CONNECTION", "UserTmp_ID", gCCFEAINIFileName)
            On Error GoTo 0
            If strWork.Trim.Length > 0 Then
                gSQLUserTmp_ID = strWork
            Else
                ' With neither server nor database known, as on a first start, the temporary login
                ' falls back to a built-in default instead of being reported missing. Once either
                ' of them is set, a blank UserTmp_ID counts as missing.
                If gSQLServerName.Trim.Length = 0 And gDataBaseName.Trim.Length = 0 Then
                    gSQLUserTmp_ID = "CCFEATMP_ID"
                Else
                    strErrInfo += "- Login Пользователя SQL Server для вызова хранимой процедуры LOGIN (параметр UserTmp_ID)" & vbCrLf
                End If
            End If
            On Error GoTo TranErr
            strWork = GetPrivateIni("CONNECTION", "UserTmp_PW", gCCFEAINIFileName)
            On Error GoTo 0
            If strWork.Trim.Length > 0 Then
                gSQLUserTmp_PW = strWork
            Else
                ' Same fallback rule as for UserTmp_ID, with its own built-in default password.
                If gSQLServerName.Trim.Length = 0 And gDataBaseName.Trim.Length = 0 Then
                    gSQLUserTmp_PW = "CCFEATMP_PW"
                Else
                    strErrInfo += "- Password Пользователя SQL Server для вызова хранимой процедуры LOGIN (параметр UserTmp_PW)" & vbCrLf
                End If
            End If
            ' An empty list means every key was found or defaulted.
            If strErrInfo.Trim.Length <= 0 Then
                Return 0
            End If
            ' The prompt lists each missing key on its own line; any answer other than Yes leaves
            ' the loop and returns 32.
            iResultQuestion = MsgBox("В файле " & gCCFEAINIFileName & vbCrLf & "в секции [CONNECTION] отсутствует следующая информация:" & vbCrLf & _
            strErrInfo & vbCrLf & "Возможно это вызвано первым запуском программных средств." & vbCrLf & "Заполнить отсутствующую информацию ?", MsgBoxStyle.DefaultButton1 + MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Запрос информации")
            If iResultQuestion <> MsgBoxResult.Yes Then
                Exit Do
            End If
            ' The dialog is prefilled with whatever was read or defaulted, so the user only has to
            ' supply the gaps.
            fCon.tbSQLServerName.Text = gSQLServerName
            fCon.tbDataBaseName.Text = gDataBaseName
            fCon.tbUserTmp_ID.Text = gSQLUserTmp_ID
            fCon.tbUserTmp_PW.Text = gSQLUserTmp_PW
            fCon.ShowDialog()
            fCon.Dispose()
            gDataBaseName = ""
        Loop
        Return 32
' Reached only through On Error GoTo during an INI read; the function ends here with 16.
TranErr:
        Beep()
        MsgBox("Ошибка чтения информации из файла " & vbCrLf & gCCFEAINIFileName, MsgBoxStyle.Exclamation, "Сообщение об ошибке")
        Return 16
    End Function

    ''' <summary>
    ''' Reads the five PATHWORKDIR keys from the settings file into the path globals and returns 0.
    ''' If a read raises an error it returns 16 with a message; paths read before the failure keep
    ''' their new values and the rest keep their old ones.
    ''' </summary>
    Public Function ReadCCFEASET() As Integer
        'Прочитаем необходимую информацию из файла настроек
        Dim strLine As String
        On Error GoTo TranErr
        strLine = GetPrivateIni("PATHWORKDIR", "PathProtokol", gCCFEASETFileName)
        On Error GoTo 0
        If Len(Trim(strLine)) > 0 Then
            gPathProtokol = Trim(strLine)
        Else
            gPathProtokol = ""
        End If
        On Error GoTo TranErr
        strLine = GetPrivateIni("PATHWORKDIR", "PathStream", gCCFEASETFileName)
        On Error GoTo 0
        If Len(Trim(strLine)) > 0 Then
            gPathStream = Trim(strLine)
        Else
            gPathStream = ""
        End If
        On Error GoTo TranErr
        strLine = GetPrivateIni("PATHWORKDIR", "PathToBanks", gCCFEASETFileName)
        On Error GoTo 0
        If Len(Trim(strLine)) > 0 Then
            gPathToBanks = Trim(strLine)
        Else
            gPathToBanks = ""
        End If
        On Error GoTo TranErr
        strLine = GetPrivateIni("PATHWORKDIR", "PathTemp", gCCFEASETFileName)
        On Error GoTo 0
        If Len(Trim(strLine)) > 0 Then
            gPathTemp = Trim(strLine)
        Else
            gPathTemp = ""
        End If
        On Error GoTo TranErr
        strLine = GetPrivateIni("PATHWORKDIR", "PathQuery", gCCFEASETFileName)
        On Error GoTo 0
        If Len(Trim(strLine)) > 0 Then
            gPathQuery = Trim(strLine.Trim)
        Else
            gPathQuery = ""
        End If
        Return 0
TranErr:
        Beep()
        MsgBox("Ошибка чтения информации из файла " & vbCrLf & gCCFEASETFileName, MsgBoxStyle.Exclamation, "Сообщение об ошибке")
        Return 16
    End Function
    ''' <summary>
    ''' Caches the current culture's decimal and digit-grouping symbols; it must run before
    ''' FiltrInputSum.
    ''' </summary>
    Public Function ReadRegionalOptions() As Integer
        strDecimalSymbol = DefDecimalSymbol()
        strDigitGroupingSymbol = DefDigitGroupingSymbol()
    End Function
    ''' <summary>
    ''' Formats 123456789.12 as N2 and takes the third character from the end, which is the decimal
    ''' symbol. In a culture that gives 123,456,789.12, the length is 14 and position 12 holds the
    ''' dot.
    ''' </summary>
    Public Function DefDecimalSymbol() As String
        Dim strWork As String
        strWork = (123456789.12).ToString("N2")
        strWork = Trim(strWork)
        DefDecimalSymbol = Mid(strWork, Len(strWork) - 2, 1)
    End Function
    ''' <summary>
    ''' Takes the fourth character of the same N2 text, the one that follows the first three-digit
    ''' group, so 123,456,789.12 yields the comma. If the culture inserts no grouping, position 4 is
    ''' a digit and the result is empty.
    ''' </summary>
    Public Function DefDigitGroupingSymbol() As String
        Dim strWork As String
        strWork = (123456789.12).ToString("N2")
        strWork = Trim(strWork)
        DefDigitGroupingSymbol = Mid(strWork, 4, 1)
        If InStr(1, "0123456789", DefDigitGroupingSymbol) <> 0 Then DefDigitGroupingSymbol = ""
    End Function
#End Region
    'Рабочая область
#Region "Различные процедуры общего назначения."
    Public Sub MsgInf(ByVal Msg As String, ByVal Header As String)
        MsgBox(Msg, MsgBoxStyle.Information, Header)
    End Sub
    ''' <summary>
    ''' Selects the whole text and repaints the box straight away.
    ''' </summary>
    Public Sub SelText(ByVal Text As TextBox)
        If TypeOf Text Is TextBox Then
            Text.SelectAll()
            Text.Refresh()
        End If
    End Sub
    Public Sub MsgError(ByVal Msg As String, ByVal Header As String)
        Beep()
        MsgBox(Msg, MsgBoxStyle.Exclamation, Header)
    End Sub

    ''' <summary>
    ''' Returns a quoted 'YYYY-MM-DD' literal with the month and day zero-padded, so month 3 and day
    ''' 7 give -03-07. Nothing, an empty string or text that IsDate rejects all fall back to the
    ''' current date without an error.
    ''' </summary>
    Public Function TimeStamp(ByVal Datetime As String) As String
        Const SQUOTE = "'"
        Dim rq As Date 'Рабочая дата
        Dim Y As String 'Рабочий год
        Dim M As String 'Рабочий месяц
        Dim D As String 'Рабочий день
        If Datetime = Nothing Then
            rq = System.DateTime.Now
        Else
            If IsDate(Datetime) Then
                rq = CDate(Datetime)
            Else
                rq = System.DateTime.Now
            End If
        End If
        Y = rq.Year.ToString
        M = IIf(rq.Month < 10, "0", "") & rq.Month.ToString
        D = IIf(rq.Day < 10, "0", "") & rq.Day.ToString
        Return (SQUOTE & Y & "-" & M & "-" & D & SQUOTE)
    End Function
    'Расчет символьной маски для ввода даты
    Public Function GetDateMask() As String
        Dim strDateMask As String
        Dim intIndex As Integer
        'Получим дату в коротком формате
        Dim shortDate As String = Format(DateTime.Now, "Short Date")
        ' Walks the current short-date text: each digit becomes #, and every other character is
        ' added after a backslash so it is taken as a literal. A short date made of two digits, a
        ' dot, two digits, a dot and four digits yields ##\.##\.####.
        strDateMask = ""
        For intIndex = 1 To Len(shortDate)
            If Asc(Mid(shortDate, intIndex, 1)) >= Asc("0") And Asc(Mid(shortDate, intIndex, 1)) <= Asc("9") Then
                strDateMask = strDateMask & "#"
            Else
                strDateMask = strDateMask & "\" & Mid(shortDate, intIndex, 1)
            End If
        Next intIndex
        Return strDateMask
    End Function
    'Форматный контроль ввода сумм
    'Контроль ввода сумм. В поле доступен ввод
    '--должен быть 1 разделитель целой и дробной части или он отсутствует
    '--первый символ разделитель целой и дробной части или отсутствует если целая часть =0
    '--допустимы разделители больших чисел
    '--запрещен ввод разделителей больших чисел непосредственно перед разделителем целой и дробной частей
    '--дробная часть не более двух знаков
    Public Function FiltrInputSum(ByRef oTextBox As TextBox)
        Dim intIndex As Integer
        Dim strChar As String
        Dim strResultValue As String
        Dim intCountRazd As Integer
        Dim intPosRazd As Integer
        Dim intSelectionStart As Integer
        ' The caret position is saved before the text is rewritten and moved one place left for
        ' every dropped character, so it stays beside the same typed character.
        intSelectionStart = oTextBox.SelectionStart
        oTextBox.Text = Trim(oTextBox.Text)
        intCountRazd = 0
        ' Keeps digits and the cached separators. The first decimal symbol is kept and its
        ' position remembered; any later decimal symbol is dropped, and so is any grouping symbol
        ' or space after the first one. With a dot as the decimal symbol, 1,2.3.4 becomes 1,2.34
        ' and the caret moves one place left.
        For intIndex = 1 To Len(oTextBox.Text)
            strChar = Mid(oTextBox.Text, intIndex, 1)
            'Определим порядок расположения разделителя целой и дробной части
            If strChar = strDecimalSymbol Then
                ' Set at the index of the first decimal symbol, so at that index intPosRazd equals
                ' intIndex and the drop branch below does not remove it.
                If intCountRazd = 0 Then intPosRazd = intIndex
                intCountRazd += 1
            End If
            If InStr(1, "0123456789" & strDecimalSymbol & strDigitGroupingSymbol, strChar) <> 0 Then
                If strChar = strDecimalSymbol And intCountRazd > 1 Then 'Отсекаем второй разделитель целой и дробной части
                    intSelectionStart = intSelectionStart - 1
                ElseIf intPosRazd > 0 And intPosRazd < intIndex _
                    And (strChar = " " Or strChar = strDigitGroupingSymbol Or strChar = strDecimalSymbol) _
                    Then 'Отсекаем разделитель больших чисел непосредственно перед разделителем целой и дробной части
                    intSelectionStart = intSelectionStart - 1
                Else
                    strResultValue += strChar
                End If
            Else
                intSelectionStart = intSelectionStart - 1
            End If
        Next
        oTextBox.Text = strResultValue
        ' If the caret would fall to zero or below, it is put at the end of the filtered text
        ' instead.
        If intSelectionStart > 0 Then
            oTextBox.SelectionStart = intSelectionStart
        Else
            oTextBox.SelectionStart = Len(Trim(oTextBox.Text))
        End If
    End Function
    'Проверка соединения с базой данных и проверка прав Пользователя в базе данных
    Public Function CheckSecurity() As Integer
        Dim strSqlCommand As String
        Dim cnConnect As SqlClient.SqlConnection
        ' Connects with the temporary login and runs U_LOGIN with the application user name and
        ' password as parameters. It returns 0 on success, 8 when U_LOGIN returns no rows, 12 when
        ' the row has no SQL login mapped and 16 on any exception. Only the first returned row is
        ' used.
        Try
            'Соединение с базой и выбор информации
            cnConnect = New SqlConnection("database=" & gDataBaseName & "; server=" & gSQLServerName _
                                & "; Application Name =SELNEZO" & "; uid=" & gSQLUserTmp_ID _
                                & "; pwd=" & gSQLUserTmp_PW & "; ")
            'Проверим наличие зарегистрированного в системе Пользователя SELNEZO
            strSqlCommand = "EXECUTE U_LOGIN @UserName, @UserPassword"
            Dim dsUsers As New DataSet()
            Dim adapUsers As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(strSqlCommand, cnConnect)
            adapUsers.SelectCommand.Parameters.AddWithValue("@UserName", If(gAppUserName, ""))
            adapUsers.SelectCommand.Parameters.AddWithValue("@UserPassword", If(gAppUserPassword, ""))
            ' Fill opens the closed connection itself and closes it again afterwards.
            adapUsers.Fill(dsUsers, "USERSINFO")
            If dsUsers.Tables(0).Rows.Count = 0 Then
                MsgBox("Неверная учётная информация." & vbCrLf & _
                    "Проверьте правильность ввода следующей информации:" & vbCrLf & _
                    "- Имя Пользователя " & vbCrLf & _
                    "- Пароль Пользователя ", MsgBoxStyle.Information, "Сообщение")
                Return 8
            End If
            'Проверка наличия у пользователей SELNEZO зерегистрированного SQL пользователя, должен быть только один
            Dim drUser As DataRow
            drUser = dsUsers.Tables(0).Rows(0)
            ' A row where either of them is null is reported here.
            If IsDBNull(drUser.Item("SQL_UNAME")) Or IsDBNull(drUser.Item("SQL_PW")) Then
                MsgBox("Для Пользователя программных средств ВК УВЭД (" _
                        & gAppUserName & ")" & vbCrLf _
                        & "не было установлено соответствие с Пользователем SQL Server." & vbCrLf _
                        & "Обратитесь к Администратору программных средств или " & vbCrLf _
                        & "установите соответствие самостоятельно с помощью приложения " & vbCrLf _
                        & Chr(34) _
                        & "Администратор Пользователей программных средств" _
                        & Chr(34) & " (ADMIN.EXE)", MsgBoxStyle.Information, "Сообщение")
                Return 12
            End If
            'Читаем информацию о пользователе базы данных на сервере SQL
            gSQLUserName = drUser.Item("SQL_UNAME")
            gSQLUserPassword = drUser.Item("SQL_PW")
            gUserRole = drUser.Item("ROLE")
            gUserName = drUser.Item("NAME")
            Return 0
        Catch ex As Exception
            MsgError("Ошибка чтения информации из таблицы U_USERS." & vbCrLf & ex.Message.ToString, "Сообщение об ошибке")
            Return 16
        Finally
            If Not cnConnect Is Nothing Then cnConnect.Close()
        End Try
    End Function
    ''' <summary>
    ''' Builds a new, unopened connection for the real SQL login obtained by CheckSecurity and
    ''' replaces gConString with it.
    ''' </summary>
    Public Sub MakeConnectionString()
        gConString = New SqlClient.SqlConnection("database=" & gDataBaseName & "; server=" & gSQLServerName _
                            & "; Application Name =SELNEZO" & "; uid=" & gSQLUserName _
                            & "; pwd=" & gSQLUserPassword & "; ")
    End Sub

    ''' <summary>
    ''' Keeps digits and the separators . / - and removes every other character, moving the caret
    ''' one place left for each removal. If the caret would drop to zero or below, it goes to
    ''' position 1.
    ''' </summary>
    Public Sub FiltrInputDate(ByRef oTextBox As TextBox)
        Dim intIndex As Integer
        Dim decIndexChar As Integer
        Dim strChar As String
        Dim strResultValue As String = ""
        decIndexChar = oTextBox.SelectionStart
        oTextBox.Text = Trim(oTextBox.Text)
        For intIndex = 1 To Len(oTextBox.Text)
            strChar = Mid(oTextBox.Text, intIndex, 1)
            If InStr(1, "0123456789./-", strChar) <> 0 Then
                strResultValue += strChar
            Else
                decIndexChar = decIndexChar - 1
            End If
        Next
        oTextBox.Text = strResultValue
        If decIndexChar > 0 Then
            oTextBox.SelectionStart = decIndexChar
        Else
            oTextBox.SelectionStart = 1
        End If
    End Sub
    ''' <summary>
    ''' Rewrites the text as dd.MM.yyyy from its digits alone, ignoring whatever separators were
    ''' typed. Six digits are read as DDMMYY and eight as DDMMYYYY; any other count shows a message,
    ''' focuses the box and leaves the text as typed, while no digits at all returns silently.
    ''' Unpadded input such as 1.2.99 has five digits and is rejected.
    ''' </summary>
    Public Sub FormatInputDate(ByRef oTextBox As TextBox)
        Dim intIndex As Integer
        Dim intSignCount As Integer
        Dim strChar As String
        Dim strYear As String
        Dim strYY As String
        Dim strTmp As String
        Dim strDateString As String
        oTextBox.Text = Trim(oTextBox.Text)
        For intIndex = 1 To Len(oTextBox.Text)
            strChar = Mid(oTextBox.Text, intIndex, 1)
            If InStr(1, "0123456789", strChar) <> 0 Then
                strDateString += strChar
            End If
        Next
        intSignCount = Len(Trim(strDateString))
        Select Case intSignCount
            Case 0
                Exit Sub
            Case 6
                strYY = Mid(strDateString, 5, 2)
                ' Two-digit years of 90 and above become 19xx and lower ones 20xx, so 89 gives
                ' 2089 and 90 gives 1990.
                If CInt(strYY) >= 90 Then
                    strYear = "19"
                Else
                    strYear = "20"
                End If
                strTmp = _
                     Mid(strDateString, 1, 2) & "." _
                            & Mid(strDateString, 3, 2) & "." & strYear & Mid(strDateString, 5, 2)
            Case 8
                strTmp = _
                    Mid(strDateString, 1, 2) & "." _
                             & Mid(strDateString, 3, 2) & "." & Mid(strDateString, 5, 4)
            Case Else
                MsgBox("Неверный формат даты.", MsgBoxStyle.Information, "Форматный контроль даты")
                oTextBox.Focus()
                Exit Sub
        End Select
        ' IsDate follows the current culture, so the explicit day and month range checks below
        ' still enforce the dd.MM order. The text is replaced only when all three checks pass.
        If Not IsDate(strTmp) Then
            MsgBox("Неверное значение даты.", MsgBoxStyle.Information, "Форматный контроль даты")
            oTextBox.Focus()
            Exit Sub
        End If
        If CInt(Mid(strTmp, 1, 2)) > 31 Then
            MsgBox("Неверное значение порядкового номера дня в дате.", MsgBoxStyle.Information, "Форматный контроль даты")
            oTextBox.Focus()
            Exit Sub
        End If
        If CInt(Mid(strTmp, 4, 2)) > 12 Then
            MsgBox("Неверное значение порядкового номера месяца в дате.", MsgBoxStyle.Information, "Форматный контроль даты")
            oTextBox.Focus()
            Exit Sub
        End If
        oTextBox.Text = strTmp
    End Sub
    ''' <summary>
    ''' Expects dd.MM.yyyy and slices it by fixed positions into ' yyyyMMdd ', with a space on each
    ''' side for splicing into SQL text; blank input gives NULL. Text of the form 05.03.YYYY becomes
    ''' ' YYYY0305 '.
    ''' </summary>
    Public Function FormatDateForSQL(strDate As String) As String
        If Len(Trim(strDate)) = 0 Then
            FormatDateForSQL = " NULL "
        Else
            FormatDateForSQL = " '" & Mid(strDate, 7, 4) & Mid(strDate, 4, 2) & Mid(strDate, 1, 2) & "' "
        End If
    End Function
    ''' <summary>
    ''' Same slicing as FormatDateForSQL, but with hyphens, giving ' yyyy-MM-dd '.
    ''' </summary>
    Public Function FormatDateForSQL_Old(strDate As String) As String
        If Len(Trim(strDate)) = 0 Then
            FormatDateForSQL_Old = " NULL "
        Else
            FormatDateForSQL_Old = " '" & Mid(strDate, 7, 4) & "-" & Mid(strDate, 4, 2) & "-" & Mid(strDate, 1, 2) & "' "
        End If
    End Function
    ''' <summary>
    ''' Leaves only digits; caret handling is the same as in FiltrInputDate.
    ''' </summary>
    Public Sub FiltrInputNumber(ByRef oTextBox As TextBox)
        Dim intIndex As Integer
        Dim decIndexChar As Integer
        Dim strChar As String
        Dim strResultValue As String = ""
        Dim intCountRazd As Integer
        decIndexChar = oTextBox.SelectionStart
        oTextBox.Text = oTextBox.Text.Trim
        intCountRazd = 0
        For intIndex = 1 To Len(oTextBox.Text)
            strChar = Mid(oTextBox.Text, intIndex, 1)
            If InStr(1, "0123456789", strChar) <> 0 Then
                strResultValue += strChar
            Else
                decIndexChar -= 1
            End If
        Next
        oTextBox.Text = strResultValue
        If decIndexChar > 0 Then
            oTextBox.SelectionStart = decIndexChar
        Else
            oTextBox.SelectionStart = 1
        End If
    End Sub
    ''' <summary>
    ''' Trims the caller's variable in place, since it is passed ByRef. It returns a copy in which
    ''' each single quote is replaced by a double-quote character, so O'Neil becomes O"Neil.
    ''' </summary>
    Public Function CheckQuotes(ByRef strStr As String) As String
        CheckQuotes = ""
        Dim intIndex As Integer
        Dim strChar As String
        Dim strResultValue As String
        strStr = strStr.Trim
        strResultValue = ""
        For intIndex = 1 To strStr.Length
            strChar = Mid(strStr, intIndex, 1)
            If strChar = "'" Then
                strChar = Chr(34)
            End If
            strResultValue += strChar
        Next
        CheckQuotes = strResultValue
    End Function
    ''' <summary>
    ''' Searches the first pFTSColumnsCount column styles, ignoring case and surrounding spaces, and
    ''' returns the first matching index. When nothing matches it shows an error and returns -1. The
    ''' count comes from the caller and is not checked against the real number of styles.
    ''' </summary>
    Public Function GetColNumberByName(ByRef pFTS As DataGridTableStyle, ByRef pFTSColumnsCount As Integer, ByVal pMappingName As String) As Integer
        Dim intColNumber As Integer = 0
        GetColNumberByName = -1
        For intColNumber = 0 To pFTSColumnsCount - 1
            If pFTS.GridColumnStyles(intColNumber).MappingName.ToString.Trim.ToUpper = pMappingName.Trim.ToUpper Then
                GetColNumberByName = intColNumber
                Exit Function
            End If
        Next
        MsgError("Ошибка при поиске поля  " & pMappingName.ToString.Trim & " в таблице стилей " & pFTS.MappingName.ToString.Trim & " (GetColNumberByName).", "Ошибка")
    End Function
#End Region
    'Проверка соединения с базой
    Public Function CheckConnectBase(strSQLServerName, strDataBaseName, strSQLUserTmp_ID, strSQLUserTmp_PW) As Boolean
        Dim strSqlCommand As String
        Dim cnConnect As SqlClient.SqlConnection
        ' Runs the same U_LOGIN call as CheckSecurity with the given connection values, but
        ' ignores the returned rows. True means the server accepted the connection and the call,
        ' not that the application user exists; any exception shows a message and gives False.
        Try
            'Соединение с базой и выбор информации
            cnConnect = New SqlConnection("database=" & strDataBaseName & "; server=" & strSQLServerName _
                                & "; Application Name =SELNEZO" & "; uid=" & strSQLUserTmp_ID _
                                & "; pwd=" & strSQLUserTmp_PW & "; ")
            'Проверим наличие зарегистрированного в системе Пользователя SELNEZO
            strSqlCommand = "EXECUTE U_LOGIN @UserName, @UserPassword"
            Dim dsUsers As New DataSet()
            Dim adapUsers As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(strSqlCommand, cnConnect)
            adapUsers.SelectCommand.Parameters.AddWithValue("@UserName", If(gAppUserName, ""))
            adapUsers.SelectCommand.Parameters.AddWithValue("@UserPassword", If(gAppUserPassword, ""))
            adapUsers.Fill(dsUsers, "USERSINFO")
            Return True
        Catch ex As Exception
            MsgError("Ошибка при проверке соединения с базой данных." & vbCrLf & vbCrLf & _
            "Информация для соединения с базой данных не сохранена." & vbCrLf & vbCrLf & ex.Message.ToString, "Сообщение об ошибке")
            Return False
        Finally
            If Not cnConnect Is Nothing Then cnConnect.Close()
        End Try
    End Function
    'Параметр-дата в формате dd.MM.yyyy
    Public Function CheckDate(strMyDate As String) As Boolean
        Dim dt As DateTime
        Try
            ' Parses exactly dd.MM.yyyy with the current culture, so a single-digit day or month,
            ' or any other separator, returns False.
            dt = DateTime.ParseExact(strMyDate, "dd.MM.yyyy", Nothing)
            CheckDate = True
        Catch ex As Exception
            dt = Nothing
            CheckDate = False
        End Try
    End Function
#End Region
End Module
