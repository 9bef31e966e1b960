' Loads one parsed contract record and its additional foreign counterparties into SQL Server
' through two stored procedures. Each function checks its fields with the MakeParameter helpers
' and records a local error code. It calls the procedure only if every check passed, then logs a
' message for the status the procedure returns in @RC. The contract loader hands the contract's
' identifier and sequence number back to the caller through ByRef arguments, and the counterparty
' loader takes those values as input, so it has to run after a successful contract load. Both
' functions share the form-level connection gConString, opening it just before execution and
' closing it in Finally.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient

Namespace VELVATIX
Partial Public Class FrmLoadFormatCB_138I
    Inherits System.Windows.Forms.Form

    Private Function MigrateDOGOVOR_KONTRAKT_to_SQL(ByRef intDOG_ID As Integer, ByRef intDOG_NPP As Integer, ByVal intII As Integer, ByVal pN_PS As String, ByVal pNameIn_part As String, ByVal pKodsIn_part As String, ByVal pN_Kontr_First As String, ByVal pD_Podpis_First As String, ByVal pN_Kontr As String, ByVal pD_Podpis As String, ByVal pValk As String, ByVal pSumK As String, ByVal pD_End As String) As Integer
        Dim cmd As SqlCommand
        Dim iRes As Integer = 0
        Dim iRC As Integer = 0

        Try
            cmd = New SqlCommand

            cmd.CommandType = CommandType.StoredProcedure
            cmd.CommandText = "U_DOGOVOR_LOAD_XML_CB"
            ' The connection is only attached here; it is opened later, and only when every local
            ' check has passed.
            cmd.Connection = gConString

            ' @DOG_ID and @DOG_NPP are InputOutput, so the caller's current values go in and
            ' whatever the procedure sets is copied back into the ByRef arguments after execution.
            cmd.Parameters.Add(New SqlParameter("@DOG_ID", SqlDbType.Int, 4, ParameterDirection.InputOutput, False, 10, 0, "", DataRowVersion.Proposed, intDOG_ID))
            cmd.Parameters.Add(New SqlParameter("@DOG_NPP", SqlDbType.Int, 4, ParameterDirection.InputOutput, False, 10, 0, "", DataRowVersion.Proposed, intDOG_NPP))
            cmd.Parameters.Add(New SqlParameter("@FLAG_LOAD", SqlDbType.Int, 4, ParameterDirection.Output, False, 10, 0, "", DataRowVersion.Proposed, Nothing))
            ' @RC carries the procedure's status code, which the Select Case below turns into a
            ' message.
            cmd.Parameters.Add(New SqlParameter("@RC", SqlDbType.Int, 4, ParameterDirection.Output, False, 10, 0, "", DataRowVersion.Proposed, Nothing))
            cmd.Parameters.Add(New SqlParameter("@RESIDENT_ID", RESIDENT_ID))
            cmd.Parameters.Add(New SqlParameter("@BANK_ID", BANK_ID))

            ' A helper result of 1 is treated as a missing value; the parameter is still added,
            ' and only iRC and the log record the failure.
            iRes = MakeParameterString_FromString(cmd, "@IN_PART__NAMEP", pNameIn_part, True, False, 0)
            If (iRes = 1) Then
                iRC = 5
                WriteError("Отсутствует наименование Иностранного контрагента.")
            End If

            iRes = MakeParameterString_FromString(cmd, "@IN_PART__KODS", pKodsIn_part, True, False, 0)
            If (iRes = 1) Then
                iRC = 6
                WriteError("Отсутствует Код страны регистрации Иностранного контрагента.")
            End If

            ' The contract kind is the 20th character (index 19) of the trimmed pN_PS. A trimmed
            ' string shorter than 20 characters throws ArgumentOutOfRangeException, which the
            ' Catch turns into return code 1.
            cmd.Parameters.Add(New SqlParameter("@VID_KONTR", pN_PS.Trim.Substring(19, 1)))

            iRes = MakeParameterString_FromString(cmd, "@N_KONTR", pN_Kontr_First, True, False, 0)
            If (iRes = 1) Then
                iRC = 1240
                WriteError("Отсутствует Номер Договора (контракта).")
            End If

            ' Result 1 means missing, 2 means later than the current date, and 3 means outside the
            ' smalldatetime range (1900-01-01 to 2079-06-06).
            iRes = MakeParameterSmallDateTime_FromString(cmd, "@D_KONTR", pD_Podpis_First, True, True)
            If (iRes = 1) Then
                iRC = 1250
                WriteError("Отсутствует Дата Договора (контракта).")
            ElseIf (iRes = 2) Then
                iRC = 1260
                WriteError("Дата Договора (контракта) больше текущей даты: " & pD_Podpis_First)
            ElseIf (iRes = 3) Then
                iRC = 1265
                WriteError("Дата Договора (контракта) должна входить в диапазон дат от 01.01.1900 г. до 06.06.2079 г.: " & pD_Podpis_First)
            End If

            ' intII = 0 marks the main contract, which has no supplementary agreement number.
            ' Otherwise the current number is used if it differs from the first one (trimmed,
            ' case-insensitive), else a number is built from the first one. For example, first
            ' "K-1", current "k-1 " and intII 2 give "K-1, дополнение 2".
            If (intII = 0) Then
                cmd.Parameters.Add(New SqlParameter("@N_DOPSOGL", DBNull.Value))
            Else
                If (pN_Kontr.Trim.ToUpper <> pN_Kontr_First.Trim.ToUpper) Then
                    cmd.Parameters.Add(New SqlParameter("@N_DOPSOGL", pN_Kontr.Trim))
                Else
                    cmd.Parameters.Add(New SqlParameter("@N_DOPSOGL", pN_Kontr_First.Trim & ", дополнение " & intII.ToString))
                End If
            End If
            ' The supplementary agreement date is always sent as NULL.
            cmd.Parameters.Add(New SqlParameter("@D_DOPSOGL", DBNull.Value))

            iRes = MakeParameterString_FromString(cmd, "@KVALK", pValk, True, False, 3)
            If (iRes = 1) Then
                iRC = 1270
                WriteError("Отсутствует Код валюты цены контракта.")
            End If

            ' A null or blank sum, or any spelling of "Б/С" (either slash or none, either form of
            ' the letter С, any case), becomes "0". So a contract without a stated sum is loaded
            ' with zero instead of failing with code 1280.
            If IsNothing(pSumK) Then
                pSumK = "0"
            ElseIf pSumK.Trim.Length = 0 Then
                pSumK = "0"
            ElseIf pSumK.Trim.ToUpper = "Б/C" Or pSumK.Trim.ToUpper = "Б\C" Or pSumK.Trim.ToUpper = "Б/С" Or pSumK.Trim.ToUpper = "Б\С" Or pSumK.Trim.ToUpper = "БС" Then
                pSumK = "0"
            End If
            iRes = MakeParameterDecimal_FromString(cmd, "@SUMK", pSumK, True)
            If (iRes = 1) Then
                iRC = 1280
                WriteError("Отсутствует Сумма контракта.")
            End If

            ' Result 3 here means outside the SQL datetime range (1753-01-01 to 9999-12-31). No
            ' later-than-today check is requested for this date.
            iRes = MakeParameterDateTime_FromString(cmd, "@D_END", pD_End, True, False)
            If (iRes = 1) Then
                iRC = 1285
                WriteError("Отсутствует Дата завершения исполнения обязательств по контракту.")
            ElseIf (iRes = 3) Then
                iRC = 1290
                WriteError("Дата завершения исполнения обязательств по контракту должна входить в диапазон дат от 01.01.1753 г. до 31.12.9999 г.: " & pD_End)
            End If

            ' The section 3 columns of forms 1 and 2 are all sent as NULL from this loader.
            cmd.Parameters.Add(New SqlParameter("@R3_G7", DBNull.Value))

            cmd.Parameters.Add(New SqlParameter("@F1_R3_G8", DBNull.Value))
            cmd.Parameters.Add(New SqlParameter("@F1_R3_G9", DBNull.Value))
            cmd.Parameters.Add(New SqlParameter("@F1_R3_G10", DBNull.Value))

            cmd.Parameters.Add(New SqlParameter("@F2_R3_G8", DBNull.Value))
            cmd.Parameters.Add(New SqlParameter("@F2_R3_G9", DBNull.Value))
            cmd.Parameters.Add(New SqlParameter("@F2_R3_G10", DBNull.Value))

            ' The loading user is taken from the application-wide user name.
            cmd.Parameters.Add(New SqlParameter("@USER_ID", gAppUserName))

            ' The procedure runs only when no local check set iRC, so a record with any missing
            ' field never reaches the database.
            If iRC = 0 Then
                gConString.Open()
                cmd.ExecuteNonQuery()
                ' Convert.ToInt16 turns @RC into the return code. A value outside the Int16 range
                ' throws OverflowException, which the Catch reports as 1.
                iRC = Convert.ToInt16(cmd.Parameters("@RC").Value)

                ' Each known status logs a specific message, and unknown non-zero codes are logged
                ' as unhandled. In every case the procedure's code is returned unchanged.
                Select Case iRC
                    Case 10
                        WriteError("Ошибка при загрузке Договора.")

                    Case 11
                        WriteError("Договор не найден в БД (загрузка-обновление).")

                    Case 20
                        WriteError("Ошибка при вычислении идентификатора Договора.")

                    Case 23
                        WriteError("Ошибка при коррекции заголовочной части Договора.")

                    Case 30
                        WriteError("Дублирование Договора.")

                    Case 31
                        WriteError("Дублирование Номера и Даты дополнительного соглашения в рамках Договора.")

                    Case 40
                        WriteError("Код валюты Договора отсутствует в справочнике: " & pValk)

                    Case 50
                        WriteError("Вид Договора отсутствует в справочнике.")

                    Case 90
                        WriteError("Код вида работ, услуг, передачи информации, результатов интеллектуальной деятельности, операций неторгового характера отсутствует в справочнике.")

                    Case 91
                        WriteError("Код страны Иностранного контрагента отсутствует в справочнике: " & pKodsIn_part)
                    Case 92
                        WriteError("Ошибка при вычислении идентификатора Иностранного контрагента.")
                    Case 93
                        WriteError("Ошибка при добавлении Иностранного контрагента.")

                    Case 100
                        WriteError("Ошибка при регистрации события.")

                    Case 140
                        WriteError("Не указан вид Договора.")

                    Case 150
                        WriteError("Не указан Иностранный контрагент.")

                    Case 160
                        WriteError("Не указан номер Договора.")

                    Case 170
                        WriteError("Не указана дата Договора.")

                    Case 180
                        WriteError("Не указан код валюты цены Договора.")

                    Case 350
                        WriteError("Код срока погашения (раздел 3 графа 10 форма 2 ПС) отсутствует в справочнике.")

                    Case 400
                        WriteError("Неверный символ в разделе 3 графа 8 (форма 1 ПС).")

                    Case 410
                        WriteError("Неверный символ в разделе 3 графа 9 (форма 1 ПС).")

                    Case 420
                        WriteError("Неверный символ в разделе 3 графа 10 (форма 1 ПС).")

                    Case 430
                        WriteError("Неверный символ в разделе 3 графа 9 (форма 2 ПС).")

                    Case 540
                        WriteError("Дата Договора больше текущей даты: " & pD_Podpis_First)

                    Case 550
                        WriteError("Дата окончания исполнения обязательств меньше даты подписания Договора.")

                    Case 0
                        'ОК
                    Case Else
                        WriteError("Необработанный код возврата процедуры U_DOGOVOR_LOAD_XML_CB: " & iRC.ToString)
                End Select

                ' The identifiers are copied back whenever the procedure set them, even if @RC
                ' reports an error; DBNull leaves the caller's values untouched.
                If Not IsDBNull(cmd.Parameters("@DOG_ID").Value) Then
                    intDOG_ID = Convert.ToInt32(cmd.Parameters("@DOG_ID").Value)
                End If
                If Not IsDBNull(cmd.Parameters("@DOG_NPP").Value) Then
                    intDOG_NPP = Convert.ToInt16(cmd.Parameters("@DOG_NPP").Value)
                End If
            End If
        Catch ex As Exception
            ' Any exception, including failure to open the connection, gives code 1 with the
            ' exception text on a new line of the log entry.
            iRC = 1
            WriteError("Ошибка при загрузке Договора (контракты): " & Chr(13) & Chr(10) & ex.Message.ToString)
        Finally
            ' Close runs on every path; on a connection that was never opened it does nothing.
            gConString.Close()
        End Try

        MigrateDOGOVOR_KONTRAKT_to_SQL = iRC
    End Function


    Private Function MigrateDOGOVOR_IN_PART_to_SQL(ByVal intDOG_ID As Integer, ByVal intDOG_NPP As Integer, ByVal pNPP As Integer, ByVal pNameIn_part As String, ByVal pKodsIn_part As String) As Integer
        Dim cmd As SqlCommand
        Dim iRes As Integer = 0
        Dim iRC As Integer = 0

        Try
            cmd = New SqlCommand

            cmd.CommandType = CommandType.StoredProcedure
            cmd.CommandText = "U_DOGOVOR_IN_PART_LOAD_XML_CB"
            cmd.Connection = gConString

            ' Unlike the contract loader, only @RC is an output here; the contract identifiers are
            ' plain inputs.
            cmd.Parameters.Add(New SqlParameter("@RC", SqlDbType.Int, 4, ParameterDirection.Output, False, 10, 0, "", DataRowVersion.Proposed, Nothing))
            cmd.Parameters.Add(New SqlParameter("@RESIDENT_ID", RESIDENT_ID))
            cmd.Parameters.Add(New SqlParameter("@DOG_ID", intDOG_ID))
            cmd.Parameters.Add(New SqlParameter("@DOG_NPP", intDOG_NPP))
            cmd.Parameters.Add(New SqlParameter("@NPP", pNPP))

            iRes = MakeParameterString_FromString(cmd, "@IN_PART__NAMEP", pNameIn_part, True, False, 0)
            If (iRes = 1) Then
                iRC = 5
                WriteError("Отсутствует наименование Иностранного контрагента.")
            End If

            ' As above, the country-code check runs after the name check, so with both missing the
            ' function returns 6.
            iRes = MakeParameterString_FromString(cmd, "@IN_PART__KODS", pKodsIn_part, True, False, 0)
            If (iRes = 1) Then
                iRC = 6
                WriteError("Отсутствует Код страны Иностранного контрагента.")
            End If

            ' Same gating as the contract loader: no database call while a local check has failed.
            If iRC = 0 Then
                gConString.Open()
                cmd.ExecuteNonQuery()
                iRC = Convert.ToInt16(cmd.Parameters("@RC").Value)

                ' Statuses 5 and 6 here come from the procedure (contract or counterparty not
                ' found) and reuse the numbers of the local checks. The caller cannot tell them
                ' apart by the returned value alone.
                Select Case iRC
                    Case 5
                        WriteError("Договор не найден в БД.")

                    Case 6
                        WriteError("Иностранный контрагент не найден в БД.")
                    Case 10
                        WriteError("Ошибка при добавлении Иностранного контрагента к Договору.")

                    Case 20
                        ' Status 20 rejects a counterparty already listed for this contract, and
                        ' status 21 rejects the contract's main counterparty being added again as
                        ' an additional one.
                        WriteError("Данный Иностранный контрагент уже добавлен в список Другие Иностранные контрагенты по Договору (дублирование информации): " & pNameIn_part)
                    Case 21
                        WriteError("Данный Иностранный контрагент выбран основным Иностранным контрагентом по Договору: " & pNameIn_part)

                    Case 30
                        WriteError("Ошибка при записи даты коррекции в Договоре.")

                    Case 91
                        WriteError("Код страны Иностранного контрагента отсутствует в справочнике: " & pKodsIn_part)
                    Case 92
                        WriteError("Ошибка при вычислении идентификатора Иностранного контрагента.")
                    Case 93
                        WriteError("Ошибка при добавлении Иностранного контрагента.")

                    Case 0
                        'ОК
                    Case Else
                        WriteError("Необработанный код возврата процедуры U_DOGOVOR_IN_PART_LOAD_XML_CB: " & iRC.ToString)
                End Select
            End If
        Catch ex As Exception
            ' Exceptions again map to 1, with the message logged under the counterparty-specific
            ' heading.
            iRC = 1
            WriteError("Ошибка при загрузке другого Иностранного контрагента: " & Chr(13) & Chr(10) & ex.Message.ToString)
        Finally
            gConString.Close()
        End Try

        MigrateDOGOVOR_IN_PART_to_SQL = iRC
    End Function

End Class
End Namespace
