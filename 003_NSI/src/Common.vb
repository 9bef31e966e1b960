''' <summary>
''' Holds shared helpers for a WinForms database client: reading connection and proxy settings from
''' INI files into module-level globals, checking the application user through the U_LOGIN stored
''' procedure, building the working SqlConnection, and filtering or formatting text-box input of
''' sums, rates, coefficients and dd.MM.yyyy dates. The globals carry data between steps:
''' CheckSecurity needs the server, database and temporary login that ReadCCFEAINI sets, and
''' MakeConnectionString needs the SQL login that CheckSecurity stores. The number helpers depend on
''' strDecimalSymbol and strDigitGroupingSymbol, which stay unset until ReadRegionalOptions runs,
''' either directly or through CheckNumbersOptions. The date helpers move between dd.MM.yyyy text,
''' yyyyMMdd strings and SQL or DBF literals by fixed character positions, so they expect two-digit
''' day and month and a four-digit year.
''' </summary>
Module Common
#If Not VELVATIX Then ' the main program (005_VELVATIX, which links this file) holds these in its own Module [GLOBAL]
    ''' <summary>
    ''' These globals are compiled only when VELVATIX is not defined, and they pass settings and
    ''' credentials between the INI readers, CheckSecurity and MakeConnectionString.
    ''' </summary>
    Public gAppUserName As String = ""
    Public gAppUserPassword As String = ""
    Public gSQLUserName As String = ""
    Public gSQLUserPassword As String = ""
    Public gUserRole As String = ""
    Public gUserName As String = ""
    Public gSQLServerName As String = ""
    Public gDataBaseName As String = ""
    ''' <summary>
    ''' The temporary login and password are used only to call U_LOGIN, never for the working
    ''' connection.
    ''' </summary>
    Public gSQLUserTmp_ID As String = ""
    Public gSQLUserTmp_PW As String = ""
    ''' <summary>
    ''' Starts as a connection with no connection string, and MakeConnectionString replaces it with
    ''' a new object.
    ''' </summary>
    Public gConString As New System.Data.SqlClient.SqlConnection

    Public gAppSELNEZOPath As String = ""
    Public gCCFEAINIFileName As String = ""
    Public gCCFEASETFileName As String = ""

    Public gPathProtokol As String = ""

    ''' <summary>
    ''' Both symbols stay Nothing until ReadRegionalOptions fills them from the current culture.
    ''' </summary>
    Public strDecimalSymbol As String
    Public strDigitGroupingSymbol As String
#End If

    Private CurrentMsgLine As String


    ''' <summary>
    ''' Returns 0 when server, database and both temporary credentials are known, 32 when the user
    ''' declines to fill in missing values, and 16 when reading the INI raises an error.
    ''' </summary>
    Public Function ReadCCFEAINI() As Integer
        Dim frmConn As New FrmConnection
        Dim ibtn As Integer
        Dim strDescrError As String

' Each pass clears the server and temporary credentials and reads them again, so the loop ends
' only when nothing is missing or the user answers No.
ReCheck:
        strDescrError = ""
        gSQLServerName = ""
        gSQLUserTmp_ID = ""
        gSQLUserTmp_PW = ""

        Dim strTmpBuffer As String

        ' The error handler is active only around the INI read, and On Error GoTo 0 turns it off
        ' again so faults in the checks below are not reported as read errors.
        On Error GoTo ReadCCFEAINIError
        strTmpBuffer = GetPrivateIni("CONNECTION", "SQLServerName", gCCFEAINIFileName)
        On Error GoTo 0
        If Len(Trim$(strTmpBuffer)) > 0 Then
            gSQLServerName = strTmpBuffer
        Else
            strDescrError = strDescrError & "- Имя SQL Server (параметр SQLServerName)" + vbCrLf
        End If

        ' A database name already set beforehand is kept on the first pass, and the INI value is
        ' then not read. After the dialog it is cleared, so the file's value is read again.
        If gDataBaseName.Trim.Length = 0 Then
            On Error GoTo ReadCCFEAINIError
            strTmpBuffer = GetPrivateIni("CONNECTION", "DataBaseName", gCCFEAINIFileName)
            On Error GoTo 0
            If Len(Trim$(strTmpBuffer)) > 0 Then
                gDataBaseName = strTmpBuffer
            Else
                strDescrError = strDescrError & "- Имя базы данных (параметр DataBaseName)" + vbCrLf
            End If
        End If

        On Error GoTo ReadCCFEAINIError
        strTmpBuffer = GetPrivateIni("CONNECTION", "UserTmp_ID", gCCFEAINIFileName)
        On Error GoTo 0
        If Len(Trim$(strTmpBuffer)) > 0 Then
            gSQLUserTmp_ID = strTmpBuffer
        Else
            ' The built-in ID is used only when both server and database are blank, and in that
            ' case they are themselves reported as missing, so the dialog still appears. For
            ' example, with all three keys empty, the message lists only the server and the
            ' database.
            If Len(Trim$(gSQLServerName)) = 0 And Len(Trim$(gDataBaseName)) = 0 Then
                gSQLUserTmp_ID = "CCFEATMP_ID"
            Else
                strDescrError = strDescrError & "- Login Пользователя SQL Server для вызова хранимой процедуры U_LOGIN (параметр UserTmp_ID)" + vbCrLf
            End If
        End If

        On Error GoTo ReadCCFEAINIError
        strTmpBuffer = GetPrivateIni("CONNECTION", "UserTmp_PW", gCCFEAINIFileName)
        On Error GoTo 0
        If Len(Trim$(strTmpBuffer)) > 0 Then
            gSQLUserTmp_PW = strTmpBuffer
        Else
            ' The password gets the same default, under the same condition as the ID above.
            If Len(Trim$(gSQLServerName)) = 0 And Len(Trim$(gDataBaseName)) = 0 Then
                gSQLUserTmp_PW = "CCFEATMP_PW"
            Else
                strDescrError = strDescrError & "- Password Пользователя SQL Server для вызова хранимой процедуры U_LOGIN (параметр UserTmp_PW)" + vbCrLf
            End If
        End If

        ' strDescrError gathers one line per missing key, so it is empty only when every required
        ' value was found.
        If Len(Trim$(strDescrError)) > 0 Then
            ibtn = MsgBox("В файле " & gCCFEAINIFileName & vbCrLf & "в секции [CONNECTION] отсутствует следующая информация:" + vbCrLf + _
                          strDescrError + vbCrLf + _
                          "Возможно это вызвано первым запуском программных средств." + vbCrLf + _
                          "Заполнить отсутствующую информацию ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Запрос информации")
            If ibtn = MsgBoxResult.Yes Then
                ' The dialog opens showing the values that are known now, including any defaults
                ' from above.
                frmConn.tbSQLServerName.Text = gSQLServerName
                frmConn.tbDataBaseName.Text = gDataBaseName
                frmConn.tbUserTmp_ID.Text = gSQLUserTmp_ID
                frmConn.tbUserTmp_PW.Text = gSQLUserTmp_PW

                ' After the dialog the values are read again from the INI and not from the form
                ' fields, so only what ends up in the file counts on the next pass.
                frmConn.ShowDialog()
                frmConn.Dispose()
                ' A disposed form cannot be shown again, so a fresh one is made ready in case the
                ' next pass still finds gaps.
                frmConn = New FrmConnection
                gDataBaseName = ""
                GoTo ReCheck
            Else
                ReadCCFEAINI = 32
                Exit Function
            End If
        End If

        ReadCCFEAINI = 0
        Exit Function

' Reached only from a failed GetPrivateIni call, and it returns 16 after a beep and a message
' naming the file.
ReadCCFEAINIError:
        Call Beep()
        MsgBox("Ошибка чтения информации из файла " + vbCrLf & gCCFEAINIFileName, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Сообщение об ошибке")
        ReadCCFEAINI = 16
        Exit Function
    End Function

#If Not VELVATIX Then ' the main program has its own (Common.VELVATIX.vb)
    ''' <summary>
    ''' Reads the protocol path and the proxy settings from the SET file. A missing key or unusable
    ''' text falls back to a default (empty string, WithoutProxy, -1 or False) rather than an error,
    ''' and the function returns 16 only when a read itself raises an error.
    ''' </summary>
    Public Function ReadCCFEASET() As Integer
        Dim strTmpBuffer As String

        On Error GoTo ReadCCFEASETError
        strTmpBuffer = GetPrivateIni("PATHWORKDIR", "PathProtokol", gCCFEASETFileName)
        On Error GoTo 0
        If Len(Trim$(strTmpBuffer)) > 0 Then
            gPathProtokol = Trim$(strTmpBuffer)
            ' Strips one trailing backslash, so "C:\Logs\" becomes "C:\Logs" and callers can add
            ' "\" plus a file name themselves.
            If Mid(gPathProtokol, Len(gPathProtokol), 1) = "\" Then
                gPathProtokol = Mid(gPathProtokol, 1, Len(gPathProtokol) - 1)
            End If
        Else
            gPathProtokol = ""
        End If

        On Error GoTo ReadCCFEASETError
        strTmpBuffer = GetPrivateIni("NSI", "ProxyType", gCCFEASETFileName)
        On Error GoTo 0
        If Len(Trim$(strTmpBuffer)) > 0 Then
            If IsNumeric(Trim$(strTmpBuffer)) Then
                ' Numeric text is cast straight to the ProxyType enum, and CInt rounds
                ' non-integers first, so "2.7" is stored as 3.
                NSI.[GLOBAL].Proxy.Type = CType(CInt(strTmpBuffer.Trim), NSI.[GLOBAL].ProxyTuner.ProxyType)
            Else
                NSI.[GLOBAL].Proxy.Type = NSI.[GLOBAL].ProxyTuner.ProxyType.WithoutProxy
            End If
        Else
            NSI.[GLOBAL].Proxy.Type = NSI.[GLOBAL].ProxyTuner.ProxyType.WithoutProxy
        End If

        On Error GoTo ReadCCFEASETError
        strTmpBuffer = GetPrivateIni("NSI", "ProxyHTTP", gCCFEASETFileName)
        On Error GoTo 0
        If Len(Trim$(strTmpBuffer)) > 0 Then
            NSI.[GLOBAL].Proxy.HTTP = strTmpBuffer.Trim
        Else
            NSI.[GLOBAL].Proxy.HTTP = ""
        End If

        On Error GoTo ReadCCFEASETError
        strTmpBuffer = GetPrivateIni("NSI", "ProxyPort", gCCFEASETFileName)
        On Error GoTo 0
        If Len(Trim$(strTmpBuffer)) > 0 Then
            If IsNumeric(Trim$(strTmpBuffer)) Then
                NSI.[GLOBAL].Proxy.Port = CInt(strTmpBuffer.Trim)
            Else
                ' -1 stands for "no port" whenever the key is missing or not numeric.
                NSI.[GLOBAL].Proxy.Port = -1
            End If
        Else
            NSI.[GLOBAL].Proxy.Port = -1
        End If

        On Error GoTo ReadCCFEASETError
        strTmpBuffer = GetPrivateIni("NSI", "ProxyAuthorization", gCCFEASETFileName)
        On Error GoTo 0
        If Len(Trim$(strTmpBuffer)) > 0 Then
            If IsNumeric(Trim$(strTmpBuffer)) Then
                ' Any nonzero number turns authorization on, so "2" counts as True, while
                ' non-numeric text such as "yes" leaves it off.
                If CInt(strTmpBuffer.Trim) = 0 Then
                    NSI.[GLOBAL].Proxy.Authorization = False
                Else
                    NSI.[GLOBAL].Proxy.Authorization = True
                End If
            Else
                NSI.[GLOBAL].Proxy.Authorization = False
            End If
        Else
            NSI.[GLOBAL].Proxy.Authorization = False
        End If

        On Error GoTo ReadCCFEASETError
        strTmpBuffer = GetPrivateIni("NSI", "ProxyUser", gCCFEASETFileName)
        On Error GoTo 0
        If Len(Trim$(strTmpBuffer)) > 0 Then
            NSI.[GLOBAL].Proxy.User = strTmpBuffer.Trim
        Else
            NSI.[GLOBAL].Proxy.User = ""
        End If

        On Error GoTo ReadCCFEASETError
        strTmpBuffer = GetPrivateIni("NSI", "ProxyPassword", gCCFEASETFileName)
        On Error GoTo 0
        If Len(Trim$(strTmpBuffer)) > 0 Then
            NSI.[GLOBAL].Proxy.Password = strTmpBuffer.Trim
        Else
            NSI.[GLOBAL].Proxy.Password = ""
        End If

        ReadCCFEASET = 0
        Exit Function

