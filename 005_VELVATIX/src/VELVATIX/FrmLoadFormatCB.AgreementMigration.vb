' Both functions send one agreement record from the loaded data to the stored procedure
' U_DOGOVOR_LOAD_XML_CB: one for credit agreements, one for trade contracts. Each builds a
' SqlCommand on the shared connection gConString and fills its parameters from string arguments
' through the MakeParameter*_FromString helpers, whose return codes feed local checks. Any failed
' check writes a message and sets a nonzero code, and the procedure is then not called. Otherwise
' the connection is opened, the procedure runs, its @RC is turned into a message, and @DOG_ID and
' @DOG_NPP are copied back to the caller through ByRef.
Imports System.Data.OleDb
Imports System.Data.SqlClient

Namespace VELVATIX
Partial Public Class FrmLoadFormatCB
    Inherits System.Windows.Forms.Form

#Region "***** 1240-1290 *****"

    Private Function MigrateDOGOVOR_KREDIT_to_SQL(ByRef intDOG_ID As Integer, ByRef intDOG_NPP As Integer, _
                              ByVal intII As Integer, _
                              ByVal strN_PS As String, ByVal strNameIn_part As String, ByVal strKodsIn_part As String, _
                              ByVal aN_Kontr_First As String, ByVal aD_Podpis_First As String, _
                              ByVal aN_Kontr As String, ByVal aD_Kontr As String, ByVal aValk As String, ByVal aSumK As String, _
                              ByVal aD_End As String, ByVal aSumOutSide As String, _
                              ByVal aValOgovor As String, ByVal aP_ValViruch As String, ByVal aKodSrokP As String) As Integer
        ' Code returned when any exception reaches the Catch block, including a failed Open or
        ' ExecuteNonQuery. It is distinct from every local validation code below.
        Const conERROR_100_1240_1290 As Integer = 1
        Dim intError_Number As Integer = 0
        Dim sCallComand As SqlCommand
        ' Stays 0 only while every local check passes. Each failing check overwrites it rather
        ' than adding to it. For example, a missing country code (6) followed by a missing sum
        ' (1280) writes both messages, but the function returns 1280.
        Dim intRC As Integer = 0

        Try
            sCallComand = New SqlCommand
            sCallComand.CommandType() = CommandType.StoredProcedure
            sCallComand.CommandText() = "U_DOGOVOR_LOAD_XML_CB"
            ' The command borrows the class-wide connection rather than opening its own, so
            ' gConString must be closed on entry. SqlConnection.Open throws on an already open
            ' connection, and the Catch block would then return 1.
            sCallComand.Connection() = gConString

            ' @DOG_ID and @DOG_NPP are InputOutput: the caller's current identifiers go in, and
            ' whatever the procedure leaves in them is copied back into the ByRef arguments after
            ' execution.
            sCallComand.Parameters.Add(New SqlParameter("@DOG_ID", SqlDbType.Int, 4, ParameterDirection.InputOutput, False, _
                                    10, 0, "", DataRowVersion.Current, intDOG_ID))
            sCallComand.Parameters.Add(New SqlParameter("@DOG_NPP", SqlDbType.Int, 4, ParameterDirection.InputOutput, False, _
                                    10, 0, "", DataRowVersion.Current, intDOG_NPP))
            ' Output-only parameters start as Nothing. @RC carries the procedure's result code,
            ' which replaces intRC after execution.
            sCallComand.Parameters.Add(New SqlParameter("@FLAG_LOAD", SqlDbType.Int, 4, ParameterDirection.Output, False, _
                                    10, 0, "", DataRowVersion.Current, Nothing))
            sCallComand.Parameters.Add(New SqlParameter("@RC", SqlDbType.Int, 4, ParameterDirection.Output, False, _
                                    10, 0, "", DataRowVersion.Current, Nothing))
            sCallComand.Parameters.Add(New SqlParameter("@RESIDENT_ID", RESIDENT_ID))
            sCallComand.Parameters.Add(New SqlParameter("@BANK_ID", BANK_ID))

            '*************************************************************
            intError_Number = MakeParameterString_FromString(sCallComand, "@IN_PART__NAMEP", strNameIn_part, True, False, 0)
            ' A helper return of 1 is reported as a missing value; other return values are not
            ' inspected for these two fields.
            If intError_Number = 1 Then
                intRC = 5
                WriteError("Отсутствует наименование Иностранного контрагента.")
            End If
            ' After the country code, @VID_KONTR takes the single character at index 19 (the 20th)
            ' of the trimmed strN_PS. A string shorter than 20 characters, or Nothing, throws, and
            ' the Catch block returns 1.
            intError_Number = MakeParameterString_FromString(sCallComand, "@IN_PART__KODS", strKodsIn_part, True, False, 0)
            If intError_Number = 1 Then
                intRC = 6
                WriteError("Отсутствует Код страны регистрации Иностранного контрагента.")
            End If
            '*************************************************************

            sCallComand.Parameters.Add(New SqlParameter("@VID_KONTR", strN_PS.Trim.Substring(19, 1)))

            intError_Number = MakeParameterString_FromString(sCallComand, "@N_KONTR", aN_Kontr_First, True, False, 0)
            If intError_Number = 1 Then
                intRC = 1240
                WriteError("Отсутствует Номер Договора (кредитного).")
            End If
            ' The signing date goes in as a smalldatetime and distinguishes three failures: 1 for
            ' missing (1250), 2 for later than today (1260), 3 for outside the range quoted in the
            ' message (1265).
            intError_Number = MakeParameterSmallDateTime_FromString(sCallComand, "@D_KONTR", aD_Podpis_First, True, True)
            Select Case intError_Number
                Case 1
                    intRC = 1250
                    WriteError("Отсутствует Дата Договора (кредитного).")
                Case 2
                    intRC = 1260
                    WriteError("Дата Договора (кредитного) больше текущей даты: " + aD_Podpis_First)
                Case 3
                    intRC = 1265
                    WriteError("Дата Договора (кредитного) должна входить в диапазон дат от 01.01.1900 г. до 06.06.2079 г.: " + aD_Podpis_First)
            End Select

            ' intII = 0 marks the base agreement, so no supplement number is sent. For later rows,
            ' a number that differs from the first one (trimmed, case-insensitive) is sent as is.
            ' Otherwise one is built from the first number: "K-15" with intII = 2 becomes "K-15,
            ' дополнение 2". A Nothing aN_Kontr with intII > 0 throws into the Catch block.
            If intII = 0 Then
                sCallComand.Parameters.Add(New SqlParameter("@N_DOPSOGL", DBNull.Value))
            Else
                If aN_Kontr.Trim.ToUpper <> aN_Kontr_First.Trim.ToUpper Then
                    sCallComand.Parameters.Add(New SqlParameter("@N_DOPSOGL", aN_Kontr.Trim))
                Else
                    sCallComand.Parameters.Add(New SqlParameter("@N_DOPSOGL", aN_Kontr_First.Trim + ", дополнение " + intII.ToString))
                End If
            End If

            ' The supplement date is always sent as NULL, whatever date arguments were passed.
            sCallComand.Parameters.Add(New SqlParameter("@D_DOPSOGL", DBNull.Value))

            intError_Number = MakeParameterString_FromString(sCallComand, "@KVALK", aValk, True, False, 0)
            If intError_Number = 1 Then
                intRC = 1270
                WriteError("Отсутствует Код валюты цены Договора.")
            End If

            ' The sum is required, so a Nothing value, a blank value, or one of four spellings
            ' (forward or back slash, Latin or Cyrillic C) is replaced by "0" before parsing.
            ' These cases therefore reach @SUMK as zero instead of failing the check.
            If IsNothing(aSumK) Then
                aSumK = "0"
            Else
                If aSumK.Trim.Length = 0 Then
                    aSumK = "0"
                ElseIf aSumK.Trim.ToUpper = "Б/C" Or aSumK.Trim.ToUpper = "Б\C" Or aSumK.Trim.ToUpper = "Б/С" Or aSumK.Trim.ToUpper = "Б\С" Then
                    aSumK = "0"
                End If
            End If
            ' After the normalisation above, a return of 1 can only come from how the helper
            ' handles the remaining text. Such a value blocks the call with 1280.
            intError_Number = MakeParameterDecimal_FromString(sCallComand, "@SUMK", aSumK, True)
            If intError_Number = 1 Then
                intRC = 1280
                WriteError("Отсутствует Сумма Договора.")
            End If

            ' The end date is optional (the third argument is False), so only return code 3 (out
            ' of range) blocks the call. Any other nonzero result is not checked.
            intError_Number = MakeParameterDateTime_FromString(sCallComand, "@D_END", aD_End, False, False)
            Select Case intError_Number
                Case 3
                    intRC = 1290
                    WriteError("Дата окончания исполнения обязательств по Договору должна входить в диапазон дат от 01.01.1753 г. до 31.12.9999 г.: " & aD_End)
            End Select

            ' Nothing, blank, "0" and "0.00" all become NULL. Other spellings of zero, such as
            ' "0,00", go to the decimal helper. That helper's return code is not checked, so this
            ' field never blocks the call.
            If IsNothing(aSumOutSide) Then
                sCallComand.Parameters.Add(New SqlParameter("@R3_G7", DBNull.Value))
            Else
                If aSumOutSide.Trim.Length = 0 Or aSumOutSide.Trim = "0" Or aSumOutSide.Trim = "0.00" Then
                    sCallComand.Parameters.Add(New SqlParameter("@R3_G7", DBNull.Value))
                Else
                    MakeParameterDecimal_FromString(sCallComand, "@R3_G7", aSumOutSide, False)
                End If
            End If

            ' The form 1 columns do not apply to credit agreements and are always sent as NULL.
            sCallComand.Parameters.Add(New SqlParameter("@F1_R3_G8", DBNull.Value))
            sCallComand.Parameters.Add(New SqlParameter("@F1_R3_G9", DBNull.Value))
            sCallComand.Parameters.Add(New SqlParameter("@F1_R3_G10", DBNull.Value))

            ' Any non-blank aValOgovor is reduced to the marker "X". Its actual text is never
            ' sent.
            If IsNothing(aValOgovor) Then
                sCallComand.Parameters.Add(New SqlParameter("@F2_R3_G9", DBNull.Value))
            Else
                If aValOgovor.Trim.Length = 0 Then
                    sCallComand.Parameters.Add(New SqlParameter("@F2_R3_G9", DBNull.Value))
                Else
                    sCallComand.Parameters.Add(New SqlParameter("@F2_R3_G9", "X"))
                End If
            End If

            ' The same NULL rule as @R3_G7 applies. A non-zero value is parsed as a decimal with
            ' its return code ignored.
            If IsNothing(aP_ValViruch) Then
                sCallComand.Parameters.Add(New SqlParameter("@F2_R3_G8", DBNull.Value))
            Else
                If aP_ValViruch.Trim.Length = 0 Or aP_ValViruch.Trim = "0" Or aP_ValViruch.Trim = "0.00" Then
                    sCallComand.Parameters.Add(New SqlParameter("@F2_R3_G8", DBNull.Value))
                Else
                    MakeParameterDecimal_FromString(sCallComand, "@F2_R3_G8", aP_ValViruch, False)
                End If
            End If

            ' The repayment term code is optional, and its helper result is not checked here. An
            ' unknown code is reported only by the procedure, as @RC 350.
            MakeParameterString_FromString(sCallComand, "@F2_R3_G10", aKodSrokP, False, False, 0)

            sCallComand.Parameters.Add(New SqlParameter("@USER_ID", gAppUserName))

            ' The procedure runs only when every local check passed. Otherwise the connection is
            ' never opened and the local code is returned.
            If intRC = 0 Then
                gConString.Open()
                sCallComand.ExecuteNonQuery()

                ' Convert.ToInt16 on the output value becomes the function's result, so a nonzero
                ' @RC is passed to the caller unchanged.
                intRC = Convert.ToInt16(sCallComand.Parameters("@RC").Value)

                ' Each known @RC writes its own message. The procedure's numbering groups identity
                ' and duplicate errors (10–30), reference lookups (40–93), missing fields
                ' (140–180) and form columns (350–430).
                Select Case (intRC)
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

                    Case 40
                        WriteError("Код валюты Договора отсутствует в справочнике: " + aValk)
                    Case 50
                        WriteError("Вид Договора отсутствует в справочнике.")
                    Case 90
                        WriteError("Код вида работ, услуг, передачи информации, результатов интеллектуальной деятельности, операций неторгового характера отсутствует в справочнике.")
                    Case 91
                        WriteError("Код страны Иностранного контрагента отсутствует в справочнике: " + strKodsIn_part)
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
                        WriteError("Дата Договора больше текущей даты: " + aD_Podpis_First)
                    Case 550
                        WriteError("Дата окончания исполнения обязательств меньше даты подписания Договора: " + aD_End)

                    ' 0 is success and writes nothing. Any code not listed falls to Case Else,
                    ' which writes the raw number.
                    Case 0
                    Case Else
                        WriteError("Необработанный код возврата процедуры U_DOGOVOR_LOAD_XML_CB: " + intRC.ToString)
                End Select

                ' The identifiers are copied back whatever @RC was, unless the procedure left them
                ' NULL. In that case the caller keeps the values it passed in.
                If Not IsDBNull(sCallComand.Parameters("@DOG_ID").Value) Then intDOG_ID = Convert.ToInt32(sCallComand.Parameters("@DOG_ID").Value)
                If Not IsDBNull(sCallComand.Parameters("@DOG_NPP").Value) Then intDOG_NPP = Convert.ToInt16(sCallComand.Parameters("@DOG_NPP").Value)
            End If

        Catch ex As Exception
            ' Messages already written by local checks stay in the log. The exception text is
            ' added on a new line.
            intRC = conERROR_100_1240_1290
            WriteError("Ошибка при загрузке Договора (кредиты): " + Chr(13) + Chr(10) + ex.Message.ToString)
        Finally
            ' Runs on every path, including after validation blocked the call and Open was never
            ' reached. Close on an already closed SqlConnection does nothing.
            gConString.Close()
        End Try

        ' Zero means the procedure ran and returned 0. Any other value is the last local code, the
        ' procedure's @RC, or 1.
        Return intRC
    End Function
