' Loads two kinds of records parsed from XML into SQL Server through stored procedures: a loan
' passport record and a single payment-schedule row. Each function builds a SqlCommand on the
' shared connection gConString. It turns the incoming strings into parameters, either directly or
' through the MakeParameter*_FromString helpers, whose return codes it checks. Every problem found
' gets a numeric code and a WriteError message. The connection is opened and the procedure
' executed only when no client-side problem was found. The result is 0 on success, otherwise a
' local validation code, the procedure's @RC, or 1 after an exception. MigratePS_KREDIT_to_SQL
' hands the passport id back through its ByRef argument, and MigrateGrafPlat_to_SQL sends an id of
' that kind as @PS_ID.
Option Strict Off
Option Explicit On
Imports System.Xml
Imports System.Data.SqlClient

Namespace VELVATIX
Partial Public Class FrmLoadFormatCB
    Inherits System.Windows.Forms.Form

#Region " Секция миграции данных из XML в таблицы MS SQL версии 3 "
    ''' <summary>
    ''' Sends one loan passport record to U_PS_LOAD_XML_CB. A failed check sets RC_INT and writes a
    ''' message but does not stop the remaining fields being checked, so one call can report several
    ''' problems. Only the last code set is returned. intPS_ID changes only after the procedure has
    ''' actually run.
    ''' </summary>
    Private Function MigratePS_KREDIT_to_SQL(ByRef intPS_ID As Integer, _
            ByVal intDOG_ID As Integer, _
            ByVal intDOG_NPP As Integer, _
            ByVal strN_PS As String, _
            ByVal D_PS As String, _
            ByVal N_Ps_old As String, _
            ByVal N_Pereof As String, _
            ByVal D_Pereof As String, _
            ByVal D_ClosePs As String, _
            ByVal OsnPs As String, _
            ByVal FixProc As String, _
            ByVal KLibor As String, _
            ByVal OtherMetod As String, _
            ByVal RazmerProc As String, _
            ByVal ValkZadol As String, _
            ByVal SumZadol As String, _
            ByVal OsobUslov As String, _
            ByVal OsobUslovVozv As String, _
            ByVal MFK As String, _
            ByVal EBRR As String, _
            ByVal MB As String, _
            ByVal DMFO As String, _
            ByVal NoMFO As String, _
            ByVal Invest As String, _
            ByVal SumZalog As String, _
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
            ByVal PRIZ_VBK As Integer) As Integer
        Dim myCmd As SqlCommand
        ' Holds the numeric reissue number produced by ConvertN_PS_MOD_To_Int.
        Dim N_PS_MOD As Integer
        ' Status from the date helper. It is reused for every date field, so it is only meaningful
        ' right after each call.
        Dim RC_DATE As Integer
        ' Zero means no problem found so far. Any nonzero value blocks execution at the check
        ' before Open.
        Dim RC_INT As Integer
        Dim KPP As String
        ' One-based position of "/" in Inn, or zero when there is none.
        Dim intPos As Integer

        RC_INT = 0
        N_PS_MOD = 0
        RC_DATE = 0

        Try
            myCmd = New SqlCommand
            myCmd.CommandType = CommandType.StoredProcedure
            myCmd.CommandText = "U_PS_LOAD_XML_CB"
            ' The command uses the shared connection, which is opened only around ExecuteNonQuery
            ' and closed again in Finally.
            myCmd.Connection = gConString
            ' InputOutput: the caller's id goes in, and the id the procedure writes is read back
            ' after execution.
            myCmd.Parameters.Add(New SqlParameter("@PS_ID", SqlDbType.Int, 4, ParameterDirection.InputOutput, False, 10, 0, "", DataRowVersion.Current, intPS_ID))
            ' @FLAG_LOAD and @RC are output-only; the procedure supplies their values.
            myCmd.Parameters.Add(New SqlParameter("@FLAG_LOAD", SqlDbType.Int, 4, ParameterDirection.Output, False, 10, 0, "", DataRowVersion.Current, Nothing))
            myCmd.Parameters.Add(New SqlParameter("@RC", SqlDbType.Int, 4, ParameterDirection.Output, False, 10, 0, "", DataRowVersion.Current, Nothing))
            ' RESIDENT_ID and BANK_ID are form state set outside this function, so they must be
            ' filled before it is called.
            myCmd.Parameters.Add(New SqlParameter("@RESIDENT_ID", RESIDENT_ID))
            myCmd.Parameters.Add(New SqlParameter("@BANK_ID", BANK_ID))
            myCmd.Parameters.Add(New SqlParameter("@DOG_ID", intDOG_ID))
            myCmd.Parameters.Add(New SqlParameter("@DOG_NPP", intDOG_NPP))
            ' A blank number sets 1230 and leaves @N_PS unadded, which is harmless because the
            ' nonzero code stops execution. A Nothing number makes Trim throw, and the Catch turns
            ' that into 1.
            If strN_PS.Trim.Length = 0 Then
                RC_INT = 1230
                WriteError("Отсутствует Номер Паспорта сделки.")
            Else
                myCmd.Parameters.Add(New SqlParameter("@N_PS", strN_PS.Trim))
            End If
            ' The helper adds @D_PS itself. Return 2 is reported as a future date and 3 as out of
            ' range; any other return passes silently. Because later failures overwrite RC_INT, a
            ' blank number (1230) plus a future date (1685) returns 1685.
            RC_DATE = MakeParameterSmallDateTime_FromString(myCmd, "@D_PS", D_PS, False, True)
            Select Case RC_DATE
                Case 2
                    RC_INT = 1685
                    WriteError("Дата Паспорта сделки больше текущей системной даты: " & D_PS)
                Case 3
                    RC_INT = 1680
                    WriteError("Дата Паспорта сделки должна входить в диапазон дат от 01.01.1900 г. до 06.06.2079 г.: " & D_PS)
            End Select
            '
            ' Три пустых поля (7, 8 и 9 форм) для совместимости с секцией кода обновления данных ПС из XML
            myCmd.Parameters.Add(New SqlParameter("@F1_R61_USL", System.DBNull.Value))
            ' These placeholders keep the parameter list the procedure expects; it receives NULL
            ' for each.
            myCmd.Parameters.Add(New SqlParameter("@F1_R62_SROK", System.DBNull.Value))
            myCmd.Parameters.Add(New SqlParameter("@F1_R63_D_LIST2", System.DBNull.Value))
            '
            ' N_PS_OLD - для обеспечения совместимости c FrmLoadFormatDR - всегда NULL для форматов ЦБ
            myCmd.Parameters.Add(New SqlParameter("@N_PS_OLD", System.DBNull.Value))
            ' N_PS_DR - для обеспечения совместимости c FrmLoadFormatDR
            MakeParameterString_FromString(myCmd, "@N_PS_DR", N_Ps_old, False, False, 0)
            ' Reissue date follows the same 2/3 handling as @D_PS, with codes 1290 and 1630.
            RC_DATE = MakeParameterSmallDateTime_FromString(myCmd, "@D_PS_MOD", D_Pereof, False, True)
            Select Case RC_DATE
                Case 2
                    RC_INT = 1290
                    WriteError("Дата переоформления Паспорта сделки больше текущей даты:" & D_Pereof)
                Case 3
                    RC_INT = 1630
                    WriteError("Дата переоформления ПС должна входить в диапазон дат от 01.01.1900 г. до 06.06.2079 г.: " & D_Pereof)
            End Select
            ' Convert N_PS_MOD FROM "A" - "Z" to "1" - "26" (SQL format)
            If IsNothing(N_Pereof) Then
                ' Nothing and blank both mean "no reissue" and are sent as NULL rather than zero.
                myCmd.Parameters.Add(New SqlParameter("@N_PS_MOD", System.DBNull.Value))
            Else
                If N_Pereof.ToString.Trim.Length = 0 Then
                    myCmd.Parameters.Add(New SqlParameter("@N_PS_MOD", System.DBNull.Value))
                Else
                    ' A result of zero or less is treated as invalid. It sets 1295 and leaves
                    ' @N_PS_MOD out, which only works because execution is then skipped.
                    N_PS_MOD = ConvertN_PS_MOD_To_Int(N_Pereof.ToString.Trim)
                    If N_PS_MOD > 0 Then
                        myCmd.Parameters.Add(New SqlParameter("@N_PS_MOD", N_PS_MOD))
                    Else
                        RC_INT = 1295
                        WriteError("Номер переоформления ПC должен содержать только цифры или заглавные буквы латинского алфавита от А до Z: " & N_Pereof)
                    End If
                End If
            End If
            ' Closing date uses the same 2/3 handling, with codes 1600 and 1640.
            RC_DATE = MakeParameterSmallDateTime_FromString(myCmd, "@D_CLOSE", D_ClosePs, False, True)
            Select Case RC_DATE
                Case 2
                    RC_INT = 1600
                    WriteError("Дата закрытия Паспорта сделки больше текущей даты: " & D_ClosePs)
                Case 3
                    RC_INT = 1640
                    WriteError("Дата закрытия ПС должна входить в диапазон дат от 01.01.1900 г. до 06.06.2079 г.: " & D_ClosePs)
            End Select
            MakeParameterString_FromString(myCmd, "@O_CLOSE", OsnPs, False, False, 0)
            ' The four rate columns @F2_R61_G1 to G4 share one rule: Nothing, blank or a lone X
            ' means "not applicable" and becomes NULL. Any other text goes through the string
            ' helper as written. ToUpper lets lowercase x match, and the second literal is the
            ' look-alike Cyrillic letter, so either keyboard layout is accepted.
            If IsNothing(FixProc) Then
                myCmd.Parameters.Add(New SqlParameter("@F2_R61_G1", System.DBNull.Value))
            Else
                If FixProc.Trim.Length = 0 Then
                    myCmd.Parameters.Add(New SqlParameter("@F2_R61_G1", System.DBNull.Value))
                Else
                    If FixProc.Trim.ToUpper = "X" Or FixProc.Trim.ToUpper = "Х" Then
                        myCmd.Parameters.Add(New SqlParameter("@F2_R61_G1", System.DBNull.Value))
                    Else
                        MakeParameterString_FromString(myCmd, "@F2_R61_G1", FixProc, False, False, 0)
                    End If
                End If
            End If
            ' Same rule as @F2_R61_G1. No format check is made here, so the text is passed to the
            ' procedure as received.
            If IsNothing(KLibor) Then
                myCmd.Parameters.Add(New SqlParameter("@F2_R61_G2", System.DBNull.Value))
            Else
                If KLibor.Trim.Length = 0 Then
                    myCmd.Parameters.Add(New SqlParameter("@F2_R61_G2", System.DBNull.Value))
                Else
                    If KLibor.Trim.ToUpper = "X" Or KLibor.Trim.ToUpper = "Х" Then
                        myCmd.Parameters.Add(New SqlParameter("@F2_R61_G2", System.DBNull.Value))
                    Else
                        MakeParameterString_FromString(myCmd, "@F2_R61_G2", KLibor, False, False, 0)
                    End If
                End If
            End If
            If IsNothing(OtherMetod) Then
                myCmd.Parameters.Add(New SqlParameter("@F2_R61_G3", System.DBNull.Value))
            Else
                If OtherMetod.Trim.Length = 0 Then
                    myCmd.Parameters.Add(New SqlParameter("@F2_R61_G3", System.DBNull.Value))
                Else
                    If OtherMetod.Trim.ToUpper = "X" Or OtherMetod.Trim.ToUpper = "Х" Then
                        myCmd.Parameters.Add(New SqlParameter("@F2_R61_G3", System.DBNull.Value))
                    Else
                        MakeParameterString_FromString(myCmd, "@F2_R61_G3", OtherMetod, False, False, 0)
                    End If
                End If
            End If
            ' Rate size follows the same X-as-NULL rule; the value is sent as a string, not parsed
            ' as a number.
            If IsNothing(RazmerProc) Then
                myCmd.Parameters.Add(New SqlParameter("@F2_R61_G4", System.DBNull.Value))
            Else
                If RazmerProc.Trim.Length = 0 Then
                    myCmd.Parameters.Add(New SqlParameter("@F2_R61_G4", System.DBNull.Value))
                Else
                    If RazmerProc.Trim.ToUpper = "X" Or RazmerProc.Trim.ToUpper = "Х" Then
                        myCmd.Parameters.Add(New SqlParameter("@F2_R61_G4", System.DBNull.Value))
                    Else
                        MakeParameterString_FromString(myCmd, "@F2_R61_G4", RazmerProc, False, False, 0)
                    End If
                End If
            End If
            ' The debt currency has no zero/blank rule and goes straight to the string helper.
            MakeParameterString_FromString(myCmd, "@F2_R62_G1", ValkZadol, False, False, 0)
            If IsNothing(SumZadol) Then
                myCmd.Parameters.Add(New SqlParameter("@F2_R62_G2", System.DBNull.Value))
            Else
                ' Blank, "0" and "0.00" become NULL, so zero debt is stored as absent. Other
                ' spellings of zero, such as "0.0" or "000", are not matched and go to the decimal
                ' helper. That helper's return value is ignored, so any status it reports does not
                ' set RC_INT.
                If SumZadol.Trim.Length = 0 Or SumZadol.Trim = "0" Or SumZadol.Trim = "0.00" Then
                    myCmd.Parameters.Add(New SqlParameter("@F2_R62_G2", System.DBNull.Value))
                Else
                    MakeParameterDecimal_FromString(myCmd, "@F2_R62_G2", SumZadol, False)
                End If
            End If
            ' This loader always sends the debt-date column as NULL.
            myCmd.Parameters.Add(New SqlParameter("@F2_R62_G3_DATE", System.DBNull.Value))
            MakeParameterString_FromString(myCmd, "@F2_R63_USL", OsobUslov, False, False, 500)
            MakeParameterString_FromString(myCmd, "@F2_R64_USL", OsobUslovVozv, False, False, 500)
            ' The mark columns (@F2_R65_* and @F2_R66_INVEST) invert the rate-column rule. An X in
            ' either alphabet and either case becomes the Latin flag "X"; anything else becomes
            ' NULL. So "x" is stored as "X", while "1" or "Y" is stored as NULL without a message.
            ' The procedure's codes 460, 470 and 480 concern how these marks combine with contract
            ' types 5 and 6.
            If IsNothing(MFK) Then
                myCmd.Parameters.Add(New SqlParameter("@F2_R65_MFK", System.DBNull.Value))
            Else
                If MFK.Trim.Length = 0 Then
                    myCmd.Parameters.Add(New SqlParameter("@F2_R65_MFK", System.DBNull.Value))
                Else
                    If MFK.Trim.ToUpper = "X" Or MFK.Trim.ToUpper = "Х" Then
                        myCmd.Parameters.Add(New SqlParameter("@F2_R65_MFK", "X"))
                    Else
                        myCmd.Parameters.Add(New SqlParameter("@F2_R65_MFK", System.DBNull.Value))
                    End If
                End If
            End If
            If IsNothing(EBRR) Then
                myCmd.Parameters.Add(New SqlParameter("@F2_R65_EBRR", System.DBNull.Value))
            Else
                If EBRR.Trim.Length = 0 Then
                    myCmd.Parameters.Add(New SqlParameter("@F2_R65_EBRR", System.DBNull.Value))
                Else
                    If EBRR.Trim.ToUpper = "X" Or EBRR.Trim.ToUpper = "Х" Then
                        myCmd.Parameters.Add(New SqlParameter("@F2_R65_EBRR", "X"))
                    Else
                        myCmd.Parameters.Add(New SqlParameter("@F2_R65_EBRR", System.DBNull.Value))
                    End If
                End If
            End If
            If IsNothing(MB) Then
                myCmd.Parameters.Add(New SqlParameter("@F2_R65_MB", System.DBNull.Value))
            Else
                If MB.Trim.Length = 0 Then
                    myCmd.Parameters.Add(New SqlParameter("@F2_R65_MB", System.DBNull.Value))
                Else
                    If MB.Trim.ToUpper = "X" Or MB.Trim.ToUpper = "Х" Then
                        myCmd.Parameters.Add(New SqlParameter("@F2_R65_MB", "X"))
                    Else
                        myCmd.Parameters.Add(New SqlParameter("@F2_R65_MB", System.DBNull.Value))
                    End If
                End If
            End If
            If IsNothing(DMFO) Then
                myCmd.Parameters.Add(New SqlParameter("@F2_R65_DMFO", System.DBNull.Value))
            Else
                If DMFO.Trim.Length = 0 Then
                    myCmd.Parameters.Add(New SqlParameter("@F2_R65_DMFO", System.DBNull.Value))
                Else
                    If DMFO.Trim.ToUpper = "X" Or DMFO.Trim.ToUpper = "Х" Then
                        myCmd.Parameters.Add(New SqlParameter("@F2_R65_DMFO", "X"))
                    Else
                        myCmd.Parameters.Add(New SqlParameter("@F2_R65_DMFO", System.DBNull.Value))
                    End If
                End If
            End If
            ' NoMFO feeds the @F2_R65_KRED column under the same mark rule.
            If IsNothing(NoMFO) Then
                myCmd.Parameters.Add(New SqlParameter("@F2_R65_KRED", System.DBNull.Value))
            Else
                If NoMFO.Trim.Length = 0 Then
                    myCmd.Parameters.Add(New SqlParameter("@F2_R65_KRED", System.DBNull.Value))
                Else
                    If NoMFO.Trim.ToUpper = "X" Or NoMFO.Trim.ToUpper = "Х" Then
                        myCmd.Parameters.Add(New SqlParameter("@F2_R65_KRED", "X"))
                    Else
                        myCmd.Parameters.Add(New SqlParameter("@F2_R65_KRED", System.DBNull.Value))
                    End If
                End If
            End If
            ' Invest uses the mark rule for @F2_R66_INVEST.
            If IsNothing(Invest) Then
                myCmd.Parameters.Add(New SqlParameter("@F2_R66_INVEST", System.DBNull.Value))
            Else
                If Invest.Trim.Length = 0 Then
                    myCmd.Parameters.Add(New SqlParameter("@F2_R66_INVEST", System.DBNull.Value))
                Else
                    If Invest.Trim.ToUpper = "X" Or Invest.Trim.ToUpper = "Х" Then
                        myCmd.Parameters.Add(New SqlParameter("@F2_R66_INVEST", "X"))
                    Else
                        myCmd.Parameters.Add(New SqlParameter("@F2_R66_INVEST", System.DBNull.Value))
                    End If
                End If
            End If
            ' Collateral amount follows the same zero/blank-to-NULL rule as the debt amount.
            If IsNothing(SumZalog) Then
                myCmd.Parameters.Add(New SqlParameter("@F2_R67_SUM", System.DBNull.Value))
            Else
                If SumZalog.Trim.Length = 0 Or SumZalog.Trim = "0" Or SumZalog.Trim = "0.00" Then
                    myCmd.Parameters.Add(New SqlParameter("@F2_R67_SUM", System.DBNull.Value))
                Else
                    MakeParameterDecimal_FromString(myCmd, "@F2_R67_SUM", SumZalog, False)
                End If
            End If
            ' The application user name is recorded with the row.
            myCmd.Parameters.Add(New SqlParameter("@USER_ID", gAppUserName))
            MakeParameterString_FromString(myCmd, "@NAMER", Resident, False, False, 300)
            '
            ' Пустых граф resident_id и resident_id_orig для Форматов ЦБ быть не может.
            ' Заполняем для совместимости c FrmLoadFormatDR
            '
            If IsNothing(Inn) Then
                myCmd.Parameters.Add(New SqlParameter("@INN", System.DBNull.Value))
                myCmd.Parameters.Add(New SqlParameter("@KPP", System.DBNull.Value))
            Else
                ' Выделение КПП из ИНН (обязательный разделитель "/").
                If Inn.Trim.Length = 0 Then
                    myCmd.Parameters.Add(New SqlParameter("@INN", System.DBNull.Value))
                    myCmd.Parameters.Add(New SqlParameter("@KPP", System.DBNull.Value))
                Else
                    ' Example: Inn "1234567890/123456789" gives IndexOf 10, so intPos is 11. KPP
                    ' is then Substring(11, 20 - 11) = "123456789" and Inn is Substring(0, 10) =
                    ' "1234567890". Without a slash intPos is 0, and the whole trimmed value
                    ' becomes the INN with a NULL KPP.
                    intPos = Inn.IndexOf("/") + 1
                    If intPos = 0 Then
                        ' Stored-procedure parameters are matched by name, so adding @KPP before
                        ' @INN here does not affect the call.
                        myCmd.Parameters.Add(New SqlParameter("@KPP", System.DBNull.Value))
                        myCmd.Parameters.Add(New SqlParameter("@INN", Inn.Trim))
                    Else
                        ' Positions come from the untrimmed string, and the Trim after the split
                        ' cleans each part. A trailing slash, as in "1234567890/", yields an empty
                        ' KPP that is sent as NULL.
                        KPP = Inn.Substring(intPos, Inn.Length - intPos)
                        Inn = Inn.Substring(0, Inn.IndexOf("/"))
                        myCmd.Parameters.Add(New SqlParameter("@INN", Inn.Trim))
                        If KPP.Trim.Length = 0 Then
                            myCmd.Parameters.Add(New SqlParameter("@KPP", System.DBNull.Value))
                        Else
                            myCmd.Parameters.Add(New SqlParameter("@KPP", KPP.Trim))
                        End If
                    End If
                End If
            End If
            MakeParameterString_FromString(myCmd, "@OGRN", RegNum, False, False, 0)
            ' Registration date uses the same 2/3 handling, with codes 1725 and 1720.
            RC_DATE = MakeParameterSmallDateTime_FromString(myCmd, "@DGR", DateReestr, False, True)
            Select Case RC_DATE
                Case 2
                    RC_INT = 1725
                    WriteError("Дата Регистрации Участника ВЭД больше текущей системной даты: " & DateReestr)
                Case 3
                    RC_INT = 1720
                    WriteError("Дата Регистрации Участника ВЭД должна входить в диапазон дат от 01.01.1900 г. до 06.06.2079 г.: " & DateReestr)
            End Select
            ' Address parts are passed through the string helper with 50 as the last argument,
            ' except the street, which gets 250.
            MakeParameterString_FromString(myCmd, "@SUB", Subject, False, False, 50)
            MakeParameterString_FromString(myCmd, "@REGION", Rajon, False, False, 50)
            MakeParameterString_FromString(myCmd, "@CITY", Gorod, False, False, 50)
            MakeParameterString_FromString(myCmd, "@PUNKT", NPunkt, False, False, 50)
            MakeParameterString_FromString(myCmd, "@STREET", Ulica, False, False, 250)
            MakeParameterString_FromString(myCmd, "@HOUSE", Dom, False, False, 50)
            MakeParameterString_FromString(myCmd, "@KORPUS", Korpus, False, False, 50)
            MakeParameterString_FromString(myCmd, "@OFFICE", Ofis, False, False, 50)
            ' Добавляем только для совместимости с FrmLoadFormatDR
            myCmd.Parameters.Add(New SqlParameter("@PRIZ_VBK", PRIZ_VBK))
            ' When a check failed, the built command is dropped unexecuted. The last validation
            ' code is returned and intPS_ID keeps its input value.
            If RC_INT = 0 Then
                ' Open requires the shared connection to be closed on entry. The Finally blocks in
                ' both functions keep it closed between calls.
                gConString.Open()
                myCmd.ExecuteNonQuery()
                ' @RC becomes the function result. The listed codes are reported but still
                ' returned, so the caller sees them as failures. Convert.ToInt16 narrows the
                ' value, which holds every code listed below.
                RC_INT = Convert.ToInt16(myCmd.Parameters("@RC").Value)
                Select Case RC_INT
                    Case 8 ' Договор, на который ссылается ПС, не найден в базе данных
                        WriteError("Договор, на который ссылается ПС, не найден в базе данных.")
                    Case 9 ' Договор не найден в базе данных
                        WriteError("Договор не найден в базе данных.")
                    Case 10 ' Ошибка при загрузке ПС
                        WriteError("Ошибка при загрузке ПС.")
                    Case 11 ' ПС не найден в базе данных (загрузка-обновление)
                        WriteError("ПС не найден в базе данных (загрузка-обновление).")
                    Case 12 ' Невозможно изменить уполномоченный Банк ПС, так как есть платежи со ссылкой на данный ПС (загрузка-обновление)
                        WriteError("Невозможно изменить уполномоченный Банк ПС, так как есть платежи со ссылкой на данный ПС (загрузка-обновление).")
                    Case 13 ' Невозможно изменить уполномоченный Банк ПС, так как есть валютные операции со ссылкой на данный ПС (загрузка-обновление)
                        WriteError("Невозможно изменить уполномоченный Банк ПС, так как есть валютные операции со ссылкой на данный ПС (загрузка-обновление).")
                    Case 14 ' Невозможно изменить уполномоченный Банк ПС, так как есть подтверждающие документы со ссылкой на данный ПС (загрузка-обновление)
                        WriteError("Невозможно изменить уполномоченный Банк ПС, так как есть подтверждающие документы со ссылкой на данный ПС (загрузка-обновление).")
                    Case 15 ' Невозможно изменить уполномоченный Банк ПС, так как есть поступления валюты РФ со ссылкой на данный ПС (загрузка-обновление)
                        WriteError("Невозможно изменить уполномоченный Банк ПС, так как есть поступления валюты РФ со ссылкой на данный ПС (загрузка-обновление).")
                    Case 16 ' Невозможно изменить Договор (контракт) - есть ПД по ПС с распределением на Платежи в рамках Договора (контракта) (загрузка-обновление)
                        WriteError("Невозможно изменить Договор (контракт) - есть ПД по ПС с распределением на Платежи в рамках Договора (контракта) (загрузка-обновление).")
                    Case 17 ' Невозможно изменить Договор (контракт) - есть Платежи по ПС с распределением на ПД в рамках Договора (контракта) (загрузка-обновление)
                        WriteError("Невозможно изменить Договор (контракт) - есть Платежи по ПС с распределением на ПД в рамках Договора (контракта) (загрузка-обновление).")
                    Case 18 ' Невозможно изменить Договор (контракт) - есть Платежи по ПС с распределением на Возвраты в рамках Договора (контракта) (загрузка-обновление)
                        WriteError("Невозможно изменить Договор (контракт) - есть Платежи по ПС с распределением на Возвраты в рамках Договора (контракта) (загрузка-обновление).")
                    Case 19 ' Невозможно изменить Договор (контракт) - есть Возвраты по ПС с распределением на Платежи в рамках Договора (контракта) (загрузка-обновление)
                        WriteError("Невозможно изменить Договор (контракт) - есть Возвраты по ПС с распределением на Платежи в рамках Договора (контракта) (загрузка-обновление).")
                    Case 20 ' Ошибка при вычислении идентификатора ПС (загрузка-добавление)
                        WriteError("Ошибка при вычислении идентификатора ПС (загрузка-добавление).")
                    Case 30 ' Дублирование номера ПС
                        WriteError("Дублирование номера ПС.")
                    Case 50 ' Ошибка добавления Уполномоченного лица Участника ВЭД
                        WriteError("Ошибка добавления Уполномоченного лица Участника ВЭД.")
                    Case 60 ' Ошибка добавления Уполномоченного лица Банка
                        WriteError("Ошибка добавления Уполномоченного лица Банка.")
                    Case 70 ' Буквенный код валюты, входящий в код ставки ЛИБОР, отсутствует в справочнике
                        WriteError("Буквенный код валюты, входящий в код ставки ЛИБОР, отсутствует в справочнике.")
                    Case 75 ' Буквенный код валюты, входящий в код ставки ЛИБОР, не соответствует валюте цены кредитного договора
                        WriteError("Буквенный код валюты, входящий в код ставки ЛИБОР, не соответствует валюте цены кредитного договора.")
                    Case 80 ' Код ставки ЛИБОР отсутствует в справочнике
                        WriteError("Код ставки ЛИБОР отсутствует в справочнике.")
                    Case 85 ' Договор с указанными номером и датой уже используется в другом действующем ПС для данного Участника ВЭД и Иностранного контрагента
                        WriteError("Договор с указанными номером и датой уже используется в другом действующем ПС для данного Участника ВЭД и Иностранного контрагента.")
                    Case 100 ' Ошибка при регистрации события
                        WriteError("Ошибка при регистрации события.")
                    Case 340 ' Код валюты цены кредитного договора (пункт 6.2 графа 1) отсутствует в справочнике
                        WriteError("Код валюты цены кредитного договора (пункт 6.2 графа 1) отсутствует в справочнике.")
                    Case 350 ' Код срока погашения суммы кредитного договора отсутствует в справочнике
                        WriteError("Код срока погашения суммы кредитного договора отсутствует в справочнике.")
                    Case 440 ' Неверный символ в пункте 6.5 (форма 2)
                        WriteError("Неверный символ в пункте 6.5 (форма 2).")
                    Case 450 ' Неверный символ в пункте 6.6 (форма 2)
                        WriteError("Неверный символ в пункте 6.6 (форма 2).")
                    Case 460 '6.5.2: Для типа кредитного договора '5' не проставляется отметка о принадлежности иностранного кредитора к международной финансовой организации
                        WriteError("Для типа кредитного договора '5' не проставляется отметка о принадлежности иностранного кредитора к международной финансовой организации.")
                    Case 470 '6.5.3: Для типа кредитного договора '6' допускается только одна отметка о принадлежности иностранного кредитора к международной финансовой организации
                        WriteError("Для типа кредитного договора '6' допускается только одна отметка о принадлежности иностранного кредитора к международной финансовой организации.")
                    Case 480 '6.5.4: Для типа кредитного договора '6' должна быть отметка о принадлежности иностранного кредитора к международной финансовой организации
                        WriteError("Для типа кредитного договора '6' должна быть отметка о принадлежности иностранного кредитора к международной финансовой организации.")
                    Case 500 'Дата подписи ПС 1-ым лицом от Участника ВЭД больше текущей даты
                        WriteError("Дата подписи ПС 1-ым лицом от Участника ВЭД больше текущей даты.")
                    Case 510 'Дата подписи ПС 2-ым лицом от Участника ВЭД больше текущей даты
                        WriteError("Дата подписи ПС 2-ым лицом от Участника ВЭД больше текущей даты.")
                    Case 520 'Дата подписи ПС лицом от Банка больше текущей даты
                        WriteError("Дата подписи ПС лицом от Банка больше текущей даты.")
                    Case 560 'Дата, по состоянию на которую указывается задолженность по основному долгу, больше текущей даты
                        WriteError("Дата, по состоянию на которую указывается задолженность по основному долгу, больше текущей даты.")
                    Case 0
                        ' 0-й код - ОК
                    Case Else
                        ' Unknown codes go to WriteRow rather than WriteError, but are still
                        ' returned as nonzero.
                        WriteRow("Необработанный код возврата процедуры U_PS_LOAD_XML_CB:: " & RC_INT.ToString)
                End Select
                ' The id is copied back whatever @RC says, so a non-null id returned alongside an
                ' error code still reaches the caller.
                If Not IsDBNull(myCmd.Parameters("@PS_ID").Value) Then
                    intPS_ID = Convert.ToInt32(myCmd.Parameters("@PS_ID").Value)
                End If
                If Not IsDBNull(myCmd.Parameters("@FLAG_LOAD").Value) Then
                    ' A flag value of 1 is reported as adding; any other non-null value is
                    ' reported as updating.
                    WriteRow("(режим загрузки - " & IIf(myCmd.Parameters("@FLAG_LOAD").Value = 1, "добавление)", "обновление)"))
                End If
            End If
        Catch ex As Exception
            ' Any exception, whether from Trim on Nothing, a helper, Open or the procedure,
            ' returns 1. If it happens before the copy-back, intPS_ID is left unchanged.
            RC_INT = 1
            WriteError("Ошибка при загрузке ПС (кредит): " & vbCrLf + ex.Message.ToString)
        Finally
            ' On the validation-failure path the connection was never opened, and Close on a
            ' closed SqlConnection does nothing.
            gConString.Close()
        End Try
        Return RC_INT
    End Function

    ''' <summary>
    ''' Sends one payment-schedule row to U_GRAF_PLAT_LOAD_XML_CB for the passport whose id is
    ''' given. Unlike the passport loader, it passes True as the first flag to all three helpers,
    ''' and it reads a return of 1 from any of them as a missing value. The procedure answers 2 when
    ''' it cannot find the passport.
    ''' </summary>
    Private Function MigrateGrafPlat_to_SQL(ByVal intPS_ID As Integer, _
        ValkGrafPlat As String, _
        ByVal D_GrafPlat As String, _
        ByVal SumGrafPlat As String) As Integer
        Dim myCmd As SqlCommand
        Dim RC_DATE As Integer
        Dim RC_INT As Integer

        RC_DATE = 0
        RC_INT = 0

        Try
            myCmd = New SqlCommand
            myCmd.CommandType = CommandType.StoredProcedure
            myCmd.CommandText = "U_GRAF_PLAT_LOAD_XML_CB"
            myCmd.Connection = gConString
            myCmd.Parameters.Add(New SqlParameter("@RC", SqlDbType.Int, 4, ParameterDirection.Output, False, 10, 0, "", DataRowVersion.Current, Nothing))
            myCmd.Parameters.Add(New SqlParameter("@RESIDENT_ID", RESIDENT_ID))
            myCmd.Parameters.Add(New SqlParameter("@PS_ID", intPS_ID))
            ' Only 1 (missing) and 3 (out of range) are checked for the payment date; other
            ' returns, including 2, pass without a code.
            RC_DATE = MakeParameterSmallDateTime_FromString(myCmd, "@D_PLAT", D_GrafPlat, True, False)
            Select Case RC_DATE
                Case 1
                    RC_INT = 175
                    WriteError("Загрузка Графика платежей: Отсутствует дата платежа.")
                Case 3
                    RC_INT = 190
                    WriteError("Загрузка Графика платежей: Дата платежа должна входить в диапазон дат от 01.01.1900 г. до 06.06.2079 г.: " & D_GrafPlat)
            End Select
            ' RC_DATE is reused for the string and decimal helper status, where 1 also means
            ' missing.
            RC_DATE = MakeParameterString_FromString(myCmd, "@VALP", ValkGrafPlat, True, False, 0)
            If RC_DATE = 1 Then
                RC_INT = 180
                WriteError("Загрузка Графика платежей: Отсутствует код валюты платежа.")
            End If
            ' When date, currency and amount are all missing, messages for 175, 180 and 185 are
            ' all written and 185 is returned.
            RC_DATE = MakeParameterDecimal_FromString(myCmd, "@SUMP", SumGrafPlat, True)
            If RC_DATE = 1 Then
                RC_INT = 185
                WriteError("Загрузка Графика платежей: Отсутствует cумма платежа.")
            End If
            myCmd.Parameters.Add(New SqlParameter("@USER_ID", gAppUserName))
            ' Same gate as the passport loader: the procedure runs only if every check passed.
            If RC_INT = 0 Then
                gConString.Open()
                myCmd.ExecuteNonQuery()
                ' The procedure's code becomes the result here, converted with ToInt32.
                RC_INT = Convert.ToInt32(myCmd.Parameters("@RC").Value)
                Select Case RC_INT
                    Case 2 ' ПС не найден в базе данных (загрузка-обновление)
                        WriteError("Загрузка Графика платежей: ПС не найден.")
                    Case 10 ' Ошибка при загрузке ПС
                        WriteError("Загрузка Графика платежей: ошибка при загрузке.")
                    Case 20 ' Ошибка при вычислении идентификатора Графика платежей
                        WriteError("Загрузка Графика платежей: ошибка вычисления интендификатора Графика платежей.")
                    Case 40 ' Код валюты отсутствует в справочнике
                        ' The message quotes the currency text exactly as it arrived from the XML.
                        WriteError("Загрузка Графика платежей: код валюты отсутствует в справочнике: " & ValkGrafPlat)
                    Case 100 ' Ошибка при регистрации события
                        WriteError("Загрузка Графика платежей: ошибка при регистрации события.")
                    Case 200 ' Ошибка при записи даты коррекции в ПС
                        WriteError("Загрузка Графика платежей: ошибка при записи даты коррекции в ПС.")
                    Case 0
                        ' 0-й код - ОК
                    Case Else
                        ' Unlike the passport loader, unknown codes here are written with
                        ' WriteError.
                        WriteError("Необработанный код возврата процедуры U_GRAF_PLAT_LOAD_XML_CB: " & RC_INT.ToString)
                End Select
            End If
        Catch ex As Exception
            ' Any exception returns 1 with the exception message appended to the log text.
            RC_INT = 1
            WriteError("Ошибка при загрузке Графика платежей: " & vbCrLf + ex.Message.ToString)
        Finally
            ' Closing here leaves the shared connection closed for the next call of either
            ' function.
            gConString.Close()
        End Try
        Return RC_INT
    End Function

#End Region

End Class

End Namespace
