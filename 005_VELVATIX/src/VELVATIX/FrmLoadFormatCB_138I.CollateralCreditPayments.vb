' Validates one collateral record, one credit record and one payment record from a 138I XML file
' and passes each to its own stored procedure on the shared connection gConString. Each function
' builds a SqlCommand and adds parameters field by field. Whenever a required field is missing or
' out of range, it logs a message through WriteError and stores a nonzero code in Result. The
' procedure runs only if every check passed, and its @RC output then becomes the result and is
' turned into a message. Any exception gives 1, and the connection is closed in Finally so the
' next call can open it again.
Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Data.SqlClient

Namespace VELVATIX
Partial Public Class FrmLoadFormatCB_138I

    Inherits System.Windows.Forms.Form

#Region " Функции загрузки XML файла 138И в SQL базу данных "


    Private Function MigrateOBESPECH_to_SQL(ByVal intPS_ID As Integer, _
                                             ByVal D_Obespech As String, _
                                             ByVal Kod_Obespech As String, _
                                             ByVal ValObespech As String, _
                                             ByVal SumObespech As String, _
                                             ByVal ValK As String, _
                                             ByVal SumkObespech As String) As Integer
        '*** ФУНКЦИЯ ЗАГРУЗКИ ОДНОГО ОБЕСПЕЧЕНИЯ В SQL БАЗУ ДАННЫХ ***
        ' Создание переменных
        Dim SQL_Command As SqlCommand
        ' Stays 0 while every check passes. Each failed check overwrites it, so after the checks
        ' it holds the code of the last failure, while every failure is still written to the log.
        Dim Result As Integer = 0

        ' Parameter building is inside Try as well, so a conversion failure while reading a field
        ' is reported and returned as 1 instead of leaving the function.
        Try
            SQL_Command = New SqlCommand

            'Параметры команды
            SQL_Command.CommandType = CommandType.StoredProcedure
            SQL_Command.CommandText = "U_OBESPECH_LOAD_XML_CB"
            ' The shared connection must be closed on entry, because Open below throws on a
            ' connection that is already open. Finally closes it again on every path.
            SQL_Command.Connection = gConString

            ' Output-only int that receives the procedure's return code. It is read back by name
            ' after ExecuteNonQuery.
            SQL_Command.Parameters.Add(New SqlParameter("@RC", SqlDbType.Int, 4, ParameterDirection.Output, False, 10, 0, "", DataRowVersion.Current, Nothing))
            ' RESIDENT_ID comes from the class, not from the arguments, so every record loaded
            ' through this form carries the same value.
            SQL_Command.Parameters.Add(New SqlParameter("@RESIDENT_ID", RESIDENT_ID))
            SQL_Command.Parameters.Add(New SqlParameter("@PS_ID", intPS_ID))      'Id ПС

            '  ДАТА ПРЕДОСТАВЛЕНИЯ ОБЕСПЕЧЕНИЯ
            If IsNothing(D_Obespech) Then
                ' A missing date gives 170, which is kept apart from 320 for a date outside the
                ' smalldatetime range that SQL Server accepts. In either case @D_PRED is not
                ' added.
                Result = 170
                WriteError("Загрузка Обеспечения: Отсутствует дата предоставления Обеспечения.")
            ElseIf CheckSmallDateTime(ConvertDate(D_Obespech.Trim)) = False Then
                Result = 320
                WriteError("Загрузка Обеспечения: Дата предоставления обеспечения должна входить в диапазон дат от 01.01.1900 г. до 06.06.2079 г.: " & D_Obespech)
            Else
                ' ConvertDate runs twice on the same trimmed text, once for the range check and
                ' once for the value that is sent.
                SQL_Command.Parameters.Add(New SqlParameter("@D_PRED", ConvertDate(D_Obespech.Trim)))   'Дата Обеспечения
            End If

            ' КОД ВИДА ОБЕСПЕЧЕНИЯ
            If IsNothing(Kod_Obespech) Then
                ' Nothing and an all-blank string are treated alike. Both give 180 and leave
                ' @KODOB unset, and the same pattern repeats for each required text field below.
                Result = 180
                WriteError("Загрузка Обеспечения: Отсутствует код вида Обеспечения.")
            ElseIf Kod_Obespech.Trim.Length = 0 Then
                Result = 180
                WriteError("Загрузка Обеспечения: Отсутствует код вида Обеспечения.")
            Else
                SQL_Command.Parameters.Add(New SqlParameter("@KODOB", Kod_Obespech.Trim))  'Код вида обеспечения
            End If

            ' ВАЛЮТА ОБЕСПЕЧЕНИЯ
            If IsNothing(ValObespech) Then
                Result = 190
                WriteError("Загрузка Обеспечения: Отсутствует код валюты Обеспечения.")
            ElseIf ValObespech.Trim.Length = 0 Then
                Result = 190
                WriteError("Загрузка Обеспечения: Отсутствует код валюты Обеспечения.")
            Else
                SQL_Command.Parameters.Add(New SqlParameter("@VALP", ValObespech.Trim))  'Код валюты Обеспечения
            End If

            ' ВАЛЮТА ЦЕНЫ КОНТРАКТА
            If IsNothing(ValK) Then
                ' Contract currency has its own code, 191, next to 190 for the collateral
                ' currency, so the two missing fields can be told apart by number.
                Result = 191
                WriteError("Загрузка Обеспечения: Отсутствует код валюты цены контракта.")
            ElseIf ValK.Trim.Length = 0 Then
                Result = 191
                WriteError("Загрузка Обеспечения: Отсутствует код валюты цены контракта.")
            Else
                SQL_Command.Parameters.Add(New SqlParameter("@VALK", ValK.Trim))  'Код валюты цены контракта
            End If

            ' СУММА В РУБЛЯХ
            If IsNothing(SumObespech) Then
                Result = 200
                WriteError("Загрузка Обеспечения: Отсутствует сумма Обеспечения.")
            ElseIf SumObespech.Trim.Length = 0 Then
                Result = 200
                WriteError("Загрузка Обеспечения: Отсутствует сумма Обеспечения.")
            Else
                ' The trimmed text goes through FormatSumForSQL, and what it returns is the value
                ' the procedure receives as @SUMP.
                SQL_Command.Parameters.Add(New SqlParameter("@SUMP", FormatSumForSQL(SumObespech.Trim)))     'Сумма Обеспечения
            End If

            ' СУММА В ВАЛЮТЕ ЦЕНЫ КОНТРАКТА
            If IsNothing(SumkObespech) Then
                ' 210 is for a missing contract-currency sum, separate from 200 for a missing
                ' rouble sum.
                Result = 210
                WriteError("Загрузка Обеспечения: Отсутствует сумма Обеспечения в валюте цены контракта.")
            ElseIf SumkObespech.Trim.Length = 0 Then
                Result = 210
                WriteError("Загрузка Обеспечения: Отсутствует сумма Обеспечения в валюте цены контракта.")
            Else
                SQL_Command.Parameters.Add(New SqlParameter("@SUMK", FormatSumForSQL(SumkObespech.Trim)))    'SUMK - Сумма Обеспечения в валюте ДС
            End If

            ' @KKURS is always sent as NULL. No rate is read from the XML for collateral.
            SQL_Command.Parameters.Add(New SqlParameter("@KKURS", DBNull.Value))    ' Курс доллара.
            SQL_Command.Parameters.Add(New SqlParameter("@USER_ID", gAppUserName))

            ' ВЫПОЛНЕНИЕ.
            If Result = 0 Then
                ' The connection opens only after all parameters are built, so a record that fails
                ' any check never reaches the database.
                gConString.Open()
                SQL_Command.ExecuteNonQuery()

                ' If the procedure leaves @RC null, Convert.ToInt32 throws, and the Catch turns
                ' the result into 1.
                Result = Convert.ToInt32(SQL_Command.Parameters("@RC").Value)

                ' Known codes get a specific message and 0 stays silent. Any other value is logged
                ' with its number. In every case the code is returned unchanged.
                Select Case Result
                    Case 2
                        WriteError("Загрузка Обеспечения: ПС не найден.")
                    Case 10
                        WriteError("Загрузка Обеспечения: ошибка при загрузке.")
                    Case 20
                        WriteError("Загрузка Обеспечения: ошибка вычисления интендификатора Обеспечения.")
                    Case 40
                        ' Codes 40, 41 and 310 echo the argument exactly as it was passed, so the
                        ' log shows the text the file contained.
                        WriteError("Загрузка Обеспечения: код валюты Обеспечения отсутствует в справочнике: " & ValObespech)
                    Case 41
                        WriteError("Загрузка Обеспечения: код валюты цены контракта отсутствует в справочнике: " & ValK)
                    Case 310
                        WriteError("Загрузка Обеспечения: код вида Обеспечения отсутствует в справочнике: " & Kod_Obespech)
                    Case 100
                        WriteError("Загрузка Обеспечения: ошибка при регистрации события.")
                    Case 0  'OK
                    Case Else
                        WriteError("Необработанный код возврата процедуры U_OBESPECH_LOAD_XML_CB: " & Result.ToString)
                End Select
            End If


        Catch ex As Exception

            ' 1 marks any exception, including a failed Open or execute. It replaces any code
            ' already set by the checks or by @RC.
            Result = 1
            WriteError("Ошибка при загрузке Обеспечения: " & Chr(13) & Chr(10) & ex.Message.ToString)

        Finally
            ' Закрываем соединение с базой данных
            gConString.Close()
        End Try

        ' The caller tells success from failure only by this number, which may be a check code, an
        ' @RC code or 1.
        Return Result
    End Function


    ''' <summary>
    ''' Loads one credit entry for record intPS_ID. The calculation date, start date, contract sum
    ''' and contract currency are required. The reserve sum, reserve date, rouble debt and violation
    ''' flag are optional and are sent as NULL when absent.
    ''' </summary>
    Private Function MigrateKREDIT_to_SQL(ByVal intPS_ID As Integer, _
                                          ByVal D_RKredit As String, _
                                          ByVal D_Kredit As String, _
                                          ByVal ValkKredit As String, _
                                          ByVal SumKredit As String, _
                                          ByVal RezKredit As String, _
                                          ByVal D_Rez_Kredit As String, _
                                          ByVal ZadolRub As String, _
                                          ByVal Narush As String) As Integer
        '*** ФУНКЦИЯ ЗАГРУЗКИ Кредита В SQL БАЗУ ДАННЫХ ***
        ' Создание переменных
        Dim SQL_Command As SqlCommand
        Dim Result As Integer = 0

        Try
            SQL_Command = New SqlCommand

            'Параметры команды
            SQL_Command.CommandType = CommandType.StoredProcedure
            SQL_Command.CommandText = "U_KREDIT_LOAD_XML_CB"
            SQL_Command.Connection = gConString

            SQL_Command.Parameters.Add(New SqlParameter("@RC", SqlDbType.Int, 4, ParameterDirection.Output, False, 10, 0, "", DataRowVersion.Current, Nothing))
            SQL_Command.Parameters.Add(New SqlParameter("@RESIDENT_ID", RESIDENT_ID))
            SQL_Command.Parameters.Add(New SqlParameter("@PS_ID", intPS_ID))      'Id ПС

            ' ДАТА РАСЧЕТА
            If IsNothing(D_RKredit) Then
                ' Check codes here reuse numbers from the collateral function with other meanings.
                ' For example, 200 here is a calculation date out of range, whereas there it is a
                ' missing rouble sum.
                Result = 170
                WriteError("Загрузка Кредита: Отсутствует дата расчёта.")
            ElseIf CheckSmallDateTime(ConvertDate(D_RKredit)) = False Then
                Result = 200
                WriteError("Загрузка Кредита: Дата расчета должна входить в диапазон дат от 01.01.1900 г. до 06.06.2079 г.: " & D_RKredit)
            Else
                SQL_Command.Parameters.Add(New SqlParameter("@D_CALC", ConvertDate(D_RKredit.Trim)))   'Дата расчета Кредита
            End If

            ' ДАТА ВОЗНИКНОВЕНИЯ
            If IsNothing(D_Kredit) Then
                Result = 180
                WriteError("Загрузка Кредита: Отсутствует дата возникновения обязательств.")
            ElseIf CheckSmallDateTime(ConvertDate(D_Kredit.Trim)) = False Then
                Result = 210
                WriteError("Загрузка Кредита: Дата возникновения обязательств должна входить в диапазон дат от 01.01.1900 г. до 06.06.2079 г.: " & D_Kredit)
            Else
                SQL_Command.Parameters.Add(New SqlParameter("@D_BEG", ConvertDate(D_Kredit.Trim)))
            End If

            ' СУММА В ВАЛЮТЕ ЦЕНЫ КОНТРАКТА
            If IsNothing(SumKredit) Then
                ' A contract sum and its currency are both required, with codes 190 and 191.
                Result = 190
                WriteError("Загрузка Кредита: Отсутствует сумма обязательств в валюте цены контракта.")
            ElseIf SumKredit.Trim.Length = 0 Then
                Result = 190
                WriteError("Загрузка Кредита: Отсутствует сумма обязательств в валюте цены контракта.")
            Else
                SQL_Command.Parameters.Add(New SqlParameter("@SUMK", FormatSumForSQL(SumKredit.Trim)))  'Сумма обязательств (контракта) Кредита
            End If

            ' КОД ВАЛЮТЫ ЦЕНЫ КОНТРАКТА
            If IsNothing(ValkKredit) Then
                Result = 191
                WriteError("Загрузка Кредита: Отсутствует код валюты цены контракта.")
            ElseIf ValkKredit.Trim.Length = 0 Then
                Result = 191
                WriteError("Загрузка Кредита: Отсутствует код валюты цены контракта.")
            Else
                SQL_Command.Parameters.Add(New SqlParameter("@VALK", ValkKredit.Trim))  'Код валюты цены контракта
            End If

            ' РЕЗЕРВЫ
            If IsNothing(RezKredit) Then
                ' A missing reserve sum is not an error. @SUMK_RESERV is still added, as NULL, so
                ' the procedure always receives the parameter.
                SQL_Command.Parameters.Add(New SqlParameter("@SUMK_RESERV", DBNull.Value))
            ElseIf RezKredit.Trim.Length = 0 Then
                SQL_Command.Parameters.Add(New SqlParameter("@SUMK_RESERV", DBNull.Value))
            Else
                SQL_Command.Parameters.Add(New SqlParameter("@SUMK_RESERV", FormatSumForSQL(RezKredit.Trim)))
            End If

            ' ДАТЫ РЕЗЕРВИРОВАНИЯ
            If IsNothing(D_Rez_Kredit) Then
                ' Unlike the optional sums, only Nothing gives NULL here. Any string that is
                ' present must pass the range check, or the record fails with 220.
                SQL_Command.Parameters.Add(New SqlParameter("@D_RESERV", DBNull.Value))
            ElseIf CheckSmallDateTime(ConvertDate(D_Rez_Kredit)) = False Then
                Result = 220
                WriteError("Загрузка Кредита: Расчётная дата резервирования должна входить в диапазон дат от 01.01.1900 г. до 06.06.2079 г.: " & D_Rez_Kredit)
            Else
                SQL_Command.Parameters.Add(New SqlParameter("@D_RESERV", ConvertDate(D_Rez_Kredit.Trim)))
            End If

            ' ЗАДОЛЖЕННОСТЬ В РУБЛЯХ РФ
            If IsNothing(ZadolRub) Then
                ' A blank or missing rouble debt goes as NULL in the same way as the reserve sum.
                SQL_Command.Parameters.Add(New SqlParameter("@SUM_RUB_DOLG", DBNull.Value))
            ElseIf ZadolRub.Trim.Length = 0 Then
                SQL_Command.Parameters.Add(New SqlParameter("@SUM_RUB_DOLG", DBNull.Value))
            Else
                SQL_Command.Parameters.Add(New SqlParameter("@SUM_RUB_DOLG", FormatSumForSQL(ZadolRub.Trim)))
            End If

            ' НАРУШЕНИЯ
            If IsNothing(Narush) Then
                SQL_Command.Parameters.Add(New SqlParameter("@NARUSH", DBNull.Value))
            ElseIf Narush.Trim.Length = 0 Then
                SQL_Command.Parameters.Add(New SqlParameter("@NARUSH", DBNull.Value))
            Else
                ' Narush must be integer text. A value such as "x" makes Convert.ToInt32 throw,
                ' which the Catch logs and returns as 1.
                SQL_Command.Parameters.Add(New SqlParameter("@NARUSH", Convert.ToInt32(Narush.Trim)))
            End If

            SQL_Command.Parameters.Add(New SqlParameter("@USER_ID", gAppUserName))

            ' ВЫПОЛНЕНИЕ.
            If Result = 0 Then
                ' As in the collateral function, the database is reached only when every required
                ' credit field passed its check.
                gConString.Open()
                SQL_Command.ExecuteNonQuery()

                Result = Convert.ToInt32(SQL_Command.Parameters("@RC").Value)

                ' This table is shorter than the collateral one. The codes 41 and 310 are not
                ' listed here and would get the generic message.
                Select Case Result
                    Case 2
                        WriteError("Загрузка Кредита: ПС не найден.")
                    Case 10
                        WriteError("Загрузка Кредита: ошибка при загрузке.")
                    Case 20
                        WriteError("Загрузка Кредита: ошибка вычисления интендификатора Кредита.")
                    Case 40
                        WriteError("Загрузка Кредита: код валюты цены контракта отсутствует в справочнике: " & ValkKredit)
                    Case 100
                        WriteError("Загрузка Кредита: ошибка при регистрации события.")
                    Case 0  'OK
                    Case Else
                        WriteError("Необработанный код возврата процедуры U_KREDIT_LOAD_XML_CB: " & Result.ToString)
                End Select
            End If


        Catch ex As Exception

            ' Any exception, including a non-numeric violation flag, ends here with 1.
            Result = 1
            WriteError("Ошибка при загрузке Кредита: " & Chr(13) & Chr(10) & ex.Message.ToString)

        Finally
            ' Закрываем соединение с базой данных
            gConString.Close()
        End Try

        Return Result
    End Function


    ''' <summary>
    ''' Loads one payment for record intPS_ID and also sends BANK_ID. Most fields go through the
    ''' MakeParameter helpers, which take the command and a parameter name and return a code that is
    ''' checked after each call. Fields whose return code is ignored raise no error when they are
    ''' absent.
    ''' </summary>
    Private Function MigrateOPLATA_to_SQL(ByVal intPS_ID As Integer, _
                                            ByVal pNameIn_part As String, _
                                            ByVal pKodsIn_part As String, _
                                            ByVal pREGNB As String, _
                                            ByVal pNPP_VBK As String, _
                                            ByVal pD_REFER As String, _
                                            ByVal pDIRECTION As String, _
                                            ByVal pKODOP_XML As String, _
                                            ByVal pKODOP As String, _
                                            ByVal pVALP As String, _
                                            ByVal pSUMP As String, _
                                            ByVal pVALK As String, _
                                            ByVal pSUMK As String, _
                                            ByVal pD_OZHID As String, _
                                            ByVal pKODS As String, _
                                            ByVal pKOR As String, _
                                            ByVal pKODS_IN_BANK As String, _
                                            ByVal pPRIM As String _
) As Integer
        '*** ФУНКЦИЯ ЗАГРУЗКИ Платежа В SQL БАЗУ ДАННЫХ ***

        ' Создание переменных
        Dim SQL_Command As SqlCommand
        ' Holds only the code of the most recent helper call. Each call overwrites it, so it is
        ' tested right after the call that set it.
        Dim retCode_Parsing As Integer = 0
        Dim Result As Integer = 0

        Try
            SQL_Command = New SqlCommand

            'Параметры команды
            SQL_Command.CommandType = CommandType.StoredProcedure
            SQL_Command.CommandText = "U_OPLATA_LOAD_XML_CB"
            SQL_Command.Connection = gConString

            SQL_Command.Parameters.Add(New SqlParameter("@RC", SqlDbType.Int, 4, ParameterDirection.Output, False, 10, 0, "", DataRowVersion.Current, Nothing))
            SQL_Command.Parameters.Add(New SqlParameter("@RESIDENT_ID", RESIDENT_ID))
            ' Only the payment procedure takes @BANK_ID, a class-level value like RESIDENT_ID.
            SQL_Command.Parameters.Add(New SqlParameter("@BANK_ID", BANK_ID))
            SQL_Command.Parameters.Add(New SqlParameter("@PS_ID", intPS_ID))      'Id ПС

            ' НАИМЕНОВАНИЕ нерезидента
            retCode_Parsing = MakeParameterString_FromString(SQL_Command, "@IN_PART__NAMEP", pNameIn_part, True, False, 0)
            ' For the counterparty name and country, only a return of 1 counts as missing. Any
            ' other nonzero return passes without an error.
            If retCode_Parsing = 1 Then
                Result = 190
                WriteError("Загрузка Платежа: Отсутствует наименование Иностранного Контрагента.")
            End If

            ' КОД СТРАНЫ В_В_СТРАНУ нерезидента
            retCode_Parsing = MakeParameterString_FromString(SQL_Command, "@IN_PART__KODS", pKodsIn_part, True, False, 0)
            If retCode_Parsing = 1 Then
                Result = 200
                WriteError("Загрузка Платежа: Отсутствует код страны Иностранного Контрагента.")
            End If

            'РЕГИСТРАЦИОННЫЙ НОМЕР КОНТРАКТА (ДОГОВОРА, КРЕДИТНОГО ДОГОВОРА)
            MakeParameterString_FromString(SQL_Command, "@REGNB", pREGNB, False, False, 0)

            ' ПОРЯДКОВЫЙ НОМЕР ВАЛЮТНОЙ ОПЕРАЦИИ
            SQL_Command.Parameters.Add(New SqlParameter("@NPP_VBK", pNPP_VBK))

            ' ДАТА СОВЕРШЕНИЯ ВАЛЮТНОЙ ОПЕРАЦИИ
            retCode_Parsing = MakeParameterSmallDateTime_FromString(SQL_Command, "@D_REFER", pD_REFER, True, True)
            ' Three failures are told apart: 1 is a missing date, 2 a date later than the current
            ' system date, and 3 a date outside 01.01.1900 to 06.06.2079. Any other return adds no
            ' error.
            Select Case retCode_Parsing
                Case 1  'Ошибка парсинга
                    Result = 1270
                    WriteError("Загрузка Платежа: Отсутствует дата платежа.")
                Case 2  '> текущей даты
                    Result = 1275
                    WriteError("Загрузка Платежа: Дата платежа больше текущей системной даты.")
                Case 3  'Диапазон
                    Result = 1280
                    WriteError("Загрузка Платежа: Дата платежа должна входить в диапазон дат от 01.01.1900 г. до 06.06.2079 г.: " & pD_REFER)
            End Select

            'ПРИЗНАК ПЛАТЕЖА (НАПРАВЛЕНИЕ)
            If IsNothing(pDIRECTION) Then
                ' Direction must be 1, 2, 9 or 0 after trimming. A blank value gives 1210 and any
                ' other value gives 1220. For example, " 2 " passes as "2", while "3" fails.
                Result = 1210
                WriteError("Загрузка Платежа: Отсутствует Признак платежа (направление).")
            ElseIf pDIRECTION.ToString.Trim.Length = 0 Then
                Result = 1210
                WriteError("Загрузка Платежа: Отсутствует Признак платежа (направление).")
            ElseIf pDIRECTION.ToString.Trim <> "1" And pDIRECTION.ToString.Trim <> "2" And pDIRECTION.ToString.Trim <> "9" And pDIRECTION.ToString.Trim <> "0" Then
                Result = 1220
                WriteError("Загрузка Платежа: Неверный Признак платежа (направление): " & pDIRECTION)
            Else
                ' The trimmed text, not a number, is sent as @DIRECTION.
                SQL_Command.Parameters.Add(New SqlParameter("@DIRECTION", pDIRECTION.ToString.Trim))
            End If

            'КОД ВИДА ВАЛЮТНОЙ ОПЕРАЦИИ (неразобранный)
            retCode_Parsing = MakeParameterString_FromString(SQL_Command, "@KODOP_XML", pKODOP_XML, True, False, 7)
            ' Here any nonzero return is an error, unlike the name and country checks above. The
            ' last helper argument differs by field: 7 for the raw code, 5 for the parsed code,
            ' 500 for the note and 0 elsewhere.
            If retCode_Parsing <> 0 Then
                Result = 1230
                WriteError("Загрузка Платежа: Отсутствует код вида валютной операции (неразобранный).")
            End If

            'КОД ВИДА ВАЛЮТНОЙ ОПЕРАЦИИ
            retCode_Parsing = MakeParameterString_FromString(SQL_Command, "@KODOP", pKODOP, True, False, 5)
            If retCode_Parsing <> 0 Then
                ' Both operation-code checks use 1230, so only the logged message shows which one
                ' was missing.
                Result = 1230
                WriteError("Загрузка Платежа: Отсутствует код вида валютной операции.")
            End If

            ' КОД ВАЛЮТЫ ПЛАТЕЖА
            retCode_Parsing = MakeParameterString_FromString(SQL_Command, "@VALP", pVALP, True, False, 0)
            If retCode_Parsing <> 0 Then
                Result = 1190
                WriteError("Загрузка Платежа: Отсутствует код валюты платежа.")
            End If

            ' СУММА ВАЛЮТЫ ПЛАТЕЖА
            retCode_Parsing = MakeParameterDecimal_FromString(SQL_Command, "@SUMP", pSUMP, True)
            ' Only a return of 1 stops the payment. A different nonzero return from the decimal
            ' helper leaves Result unchanged.
            If retCode_Parsing = 1 Then
                Result = 1240
                WriteError("Загрузка Платежа: Отсутствует cумма платежа.")
            End If

            ' КОД ВАЛЮТЫ КОНТРАКТА (КРЕДИТНОГО ДОГОВОРА)
            retCode_Parsing = MakeParameterString_FromString(SQL_Command, "@VALK", pVALK, True, False, 0)
            ' The contract currency is required separately from the payment currency, with 1200
            ' against 1190.
            If retCode_Parsing <> 0 Then
                Result = 1200
                WriteError("Загрузка Платежа: Отсутствует код валюты контракта (кредитного договора).")
            End If

            ' СУММА В ВАЛЮТЕ ЦЕНЫ КОНТРАКТА (КРЕДИТНОГО ДОГОВОРА)
            retCode_Parsing = MakeParameterDecimal_FromString(SQL_Command, "@SUMK", pSUMK, True)
            If retCode_Parsing = 1 Then
                Result = 1250
                WriteError("Загрузка Платежа: Отсутствует cумма в валюте цены контракта (кредитного договора).")
            End If


            ' ДАТА ОЖИДАЕМОГО СРОКА ПЕРЕДАЧИ-ПЕРЕМЕЩЕНИЯ ТОВАРА ЧЕРЕЗ ТАМОЖЕННУЮ ГРАНИЦУ РФ
            MakeParameterDateTime_FromString(SQL_Command, "@D_OZHID", pD_OZHID, False, False)

            'КОД СТРАНЫ БАНКА-ПОЛУЧАТЕЛЯ(ОТПРАВИТЕЛЯ)
            retCode_Parsing = MakeParameterString_FromString(SQL_Command, "@KODS", pKODS, True, False, 0)
            ' The country of the recipient or sender bank is required. The non-resident bank's
            ' country further down is optional, because that call's result is ignored.
            If retCode_Parsing <> 0 Then
                Result = 1260
                WriteError("Загрузка Платежа: Отсутствует код страны банка-получателя (отправителя) платежа.")
            End If

            ' КОД БАНКА, РЕГИСТРИРУЮЩЕГО КОНТРАКТ (РЕГИСТРАЦИОННЫЙ НОМЕР КОНТРАКТА)
            If IsNothing(pKOR) Then
                ' @KOR never carries the field's text. A blank value or Nothing sends NULL, and
                ' any other value sends "*". For example, "ABC" and " 1 " both become "*".
                SQL_Command.Parameters.Add(New SqlParameter("@KOR", DBNull.Value))
            ElseIf pKOR.Trim.Length = 0 Then
                SQL_Command.Parameters.Add(New SqlParameter("@KOR", DBNull.Value))
            Else
                SQL_Command.Parameters.Add(New SqlParameter("@KOR", "*"))
            End If

            '  Код страны банка-нерезидента:
            MakeParameterString_FromString(SQL_Command, "@KODS_IN_BANK", pKODS_IN_BANK, False, False, 0)

            ' Дополнительная информация к платежу:
            MakeParameterString_FromString(SQL_Command, "@PRIM", pPRIM, False, False, 500)

            'ПОЛЕ "ТИП" для кодов вида валютной операции 35010, 35020, 99010
            If Not IsNothing(pKODOP_XML) AndAlso pKODOP_XML.ToString.Trim.Length = 7 AndAlso (pKODOP_XML.ToString.Trim.Substring(0, 5) = "35010" Or pKODOP_XML.ToString.Trim.Substring(0, 5) = "35020") Then
                ' The If above passes the seventh character (index 6) of a trimmed seven-character
                ' code that starts with 35010 or 35020 as @TYPE. The sixth character is not used.
                ' AndAlso stops at the first false test, so Substring(0, 5) runs only on a
                ' seven-character code, and a pKODOP_XML of Nothing leaves @TYPE NULL.
                MakeParameterString_FromString(SQL_Command, "@TYPE", pKODOP_XML.ToString.Trim.Substring(6, 1), False, False, 0)
            Else
                ' NULL is also sent when the trimmed code is not exactly seven characters long.
                ' For example, "35010" on its own gives NULL.
                SQL_Command.Parameters.Add(New SqlParameter("@TYPE", DBNull.Value))
            End If

            ' The same test is made for the prefix 99010, which fills a separate parameter. A code
            ' has only one prefix, so at most one of @TYPE and @TYPE_99010 is non-null. For
            ' "9901004" the value sent is "4".
            If Not IsNothing(pKODOP_XML) AndAlso pKODOP_XML.ToString.Trim.Length = 7 AndAlso pKODOP_XML.ToString.Trim.Substring(0, 5) = "99010" Then
                MakeParameterString_FromString(SQL_Command, "@TYPE_99010", pKODOP_XML.ToString.Trim.Substring(6, 1), False, False, 0)
            Else
                SQL_Command.Parameters.Add(New SqlParameter("@TYPE_99010", DBNull.Value))
            End If

            ' @USER_ID is added last, after all checks, so it is present whenever the procedure
            ' runs.
            SQL_Command.Parameters.Add(New SqlParameter("@USER_ID", gAppUserName))

            ' ВЫПОЛНЕНИЕ.
            If Result = 0 Then
                ' Nothing reaches the database if any check above set Result, including a bad
                ' direction or a missing date.
                gConString.Open()
                SQL_Command.ExecuteNonQuery()

                Result = Convert.ToInt32(SQL_Command.Parameters("@RC").Value)

                ' This procedure has the largest set of codes. Both 2 and 56 report a missing
                ' record, with different wording.
                Select Case Result
                    Case 2
                        WriteError("Загрузка Платежа: ПС не найден.")
                    Case 10
                        WriteError("Загрузка Платежа: ошибка при загрузке.")
                    Case 20
                        WriteError("Загрузка Платежа: ошибка вычисления идентификатора Платежа.")
                    Case 40
                        WriteError("Загрузка Платежа: код валюты Платежа отсутствует в справочнике: " & pVALP)
                    Case 45
                        WriteError("Загрузка Платежа: код валюты цены контракта (договора) отсутствует в справочнике: " & pVALK)
                    Case 46
                        WriteError("Загрузка Платежа: код валюты корреспондентского счёта отсутствует в справочнике.")
                    Case 47
                        WriteError("Загрузка Платежа: Код валюты цены контракта (договора) не соответствует коду валюты, указанному в контракте (договоре): " & pVALK)
                    Case 50
                        WriteError("Загрузка Платежа: код вида валютной операции отсутствует в справочнике: " & pKODOP)
                    Case 51
                        WriteError("Загрузка Платежа: код вида работ, услуг, результатов интеллектуальной деятельности отсутствует в справочнике.")
                    Case 56
                        WriteError("Загрузка Платежа: ПС не найден в базе данных.")
                    Case 57
                        WriteError("Загрузка Платежа: ссылка Платежа одновременно и на Договор и на ПС недопустима.")
                    Case 71
                        WriteError("Загрузка Платежа: код страны Иностранного контрагента отсутствует в справочнике: " & pKodsIn_part)
                    Case 72
                        WriteError("Загрузка Платежа: ошибка при вычислении идентификатора Иностранного контрагента.")
                    Case 73
                        WriteError("Загрузка Платежа: ошибка при добавлении Иностранного контрагента.")
                    Case 90
                        WriteError("Загрузка Платежа: код страны банка-получателя (отправителя) платежа отсутствует в справочнике: " & pKODS)
                    Case 95
                        WriteError("Загрузка Платежа: код страны банка-нерезидента отсутствует в справочнике: " & pKODS_IN_BANK)
                    Case 100
                        WriteError("Загрузка Платежа: ошибка при регистрации события.")
                    ' 130 reports a repeated payment sequence number. @NPP_VBK is sent as given,
                    ' with no check in this function.
                    Case 130
                        WriteError("Загрузка Платежа: дублирование порядкового номера Платежа.")
                    Case 0  'OK
                    Case Else
                        WriteError("Необработанный код возврата процедуры U_OPLATA_LOAD_XML_CB: " & Result.ToString)
                End Select
            End If

        Catch ex As Exception

            ' Any exception, for example from a helper or from a null @RC, ends with 1 after the
            ' message.
            Result = 1
            WriteError("Ошибка при загрузке Платежа: " & Chr(13) & Chr(10) & ex.Message.ToString)

        Finally
            ' Закрываем соединение с базой данных
            gConString.Close()
        End Try

        ' The caller gets 0, 1, a check code (190, 200 or one in the range 1190 to 1280) or the
        ' procedure's @RC.
        Return Result
    End Function

#End Region


End Class
End Namespace
