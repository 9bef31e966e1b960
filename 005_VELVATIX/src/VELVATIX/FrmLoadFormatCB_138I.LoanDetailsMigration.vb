' Sends parsed report fields for one payment passport (ПС) to four SQL Server stored procedures:
' Section IV.I rows, Section IV.II rows, tranches and loans. Each function follows the same steps.
' It builds a stored-procedure command on the shared connection gConString and converts its string
' arguments into typed parameters through the MakeParameter*_FromString helpers. It logs every
' local validation failure through WriteError, and only when none occurred does it open the
' connection, execute, and translate the procedure's @RC output into a logged message. The
' connection is closed in every Finally block, so callers never get it back open and may call
' these functions one after another.
Imports System.Data.SqlClient

Namespace VELVATIX
Partial Public Class FrmLoadFormatCB_138I
    Inherits System.Windows.Forms.Form

#Region "Load functions"

    Private Function MigratePS_IV_I_to_SQL(ByVal intPS_ID As Integer, _
                                           ByVal pREGNB As String, _
                                           ByVal pD_OZHID As String, _
                                           ByVal pKOD_VAL As String, _
                                           ByVal pSUM_OZHID As String, _
                                           ByVal pSUM_IN As String, _
                                           ByVal pSUM_ISPOLNEN As String, _
                                           ByVal pSUM_VIOLATION As String, _
                                           ByVal pD_SENT As String) As Integer

        Dim cmdToExecute As SqlCommand
        Dim iSqlRetValue As Integer = 0
        ' Holds the result of the local checks. Each failed check overwrites it, so if the
        ' expected date, the currency and the sent date are all missing, it ends as 194, although
        ' all three messages are still logged.
        Dim iRetCode As Integer = 0

        Try
            cmdToExecute = New SqlCommand
            cmdToExecute.CommandType = CommandType.StoredProcedure
            cmdToExecute.CommandText = "U_PS_IV_I_LOAD_XML_CB"
            ' gConString is used as a SqlConnection shared across the form, which is why the
            ' Finally block must close it before another load function reuses it.
            cmdToExecute.Connection = gConString
            ' @RC is an output-only Int parameter that receives the procedure's status code. It is
            ' read after ExecuteNonQuery and becomes this function's return value.
            cmdToExecute.Parameters.Add(New SqlParameter("@RC", SqlDbType.Int, 4, ParameterDirection.Output, False, 10, 0, "", DataRowVersion.Current, Nothing))

            ' RESIDENT_ID is read from form state rather than passed in, so it must be set before
            ' any of these load functions run.
            cmdToExecute.Parameters.Add(New SqlParameter("@RESIDENT_ID", RESIDENT_ID))
            cmdToExecute.Parameters.Add(New SqlParameter("@PS_ID", intPS_ID))
            ' The helper's result is ignored here, so @REGNB never blocks the load.
            MakeParameterString_FromString(cmdToExecute, "@REGNB", pREGNB, False, False, 0)

            ' A helper result of 1 is reported as a missing expected date. Other results from this
            ' call are not acted on.
            iSqlRetValue = MakeParameterSmallDateTime_FromString(cmdToExecute, "@D_OZHID", pD_OZHID, True, False)
            Select Case iSqlRetValue
                Case 1
                    iRetCode = 190
                    WriteError("Загрузка Раздела IV.I: отсутствует Дата ожидаемого срока.")
            End Select

            ' The helper calls whose results are checked are the ones that pass True as their
            ' fourth argument.
            iSqlRetValue = MakeParameterString_FromString(cmdToExecute, "@KOD_VAL", pKOD_VAL, True, False, 0)
            If iSqlRetValue = 1 Then
                iRetCode = 180
                WriteError("Загрузка Раздела IV.I: Отсутствует код валюты цены контракта.")
            End If


            ' The sums are added without checking the helper result, so any problem converting
            ' them is only discovered by the procedure or by an exception.
            MakeParameterDecimal_FromString(cmdToExecute, "@SUM_OZHID", pSUM_OZHID, False)
            MakeParameterDecimal_FromString(cmdToExecute, "@SUM_IN", pSUM_IN, False)
            MakeParameterDecimal_FromString(cmdToExecute, "@SUM_ISPOLNEN", pSUM_ISPOLNEN, False)
            MakeParameterDecimal_FromString(cmdToExecute, "@SUM_VIOLATION", pSUM_VIOLATION, False)

            ' For this date, result 1 means missing and result 3 means outside the range the
            ' message gives. The message matches the limits of SQL smalldatetime.
            iSqlRetValue = MakeParameterSmallDateTime_FromString(cmdToExecute, "@D_SENT", pD_SENT, True, False)
            Select Case iSqlRetValue
                Case 1
                    iRetCode = 194
                    WriteError("Загрузка Раздела IV.I: Отсутствует Дата передачи информации в уполномоченный орган валютного контроля.")
                Case 3
                    iRetCode = 195
                    WriteError("Загрузка Раздела IV.I: Дата передачи информации в уполномоченный орган валютного контроля должна входить в диапазон дат от 01.01.1900 г. до 06.06.2079 г.: " & pD_SENT)
            End Select

            ' @USER_ID is added even when validation already failed. That is harmless, because the
            ' command is then never executed.
            cmdToExecute.Parameters.Add(New SqlParameter("@USER_ID", gAppUserName))

            ' Only a fully valid parameter set reaches the database. Otherwise the local code from
            ' 180 to 195 is returned without opening the connection.
            If iRetCode = 0 Then
                gConString.Open()

                cmdToExecute.ExecuteNonQuery()

                ' If the procedure leaves @RC as NULL, Convert.ToInt32 throws on DBNull, and the
                ' Catch block turns the result into 1.
                iRetCode = Convert.ToInt32(cmdToExecute.Parameters("@RC").Value)
                Select Case iRetCode

                    Case 2
                        WriteError("Загрузка Раздела IV.I: ПС не найден.")
                    Case 10
                        WriteError("Загрузка Раздела IV.I: ошибка при загрузке.")
                    Case 20
                        WriteError("Загрузка Раздела IV.I: отсутствует Дата ожидаемого срока.")
                    Case 30
                        WriteError("Загрузка Раздела IV.I: отсутствует Дата передачи информации в уполномоченный орган валютного контроля.")
                    Case 40
                        WriteError("Загрузка Раздела IV.I: код валюты нарушения отсутствует в справочнике: " _
                            & pKOD_VAL)
                    Case 50
                        WriteError("Загрузка Раздела IV.I: на указанную Дату ожидаемого срока уже есть запись в таблице Раздела " & _
                            "IV.I ВБК: " & pD_OZHID & " (" & pKOD_VAL & ")")

                    ' Code 0 is success and writes nothing.
                    Case 0
                    ' Unknown codes are logged but still returned unchanged, so the caller sees
                    ' the raw procedure code.
                    Case Else
                        WriteError("Необработанный код возврата процедуры U_PS_IV_I_LOAD_XML_CB: " & iRetCode.ToString)
                End Select

            End If

        Catch ex As Exception
            ' Any exception, whether from opening the connection, from execution or from parameter
            ' building, collapses to code 1 and replaces whatever code was set before.
            iRetCode = 1
            WriteError("Ошибка при загрузке Раздела IV.I: " & vbCrLf + ex.Message.ToString)
        Finally
            ' Runs on every path, including validation failure where Open was never called.
            ' SqlConnection.Close on an already closed connection does not throw.
            gConString.Close()
        End Try

        ' Zero means the Section IV.I row was stored. Any other value means it was not, and the
        ' reason has already been written through WriteError.
        Return iRetCode

    End Function
    Private Function MigratePS_IV_II_to_SQL(ByVal intPS_ID As Integer, _
                                          ByVal pREGNB As String, _
                                          ByVal pD_OZHID As String, _
                                          ByVal pKOD_VAL As String, _
                                          ByVal pSUM_OZHID As String, _
                                          ByVal pSUM_IN As String, _
                                          ByVal pSUM_VOZV As String, _
                                          ByVal pSUM_ISPOLNEN As String, _
                                          ByVal pSUM_VIOLATION As String, _
                                          ByVal pD_SENT As String) As Integer

        Dim cmdToExecute As SqlCommand
        Dim iSqlRetValue As Integer = 0
        ' As in Section IV.I, the last failed check wins: a missing expected date (190) followed
        ' by a bad sent date (195) returns 195.
        Dim iRetCode As Integer = 0

        Try
            cmdToExecute = New SqlCommand
            cmdToExecute.CommandType = CommandType.StoredProcedure
            cmdToExecute.CommandText = "U_PS_IV_II_LOAD_XML_CB"
            cmdToExecute.Connection = gConString
            cmdToExecute.Parameters.Add(New SqlParameter("@RC", SqlDbType.Int, 4, ParameterDirection.Output, False, 10, 0, "", DataRowVersion.Current, Nothing))

            cmdToExecute.Parameters.Add(New SqlParameter("@RESIDENT_ID", RESIDENT_ID))
            cmdToExecute.Parameters.Add(New SqlParameter("@PS_ID", intPS_ID))
            MakeParameterString_FromString(cmdToExecute, "@REGNB", pREGNB, False, False, 0)

            iSqlRetValue = MakeParameterSmallDateTime_FromString(cmdToExecute, "@D_OZHID", pD_OZHID, True, False)
            Select Case iSqlRetValue
                Case 1
                    iRetCode = 190
                    WriteError("Загрузка Раздела IV.II: отсутствует Дата ожидаемого срока.")
            End Select

            iSqlRetValue = MakeParameterString_FromString(cmdToExecute, "@KOD_VAL", pKOD_VAL, True, False, 0)
            If iSqlRetValue = 1 Then
                iRetCode = 180
                WriteError("Загрузка Раздела IV.II: Отсутствует код валюты цены контракта.")
            End If

            MakeParameterDecimal_FromString(cmdToExecute, "@SUM_OZHID", pSUM_OZHID, False)
            MakeParameterDecimal_FromString(cmdToExecute, "@SUM_IN", pSUM_IN, False)
            ' @SUM_VOZV is the only parameter that is not in the Section IV.I version, and, like
            ' the other sums, it is not validated here.
            MakeParameterDecimal_FromString(cmdToExecute, "@SUM_VOZV", pSUM_VOZV, False)
            MakeParameterDecimal_FromString(cmdToExecute, "@SUM_ISPOLNEN", pSUM_ISPOLNEN, False)
            MakeParameterDecimal_FromString(cmdToExecute, "@SUM_VIOLATION", pSUM_VIOLATION, False)

            iSqlRetValue = MakeParameterSmallDateTime_FromString(cmdToExecute, "@D_SENT", pD_SENT, True, False)
            Select Case iSqlRetValue
                Case 1
                    iRetCode = 194
                    WriteError("Загрузка Раздела IV.II: Отсутствует Дата передачи информации в уполномоченный орган валютного контроля.")
                Case 3
                    iRetCode = 195
                    WriteError("Загрузка Раздела IV.II: Дата передачи информации в уполномоченный орган валютного контроля должна входить в диапазон дат от 01.01.1900 г. до 06.06.2079 г.: " & pD_SENT)
            End Select

            cmdToExecute.Parameters.Add(New SqlParameter("@USER_ID", gAppUserName))

            ' Execution is skipped whenever any local check failed, so a partly invalid Section
            ' IV.II row never reaches the database.
            If iRetCode = 0 Then
                gConString.Open()

                cmdToExecute.ExecuteNonQuery()

                iRetCode = Convert.ToInt32(cmdToExecute.Parameters("@RC").Value)
                Select Case iRetCode

                    Case 2
                        WriteError("Загрузка Раздела IV.II: ПС не найден.")
                    Case 10
                        WriteError("Загрузка Раздела IV.II: ошибка при загрузке.")
                    Case 20
                        WriteError("Загрузка Раздела IV.II: отсутствует Дата ожидаемого срока.")
                    Case 30
                        WriteError("Загрузка Раздела IV.II: отсутствует Дата передачи информации в уполномоченный орган валютного контроля.")
                    Case 40
                        WriteError("Загрузка Раздела IV.II: код валюты нарушения отсутствует в справочнике: " _
                            & pKOD_VAL)
                    Case 50
                        WriteError("Загрузка Раздела IV.II: на указанную Дату ожидаемого срока уже есть запись в таблице Раздела " & _
                            "IV.II ВБК: " & pD_OZHID & " (" & pKOD_VAL & ")")

                    Case 0
                    Case Else
                        ' An unrecognised @RC value is still returned to the caller after being
                        ' logged.
                        WriteError("Необработанный код возврата процедуры U_PS_IV_II_LOAD_XML_CB: " & iRetCode.ToString)
                End Select

            End If

        Catch ex As Exception
            iRetCode = 1
            WriteError("Ошибка при загрузке Раздела IV.II: " & vbCrLf + ex.Message.ToString)
        Finally
            gConString.Close()
        End Try

        Return iRetCode

    End Function
    Private Function MigrateTranshK_to_SQL(ByVal intPS_ID As Integer, _
                                           ByVal pVALK As String, _
                                           ByVal SUM_TR As String, _
                                           ByVal pKODP As String, _
                                           ByVal pD_OZHID As String) As Integer

        Dim cmdToExecute As SqlCommand
        Dim iSqlRetValue As Integer = 0
        Dim iRetCode As Integer = 0

        Try
            cmdToExecute = New SqlCommand
            cmdToExecute.CommandType = CommandType.StoredProcedure
            cmdToExecute.CommandText = "U_TRANSH_LOAD_XML_CB"
            cmdToExecute.Connection = gConString
            cmdToExecute.Parameters.Add(New SqlParameter("@RC", SqlDbType.Int, 4, ParameterDirection.Output, False, 10, 0, "", DataRowVersion.Current, Nothing))

            cmdToExecute.Parameters.Add(New SqlParameter("@RESIDENT_ID", RESIDENT_ID))
            cmdToExecute.Parameters.Add(New SqlParameter("@PS_ID", intPS_ID))

            MakeParameterString_FromString(cmdToExecute, "@VALK", pVALK, False, False, 0)

            ' This is the one decimal parameter whose helper result is checked. Result 1 means the
            ' tranche sum is missing.
            iSqlRetValue = MakeParameterDecimal_FromString(cmdToExecute, "@SUM_TR", SUM_TR, True)
            If iSqlRetValue = 1 Then
                iRetCode = 180
                WriteError("Загрузка Транша: Отсутствует cумма Транша.")
            End If

            ' If both the sum and the term code are missing, the function returns 185, because
            ' this check runs second.
            iSqlRetValue = MakeParameterString_FromString(cmdToExecute, "@KODP", pKODP, True, False, 0)
            If iSqlRetValue = 1 Then
                iRetCode = 185
                WriteError("Загрузка Транша: Отсутствует код срока погашения Транша.")
            End If

            ' The expected date is optional for a tranche, so the helper result is discarded.
            MakeParameterSmallDateTime_FromString(cmdToExecute, "@D_OZHID", pD_OZHID, False, False)

            cmdToExecute.Parameters.Add(New SqlParameter("@USER_ID", gAppUserName))

            If iRetCode = 0 Then
                gConString.Open()

                cmdToExecute.ExecuteNonQuery()

                ' The procedure codes 100 and 200 come after the row is written (event
                ' registration, correction date on the passport), yet they are still returned as
                ' failures to the caller.
                iRetCode = Convert.ToInt32(cmdToExecute.Parameters("@RC").Value)
                Select Case iRetCode

                    Case 2
                        WriteError("Загрузка Транша: ПС не найден.")
                    Case 10
                        WriteError("Загрузка Транша: ошибка при загрузке.")
                    Case 20
                        WriteError("Загрузка Транша: ошибка вычисления интендификатора Транша.")
                    Case 40
                        ' Code 40 covers both a term code absent from the reference table and one
                        ' that does not match the passport's identification type.
                        WriteError("Загрузка Транша: код срока погашения отсутствует в справочнике или не соответствует идентификации ПС (по 117-И или по 138-И): " _
                            & pKODP)
                    Case 50
                        WriteError("Загрузка Транша: код валюты отсутствует в справочнике: " _
                            & pVALK)
                    Case 100
                        WriteError("Загрузка Транша: ошибка при регистрации события.")
                    Case 200
                        WriteError("Загрузка Транша: ошибка при записи даты коррекции в ПС.")

                    Case 0
                    Case Else
                        WriteError("Необработанный код возврата процедуры U_TRANSH_LOAD_XML_CB: " & iRetCode.ToString)
                End Select

            End If

        Catch ex As Exception
            iRetCode = 1
            WriteError("Ошибка при загрузке Транша: " & vbCrLf + ex.Message.ToString)
        Finally
            gConString.Close()
        End Try

        Return iRetCode

    End Function

    ''' <summary>
    ''' Loads loan data for the passport. The counterparty name (190), the country code (200) and
    ''' the currency (210) are required, and, as in the other functions, the last failed check
    ''' decides the returned code.
    ''' </summary>
    Private Function MigrateZaimK_to_SQL(ByVal intPS_ID As Integer, _
                                         ByVal pIN_PART__NAMEP As String, _
                                         ByVal pIN_PART__KODS As String, _
                                         ByVal pVALK As String, _
                                         ByVal pSUMP As String, _
                                         ByVal pSUM_PROC As String) As Integer


        Dim cmdToExecute As SqlCommand
        Dim iSqlRetValue As Integer = 0
        Dim iRetCode As Integer = 0

        Try
            cmdToExecute = New SqlCommand
            cmdToExecute.CommandType = CommandType.StoredProcedure
            cmdToExecute.CommandText = "U_ZAIM_LOAD_XML_CB"
            cmdToExecute.Connection = gConString
            cmdToExecute.Parameters.Add(New SqlParameter("@RC", SqlDbType.Int, 4, ParameterDirection.Output, False, 10, 0, "", DataRowVersion.Current, Nothing))

            cmdToExecute.Parameters.Add(New SqlParameter("@RESIDENT_ID", RESIDENT_ID))
            cmdToExecute.Parameters.Add(New SqlParameter("@PS_ID", intPS_ID))

            ' The counterparty name and the country code are sent as separate parameters. The
            ' procedure resolves or adds the counterparty itself, as @RC codes 91 to 93 show.
            iSqlRetValue = MakeParameterString_FromString(cmdToExecute, "@IN_PART__NAMEP", pIN_PART__NAMEP, True, False, 0)
            If iSqlRetValue = 1 Then
                iRetCode = 190
                WriteError("Загрузка Займа: Отсутствует наименование Иностранного Контрагента.")
            End If

            iSqlRetValue = MakeParameterString_FromString(cmdToExecute, "@IN_PART__KODS", pIN_PART__KODS, True, False, 0)
            If iSqlRetValue = 1 Then
                iRetCode = 200
                WriteError("Загрузка Займа: Отсутствует код страны Иностранного Контрагента.")
            End If

            iSqlRetValue = MakeParameterString_FromString(cmdToExecute, "@VALK", pVALK, True, False, 0)
            If iSqlRetValue = 1 Then
                iRetCode = 210
                WriteError("Загрузка Займа: Отсутствует код валюты цены кредитного договора.")
            End If

            ' The principal and interest sums are optional here, and their helper results are
            ' ignored.
            MakeParameterDecimal_FromString(cmdToExecute, "@SUMP", pSUMP, False)
            MakeParameterDecimal_FromString(cmdToExecute, "@SUM_PROC", pSUM_PROC, False)

            cmdToExecute.Parameters.Add(New SqlParameter("@USER_ID", gAppUserName))

            If iRetCode = 0 Then
                gConString.Open()

                cmdToExecute.ExecuteNonQuery()

                iRetCode = Convert.ToInt32(cmdToExecute.Parameters("@RC").Value)
                ' Besides the codes shared with the tranche load, this procedure reports
                ' counterparty problems as 91 to 93.
                Select Case iRetCode

                    Case 2
                        WriteError("Загрузка Займа: ПС не найден.")
                    Case 10
                        WriteError("Загрузка Займа: ошибка при загрузке.")
                    Case 20
                        WriteError("Загрузка Займа: ошибка вычисления интендификатора Займа.")
                    Case 40
                        WriteError("Загрузка Займа: код валюты отсутствует в справочнике: " _
                            & pVALK)
                    Case 91
                        WriteError("Загрузка Займа: код страны Иностранного контрагента отсутствует в справочнике: " _
                            & pIN_PART__KODS)
                    Case 92
                        WriteError("Загрузка Займа: ошибка при вычислении идентификатора Иностранного контрагента.")
                    Case 93
                        WriteError("Загрузка Займа: ошибка при добавлении Иностранного контрагента.")
                    Case 100
                        WriteError("Загрузка Займа: ошибка при регистрации события.")
                    Case 200
                        WriteError("Загрузка Займа: ошибка при записи даты коррекции в ПС.")

                    Case 0
                    Case Else
                        WriteError("Необработанный код возврата процедуры U_ZAIM_LOAD_XML_CB: " & iRetCode.ToString)
                End Select

            End If

        Catch ex As Exception
            ' As in the other functions, an exception returns 1, whatever validation or procedure
            ' code was set before.
            iRetCode = 1
            WriteError("Ошибка при загрузке Займа: " & vbCrLf + ex.Message.ToString)
        Finally
            ' Always closes the shared connection so that the next load function can open it
            ' again.
            gConString.Close()
        End Try

        Return iRetCode

    End Function

#End Region
End Class
End Namespace
