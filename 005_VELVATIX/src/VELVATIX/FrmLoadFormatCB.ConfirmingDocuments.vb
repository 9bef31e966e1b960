' Loads one confirming-document record, linked to the record identified by intPS_ID, into SQL
' Server through the stored procedure U_SPR_CONFIRM_LOAD_XML_CB. The function checks the text
' fields it receives, and turns each missing or out-of-range required value into a nonzero code
' and a WriteError message. From the remaining fields, plus the class-level RESIDENT_ID, BANK_ID
' and gAppUserName, it builds the procedure parameters. Only when every check passes does it open
' the shared gConString connection, run the procedure and report its @RC result, which becomes the
' function's return value.
Imports System.Data.SqlClient

Namespace VELVATIX
Partial Public Class FrmLoadFormatCB
    Inherits System.Windows.Forms.Form

#Region " Загрузка исходящих платежных документов "

    Private Function MigrateSPR_CONFIRM_to_SQL(ByVal intPS_ID As Integer, ByVal D_PD As String, ByVal Kod_PD As String, _
    ByVal N_GTD As String, ByVal ValPD As String, ByVal SumPD As String, ByVal SumkPD As String, ByVal Prkor_PD As String, ByVal Valk As String) As Integer
        Dim SQL As SqlCommand
        Dim KOD_PDP As String
        ' Each failed check overwrites this value, so with several faults the code of the last
        ' failed check is returned, although every message is still written.
        Dim intReturnCode As Integer = 0
        Try

            SQL = New SqlCommand
            SQL.CommandType = CommandType.StoredProcedure
            SQL.CommandText = "U_SPR_CONFIRM_LOAD_XML_CB"
            ' gConString is a shared connection object, not a string. It is opened just before
            ' execution, and the Finally block always closes it.
            SQL.Connection = gConString
            ' @RC is the procedure's output return code and is read back after ExecuteNonQuery.
            SQL.Parameters.Add(New SqlParameter("@RC", SqlDbType.Int, 4, ParameterDirection.Output, False, _
            10, 0, "", DataRowVersion.Current, Nothing))

            SQL.Parameters.Add(New SqlParameter("@RESIDENT_ID", RESIDENT_ID))
            SQL.Parameters.Add(New SqlParameter("@BANK_ID", BANK_ID))
            SQL.Parameters.Add(New SqlParameter("@PS_ID", intPS_ID))

            '***** Загрузка  реквизитов ПД по справке *****

            '***** Проверка на отсутствие кода вида документа *****
            If IsNothing(Kod_PD) Then
                intReturnCode = 170
                WriteError("Загрузка ПД: Отсутствует код вида документа.")
            ElseIf Kod_PD.Trim.Length = 0 Then
                intReturnCode = 170
                WriteError("Загрузка ПД: Отсутствует код вида документа.")
            Else
                ' Only the first two characters of the trimmed code go to @KODD. For example,
                ' "10_1" sends "10". KOD_PDP is kept for the messages for codes 60 and 65.
                KOD_PDP = Kod_PD.Trim.Substring(0, 2)
                SQL.Parameters.Add(New SqlParameter("@KODD", KOD_PDP.Trim))
            End If

            '***** Проверка на отсутствие даты подтверждаюшего документа *****
            If IsNothing(D_PD) Then
                intReturnCode = 180
                WriteError("Загрузка ПД: Отсутствует дата подтверждаюшего документа.")
            ElseIf Not CheckSmallDateTime(ConvertDate(D_PD.Trim)) Then
                intReturnCode = 210
                WriteError("Загрузка ПД: Дата подтверждаюшего документа должна входить в диапазон дат от 01.01.1900 г. до 06.06.2079 г.: " + D_PD)
            Else
                ' The same converted date is passed as both @D_PRED and @D_DOC.
                SQL.Parameters.Add(New SqlParameter("@D_PRED", ConvertDate(D_PD.Trim)))
                SQL.Parameters.Add(New SqlParameter("@D_DOC", ConvertDate(D_PD.Trim)))
            End If

            ' The customs declaration number is optional: Nothing or a blank value is sent as SQL
            ' NULL instead of failing validation.
            If IsNothing(N_GTD) Then
                SQL.Parameters.Add(New SqlParameter("@N_GTD", DBNull.Value))
            ElseIf N_GTD.Trim.Length = 0 Then
                SQL.Parameters.Add(New SqlParameter("@N_GTD", DBNull.Value))
            Else
                SQL.Parameters.Add(New SqlParameter("@N_GTD", N_GTD.Trim))
            End If

            '***** Проверка на отсутствие сумма в валюте документа *****
            If IsNothing(SumPD) Then
                intReturnCode = 190
                WriteError("Загрузка ПД: Отсутствует cумма в валюте документа.")
            ElseIf SumPD.Trim.Length = 0 Then
                intReturnCode = 190
                WriteError("Загрузка ПД: Отсутствует cумма в валюте документа.")
            Else
                ' FormatSumForSQL prepares the trimmed amount text for the procedure. The same
                ' conversion is applied to @SUMK below.
                SQL.Parameters.Add(New SqlParameter("@SUMP", FormatSumForSQL(SumPD.Trim)))
            End If

            '***** Проверка на отсутствие код валюты документа *****
            If IsNothing(ValPD) Then
                intReturnCode = 200
                WriteError("Загрузка ПД: Отсутствует код валюты документа.")
            ElseIf ValPD.Trim.Length = 0 Then
                intReturnCode = 200
                WriteError("Загрузка ПД: Отсутствует код валюты документа.")
            Else
                SQL.Parameters.Add(New SqlParameter("@VALP", ValPD.Trim))
            End If

            '***** Проверка на отсутствие код вал. цены контракта.Добавлено 02/06/2010.*****
            If IsNothing(Valk) Then
                intReturnCode = 201
                WriteError("Загрузка ПД: Отсутствует код валюты цены контракта.")
            ElseIf Valk.Trim.Length = 0 Then
                intReturnCode = 201
                WriteError("Загрузка ПД: Отсутствует код валюты цены контракта.")
            Else
                SQL.Parameters.Add(New SqlParameter("@VALK", Valk.Trim))
            End If
            '************************************************************************************************************

            '***** Проверка на отсутствие сумма в валюте цены контракта *****
            If IsNothing(SumkPD) Then
                intReturnCode = 210
                WriteError("Загрузка ПД: Отсутствует cумма в валюте цены контракта.")
            ElseIf SumkPD.Trim.Length = 0 Then
                intReturnCode = 210
                WriteError("Загрузка ПД: Отсутствует cумма в валюте цены контракта.")
            Else
                SQL.Parameters.Add(New SqlParameter("@SUMK", FormatSumForSQL(SumkPD.Trim)))
            End If

            ' Any non-blank correction mark is sent as "*", so its actual content is ignored. A
            ' missing or blank mark becomes NULL.
            If IsNothing(Prkor_PD) Then
                SQL.Parameters.Add(New SqlParameter("@KOR", DBNull.Value))
            ElseIf Prkor_PD.Trim.Length = 0 Then
                SQL.Parameters.Add(New SqlParameter("@KOR", DBNull.Value))
            Else
                SQL.Parameters.Add(New SqlParameter("@KOR", "*"))
            End If

            '***** Перенос направления перевооот денежных средств для переводного и почтового переводов*****
            If Not IsNothing(Kod_PD) AndAlso Kod_PD.Trim.Length > 3 Then
                If Kod_PD.Trim.Substring(3, 1) = "1" Or Kod_PD.Trim.Substring(3, 1) = "2" Then
                    SQL.Parameters.Add(New SqlParameter("@DIRECTION", Kod_PD.Trim.Substring(3, 1)))
                Else
                    SQL.Parameters.Add(New SqlParameter("@DIRECTION", DBNull.Value))
                End If
            Else
                SQL.Parameters.Add(New SqlParameter("@DIRECTION", DBNull.Value))
            End If

            ' These parameters are always NULL in this load path, and the user name records who
            ' performed the load.
            SQL.Parameters.Add(New SqlParameter("@KKURS", DBNull.Value))
            SQL.Parameters.Add(New SqlParameter("@PRIM", DBNull.Value))
            SQL.Parameters.Add(New SqlParameter("@USER_ID", gAppUserName))

            ' If any required field failed validation, the procedure is not called and the
            ' connection is never opened. Only the closing in Finally still runs.
            If intReturnCode = 0 Then
                gConString.Open()
                SQL.ExecuteNonQuery()
                ' After the call, the procedure's own result replaces the local code, so 0 here
                ' means the record was loaded.
                intReturnCode = CInt(SQL.Parameters("@RC").Value)
                ' Each known procedure code is mapped to its own message. Codes 40, 41, 47, 60 and
                ' 65 add the offending input value so it can be identified in the error log.
                Select Case intReturnCode
                    '***** Обработка обшего сообщения об ошибке *****
                    Case 0
                    Case 2
                        WriteError("Загрузка ПД: ПС не найден.")
                    Case 10
                        WriteError("Загрузка ПД: ошибка при загрузке.")
                    Case 20
                        WriteError("Загрузка ПД: ошибка вычисления интендификатора ПД.")
                    Case 30
                        WriteError("Загрузка ПД: отсутствует сумма в валюте цены контракта.")
                    Case 40
                        WriteError("Загрузка ПД: код валюты документа отсутствует в справочнике: " + ValPD)
                    Case 41
                        WriteError("Загрузка ПД: код валюты цены контракта отсутствует в справочнике: " + Valk)
                    Case 47
                        WriteError("Загрузка ПД: код валюты цены контракта не соответствует коду валюты, указанному в контракте: " + Valk)
                    Case 55
                        WriteError("Загрузка ПД: Договор(контракт) отсутствует в БД.")
                    Case 56
                        WriteError("Загрузка ПД: ПС отсутствует в БД.")
                    Case 57
                        WriteError("Загрузка ПД: ссылка ПД одновременно и на Договор(контракт) и на ПС недопустима.")
                    Case 58
                        WriteError("Загрузка ПД: ПД должен обязательно ссылаться либо на Договор(контракт), либо на ПС.")
                    Case 59
                        WriteError("Загрузка ПД: ПД без ПС не может входить в Справку о ПД.")
                    Case 60
                        WriteError("Загрузка ПД: код вида документа отсутствует в справочнике: " + KOD_PDP)
                    Case 65
                        WriteError("Загрузка ПД: код вида документа не входит в перечень кодов действующих на дату заполнения справки: " + KOD_PDP)
                        '***** Обработка ошибок при работе с уполномоченным лицом Участника ВЭД, Банка и при работе с событиями *****
                    Case 80
                        WriteError("Загрузка ПД: ошибка при добавлении уполномоченного лица Участника ВЭД.")
                    Case 90
                        WriteError("Загрузка ПД: ошибка при добавлении уполномоченного лица Банка.")
                    Case 100
                        WriteError("Загрузка ПД: ошибка при регистрации события.")

                        '***** Проверка загрузки справки *****
                    Case 120
                        WriteError("Загрузка ПД: справка с таким номером уже существует.")
                    Case 130
                        WriteError("Загрузка ПД: дублирование порядковых номеров справки и записи в справке.")
                    ' Any code not listed above is still returned to the caller, and its number is
                    ' written into the message.
                    Case Else
                        WriteError("Необработанный код возврата процедуры U_SPR_CONFIRM_LOAD_XML_CB: " + intReturnCode.ToString)
                End Select
            End If

        Catch ex As Exception
            ' Any exception, whether from a string operation, the conversions or the database
            ' call, becomes code 1, and its message text goes to the error log.
            intReturnCode = 1
            WriteError("Ошибка при загрузке ПД: " + vbCrLf + ex.Message.ToString)
        Finally
            '***** Обязательно закрываем соединение *****
            gConString.Close()
        End Try

        ' The caller can treat any nonzero value as a record that was not loaded.
        Return intReturnCode

    End Function

#End Region

End Class
End Namespace
