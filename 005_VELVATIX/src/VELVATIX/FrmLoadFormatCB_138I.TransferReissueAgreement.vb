Imports System.Data.SqlClient


Namespace VELVATIX
Partial Public Class FrmLoadFormatCB_138I
    Inherits System.Windows.Forms.Form

#Region "Common Functions and Sub"

    ''' <summary>
    ''' Returns True when no passport or exactly one passport matches. A result of 0 in pPS_ID means
    ''' none was found. Returns False when the number matches more than one passport, or when the
    ''' lookup fails.
    ''' </summary>
    Private Function CheckExistsPS_By_N_PS(ByVal pN_PS As String, ByRef pPS_ID As Integer, ByRef pDOG_ID As Integer, ByRef pDOG_NPP As Integer) As Boolean
        ' The adapter runs the lookup procedure and fills oDataSet with its result sets. Only the
        ' first table is read below.
        Dim oAdapter As SqlClient.SqlDataAdapter
        Dim oDataSet As New DataSet

        ' The result starts as False. Only the branch for no rows and the branch for one row set
        ' it to True.
        CheckExistsPS_By_N_PS = False

        ' The output values are reset first, so after no match or a failure the caller never sees
        ' values left over from an earlier call.
        pPS_ID = 0
        ' The outputs are ByRef, so these resets reach the caller even when the method returns
        ' False.
        pDOG_ID = 0
        pDOG_NPP = 0

        ' For any filled table, exactly one of the three row-count branches runs. If the procedure
        ' returns no result set at all, Tables(0) throws and the Catch returns False.
        Try
            '----- найдем ПС с этим номером
            oAdapter = New SqlClient.SqlDataAdapter( _
             "EXECUTE U_PS_SELECT_BY_N_PS" & _
             " @RESIDENT_ID      = " & RESIDENT_ID.ToString & ", " & _
             " @BANK_ID          = " & BANK_ID.ToString & ", " & _
             " @N_PS             = @N_PS ", gConString)
            ' Only the passport number travels as a parameter. The resident and bank values are
            ' integers built into the command text.
            oAdapter.SelectCommand.Parameters.Add(New SqlClient.SqlParameter("@N_PS", pN_PS.Trim))
            ' oDataSet is new for each call, so Clear leaves it as it is. Fill then adds the
            ' procedure's result sets as Tables(0), Tables(1) and so on.
            oDataSet.Clear()
            ' Fill opens the connection if it is closed and closes it again afterwards, so this
            ' lookup leaves the shared connection in the state it found it.
            oAdapter.Fill(oDataSet)

            '----- просмотр результатов выполнения процедуры 
            '--- 0 - ПС не найден 
            If oDataSet.Tables(0).Rows.Count = 0 Then
                ' Finding no passport is not an error here; pPS_ID stays 0.
                CheckExistsPS_By_N_PS = True
            End If
            '-- найден 1 ПС в PTK_01
            '--- 1 - найдена 1 запись 
            If oDataSet.Tables(0).Rows.Count = 1 Then
                CheckExistsPS_By_N_PS = True
                ' Item returns Object, and the assignments convert it to Integer implicitly. For
                ' example, one row with PS_ID 17, DOG_ID 4 and DOG_NPP 2 returns True with those
                ' three values in the outputs. A DBNull in any of these columns throws, and the
                ' Catch reports False.
                pPS_ID = oDataSet.Tables(0).Rows(0).Item("PS_ID")
                pDOG_ID = oDataSet.Tables(0).Rows(0).Item("DOG_ID")
                pDOG_NPP = oDataSet.Tables(0).Rows(0).Item("DOG_NPP")
            End If

            '-- найдено больше 1 ПС в PTK_01
            '--- больше 1 - найдено более 1 записи 
            If oDataSet.Tables(0).Rows.Count > 1 Then
                ' The number is ambiguous within this resident and bank, so no single passport can
                ' be chosen.
                WriteError("По номеру ПС найдено более одного ПС в уполномоченном банке. Выполнить загрузку корректно невозможно")
                ' The outputs stay 0 here because the one-row branch did not run.
                CheckExistsPS_By_N_PS = False
            End If
        Catch ex As Exception
            ' Chr(13) & Chr(10) is a carriage return and line feed, so the exception message
            ' starts on its own line in the error log.
            WriteError("Ошибка при поиске Паспорта сделки по номеру:" & Chr(13) & Chr(10) & ex.Message.ToString())
            CheckExistsPS_By_N_PS = False
        Finally
            oAdapter.Dispose()
        End Try

    End Function
    ''' <summary>
    ''' Failures are only logged; the caller gets no result and continues either way.
    ''' </summary>
    Private Sub Delete_PS_Inf_Before_Load(ByVal pPS_ID As Integer, ByVal pPRIZ_VBK As Integer)
        ' Holds the RC value read from the procedure's result row, not from an output parameter.
        Dim vRet As Integer                     'Return value
        Dim oAdapter As SqlClient.SqlDataAdapter
        Dim oDataSet As New DataSet

        Try
            ' All three values are integers, so they are concatenated into the command text. @RC =
            ' 0 is passed as a literal, and the real code comes back in the result set.
            oAdapter = New SqlClient.SqlDataAdapter( _
                "EXECUTE U_PS_DELETE_INF_BEFOR_LOAD_XML_CB" & _
                " @RESIDENT_ID      = " & RESIDENT_ID.ToString & ", " & _
                " @PS_ID            = " & pPS_ID.ToString & ", " & _
                " @PRIZ_VBK         = " & pPRIZ_VBK.ToString & ", " & _
                " @RC               = 0", gConString)
            ' The data set is newly created, so Clear has nothing to remove before the fill.
            oDataSet.Clear()
            oAdapter.Fill(oDataSet)
            ' The procedure reports its result as column RC in the first row of its first result
            ' set. If no row comes back, this line throws and the Catch logs it.
            vRet = oDataSet.Tables(0).Rows(0).Item("RC")

            ' Each code names the deletion step that failed. 0 is success and is not logged. Any
            ' other value is logged with its number.
            Select Case vRet
                ' For example, RC 70 logs the message for the failed payment deletion, RC 0
                ' matches the empty Case 0, and RC 999 falls to Case Else, which logs the raw
                ' number.
                Case 10
                    WriteError("Удаление информации перед загрузкой: ПС не найден в базе данных.")
                Case 31
                    WriteError("Удаление информации перед загрузкой: ошибка при удалении ссылок на графические образы документов (Платежи).")
                Case 32
                    WriteError("Удаление информации перед загрузкой: ошибка при удалении ссылок на графические образы документов (ПД).")
                Case 50
                    WriteError("Удаление информации перед загрузкой: ошибка при удалении распределений Платежей на ПД.")
                Case 60
                    WriteError("Удаление информации перед загрузкой: ошибка при удалении распределений Платежей на Возвраты.")
                Case 70
                    WriteError("Удаление информации перед загрузкой: ошибка при удалении Платежей.")
                Case 80
                    WriteError("Удаление информации перед загрузкой: ошибка при удалении ПД.")
                Case 120
                    WriteError("Удаление информации перед загрузкой: ошибка при удалении Исполнений.")
                Case 130
                    WriteError("Удаление информации перед загрузкой: ошибка при удалении Графика платежей.")
                Case 150
                    WriteError("Удаление информации перед загрузкой: ошибка при удалении Траншей.")
                Case 160
                    WriteError("Удаление информации перед загрузкой: ошибка при удалении Займов.")
                Case 170
                    WriteError("Удаление информации перед загрузкой: ошибка при удалении Изменений задолженности.")
                Case 180
                    WriteError("Удаление информации перед загрузкой: ошибка при удалении Сведений о переводах ПС.")
                Case 190
                    WriteError("Удаление информации перед загрузкой: ошибка при удалении Сведений о переоформлениях ПС.")
                Case 200
                    WriteError("Удаление информации перед загрузкой: ошибка при удалении Платежей переводного ПС.")
                Case 210
                    WriteError("Удаление информации перед загрузкой: ошибка при удалении ПД переводного ПС.")
                Case 220
                    WriteError("Удаление информации перед загрузкой: ошибка при удалении Информации раздела IV.I.")
                Case 230
                    WriteError("Удаление информации перед загрузкой: ошибка при удалении Информации раздела IV.II.")
                Case 240
                    WriteError("Удаление информации перед загрузкой: ошибка при удалении Информации раздела IV.I переводного ПС.")
                Case 250
                    WriteError("Удаление информации перед загрузкой: ошибка при удалении Информации раздела IV.II переводного ПС.")
                ' The empty branch keeps success out of Case Else, so nothing is logged for 0.
                Case 0
                Case Else
                    WriteError("Необработанный код возврата процедуры U_PS_DELETE_INF_BEFOR_LOAD_XML_CB: " & vRet.ToString)
            End Select
        Catch ex As Exception
            ' Covers connection failures, a missing result set or RC row, and an RC value that
            ' cannot be converted to Integer.
            WriteError("Ошибка при удалении информации по ПС перед загрузкой: " & Chr(13) & Chr(10) & ex.Message.ToString)
        Finally
            oAdapter.Dispose()
        End Try

    End Sub