ReadCCFEASETError:
        Call Beep()
        MsgBox("Ошибка чтения информации из файла " + vbCrLf & gCCFEASETFileName, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Сообщение об ошибке")
        ReadCCFEASET = 16
        Exit Function
    End Function
#End If

    ''' <summary>
    ''' Must run before FiltrInputSum and FormatSumForSQL, which read the two symbols it sets.
    ''' </summary>
    Public Sub ReadRegionalOptions()
        strDecimalSymbol = DefDecimalSymbol()
        strDigitGroupingSymbol = DefDigitGroupingSymbol()
    End Sub

    ''' <summary>
    ''' Rewrites the box as an N2 number in the current culture. Under en-US, "1234.5" becomes
    ''' "1,234.50". Blank text is left alone, and text that CDec cannot parse is left unchanged
    ''' while focus returns to the box.
    ''' </summary>
    Public Sub FormatInputSum(ByRef oTextBox As System.Windows.Forms.TextBox)
        Dim strSum As String

        strSum = Microsoft.VisualBasic.Trim(oTextBox.Text)
        If Len(Trim$(strSum)) = 0 Then Exit Sub

        Try
            strSum = CDec(strSum).ToString("N2")
        Catch oExp As Exception
            MsgBox("Неверное значение суммы.", MsgBoxStyle.Information, "Форматный контроль сумм")
            oTextBox.Focus()
            Exit Sub
        End Try

        oTextBox.Text = strSum
    End Sub


    ''' <summary>
    ''' Works like FormatInputSum but keeps four decimals, so "1.5" becomes "1.5000" under en-US.
    ''' </summary>
    Public Sub FormatInputKURS(ByRef oTextBox As System.Windows.Forms.TextBox)
        Dim strSum As String

        strSum = Microsoft.VisualBasic.Trim(oTextBox.Text)
        If Len(Trim$(strSum)) = 0 Then Exit Sub

        Try
            strSum = CDec(strSum).ToString("N4")
        Catch oExp As Exception
            MsgBox("Неверное значение суммы.", MsgBoxStyle.Information, "Форматный контроль сумм")
            oTextBox.Focus()
            Exit Sub
        End Try

        oTextBox.Text = strSum
    End Sub

    ''' <summary>
    ''' Works like FormatInputSum but keeps eight decimals.
    ''' </summary>
    Public Sub FormatInputKOEF(ByRef oTextBox As System.Windows.Forms.TextBox)
        Dim strSum As String

        strSum = Microsoft.VisualBasic.Trim(oTextBox.Text)
        If Len(Trim$(strSum)) = 0 Then Exit Sub

        Try
            strSum = CDec(strSum).ToString("N8")
        Catch oExp As Exception
            MsgBox("Неверное значение суммы.", MsgBoxStyle.Information, "Форматный контроль сумм")
            oTextBox.Focus()
            Exit Sub
        End Try

        oTextBox.Text = strSum
    End Sub

    ''' <summary>
    ''' Finds the decimal symbol by formatting a known number with N2 and taking the third character
    ''' from the end. Under en-US "123,456,789.12" has 14 characters, and position 12 is ".".
    ''' </summary>
    Public Function DefDecimalSymbol() As String
        Dim strSym As String
        Dim strFormattedNumberValue As String

        strFormattedNumberValue = 123456789.12.ToString("N2")
        strFormattedNumberValue = Trim(strFormattedNumberValue)
        strSym = Mid(strFormattedNumberValue, Len(strFormattedNumberValue) - 2, 1)

        DefDecimalSymbol = strSym
    End Function

    ''' <summary>
    ''' Takes the 4th character of the same formatted number, which follows the first three-digit
    ''' group. "123,456,789.12" gives ",", and a culture grouping with spaces gives a space.
    ''' </summary>
    Public Function DefDigitGroupingSymbol() As String
        Dim strSym As String
        Dim strFormattedNumberValue As String

        strFormattedNumberValue = 123456789.12.ToString("N2")
        strFormattedNumberValue = Trim(strFormattedNumberValue)
        strSym = Mid(strFormattedNumberValue, 4, 1)
        ' With no grouping the 4th character is the digit "4", so this case is reported as an
        ' empty symbol.
        If InStr(1, "0123456789", strSym) <> 0 Then
            strSym = ""
        End If

        DefDigitGroupingSymbol = strSym
    End Function

    ''' <summary>
    ''' Shows an information box with only an OK button.
    ''' </summary>
    Public Sub MsgInf(ByVal Msg As String, ByVal Header As String)
        Call MsgBox(Msg, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, Header)
    End Sub

    ''' <summary>
    ''' Selects the whole text and repaints at once, so the highlight shows right away.
    ''' </summary>
    Public Sub SelText(ByVal Text As System.Windows.Forms.TextBox)
        With Text
            If TypeOf Text Is System.Windows.Forms.TextBox Then
                Text.SelectAll()
                Text.Refresh()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Beeps before showing the exclamation box.
    ''' </summary>
    Public Sub MsgError(ByVal Msg As String, ByVal Header As String)
        Call Beep()
        Call MsgBox(Msg, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Header)
    End Sub

    ''' <summary>
    ''' Returns a quoted 'yyyy-MM-dd' literal with month and day padded to two digits. An empty or
    ''' unparsable argument falls back to today's date.
    ''' </summary>
    Public Function TimeStamp(ByVal Datetime As String) As String
        Dim CurrentDate As Date

        ' In VB a String compares equal to Nothing when it is empty, so "" also takes this branch.
        If Datetime = Nothing Then
            CurrentDate = Date.Now
        ElseIf IsDate(Datetime) Then
            CurrentDate = CDate(Datetime)
        Else
            CurrentDate = Date.Now
        End If
        Dim CurrentYear As String = CurrentDate.Year.ToString()
        Dim CurrentMonth As String = IIf(CurrentDate.Month < 10, "0", "") & CurrentDate.Month.ToString()
        Dim CurrentDay As String = IIf(CurrentDate.Day < 10, "0", "") & CurrentDate.Day.ToString
        Dim strTimeStamp As String = "'" & CurrentYear & "-" & CurrentMonth & "-" & CurrentDay & "'"
        Return strTimeStamp
    End Function

    ''' <summary>
    ''' Builds an input mask from today's date in the short date format. Every digit becomes "#" and
    ''' every other character is escaped with a backslash, so a dd.MM.yyyy culture gives
    ''' "##\.##\.####".
    ''' </summary>
    Public Function GetDateMask() As String
        Dim strDate As String
        Dim strDateMask As String
        Dim iCNT As Integer

        strDate = Format(Date.Now, "Short Date")
        strDateMask = ""
        For iCNT = 1 To Len(strDate)
            If Asc(Mid(strDate, iCNT, 1)) >= 48 And Asc(Mid(strDate, iCNT, 1)) <= 57 Then
                strDateMask = strDateMask + "#"
            Else
                strDateMask = strDateMask + "\" + Mid(strDate, iCNT, 1)
            End If
        Next

        GetDateMask = strDateMask
    End Function

    ''' <summary>
    ''' Keeps only digits and "." or "," in the box, and turns both separators into the culture's
    ''' decimal symbol. It does not limit how many separators remain.
    ''' </summary>
    Public Sub FiltrInputSum(ByRef oTextBox As System.Windows.Forms.TextBox)
        Dim intCursorPosition As Integer
        Dim intIndex As Integer
        Dim chrCHAR As String
        Dim strPartOfString As String = "" ' Nothing would make Mono's TextBox raise TextChanged again and again
        Dim iCNT As Integer

        intCursorPosition = oTextBox.SelectionStart

        oTextBox.Text = Trim$(oTextBox.Text)

        iCNT = 0

        For intIndex = 1 To Len(oTextBox.Text)
            chrCHAR = Mid(oTextBox.Text, intIndex, 1)
            If InStr(1, "0123456789.,", chrCHAR) <> 0 Then
                If chrCHAR = "." Or chrCHAR = "," Then
                    chrCHAR = strDecimalSymbol
                End If

                strPartOfString = strPartOfString & chrCHAR
            Else
                ' Each dropped character moves the caret one place left, to make up for the
                ' shorter text.
                intCursorPosition = intCursorPosition - 1
            End If
        Next intIndex

        oTextBox.Text = strPartOfString

        ' When the shifted caret would land at 0 or below, it is placed at 1.
        If intCursorPosition > 0 Then
            oTextBox.SelectionStart = intCursorPosition
        Else
            oTextBox.SelectionStart = 1
        End If

    End Sub

    ''' <summary>
    ''' Works like FiltrInputSum, but only digits survive.
    ''' </summary>
    Public Sub FiltrInputNumber(ByRef oTextBox As System.Windows.Forms.TextBox)
        Dim intCursorPosition As Integer
        Dim intIndex As Integer
        Dim chrCHAR As String
        Dim strPartOfString As String = ""
        Dim iCNT As Integer

        intCursorPosition = oTextBox.SelectionStart

        oTextBox.Text = Trim$(oTextBox.Text)

        iCNT = 0

        For intIndex = 1 To Len(oTextBox.Text)
            chrCHAR = Mid(oTextBox.Text, intIndex, 1)
            If InStr(1, "0123456789", chrCHAR) <> 0 Then
                strPartOfString = strPartOfString & chrCHAR
            Else
                intCursorPosition = intCursorPosition - 1
            End If
        Next intIndex

        oTextBox.Text = strPartOfString

        If intCursorPosition > 0 Then
            oTextBox.SelectionStart = intCursorPosition
        Else
            oTextBox.SelectionStart = 1
        End If

    End Sub

    ''' <summary>
    ''' Logs in with the temporary credentials and runs U_LOGIN with the application user name and
    ''' password as parameters. On success it stores the SQL login, role and display name in the
    ''' globals and returns 0. It returns 8 when no row comes back, 12 when the user has no SQL
    ''' login mapped, and 16 on any exception.
    ''' </summary>
    Public Function CheckSecurity() As Integer
        Dim strTmpSql As String
        Dim DA As System.Data.SqlClient.SqlDataAdapter
        Dim dstTmpSql As System.Data.DataSet
        Dim rowF As System.Data.DataRow
        Dim ConnTmp As System.Data.SqlClient.SqlConnection
        Try
            ConnTmp = New System.Data.SqlClient.SqlConnection("database=" + gDataBaseName + "; " + _
                                                                    "server=" + gSQLServerName + "; " + _
                                                                    "Application Name =SELNEZO; " + _
                                                                    "uid=" + gSQLUserTmp_ID + "; " + _
                                                                    "pwd=" + gSQLUserTmp_PW + "; ")
            strTmpSql = "EXECUTE U_LOGIN @AppUserName, @AppUserPassword"
            dstTmpSql = New System.Data.DataSet
            DA = New System.Data.SqlClient.SqlDataAdapter(strTmpSql, ConnTmp)
            DA.SelectCommand.Parameters.AddWithValue("@AppUserName", gAppUserName)
            DA.SelectCommand.Parameters.AddWithValue("@AppUserPassword", gAppUserPassword)
            ' Fill opens the closed connection and closes it again by itself, and the Finally
            ' block still calls Close as a fallback.
            DA.Fill(dstTmpSql, "USERSINFO")

            If dstTmpSql.Tables(0).Rows.Count = 0 Then
                MsgBox("Неверная учётная информация." + vbCrLf + "Проверьте правильность ввода следующей информации:" + vbCrLf + "- Имя Пользователя " + vbCrLf + "- Пароль Пользователя ", MsgBoxStyle.Information, "Сообщение")
                CheckSecurity = 8
                Exit Function
            End If

            ' Only the first returned row is used, even if U_LOGIN returns more.
            rowF = dstTmpSql.Tables(0).Rows(0)

            ' The user counts as unmapped when SQL_UNAME or SQL_PW is NULL.
            If IsDBNull(rowF.Item("SQL_UNAME")) Or IsDBNull(rowF.Item("SQL_PW")) Then
                MsgBox("Для Пользователя программных средств ВК УВЭД (" & gAppUserName & ")" + vbCrLf + _
                 "не было установлено соответствие с Пользователем SQL Server." + vbCrLf + _
                 "Обратитесь к Администратору программных средств или " + vbCrLf + _
                 "установите соответствие самостоятельно с помощью приложения " + vbCrLf + _
                 """" + "Администратор Пользователей программных средств" + """" + " (ADMIN.EXE)", MsgBoxStyle.Information, "Сообщение")
                CheckSecurity = 12
                Exit Function
            End If

            ' A NULL ROLE or NAME makes its cast throw, and the Catch turns that into result 16.
            gSQLUserName = CType(rowF.Item("SQL_UNAME"), String)
            gSQLUserPassword = CType(rowF.Item("SQL_PW"), String)
            gUserRole = CType(rowF.Item("ROLE"), String)
            gUserName = CType(rowF.Item("NAME"), String)

            CheckSecurity = 0
            Exit Function

        Catch oExp As Exception
            Call MsgError("Ошибка чтения информации из таблицы U_USERS." + vbCrLf + oExp.Message.ToString, "Сообщение об ошибке")
            CheckSecurity = 16
            Exit Function
        Finally
            If ConnTmp IsNot Nothing Then ConnTmp.Close()
        End Try

    End Function

    ''' <summary>
    ''' Builds a new, unopened connection from the SQL login that CheckSecurity stored, so
    ''' CheckSecurity must have succeeded first.
    ''' </summary>
    Public Sub MakeConnectionString()
        gConString = New System.Data.SqlClient.SqlConnection("database=" + gDataBaseName + "; " + _
                                                                    "server=" + gSQLServerName + "; " + _
                                                                    "Application Name =SELNEZO; " + _
                                                                    "uid=" + gSQLUserName + "; " + _
                                                                    "pwd=" + gSQLUserPassword + "; ")
    End Sub

    ''' <summary>
    ''' Keeps digits and the separators ".", "/" and "-", and shifts the caret the same way
    ''' FiltrInputSum does.
    ''' </summary>
    Public Sub FiltrInputDate(ByRef oTextBox As System.Windows.Forms.TextBox)
        Dim intCursorPosition As Integer
        Dim intIndex As Integer
        Dim chrCHAR As String
        Dim strPartOfString As String = ""

        intCursorPosition = oTextBox.SelectionStart

        oTextBox.Text = oTextBox.Text.Trim

        For intIndex = 1 To oTextBox.Text.Length
            chrCHAR = Mid(oTextBox.Text, intIndex, 1)
            If InStr(1, "0123456789./-", chrCHAR) <> 0 Then
                strPartOfString = strPartOfString & chrCHAR
            Else
                intCursorPosition = intCursorPosition - 1
            End If
        Next intIndex

        oTextBox.Text = strPartOfString

        If intCursorPosition > 0 Then
            oTextBox.SelectionStart = intCursorPosition
        Else
            oTextBox.SelectionStart = 1
        End If
    End Sub

    ''' <summary>
    ''' Drops every non-digit, then accepts 6 digits (ddMMyy) or 8 digits (ddMMyyyy) and rebuilds
    ''' them as dd.MM.yyyy. Other lengths show a message and leave the text as typed, and blank
    ''' input is left alone.
    ''' </summary>
    Public Sub FormatInputDate(ByRef oTextBox As System.Windows.Forms.TextBox)
        Dim intIndex As Integer
        Dim intLen As Integer
        Dim strYear As String
        Dim strDate As String
        Dim strDate1 As String
        Dim chrCHAR As String

        oTextBox.Text = Trim$(oTextBox.Text)

        For intIndex = 1 To Len(oTextBox.Text)
            chrCHAR = Mid(oTextBox.Text, intIndex, 1)
            If InStr(1, "0123456789", chrCHAR) <> 0 Then
                strDate1 = strDate1 & chrCHAR
            End If
        Next intIndex

        intLen = Len(Trim$(strDate1))
        Select Case intLen
            Case 0
                Exit Sub
            Case 6
                Dim strYY As String
                strYY = Mid(strDate1, 5, 2)
                ' Two-digit years from 78 to 99 get the prefix 19, and years from 00 to 77 get 20.
                If CInt(strYY) >= 78 Then
                    strYear = "19"
                Else
                    strYear = "20"
                End If
                strDate = Mid(strDate1, 1, 2) & "." & Mid(strDate1, 3, 2) & "." & strYear & Mid(strDate1, 5, 2)
            Case 8
                strDate = Mid(strDate1, 1, 2) & "." & Mid(strDate1, 3, 2) & "." & Mid(strDate1, 5, 4)
            Case Else
                MsgBox("Неверный формат даты.", MsgBoxStyle.Information, "Форматный контроль даты")
                oTextBox.Focus()
                Exit Sub
        End Select

        ' The exact parse rejects days and months that do not exist, such as day 31 in a 30-day
        ' month, before the separate range checks below run.
        If Not CheckDate(strDate) Then
            MsgBox("Неверное значение даты.", MsgBoxStyle.Information, "Форматный контроль даты")
            oTextBox.Focus()
            Exit Sub
        End If

        If CInt(Mid(strDate, 1, 2)) > 31 Then
            MsgBox("Неверное значение порядкового номера дня в дате.", MsgBoxStyle.Information, "Форматный контроль даты")
            oTextBox.Focus()
            Exit Sub
        End If

        If CInt(Mid(strDate, 4, 2)) > 12 Then
            MsgBox("Неверное значение порядкового номера месяца в дате.", MsgBoxStyle.Information, "Форматный контроль даты")
            oTextBox.Focus()
            Exit Sub
        End If

        oTextBox.Text = strDate

    End Sub

    ''' <summary>
    ''' Turns dd.MM.yyyy into an unquoted-separator SQL literal, ' yyyyMMdd ' with spaces around the
    ''' quotes, or " NULL " for blank input. It takes characters by position only and does not check
    ''' the date.
    ''' </summary>
    Public Function FormatDateForSQL(ByVal strDate As String) As String
        Dim strSQLDate As String

        If Len(Trim$(strDate)) = 0 Then
            strSQLDate = " NULL "
        Else
            strSQLDate = " '" & Mid(strDate, 7, 4) + Mid(strDate, 4, 2) & Mid(strDate, 1, 2) & "' "
        End If

        FormatDateForSQL = strSQLDate
    End Function


    ''' <summary>
    ''' Same as FormatDateForSQL, but with dashes, which gives the literal ' yyyy-MM-dd '.
    ''' </summary>
    Public Function FormatDateForSQL_Old(ByVal strDate As String) As String
        Dim strSQLDate As String

        If Len(Trim$(strDate)) = 0 Then
            strSQLDate = " NULL "
        Else
            strSQLDate = " '" & Mid(strDate, 7, 4) + "-" + Mid(strDate, 4, 2) & "-" & Mid(strDate, 1, 2) & "' "
        End If

        FormatDateForSQL_Old = strSQLDate
    End Function

    ''' <summary>
    ''' Returns unquoted numeric text for an SQL statement, using "." as the decimal separator, or "
    ''' NULL " when nothing usable is left.
    ''' </summary>
    Public Function FormatSumForSQL(ByVal strSum As String) As String
        Dim strSQLSum As String
        Dim strSQLSum0 As String
        Dim iCNT As Integer
        Dim strChar As String

        strSum = Trim$(strSum)
        If Len(Trim$(strSum)) = 0 Then
            strSQLSum = " NULL "
        Else
            ' Every character except digits, "." and "," is dropped, including minus signs and
            ' spaces, so the result never carries a sign. The regional digit grouping symbol is
            ' dropped too, for example "1,234.50" gives "1234.50" where "," groups digits.
            For iCNT = 1 To Len(strSum)
                strChar = Mid(strSum, iCNT, 1)
                ' When the grouping symbol is empty, this test never removes anything. When it is
                ' ",", every comma is treated as grouping, so "12,5" gives "125".
                If InStr(1, "0123456789.,", strChar) <> 0 And strChar <> strDigitGroupingSymbol Then
                    If strChar = "." Or strChar = "," Then
                        strChar = "."
                    End If
                    strSQLSum0 = strSQLSum0 + strChar
                End If
            Next
            ' Input with no digits or separators gives NULL.
            If Len(strSQLSum0) = 0 Then strSQLSum0 = " NULL "
            strSQLSum = strSQLSum0
        End If

        FormatSumForSQL = strSQLSum
    End Function

    ''' <summary>
    ''' Accepts only exactly two-digit day, two-digit month and four-digit year separated by dots,
    ''' parsed with the current culture. A single-digit day returns False.
    ''' </summary>
    Public Function CheckDate(ByVal strMyDate As String) As Boolean
        Dim myDateTime As Date
        Try
            myDateTime = Date.ParseExact(strMyDate, "dd.MM.yyyy", Nothing)
            CheckDate = True
        Catch oExp As Exception
            myDateTime = Nothing
            CheckDate = False
        End Try
    End Function

    ''' <summary>
    ''' Returns True when the date is today or earlier and False when it is later. Both sides are
    ''' fixed-width yyyyMMdd strings, so comparing them as strings orders them as dates.
    ''' </summary>
    Public Function CompareDateGTNow(ByVal strMyDate As String) As Boolean
        Dim strYear As String
        Dim strMonth As String
        Dim strDay As String
        Dim strCurrentDate As String
        Dim strInDate As String

        strYear = CStr(Year(Now))
        strMonth = IIf(Month(Now) < 10, "0", "") & CStr(Month(Now))
        strDay = IIf(DateAndTime.Day(Now) < 10, "0", "") & CStr(DateAndTime.Day(Now))
        strCurrentDate = strYear + strMonth + strDay

        strInDate = FormatDateForEqual(strMyDate)

        If strInDate > strCurrentDate Then
            CompareDateGTNow = False
        Else
            CompareDateGTNow = True
        End If
    End Function

    ''' <summary>
    ''' Reads the symbols again and warns when the decimal and grouping symbols are the same. In
    ''' that case the number filters and FormatSumForSQL could not tell them apart.
    ''' </summary>
    Public Function CheckNumbersOptions() As Boolean
        Call ReadRegionalOptions()

        If strDecimalSymbol = strDigitGroupingSymbol Then
            CheckNumbersOptions = False
            MsgBox("Разделитель целой и дробной частей числа и разделитель групп разрядов числа совпадают." + vbCrLf + _
                   "Для корректной работы программных средств внесите изменения в Пуск\Настройка\Панель управления\Язык и стандарты\Числа.", MsgBoxStyle.Information, "Сообщение")
        Else
            CheckNumbersOptions = True
        End If
    End Function

    ''' <summary>
    ''' Replaces each single quote with a double quote, so "it's" becomes "it"s". Because the
    ''' argument is ByRef, the caller's variable is also left trimmed.
    ''' </summary>
    Public Function CheckQuotes(ByRef strStr As String) As String
        Dim strCheckQuotes As String
        Dim strRes As String = ""
        Dim itmp As Integer
        Dim chrCHAR As String

        strCheckQuotes = ""
        strStr = Trim(strStr)

        For itmp = 1 To Len(strStr)
            chrCHAR = Mid(strStr, itmp, 1)
            If chrCHAR = "'" Then
                chrCHAR = """"
            End If
            strRes = strRes & chrCHAR
        Next itmp
        strCheckQuotes = strRes

        CheckQuotes = strCheckQuotes
    End Function

    ''' <summary>
    ''' Rearranges dd.MM.yyyy into yyyyMMdd by position, so the result can be compared as a string.
    ''' </summary>
    Public Function FormatDateForEqual(ByVal strDate As String) As String
        Dim dd As String
        Dim mm As String
        Dim yyyy As String

        yyyy = Mid(strDate, 7, 4)
        mm = Mid(strDate, 4, 2)
        dd = Mid(strDate, 1, 2)

        FormatDateForEqual = yyyy + mm + dd

    End Function

    ''' <summary>
    ''' Formats a Date as yyyyMMdd, padding month and day to two digits, and gives the same form as
    ''' FormatDateForEqual.
    ''' </summary>
    Public Function FormatDateToSting(ByVal dDate As Date) As String
        Dim strYear As String
        Dim strMonth As String
        Dim strDay As String
        Dim strDate As String

        strYear = CStr(Year(dDate))
        strMonth = IIf(Month(dDate) < 10, "0", "") & CStr(Month(dDate))
        strDay = IIf(DateAndTime.Day(dDate) < 10, "0", "") & CStr(DateAndTime.Day(dDate))

        strDate = strYear + strMonth + strDay

        FormatDateToSting = strDate
    End Function

    ''' <summary>
    ''' Same as FormatDateToSting, but with dashes (yyyy-MM-dd).
    ''' </summary>
    Public Function FormatDateToSting_Old(ByVal dDate As Date) As String
        Dim strYear As String
        Dim strMonth As String
        Dim strDay As String
        Dim strDate As String

        strYear = CStr(Year(dDate))
        strMonth = IIf(Month(dDate) < 10, "0", "") & CStr(Month(dDate))
        strDay = IIf(DateAndTime.Day(dDate) < 10, "0", "") & CStr(DateAndTime.Day(dDate))

        strDate = strYear + "-" + strMonth + "-" + strDay

        FormatDateToSting_Old = strDate
    End Function

#If Not VELVATIX Then ' the main program has its own (Common.VELVATIX.vb)
    ''' <summary>
    ''' Searches the current column of a DataGrid for a substring, moving away from the current row,
    ''' and selects the first matching row. pCNT is the row count, and columns to the left of
    ''' pStartCol cannot be searched. It returns True only when a match was selected.
    ''' </summary>
    Public Function FindInColNew(ByRef pFGrid As System.Windows.Forms.DataGrid, _
                                 ByVal pCNT As Integer, _
                                 ByVal pStartCol As Integer, _
                                 ByVal strFindText As String, _
                                 ByVal blnFindDirection As Boolean, _
                                 ByVal blnRegistr As Boolean) As Boolean
        Dim CNT As Integer
        Dim gcFindDataGridCell As New System.Windows.Forms.DataGridCell
        Dim i As Integer
        Dim j As Integer
        Dim r, s As String


        FindInColNew = False

        i = 1
        j = pCNT - 1

        gcFindDataGridCell = pFGrid.CurrentCell
        ' The flag tells the caller whether a False result came from an unsearchable column rather
        ' than from finding no match.
        NSI.[GLOBAL].IsColForSeekSelected = True

        If gcFindDataGridCell.ColumnNumber < pStartCol Then
            NSI.[GLOBAL].IsColForSeekSelected = False
            MsgBox("Колонка для поиска не выбрана.", MsgBoxStyle.Information, "Поиск по контексту в текущей колонке")
            Exit Function
        End If

        ' When searching backward, the loop steps by -1 toward row 0.
        If blnFindDirection = False Then
            i = -1
            j = 0
        End If

        ' The search starts one row past the current row and does not wrap around. With 10 rows
        ' and the current row at 3, a forward search checks rows 4 to 9.
        For CNT = pFGrid.CurrentRowIndex + i To j Step i

            ' Empty cells are skipped, and this includes DBNull cells, whose text is empty.
            If pFGrid.Item(CNT, gcFindDataGridCell.ColumnNumber).ToString.Trim.Length <> 0 Then

                ' Date cells are compared in dd.MM.yyyy form, so they match what the user sees
                ' typed.
                If pFGrid.Item(CNT, gcFindDataGridCell.ColumnNumber).GetType.FullName.ToString.ToUpper = "System.DateTime".ToString.ToUpper Then
                    r = Format(pFGrid.Item(CNT, gcFindDataGridCell.ColumnNumber), "dd.MM.yyyy")
                Else
                    r = pFGrid.Item(CNT, gcFindDataGridCell.ColumnNumber).ToString.Trim
                End If
                s = strFindText.ToString.Trim
                If Not blnRegistr Then
                    r = r.ToString.ToUpper
                    s = s.ToString.ToUpper
                End If
                ' An empty search text matches the first non-empty cell, because InStr returns the
                ' start position for an empty pattern.
                If InStr(1, r, s) <> 0 Then
                    FindInColNew = True
                    pFGrid.UnSelect(pFGrid.CurrentRowIndex)
                    pFGrid.CurrentRowIndex = CNT
                    pFGrid.Select(CNT)
                    Exit For
                End If
            End If
        Next CNT
    End Function
#End If

    ''' <summary>
    ''' Splits the command line on single spaces into user, password and database. Parameters with
    ''' no matching token keep their old values, and a double space makes an empty token, so "u  p"
    ''' sets sP to "" and sDB to "p".
    ''' </summary>
    Public Sub GetCommandLineArgs(ByRef sU As String, ByRef sP As String, ByRef sDB As String)
        Dim s() As String
        Dim strCommand As String
        Dim c As String = " "
        strCommand = Command()
        s = strCommand.Split(c.ToCharArray)
        sU = s(0).Trim
        If s.Length >= 2 Then sP = s(1).Trim
        If s.Length >= 3 Then sDB = s(2).Trim
    End Sub

    ''' <summary>
    ''' Tests the given server, database and temporary login by running U_LOGIN. It returns True
    ''' whenever the call completes, even when no user row comes back, and returns False after a
    ''' message on any exception.
    ''' </summary>
    Public Function CheckConnectBase(ByVal strSQLServerName, ByVal strDataBaseName, ByVal strSQLUserTmp_ID, ByVal strSQLUserTmp_PW) As Boolean
        Dim strTmpSql As String
        Dim DA As System.Data.SqlClient.SqlDataAdapter
        Dim dstTmpSql As System.Data.DataSet
        Dim ConnTmp As System.Data.SqlClient.SqlConnection

        Try
            ConnTmp = New System.Data.SqlClient.SqlConnection("database=" & strDataBaseName & "; " & _
                                                                "server=" & strSQLServerName & "; " & _
                                                                "Application Name =SELNEZO; " & _
                                                                "uid=" & strSQLUserTmp_ID & "; " & _
                                                                "pwd=" & strSQLUserTmp_PW & "; ")
            strTmpSql = "EXECUTE U_LOGIN @AppUserName, @AppUserPassword"
            dstTmpSql = New DataSet
            DA = New System.Data.SqlClient.SqlDataAdapter(strTmpSql, ConnTmp)
            DA.SelectCommand.Parameters.AddWithValue("@AppUserName", gAppUserName)
            DA.SelectCommand.Parameters.AddWithValue("@AppUserPassword", gAppUserPassword)
            DA.Fill(dstTmpSql, "USERSINFO")

            CheckConnectBase = True

        Catch oExp As Exception
            Call MsgError("Ошибка при проверке соединения с базой данных." & vbCrLf & vbCrLf & _
                          "Информация для соединения с базой данных не сохранена." & vbCrLf & vbCrLf & _
                           oExp.Message.ToString, "Сообщение об ошибке")
            CheckConnectBase = False
        Finally
            If ConnTmp IsNot Nothing Then ConnTmp.Close()
        End Try
    End Function

    ''' <summary>
    ''' Reads day, month and year from fixed 0-based positions of dd.MM.yyyy. DateSerial rolls
    ''' out-of-range parts over rather than failing, so day 32 becomes the 1st of the next month.
    ''' </summary>
    Public Function Convert_DDdotMMdotYYYY_To_Date(ByVal strDate As String) As Date
        Return DateSerial(System.Convert.ToInt32(strDate.Substring(6, 4)), _
                          System.Convert.ToInt32(strDate.Substring(3, 2)), _
                          System.Convert.ToInt32(strDate.Substring(0, 2)))
    End Function

    ''' <summary>
    ''' Returns a #yyyy-MM-dd# literal, or a fixed far-future literal for DBNull.
    ''' </summary>
    Public Function FormatDateForDBF(ByVal oDate As Object) As String
        Dim sDate As String
        Dim s As String
        Dim s1 As String

        If IsDBNull(oDate) Then
            Return "#2099-01-01#"
        Else
            sDate = Format(DateValue(CType(oDate, String)), "dd.MM.yyyy")
            ' The text becomes " 'yyyy-MM-dd' ", where year, month and day sit at positions 3, 8
            ' and 11. The three Mid calls below pick them out by those positions.
            sDate = FormatDateForSQL_Old(sDate)
            s = Mid(sDate, 3, 4)
            s1 = Mid(sDate, 8, 2)
            sDate = Mid(sDate, 11, 2)
            Return "#" & s & "-" & s1 & "-" & sDate & "#"
        End If

    End Function

    ''' <summary>
    ''' Picks one of three word forms by number. Index 0 is for numbers ending in 1, index 1 for
    ''' numbers ending in 2 to 4, and index 2 for the rest. Any number whose last two digits are 5
    ''' to 20 takes index 2, so 21 gives 0, 3 gives 1, and 12 and 111 give 2.
    ''' </summary>
    Public Function GetCorrectDeclension(ByRef intNumber As Integer, ByRef aDeclensions() As String) As String
        Dim strDeclension As String


        strDeclension = ""
        If (intNumber Mod 100) >= 5 And (intNumber Mod 100) <= 20 Then
            strDeclension = aDeclensions(2)
        Else
            Select Case (intNumber Mod 10)
                Case 1
                    strDeclension = aDeclensions(0)
                Case 2, 3, 4
                    strDeclension = aDeclensions(1)
                Case 5, 6, 7, 8, 9
                    strDeclension = aDeclensions(2)
                Case 0
                    strDeclension = aDeclensions(2)
                ' A negative number whose last digit is nonzero has a negative remainder, lands
                ' here and gets an empty string.
                Case Else
            End Select
        End If

        GetCorrectDeclension = strDeclension
    End Function
    ''' <summary>
    ''' With no return type declared, the result is an Object that holds the MsgBoxResult, Yes or
    ''' No.
    ''' </summary>
    Public Function MsgQuestion(ByVal Msg As String, ByVal Header As String)
        MsgQuestion = MsgBox(Msg, CType(MsgBoxStyle.YesNo + MsgBoxStyle.Question, MsgBoxStyle), Header)
    End Function

End Module