#End Region

#Region "***** 1330-1410 *****"

    Private Function MigrateDOGOVOR_KONTRAKT_to_SQL(ByRef intDOG_ID As Integer, ByRef intDOG_NPP As Integer, _
                              ByVal intII As Integer, _
                              ByVal strN_PS As String, ByVal strNameIn_part As String, ByVal strKodsIn_part As String, _
                              ByVal aN_Kontr_First As String, ByVal aD_Podpis_First As String, _
                              ByVal aN_Kontr As String, ByVal aD_Podpis As String, ByVal aValk As String, ByVal aSumK As String, _
                              ByVal aD_End As String, ByVal aSumOutSide As String, _
                              ByVal aValOgovor As String, ByVal aVvozVivoz As String, ByVal aStroitel As String) As Integer

        ' Exception return code, equal to the credit variant's constant.
        Const conERROR_100_1001_1160 As Integer = 1
        Dim intError_Number As Integer = 0
        Dim sCallComand As SqlCommand
        Dim intRC As Integer = 0

        Try
            sCallComand = New SqlCommand
            sCallComand.CommandType() = CommandType.StoredProcedure
            sCallComand.CommandText() = "U_DOGOVOR_LOAD_XML_CB"
            sCallComand.Connection() = gConString

            ' The identifiers round-trip through InputOutput parameters, as in the credit variant.
            sCallComand.Parameters.Add(New SqlParameter("@DOG_ID", SqlDbType.Int, 4, ParameterDirection.InputOutput, False, _
                                    10, 0, "", DataRowVersion.Current, intDOG_ID))
            sCallComand.Parameters.Add(New SqlParameter("@DOG_NPP", SqlDbType.Int, 4, ParameterDirection.InputOutput, False, _
                                    10, 0, "", DataRowVersion.Current, intDOG_NPP))
            sCallComand.Parameters.Add(New SqlParameter("@FLAG_LOAD", SqlDbType.Int, 4, ParameterDirection.Output, False, _
                                    10, 0, "", DataRowVersion.Current, Nothing))
            sCallComand.Parameters.Add(New SqlParameter("@RC", SqlDbType.Int, 4, ParameterDirection.Output, False, _
                                    10, 0, "", DataRowVersion.Current, Nothing))
            sCallComand.Parameters.Add(New SqlParameter("@RESIDENT_ID", RESIDENT_ID))
            sCallComand.Parameters.Add(New SqlParameter("@BANK_ID", BANK_ID))

            '*************************************************************
            intError_Number = MakeParameterString_FromString(sCallComand, "@IN_PART__NAMEP", strNameIn_part, True, False, 0)
            If intError_Number = 1 Then
                intRC = 5
                WriteError("Отсутствует наименование Иностранного контрагента.")
            End If
            ' @VID_KONTR, added after this check, again needs at least 20 characters in the
            ' trimmed strN_PS, or the Catch block returns 1.
            intError_Number = MakeParameterString_FromString(sCallComand, "@IN_PART__KODS", strKodsIn_part, True, False, 0)
            If intError_Number = 1 Then
                intRC = 6
                WriteError("Отсутствует Код страны регистрации Иностранного контрагента.")
            End If
            '*************************************************************

            sCallComand.Parameters.Add(New SqlParameter("@VID_KONTR", strN_PS.Trim.Substring(19, 1)))

            intError_Number = MakeParameterString_FromString(sCallComand, "@N_KONTR", aN_Kontr_First, True, False, 0)
            If intError_Number = 1 Then
                intRC = 1240
                WriteError("Отсутствует Номер Договора (контракта).")
            End If
            intError_Number = MakeParameterSmallDateTime_FromString(sCallComand, "@D_KONTR", aD_Podpis_First, True, True)
            Select Case intError_Number
                Case 1
                    intRC = 1250
                    WriteError("Отсутствует Дата Договора (контракта).")
                Case 2
                    intRC = 1260
                    WriteError("Дата Договора (контракта) больше текущей даты: " + aD_Podpis_First)
                Case 3
                    intRC = 1265
                    WriteError("Дата Договора (контракта) должна входить в диапазон дат от 01.01.1900 г. до 06.06.2079 г.: " + aD_Podpis_First)
            End Select

            ' The supplement number follows the same three-way rule: NULL for the base row, a
            ' differing number as given, otherwise "<first number>, дополнение <intII>".
            If intII = 0 Then
                sCallComand.Parameters.Add(New SqlParameter("@N_DOPSOGL", DBNull.Value))
            Else
                If aN_Kontr.Trim.ToUpper <> aN_Kontr_First.Trim.ToUpper Then
                    sCallComand.Parameters.Add(New SqlParameter("@N_DOPSOGL", aN_Kontr.Trim))
                Else
                    sCallComand.Parameters.Add(New SqlParameter("@N_DOPSOGL", aN_Kontr_First.Trim + ", дополнение " + intII.ToString))
                End If
            End If

            sCallComand.Parameters.Add(New SqlParameter("@D_DOPSOGL", DBNull.Value))

            intError_Number = MakeParameterString_FromString(sCallComand, "@KVALK", aValk, True, False, 0)
            If intError_Number = 1 Then
                intRC = 1270
                WriteError("Отсутствует Код валюты цены контракта.")
            End If

            ' Nothing, blank, or any of the four slash/letter spellings becomes "0", so only other
            ' unparsable text can produce code 1280.
            If IsNothing(aSumK) Then
                aSumK = "0"
            Else
                If aSumK.Trim.Length = 0 Then
                    aSumK = "0"
                ElseIf aSumK.Trim.ToUpper = "Б/C" Or aSumK.Trim.ToUpper = "Б\C" Or aSumK.Trim.ToUpper = "Б/С" Or aSumK.Trim.ToUpper = "Б\С" Then
                    aSumK = "0"
                End If
            End If
            intError_Number = MakeParameterDecimal_FromString(sCallComand, "@SUMK", aSumK, True)
            If intError_Number = 1 Then
                intRC = 1280
                WriteError("Отсутствует Сумма контракта.")
            End If

            ' The end date only blocks the call when it is out of range (code 3).
            intError_Number = MakeParameterDateTime_FromString(sCallComand, "@D_END", aD_End, False, False)
            Select Case intError_Number
                Case 3
                    intRC = 1290
                    WriteError("Дата завершения исполнения обязательств по контракту должна входить в диапазон дат от 01.01.1753 г. до 31.12.9999 г.: " & aD_End)
            End Select

            ' As in the credit variant: zero-like or empty values become NULL, and parse results
            ' of the helper are not checked.
            If IsNothing(aSumOutSide) Then
                sCallComand.Parameters.Add(New SqlParameter("@R3_G7", DBNull.Value))
            Else
                If aSumOutSide.Trim.Length = 0 Or aSumOutSide.Trim = "0" Or aSumOutSide.Trim = "0.00" Then
                    sCallComand.Parameters.Add(New SqlParameter("@R3_G7", DBNull.Value))
                Else
                    MakeParameterDecimal_FromString(sCallComand, "@R3_G7", aSumOutSide, False)
                End If
            End If

            ' Each of the three form 1 columns is a flag: "X" when its argument has non-blank
            ' text, NULL when it is Nothing or blank.
            If IsNothing(aValOgovor) Then
                sCallComand.Parameters.Add(New SqlParameter("@F1_R3_G8", DBNull.Value))
            Else
                If aValOgovor.Trim.Length = 0 Then
                    sCallComand.Parameters.Add(New SqlParameter("@F1_R3_G8", DBNull.Value))
                Else
                    sCallComand.Parameters.Add(New SqlParameter("@F1_R3_G8", "X"))
                End If
            End If

            If IsNothing(aVvozVivoz) Then
                sCallComand.Parameters.Add(New SqlParameter("@F1_R3_G9", DBNull.Value))
            Else
                If aVvozVivoz.Trim.Length = 0 Then
                    sCallComand.Parameters.Add(New SqlParameter("@F1_R3_G9", DBNull.Value))
                Else
                    sCallComand.Parameters.Add(New SqlParameter("@F1_R3_G9", "X"))
                End If
            End If

            If IsNothing(aStroitel) Then
                sCallComand.Parameters.Add(New SqlParameter("@F1_R3_G10", DBNull.Value))
            Else
                If aStroitel.Trim.Length = 0 Then
                    sCallComand.Parameters.Add(New SqlParameter("@F1_R3_G10", DBNull.Value))
                Else
                    sCallComand.Parameters.Add(New SqlParameter("@F1_R3_G10", "X"))
                End If
            End If

            ' The form 2 columns do not apply to contracts and are always NULL. The procedure
            ' therefore gets no repayment term code from this path.
            sCallComand.Parameters.Add(New SqlParameter("@F2_R3_G8", DBNull.Value))
            sCallComand.Parameters.Add(New SqlParameter("@F2_R3_G9", DBNull.Value))
            sCallComand.Parameters.Add(New SqlParameter("@F2_R3_G10", DBNull.Value))

            sCallComand.Parameters.Add(New SqlParameter("@USER_ID", gAppUserName))

            ' As above, the procedure runs only when no local check set intRC.
            If intRC = 0 Then
                gConString.Open()
                sCallComand.ExecuteNonQuery()

                intRC = Convert.ToInt16(sCallComand.Parameters("@RC").Value)

                Select Case (intRC)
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
                    ' Reported when a supplement number and date repeat within one agreement. Only
                    ' this variant names that code; the credit variant would show it through Case
                    ' Else.
                    Case 31
                        WriteError("Дублирование Номера и Даты дополнительного соглашения в рамках Договора.")

                    Case 40
                        WriteError("Код валюты Договора отсутствует в справочнике: " + aValk)
                    Case 50
                        WriteError("Вид Договора отсутствует в справочнике.")
                    Case 90
                        WriteError("Код вида работ, услуг, передачи информации, результатов интеллектуальной деятельности, операций неторгового характера отсутствует в справочнике.")
                    Case 91
                        WriteError("Код страны Иностранного контрагента отсутствует в справочнике: " + strKodsIn_part)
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
                        WriteError("Дата Договора больше текущей даты: " + aD_Podpis_First)
                    Case 550
                        WriteError("Дата окончания исполнения обязательств меньше даты подписания Договора.")

                    Case 0
                    Case Else
                        WriteError("Необработанный код возврата процедуры U_DOGOVOR_LOAD_XML_CB: " + intRC.ToString)
                End Select

                ' The identifiers are copied back unless NULL, regardless of @RC.
                If Not IsDBNull(sCallComand.Parameters("@DOG_ID").Value) Then intDOG_ID = Convert.ToInt32(sCallComand.Parameters("@DOG_ID").Value)
                If Not IsDBNull(sCallComand.Parameters("@DOG_NPP").Value) Then intDOG_NPP = Convert.ToInt16(sCallComand.Parameters("@DOG_NPP").Value)
            End If

        Catch ex As Exception
            ' Any exception yields 1, and the message identifies the contract path.
            intRC = conERROR_100_1001_1160
            WriteError("Ошибка при загрузке Договора (контракты): " + Chr(13) + Chr(10) + ex.Message.ToString)
        Finally
            ' Always closes the shared connection, so the next caller finds it closed.
            gConString.Close()
        End Try

        ' Returns 0, the last local validation code, the procedure's @RC, or 1.
        Return intRC
    End Function
#End Region

End Class

End Namespace