#End Region


#Region " Раздел 4: Сведения о переводах Паспорта сделки на другой уполномоченный банк "

    Private Function MigratePS_PEREVOD_to_SQL(ByVal intPS_ID As Integer, _
                                              ByVal pNPP As String, _
                                              ByVal pREGNB As String, _
                                              ByVal pD_OFORM_PEREVOD As String, _
                                              ByVal pD_CLOSE As String, _
                                              ByVal pO_CLOSE As String _
                                              ) As Integer

        ' Takes the result of each MakeParameter helper. Going by the messages logged for them, 1
        ' means a required value is missing, 2 means a date after the current date, and 3 means a
        ' date outside the allowed range.
        Dim iparameterLenthCheck As Integer
        ' Each failed check overwrites this value, so when several checks fail, every failure is
        ' logged but only the last code is returned.
        Dim vRet As Integer = 0
        ' The command lives only in this call. Its parameters are all added before the single
        ' execution.
        Dim cmd As SqlClient.SqlCommand

        Try

            ' добавление
            cmd = New SqlClient.SqlCommand
            ' With CommandType.StoredProcedure, SqlClient binds parameters by name, so the order
            ' in which they are added below does not matter.
            cmd.CommandType = CommandType.StoredProcedure
            cmd.CommandText = "U_PS_PEREVOD_LOAD_XML_CB"
            ' All methods here open and close the same shared connection, so their calls must not
            ' overlap.
            cmd.Connection = gConString

            'RETURN
            cmd.Parameters.Add(New SqlClient.SqlParameter("@RC", SqlDbType.Int, 4, ParameterDirection.Output, False, 10, 0, "", DataRowVersion.Current, Nothing))

            ' RESIDENT_ID is a member of the form shared with the lookup and delete methods, so
            ' every load goes to the same resident.
            cmd.Parameters.Add(New SqlClient.SqlParameter("@RESIDENT_ID", RESIDENT_ID))
            cmd.Parameters.Add(New SqlClient.SqlParameter("@PS_ID", intPS_ID))

            ' pNPP goes through unchanged, with no trimming and no check here.
            cmd.Parameters.Add(New SqlClient.SqlParameter("@NPP", pNPP))

            ' Code 1 means the bank registration number is empty; it is required.
            iparameterLenthCheck = MakeParameterString_FromString(cmd, _
                                                            "@REGNB", _
                                                            pREGNB, _
                                                            True, _
                                                            False, _
                                                            0)
            ' Only code 1 is acted on for this field. Any other result from the helper is ignored
            ' here.
            If iparameterLenthCheck = 1 Then
                vRet = 135
                WriteError("Загрузка Раздела 4: Отсутствует Регистрационный номер уполномоченного банка.")
            End If


            ' Code 3 covers dates outside the smalldatetime range, 01.01.1900 to 06.06.2079, as
            ' the message states.
            iparameterLenthCheck = MakeParameterSmallDateTime_FromString(cmd, _
                                                            "@D_OFORM_PEREVOD", _
                                                             pD_OFORM_PEREVOD, _
                                                             False, _
                                                             True)
            ' Codes 2 and 3 exclude each other for one call, so at most one of these two messages
            ' is logged for this date.
            If iparameterLenthCheck = 2 Then
                vRet = 1685
                WriteError("Загрузка Раздела 4: Дата принятия ПС при его переводе больше текущей системной даты: " & pD_OFORM_PEREVOD)
            End If
            If iparameterLenthCheck = 3 Then
                vRet = 1680
                WriteError("Загрузка Раздела 4: Дата принятия ПС при его переводе должна входить в диапазон дат от 01.01.1900 г. до 06.06.2079 г.: " & pD_OFORM_PEREVOD)
            End If


            ' This date is optional, so code 1 is not checked for it. It has the same future-date
            ' and range checks as the date above, with the same return codes.
            iparameterLenthCheck = MakeParameterSmallDateTime_FromString(cmd, _
                                                            "@D_CLOSE", _
                                                            pD_CLOSE, _
                                                            False, _
                                                            True)
            If iparameterLenthCheck = 2 Then
                vRet = 1685
                WriteError("Загрузка Раздела 4: Дата закрытия Паспорта сделки больше текущей системной даты: " & pD_CLOSE)
            End If
            If iparameterLenthCheck = 3 Then
                vRet = 1680
                WriteError("Загрузка Раздела 4: Дата закрытия Паспорта сделки должна входить в диапазон дат от 01.01.1900 г. до 06.06.2079 г.: " & pD_CLOSE)
            End If

            ' The result for O_CLOSE is not checked, so this value never blocks the load.
            iparameterLenthCheck = MakeParameterString_FromString(cmd, _
                                                "@O_CLOSE", _
                                                 pO_CLOSE, _
                                                False, _
                                                False, _
                                                50)
            ' gAppUserName is sent so that the procedure can record which user made the load.
            cmd.Parameters.Add(New SqlClient.SqlParameter("@USER_ID", gAppUserName))
            '
            If vRet = 0 Then
                ' The connection opens only after every check has passed. The Finally closes it
                ' whether or not the call succeeds.
                gConString.Open()
                ' The output parameter @RC holds its value only once ExecuteNonQuery has finished,
                ' so it is read after this line.
                cmd.ExecuteNonQuery()
                ' The procedure's return code replaces the 0 left by the checks, and it is what
                ' the caller receives.
                vRet = Convert.ToInt32(cmd.Parameters("@RC").Value)
                ' For example, RC 40 logs the duplicate row-number message, and the function
                ' returns 40 to the caller.
                Select Case vRet
                    Case 2 : WriteError("Загрузка Сведений о переводах ПС: ПС не найден.")
                    Case 10 : WriteError("Загрузка Сведений о переводах ПС: ошибка при загрузке.")
                    Case 20 : WriteError("Загрузка Сведений о переводах ПС: ошибка при вычислении идентификатора.")
                    Case 30 : WriteError("Загрузка Сведений о переводах ПС: ошибка при вычислении номера п/п.")
                    Case 40 : WriteError("Загрузка Сведений о переводах ПС: дублирование номера п/п.")
                    Case 100 : WriteError("Загрузка Сведений о переводах ПС: ошибка при регистрации события.")
                    Case 200 : WriteError("Загрузка Сведений о переводах ПС: ошибка при записи даты коррекции в ПС.")
                    ' 0 is success. The empty branch keeps it out of Case Else.
                    Case 0
                    Case Else : WriteError("Необработанный код возврата процедуры U_PS_PEREVOD_LOAD_XML_CB: " & vRet.ToString)
                End Select
            End If
        Catch ex As Exception
            ' 1 also covers a failure to open the connection and an @RC value that cannot be
            ' converted.
            vRet = 1
            WriteError("Ошибка при загрузке Сведений о переводах ПС: " & Chr(13) & Chr(10) & ex.Message.ToString())

        Finally
            ' Closing an SqlConnection that was never opened does nothing, so this is harmless
            ' when a check stopped the call.
            gConString.Close()
        End Try

        ' The return value is set once, after the Finally, so the connection is already closed
        ' when the caller gets the code.
        MigratePS_PEREVOD_to_SQL = vRet
