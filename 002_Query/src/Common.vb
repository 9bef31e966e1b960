' Holds the program's shared connection, user and settings state, and the helpers that fill and
' use it. ReadCCFEAINI loads the server, database and temporary login from the connection ini
' file, offering a dialog and a re-read when entries are missing. CheckSecurity uses that
' temporary login to run the U_LOGIN procedure and fills the SQL login and role globals, from
' which MakeConnectionString builds gConString, so these three must run in that order.
' ReadCCFEASET loads the work path, window geometry and report limits from the settings file. The
' remaining routines filter and reformat sums, numbers and dates typed into text and combo boxes,
' and turn dd.MM.yyyy strings into SQL literals or comparable keys.
Imports System.Data.SqlClient

Module Common
    ''' <summary>
    ''' Starts as an unconfigured connection and is replaced as a whole by MakeConnectionString once
    ''' CheckSecurity has supplied the SQL login.
    ''' </summary>
    Public gConString As SqlConnection = New SqlConnection()
    Public gAppUserName As String = "" 'Имя Пользователя программных средств
    Public gAppUserPassword As String = "" 'Пароль Пользователя программных средств
    ''' <summary>
    ''' gSQLUserName and gSQLUserPassword come from the SQL_UNAME and SQL_PW columns returned to
    ''' CheckSecurity and feed MakeConnectionString.
    ''' </summary>
    Public gSQLUserName As String = ""
    Public gSQLUserPassword As String = ""
    Public gUserRole As String = "" 'Роль Пользователя программных средств
    Public gUserName As String = "" 'LastName FirstName Middlename Пользователя программных средств
    Public gSQLServerName As String = "" 'Имя SQL Сервера с которым работают программные средства
    Public gDataBaseName As String = "" 'Имя Базы Данных на SQL Server для программных средст
    Public gSQLUserTmp_ID As String = "" 'Имя Пользователя SQL Server - для проверки входа в программу и определения соответствия с соответствующим Пользователем программных средств
    Public gSQLUserTmp_PW As String = "" 'Пароль Пользователя SQL Server - для проверки входа в программу и определения соответствия с соответствующим Пользователем программных средств

    Public gQueryPath As String = "" 'Путь к рабочей директории в Программных средствах AIST-M
    Public gAppSELNEZOPath As String = ""
    Public gCCFEAINIFileName As String = "" 'Полное имя ini-файла настройки программных средств
    Public gCCFEASETFileName As String = "" 'Полное имя set-файла настройки программных средств
    Public gQueryFileName As String = "" 'Имя открытого файла запроса
    ''' <summary>
    ''' ReadCCFEASET sets this from the MaxCount key, keeping only values from 1 to 10000; any other
    ''' or missing value gives 0.
    ''' </summary>
    Public gMaxCount As Integer = 0
    ''' <summary>
    ''' ReadCCFEASET keeps any non-negative PreviewEnabled value and falls back to 1 otherwise.
    ''' </summary>
    Public gPreviewEnabled As Integer = 1
    Private CurrentMsgLine As String
    ''' <summary>
    ''' Filled by ReadRegionalOptions. The sum filters substitute it for every typed "." or ",", so
    ''' it must be set before they run.
    ''' </summary>
    Public strDecimalSymbol As String 'Разделитель дробной и целой частей числа
    Public strDigitGroupingSymbol As String 'Разделитель разрядов числа (групп разрядов)

    Public gCommandTimeout As Integer
    'Записывание в глобальные переменные информации подключения к SQL Server 
    'из соответствующих зпарсей в SELNEZO.ini
    Function ReadCCFEAINI() As Integer
' Returns 0 when every entry is present, 32 when the user declines to fill the gaps, and 16 when
' the file cannot be read. The re-read jumps back here, and the three globals are cleared on each
' pass so values from the previous pass do not linger.
ReRead:
        Dim FCF As FrmConnection 'Форма подключения
        Dim strTmp As String
        Dim Answer As Integer
        Dim s As String = ""
        gSQLServerName = ""
        gSQLUserTmp_ID = ""
        gSQLUserTmp_PW = ""
        ' Error trapping covers only the GetPrivateIni call. A read failure jumps to ErrServer1,
        ' while the rest of the routine runs with trapping turned off.
        On Error GoTo ErrServer1
        strTmp = GetPrivateIni("CONNECTION", "SQLServerName", gCCFEAINIFileName)
        On Error GoTo 0
        ' A blank or whitespace-only value counts as missing. Its description is added to s, and a
        ' non-empty s is what triggers the prompt further down.
        If Len(Trim(strTmp)) > 0 Then
            gSQLServerName = strTmp
        Else
            s = s + "- Имя SQL Server (параметр SQLServerName)" + vbNewLine
        End If
        ' The database name is read from the file only while it is still empty, so a value set
        ' before this call takes precedence over the ini file on the first pass. After the dialog
        ' it is cleared, so the file's value is read again.
        If gDataBaseName.Trim.Length = 0 Then
            On Error GoTo ErrServer1
            strTmp = GetPrivateIni("CONNECTION", "DataBaseName", gCCFEAINIFileName)
            On Error GoTo 0
            If Len(Trim(strTmp)) > 0 Then
                gDataBaseName = strTmp
            Else
                s = s + "- Имя базы данных (параметр DataBaseName)" + vbNewLine
            End If
        End If
        On Error GoTo ErrServer1
        strTmp = GetPrivateIni("CONNECTION", "UserTmp_ID", gCCFEAINIFileName)
        On Error GoTo 0
        If Len(Trim(strTmp)) > 0 Then
            gSQLUserTmp_ID = strTmp
        Else
            ' The built-in default login is used only when both server and database are blank, as
            ' in an empty file. If a file has a server name but no login, the login is reported as
            ' missing instead.
            If Len(Trim(gSQLServerName)) = 0 And Len(Trim(gDataBaseName)) = 0 Then
                gSQLUserTmp_ID = "CCFEATMP_ID"
            Else
                s = s + "- Login Пользователя SQL Server для вызова хранимой процедуры U_LOGIN (параметр UserTmp_ID)" + vbNewLine
            End If
        End If
        On Error GoTo ErrServer1
        strTmp = GetPrivateIni("CONNECTION", "UserTmp_PW", gCCFEAINIFileName)
        On Error GoTo 0
        If Len(Trim(strTmp)) > 0 Then
            gSQLUserTmp_PW = strTmp
        Else
            If Len(Trim(gSQLServerName)) = 0 And Len(Trim(gDataBaseName)) = 0 Then
                gSQLUserTmp_PW = "CCFEATMP_PW"
            Else
                s = s + "- Password Пользователя SQL Server для вызова хранимой процедуры U_LOGIN (параметр UserTmp_PW)" + vbNewLine
            End If
        End If
        If Len(Trim(s)) > 0 Then 'не прочитал информацию о подключении в соответствующем файле
            '     имя SQL Servera and/or
            '     имя Базы Данных на SQL Сервере and/or
            '     login SQL Пользователя для входа в приложение
            '     password SQL Пользователя для входа в приложение
            Answer = MsgBox("В файле " & gCCFEAINIFileName & vbNewLine & "в секции [CONNECTION] отсутствует следующая информация:" & vbNewLine & s & vbNewLine & "Возможно это вызвано первым запуском программных средств." & vbNewLine & "Заполнить отсутствующую информацию ?", vbYesNo + vbQuestion, "Запрос информации")
            If Answer = vbYes Then
                'Ввод отсутствующей информации
                'Заполняем поля Form вызывающей программы!!!
                FCF = New FrmConnection
                ' The dialog is prefilled with whatever was read on this pass, including any
                ' built-in default login chosen above.
                FCF.tbSQLServerName.Text = gSQLServerName
                FCF.tbDataBaseName.Text = gDataBaseName
                FCF.tbUserTmp_ID.Text = gSQLUserTmp_ID
                FCF.tbUserTmp_PW.Text = gSQLUserTmp_PW
                FCF.ShowDialog()
                FCF.Dispose()
                gDataBaseName = ""
                ' After the dialog closes, everything is read from the file again. The prompt
                ' therefore repeats until the file is complete or the user answers No.
                GoTo ReRead
            Else
                Return 32
            End If
        Else
            Return 0
        End If

' Reached only through On Error while reading the file.
ErrServer1:
        Beep()
        MsgBox("Ошибка чтения информации из файла " & vbNewLine & gCCFEAINIFileName, MsgBoxStyle.Exclamation, "Сообщение об ошибке")
        Return 16
    End Function

    'Записывание в глобальные переменные информации расширенных настроек программы
    'из соответствующих секций в SELNEZO.set
    Function ReadCCFEASET() As Integer
        Dim st As String

        'Чтение пути к рабочей директории
        On Error GoTo Err_0
        ' Only this read is trapped to Err_0, which returns 16. The later keys are read under
        ' Resume Next, so their read errors do not stop the routine, and it returns 0 otherwise.
        st = GetPrivateIni("PATHWORKDIR", "PathQuery", gCCFEASETFileName)
        On Error GoTo 0
        ' An empty path stays "", so the open and save dialogs start in the current directory.
        If st.Trim.Length > 0 Then
            gQueryPath = st.Trim
        Else
            gQueryPath = "" 'При вызове открытия или сохранения файла будет открыта текущая Директория
        End If

        'Значение начальной ширины рабочего поля
        On Error Resume Next
        st = GetPrivateIni("REPORTS", "StartWight", gCCFEASETFileName)
        On Error GoTo 0
        ' The width must be numeric and above 600 to be kept, and it is stored as trimmed text.
        ' For example, "800" is kept, while "500", "abc" or a blank value all give "728".
        If Len(Trim(st)) > 0 And IsNumeric(Trim(st)) = True Then
            If CInt(Trim(st)) > 600 Then
                sStartWight = Trim(st)
            Else
                sStartWight = "728"
            End If
        Else
            sStartWight = "728"
        End If

        'Значение начальной Высоты рабочего поля
        On Error Resume Next
        st = GetPrivateIni("REPORTS", "StartHeight", gCCFEASETFileName)
        On Error GoTo 0
        ' The height follows the same rule with a threshold of 200 and a default of "500".
        If Len(Trim(st)) > 0 And IsNumeric(Trim(st)) = True Then
            If CInt(Trim(st)) > 200 Then
                sStartHeight = Trim(st)
            Else
                sStartHeight = "500"
            End If
        Else
            sStartHeight = "500"
        End If

        'Значение начального отступа рабочего поля сверху
        On Error Resume Next
        st = GetPrivateIni("REPORTS", "StartTop", gCCFEASETFileName)
        On Error GoTo 0
        ' Offsets above -14 are accepted, so small negative positions pass. A value such as "-20"
        ' falls back to "140" for the top, and to "94" for the left below.
        If Len(Trim(st)) > 0 And IsNumeric(Trim(st)) = True Then
            If CInt(Trim(st)) > -14 Then
                s_Top = Trim(st)
            Else
                s_Top = "140"
            End If
        Else
            s_Top = "140"
        End If

        'Значение начального отступа рабочего поля слева
        On Error Resume Next
        st = GetPrivateIni("REPORTS", "StartLeft", gCCFEASETFileName)
        On Error GoTo 0
        If Len(Trim(st)) > 0 And IsNumeric(Trim(st)) = True Then
            If CInt(Trim(st)) > -14 Then
                s_Left = Trim(st)
            Else
                s_Left = "94"
            End If
        Else
            s_Left = "94"
        End If

        'Значение способа раскладки окон при вызове Отчётов
        On Error Resume Next
        st = GetPrivateIni("REPORTS", "WinStatus", gCCFEASETFileName)
        On Error GoTo 0
        ' Any numeric WinStatus is stored. Values 0 and 2 overwrite the geometry read above with
        ' the defaults, which is why this key is read after them. A missing or non-numeric value
        ' gives "1" and leaves the geometry untouched.
        If Len(Trim(st)) > 0 And IsNumeric(Trim(st)) = True Then
            s_WinStatus = st.Trim
            If CInt(Trim(st)) = 0 Or CInt(Trim(st)) = 2 Then
                sStartWight = "728"
                sStartHeight = "500"
                s_Top = "140"
                s_Left = "94"
            End If
        Else
            s_WinStatus = "1"
        End If

        'Значение наличия последующей Предварительной Печати
        On Error Resume Next
        st = GetPrivateIni("REPORTS", "PreviewEnabled", gCCFEASETFileName)
        On Error GoTo 0
        ' Zero and any positive integer are kept as read. A negative, non-numeric or blank value
        ' gives 1.
        If st.Trim.Length > 0 And IsNumeric(st.Trim) = True Then
            If CInt(st.Trim) >= 0 Then
                gPreviewEnabled = CInt(st.Trim)
            Else
                gPreviewEnabled = 1
            End If
        Else
            gPreviewEnabled = 1
        End If

        'Значение ограничения на максимальное количество строк в Отчёте
        On Error Resume Next
        st = GetPrivateIni("REPORTS", "MaxCount", gCCFEASETFileName)
        On Error GoTo 0
        ' For example, "500" is kept, but "20000", "0" or "-5" all give 0.
        If st.Trim.Length > 0 And IsNumeric(st.Trim) = True Then
            If CInt(st.Trim) > 0 And CInt(st.Trim) <= 10000 Then
                gMaxCount = CInt(st.Trim)
            Else
                gMaxCount = 0
            End If
        Else
            gMaxCount = 0
        End If

        ReadCCFEASET = 0
        Exit Function

Err_0:
        Beep()
        MsgBox("Ошибка чтения информации из файла " & vbNewLine & gCCFEASETFileName, MsgBoxStyle.Exclamation, "Сообщение об ошибке")
        ReadCCFEASET = 16
    End Function

    'Проверка и отображение информации о разделителе целой и дробной частей числа и 
    'о разделителе групп разрядов числа
    Sub ReadRegionalOptions()
        ' Both separators are derived by formatting a sample number under the current culture.
        ' CheckNumbersOptions calls this routine and then compares the two results.
        strDecimalSymbol = Common.DefDecimalSymbol
        strDigitGroupingSymbol = Common.DefDigitGroupingSymbol
    End Sub

    'Форматный контроль входного значения суммы в TextBox
    'И присвоение отформатированного значения TextBox
    Sub FormatInputSum(ByRef oTextBox As TextBox)
        Dim sTmp As String
        ' The text is parsed with CDec under the current culture and reformatted with N2, which
        ' rounds to two decimals and adds group separators. Under en-US, "1234.567" becomes
        ' "1,234.57". Blank text is left alone. Text that cannot be parsed is also left unchanged,
        ' and focus returns to the box so the user can correct it.
        sTmp = Trim(oTextBox.Text)
        If Len(Trim(sTmp)) = 0 Then Exit Sub
        Try
            sTmp = CDec(sTmp).ToString("N2")
        Catch ex As Exception
            MsgBox("Неверное значение суммы.", MsgBoxStyle.Information, "Форматный контроль сумм")
            oTextBox.Focus()
            Exit Sub
        End Try
        oTextBox.Text = sTmp
    End Sub

    'Форматный контроль входного значения курса в TextBox
    'И присвоение отформатированного значения TextBox
    Sub FormatInputKURS(ByRef oTextBox As TextBox)
        Dim sTmp As String
        sTmp = Trim(oTextBox.Text)
        If Len(Trim(sTmp)) = 0 Then Exit Sub
        Try
            ' This routine follows the same flow as FormatInputSum but keeps four decimals, so
            ' "1.5" becomes "1.5000" under en-US.
            sTmp = CDec(sTmp).ToString("N4")
        Catch ex As Exception
            MsgBox("Неверное значение суммы.", MsgBoxStyle.Information, "Форматный контроль сумм")
            oTextBox.Focus()
            Exit Sub
        End Try
        oTextBox.Text = sTmp
    End Sub

    'Форматный контроль входного значения К в TextBox
    'И присвоение отформатированного значения TextBox
    Sub FormatInputKOEF(ByRef oTextBox As TextBox)
        Dim sTmp As String
        sTmp = Trim(oTextBox.Text)
        If Len(Trim(sTmp)) = 0 Then Exit Sub
        Try
            ' This routine follows the same flow with eight decimals.
            sTmp = CDec(sTmp).ToString("N8")
        Catch ex As Exception
            MsgBox("Неверное значение суммы.", MsgBoxStyle.Information, "Форматный контроль сумм")
            oTextBox.Focus()
            Exit Sub
        End Try
        oTextBox.Text = sTmp
    End Sub

    Function DefDecimalSymbol() As String
        ' With N2 the number always ends in a separator and two digits. Under en-US the string is
        ' "123,456,789.12", which has length 14, so Mid at position 12 yields ".".
        Dim dTmp As Double = 123456789.12
        Dim strTmp As String = dTmp.ToString("N2")
        strTmp = Trim(strTmp)
        DefDecimalSymbol = Mid(strTmp, Len(strTmp) - 2, 1)
    End Function

    Function DefDigitGroupingSymbol() As String
        Dim dTmp As Double = 123456789.12
        Dim strTmp As String = dTmp.ToString("N2")
        strTmp = Trim(strTmp)
        ' In grouped output the first group "123" is followed by the group separator at position
        ' 4. A culture that does not group produces a digit there, for example "4", and that is
        ' turned into "".
        DefDigitGroupingSymbol = Mid(strTmp, 4, 1)
        If InStr(1, "0123456789", DefDigitGroupingSymbol) <> 0 Then DefDigitGroupingSymbol = ""
    End Function

    Sub MsgInf(ByVal Msg As String, ByVal Header As String)
        ' Shows an information box with a single OK button.
        MsgBox(Msg, MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, Header)
    End Sub

    Sub SelText(ByVal Text As TextBox)
        ' SelectAll highlights the whole text, and Refresh forces a repaint so the selection shows
        ' at once.
        If TypeOf Text Is TextBox Then
            Text.SelectAll()
            Text.Refresh()
        End If
    End Sub

    Sub MsgError(ByVal Msg As String, ByVal Header As String)
        ' Beeps before showing an exclamation box with a single OK button.
        Beep()
        MsgBox(Msg, MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, Header)
    End Sub

    Function TimeStamp(ByVal Datetime As String) As String
        Dim DT As Date
        Dim StrYear, StrMonth, StrDay As String
        Dim StrDate As String
        ' In VB a string compared with Nothing is also equal when it is "", so both blank and
        ' unparseable input fall back to the current date. The result is 'yyyy-MM-dd' wrapped in
        ' single quotes, with month and day zero-padded, so month 3 and day 7 become "03" and
        ' "07".
        If Datetime = Nothing Then
            DT = Date.Now
        ElseIf IsDate(Datetime) = True Then
            DT = Datetime
        Else
            DT = Date.Now
        End If
        StrYear = DT.Year.ToString
        StrMonth = IIf(DT.Month < 10, "0", "") & DT.Month.ToString
        StrDay = IIf(DT.Day < 10, "0", "") & DT.Day.ToString
        'таймштамп временного отчета
        StrDate = "'" & StrYear & "-" & StrMonth & "-" & StrDay & "'"
        Return StrDate
    End Function

    Function GetDateMask() As String
        'По Date сегодняшнего дня вырабатываем маску ввода даты для всех таких полей
        Dim FormatDate As String
        Dim StrDate As String
        Dim SDateMask As String
        Dim i As Integer
        ' Builds the mask from today's short date. Each digit becomes "#" and every other
        ' character gets a backslash in front, so a dd.MM.yyyy culture yields "##\.##\.####".
        StrDate = Format(Date.Now, "Short Date")
        SDateMask = ""
        For i = 1 To Len(StrDate)
            If Asc(Mid(StrDate, i, 1)) >= 48 And Asc(Mid(StrDate, i, 1)) <= 57 Then
                SDateMask = SDateMask & "#"
            Else
                SDateMask = SDateMask & "\" & Mid(StrDate, i, 1)
            End If
        Next
        FormatDate = SDateMask
        Return FormatDate
    End Function

    Sub FiltrInputSum(ByRef oTextBox As TextBox)
        Dim strin As String
        Dim strout As String
        Dim intSelectionStart As Integer
        Dim i As Integer
        ' The caret position is saved first because assigning Text below resets the selection.
        intSelectionStart = oTextBox.SelectionStart
        oTextBox.Text = Trim(oTextBox.Text)
        i = 0
        If Len(oTextBox.Text) > 0 Then
            For i = 1 To Len(oTextBox.Text)
                strin = Mid(oTextBox.Text, i, 1)
                ' Digits are kept, and both "." and "," become strDecimalSymbol. Under en-US,
                ' "12a,5" becomes "12.5".
                If InStr(1, "0123456789.,", strin) <> 0 Then
                    If strin = "." Or strin = "," Then strin = strDecimalSymbol
                    strout = strout & strin
                Else
                    ' Each removed character moves the saved caret back by one. A result of zero
                    ' or less puts the caret at position 1.
                    intSelectionStart = intSelectionStart - 1
                End If
            Next i
        End If
        oTextBox.Text = strout
        If intSelectionStart > 0 Then
            oTextBox.SelectionStart = intSelectionStart
        Else
            oTextBox.SelectionStart = 1
        End If
    End Sub

    ''' <summary>
    ''' This is the same filter as FiltrInputSum, but only digits are kept, so "1,5" becomes "15".
    ''' </summary>
    Sub FiltrInputNumber(ByRef oTextBox As TextBox)
        Dim strin As String
        Dim strout As String
        Dim intSelectionStart As Integer
        Dim i As Integer
        intSelectionStart = oTextBox.SelectionStart
        oTextBox.Text = Trim(oTextBox.Text)
        i = 0
        If Len(oTextBox.Text) > 0 Then
            For i = 1 To Len(oTextBox.Text)
                strin = Mid(oTextBox.Text, i, 1)
                If InStr(1, "0123456789", strin) <> 0 Then
                    strout = strout & strin
                Else
                    intSelectionStart = intSelectionStart - 1
                End If
            Next i
        End If
        oTextBox.Text = strout
        If intSelectionStart > 0 Then
            oTextBox.SelectionStart = intSelectionStart
        Else
            oTextBox.SelectionStart = 1
        End If
    End Sub

    'Вызов хранимой процедуры U_LOGIN стем, чтобы проверить наличие
    'Пользователя SQL Server с заданным в set-файле Именем и Паролем
    'Если не задан, то проверка уже была, и будет считано из таблицы U_USER
    '      если там найдено в соответствующих колонках, то ОК
    'Возвращает:
    '     0 - проверка выполнена успешно
    '     8 - проверка выполнена безуспешно - отсутствует либо не соответствует 
    '         Пользователь SQL Server (проверка в таблице U_USER), Роль 
    '         Пользователя ПС, ... в таблице U_USER, ...
    '    12 - проверка выполнена безуспешно - отсутствует значение Пароля
    '         Пользователя SQL Server (значение поля SQL_PW)
    '    16 - проверка выполнена безуспешно - произошёл системный сбой при 
    '         выполнениии проверки
    Function CheckSecurity() As Integer
        Dim vSQLConnection As SqlConnection
        Dim mySQLSting As String
        Dim vDataSet As DataSet
        Dim vSqlDataAdapter As SqlDataAdapter
        Dim myRow As DataRow
        Try
            ' The connection uses the temporary login read by ReadCCFEAINI. The application user's
            ' name and password are passed as parameters, and If(...,"") sends "" instead of
            ' Nothing for a global that was never set.
            vSQLConnection = New SqlConnection("database=" & gDataBaseName & "; server=" & gSQLServerName & "; Application Name =SELNEZO; uid=" & gSQLUserTmp_ID & "; pwd=" & gSQLUserTmp_PW & "; ")
            mySQLSting = "EXECUTE U_LOGIN @UserName, @UserPassword"
            vDataSet = New DataSet()
            vSqlDataAdapter = New SqlDataAdapter(mySQLSting, vSQLConnection)
            vSqlDataAdapter.SelectCommand.Parameters.AddWithValue("@UserName", If(gAppUserName, ""))
            vSqlDataAdapter.SelectCommand.Parameters.AddWithValue("@UserPassword", If(gAppUserPassword, ""))
            ' Fill opens and closes the connection itself. Each result set of U_LOGIN becomes its
            ' own table: the first holds the user row, and the second is checked further down.
            vSqlDataAdapter.Fill(vDataSet, "USERSINFO")
            'если нет такого Пользователя программы
            If vDataSet.Tables(0).Rows.Count = 0 Then
                MsgBox("Неверная учётная информация." & vbNewLine & "Проверьте правильность ввода следующей информации:" & vbNewLine & "- Имя Пользователя " & vbNewLine & "- Пароль Пользователя ", MsgBoxStyle.Information, "Сообщение")
                Return 8
            End If
            myRow = vDataSet.Tables(0).Rows(0)
            ' 12 is returned when either column is NULL.
            If IsDBNull(myRow.Item("SQL_UNAME")) Or IsDBNull(myRow.Item("SQL_PW")) Then
                'вызов MsgBox
                MsgBox("Для Пользователя программных средств ВК УВЭД (" & gAppUserName & ")" & vbNewLine & "не было установлено соответствие с Пользователем SQL Server." & vbNewLine & "Обратитесь к Администратору программных средств или " & vbNewLine & "установите соответствие самостоятельно с помощью приложения " & vbNewLine & """Администратор Пользователей программных средств"" (USER_AUT.EXE)", MsgBoxStyle.Information, "Сообщение")
                Return 12
            End If
            ' ROLE and NAME are not checked for NULL. A NULL in either makes CType throw, which
            ' ends in the Catch and returns 16.
            gSQLUserName = CType(myRow.Item("SQL_UNAME"), String)
            gSQLUserPassword = CType(myRow.Item("SQL_PW"), String)
            gUserRole = CType(myRow.Item("ROLE"), String)
            gUserName = CType(myRow.Item("NAME"), String)
            ' An empty second result set returns 8 even though the SQL login and role globals
            ' above have already been assigned.
            If vDataSet.Tables(1).Rows.Count = 0 Then
                MsgBox("Пользователю не предоставлен доступ ни к одному из Участников ВЭД." & vbNewLine &
                    "Обратитесь к Администратору программных средств или " & vbNewLine & "предоставьте доступ самостоятельно с помощью приложения " & vbNewLine &
                    """Администратор Пользователей программных средств"" (ADMIN.EXE)", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "Сообщение")
                Return 8
            End If
            Return 0
        Catch ex As Exception
            'Вызов MsgError - Ошибка чтения
            MsgError("Ошибка чтения информации из таблицы U_USERS." & vbNewLine & ex.Message.ToString, "Сообщение об ошибке")
            Return 16
        Finally
            If vSQLConnection IsNot Nothing Then vSQLConnection.Close()
        End Try
    End Function

    'Формирование строки подключения
    Sub MakeConnectionString()
        ' Must run after CheckSecurity has returned 0, since it uses the SQL login that call
        ' filled. The connection is only constructed here, not opened, and Connect Timeout is
        ' given in seconds.
        gConString = New SqlConnection("database=" & gDataBaseName & "; server=" & gSQLServerName & "; Application Name =SELNEZO; " & "uid=" & gSQLUserName & "; pwd=" & gSQLUserPassword & "; Connect Timeout = 1000")
    End Sub

    Sub FiltrInputDate_cb(ByRef oComboBox As ComboBox)
        Dim strin As String
        Dim strout As String
        Dim intSelectionStart As Integer
        Dim i As Integer
        ' This is the ComboBox twin of FiltrInputDate. It keeps digits plus ".", "/" and "-", and
        ' applies the same caret adjustment as FiltrInputSum.
        intSelectionStart = oComboBox.SelectionStart
        oComboBox.Text = Trim(oComboBox.Text)
        For i = 1 To Len(oComboBox.Text)
            strin = Mid(oComboBox.Text, i, 1)
            If InStr(1, "0123456789./-", strin) <> 0 Then
                strout = strout & strin
            Else
                intSelectionStart = intSelectionStart - 1
            End If
        Next i
        oComboBox.Text = strout
        If intSelectionStart > 0 Then
            oComboBox.SelectionStart = intSelectionStart
        Else
            oComboBox.SelectionStart = 1
        End If
    End Sub

    Sub FiltrInputNumber_cb(ByRef oTextBox As ComboBox)
        Dim strin As String
        Dim strout As String
        Dim intSelectionStart As Integer
        Dim i As Integer
        ' This is the ComboBox twin of FiltrInputNumber.
        intSelectionStart = oTextBox.SelectionStart
        oTextBox.Text = Trim(oTextBox.Text)
        i = 0
        If Len(oTextBox.Text) > 0 Then
            For i = 1 To Len(oTextBox.Text)
                strin = Mid(oTextBox.Text, i, 1)
                If InStr(1, "0123456789", strin) <> 0 Then
                    strout = strout & strin
                Else
                    intSelectionStart = intSelectionStart - 1
                End If
            Next i
        End If
        oTextBox.Text = strout
        If intSelectionStart > 0 Then
            oTextBox.SelectionStart = intSelectionStart
        Else
            oTextBox.SelectionStart = 1
        End If
    End Sub

    Sub FiltrInputSumMinus_cb(ByRef oTextBox As ComboBox)
        Dim strin As String
        Dim strout As String
        Dim intSelectionStart As Integer
        Dim i As Integer
        intSelectionStart = oTextBox.SelectionStart
        oTextBox.Text = Trim(oTextBox.Text)
        i = 0
        If Len(oTextBox.Text) > 0 Then
            For i = 1 To Len(oTextBox.Text)
                strin = Mid(oTextBox.Text, i, 1)
                ' Unlike FiltrInputSum, this filter also keeps "-", at any position, so "-1,5"
                ' becomes "-1.5" under en-US.
                If InStr(1, "0123456789-.,", strin) <> 0 Then
                    If strin = "." Or strin = "," Then strin = strDecimalSymbol
                    strout = strout & strin
                Else
                    intSelectionStart = intSelectionStart - 1
                End If
            Next i
        End If
        oTextBox.Text = strout
        If intSelectionStart > 0 Then
            oTextBox.SelectionStart = intSelectionStart
        Else
            oTextBox.SelectionStart = 1
        End If
    End Sub

    'Форматный контроль входного значения даты в ComboBox
    'И присвоение отформатированного значения ComboBox
    Sub FormatInputDate_cb(ByRef oComboBox As ComboBox)
        Dim i As Integer
        Dim iSumDigits As Integer
        Dim sDate As String
        Dim sDateDigits As String
        Dim sSymbol As String
        Dim sYear As String
        ' This is the ComboBox twin of FormatInputDate and follows the same rules for digit
        ' counts, year expansion and validation.
        oComboBox.Text = Trim(oComboBox.Text)
        For i = 1 To Len(oComboBox.Text)
            sSymbol = Mid(oComboBox.Text, i, 1)
            If InStr(1, "0123456789", sSymbol) <> 0 Then
                sDateDigits = sDateDigits + sSymbol
            End If
        Next
        ' Only the count of digits matters, because separators were discarded above.
        iSumDigits = Len(Trim(sDateDigits))
        Select Case iSumDigits
            Case 0
                Exit Sub
            Case 6
                sYear = Mid(sDateDigits, 5, 2)
                If CInt(sYear) >= 78 Then
                    sYear = "19"
                Else
                    sYear = "20"
                End If
                sDate = Mid(sDateDigits, 1, 2) & "." & Mid(sDateDigits, 3, 2) & "." & _
                    sYear & Mid(sDateDigits, 5, 2)
            Case 8
                sDate = Mid(sDateDigits, 1, 2) & "." & Mid(sDateDigits, 3, 2) & "." & _
                    Mid(sDateDigits, 5, 4)
            Case Else
                MsgBox("Неверный формат даты.", MsgBoxStyle.Information, "Форматный контроль даты")
                oComboBox.Focus()
                Exit Sub
        End Select
        If CheckDate(sDate) = False Then
            MsgBox("Неверное значение даты.", MsgBoxStyle.Information, "Форматный контроль даты")
            oComboBox.Focus()
            Exit Sub
        Else
            If CInt(Mid(sDate, 1, 2)) > 31 Then
                MsgBox("Неверное значение порядкового номера дня в дате.", MsgBoxStyle.Information, "Форматный контроль даты")
                oComboBox.Focus()
                Exit Sub
            End If
            If CInt(Mid(sDate, 4, 2)) > 12 Then
                MsgBox("Неверное значение порядкового номера месяца в дате.", MsgBoxStyle.Information, "Форматный контроль даты")
                oComboBox.Focus()
                Exit Sub
            End If
        End If
        oComboBox.Text = sDate
    End Sub


    'Форматный контроль входного значения суммы в TextBox
    'И присвоение отформатированного значения TextBox
    Sub FormatInputSum_cb(ByRef oTextBox As ComboBox)
        Dim sTmp As String
        sTmp = Trim(oTextBox.Text)
        If Len(Trim(sTmp)) = 0 Then Exit Sub
        Try
            sTmp = CDec(sTmp).ToString("N2")
        Catch ex As Exception
            MsgBox("Неверное значение суммы.", MsgBoxStyle.Information, "Форматный контроль сумм")
            oTextBox.Focus()
            Exit Sub
        End Try
        oTextBox.Text = sTmp
    End Sub

    ''' <summary>
    ''' This filter keeps digits plus ".", "/" and "-". Any other character is dropped and moves the
    ''' caret back by one, as in FiltrInputSum.
    ''' </summary>
    Sub FiltrInputDate(ByRef oTextBox As TextBox)
        Dim strin As String
        Dim strout As String
        Dim intSelectionStart As Integer
        Dim i As Integer
        intSelectionStart = oTextBox.SelectionStart
        oTextBox.Text = Trim(oTextBox.Text)
        For i = 1 To Len(oTextBox.Text)
            strin = Mid(oTextBox.Text, i, 1)
            If InStr(1, "0123456789./-", strin) <> 0 Then
                strout = strout & strin
            Else
                intSelectionStart = intSelectionStart - 1
            End If
        Next i
        oTextBox.Text = strout
        If intSelectionStart > 0 Then
            oTextBox.SelectionStart = intSelectionStart
        Else
            oTextBox.SelectionStart = 1
        End If
    End Sub

    Sub FormatInputDate(ByRef oTextBox As TextBox)
        Dim i As Integer
        Dim iSumDigits As Integer
        Dim sDate As String
        Dim sDateDigits As String
        Dim sSymbol As String
        Dim sYear As String
        ' All non-digits are discarded, so "DD.MM.YY", "DD/MM/YYYY" or "DDMMYY" are all accepted.
        ' Zero digits leaves the box untouched, and any count other than 6 or 8 is rejected.
        oTextBox.Text = Trim(oTextBox.Text)
        For i = 1 To Len(oTextBox.Text)
            sSymbol = Mid(oTextBox.Text, i, 1)
            If InStr(1, "0123456789", sSymbol) <> 0 Then
                sDateDigits = sDateDigits + sSymbol
            End If
        Next
        iSumDigits = Len(Trim(sDateDigits))
        Select Case iSumDigits
            Case 0
                Exit Sub
            Case 6
                ' A two-digit year of 78 or more becomes 19YY, and anything below becomes 20YY. So
                ' 85 gives 1985 and 05 gives 2005.
                sYear = Mid(sDateDigits, 5, 2)
                If CInt(sYear) >= 78 Then
                    sYear = "19"
                Else
                    sYear = "20"
                End If
                sDate = Mid(sDateDigits, 1, 2) & "." & Mid(sDateDigits, 3, 2) & "." & _
                    sYear & Mid(sDateDigits, 5, 2)
            Case 8
                sDate = Mid(sDateDigits, 1, 2) & "." & Mid(sDateDigits, 3, 2) & "." & _
                    Mid(sDateDigits, 5, 4)
            Case Else
                MsgBox("Неверный формат даты.", MsgBoxStyle.Information, "Форматный контроль даты")
                oTextBox.Focus()
                Exit Sub
        End Select
        ' CheckDate confirms that the rebuilt dd.MM.yyyy string is a real calendar date. On any
        ' failure the box keeps the user's text and gets the focus back.
        If CheckDate(sDate) = False Then
            MsgBox("Неверное значение даты.", MsgBoxStyle.Information, "Форматный контроль даты")
            oTextBox.Focus()
            Exit Sub
        Else
            If CInt(Mid(sDate, 1, 2)) > 31 Then
                MsgBox("Неверное значение порядкового номера дня в дате.", MsgBoxStyle.Information, "Форматный контроль даты")
                oTextBox.Focus()
                Exit Sub
            End If
            If CInt(Mid(sDate, 4, 2)) > 12 Then
                MsgBox("Неверное значение порядкового номера месяца в дате.", MsgBoxStyle.Information, "Форматный контроль даты")
                oTextBox.Focus()
                Exit Sub
            End If
        End If
        oTextBox.Text = sDate
    End Sub

    'Форматированная строка даты для SQL Server
    Function FormatDateForSQL(ByVal strDate As String) As String
        ' Expects dd.MM.yyyy input. It takes the year from characters 7–10, the month from 4–5 and
        ' the day from 1–2, giving " 'yyyyMMdd' " with the spaces and quotes included so it can be
        ' spliced into SQL text. A blank value gives an unquoted NULL.
        If Len(Trim(strDate)) = 0 Then
            FormatDateForSQL = " NULL "
        Else
            FormatDateForSQL = " '" + Mid(strDate, 7, 4) + _
                               Mid(strDate, 4, 2) + Mid(strDate, 1, 2) + "' "
        End If
    End Function

    'Форматированная строка даты для SQL Server
    Function FormatDateForSQL_Old(ByVal strDate As String) As String
        If Len(Trim(strDate)) = 0 Then
            FormatDateForSQL_Old = " NULL "
        Else
            ' This is the same as FormatDateForSQL but with dashes, giving " 'yyyy-MM-dd' ".
            FormatDateForSQL_Old = " '" + Mid(strDate, 7, 4) + "-" + _
                               Mid(strDate, 4, 2) + "-" + Mid(strDate, 1, 2) + "' "
        End If
    End Function

    'Форматированная строка суммы для SQL Server
    Function FormatSumForSQL(ByVal strSum As String) As String
        Dim i As Integer
        strSum = Trim(strSum)
        Dim fTmp As String
        Dim iLast As Integer
        ' Blank input, or input with no digit or separator, returns an unquoted NULL. Only digits
        ' and separators are kept; the last separator becomes ".", and earlier ones are dropped as
        ' digit grouping.
        If Len(Trim(strSum)) = 0 Then
            FormatSumForSQL = " NULL "
        Else
            ' iLast is the position of the rightmost separator of either kind. "1,234.56" keeps
            ' the "." at iLast and drops the comma, giving "1234.56". "1 234,56" drops the space
            ' and turns the comma into ".", also giving "1234.56".
            iLast = Math.Max(InStrRev(strSum, "."), InStrRev(strSum, ","))
            For i = 1 To Len(strSum)
                fTmp = Mid(strSum, i, 1)
                If InStr(1, "0123456789.,", fTmp) <> 0 Then
                    If fTmp = "." Or fTmp = "," Then fTmp = IIf(i = iLast, ".", "")
                    FormatSumForSQL = FormatSumForSQL & fTmp
                End If
            Next
            ' Text with no digits or separators, such as "abc", builds nothing and falls back to "
            ' NULL ".
            If Len(FormatSumForSQL) = 0 Then FormatSumForSQL = " NULL "
        End If
    End Function

    Function CheckDate(ByVal strMyDate As String) As Boolean
        Try
            ' Passing Nothing as the provider means the current culture is used. The pattern
            ' demands a two-digit day, a two-digit month and a four-digit year, and it rejects
            ' impossible dates such as day 31 in a 30-day month.
            Dim DT As Date = Date.ParseExact(strMyDate, "dd.MM.yyyy", Nothing)
            Return True
        Catch ex As Exception
            Dim DT As Date = CDate(Nothing)
            Return False
        End Try
    End Function

    'не больше чем текущая дата
    Function CompareDateGTNow(ByVal strMyDate As String) As Boolean
        Dim StrYear, StrMonth, StrDay As String
        Dim StrDateNow As String
        ' Today is built as yyyyMMdd with zero-padding, and the input is converted the same way.
        ' Equal-length digit strings then compare in date order, so the result is True when the
        ' input is today or earlier.
        StrYear = CStr(Year(Now))
        StrMonth = IIf(Month(Now) < 10, "0", "") & CStr(Month(Now))
        StrDay = IIf(DateAndTime.Day(Now) < 10, "0", "") & CStr(DateAndTime.Day(Now))
        StrDateNow = StrYear & StrMonth & StrDay
        strMyDate = FormatDateForEqual(strMyDate)
        If strMyDate > StrDateNow Then
            CompareDateGTNow = False
        Else
            CompareDateGTNow = True
        End If
    End Function

    Function CheckNumbersOptions() As Boolean
        Dim flag As Boolean
        ReadRegionalOptions()
        ' Equal separators make numbers ambiguous, so the routine returns False after the message.
        ' Otherwise it returns True.
        If strDecimalSymbol = strDigitGroupingSymbol Then
            flag = False
            MsgBox("Разделитель целой и дробной частей числа и разделитель групп разрядов числа совпадают." & vbNewLine & "Для корректной работы программных средств внесите изменения в Пуск\Настройка\Панель управления\Язык и стандарты\Числа.", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "Сообщение")
        Else
            flag = True
        End If
        CheckNumbersOptions = flag
    End Function

    Function CheckQuotes(ByRef strStr As String) As String
        Dim tmpStr As String = ""
        Dim i As Integer
        Dim fTmp As String
        Dim gTmp As String = ""
        ' Because strStr is ByRef, the caller's variable is trimmed as well. Each single quote is
        ' replaced by the double-quote character, so "a'b" becomes a"b.
        strStr = Trim(strStr)
        If Len(Trim(strStr)) = 0 Then
            CheckQuotes = ""
        Else
            For i = 1 To Len(strStr)
                fTmp = Mid(strStr, i, 1)
                If fTmp = "'" Then fTmp = Chr(34)
                gTmp = gTmp + fTmp
            Next i
            tmpStr = gTmp
        End If
        CheckQuotes = tmpStr
    End Function

    Function FormatDateForEqual(ByVal strDate As String) As String
        Dim sResult As String
        Dim StrYear As String
        Dim StrMonth As String
        Dim StrDay As String
        ' Turns dd.MM.yyyy into yyyyMMdd for string comparison, as used by CompareDateGTNow.
        StrYear = Mid(strDate, 7, 4)
        StrMonth = Mid(strDate, 4, 2)
        StrDay = Mid(strDate, 1, 2)
        sResult = StrYear & StrMonth & StrDay
        FormatDateForEqual = sResult
    End Function

    Function FormatDateToSting(ByVal dDate As Date) As String
        Dim StrDate As String
        Dim StrYear As String
        Dim StrMonth As String
        Dim StrDay As String
        ' Gives yyyy-MM-dd with zero-padding and, unlike TimeStamp, without quotes.
        StrYear = CStr(Year(dDate))
        StrMonth = IIf(Month(dDate) < 10, "0", "") & CStr(Month(dDate))
        StrDay = IIf(DateAndTime.Day(dDate) < 10, "0", "") & CStr(DateAndTime.Day(dDate))
        StrDate = StrYear & "-" & StrMonth & "-" & StrDay
        Return StrDate
    End Function

    Function FormatDateForDDdotMMdotYYYY(ByVal dMyDate As Date) As String
        Dim StrDate As String
        Dim StrYear As String
        Dim StrMonth As String
        Dim StrDay As String
        ' Produces the dd.MM.yyyy form that CheckDate, FormatDateForSQL and FormatDateForEqual
        ' expect.
        StrYear = Year(dMyDate).ToString
        StrMonth = IIf(Month(dMyDate) < 10, "0", "") & Month(dMyDate).ToString
        StrDay = IIf(DateAndTime.Day(dMyDate) < 10, "0", "") & DateAndTime.Day(dMyDate).ToString
        StrDate = StrDay & "." & StrMonth & "." & StrYear
        Return StrDate
    End Function

    Sub GetCommandLineArgs(ByRef sU As String, ByRef sP As String, ByRef sDB As String)
        Dim args() As String
        Dim str As String
        Dim sSymbol As String = " "
        ' Command() returns the arguments after the program name as one string, which is split on
        ' single spaces. Split always yields at least one element, so args(0) exists even for
        ' empty input. sP and sDB keep their prior values when absent, and doubled spaces create
        ' empty entries that shift the later positions.
        str = Command()
        args = str.Split(CType(sSymbol, Char()))
        sU = args(0).Trim()
        If args.Length >= 2 Then sP = args(1).Trim
        If args.Length >= 3 Then sDB = args(2).Trim
    End Sub

    'Проверка соединения с Базой Данных при входе в приложение
    Function CheckConnectBase(ByVal strSQLServerName, ByVal strDataBaseName, ByVal strSQLUserTmp_ID, ByVal strSQLUserTmp_PW) As Boolean
        Dim vSQLConnection As SqlConnection
        Dim mySQLSting As String
        Dim vDataSet As DataSet
        Dim vSqlDataAdapter As SqlDataAdapter
        Try
            ' Runs the same U_LOGIN call as CheckSecurity, but with the values passed in. True
            ' only means the call completed, since the returned rows are not examined. Any
            ' exception shows the message and returns False. The parameters have no declared type,
            ' so they are Object and are concatenated as text.
            vSQLConnection = New SqlConnection("database=" & strDataBaseName & "; server=" & strSQLServerName & "; Application Name =SELNEZO; uid=" & strSQLUserTmp_ID & "; pwd=" & strSQLUserTmp_PW & "; ")
            mySQLSting = "EXECUTE U_LOGIN @UserName, @UserPassword"
            vDataSet = New DataSet()
            vSqlDataAdapter = New SqlDataAdapter(mySQLSting, vSQLConnection)
            vSqlDataAdapter.SelectCommand.Parameters.AddWithValue("@UserName", If(gAppUserName, ""))
            vSqlDataAdapter.SelectCommand.Parameters.AddWithValue("@UserPassword", If(gAppUserPassword, ""))
            vSqlDataAdapter.Fill(vDataSet, "USERSINFO")
            Return True
        Catch ex As Exception
            'Вызов MsgError - Ошибка соединения с Базой Данных
            MsgError("Ошибка при проверке соединения с базой данных." & vbNewLine & vbNewLine & _
                     "Информация для соединения с базой данных не сохранена." & vbNewLine & vbNewLine & ex.Message.ToString, "Сообщение об ошибке")
            Return False
        Finally
            If vSQLConnection IsNot Nothing Then vSQLConnection.Close()
        End Try
    End Function

End Module
