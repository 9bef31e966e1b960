' Loads three parts of a loan contract into SQL Server for a given PS_ID: a repayment schedule, a
' tranche, and a loan with its foreign counterparty. Each part goes through its own stored
' procedure. Each function builds its parameters from string fields through the VK helper methods
' and stops before touching the database if a required field is missing or a date fails the
' helper's check. Otherwise it opens the shared gConString connection, runs the procedure and maps
' the @RC output to a logged message. Each function returns 0 on success, one of its own
' validation codes, the procedure's @RC, or 1 when an exception is caught, and closes gConString
' in its Finally block. All three share one connection that each opens and closes itself, so calls
' must run one at a time.
Imports System.Text
Imports System.Data.SqlClient
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Namespace VELVATIX
Partial Public Class FrmLoadFormatCB
    Inherits System.Windows.Forms.Form

#Region " Подпрогрраммы разборки договора в SQL "
    'Мигрирование в SQL Graf Vozvr
    Private Function MigrateGrafVozvr_to_SQL(ByVal intPS_ID As Integer, ByVal ValkGrafVozv As String, ByVal D_GrafVozv As String, ByVal SumGrafVozv As String, ByVal ValkProcVozv As String, ByVal D_ProcPlatVozv As String, ByVal SumProcPlatVozv As String) As Integer
        ' Returns 0 when the schedule row is stored. Otherwise it returns 190 or 195 for a bad
        ' date, 180 for a missing currency, the @RC value reported by U_GRAF_VOZVR_LOAD_XML_CB, or
        ' 1 after an exception, and every non-zero outcome is also written through WriteError.
        Dim cmFill As SqlCommand

        'Возвращаемое значение функции (результат выполнения)
        Dim lngReturnValue As Integer

        'Результат выполнения макросов и подпрограммы
        Dim lngResult As Integer = 0

        'Установка на возвращаемое значение функции ошибки
        lngReturnValue = 0

        ' Validation codes are assigned one after another, so a later failure replaces an earlier
        ' one: if both dates return 3, the function returns 195, not 190, though both errors are
        ' logged.
        Try
            ' Вызываем хранимую процедуру
            cmFill = New SqlCommand()
            cmFill.CommandType = CommandType.StoredProcedure
            cmFill.CommandText = "U_GRAF_VOZVR_LOAD_XML_CB"
            cmFill.Connection = gConString
            ' @RC is declared as an Output Int parameter so its value can be read back after
            ' ExecuteNonQuery, and that value decides the function's result.
            cmFill.Parameters.Add(New SqlParameter("@RC", SqlDbType.Int, 4, ParameterDirection.Output, False, 10, 0, "", DataRowVersion.Current, Nothing))

            'Входные параметры 
            cmFill.Parameters.Add(New SqlParameter("@RESIDENT_ID", RESIDENT_ID))
            ' RESIDENT_ID is a member of the form, not an argument, so it must be set before any
            ' of these functions is called.
            cmFill.Parameters.Add(New SqlParameter("@PS_ID", intPS_ID))
            'Дата возврата в счёт основного долга
            lngResult = VK.MakeParameterSmallDateTime_FromString(cmFill, "@D_VOZV", D_GrafVozv, False, False)
            ' A helper result of 3 is treated as a date outside the range stated in the message;
            ' the parameter is still built, but the procedure will not run.
            If lngResult = 3 Then
                lngReturnValue = 190
                WriteError("Загрузка Графика возвратов: Дата возврата в счёт основного долга должна входить в диапазон дат от 01.01.1900 г. до 06.06.2079 г.: " & D_GrafVozv)
            End If
            'Сумма возврата в счёт основного долга 
            VK.MakeParameterDecimal_FromString(cmFill, "@SUM_VOZV", SumGrafVozv, False)
            ''Дата возврата в счёт процентных платежей
            lngResult = VK.MakeParameterSmallDateTime_FromString(cmFill, "@D_PROC", D_ProcPlatVozv, False, False)
            If lngResult = 3 Then
                lngReturnValue = 195
                WriteError("Загрузка Графика возвратов: Дата возврата в счёт процентных платежей должна входить в диапазон дат от 01.01.1900 г. до 06.06.2079 г.: " & D_ProcPlatVozv)
            End If
            'Сумма возврата в счёт процентных платежей
            VK.MakeParameterDecimal_FromString(cmFill, "@SUM_PROC", SumProcPlatVozv, False)
            'Валюта суммы к возврату в счёт основного долга
            lngResult = VK.MakeParameterString_FromString(cmFill, "@VALK", ValkGrafVozv, True, False, 0)
            ' A helper result of 1 is treated as a missing value. The principal currency is tried
            ' first and the interest-payment currency is used only when it is absent, so 180 is
            ' set only when both are missing.
            If lngResult = 1 Then
                'Валюта процентных платежей к возврату
                lngResult = VK.MakeParameterString_FromString(cmFill, "@VALK", ValkProcVozv, True, False, 0)
                If lngResult = 1 Then
                    lngReturnValue = 180
                    WriteError("Загрузка Графика возвратов: Отсутствует код валюты цены кредитного договора.")
                End If
            End If
            'Пользователь
            cmFill.Parameters.Add(New SqlParameter("@USER_ID", gAppUserName))

            ' Подключаемся к базе данных и выполняем хранимую процедуру 
            If lngReturnValue = 0 Then
                ' The connection is opened only when every local check passed, so a validation
                ' failure returns its own code without any database call.
                gConString.Open()
                cmFill.ExecuteNonQuery()

                ' Проверяем результат выполнения хранимой процедуры
                lngReturnValue = System.Convert.ToInt32(cmFill.Parameters("@RC").Value)
                ' Codes 2, 10, 20, 40, 100 and 200 have their own messages, and Case 0 does
                ' nothing. The final Case Is <> 0 logs any other code, which is still returned
                ' unchanged to the caller.
                Select Case lngReturnValue
                    Case 0       '  Все окейли
                    Case 2
                        WriteError("Загрузка Графика возвратов: ПС не найден.")
                    Case 10
                        WriteError("Загрузка Графика возвратов: ошибка при загрузке.")
                    Case 20
                        WriteError("Загрузка Графика возвратов: ошибка вычисления интендификатора Графика возвратов.")
                    Case 40
                        WriteError("Загрузка Графика возвратов: код валюты отсутствует в справочнике: " & ValkGrafVozv)
                    Case 100
                        WriteError("Загрузка Графика возвратов: ошибка при регистрации события.")
                    Case 200
                        WriteError("Загрузка Графика возвратов: ошибка при записи даты коррекции в ПС.")
                    Case Is <> 0
                        WriteError("Необработанный код возврата процедуры U_GRAF_VOZVR_LOAD_XML_CB: " & lngReturnValue.ToString)
                End Select
            End If

        Catch excError As System.Exception
            ' Any exception, including one from Open, ExecuteNonQuery or converting a DBNull @RC,
            ' is reduced to code 1 with its message logged.
            lngReturnValue = 1
            WriteError("Ошибка при загрузке Графика возвратов: " & vbCrLf & excError.Message.ToString)
        Finally
            ' Closing in Finally leaves the shared connection closed for the next call whether the
            ' procedure ran, validation stopped it or an exception occurred; closing a connection
            ' that was never opened does nothing.
            gConString.Close()
        End Try

        'Возвращаем значение функции ошибки (Возвращаемое значение процедуры)
        MigrateGrafVozvr_to_SQL = lngReturnValue

    End Function
    'Мигрирование в SQL Transh
    Private Function MigrateTranshK_to_SQL(ByVal intPS_ID As Integer, ByVal KSrokTr As String, ByVal Valk As String, ByVal SumTr As String) As Integer
        ' Follows the same flow as the schedule loader, for U_TRANSH_LOAD_XML_CB. It returns 0,
        ' 185 for a missing repayment-term code, 180 for a missing sum, the procedure's @RC, or 1
        ' after an exception.
        Dim cmFill As SqlCommand

        'Возвращаемое значение функции (результат выполнения)
        Dim lngReturnValue As Integer

        'Результат выполнения макросов и подпрограммы
        Dim lngResult As Integer = 0

        'Установка на возвращаемое значение функции ошибки
        lngReturnValue = 0

        Try
            ' Вызываем хранимую процедуру
            cmFill = New SqlCommand()
            cmFill.CommandType = CommandType.StoredProcedure
            cmFill.CommandText = "U_TRANSH_LOAD_XML_CB"
            cmFill.Connection = gConString
            cmFill.Parameters.Add(New SqlParameter("@RC", SqlDbType.Int, 4, ParameterDirection.Output, False, 10, 0, "", DataRowVersion.Current, Nothing))

            'Входные параметры 
            cmFill.Parameters.Add(New SqlParameter("@RESIDENT_ID", RESIDENT_ID))
            cmFill.Parameters.Add(New SqlParameter("@PS_ID", intPS_ID))
            'Код срока погашения Транша
            lngResult = VK.MakeParameterString_FromString(cmFill, "@KODP", KSrokTr, True, False, 0)
            ' The term code is required (the True argument), so an empty KSrokTr yields 185. The
            ' currency on the next call is passed with False and its result ignored, so a missing
            ' currency is left for the procedure to report.
            If lngResult = 1 Then
                lngReturnValue = 185
                WriteError("Загрузка Транша: Отсутствует код срока погашения Транша.")
            End If
            'Валюта
            VK.MakeParameterString_FromString(cmFill, "@VALK", Valk, False, False, 0)
            'Сумма Транша
            lngResult = VK.MakeParameterDecimal_FromString(cmFill, "@SUM_TR", SumTr, True)
            ' The sum is checked after the term code, so when both are missing the function
            ' returns 180 while logging both errors.
            If lngResult = 1 Then
                lngReturnValue = 180
                WriteError("Загрузка Транша: Отсутствует cумма Транша.")
            End If
            'Пользователь
            cmFill.Parameters.Add(New SqlParameter("@USER_ID", gAppUserName))

            ' Подключаемся к базе данных и выполняем хранимую процедуру 
            If lngReturnValue = 0 Then
                gConString.Open()
                cmFill.ExecuteNonQuery()

                ' Проверяем результат выполнения хранимой процедуры
                lngReturnValue = System.Convert.ToInt32(cmFill.Parameters("@RC").Value)
                ' Code 40 covers a term code that is absent from the reference table or does not
                ' match how the PS is identified, and 50 covers an unknown currency. The other
                ' codes carry the same meaning as in the schedule loader.
                Select Case lngReturnValue
                    Case 0       '  Все окейли
                    Case 2
                        WriteError("Загрузка Транша: ПС не найден.")
                    Case 10
                        WriteError("Загрузка Транша: ошибка при загрузке.")
                    Case 20
                        WriteError("Загрузка Транша: ошибка вычисления интендификатора Транша.")
                    Case 40
                        WriteError("Загрузка Транша: код срока погашения отсутствует в справочнике или не соответствует идентификации ПС (по 117-И или по 138-И): " & KSrokTr)
                    Case 50
                        WriteError("Загрузка Транша: код валюты отсутствует в справочнике: " & Valk)
                    Case 100
                        WriteError("Загрузка Транша: ошибка при регистрации события.")
                    Case 200
                        WriteError("Загрузка Транша: ошибка при записи даты коррекции в ПС.")
                    Case Is <> 0
                        WriteError("Необработанный код возврата процедуры U_TRANSH_LOAD_XML_CB: " & lngReturnValue.ToString)
                End Select
            End If

        Catch excError As System.Exception
            lngReturnValue = 1
            WriteError("Ошибка при загрузке Транша: " & vbCrLf & excError.Message.ToString)
        Finally
            ' As in the other loaders, the shared connection is closed here on every path.
            gConString.Close()
        End Try

        'Возвращаем значение функции ошибки (Возвращаемое значение процедуры)
        MigrateTranshK_to_SQL = lngReturnValue

    End Function
    'Мигрирование в SQL Zaimov
    Private Function MigrateZaimK_to_SQL(ByVal intPS_ID As Integer, ByVal NameIn_PartKredit As String, ByVal KStrIn_PartKredit As String, ByVal ValKredit As String, ByVal SumKredit As String, ByVal Dolia As String) As Integer
        ' Loads the loan with its foreign counterparty through U_ZAIM_LOAD_XML_CB. Counterparty
        ' name, country code and currency are required, while the declared price and the interest
        ' sum (taken from Dolia) are passed with False and their helper results ignored.
        Dim cmFill As SqlCommand

        'Возвращаемое значение функции (результат выполнения)
        Dim lngReturnValue As Integer

        'Результат выполнения макросов и подпрограммы
        Dim lngResult As Integer = 0

        'Установка на возвращаемое значение функции ошибки
        lngReturnValue = 0

        Try
            ' Вызываем хранимую процедуру
            cmFill = New SqlCommand()
            cmFill.CommandType = CommandType.StoredProcedure
            cmFill.CommandText = "U_ZAIM_LOAD_XML_CB"
            cmFill.Connection = gConString
            cmFill.Parameters.Add(New SqlParameter("@RC", SqlDbType.Int, 4, ParameterDirection.Output, False, 10, 0, "", DataRowVersion.Current, Nothing))

            'Входные параметры 
            cmFill.Parameters.Add(New SqlParameter("@RESIDENT_ID", RESIDENT_ID))
            cmFill.Parameters.Add(New SqlParameter("@PS_ID", intPS_ID))
            'Наименование Иностранного Контрагента
            lngResult = VK.MakeParameterString_FromString(cmFill, "@IN_PART__NAMEP", NameIn_PartKredit, True, False, 0)
            ' Missing-field codes are 190 for the name, 200 for the country and 210 for the
            ' currency; with the name and currency both empty, the function returns 210 and logs
            ' two errors.
            If lngResult = 1 Then
                lngReturnValue = 190
                WriteError("Загрузка Займа: Отсутствует наименование Иностранного Контрагента.")
            End If
            'Код страны Иностранного Контрагента
            lngResult = VK.MakeParameterString_FromString(cmFill, "@IN_PART__KODS", KStrIn_PartKredit, True, False, 0)
            If lngResult = 1 Then
                lngReturnValue = 200
                WriteError("Загрузка Займа: Отсутствует код страны Иностранного Контрагента.")
            End If
            'Валюта заявленной цёны кредитного договора
            lngResult = VK.MakeParameterString_FromString(cmFill, "@VALK", ValKredit, True, False, 0)
            If lngResult = 1 Then
                lngReturnValue = 210
                WriteError("Загрузка Займа: Отсутствует код валюты цены кредитного договора.")
            End If
            'Заявленная цёна кредитного договора
            VK.MakeParameterDecimal_FromString(cmFill, "@SUMP", SumKredit, False)
            'Сумма процентов по займу
            VK.MakeParameterDecimal_FromString(cmFill, "@SUM_PROC", Dolia, False)
            'Пользователь
            cmFill.Parameters.Add(New SqlParameter("@USER_ID", gAppUserName))

            ' Подключаемся к базе данных и выполняем хранимую процедуру 
            If lngReturnValue = 0 Then
                gConString.Open()
                cmFill.ExecuteNonQuery()

                ' Проверяем результат выполнения хранимой процедуры
                lngReturnValue = System.Convert.ToInt32(cmFill.Parameters("@RC").Value)
                Select Case lngReturnValue
                    Case 0       '  Все окейли
                    Case 2
                        WriteError("Загрузка Займа: ПС не найден.")
                    Case 10
                        WriteError("Загрузка Займа: ошибка при загрузке.")
                    Case 20
                        WriteError("Загрузка Займа: ошибка вычисления интендификатора Займа.")
                    Case 40
                        WriteError("Загрузка Займа: код валюты отсутствует в справочнике: " & ValKredit)
                    ' Codes 91 to 93 come from the counterparty part of the procedure: an unknown
                    ' country, a failure computing the counterparty identifier, or a failure
                    ' adding the counterparty.
                    Case 91
                        WriteError("Загрузка Займа: код страны Иностранного контрагента отсутствует в справочнике: " & KStrIn_PartKredit)
                    Case 92
                        WriteError("Загрузка Займа: ошибка при вычислении идентификатора Иностранного контрагента.")
                    Case 93
                        WriteError("Загрузка Займа: ошибка при добавлении Иностранного контрагента.")
                    Case 100
                        WriteError("Загрузка Займа: ошибка при регистрации события.")
                    Case 200
                        WriteError("Загрузка Займа: ошибка при записи даты коррекции в ПС.")
                    ' Any other non-zero code is logged as unhandled and returned as is.
                    Case Is <> 0
                        WriteError("Необработанный код возврата процедуры U_ZAIM_LOAD_XML_CB: " & lngReturnValue.ToString)
                End Select
            End If

        Catch excError As System.Exception
            ' An exception replaces whatever code was set with 1, so a caller cannot tell it from
            ' a validation or procedure failure except through the logged message.
            lngReturnValue = 1
            WriteError("Ошибка при загрузке Займа: " & vbCrLf & excError.Message.ToString)
        Finally
            gConString.Close()
        End Try

        'Возвращаем значение функции ошибки (Возвращаемое значение процедуры)
        MigrateZaimK_to_SQL = lngReturnValue

    End Function


#End Region

End Class
End Namespace
