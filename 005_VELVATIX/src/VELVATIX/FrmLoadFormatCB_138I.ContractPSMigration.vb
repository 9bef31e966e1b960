Imports System.Data.SqlClient

Namespace VELVATIX
Partial Public Class FrmLoadFormatCB_138I
    Inherits System.Windows.Forms.Form

    Private Function MigratePS_KONTRAKT_to_SQL(ByRef intPS_ID As Integer, _
                                                ByVal intDOG_ID As Integer, _
                                                ByVal intDOG_NPP As Integer, _
                                                ByVal pNAMEB_OFORM As String, _
                                                ByVal pN_PS As String, _
                                                ByVal pD_PS As String, _
                                                ByVal pNAMER As String, _
                                                ByVal pSUBJ As String, _
                                                ByVal pREGION As String, _
                                                ByVal pCITY As String, _
                                                ByVal pPUNKT As String, _
                                                ByVal pSTREET As String, _
                                                ByVal pHOUSE As String, _
                                                ByVal pKORPUS As String, _
                                                ByVal pOFFICE As String, _
                                                ByVal pOGRN As String, _
                                                ByVal pINN As String, _
                                                ByVal pD_CLOSE As String, _
                                                ByVal pO_CLOSE As String, _
                                                ByVal pD_OFORM_PEREVOD As String, _
                                                ByVal pN_PS_DR As String, _
                                                ByVal pN_RAZR As String, _
                                                ByVal pD_RAZR As String, _
                                                ByVal pVALK_RAZR As String, _
                                                ByVal pSUMK_RAZR As String, _
                                                ByVal pD_END_RAZR As String, _
                                                ByVal pF1_VBK_R7_2_1_PRIZ As String, _
                                                ByVal pF1_VBK_R7_2_2_DAYS As String, _
                                                ByVal pPRIZ_VBK As Integer) As Integer

        Dim SCom As SqlCommand
        Dim intErr As Integer
        Dim intDatCType As Integer
        Dim intErrText As String
        'ВОЗМОЖНЫЕ ЗНАЧЕНИЯ intErrText (кроме стандартного достаточно длинного ошибочного текста)
        'IN THIS CODE:
        'В ПРЕДЕЛАХ ДАННОЙ РЕАЛИЗАЦИИ:
        'RETURN 1 - ошибка при переносе ПС
        'RETURN 8 - Договор, на который ссылается ПС, не найден в базе данных
        'RETURN 9 - Договор не найден в базе данных
        'RETURN 10 - Ошибка при загрузке ПС
        'RETURN 11 - ПС не найден в базе данных (загрузка-обновление)
        'RETURN 12 - Невозможно изменить уполномоченный Банк ПС, так как есть платежи со ссылкой на данный ПС (загрузка-обновление)
        'RETURN 13 - Невозможно изменить уполномоченный Банк ПС, так как есть валютные операции со ссылкой на данный ПС (загрузка-обновление)
        'RETURN 14 - Невозможно изменить уполномоченный Банк ПС, так как есть подтверждающие документы со ссылкой на данный ПС (загрузка-обновление)
        'RETURN 15 - Невозможно изменить уполномоченный Банк ПС, так как есть поступления валюты РФ со ссылкой на данный ПС (загрузка-обновление)
        'RETURN 16 - Невозможно изменить Договор (контракт) - есть ПД по ПС с распределением на Платежи
        'RETURN 17 - Невозможно изменить Договор (контракт) - есть Платежи по ПС с распределением на ПД
        'RETURN 18 - Невозможно изменить Договор (контракт) - есть Платежи по ПС с распределением на Возвраты
        'RETURN 19 - Невозможно изменить Договор (контракт) - есть Возвраты по ПС с распределением на Платежи
        'RETURN 20 - Ошибка при вычислении идентификатора ПС
        'RETURN 30 - Дублирование номера ПС
        'RETURN 50 - Ошибка добавления Уполномоченного лица Участника ВЭД
        'RETURN 60 - Ошибка добавления Уполномоченного лица Банка
        'RETURN 70 - Буквенный код валюты, входящий в код ставки ЛИБОР, отсутствует в справочнике.
        'RETURN 75 - Буквенный код валюты, входящий в код ставки ЛИБОР, не соответствует валюте цены кредитного договора.
        'RETURN 80 - Код ставки ЛИБОР отсутствует в справочнике.
        'RETURN 85 - Договор с указанными номером и датой уже используется в другом действующем ПС для данного Участника ВЭД и Иностранного контрагента.
        'RETURN 100 - Ошибка при регистрации события
        'VK - ruleID=1230 -Отсутствует номер паспорта сделки
        'VK - ruleID=1680 -Дата ПС должна входить в диапазон дат от 01.01.1900 г. до 06.06.2079 г.
        'VK - ruleID=1685 -Дата разрешения дата Паспорта сделки больше текущей системной даты
        Try
            SCom = New SqlCommand
            SCom.CommandType = CommandType.StoredProcedure
            SCom.CommandText = "U_PS_LOAD_XML_CB"
            SCom.Connection = gConString

            ' @PS_ID is InputOutput: the caller's current id goes in, and the procedure may
            ' overwrite it.
            SCom.Parameters.Add(New SqlParameter("@PS_ID", _
                                                    SqlDbType.Int, _
                                                    4, ParameterDirection.InputOutput, _
                                                    False, 10, 0, "", DataRowVersion.Current, intPS_ID))
            ' @FLAG_LOAD and @RC start with no value and are read only after execution.
            SCom.Parameters.Add(New SqlParameter("@FLAG_LOAD", _
                                                    SqlDbType.Int, _
                                                    4, ParameterDirection.Output, _
                                                    False, 10, 0, "", DataRowVersion.Current, Nothing))
            SCom.Parameters.Add(New SqlParameter("@RC", _
                                                    SqlDbType.Int, _
                                                    4, ParameterDirection.Output, _
                                                    False, 10, 0, "", DataRowVersion.Current, Nothing))

            'IN-01
            SCom.Parameters.Add(New SqlParameter("@RESIDENT_ID", RESIDENT_ID))
            SCom.Parameters.Add(New SqlParameter("@BANK_ID", BANK_ID))
            SCom.Parameters.Add(New SqlParameter("@DOG_ID", intDOG_ID))
            SCom.Parameters.Add(New SqlParameter("@DOG_NPP", intDOG_NPP))

            'ОБЯЗАТЕЛЬНЫЕ В ФОРМУ ДОБАВЛЕНИЯ И ИЗМЕНЕНИЯ
            'IN-07
            If pN_PS.Trim().Length = 0 Then
                ' @N_PS is left out of the command here. That is harmless only because intErr is
                ' now nonzero and the procedure will not run.
                intErr = 1230
                WriteError("Отсутствует Номер Паспорта сделки.")
            Else
                ' The passport number is stored trimmed, so surrounding spaces do not make two
                ' numbers differ.
                SCom.Parameters.Add(New SqlParameter("@N_PS", pN_PS.Trim()))
            End If
            'IN-08
            intDatCType = MakeParameterSmallDateTime_FromString(SCom, "@D_PS", pD_PS, False, True)
            ' The code logs return 2 as a date later than today and return 3 as a date outside
            ' 01.01.1900–06.06.2079. Any other value passes.
            Select Case intDatCType
                Case 2
                    intErr = 1685 '1685 - Дата разрешения дата Паспорта сделки больше текущей системной даты
                    WriteError("Дата Паспорта сделки больше текущей системной даты: " & pD_PS)
                Case 3
                    intErr = 1680 '1680 - Дата ПС должна входить в диапазон дат от 01.01.1900 г. до 06.06.2079 г.
                    WriteError("Дата Паспорта сделки должна входить в диапазон дат от 01.01.1900 г. до 06.06.2079 г.: " & pD_PS)
                Case Else
                    'ok
            End Select
            'IN-09
            MakeParameterString_FromString(SCom, "@N_PS_DR", pN_PS_DR, False, False, 22)
            'IN-10
            intDatCType = MakeParameterSmallDateTime_FromString(SCom, "@D_CLOSE", pD_CLOSE, False, True)
            ' Same mapping of return codes as for D_PS, applied to the closing date.
            Select Case intDatCType
                Case 2
                    intErr = 1685 '1685 - Дата разрешения дата Паспорта сделки больше текущей системной даты
                    WriteError("Дата закрытия Паспорта сделки больше текущей системной даты: " & pD_CLOSE)
                Case 3
                    intErr = 1680 '1680 - Дата ПС должна входить в диапазон дат от 01.01.1900 г. до 06.06.2079 г.
                    WriteError("Дата закрытия Паспорта сделки должна входить в диапазон дат от 01.01.1900 г. до 06.06.2079 г.: " & pD_CLOSE)
                Case Else
                    'ok
            End Select
            'IN-11
            MakeParameterString_FromString(SCom, "@O_CLOSE", pO_CLOSE, False, False, 50)
            'IN-15
            intDatCType = MakeParameterSmallDateTime_FromString(SCom, "@D_OFORM_PEREVOD", pD_OFORM_PEREVOD, False, True)
            ' Same mapping, applied to the date the passport was accepted on transfer.
            Select Case intDatCType
                Case 2
                    intErr = 1685 '1685 - Дата разрешения дата Паспорта сделки больше текущей системной даты
                    WriteError("Дата принятия ПС при его переводе больше текущей системной даты: " & pD_OFORM_PEREVOD)
                Case 3
                    intErr = 1680 '1680 - Дата ПС должна входить в диапазон дат от 01.01.1900 г. до 06.06.2079 г.
                    WriteError("Дата принятия ПС при его переводе должна входить в диапазон дат от 01.01.1900 г. до 06.06.2079 г.: " & pD_OFORM_PEREVOD)
                Case Else
                    'ok
            End Select

            'IN-16
            SCom.Parameters.Add(New SqlParameter("@PRIZ_138", DBNull.Value))

            'ПНП
            'IN-06
            MakeParameterString_FromString(SCom, "@NAMEB_OFORM", pNAMEB_OFORM, False, False, 300)

            'OLD.
            'IN-01
            SCom.Parameters.Add(New SqlParameter("@DGR", DBNull.Value))
            'IN-09
            SCom.Parameters.Add(New SqlParameter("@N_PS_OLD", DBNull.Value))
            'IN-10
            SCom.Parameters.Add(New SqlParameter("@D_PS_MOD", DBNull.Value))
            'IN-11
            SCom.Parameters.Add(New SqlParameter("@N_PS_MOD", DBNull.Value))
            'IN-12
            SCom.Parameters.Add(New SqlParameter("@F1_R61_USL", DBNull.Value))
            'IN-13
            SCom.Parameters.Add(New SqlParameter("@F1_R62_SROK", DBNull.Value))
            'IN-14
            SCom.Parameters.Add(New SqlParameter("@F1_R63_D_LIST2", DBNull.Value))
            'IN-15
            SCom.Parameters.Add(New SqlParameter("@F2_R62_G3_DATE", DBNull.Value))
            'IN-16
            SCom.Parameters.Add(New SqlParameter("@F2_R63_USL", DBNull.Value))
            'IN-17
            SCom.Parameters.Add(New SqlParameter("@F2_R64_USL", DBNull.Value))
            'IN-18
            SCom.Parameters.Add(New SqlParameter("@F2_R65_MFK", DBNull.Value))
            'IN-19
            SCom.Parameters.Add(New SqlParameter("@F2_R65_EBRR", DBNull.Value))
            'IN-20
            SCom.Parameters.Add(New SqlParameter("@F2_R65_MB", DBNull.Value))
            'IN-21
            SCom.Parameters.Add(New SqlParameter("@F2_R65_DMFO", DBNull.Value))
            'IN-22
            SCom.Parameters.Add(New SqlParameter("@F2_R65_KRED", DBNull.Value))
            'IN-23
            SCom.Parameters.Add(New SqlParameter("@F2_R61_G1", DBNull.Value))
            'IN-24
            SCom.Parameters.Add(New SqlParameter("@F2_R61_G2", DBNull.Value))
            'IN-25
            SCom.Parameters.Add(New SqlParameter("@F2_R61_G3", DBNull.Value))
            'IN-26
            SCom.Parameters.Add(New SqlParameter("@F2_R61_G4", DBNull.Value))
            'IN-27
            SCom.Parameters.Add(New SqlParameter("@F2_R62_G1", DBNull.Value))
            'IN-28
            SCom.Parameters.Add(New SqlParameter("@F2_R62_G2", DBNull.Value))
            'IN-29
            SCom.Parameters.Add(New SqlParameter("@F2_R8_2", DBNull.Value))
            'IN-30
            SCom.Parameters.Add(New SqlParameter("@F2_R9_1_1", DBNull.Value))
            'IN-31
            SCom.Parameters.Add(New SqlParameter("@F2_R9_1_2", DBNull.Value))
            'IN-42
            SCom.Parameters.Add(New SqlParameter("@F2_R66_INVEST", DBNull.Value))
            'IN-43
            SCom.Parameters.Add(New SqlParameter("@F2_R67_SUM", DBNull.Value))
            'ДОКУМЕНТ
            'IN-44
            SCom.Parameters.Add(New SqlParameter("@TYPE_DOC_PRED", DBNull.Value))
            'IN-45
            SCom.Parameters.Add(New SqlParameter("@DATE_DOC_PRED", DBNull.Value))
            'ДОКУМЕНТ
            'IN-46
            SCom.Parameters.Add(New SqlParameter("@TYPE_PS_NAPRAV", DBNull.Value))
            'IN-47
            SCom.Parameters.Add(New SqlParameter("@DATE_PS_NAPRAV", DBNull.Value))

            ' The current application user name is passed to the procedure with each load.
            SCom.Parameters.Add(New SqlParameter("@USER_ID", gAppUserName))

            MakeParameterString_FromString(SCom, "@NAMER", pNAMER, False, False, 300)

            ' The Nothing check must come before Trim, which would otherwise throw.
            If IsNothing(pINN) Then
                SCom.Parameters.Add(New SqlParameter("@INN", DBNull.Value))
                SCom.Parameters.Add(New SqlParameter("@KPP", DBNull.Value))
            Else
                ' A value of one character or less after trimming is treated as absent, so both
                ' INN and KPP go as NULL.
                If pINN.Trim().Length <= 1 Then
                    SCom.Parameters.Add(New SqlParameter("@INN", DBNull.Value))
                    SCom.Parameters.Add(New SqlParameter("@KPP", DBNull.Value))
                Else
                    ' INN and KPP may arrive together as "INN/KPP". For "1234567890/123456789" (20
                    ' chars), this index is 11, the KPP length is 20 - 11 = 9, so KPP =
                    ' "123456789" and INN = "1234567890". With no slash the index is 0 and the
                    ' whole value is the INN.
                    Dim pKPP_pre_INN As Integer = pINN.IndexOf("/") + 1

                    If pKPP_pre_INN = 0 Then
                        SCom.Parameters.Add(New SqlParameter("@KPP", DBNull.Value))
                        SCom.Parameters.Add(New SqlParameter("@INN", pINN.Trim()))
                    Else

                        Dim pKPP_after_INN As Integer = pINN.Length - pKPP_pre_INN
                        Dim xKPP As String = pINN.Substring(pKPP_pre_INN, pKPP_after_INN)
                        pINN = pINN.Substring(0, pINN.IndexOf("/"))
                        SCom.Parameters.Add(New SqlParameter("@INN", pINN.Trim()))

                        ' A trailing slash such as "1234567890/" leaves an empty KPP, which is
                        ' sent as NULL rather than as an empty string.
                        If xKPP.Trim().Length = 0 Then
                            SCom.Parameters.Add(New SqlParameter("@KPP", DBNull.Value))
                        Else
                            SCom.Parameters.Add(New SqlParameter("@KPP", xKPP.Trim()))
                        End If
                    End If
                End If
            End If


            MakeParameterString_FromString(SCom, "@OGRN", pOGRN, False, False, 0)
            MakeParameterString_FromString(SCom, "@SUB", pSUBJ, False, False, 50)
            MakeParameterString_FromString(SCom, "@REGION", pREGION, False, False, 50)
            MakeParameterString_FromString(SCom, "@CITY", pCITY, False, False, 50)
            MakeParameterString_FromString(SCom, "@PUNKT", pPUNKT, False, False, 50)
            MakeParameterString_FromString(SCom, "@STREET", pSTREET, False, False, 250)
            MakeParameterString_FromString(SCom, "@HOUSE", pHOUSE, False, False, 50)
            MakeParameterString_FromString(SCom, "@KORPUS", pKORPUS, False, False, 50)
            MakeParameterString_FromString(SCom, "@OFFICE", pOFFICE, False, False, 50)

            MakeParameterString_FromString(SCom, "@N_RAZR", pN_RAZR, False, False, 100)
            intDatCType = MakeParameterSmallDateTime_FromString(SCom, "@D_RAZR", pD_RAZR, False, True)
            ' Same mapping, applied to the permission date.
            Select Case intDatCType
                Case 2
                    intErr = 1685 '1685 - Дата разрешения дата Паспорта сделки больше текущей системной даты
                    WriteError("Дата разрешения больше текущей системной даты: " & pD_RAZR)
                Case 3
                    intErr = 1680 '1680 - Дата ПС должна входить в диапазон дат от 01.01.1900 г. до 06.06.2079 г.
                    WriteError("Дата разрешения должна входить в диапазон дат от 01.01.1900 г. до 06.06.2079 г.: " & pD_RAZR)
                Case Else
                    'ok
            End Select
            ' A currency code is sent only together with a permission number. Without a number,
            ' @VALK_RAZR is NULL even if pVALK_RAZR has a value.
            If pN_RAZR.Trim().Length > 0 Then
                MakeParameterString_FromString(SCom, "@VALK_RAZR", pVALK_RAZR, False, False, 3)
            Else
                SCom.Parameters.Add(New SqlParameter("@VALK_RAZR", DBNull.Value))
            End If
            MakeParameterDecimal_FromString(SCom, "@SUMK_RAZR", pSUMK_RAZR, False)
            ' The result of this date conversion is not checked, so D_END_RAZR never sets intErr
            ' or blocks the call.
            MakeParameterSmallDateTime_FromString(SCom, "@D_END_RAZR", pD_END_RAZR, False, False)
            MakeParameterString_FromString(SCom, "@F1_VBK_R7_2_1_PRIZ", pF1_VBK_R7_2_1_PRIZ, False, False, 1)
            ' Only a blank or whitespace-only value becomes NULL. Any other value is passed
            ' untrimmed as a string and left to the server to convert.
            If pF1_VBK_R7_2_2_DAYS.Trim().Length = 0 Then
                SCom.Parameters.Add(New SqlParameter("@F1_VBK_R7_2_2_DAYS", DBNull.Value))
            Else
                SCom.Parameters.Add(New SqlParameter("@F1_VBK_R7_2_2_DAYS", pF1_VBK_R7_2_2_DAYS))
            End If
            ' Passed as an integer unchanged, with no local check.
            SCom.Parameters.Add(New SqlParameter("@PRIZ_VBK", pPRIZ_VBK))

            ' Local checks never stop parameter building, so every failing field gets its own
            ' message. The procedure runs only if none failed, and the code returned is the one
            ' from the last failing check. For example, an empty N_PS followed by a future D_RAZR
            ' returns 1685, not 1230.
            If intErr = 0 Then

                ' The shared connection is opened only for this call; the Finally block closes it.
                gConString.Open()
                SCom.ExecuteNonQuery()
                ' Convert.ToInt16 throws if @RC comes back as DBNull or above 32767. That lands in
                ' the Catch, so such a call returns 1 instead of the procedure's code.
                intErr = Convert.ToInt16(SCom.Parameters("@RC").Value)

                Select Case intErr
                    Case 0
                        'ok
                    Case 8
                        'IN
                        WriteError("Договор, на который ссылается ПС, не найден в базе данных.")
                    Case 9
                        WriteError("Договор не найден в базе данных.")
                    Case 10
                        'IN
                        WriteError("Ошибка при загрузке ПС.")
                    Case 11
                        WriteError("ПС не найден в базе данных (загрузка-обновление).")
                    Case 12
                        WriteError("Невозможно изменить уполномоченный Банк ПС, так как есть платежи со ссылкой на данный ПС " & _
                                    "(загрузка-обновление).")
                    Case 13
                        WriteError("Невозможно изменить уполномоченный Банк ПС, так как есть валютные операции со ссылкой на данный ПС " & _
                                    "(загрузка-обновление).")
                    Case 14
                        WriteError("Невозможно изменить уполномоченный Банк ПС, так как есть подтверждающие документы со ссылкой на данный ПС " & _
                                    "(загрузка-обновление).")
                    Case 15
                        WriteError("Невозможно изменить уполномоченный Банк ПС, так как есть поступления валюты РФ со ссылкой на данный ПС " & _
                                    "(загрузка-обновление).")
                    Case 16
                        WriteError("Невозможно изменить Договор (контракт) - есть ПД по ПС с распределением на Платежи в рамках Договора (контракта) " & _
                                    "(загрузка-обновление).")
                    Case 17
                        WriteError("Невозможно изменить Договор (контракт) - есть Платежи по ПС с распределением на ПД в рамках Договора (контракта) " & _
                                    "(загрузка-обновление).")
                    Case 18
                        WriteError("Невозможно изменить Договор (контракт) - есть Платежи по ПС с распределением на Возвраты в рамках Договора (контракта) " & _
                                    "(загрузка-обновление).")
                    Case 19
                        WriteError("Невозможно изменить Договор (контракт) - есть Возвраты по ПС с распределением на Платежи в рамках Договора (контракта) " & _
                                    "(загрузка-обновление).")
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
                        WriteError("Договор с указанными номером и датой уже используется в другом действующем ПС " & _
                                    "для данного Участника ВЭД и Иностранного контрагента.")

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
                        WriteError("Для типа кредитного договора '5' не проставляется отметка " & _
                                    "о принадлежности иностранного кредитора к международной финансовой организации.")

                    Case 470
                        WriteError("Для типа кредитного договора '6' допускается только одна отметка " & _
                                    "о принадлежности иностранного кредитора к международной финансовой организации.")

                    Case 480
                        WriteError("Для типа кредитного договора '6' должна быть отметка " & _
                                    "о принадлежности иностранного кредитора к международной финансовой организации.")

                    Case 500
                        WriteError("Дата подписи ПС 1-ым лицом от Участника ВЭД больше текущей даты.")

                    Case 510
                        WriteError("Дата подписи ПС 2-ым лицом от Участника ВЭД больше текущей даты.")

                    Case 520
                        WriteError("Дата подписи ПС лицом от Банка больше текущей даты.")

                    Case 560
                        WriteError("Дата, по состоянию на которую указывается задолженность по основному долгу, больше текущей даты.")

                    Case Else
                        ' Codes not listed here are written with WriteRow instead of WriteError.
                        ' The nonzero code is still returned.
                        WriteRow("Необработанный код возврата процедуры U_PS_LOAD_XML_CB:: " & intErr.ToString())
                End Select

                'если по каким-то причинам интеджер на выходе из адо, то а) это ошибка адо - б) не пашет проверка
                If Not IsDBNull(SCom.Parameters("@PS_ID").Value) Then
                    intPS_ID = Convert.ToInt32(SCom.Parameters("@PS_ID").Value)
                End If
                If Not IsDBNull(SCom.Parameters("@FLAG_LOAD").Value) Then
                    ' In this message, @FLAG_LOAD = 1 is shown as an insert ("добавление") and any
                    ' other value as an update.
                    WriteRow("(режим загрузки - " & IIf(SCom.Parameters("@FLAG_LOAD").Value = 1, "добавление)", "обновление)"))
                End If
            End If

        Catch eSQL As Exception

            ' Every exception maps to 1, the same value the procedure uses for a failed transfer.
            ' The caller cannot tell the two apart and has only the logged message. This includes
            ' a Nothing passed for pN_PS, pN_RAZR or pF1_VBK_R7_2_2_DAYS, whose .Trim() calls
            ' throw before any database work.
            intErr = 1
            WriteError("Ошибка при загрузке ПС (контракт): " & Chr(13) & Chr(10) & eSQL.Message.ToString())

        Finally

            ' Runs on every path, including local validation failures where Open was never called,
            ' so the shared connection is closed before the next call.
            gConString.Close()

        End Try

        Return intErr

    End Function

End Class
End Namespace