End Function
#End Region

#Region " Раздел 5: Сведения о переоформлении Паспорта сделки "
    Private Function MigratePS_MOD_to_SQL(ByVal intPS_ID As Integer, _
                                          ByVal pN_PS_MOD As String, _
                                          ByVal pD_PS_MOD As String, _
                                          ByVal pN_DOC_PEREOF As String, _
                                          ByVal pD_SIGN_PEREOF As String _
                                          ) As Integer
        ' Takes each helper's result. Only the result for the required date is ever acted on.
        Dim iparameterLenthCheck As Integer
        ' Starts at 0 and keeps the last failing check's code, as in the Section 4 load.
        Dim vRet As Integer = 0
        Dim cmd As SqlClient.SqlCommand

        Try

            ' добавление
            cmd = New SqlClient.SqlCommand
            cmd.CommandType = CommandType.StoredProcedure
            cmd.CommandText = "U_PS_MOD_LOAD_XML_CB"
            ' Uses the same shared connection as the other loads, which is opened only at
            ' execution.
            cmd.Connection = gConString

            'RETURN
            cmd.Parameters.Add(New SqlClient.SqlParameter("@RC", SqlDbType.Int, 4, ParameterDirection.Output, False, 10, 0, "", DataRowVersion.Current, Nothing))

            cmd.Parameters.Add(New SqlClient.SqlParameter("@RESIDENT_ID", RESIDENT_ID))
            cmd.Parameters.Add(New SqlClient.SqlParameter("@PS_ID", intPS_ID))

            ' The modification number goes through as given, with no check here.
            cmd.Parameters.Add(New SqlClient.SqlParameter("@N_PS_MOD", pN_PS_MOD))

            ' Only this date is required. The document number and signing date below are optional,
            ' and their results are not checked, so they never block the call.
            iparameterLenthCheck = MakeParameterSmallDateTime_FromString(cmd, _
                                                                         "@D_PS_MOD", _
                                                                         pD_PS_MOD, _
                                                                         True, _
                                                                         True)
            ' 1686 is set only in this method, for a missing modification date.
            If iparameterLenthCheck = 1 Then
                vRet = 1686
                WriteError("Загрузка Раздела 5: Отсутствует Дата переоформления ПС: " & pD_PS_MOD)
            End If
            If iparameterLenthCheck = 2 Then
                vRet = 1685
                WriteError("Загрузка Раздела 5: Дата переоформления ПС больше текущей системной даты: " & pD_PS_MOD)
            End If
            If iparameterLenthCheck = 3 Then
                vRet = 1680
                WriteError("Загрузка Раздела 5: Дата переоформления ПС должна входить в диапазон дат от 01.01.1900 г. до 06.06.2079 г.: " & pD_PS_MOD)
            End If


            ' The result of this call is overwritten by the next helper call without being read.
            iparameterLenthCheck = MakeParameterString_FromString(cmd, _
                                                                  "@N_DOC_PEREOF", _
                                                                  pN_DOC_PEREOF, _
                                                                  False, _
                                                                  False, _
                                                                  0)

            ' This date is neither required nor checked for the future, and its result is not
            ' read.
            iparameterLenthCheck = MakeParameterSmallDateTime_FromString(cmd, _
                                                                         "@D_SIGN_PEREOF", _
                                                                         pD_SIGN_PEREOF, _
                                                                         False, _
                                                                         False)


            ' The user name is sent as in the Section 4 load.
            cmd.Parameters.Add(New SqlClient.SqlParameter("@USER_ID", gAppUserName))
            '
            If vRet = 0 Then
                ' This point is reached only when all three checks on @D_PS_MOD have passed.
                gConString.Open()
                cmd.ExecuteNonQuery()
                ' When RC is 0, the function returns 0 and nothing is logged.
                vRet = Convert.ToInt32(cmd.Parameters("@RC").Value)
                ' This list has no case for 30, so a 30 from this procedure is logged through Case
                ' Else as unhandled.
                Select Case vRet
                    Case 2 : WriteError("Загрузка Сведений о переоформлении ПС: ПС не найден.")
                    Case 10 : WriteError("Загрузка Сведений о переоформлении ПС: ошибка при загрузке.")
                    Case 20 : WriteError("Загрузка Сведений о переоформлении ПС: ошибка при вычислении идентификатора.")
                    Case 40 : WriteError("Загрузка Сведений о переоформлении ПС: дублирование номера переоформления.")
                    Case 100 : WriteError("Загрузка Сведений о переоформлении ПС: ошибка при регистрации события.")
                    Case 200 : WriteError("Загрузка Сведений о переоформлении ПС: ошибка при записи даты коррекции в ПС.")
                    Case 0
                    Case Else : WriteError("Необработанный код возврата процедуры U_PS_MOD_LOAD_XML_CB: " & vRet.ToString)
                End Select
            End If
        Catch ex As Exception
            ' 1 is returned for any exception, including one thrown while the parameters are being
            ' built.
            vRet = 1
            WriteError("Ошибка при загрузке Сведений о переоформлении ПС: " & Chr(13) & Chr(10) & ex.Message.ToString())

        Finally
            ' Closing is harmless when the connection never opened because a check failed.
            gConString.Close()
        End Try

        ' Returns the validation code, the procedure's RC, or 1.
        MigratePS_MOD_to_SQL = vRet
