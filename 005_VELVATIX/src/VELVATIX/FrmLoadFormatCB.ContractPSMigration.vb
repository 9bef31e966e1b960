' Loads one deal passport record into the database through the stored procedure U_PS_LOAD_XML_CB.
' The function builds every procedure parameter from string fields, validating dates, the reissue
' number and the combined INN/KPP value as it goes. Each validation failure writes a message and
' sets a nonzero code, but parameter building carries on so that all problems in the record are
' reported in one pass. Only a record with no validation errors reaches the database: the shared
' connection gConString is opened, the procedure runs, its @RC code is turned into a message, and
' the passport id is handed back through the ByRef argument. The connection is closed in Finally
' on every path.
Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing.Color
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace VELVATIX
Partial Public Class FrmLoadFormatCB
    Inherits System.Windows.Forms.Form

#Region " LOAD PS_KONTRAKT INTO DATABASE"

    Private Function MigratePS_KONTRAKT_to_SQL( _
                  ByRef intPS_ID As Integer, _
                  ByVal intDOG_ID As Integer, _
                  ByVal intDOG_NPP As Integer, _
                  ByVal strN_PS As String, _
                  ByVal D_PS As String, _
                  ByVal N_Ps_old As String, _
                  ByVal Othe_Ps As String, _
                  ByVal N_Pereof As String, _
                  ByVal D_Pereof As String, _
                  ByVal D_ClosePs As String, _
                  ByVal OsnPs As String, _
                  ByVal Txtusl As String, _
                  ByVal Srok As String, _
                  ByVal Dateof2 As String, _
                  ByVal Resident As String, _
                  ByVal Inn As String, _
                  ByVal RegNum As String, _
                  ByVal DateReestr As String, _
                  ByVal Subject As String, _
                  ByVal Rajon As String, _
                  ByVal Gorod As String, _
                  ByVal NPunkt As String, _
                  ByVal Ulica As String, _
                  ByVal Dom As String, _
                  ByVal Korpus As String, _
                  ByVal Ofis As String, _
                  ByVal PRIZ_VBK As Integer _
    ) As Integer

        ' The command is built on the shared connection gConString, so that connection is opened
        ' and closed here and must not be held open by a caller during this call.
        Dim sqlCmd As SqlClient.SqlCommand
        ' Holds the reissue number after it has been converted to an integer. Only a value above
        ' zero is sent to the procedure.
        Dim l_N_PS_MOD As Integer = 0
        ' RC is reused. It first holds the status returned by each date helper, and later the
        ' character position just after the "/" in the INN string.
        Dim RC As Integer = 0
        Dim strKPP As String
        ' Each failed check assigns RetCode, so when several checks fail only the last code is
        ' returned, although a message is written for every failure. A nonzero value also stops
        ' the procedure from being executed.
        Dim RetCode As Integer = 0

        ' Everything is inside the Try, so any exception raised while building parameters, opening
        ' the connection or reading outputs is reported as code 1.
        Try

            ' загружаем плоские файл в базу
            sqlCmd = New SqlClient.SqlCommand()
            With sqlCmd
                .CommandType = CommandType.StoredProcedure
                .CommandText = "U_PS_LOAD_XML_CB"
                ' Setting the connection does not open it. It is opened only just before the
                ' command runs, and only when validation has passed.
                .Connection = gConString

                ' обработка входа/выхода параметров
                .Parameters.Add( _
                        New SqlParameter("@PS_ID", _
                        SqlDbType.Int, _
                        4, _
                        ParameterDirection.InputOutput, _
                        False, 10, 0, _
                        "", _
                        DataRowVersion.Current, intPS_ID))
                ' This output reports which mode the procedure used. Further down, a value of 1 is
                ' shown as "insert" and any other value as "update".
                .Parameters.Add( _
                        New SqlParameter("@FLAG_LOAD", _
                        SqlDbType.Int, _
                        4, _
                        ParameterDirection.Output, _
                        False, 10, 0, _
                        "", _
                        DataRowVersion.Current, Nothing))
                ' The procedure's result code is read back from this output after execution and
                ' decides which error message is written.
                .Parameters.Add( _
                        New SqlParameter("@RC", _
                        SqlDbType.Int, _
                        4, _
                        ParameterDirection.Output, _
                        False, 10, 0, _
                        "", _
                        DataRowVersion.Current, Nothing))

                ' RESIDENT_ID and BANK_ID are class-level values, not arguments, so they must be
                ' set on the form before this function is called.
                .Parameters.Add(New SqlParameter("@RESIDENT_ID", RESIDENT_ID))
                .Parameters.Add(New SqlParameter("@BANK_ID", BANK_ID))
                .Parameters.Add(New SqlParameter("@DOG_ID", intDOG_ID))
                .Parameters.Add(New SqlParameter("@DOG_NPP", intDOG_NPP))

                ' A blank passport number is an error. In that case the @N_PS parameter is never
                ' added, and because RetCode becomes nonzero the procedure is never executed.
                If strN_PS.Trim.Length = 0 Then
                    RetCode = 1230
                    WriteError("Отсутствует Номер Паспорта сделки.")
                Else
                    .Parameters.Add(New SqlParameter("@N_PS", strN_PS.Trim))
                End If

                ' Задаем дату выдачи ПС 
                RC = MakeParameterSmallDateTime_FromString(sqlCmd, "@D_PS", D_PS, False, True)
                ' The date helper adds the parameter itself and returns a status. Status 2 means
                ' the date is later than today, and status 3 means it lies outside the SQL
                ' smalldatetime range of 01.01.1900 to 06.06.2079. Any other status is accepted
                ' silently. The same pattern is used for every date field below, each with its own
                ' pair of error codes.
                Select Case RC
                    Case 2
                        RetCode = 1685
                        WriteError("Дата Паспорта сделки больше текущей системной даты: " + D_PS)
                    Case 3
                        RetCode = 1680
                        WriteError("Дата Паспорта сделки должна входить в диапазон дат от 01.01.1900 г. до 06.06.2079 г.: " + D_PS)
                End Select

                ' Strings go through the helper with a per-field last argument: 3000 here, 0 for
                ' several fields, and 50, 250 or 300 for the name and address fields.
                MakeParameterString_FromString(sqlCmd, "@F1_R61_USL", Txtusl, False, False, 3000)
                ' CC_U-204
                MakeParameterString_FromString(sqlCmd, "@F1_R62_SROK", Srok, False, False, 0)

                ' The date of sheet 2 is checked here and reports codes 1695 (later than today) or
                ' 1690 (out of range).
                RC = MakeParameterSmallDateTime_FromString(sqlCmd, "@F1_R63_D_LIST2", Dateof2, False, True)
                Select Case RC
                    Case 2
                        RetCode = 1695
                        WriteError("Дата оформления листа 2 больше текущей системной даты: " + Dateof2)
                    Case 3
                        RetCode = 1690
                        WriteError("Дата оформления листа 2 должна входить в диапазон дат от 01.01.1900 г. до 06.06.2079 г.: " + Dateof2)
                End Select

                ' CC_U-249
                MakeParameterString_FromString(sqlCmd, "@N_PS_OLD", N_Ps_old, False, False, 0)
                ' CC_U-246
                MakeParameterString_FromString(sqlCmd, "@N_PS_DR", Othe_Ps, False, False, 0)

                ' The reissue date reports codes 1290 (later than today) or 1630 (out of range).
                ' The reissue number is handled separately below.
                RC = MakeParameterSmallDateTime_FromString(sqlCmd, "@D_PS_MOD", D_Pereof, False, True)
                Select Case RC
                    Case 2
                        RetCode = 1290
                        WriteError("Дата переоформления Паспорта сделки больше текущей даты: " + D_Pereof)
                    Case 3
                        RetCode = 1630
                        WriteError("Дата переоформления ПС должна входить в диапазон дат от 01.01.1900 г. до 06.06.2079 г.: " + D_Pereof)
                End Select

                ' A missing or blank reissue number is sent as NULL, which clears it. A non-blank
                ' value must convert to a positive integer. Otherwise code 1295 is set, @N_PS_MOD
                ' is left out, and the message says only digits or capital Latin letters are
                ' allowed.
                If IsNothing(N_Pereof) Then
                    ' сброс значения переоформления номера 
                    .Parameters.Add(New SqlParameter("@N_PS_MOD", System.DBNull.Value))
                Else
                    If N_Pereof.ToString.Trim.Length = 0 Then
                        ' сброс значения переоформления номера 
                        .Parameters.Add(New SqlParameter("@N_PS_MOD", System.DBNull.Value))
                    Else
                        l_N_PS_MOD = ConvertN_PS_MOD_To_Int(N_Pereof.ToString.Trim)
                        If l_N_PS_MOD > 0 Then
                            ' задаем значение переоформления номера 
                            .Parameters.Add(New SqlParameter("@N_PS_MOD", l_N_PS_MOD))
                        Else
                            RetCode = 1295
                            WriteError("Номер переоформления ПC должен содержать только цифры или заглавные буквы латинского алфавита от А до Z: " + N_Pereof)
                        End If
                    End If
                End If

                ' The close date of the passport reports codes 1600 (later than today) or 1640
                ' (out of range).
                RC = MakeParameterSmallDateTime_FromString(sqlCmd, "@D_CLOSE", D_ClosePs, False, True)
                Select Case RC
                    Case 2
                        RetCode = 1600
                        WriteError("Дата закрытия Паспорта сделки больше текущей даты: " + D_ClosePs)
                    Case 3
                        RetCode = 1640
                        WriteError("Дата закрытия ПС должна входить в диапазон дат от 01.01.1900 г. до 06.06.2079 г.: " + D_ClosePs)
                End Select

                ' CC_U-256
                MakeParameterString_FromString(sqlCmd, "@O_CLOSE", OsnPs, False, False, 0)

                ' Every F2_ parameter is sent as NULL, so records loaded through this path carry
                ' no form 2 credit-contract values.
                .Parameters.Add(New SqlParameter("@F2_R61_G1", System.DBNull.Value))
                .Parameters.Add(New SqlParameter("@F2_R61_G2", System.DBNull.Value))
                .Parameters.Add(New SqlParameter("@F2_R61_G3", System.DBNull.Value))
                .Parameters.Add(New SqlParameter("@F2_R61_G4", System.DBNull.Value))
                .Parameters.Add(New SqlParameter("@F2_R62_G1", System.DBNull.Value))
                .Parameters.Add(New SqlParameter("@F2_R62_G2", System.DBNull.Value))
                .Parameters.Add(New SqlParameter("@F2_R62_G3_DATE", System.DBNull.Value))
                .Parameters.Add(New SqlParameter("@F2_R63_USL", System.DBNull.Value))
                .Parameters.Add(New SqlParameter("@F2_R64_USL", System.DBNull.Value))
                .Parameters.Add(New SqlParameter("@F2_R65_MFK", System.DBNull.Value))
                .Parameters.Add(New SqlParameter("@F2_R65_EBRR", System.DBNull.Value))
                .Parameters.Add(New SqlParameter("@F2_R65_MB", System.DBNull.Value))
                .Parameters.Add(New SqlParameter("@F2_R65_DMFO", System.DBNull.Value))
                .Parameters.Add(New SqlParameter("@F2_R65_KRED", System.DBNull.Value))
                .Parameters.Add(New SqlParameter("@F2_R66_INVEST", System.DBNull.Value))
                .Parameters.Add(New SqlParameter("@F2_R67_SUM", System.DBNull.Value))

                ' The current application user name is passed in so the procedure can record who
                ' made the change.
                .Parameters.Add(New SqlParameter("@USER_ID", gAppUserName))

                ' The resident's name is sent through the same string helper, with 300 as the last
                ' argument.
                MakeParameterString_FromString(sqlCmd, "@NAMER", Resident, False, False, 300)

                ' A missing or blank INN clears both INN and KPP to NULL. The INN field may also
                ' hold the KPP after a "/" separator.
                If IsNothing(Inn) Then
                    ' сбрасываем значения ИНН/КПП в NULL 
                    .Parameters.Add(New SqlParameter("@INN", System.DBNull.Value))
                    .Parameters.Add(New SqlParameter("@KPP", System.DBNull.Value))
                Else
                    If Inn.Trim.Length = 0 Then
                        ' сбрасываем значения ИНН/КПП в NULL 
                        .Parameters.Add(New SqlParameter("@INN", System.DBNull.Value))
                        .Parameters.Add(New SqlParameter("@KPP", System.DBNull.Value))
                    Else
                        ' ИНН содержит кроме самого номера ИНН еще номер КПП, разделенный символом "/"

                        ' определяем позицию КПП в строке для вычисления номера КПП
                        RC = Inn.IndexOf("/") + 1
                        ' IndexOf returns -1 when there is no "/", so RC becomes 0. In that case
                        ' the whole trimmed string is treated as the INN and the KPP is NULL.
                        If RC = 0 Then
                            ' сбрасываем значение КПП в NULL 
                            .Parameters.Add(New SqlParameter("@KPP", System.DBNull.Value))

                            ' задаем значение номера ИНН 
                            .Parameters.Add(New SqlParameter("@INN", Inn.Trim))
                        Else
                            ' получаем КПП 
                            strKPP = Inn.Substring(RC, Inn.Length - RC)

                            ' усекаем ИНН до номера КПП
                            Inn = Inn.Substring(0, Inn.IndexOf("/"))

                            ' задаем значение номера ИНН 
                            .Parameters.Add(New SqlParameter("@INN", Inn.Trim))

                            ' Input such as "7701234567/" leaves an empty KPP, which is sent as
                            ' NULL while the INN is still set.
                            If strKPP.Trim.Length = 0 Then
                                ' сбрасываем значение КПП в NULL 
                                .Parameters.Add(New SqlParameter("@KPP", System.DBNull.Value))
                            Else
                                ' задаем значение номера КПП 
                                .Parameters.Add(New SqlParameter("@KPP", strKPP.Trim))
                            End If

                        End If
                    End If
                End If

                ' The registration number is sent as a plain string through the helper, with no
                ' local format check.
                MakeParameterString_FromString(sqlCmd, "@OGRN", RegNum, False, False, 0)

                ' The registration date of the foreign trade participant reports codes 1725 (later
                ' than today) or 1720 (out of range).
                RC = MakeParameterSmallDateTime_FromString(sqlCmd, "@DGR", DateReestr, False, True)
                Select Case RC
                    Case 2
                        RetCode = 1725
                        WriteError("Дата Регистрации Участника ВЭД больше текущей системной даты: " + DateReestr)
                    Case 3
                        RetCode = 1720
                        WriteError("Дата Регистрации Участника ВЭД должна входить в диапазон дат от 01.01.1900 г. до 06.06.2079 г.: " + DateReestr)
                End Select

                ' The address parts are sent as separate strings. Each field has its own last
                ' argument for the helper: 50 for most of them and 250 for the street.
                MakeParameterString_FromString(sqlCmd, "@SUB", Subject, False, False, 50)
                MakeParameterString_FromString(sqlCmd, "@REGION", Rajon, False, False, 50)
                MakeParameterString_FromString(sqlCmd, "@CITY", Gorod, False, False, 50)
                MakeParameterString_FromString(sqlCmd, "@PUNKT", NPunkt, False, False, 50)
                MakeParameterString_FromString(sqlCmd, "@STREET", Ulica, False, False, 250)
                MakeParameterString_FromString(sqlCmd, "@HOUSE", Dom, False, False, 50)
                MakeParameterString_FromString(sqlCmd, "@KORPUS", Korpus, False, False, 50)
                MakeParameterString_FromString(sqlCmd, "@OFFICE", Ofis, False, False, 50)

                ' The flag is sent as an integer exactly as received from the caller.
                .Parameters.Add(New SqlParameter("@PRIZ_VBK", PRIZ_VBK))

                ' работаем только при отсутствии ошибок загрузки
                If RetCode = 0 Then
                    ' This is the only place the connection is opened. Any earlier validation
                    ' error skips this whole block, so nothing is written to the database for that
                    ' record.
                    gConString.Open()
                    .ExecuteNonQuery()
                    ' From here on RetCode holds the procedure's own code in place of the
                    ' validation result, which was 0. This is the value the caller receives.
                    RetCode = Convert.ToInt16(.Parameters("@RC").Value)

                    ' обработка кодов возврата процедуры загрузки
                    Select Case RetCode
                        ' Each known procedure code is translated into a specific message. RetCode
                        ' keeps the numeric code, so the caller can still tell the failures apart.
                        Case 8
                            WriteError("Договор, на который ссылается ПС, не найден в базе данных.")
                        Case 9
                            WriteError("Договор не найден в базе данных.")
                        Case 10
                            WriteError("Ошибка при загрузке ПС.")
                        Case 11
                            WriteError("ПС не найден в базе данных (загрузка-обновление).")
                        Case 12
                            WriteError("Невозможно изменить уполномоченный Банк ПС, так как есть платежи со ссылкой на данный ПС (загрузка-обновление).")
                        Case 13
                            WriteError("Невозможно изменить уполномоченный Банк ПС, так как есть валютные операции со ссылкой на данный ПС (загрузка-обновление).")
                        Case 14
                            WriteError("Невозможно изменить уполномоченный Банк ПС, так как есть подтверждающие документы со ссылкой на данный ПС (загрузка-обновление).")
                        Case 15
                            WriteError("Невозможно изменить уполномоченный Банк ПС, так как есть поступления валюты РФ со ссылкой на данный ПС (загрузка-обновление).")
                        Case 16
                            WriteError("Невозможно изменить Договор (контракт) - есть ПД по ПС с распределением на Платежи в рамках Договора (контракта) (загрузка-обновление).")
                        Case 17
                            WriteError("Невозможно изменить Договор (контракт) - есть Платежи по ПС с распределением на ПД в рамках Договора (контракта) (загрузка-обновление).")
                        Case 18
                            WriteError("Невозможно изменить Договор (контракт) - есть Платежи по ПС с распределением на Возвраты в рамках Договора (контракта) (загрузка-обновление).")
                        Case 19
                            WriteError("Невозможно изменить Договор (контракт) - есть Возвраты по ПС с распределением на Платежи в рамках Договора (контракта) (загрузка-обновление).")
                        Case 20
                            WriteError("Ошибка при вычислении идентификатора ПС (загрузка-добавление).")
                        Case 30
                            WriteError("Дублирование номера ПС.")
                        Case 50
                            WriteError("Ошибка добавления Уполномоченного лица Участника ВЭД.")
                        Case 60
                            WriteError("Ошибка добавления Уполномоченного лица Банка.")
                        Case 70
                            WriteError("Буквенный код валюты, входящий в код ставки ЛИБОР, отсутствует в справочнике.")
                        Case 75
                            WriteError("Буквенный код валюты, входящий в код ставки ЛИБОР, не соответствует валюте цены кредитного договора.")
                        Case 80
                            WriteError("Код ставки ЛИБОР отсутствует в справочнике.")
                        Case 85
                            WriteError("Договор с указанными номером и датой уже используется в другом действующем ПС для данного Участника ВЭД и Иностранного контрагента.")
                        Case 100
                            WriteError("Ошибка при регистрации события.")
                        Case 340
                            WriteError("Код валюты цены кредитного договора (пункт 6.2 графа 1) отсутствует в справочнике.")
                        Case 350
                            WriteError("Код срока погашения суммы кредитного договора отсутствует в справочнике.")
                        Case 440
                            WriteError("Неверный символ в пункте 6.5 (форма 2).")
                        Case 450
                            WriteError("Неверный символ в пункте 6.6 (форма 2).")
                        Case 460
                            WriteError("Для типа кредитного договора '5' не проставляется отметка о принадлежности иностранного кредитора к международной финансовой организации.")
                        Case 470
                            WriteError("Для типа кредитного договора '6' допускается только одна отметка о принадлежности иностранного кредитора к международной финансовой организации.")
                        Case 480
                            WriteError("Для типа кредитного договора '6' должна быть отметка о принадлежности иностранного кредитора к международной финансовой организации.")
                            ' CC_U-240
                        Case 500
                            WriteError("Дата подписи ПС 1-ым лицом от Участника ВЭД больше текущей даты.")
                        Case 510
                            WriteError("Дата подписи ПС 2-ым лицом от Участника ВЭД больше текущей даты.")
                        Case 520
                            WriteError("Дата подписи ПС лицом от Банка больше текущей даты.")
                            ' CC_U-256
                        Case 560
                            WriteError("Дата, по состоянию на которую указывается задолженность по основному долгу, больше текущей даты.")
                        ' Code 0 means the procedure succeeded, and no message is written.
                        Case 0
                            ' OK
                        Case Else
                            ' An unrecognised code is written with WriteRow rather than
                            ' WriteError, but it is still returned unchanged as a nonzero result.
                            WriteRow("Необработанный код возврата процедуры U_PS_LOAD_XML_CB:: " + RetCode.ToString)
                    End Select

                    ' запись значения в return 
                    If Not IsDBNull(.Parameters("@PS_ID").Value) Then
                        ' The passport id is copied back whenever the procedure returned a
                        ' non-NULL value, even if @RC reported an error.
                        intPS_ID = Convert.ToInt32(.Parameters("@PS_ID").Value)
                    End If
                    ' выводим информацию об операции с ПС
                    If Not IsDBNull(.Parameters("@FLAG_LOAD").Value) Then
                        ' The load mode is reported after every execution: 1 is shown as "insert"
                        ' and any other value as "update".
                        WriteRow("(режим загрузки - " & IIf(.Parameters("@FLAG_LOAD").Value = 1, "добавление)", "обновление)"))
                    End If
                End If
            End With

        Catch ex As Exception
            ' Any exception replaces whatever code was set earlier with 1, and its message is
            ' appended to the error text.
            RetCode = 1
            WriteError("Ошибка при загрузке ПС (контракт): " & ControlChars.CrLf & ex.Message.ToString)
        Finally
            ' The shared connection is closed on every path, including when validation failed and
            ' it was never opened.
            gConString.Close()
        End Try

        ' The caller gets 0 only when every local check passed and the procedure also returned 0.
        Return RetCode

    End Function

#End Region

End Class
End Namespace
