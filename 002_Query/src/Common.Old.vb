Option Explicit On 

Imports System.Data.SqlClient

Module Common


#Region " Коллекция глобальных переменных приложения "

    Public gAppUserName As String = ""                  ' Login
    Public gAppUserPassword As String = ""              ' Password приложения (не SQL-Сервера)
    Public gSQLUserName As String = ""                  ' Login
    Public gSQLUserPassword As String = ""              ' Password SQL-сервера
    Public gUserRole As String = ""                     ' Роль 
    Public gUserName As String = ""                     ' Фамилия Пользователя

    Public gSQLServerName As String = ""
    Public gDataBaseName As String = ""


    ''' <summary>
    ''' This temporary login is used only to run U_LOGIN; the working connection uses gSQLUserName.
    ''' </summary>
    Public gSQLUserTmp_ID As String = ""
    Public gSQLUserTmp_PW As String = ""

    Public gAppSELNEZOPath As String = ""
    Public gCCFEAINIFileName As String = ""
    Public gCCFEASETFileName As String = ""
    Public gQueryPath As String = ""
    Public gQueryFileName As String = ""

    Public gCommandTimeout As Integer
    Public gMaxCount As Integer = 0
    Public gPreviewEnabled As Integer = 1
#End Region

#Region " Локальные переменные коллекции процедур "

    ''' <summary>
    ''' Filled by ReadRegionalOptions and Nothing until then. While it is Nothing, the sum filters
    ''' drop a typed separator instead of replacing it.
    ''' </summary>
    Public strDecimalSymbol As String
    Public strDigitGroupingSymbol As String
    Private CurrentMsgLine As String

#End Region

    ''' <summary>
    ''' Holds no connection string until MakeConnectionString replaces the instance.
    ''' </summary>
    Public gConString As SqlConnection = New SqlConnection()


#Region " Процедуры pаботы со строками "

    '*************************************************************/
    '*         Процедура осуществляет правильность ввода        */
    '*      числовых данных                                      */
    '*************************************************************/
    Sub Po_Snewm2002(ByVal RAZ As Integer)

        Dim sgr As Boolean
        Dim symbol As String
        Dim sig, preob As String
        Dim j As Integer

        sgr = True

        j = 1
        preob = ""

        Dim Lendbg As Integer



        Do

            symbol = Mid(preob, j, 1)

            preob = ""
            symbol = ""
            Lendbg = Len(preob)
            sig = "0"
            j = 1

        Loop Until sgr = True

    End Sub


    ''' <summary>
    ''' The symbols are read once. A change to the regional settings while the program runs takes
    ''' effect only after this runs again.
    ''' </summary>
    Public Sub ReadRegionalOptions()
        strDecimalSymbol = DefDecimalSymbol()
        strDigitGroupingSymbol = DefDigitGroupingSymbol()
    End Sub


    '*************************************************************/

    ' Форматный контроль сум
    ' RETURN VALUE : форматированный строковый тип суммы,
    '                количество целых разрядов с 
    '                разделителем групп разрядов
    '                (например, '123,234.21')

    '*      при выходе из поля ввода                             */
    '*************************************************************/
    Public Sub FormatInputSum(ByRef oTextBox As System.Windows.Forms.TextBox)

        Dim strSum As String
        Dim dSum As Decimal

        strSum = Trim(oTextBox.Text)
        ' Проверка на пустое значение сумм
        If (Len(Trim(strSum)) = 0) Then Exit Sub

        ' Проверка на правильность ввода типа numeric
        Try
            ' CType parses with the current culture, so the text must use the regional decimal
            ' symbol, which the Filtr procedures put in place. On failure the text is left as
            ' typed and focus returns to the box.
            dSum = CType(strSum, Decimal)
        Catch oExc As Exception
            MsgBox("Неверное значение суммы.", _
                MsgBoxStyle.OKOnly + MsgBoxStyle.Information, _
                "Форматный контроль сумм")
            oTextBox.Focus()
            Exit Sub
        End Try

        ' N2 rounds to two decimals and adds group separators: 1234.5 becomes "1,234.50" under
        ' en-US.
        strSum = dSum.ToString("N2")
        oTextBox.Text = strSum

    End Sub


    Public Sub FormatInputKURS(ByRef oTextBox As System.Windows.Forms.TextBox)

        Dim strSum As String
        Dim dSum As Decimal

        strSum = Trim(oTextBox.Text)
        ' Проверка на пустое значение сумм
        If (Len(Trim(strSum)) = 0) Then Exit Sub

        ' Проверка на правильность ввода типа numeric
        Try
            dSum = CType(strSum, Decimal)
        Catch oExc As Exception
            MsgBox("Неверное значение суммы.", _
                MsgBoxStyle.OKOnly + MsgBoxStyle.Information, _
                "Форматный контроль сумм")
            oTextBox.Focus()
            Exit Sub
        End Try

        ' Rates keep four decimals: 1.5 becomes "1.5000".
        strSum = dSum.ToString("N4")
        oTextBox.Text = strSum

    End Sub

    Public Sub FormatInputKOEF(ByRef oTextBox As System.Windows.Forms.TextBox)

        Dim strSum As String
        Dim dSum As Decimal

        strSum = Trim(oTextBox.Text)
        ' Проверка на пустое значение сумм
        If (Len(Trim(strSum)) = 0) Then Exit Sub

        ' Проверка на правильность ввода типа numeric
        Try
            dSum = CType(strSum, Decimal)
        Catch oExc As Exception
            MsgBox("Неверное значение суммы.", _
                MsgBoxStyle.OKOnly + MsgBoxStyle.Information, _
                "Форматный контроль сумм")
            oTextBox.Focus()
            Exit Sub
        End Try

        ' Coefficients keep eight decimals: 0.5 becomes "0.50000000".
        strSum = dSum.ToString("N8")
        oTextBox.Text = strSum

    End Sub

    '*************************************************************/
    '*                                                           */
    '*          Определение символа для отделения            */
    '*                        дробно4асти числа
    '*                                                           */
    '*************************************************************/
    Public Function DefDecimalSymbol() As String

        Dim sStr As String
        Dim sSimvol As String
        Dim dSumm As Double

        dSumm = 123456789.12
        sStr = dSumm.ToString("N2")
        ' Удаление пробелов слева и справа
        sStr = Trim(sStr)
        ' Formats a known value with N2 under the current culture and takes the third character
        ' from the end, which is the separator before the two fraction digits. Under en-US,
        ' "123,456,789.12" has 14 characters and position 12 is ".".
        sSimvol = Mid(sStr, Len(sStr) - 2, 1)
        Return sSimvol

    End Function
    Public Function DefDigitGroupingSymbol() As String

        Dim sStr As String
        Dim sSimvol As String
        Dim dSumm As Double

        dSumm = 123456789.12
        sStr = dSumm.ToString("N2")
        ' Удаление пробелов слева и справа
        sStr = Trim(sStr)
        ' Position 4 is the first group separator only with three-digit grouping, as in
        ' "123,456,789.12". When the culture uses no grouping, position 4 is the digit 4 and an
        ' empty string is returned. A separator longer than one character yields only its first
        ' character.
        sSimvol = Mid(sStr, 4, 1)
        If (InStr(1, "0123456789", sSimvol, CompareMethod.Binary) <> 0) Then
            sSimvol = ""
        End If
        Return sSimvol

    End Function