End Function
#End Region


#Region " Договор ( раздел 3 формы 1 ПС  ) по кредитам "

    ''' <summary>
    ''' intDOG_ID and intDOG_NPP go to the procedure as input and come back as output. They are
    ''' updated only when the procedure actually ran. If a check here fails first, the caller's
    ''' values are left as they were.
    ''' </summary>
    Private Function MigrateDOGOVOR_KREDIT_to_SQL(ByRef intDOG_ID As Integer, _
                                           ByRef intDOG_NPP As Integer, _
                                           ByVal intII As Integer, _
                                           ByVal pN_PS As String, _
                                           ByVal pNameIn_part As String, _
                                           ByVal pKodsIn_part As String, _
                                           ByVal pN_Kontr_First As String, _
                                           ByVal pD_Podpis_First As String, _
                                           ByVal pN_Kontr As String, _
                                           ByVal pD_Kontr As String, _
                                           ByVal pValk As String, _
                                           ByVal pSumK As String, _
                                           ByVal pD_End As String, _
                                           ByVal pR3_G7 As String, _
                                           ByVal pF2_R3_G8 As String, _
                                           ByVal pF2_R3_G10 As String _
                                           ) As Integer

        ' Takes the result of each helper call. It is overwritten on every check, so each If below
        ' sees only the result of the call just before it.
        Dim iparameterLenthCheck As Integer = 0
        Dim cmd As SqlClient.SqlCommand

        ' Stays 0 only if none of the checks sets a code. The codes set here are 5, 6, 1240, 1250,
        ' 1260, 1265, 1270, 1280, 1285 and 1290.
        Dim vRet As Integer = 0

        Try

            ' The command is used once, and its parameters are filled in before execution.
            cmd = New SqlClient.SqlCommand
            cmd.CommandType = CommandType.StoredProcedure
            cmd.CommandText = "U_DOGOVOR_LOAD_XML_CB"
            cmd.Connection = gConString

            'PARAMETERS
            cmd.Parameters.Add(New SqlClient.SqlParameter("@DOG_ID", SqlDbType.Int, 4, ParameterDirection.InputOutput, False, 10, 0, "", DataRowVersion.Current, intDOG_ID))
            ' As InputOutput parameters, the caller's current intDOG_ID and intDOG_NPP go in, and
            ' the procedure can send new values back out.
            cmd.Parameters.Add(New SqlClient.SqlParameter("@DOG_NPP", SqlDbType.Int, 4, ParameterDirection.InputOutput, False, 10, 0, "", DataRowVersion.Current, intDOG_NPP))

            ' @FLAG_LOAD is declared as output, but its value is never read in this method.
            cmd.Parameters.Add(New SqlClient.SqlParameter("@FLAG_LOAD", SqlDbType.Int, 4, ParameterDirection.Output, False, 10, 0, "", DataRowVersion.Current, Nothing))
            ' @RC carries the procedure's result code, which replaces vRet after execution.
            cmd.Parameters.Add(New SqlClient.SqlParameter("@RC", SqlDbType.Int, 4, ParameterDirection.Output, False, 10, 0, "", DataRowVersion.Current, Nothing))

            ' This load also sends BANK_ID, which the Section 4 and 5 loads do not.
            cmd.Parameters.Add(New SqlClient.SqlParameter("@RESIDENT_ID", RESIDENT_ID))
            cmd.Parameters.Add(New SqlClient.SqlParameter("@BANK_ID", BANK_ID))

            ' Codes 5 and 6 mark a missing name or country code of the foreign party.
            iparameterLenthCheck = MakeParameterString_FromString(cmd, _
                                                            "@IN_PART__NAMEP", _
                                                            pNameIn_part, _
                                                            True, _
                                                            False, _
                                                            0)
            ' Code 1 from the helper means the value is missing. These fields are required.
            If iparameterLenthCheck = 1 Then
                vRet = 5
                WriteError("Отсутствует наименование Иностранного контрагента.")
            End If

            iparameterLenthCheck = MakeParameterString_FromString(cmd, _
                                                            "@IN_PART__KODS", _
                                                            pKodsIn_part, _
                                                            True, _
                                                            False, _
                                                            0)
            If iparameterLenthCheck = 1 Then
                vRet = 6
                WriteError("Отсутствует Код страны регистрации Иностранного контрагента.")
            End If
            '
            cmd.Parameters.Add(New SqlClient.SqlParameter("@VID_KONTR", pN_PS.Trim.Substring(19, 1)))
            ' The contract number and date always come from the first contract values, so every
            ' entry is saved under the same contract.
            iparameterLenthCheck = MakeParameterString_FromString(cmd, _
                                                            "@N_KONTR", _
                                                             pN_Kontr_First, _
                                                             True, _
                                                             False, _
                                                             0)
            ' The contract number is checked against the first contract's value, not against
            ' pN_Kontr.
            If iparameterLenthCheck = 1 Then
                vRet = 1240
                WriteError("Отсутствует Номер Договора (кредитного).")
            End If

            iparameterLenthCheck = MakeParameterSmallDateTime_FromString(cmd, _
                                                            "@D_KONTR", _
                                                             pD_Podpis_First, _
                                                             True, _
                                                             True)
            ' The helper returns a single result, so at most one of codes 1250, 1260 and 1265 is
            ' set for this date.
            If iparameterLenthCheck = 1 Then
                vRet = 1250
                WriteError("Отсутствует Дата Договора (кредитного).")
            End If

            If iparameterLenthCheck = 2 Then
                vRet = 1260
                WriteError("Дата Договора (кредитного) больше текущей даты: " & pD_Podpis_First)
            End If
            If iparameterLenthCheck = 3 Then
                vRet = 1265
                WriteError("Дата Договора (кредитного) должна входить в диапазон дат от 01.01.1900 г. до 06.06.2079 г.: " & pD_Podpis_First)
            End If
            '
            If intII = 0 Then
                ' intII 0 marks the first entry, which has no supplementary agreement number.
                cmd.Parameters.Add(New SqlClient.SqlParameter("@N_DOPSOGL", DBNull.Value))
            Else
                ' For example, if the first number is "K-1", intII is 2 and pN_Kontr is "k-1 ",
                ' the two match after trimming and upper-casing, so "K-1, дополнение 2" is sent.
                ' If pN_Kontr is "K-2", "K-2" is sent.
                If pN_Kontr.Trim.ToUpper() <> pN_Kontr_First.Trim.ToUpper() Then
                    cmd.Parameters.Add(New SqlClient.SqlParameter("@N_DOPSOGL", pN_Kontr.Trim))
                Else
                    cmd.Parameters.Add(New SqlClient.SqlParameter("@N_DOPSOGL", pN_Kontr_First.Trim & ", дополнение " & intII.ToString))
                End If
            End If

            ' The supplementary agreement date is always NULL in this load.
            cmd.Parameters.Add(New SqlClient.SqlParameter("@D_DOPSOGL", DBNull.Value))

            iparameterLenthCheck = MakeParameterString_FromString(cmd, _
                                                            "@KVALK", _
                                                            pValk, _
                                                            True, _
                                                            False, _
                                                            0)
            ' Code 1270 marks a missing price currency code. The procedure can still reject an
            ' unknown code with its own code 40.
            If iparameterLenthCheck = 1 Then
                vRet = 1270
                WriteError("Отсутствует Код валюты цены Договора.")
            End If

            ' A missing sum, a blank sum and the listed markers become "0". The markers are
            ' matched with either slash and with a Latin or Cyrillic C.
            If IsNothing(pSumK) Then
                ' After these replacements pSumK is never Nothing or blank. Whether the helper
                ' then reports code 1 depends only on how it treats the text it receives.
                pSumK = "0"
            ElseIf pSumK.Trim.Length = 0 Then
                pSumK = "0"
            ElseIf pSumK.Trim.ToUpper = "Б/C" Or pSumK.Trim.ToUpper = "Б\C" Or pSumK.Trim.ToUpper = "Б/С" Or pSumK.Trim.ToUpper = "Б\С" Or pSumK.Trim.ToUpper = "БС" Then
                pSumK = "0"
            End If

            ' Code 1280 marks a missing sum.
            iparameterLenthCheck = MakeParameterDecimal_FromString(cmd, _
                                                                    "@SUMK", _
                                                                    pSumK, _
                                                                    True)
            ' Only code 1 is checked here. Any other result from the decimal conversion is
            ' ignored.
            If iparameterLenthCheck = 1 Then
                vRet = 1280
                WriteError("Отсутствует Сумма Договора.")
            End If

            ' This date is converted as datetime, not smalldatetime, so its range is 01.01.1753 to
            ' 31.12.9999. No future-date check is reported for it.
            iparameterLenthCheck = MakeParameterDateTime_FromString(cmd, _
                                                                    "@D_END", _
                                                                    pD_End, _
                                                                    True, _
                                                                    False)
            ' Code 1285 marks a missing end date. Code 1290 below marks an end date outside the
            ' datetime range.
            If iparameterLenthCheck = 1 Then
                vRet = 1285
                WriteError("Отсутствует Дата завершения исполнения обязательств по Договору.")
            End If
            If iparameterLenthCheck = 3 Then
                vRet = 1290
                WriteError("Дата окончания исполнения обязательств по Договору должна входить в диапазон дат от 01.01.1753 г. до 31.12.9999 г.: " & pD_End)
            End If

            ' A blank, "0" or "0.00" value is sent as NULL. Other spellings of zero, such as
            ' "0,00", go through the decimal conversion, and its result is not checked.
            If IsNothing(pR3_G7) Then
                ' A Nothing value is sent as NULL before Trim is reached, so it cannot throw.
                cmd.Parameters.Add(New SqlClient.SqlParameter("@R3_G7", DBNull.Value))
            ElseIf pR3_G7.Trim.Length = 0 Or pR3_G7.Trim = "0" Or pR3_G7.Trim = "0.00" Then
                ' For example, "0" and "0.00" are sent as NULL, while "0,00" falls to the Else
                ' branch and is converted.
                cmd.Parameters.Add(New SqlClient.SqlParameter("@R3_G7", DBNull.Value))
            Else
                ' The result is stored in iparameterLenthCheck but never read, so a bad value here
                ' does not stop the load.
                iparameterLenthCheck = MakeParameterDecimal_FromString(cmd, _
                                                           "@R3_G7", _
                                                           pR3_G7, _
                                                            False)
            End If

            ' Handled the same way as @R3_G7: Nothing, blank, "0" or "0.00" are sent as NULL, and
            ' any other value is converted without its result being checked.
            If IsNothing(pF2_R3_G8) Then
                cmd.Parameters.Add(New SqlClient.SqlParameter("@F2_R3_G8", DBNull.Value))
            ElseIf pF2_R3_G8.Trim.Length = 0 Or pF2_R3_G8.Trim = "0" Or pF2_R3_G8.Trim = "0.00" Then
                cmd.Parameters.Add(New SqlClient.SqlParameter("@F2_R3_G8", DBNull.Value))
            Else
                ' The result of this conversion is not read either.
                iparameterLenthCheck = MakeParameterDecimal_FromString(cmd, _
                                                           "@F2_R3_G8", _
                                                           pF2_R3_G8, _
                                                           False)
            End If

            ' This value is optional and its result is not checked. The procedure can still reject
            ' an unknown code, which is logged under code 350.
            iparameterLenthCheck = MakeParameterString_FromString(cmd, _
                                                            "@F2_R3_G10", _
                                                             pF2_R3_G10, _
                                                           False, _
                                                           False, _
                                                           0)

            ' The form 1 columns and F2_R3_G9 are always NULL in this credit-contract load.
            cmd.Parameters.Add(New SqlClient.SqlParameter("@F1_R3_G8", DBNull.Value))
            ' These NULLs are sent on every call and do not depend on any input.
            cmd.Parameters.Add(New SqlClient.SqlParameter("@F1_R3_G9", DBNull.Value))
            cmd.Parameters.Add(New SqlClient.SqlParameter("@F1_R3_G10", DBNull.Value))
            cmd.Parameters.Add(New SqlClient.SqlParameter("@F2_R3_G9", DBNull.Value))
            ' The user name is sent as in the other loads.
            cmd.Parameters.Add(New SqlClient.SqlParameter("@USER_ID", gAppUserName))
            '
            If vRet = 0 Then
                ' The connection opens only when every check above has left vRet at 0.
                gConString.Open()
                ' The output values @RC, @DOG_ID and @DOG_NPP are available only after this call
                ' has finished.
                cmd.ExecuteNonQuery()
                ' From here on, vRet holds the procedure's code instead of 0.
                vRet = Convert.ToInt16(cmd.Parameters("@RC").Value)
                ' For example, RC 91 logs the missing-country message together with the value from
                ' pKodsIn_part, and the function returns 91.
                Select Case vRet
                    Case 10 : WriteError("Ошибка при загрузке Договора.")
                    Case 11 : WriteError("Договор не найден в БД (загрузка-обновление).")
                    Case 20 : WriteError("Ошибка при вычислении идентификатора Договора.")
                    Case 23 : WriteError("Ошибка при коррекции заголовочной части Договора.")
                    Case 30 : WriteError("Дублирование Договора.")
                    Case 40 : WriteError("Код валюты Договора отсутствует в справочнике: " & pValk)
                    Case 50 : WriteError("Вид Договора отсутствует в справочнике.")
                    Case 90 : WriteError("Код вида работ, услуг, передачи информации, результатов интеллектуальной деятельности, операций неторгового характера отсутствует в справочнике.")
                    Case 91 : WriteError("Код страны Иностранного контрагента отсутствует в справочнике: " & pKodsIn_part)
                    Case 92 : WriteError("Ошибка при вычислении идентификатора Иностранного контрагента.")
                    Case 93 : WriteError("Ошибка при добавлении Иностранного контрагента.")
                    Case 100 : WriteError("Ошибка при регистрации события.")
                    Case 140 : WriteError("Не указан вид Договора.")
                    Case 150 : WriteError("Не указан Иностранный контрагент.")
                    Case 160 : WriteError("Не указан номер Договора.")
                    Case 170 : WriteError("Не указана дата Договора.")
                    Case 180 : WriteError("Не указан код валюты цены Договора.")
                    Case 350 : WriteError("Код срока привлечения (предоставления) отсутствует в справочнике: " & pF2_R3_G10)
                    Case 400 : WriteError("Неверный символ в разделе 3 графа 8 (форма 1 ПС).")
                    Case 410 : WriteError("Неверный символ в разделе 3 графа 9 (форма 1 ПС).")
                    Case 420 : WriteError("Неверный символ в разделе 3 графа 10 (форма 1 ПС).")
                    Case 430 : WriteError("Неверный символ в разделе 3 графа 9 (форма 2 ПС).")

                    ' The same future-date rule is also enforced by the procedure, with its own
                    ' code.
                    Case 540 : WriteError("Дата Договора больше текущей даты: " & pD_Podpis_First)
                    Case 550 : WriteError("Дата окончания исполнения обязательств меньше даты подписания Договора: " & pD_End)

                    ' 0 is success. The empty branch keeps it out of Case Else, so nothing is
                    ' logged.
                    Case 0
                    Case Else : WriteError("Необработанный код возврата процедуры U_DOGOVOR_LOAD_XML_CB: " & vRet.ToString)
                End Select

                ' The returned identifiers are copied back whenever they are not NULL, even when
                ' @RC reports an error.
                If Not IsDBNull(cmd.Parameters("@DOG_ID").Value) Then
                    ' The NULL check keeps Convert from failing when the procedure leaves the
                    ' value unset.
                    intDOG_ID = Convert.ToInt32(cmd.Parameters("@DOG_ID").Value)
                End If
                ' Handled the same way as @DOG_ID, so each output is copied back on its own.
                If Not IsDBNull(cmd.Parameters("@DOG_NPP").Value) Then
                    intDOG_NPP = Convert.ToInt32(cmd.Parameters("@DOG_NPP").Value)
                End If
            End If

        Catch ex As Exception
            ' 1 is not one of the procedure's codes, so the caller can tell an exception apart
            ' from a procedure error.
            vRet = 1
            ' The message names the credit-contract load, so the log shows where the exception
            ' came from.
            WriteError("Ошибка при загрузке Договора (кредиты): " & Chr(13) & Chr(10) & ex.Message.ToString())

        Finally
            ' The Finally runs after the ByRef outputs are assigned, so the connection closes
            ' before the caller reads them.
            gConString.Close()
        End Try
        ' The caller gets 0, a check code, the procedure's RC, or 1.
        MigrateDOGOVOR_KREDIT_to_SQL = vRet
    End Function

#End Region


End Class
End Namespace