#End Region


    Public Sub MsgInf(ByVal Msg As String, ByVal Header As String)
        MsgBox(Msg, MsgBoxStyle.Information + MsgBoxStyle.OKOnly, Header)
    End Sub

    Public Sub SelText(ByVal Text As System.Windows.Forms.TextBox)

        ' TypeOf returns False for Nothing, so a Nothing argument is ignored.
        If TypeOf (Text) Is System.Windows.Forms.TextBox Then
            Text.SelectAll()
            Text.Refresh()
        End If

    End Sub


    Public Sub MsgError(ByVal Msg As String, ByVal Header As String)

        Beep()  ' Звуковой сигнал

        MsgBox(Msg, MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Header)

    End Sub


    '*************************************************************************************************/
    '*                                                                                               */
    '*          Процедура: Формирование пространственно-временной метки                             */
    '*          Возвращаемое значение:   строка                                                      */
    '*              формат метки (отладка SQL-запросов):                                             */
    '*                  'ГГГГ-ММ-ДД'                                                                 */
    '*          Пример:                                                                              */
    '*                  '2002-02-02'                                                                 */
    '*                                                                                               */
    '*************************************************************************************************/
    Public Function TimeStamp(ByVal Datetime As String) As String

        Dim strDay As String
        Dim strMonth As String
        Dim strYear As String
        Dim strTimeStamp As String
        Dim dDatetime As Date

        ' Получение текущей даты
        If Datetime = vbNullString Then
            dDatetime = Date.Now
        Else
            If IsDate(Datetime) Then
                dDatetime = CType(Datetime, Date)
            Else
                dDatetime = Date.Now
            End If
        End If

        ' Определение значений составных частей даты
        strYear = dDatetime.Year.ToString
        ' Month and day are padded to two digits. The single quotes added below are part of the
        ' result, so it can go straight into SQL text.
        strMonth = IIf(dDatetime.Month < 10, "0", "").ToString() + dDatetime.Month.ToString
        strDay = IIf(dDatetime.Day < 10, "0", "").ToString() + dDatetime.Day.ToString

        ' Формирование полной метки даты и времени
        strTimeStamp = "'" & strYear & "-" & strMonth & "-" & strDay & "'"

        TimeStamp = strTimeStamp

    End Function

    '********************************************************/
    '  Процедура определяет разделитель частей даты
    '   и разделитель дня, месяца, года
    Public Function GetDateMask() As String

        Dim maskfr As String        ' Маска формата
        Dim ii As Integer
        Dim sngfr As String         ' Признак разделителя 
        Dim sdate As String

        sdate = Format(Date.Now, "Short Date")
        sngfr = ""
        For ii = 1 To Len(sdate)

            ' Codes 48 to 57 are the digits 0 to 9. Each digit becomes # and every other character
            ' is escaped with a backslash, so a dd.MM.yyyy short date gives ##\.##\.####. The mask
            ' follows today's date text, so in cultures without leading zeros its length changes
            ' from day to day.
            If Asc(Mid(sdate, ii, 1)) >= 48 And _
                Asc(Mid(sdate, ii, 1)) <= 57 Then
                sngfr = sngfr & "#"        ' Символ разделит дня (янв. 25 12  1998 )
            Else
                sngfr = sngfr & "\" & Mid(sdate, ii, 1)
            End If

        Next
        maskfr = sngfr
        Return maskfr

    End Function
    Public Sub FiltrInputSum(ByRef oTextBox As System.Windows.Forms.TextBox)

        Dim strTmp, strChar As String
        Dim j As Integer
        Dim n As Integer
        Dim iExitTextAndCursorPosition As Integer

        'Фильтрация ввода поля типа SUM() с восстановлением позиции курсора
        'при вводе допустимых символов.
        '
        '***  Procedure: FiltrInputSum

        ' n - указатель на последний символ, 
        '         импортированный во входную строку,
        ' strTmp - строковая переменная, где создается строка,
        '         передаваемая на выход процедуры;
        ' strChar - строковая переменная для очередного символа 
        '          из входной строки;
        ' j - счетчик длины входной строки.

        iExitTextAndCursorPosition = oTextBox.SelectionStart

        oTextBox.Text = Trim(oTextBox.Text)       ' Убираем лишние пробелы

        ' Умолчательное присвоение отсутствия десятичной запятой
        n = 0
        ' Обнуление строки на выходе
        strTmp = ""

        ' Проверка на случай пустоты строки
        If Len(oTextBox.Text) <> 0 Then
            ' Цикл по длине входной строки
            For j = 1 To Len(oTextBox.Text)
                ' Выделение очередного символа из входной строки
                strChar = Mid(oTextBox.Text, j, 1)
                ' Проверка типа выделенного символа
                If (InStr(1, "0123456789.,", strChar, CompareMethod.Binary) <> 0) Then

                    ' Разделитель целой и дробной части
                    If strChar = "." Or strChar = "," Then
                        ' Either "." or "," becomes the regional decimal symbol, because the later
                        ' CType to Decimal parses with the current culture. A comma typed as a
                        ' group separator is turned into the decimal symbol as well.
                        strChar = strDecimalSymbol
                    End If

                    ' Символ является допустимым
                    strTmp = strTmp + strChar
                Else
                    ' Every dropped character moves the caret back one, not only those left of it.
                    ' "1a2b34" with the caret at 4 becomes "1234" with the caret at 2.
                    iExitTextAndCursorPosition -= 1
                End If

            Next j

        End If
        oTextBox.Text = strTmp
        ' A caret position of 0 or less falls back to 1.
        If iExitTextAndCursorPosition > 0 Then
            oTextBox.SelectionStart = iExitTextAndCursorPosition
        Else
            oTextBox.SelectionStart = 1
        End If
    End Sub
    '***********************************************************************/

    Public Sub FiltrInputNumber(ByRef oTextBox As System.Windows.Forms.TextBox)

        Dim strTmp, strChar As String
        Dim n As Integer
        Dim j As Integer
        Dim iExitTextAndCursorPosition As Integer

        ' Фильтрация ввода поля типа integer

        ' n - указатель последний символ, импортированный во входную строку,
        ' strTmp - строковая переменная, где создается строка, 
        '         передаваемая на выход процедуры,
        ' strChar - строковая переменная для очередного символа из входной строки,
        ' j - счетчик длины входной строки.

        ' Сохранение позиции курсора
        iExitTextAndCursorPosition = oTextBox.SelectionStart

        oTextBox.Text = Trim(oTextBox.Text)       ' Убираем лишние пробелы

        ' Умолчательное отсутствие десятичной запятой
        n = 0

        ' Обнуление строки на выходе
        strTmp = ""

        ' Проверка на случай пустоты строки
        If Len(oTextBox.Text) <> 0 Then

            ' Цикл по длине входной строки 
            For j = 1 To Len(oTextBox.Text)

                ' Выделение очередного символа из входной строки
                strChar = Mid(oTextBox.Text, j, 1)

                ' Проверка типа выделенного символа
                If (InStr(1, "0123456789", strChar, CompareMethod.Binary) <> 0) Then

                    ' Символ является допустимым
                    strTmp = strTmp + strChar

                Else
                    iExitTextAndCursorPosition -= 1
                End If

            Next j

        End If

        oTextBox.Text = strTmp
        If iExitTextAndCursorPosition > 0 Then
            oTextBox.SelectionStart = iExitTextAndCursorPosition
        Else
            oTextBox.SelectionStart = 1
        End If

    End Sub

    ''' <summary>
    ''' Runs U_LOGIN under the temporary SQL login to map the application user to a SQL login.
    ''' Returns 0 when the user is found, mapped and has rows in the second result set, and 8 when
    ''' either result set is empty. It returns 12 when no SQL login is mapped and 16 on any
    ''' exception, including a connection failure.
    ''' </summary>
    Public Function CheckSecurity() As Integer

        Dim oSQLConnection As SqlConnection
        Dim oSqlDataAdapter As SqlDataAdapter
        Dim oUsersInfo As DataSet
        Dim oUserRow As DataRow
        Dim strSQL As String

        Try
            ' Built from the temporary credentials, not from gSQLUserName, which this function is
            ' about to fill.
            oSQLConnection = New SqlConnection("database=" + gDataBaseName + _
                                               "; server=" + gSQLServerName + _
                                               "; Application Name =SELNEZO" + _
                                               "; uid=" + gSQLUserTmp_ID + _
                                               "; pwd=" + gSQLUserTmp_PW + _
                                               "; ")

            ' Определение SQL-запроса
            strSQL = "EXECUTE U_LOGIN @UserName, @UserPassword"

            ' Заполнение DataSet-а DS_USERS
            oUsersInfo = New DataSet()
            oSqlDataAdapter = New SqlDataAdapter(strSQL, oSQLConnection)
            ' If() turns a Nothing global into an empty string, so both parameters always carry a
            ' string value.
            oSqlDataAdapter.SelectCommand.Parameters.AddWithValue("@UserName", If(gAppUserName, ""))
            oSqlDataAdapter.SelectCommand.Parameters.AddWithValue("@UserPassword", If(gAppUserPassword, ""))
            ' Fill opens the closed connection itself and closes it when done. The first result
            ' set becomes table USERSINFO and the second USERSINFO1; the code reads them by index.
            oSqlDataAdapter.Fill(oUsersInfo, "USERSINFO")

            If oUsersInfo.Tables(0).Rows.Count = 0 Then
                MsgBox("Неверная учётная информация." & ControlChars.CrLf & _
                       "Проверьте правильность ввода следующей информации:" & ControlChars.CrLf & _
                       "- Имя Пользователя " & ControlChars.CrLf & _
                       "- Пароль Пользователя ", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, "Сообщение")
                Return 8
            End If


            ' Only the first row of the first result set is used; further rows are ignored.
            oUserRow = oUsersInfo.Tables(0).Rows.Item(0)

            ' A row where SQL_UNAME or SQL_PW is NULL is reported as unmapped, returning 12.
            If (IsDBNull(oUserRow.Item("SQL_UNAME")) Or IsDBNull(oUserRow.Item("SQL_PW"))) Then
                ' Для обоих не было заполнено 
                MsgBox("Для Пользователя программных средств ВК УВЭД (" & gAppUserName & ")" & _
                       ControlChars.CrLf & _
                       "не было установлено соответствие с Пользователем SQL Server." & ControlChars.CrLf & _
                       "Обратитесь к Администратору программных средств или " & ControlChars.CrLf & _
                       "установите соответствие самостоятельно с помощью приложения " & ControlChars.CrLf & _
                       """" & "Администратор Пользователей программных средств" & """" & " (USER_AUT.EXE)", _
                       MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Сообщение")
                Return 12

            Else

                ' Пользователь однозначно определён 
                gSQLUserName = oUserRow("SQL_UNAME")
                gSQLUserPassword = oUserRow("SQL_PW")
                gUserRole = oUserRow("ROLE")
                gUserName = oUserRow("NAME")

            End If

            ' Проверка наличия пользователя у УВЭД
            If oUsersInfo.Tables(1).Rows.Count = 0 Then
                MsgBox("Пользователю не предоставлен доступ ни к одному из Участников ВЭД." & _
                         ControlChars.CrLf & _
                         "Обратитесь к Администратору программных средств или " & _
                         ControlChars.CrLf & _
                         "предоставьте доступ самостоятельно с помощью приложения " + _
                         ControlChars.CrLf & _
                         """" & "Администратор Пользователей программных средств" & """" & " (ADMIN.EXE)", _
                         MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Сообщение")
                Return 8
            End If

            Return 0
        Catch oExc As Exception
            MsgError("Ошибка чтения информации из таблицы U_USERS." & ControlChars.CrLf _
                                & oExc.Message.ToString(), "Сообщение об ошибке")
            Return 16
        Finally
            ' The variable stays Nothing when the SqlConnection constructor throws on a malformed
            ' connection string, hence the check.
            If oSQLConnection IsNot Nothing Then
                oSQLConnection.Close()
            End If
        End Try

    End Function


    ''' <summary>
    ''' Must run after CheckSecurity has returned 0, since it reads gSQLUserName and
    ''' gSQLUserPassword set there. Connect Timeout is in seconds, so an unreachable server can
    ''' block an Open for up to 1000 seconds.
    ''' </summary>
    Public Sub MakeConnectionString()

        gConString = New SqlClient.SqlConnection("database=" + gDataBaseName + _
                                               "; server=" + gSQLServerName + _
                                               "; Application Name =SELNEZO" + _
                                               "; uid=" + gSQLUserName + _
                                               "; pwd=" + gSQLUserPassword + _
                                               "; Connect Timeout = 1000")

    End Sub
    ''' <summary>
    ''' Keeps digits and the separators . / - only. FormatInputDate_cb later ignores these
    ''' separators and reads the digits alone.
    ''' </summary>
    Sub FiltrInputDate_cb(ByRef oComboBox As System.Windows.Forms.ComboBox)

        Dim strTmp, strChar As String
        Dim j As Integer

        'Фильтрация ввода поля типа DATETIME() 
        '
        '***  Процедура: FiltrDateTime
        '
        Dim n As Integer

        n = oComboBox.SelectionStart

        oComboBox.Text = Trim(oComboBox.Text)       ' Убираем лишние пробелы

        ' Обнуление строки на выходе
        strTmp = ""

        ' Проверка на случай пустоты строки
        If Len(oComboBox.Text) <> 0 Then

            ' Цикл по длине входной строки
            For j = 1 To Len(oComboBox.Text)

                ' Выделение очередного символа из входной строки
                strChar = Mid(oComboBox.Text, j, 1)

                ' Проверка типа выделенного символа
                If (InStr(1, "0123456789./-", strChar, CompareMethod.Binary) <> 0) Then

                    ' Символ является допустимым
                    strTmp = strTmp + strChar

                Else
                    n -= 1
                End If

            Next j

        End If

        oComboBox.Text = strTmp
        If n > 0 Then
            oComboBox.SelectionStart = n
        Else
            oComboBox.SelectionStart = 1
        End If

    End Sub

    Public Sub FiltrInputNumber_cb(ByRef oTextBox As System.Windows.Forms.ComboBox)

        Dim strTmp, strChar As String
        Dim n As Integer
        Dim j As Integer
        Dim iExitTextAndCursorPosition As Integer

        'Фильтрация ввода поля типа integer с восстановлением позиции курсора
        'при вводе недопустимых символов.
        '

        iExitTextAndCursorPosition = oTextBox.SelectionStart

        oTextBox.Text = Trim(oTextBox.Text)       ' Убираем лишние пробелы

        ' Умолчательное отсутствие десятичной запятой
        n = 0

        ' Обнуление строки на выходе
        strTmp = ""

        ' Проверка на случай пустоты строки
        If Len(oTextBox.Text) <> 0 Then

            ' Цикл по длине входной строки 
            For j = 1 To Len(oTextBox.Text)

                ' Выделение очередного символа из входной строки
                strChar = Mid(oTextBox.Text, j, 1)

                ' Проверка типа выделенного символа
                If (InStr(1, "0123456789", strChar, CompareMethod.Binary) <> 0) Then

                    ' Символ является допустимым
                    strTmp = strTmp + strChar

                Else
                    iExitTextAndCursorPosition -= 1
                End If

            Next j

        End If

        oTextBox.Text = strTmp
        If iExitTextAndCursorPosition > 0 Then
            oTextBox.SelectionStart = iExitTextAndCursorPosition
        Else
            oTextBox.SelectionStart = 1
        End If

    End Sub


    '*************************************************************/
    '*                                                           */
    '*          Фильтрация ввода поля типа SUM() при возможности */
    '*         ввода в поле начального знака (минуса)
    '*                                                           */
    '*************************************************************/
    Sub FiltrInputSumMinus_cb(ByRef oTextBox As System.Windows.Forms.ComboBox)

        ' The minus is accepted in any position and any number of times. The Decimal conversion in
        ' FormatInputSum_cb is what rejects a misplaced one.
        Dim strTmp, strChar As String
        Dim j As Integer
        Dim n As Integer
        Dim iPos As Integer

        iPos = oTextBox.SelectionStart

        oTextBox.Text = Trim(oTextBox.Text)       ' Убираем лишние пробелы

        ' Умолчательное присвоение отсутствия десятичной запятой
        n = 0

        ' Обнуление строки на выходе
        strTmp = ""

        ' Проверка на случай пустоты строки
        If (Len(oTextBox.Text) <> 0) Then

            ' Цикл по длине входной строки
            For j = 1 To Len(oTextBox.Text)

                ' Выделение очередного символа из входной строки
                strChar = Mid(oTextBox.Text, j, 1)

                ' Проверка типа выделенного символа
                If (InStr(1, "0123456789-.,", strChar, CompareMethod.Binary) <> 0) Then

                    ' Разделитель целой и дробной части
                    If strChar = "." Or strChar = "," Then
                        strChar = strDecimalSymbol
                    End If

                    ' Символ является допустимым
                    strTmp = strTmp + strChar

                Else
                    iPos -= 1
                End If

            Next j

        End If

        oTextBox.Text = strTmp
        If iPos > 0 Then
            oTextBox.SelectionStart = iPos
        Else
            oTextBox.SelectionStart = 1
        End If

    End Sub


    '   Форматный контроль даты
    Sub FormatInputDate_cb(ByRef oComboBox As System.Windows.Forms.ComboBox)

        Dim strYear As String
        Dim strMonth As String
        Dim strDay As String
        Dim strWorkString As String
        Dim strDate As String
        Dim size As Integer
        Dim j As Integer
        Dim strChar As String
        Dim iYear As String

        ' Удаление пробелов слева и справа
        oComboBox.Text = Trim(oComboBox.Text)
        ' Выделение только числовых символов
        For j = 1 To Len(oComboBox.Text)

            ' Выделение очередного символа из входной строки
            strChar = Mid(oComboBox.Text, j, 1)
            ' Проверка типа выделенного символа
            If (InStr(1, "0123456789", strChar, CompareMethod.Binary) <> 0) Then
                ' Символ является допустимым
                strWorkString = strWorkString + strChar
            End If
        Next j
        ' Определение длины строки
        size = Len(Trim(strWorkString))
        ' Only the digits count: six digits mean DDMMYY and eight mean DDMMYYYY. Separators are
        ' ignored, so day and month must always be typed with two digits. Text with no digits at
        ' all, letters only included, leaves here unchanged and without a message.
        Select Case size
            Case 0

                Exit Sub

            Case 6

                iYear = Mid(strWorkString, 5, 2)

                ' Two-digit years 78 to 99 map to 19xx, and 00 to 77 map to 20xx. So 010299 gives
                ' 01.02.1999 and 010277 gives 01.02.2077.
                If CType(iYear, Integer) >= 78 Then
                    strYear = "19"
                Else
                    strYear = "20"
                End If

                strDate = Mid(strWorkString, 1, 2) + "." + Mid(strWorkString, 3, 2) + "." + strYear + Mid(strWorkString, 5, 2)

            Case 8

                ' Формат даты DD.MM.YYYY
                strDate = Mid(strWorkString, 1, 2) + "." + Mid(strWorkString, 3, 2) + "." + Mid(strWorkString, 5, 4)

            Case Else
                MsgBox("Неверный формат даты.", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, "Форматный контроль даты")
                oComboBox.Focus()
                Exit Sub

        End Select


        ' CheckDate also rejects dates that do not exist in the calendar, such as 30.02.
        If Not CheckDate(strDate) Then

            MsgBox("Неверное значение даты.", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, "Форматный контроль даты")
            oComboBox.Focus()
            Exit Sub

        End If


        If CType(Mid(strDate, 1, 2), Integer) > 31 Then

            MsgBox("Неверное значение порядкового номера дня в дате.", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, "Форматный контроль даты")
            oComboBox.Focus()
            Exit Sub

        End If

        If CType(Mid(strDate, 4, 2), Integer) > 12 Then

            MsgBox("Неверное значение порядкового номера месяца в дате.", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, "Форматный контроль даты")
            oComboBox.Focus()
            Exit Sub

        End If

        oComboBox.Text = strDate

    End Sub

    '*************************************************************/
    '*                                                           */
    '*                   Форматный контроль сумм                 */
    '*      при выходе из поля ввода
    '*      RETURN VALUE : форматированный строковый тип суммы,  */
    '*                     количество целых разрядов с разделителем*/
    '*                     групп разрядов (например,'123,234.21')
    '*                                                           */
    '*************************************************************/
    Sub FormatInputSum_cb(ByRef oTextBox As System.Windows.Forms.ComboBox)

        Dim strSum As String
        Dim dSum As Decimal

        strSum = Trim(oTextBox.Text)
        ' Проверка на пустое значение сумм
        If (Len(Trim(strSum)) = 0) Then Exit Sub

        ' Проверка на правильность ввода типа numeric
        Try
            dSum = CType(strSum, Decimal)
        Catch oExc As Exception
            MsgBox("Неверное значение суммы.", _
                MsgBoxStyle.OKOnly + MsgBoxStyle.Information, _
                "Форматный контроль сумм")
            oTextBox.Focus()
            Exit Sub
        End Try

        strSum = dSum.ToString("N2")
        oTextBox.Text = strSum

    End Sub


    ''' <summary>
    ''' Same character set as FiltrInputDate_cb; the separators kept here are dropped again by
    ''' FormatInputDate.
    ''' </summary>
    Sub FiltrInputDate(ByRef oTextBox As System.Windows.Forms.TextBox)

        Dim strTmp, strChar As String
        Dim j As Integer

        'Фильтрация ввода поля типа DATETIME() с восстановлением позиции курсора
        'при вводе недопустимых символов.
        '
        '***  Процедура: FiltrDateTime
        '
        Dim n As Integer

        n = oTextBox.SelectionStart

        oTextBox.Text = Trim(oTextBox.Text)       ' Убираем лишние пробелы

        ' Обнуление строки на выходе
        strTmp = ""

        ' Проверка на случай пустоты строки
        If Len(oTextBox.Text) <> 0 Then

            ' Цикл по длине входной строки
            For j = 1 To Len(oTextBox.Text)

                ' Выделение очередного символа из входной строки
                strChar = Mid(oTextBox.Text, j, 1)

                ' Проверка типа выделенного символа
                If (InStr(1, "0123456789./-", strChar, CompareMethod.Binary) <> 0) Then

                    ' Символ является допустимым
                    strTmp = strTmp + strChar

                Else
                    n -= 1
                End If

            Next j

        End If


        oTextBox.Text = strTmp
        If n > 0 Then
            oTextBox.SelectionStart = n
        Else
            oTextBox.SelectionStart = 1
        End If

    End Sub


    ''' <summary>
    ''' Same digit rules, year pivot at 78 and checks as FormatInputDate_cb, for a TextBox.
    ''' </summary>
    Public Sub FormatInputDate(ByRef oTextBox As System.Windows.Forms.TextBox)


        Dim strYear As String
        Dim strMonth As String
        Dim strDay As String
        Dim strWorkString As String
        Dim strDate As String
        Dim size As Integer
        Dim j As Integer
        Dim strChar As String
        Dim iYear As String

        ' Удаление пробелов слева и справа
        oTextBox.Text = Trim(oTextBox.Text)

        ' Выделение только числовых символов
        For j = 1 To Len(oTextBox.Text)

            ' Выделение очередного символа из входной строки
            strChar = Mid(oTextBox.Text, j, 1)

            ' Проверка типа выделенного символа
            If (InStr(1, "0123456789", strChar, CompareMethod.Binary) <> 0) Then

                ' Символ является допустимым
                strWorkString = strWorkString + strChar

            End If
        Next j

        ' Определение длины строки
        size = Len(Trim(strWorkString))

        Select Case size

            Case 0

                Exit Sub

            Case 6

                iYear = Mid(strWorkString, 5, 2)

                If CType(iYear, Integer) >= 78 Then
                    strYear = "19"
                Else
                    strYear = "20"
                End If

                strDate = Mid(strWorkString, 1, 2) + "." + Mid(strWorkString, 3, 2) + "." + strYear + Mid(strWorkString, 5, 2)


            Case 8

                ' Формат даты DD.MM.YYYY
                strDate = Mid(strWorkString, 1, 2) + "." + Mid(strWorkString, 3, 2) + "." + Mid(strWorkString, 5, 4)

            Case Else
                MsgBox("Неверный формат даты.", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, "Форматный контроль даты")
                oTextBox.Focus()
                Exit Sub

        End Select


        If Not CheckDate(strDate) Then

            MsgBox("Неверное значение даты.", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, "Форматный контроль даты")
            oTextBox.Focus()
            Exit Sub

        End If


        If CType(Mid(strDate, 1, 2), Integer) > 31 Then

            MsgBox("Неверное значение порядкового номера дня в дате.", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, "Форматный контроль даты")
            oTextBox.Focus()
            Exit Sub

        End If

        If CType(Mid(strDate, 4, 2), Integer) > 12 Then

            MsgBox("Неверное значение порядкового номера месяца в дате.", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, "Форматный контроль даты")
            oTextBox.Focus()
            Exit Sub

        End If

        oTextBox.Text = strDate

    End Sub


    Public Function FormatDateForSQL(ByVal strDate As String) As String

        Dim strOut As String
        Dim intLenText As Integer

        intLenText = Len(Trim(strDate))

        If (intLenText = 0) Then
            strOut = " NULL "

        Else
            ' Expects dd.MM.yyyy starting at the first character, as FormatInputDate produces,
            ' since positions are taken from the untrimmed text. DD.MM.YYYY becomes the quoted
            ' literal 'YYYY-MM-DD' with one space on each side. A blank value gives unquoted NULL.
            strOut = " '" + Mid(strDate, 7, 4) + "-" + Mid(strDate, 4, 2) + _
                      "-" + Mid(strDate, 1, 2) + "' "

        End If

        Return strOut

    End Function


    Public Function FormatSumForSQL(ByVal strSum As String) As String

        Dim strOut As String
        Dim strSymbol As String
        Dim intJ As Integer
        Dim intLast As Integer

        strSum = Trim(strSum)

        If (Len(Trim(strSum)) = 0) Then
            strOut = " NULL "
        Else
            intLast = Math.Max(InStrRev(strSum, "."), InStrRev(strSum, ","))
            For intJ = 1 To Len(strSum)
                strSymbol = Mid(strSum, intJ, 1)

                ' Проверка типа выделенного символа
                If (InStr(1, "0123456789.,", strSymbol, CompareMethod.Binary) <> 0) Then

                    ' Разделитель целой и дробной части
                    If (strSymbol = "." Or strSymbol = ",") Then
                        ' The last separator, "." or ",", becomes ".", the SQL decimal point, and
                        ' earlier ones are dropped as group separators. All other characters
                        ' are dropped, spaces used for grouping included, so "1 234,50" becomes
                        ' 1234.50. A non-blank result has no quotes and no surrounding spaces.
                        If intJ = intLast Then
                            strSymbol = "."
                        Else
                            strSymbol = ""
                        End If
                    End If

                    ' Символ является допустимым
                    strOut = strOut + strSymbol

                End If

            Next
            If Len(strOut) = 0 Then strOut = " NULL "
        End If

        Return strOut

    End Function

    '*************************************************************/
    '*                                                           */
    '*          Проверка выполнимости преобразования             */
    '*              strMyDate в системный тип даты               */
    '*              Дата представлена в виде строки формата      */
    '*              dd.MM.yyyy                                   */
    '*         Возможное возвращаемое значение:                  */
    '*              True - нет ошибки                            */
    '*              False - ошибка преобразования                */
    '*                                                           */
    '*************************************************************/
    Function CheckDate(ByVal strMyDate As String) As Boolean

        '   Проверка корректности даты
        Dim dMyDate As Date
        Dim cultProvider As System.IFormatProvider = Nothing

        Try

            ' Needs a two-digit day, a two-digit month and a four-digit year with literal points.
            ' In a custom format "." is not replaced by the culture's date separator. A Nothing
            ' provider means the current culture.
            dMyDate = Date.ParseExact(strMyDate, "dd.MM.yyyy", cultProvider)
            Return True

        Catch oExc As Exception

            dMyDate = Nothing
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns True when the date is today or earlier, and False when it is later than today.
    ''' strMyDate must be in dd.MM.yyyy form.
    ''' </summary>
    Public Function CompareDateGTNow(ByVal strMyDate As String) As Boolean

        Dim strCurrent As String
        Dim strDay As String
        Dim strMonth As String
        Dim strYear As String
        Dim strTmpDate As String

        ' Получение текущей даты
        strYear = CType(Year(Date.Now), String)
        strMonth = CType(IIf(Month(Date.Now) < 10, "0", ""), String) + CType(Month(Date.Now), String)
        strDay = CType(IIf(Day(Date.Now) < 10, "0", ""), String) + CType(Day(Date.Now), String)

        strCurrent = strYear + strMonth + strDay

        strTmpDate = FormatDateForEqual(strMyDate)

        ' A plain string comparison works here because both sides are eight-digit yyyyMMdd
        ' strings.
        If strTmpDate > strCurrent Then

            CompareDateGTNow = False
        Else
            CompareDateGTNow = True

        End If

    End Function

    '***************************************************************************/
    '*                                                                         */
    '*         Метод:   Проверка региональных настроек                         */
    '*         Возвращаемое значение:                                          */
    '*                  False - неверные региональные настройки                */
    '*                  True  - настройки в норме                              */
    '*                                                                         */
    '***************************************************************************/
    Function CheckNumbersOptions() As Boolean

        ReadRegionalOptions()

        ' Equal symbols would make typed amounts ambiguous for the Decimal conversions in the
        ' FormatInput procedures. An empty grouping symbol counts as different and passes. The
        ' call above also fills strDecimalSymbol, which the sum filters need.
        If (strDecimalSymbol = strDigitGroupingSymbol) Then

            CheckNumbersOptions = False
            MsgBox("Разделитель целой и дробной частей числа и " & _
               "разделитель групп разрядов числа " & _
               "совпадают." & ControlChars.CrLf & _
               "Для корректной работы программных средств внесите " & _
               "изменения в Пуск\Настройка\Панель управления\Язык и стандарты\Числа.", _
                MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Сообщение")
            Exit Function
        Else
            CheckNumbersOptions = True
        End If

    End Function


    '***************************************************************************/
    '*                                                                         */
    '*              обнаружение кавычки (') в строке                           */
    '*         Передаваемый параметр:                                          */
    '*              строка, в которой ведётся проверка                         */
    '*         Возвращаемое значение:                                          */
    '*              строка, в которой заменены все кавычки (') на (")         */
    '*                                                                         */
    '***************************************************************************/
    Function CheckQuotes(ByRef strStr As String) As String
        Dim strOut As String
        Dim j%
        Dim strTmp$, strSymbol$


        strOut = ""
        strTmp = ""
        ' strStr is ByRef, so the caller's own variable is trimmed too. The quote replacement
        ' appears only in the return value.
        strStr = Trim(strStr)
        For j = 1 To Len(strStr)
            strSymbol = Mid(strStr, j, 1)
            ' Each single quote becomes one double quote, so it's becomes it"s and the length does
            ' not change.
            If strSymbol = "'" Then
                strSymbol = """"
            End If

            strTmp = strTmp + strSymbol
        Next j

        strOut = strTmp

        Return strOut

    End Function

    '***************************************************************************/
    '*                                                                         */
    '*          Представление вида даты для проверки на                        */
    '*              больше-меньше                                              */
    '*              формат представления:                                      */
    '*                  ГГГГММДД                                               */
    '*                                                                         */
    '***************************************************************************/
    Public Function FormatDateForEqual(ByVal strDate As String) As String

        Dim strOut As String
        Dim strDay As String
        Dim strMonth As String
        Dim strYear As String

        strYear = Mid(strDate, 7, 4)
        strMonth = Mid(strDate, 4, 2)
        strDay = Mid(strDate, 1, 2)

        ' Year, month and day each have a fixed width, so comparing two results as text orders
        ' them by date. Input must be dd.MM.yyyy: DD.MM.YYYY gives YYYYMMDD.
        strOut = strYear + strMonth + strDay

        FormatDateForEqual = strOut

    End Function

    Public Function FormatDateToSting(ByVal dDate As Date) As String

        Dim strDay As String
        Dim strMonth As String
        Dim strYear As String

        Dim strOutDate As String
        Dim strOut As String


        strYear = CType(Year(dDate), String)
        strMonth = CType(IIf(Month(dDate) < 10, "0", ""), String) + CType(Month(dDate), String)
        strDay = CType(IIf(Day(dDate) < 10, "0", ""), String) + CType(Day(dDate), String)

        ' Returns yyyy-MM-dd without quotes or spaces, unlike TimeStamp and FormatDateForSQL.
        strOutDate = strYear & "-" & strMonth & "-" & strDay

        strOut = strOutDate

        FormatDateToSting = strOut

    End Function


    '***************************************************************************/
    '*                                                                         */
    '*          Представление вида даты                                        */
    '*              формат представления:                                      */
    '*                 DD.MM.YYYY                                              */
    '*                                                                         */
    '***************************************************************************/
    Public Function FormatDateForDDdotMMdotYYYY(ByVal dMyDate As Date) As String

        Dim strDay As String
        Dim strMonth As String
        Dim strYear As String

        Dim strOutDate As String
        Dim strOut As String


        strYear = dMyDate.Year.ToString
        strMonth = CType(IIf(dMyDate.Month < 10, "0", ""), String) + dMyDate.Month.ToString
        strDay = CType(IIf(dMyDate.Day < 10, "0", ""), String) + dMyDate.Day.ToString

        ' The output is the dd.MM.yyyy form that CheckDate, FormatDateForSQL and
        ' FormatDateForEqual read.
        strOutDate = strDay & "." & strMonth & "." & strYear

        strOut = strOutDate

        Return strOut

    End Function


    '*************************************************************************************************    
    '*                                                                                               
    '*          Процедура определения параметров запуска                                        
    '*              из командной строки (используется в процедуре START)
    '*              Входные параметры:
    '*                  отсутствуют
    '*              Выходные параметры:
    '*                  3 параметра строкового типа:
    '*                      sU - Имя пользователя
    '*                      sP - пароль Пользователя
    '*                      sDB - БД, к которой осуществлять доступ
    '*              Справка:
    '*                  в случае, если переданы не 3 параметра - или     
    '*                  0, или 1, или 2, то сиутуации обрабатываетс с       
    '*                  помощью процедуры( START)            
    '*                                                                                               
    '*************************************************************************************************
    Public Sub GetCommandLineArgs(ByRef sU As String, ByRef sP As String, ByRef sDB As String)

        Dim s As String
        Dim sFull As String   ' Вез разделителей
        Dim sSolo() As String

        s = " "
        sFull = Command()
        ' The command line is split on single spaces. Two spaces in a row give an empty element
        ' and shift the later values: "user  pass db" yields sU = user, sP = "" and sDB = pass. A
        ' value that itself holds a space cannot be passed.
        sSolo = sFull.Split(s.ToCharArray())

        ' Split always returns at least one element, so sU is always set, to an empty string when
        ' there are no arguments. When fewer values are given, sP and sDB keep whatever the caller
        ' had in them.
        sU = sSolo(0).Trim()

        If sSolo.Length >= 2 Then
            sP = sSolo(1).Trim()
        End If
        If sSolo.Length >= 3 Then
            sDB = sSolo(2).Trim()
        End If

    End Sub

    '***************************************************************************/
    '*                                                                         */
    '*      проверка информации в форме проверка соединения с БД               */
    '*      Передаваемые параметры:                                            */
    '*          - имя SQL-сервера                                              */
    '*          - имя Базы Данных                                              */
    '*          - Пароль Пользователя                                          */
    '*         Возвращаемое значение:                                          */
    '*          TRUE - пользователь ввёл верную информацию                     */
    '*          FALSE - пользователь ввёл неверную информацию                  */
    '*                                                                         */
    '***************************************************************************/
    Public Function CheckConnectBase(strSQLServerName As Object, _
                               strDataBaseName As Object, _
                               strSQLUserTmp_ID As Object, _
                               strSQLUserTmp_PW As Object) As Boolean

        Dim oSQLConnection As SqlConnection
        Dim oSqlDataAdapter As SqlDataAdapter
        Dim oUsersInfo As DataSet
        Dim strSQL As String

        Try
            ' The parameters are Object and joined with &, so a Nothing argument leaves an empty
            ' value in the connection string.
            oSQLConnection = New SqlConnection("database=" & strDataBaseName & "; server=" & strSQLServerName & _
                                                "; Application Name =SELNEZO" & _
                                               "; uid=" & strSQLUserTmp_ID & "; pwd=" & _
                                                strSQLUserTmp_PW & "; ")

            ' Определение SQL-запроса
            strSQL = "EXECUTE U_LOGIN @UserName, @UserPassword"

            ' Заполнение DataSet-а DS_USERS
            oUsersInfo = New DataSet()
            oSqlDataAdapter = New SqlDataAdapter(strSQL, oSQLConnection)
            oSqlDataAdapter.SelectCommand.Parameters.AddWithValue("@UserName", If(gAppUserName, ""))
            oSqlDataAdapter.SelectCommand.Parameters.AddWithValue("@UserPassword", If(gAppUserPassword, ""))
            oSqlDataAdapter.Fill(oUsersInfo, "USERSINFO")

            ' Success only means the connection opened and U_LOGIN ran. The returned rows are not
            ' examined, so True is also returned for an unknown application user or a wrong
            ' password.
            Return True
        Catch oExc As Exception
            MsgError("Ошибка при проверке соединения с базой данных." & vbCrLf & vbCrLf & _
                        "Информация для соединения с базой данных не сохранена." & vbCrLf & vbCrLf & _
                        oExc.Message.ToString(), "Сообщение об ошибке")
            Return False
        Finally
            If oSQLConnection IsNot Nothing Then
                oSQLConnection.Close()
            End If
        End Try

    End Function
End Module
