Imports System.Data.SqlClient

Namespace VELVATIX
Partial Public Class FrmLoadFormatCB_138I
    Inherits System.Windows.Forms.Form


#Region "Кредит"
    Private Function MigratePS_KREDIT_to_SQL(ByRef intPS_ID As Integer, _
    ByVal intDOG_ID As Integer, ByVal intDOG_NPP As Integer, _
    ByVal pNAMEB_OFORM As String, ByVal pN_PS As String, ByVal pD_PS As String, _
    ByVal pNAMER As String, ByVal pSUBJ As String, ByVal pREGION As String, ByVal pCITY As String, _
    ByVal pPUNKT As String, ByVal pSTREET As String, ByVal pHOUSE As String, ByVal pKORPUS As String, ByVal pOFFICE As String, _
    ByVal pOGRN As String, ByVal pINN As String, _
    ByVal pD_CLOSE As String, _
    ByVal pO_CLOSE As String, _
    ByVal pD_OFORM_PEREVOD As String, _
    ByVal pN_PS_DR As String, _
    ByVal pF2_R61_G1 As String, _
    ByVal pF2_R61_G2 As String, _
    ByVal pF2_R61_G3 As String, _
    ByVal pF2_R61_G4 As String, _
    ByVal pF2_R8_2 As String, _
    ByVal pF2_R62_G1 As String, _
    ByVal pF2_R62_G2 As String, _
    ByVal pF2_R9_1_1 As String, _
    ByVal pF2_R9_1_2 As String, _
    ByVal pF2_R66_INVEST As String, _
    ByVal pF2_R67_SUM As String, _
    ByVal PRIZ_VBK As Integer) As Integer

        Dim cmd As SqlCommand
        Dim iRET As Integer = 0
        Dim iRESULT_val As Integer = 0
        Dim xKPP As String
        Dim intRC As Integer = 0

        Try
            Dim ln_pINN As Integer
            cmd = New SqlCommand
            cmd.CommandType = CommandType.StoredProcedure
            cmd.CommandText = "U_PS_LOAD_XML_CB"
            cmd.Connection = gConString

            ' @PS_ID goes in with the caller's id and is read back after the call.
            cmd.Parameters.Add(New SqlParameter("@PS_ID", SqlDbType.Int, 4, ParameterDirection.InputOutput, False, 10, 0, "", DataRowVersion.Default, intPS_ID))
            cmd.Parameters.Add(New SqlParameter("@FLAG_LOAD", SqlDbType.Int, 4, ParameterDirection.Output, False, 10, 0, "", DataRowVersion.Default, Nothing))
            cmd.Parameters.Add(New SqlParameter("@RC", SqlDbType.Int, 4, ParameterDirection.Output, False, 10, 0, "", DataRowVersion.Default, Nothing))

            cmd.Parameters.Add(New SqlParameter("@RESIDENT_ID", RESIDENT_ID)) '23.07.2015

            cmd.Parameters.Add(New SqlParameter("@BANK_ID", BANK_ID))
            cmd.Parameters.Add(New SqlParameter("@DOG_ID", intDOG_ID))
            cmd.Parameters.Add(New SqlParameter("@DOG_NPP", intDOG_NPP))

            If pN_PS.Trim.Length = 0 Then
                intRC = 1230
                ' Номер ПС не задан
                WriteError("Отсутствует Номер Паспорта сделки.")
            Else
                ' @N_PS is left out when the number is blank. That gap never reaches the server,
                ' because intRC is already 1230 and the call is skipped. A Nothing number throws
                ' at Trim and ends in the Catch with code 1.
                cmd.Parameters.Add(New SqlParameter("@N_PS", pN_PS.Trim))
            End If

            '  D_PS smalldatetime, @ должно входить в диапазон 01.01.1900 - 06.06.2079 и не должно быть более текущей системной даты
            iRESULT_val = MakeParameterSmallDateTime_FromString(cmd, "@D_PS", pD_PS, False, True)
            ' A return of 2 is handled as a date after today and 3 as a date outside the
            ' smalldatetime range 01.01.1900–06.06.2079. Other returns are not checked here.
            Select Case iRESULT_val
                Case 2 : intRC = 1685 '2222 from CB.xls D_PS > Текущей дты
                    ' Дата Паспорта сделки должна быть меньше текущей системной даты;
                    WriteError("Дата Паспорта сделки больше текущей системной даты: " + pD_PS)

                Case 3 : intRC = 1680 '2221 from CB.xls D_PS IN(1/1/1900 - 6/6/2079)
                    ' Дата Паспорта сделки должна входить в диапазон дат от 01.01.1900 г. до 06.06.2079 г.
                    WriteError("Дата Паспорта сделки должна входить в диапазон дат от 01.01.1900 г. до 06.06.2079 г.: " + pD_PS)
            End Select

            ' Always NULL from this loader, because the function takes no arguments for these
            ' fields.
            cmd.Parameters.Add(New SqlParameter("@DGR", DBNull.Value))
            cmd.Parameters.Add(New SqlParameter("@N_PS_OLD", DBNull.Value))
            cmd.Parameters.Add(New SqlParameter("@D_PS_MOD", DBNull.Value))
            cmd.Parameters.Add(New SqlParameter("@N_PS_MOD", DBNull.Value))
            '-------------------------------------
            cmd.Parameters.Add(New SqlParameter("@F1_R61_USL", DBNull.Value))
            cmd.Parameters.Add(New SqlParameter("@F1_R62_SROK", DBNull.Value))
            cmd.Parameters.Add(New SqlParameter("@F1_R63_D_LIST2", DBNull.Value))
            cmd.Parameters.Add(New SqlParameter("@F2_R62_G3_DATE", DBNull.Value))

            cmd.Parameters.Add(New SqlParameter("@F2_R63_USL", DBNull.Value))
            cmd.Parameters.Add(New SqlParameter("@F2_R64_USL", DBNull.Value))
            cmd.Parameters.Add(New SqlParameter("@F2_R65_MFK", DBNull.Value))
            cmd.Parameters.Add(New SqlParameter("@F2_R65_EBRR", DBNull.Value))
            cmd.Parameters.Add(New SqlParameter("@F2_R65_MB", DBNull.Value))
            cmd.Parameters.Add(New SqlParameter("@F2_R65_DMFO", DBNull.Value))
            cmd.Parameters.Add(New SqlParameter("@F2_R65_KRED", DBNull.Value))
            '-----------------------------------------------
            cmd.Parameters.Add(New SqlParameter("@F1_VBK_R7_2_1_PRIZ", DBNull.Value))
            cmd.Parameters.Add(New SqlParameter("@F1_VBK_R7_2_2_DAYS", DBNull.Value))
            '-----------------------------------------------
            cmd.Parameters.Add(New SqlParameter("@N_RAZR", DBNull.Value))
            cmd.Parameters.Add(New SqlParameter("@D_RAZR", DBNull.Value))
            cmd.Parameters.Add(New SqlParameter("@VALK_RAZR", DBNull.Value))
            cmd.Parameters.Add(New SqlParameter("@SUMK_RAZR", DBNull.Value))
            cmd.Parameters.Add(New SqlParameter("@D_END_RAZR", DBNull.Value))

            cmd.Parameters.Add(New SqlParameter("@TYPE_DOC_PRED", DBNull.Value))
            cmd.Parameters.Add(New SqlParameter("@DATE_DOC_PRED", DBNull.Value))

            cmd.Parameters.Add(New SqlParameter("@TYPE_PS_NAPRAV", DBNull.Value))
            cmd.Parameters.Add(New SqlParameter("@DATE_PS_NAPRAV", DBNull.Value))
            '-----------------------------------------------
            ' Номер Паспорта сделки другого резидента
            MakeParameterString_FromString(cmd, "@N_PS_DR", pN_PS_DR, False, False, 0)

            '  D_CLOSE smalldatetime, @ должно входить в диапазон 01.01.1900 - 06.06.2079 и не должно быть более текущей даты
            iRESULT_val = MakeParameterSmallDateTime_FromString(cmd, "@D_CLOSE", pD_CLOSE, False, True)
            ' Same helper return codes as for D_PS, mapped to this field's own codes 1600 and
            ' 1640.
            Select Case iRESULT_val
                Case 2 : intRC = 1600 '2222 from CB.xls D_CLOSE > Текущей дты
                    'Дата закрытия Паспорта сделки не должна быть позднее текущей даты;
                    WriteError("Дата закрытия Паспорта сделки больше текущей даты: " + pD_CLOSE)

                Case 3 : intRC = 1640 '2221 from CB.xls D_CLOSE IN(1/1/1900 - 6/6/2079)
                    'Дата закрытия ПС - должна входить в диапазон дат от 01.01.1900 г. до 06.06.2079 г.;
                    WriteError("Дата закрытия ПС должна входить в диапазон дат от 01.01.1900 г. до 06.06.2079 г.: " + pD_CLOSE)
            End Select

            ' Основания закрытия Паспорта сделки
            MakeParameterString_FromString(cmd, "@O_CLOSE", pO_CLOSE, False, False, 0)

            '  D_OFORM_PEREVOD smalldatetime, @ должно входить в диапазон 01.01.1900 - 06.06.2079 и не должно быть более текущей даты
            iRESULT_val = MakeParameterSmallDateTime_FromString(cmd, "@D_OFORM_PEREVOD", pD_OFORM_PEREVOD, False, True)
            ' Same helper return codes, mapped to 1290 and 1630.
            Select Case iRESULT_val
                Case 2 : intRC = 1290 '2222 from CB.xls D_OFORM_PEREVOD > Текущей дты
                    'Дата принятия ПС при его переводе не должна быть позднее текущей даты;
                    WriteError("Дата принятия ПС при его переводе больше текущей даты:" + pD_OFORM_PEREVOD)

                Case 3 : intRC = 1630 '2221 from CB.xls D_OFORM_PEREVOD IN(1/1/1900 - 6/6/2079)
                    '   - должна входить в диапазон дат от 01.01.1900 г. до 06.06.2079 г.;
                    WriteError("Дата принятия ПС при его переводе должна входить в диапазон дат от 01.01.1900 г. до 06.06.2079 г.: " + pD_OFORM_PEREVOD)
            End Select

            ' Always NULL from this loader as well.
            cmd.Parameters.Add(New SqlParameter("@PRIZ_138", DBNull.Value))
            '-----------------------------------------------
            '4.Полное наименование уполномоченного Банка
            MakeParameterString_FromString(cmd, "@NAMEB_OFORM", pNAMEB_OFORM, False, False, 300)

            'N_PS numeric(10,0) ,
            ' FORMAT_CB_vv_138I.xls Номер паспорта сделки  Вышеуказанный номер Паспорта сделки числовой; 
            '#Номер договора (контракта) Допускаются следующие символы: «0-9, A-Z, а-я, пробел, точка (.), запятая, дефис, наклонная черта», длиной не более 20 символов.
            '#Номер паспорта сделки Допускаются следующие символы: «0-9, A-Z, а-я, пробел, точка (.), запятая, дефис, наклонная черта», длиной не более 20 символов.
            ' #Номер кредитного договора (кредитного соглашения) Допускаются следующие символы: «0-9, A-Z, а-я, пробел, точка (.), запятая, дефис, наклонная черта», длиной не более 30 символов.
            ' #Номер договора (контракта) Допускаются следующие символы: «0-9, A-Z, а-я, пробел, точка (.), запятая, дефис, наклонная черта», длиной не более 20 символов.

            ' D_PS smalldatetime
            ' FORMAT_CB_vv_138I.xls, CB, xls
            '---------------------------------------------------------------------------------------
            ' 6. Сведения о кредите (займе) (пункт 6 формы 2)
            '	1 Условия обеспечения обязательств по возврату кредита (займа)
            ' F2_R61_G1 numeric(10,0) ,
            ' F2_R61_G2 numeric(10,0) ,
            ' F2_R61_G3 numeric(10,0) ,
            ' F2_R61_G4 numeric(10,0) ,

            '(106 )Графа 1 – независимая гарантия;
            '(212)Графа 2 – гарантия головной компании;	
            '(214)Графа 3 – залог имущества заёмщика;
            '(215)Графа 4 – другой (указать 'X' или 'Х', если вид обеспечения по иному основанию);

            ' 2 Причина получения кредита (развёрнутое описание)
            ' F2_R8_2 varchar(250)

            ' 3 Дата (период) получения кредита (дата фактического зачисления полной суммы кредита (займа) или первого транша на банковский счёт или по поручению заёмщика на банковский счёт третьего лица)
            ' F2_R62_G1	varchar(50)	= "о.м.г."

            '	1 Код валюты цены кредитного договора
            ' F2_R62_G2 numeric(17,2),

            '	9 Форма обеспечения обязательств по возврату кредита (займа)
            '	1 Условия обеспечения обязательств по возврату кредита (займа)
            ' F2_R9_1_1 varchar(255),
            ' F2_R9_1_2  varchar(255),

            '	9.2 Информация о приобретении иностранного контргаранта, страхового полиса банковской гарантии, а также договора страхования предпринимательского риска и валютного риска
            ' F2_R66_INVEST   	varchar(3),	
            ' F2_R67_SUM       	numeric(18,2),    - № 31, СУММА ЗАСТРАХОВАННЫХ ОБЯЗАТЕЛЬСТВ

            ' F2_R65_MFK        	numeric(5,0)
            ' F2_R65_EBRR       	numeric(5,0),
            ' F2_R65_MB   	numeric(5,0),
            ' F2_R65_DMFO  	numeric(5,0),
            ' F2_R65_KRED 	numeric(5,0),
            '---------------------------------------------------------------------------------------
            ' В случае, если ПС оформлен по договору (контракту) на выполнение работ по добыче полезных ископаемых, предоставление ссуд на финансирование капитальных вложений, проводки по счёту 358 «Расчёты по средствам, предоставленным иностранной организации на финансирование капитальных вложений», по счёту 452 «Инвестиционные ссуды, предоставленные иностранным юридическим лицам» и по счёту 422 «Расчёты по предоставленной финансовой помощи» в течение календарного года, рекомендуется проставлять символ «*» и вносить необходимую информацию в шестнадцатиричные файлы.

            'F2_R61_G1, --кредита (займа). Графа заполняется знаком "Х" или "X". Не подлежит расшифровке ,Но если символ иного языка, то сосбщение об ошибке
            If IsNothing(pF2_R61_G1) Then
                cmd.Parameters.Add(New SqlParameter("@F2_R61_G1", DBNull.Value))
            ElseIf pF2_R61_G1.Trim.Length = 0 Then
                cmd.Parameters.Add(New SqlParameter("@F2_R61_G1", DBNull.Value))
            Else
                ' A Latin X or a Cyrillic Х, in either case after trimming, counts as a mark and
                ' is sent as NULL, the same as empty. Any other text goes through
                ' MakeParameterString_FromString. The two literals look alike, and the second must
                ' stay Cyrillic.
                If pF2_R61_G1.Trim.ToUpper = "X" Or pF2_R61_G1.Trim.ToUpper = "Х" Then
                    cmd.Parameters.Add(New SqlParameter("@F2_R61_G1", DBNull.Value))
                Else
                    MakeParameterString_FromString(cmd, "@F2_R61_G1", pF2_R61_G1, False, False, 0)
                End If
            End If

            'F2_R61_G2, --Графа заполняется знаком "Х" или "X". Не подлежит расшифровке ,Но если символ иного языка, то сосбщение об ошибке
            If IsNothing(pF2_R61_G2) Then
                cmd.Parameters.Add(New SqlParameter("@F2_R61_G2", DBNull.Value))
            ElseIf pF2_R61_G2.Trim.Length = 0 Then
                cmd.Parameters.Add(New SqlParameter("@F2_R61_G2", DBNull.Value))
            Else
                ' Same mark handling as column 1: X or Х and empty both become NULL.
                If pF2_R61_G2.Trim.ToUpper = "X" Or pF2_R61_G2.Trim.ToUpper = "Х" Then
                    cmd.Parameters.Add(New SqlParameter("@F2_R61_G2", DBNull.Value))
                Else
                    MakeParameterString_FromString(cmd, "@F2_R61_G2", pF2_R61_G2, False, False, 0)
                End If
            End If

            'F2_R61_G3, --Графа заполняется знаком "Х" или "X". Не подлежит расшифровке ,Но если символ иного языка, то сосбщение об ошибке
            If IsNothing(pF2_R61_G3) Then
                cmd.Parameters.Add(New SqlParameter("@F2_R61_G3", DBNull.Value))
            ElseIf pF2_R61_G3.Trim.Length = 0 Then
                cmd.Parameters.Add(New SqlParameter("@F2_R61_G3", DBNull.Value))
            Else
                If pF2_R61_G3.Trim.ToUpper = "X" Or pF2_R61_G3.Trim.ToUpper = "Х" Then
                    cmd.Parameters.Add(New SqlParameter("@F2_R61_G3", DBNull.Value))
                Else
                    MakeParameterString_FromString(cmd, "@F2_R61_G3", pF2_R61_G3, False, False, 0)
                End If
            End If

            'F2_R61_G4, --Графа заполняется знаком "Х" или "X". Не подлежит расшифровке ,Но если символ иного языка, то сосбщение об ошибке
            If IsNothing(pF2_R61_G4) Then
                cmd.Parameters.Add(New SqlParameter("@F2_R61_G4", DBNull.Value))
            ElseIf pF2_R61_G4.Trim.Length = 0 Then
                cmd.Parameters.Add(New SqlParameter("@F2_R61_G4", DBNull.Value))
            Else
                If pF2_R61_G4.Trim.ToUpper = "X" Or pF2_R61_G4.Trim.ToUpper = "Х" Then
                    cmd.Parameters.Add(New SqlParameter("@F2_R61_G4", DBNull.Value))
                Else
                    MakeParameterString_FromString(cmd, "@F2_R61_G4", pF2_R61_G4, False, False, 0)
                End If
            End If

            ' F2_R8_2		varchar(250),
            MakeParameterString_FromString(cmd, "@F2_R8_2", pF2_R8_2, False, False, 250)

            ' F2_R62_G1 varchar(50)	= "о.м.г.",
            MakeParameterString_FromString(cmd, "@F2_R62_G1", pF2_R62_G1, False, False, 0)

            ' F2_R62_G2 numeric(17,2),
            If IsNothing(pF2_R62_G2) Then
                cmd.Parameters.Add(New SqlParameter("@F2_R62_G2", DBNull.Value))
            Else
                ' Empty, "0" and "0.00" are sent as NULL. Other spellings of zero, such as "0.0"
                ' or "0,00", go on to MakeParameterDecimal_FromString. Or does not short-circuit,
                ' which is harmless here because the value is already known not to be Nothing.
                If pF2_R62_G2.Trim.Length = 0 Or pF2_R62_G2.Trim = "0" Or pF2_R62_G2.Trim = "0.00" Then
                    cmd.Parameters.Add(New SqlParameter("@F2_R62_G2", DBNull.Value))
                Else
                    ' Код валюты цены кредитного договора
                    MakeParameterDecimal_FromString(cmd, "@F2_R62_G2", pF2_R62_G2, False)
                End If
            End If

            ' F2_R9_1_1 varchar(255),
            '	1 Условия обеспечения обязательств по возврату кредита (займа)
            '(106 )Графа 1 – независимая гарантия;
            '(212)Графа 2 – гарантия головной компании;	
            '(214)Графа 3 – залог имущества заёмщика;
            '(215)Графа 4 – другой (указать 'X' или 'Х', если вид обеспечения по иному основанию);
            If IsNothing(pF2_R9_1_1) Then
                cmd.Parameters.Add(New SqlParameter("@F2_R9_1_1", DBNull.Value))
            Else
                If pF2_R9_1_1.Trim.Length = 0 Then
                    cmd.Parameters.Add(New SqlParameter("@F2_R9_1_1", DBNull.Value))
                Else
                    ' Only an exact "*" is sent. Any other non-empty text becomes NULL without an
                    ' error, and ToUpper has no effect on "*".
                    If pF2_R9_1_1.Trim.ToUpper = "*" Then
                        cmd.Parameters.Add(New SqlParameter("@F2_R9_1_1", "*"))
                    Else
                        cmd.Parameters.Add(New SqlParameter("@F2_R9_1_1", DBNull.Value))
                    End If
                End If
            End If
            ' F2_R9_1_2  varchar(255),
            If IsNothing(pF2_R9_1_2) Then
                cmd.Parameters.Add(New SqlParameter("@F2_R9_1_2", DBNull.Value))
            Else
                If pF2_R9_1_2.Trim.Length = 0 Then
                    cmd.Parameters.Add(New SqlParameter("@F2_R9_1_2", DBNull.Value))
                Else
                    If pF2_R9_1_2.Trim.ToUpper = "*" Then
                        cmd.Parameters.Add(New SqlParameter("@F2_R9_1_2", "*"))
                    Else
                        cmd.Parameters.Add(New SqlParameter("@F2_R9_1_2", DBNull.Value))
                    End If
                End If
            End If

            ' F2_R66_INVEST   varchar(3),	=;3 знака: 1+1 до 72 символов	9.2. Информация о приобретении иностранного контргаранта, страхового полиса банковской гарантии, а также договора страхования предпринимательского риска и валютного риска
            If IsNothing(pF2_R66_INVEST) Then
                cmd.Parameters.Add(New SqlParameter("@F2_R66_INVEST", DBNull.Value))
            Else
                If pF2_R66_INVEST.Trim.Length = 0 Then
                    cmd.Parameters.Add(New SqlParameter("@F2_R66_INVEST", DBNull.Value))
                Else
                    If pF2_R66_INVEST.Trim.ToUpper = "*" Then
                        cmd.Parameters.Add(New SqlParameter("@F2_R66_INVEST", "*"))
                    Else
                        cmd.Parameters.Add(New SqlParameter("@F2_R66_INVEST", DBNull.Value))
                    End If
                End If
            End If

            ' F2_R67_SUM       	numeric(18,2),    - № 31, СУММА ЗАСТРАХОВАННЫХ ОБЯЗАТЕЛЬСТВ
            If IsNothing(pF2_R67_SUM) Then
                cmd.Parameters.Add(New SqlParameter("@F2_R67_SUM", DBNull.Value))
            Else
                ' Same zero handling as F2_R62_G2: only the three listed spellings become NULL.
                If pF2_R67_SUM.Trim.Length = 0 Or pF2_R67_SUM.Trim = "0" Or pF2_R67_SUM.Trim = "0.00" Then
                    cmd.Parameters.Add(New SqlParameter("@F2_R67_SUM", DBNull.Value))
                Else
                    MakeParameterDecimal_FromString(cmd, "@F2_R67_SUM", pF2_R67_SUM, False)
                End If
            End If

            ' USER_ID	numeric(5,0)
            cmd.Parameters.Add(New SqlParameter("@USER_ID", gAppUserName))

            'NAMER varchar(300),
            MakeParameterString_FromString(cmd, "@NAMER", pNAMER, False, False, 300)

            ' так как с 01.09.2010, после отнесения к ОБУ, ЮЛ вместо ИНН используется код ОБУ КПП

            '  INNKIO varchar(12),
            If IsNothing(pINN) Then
                cmd.Parameters.Add(New SqlParameter("@INN", DBNull.Value))
                cmd.Parameters.Add(New SqlParameter("@KPP", DBNull.Value))   '08.02.2016
            Else
                If pINN.Trim.Length = 0 Then
                    cmd.Parameters.Add(New SqlParameter("@INN", DBNull.Value))
                    cmd.Parameters.Add(New SqlParameter("@KPP", DBNull.Value))   '08.02.2016
                Else
                    ' The tax ID field may carry "INN/KPP". IndexOf plus 1 turns "no slash" into
                    ' 0, and a slash at position p into the start index p+1 of the KPP part.
                    ln_pINN = pINN.IndexOf("/") + 1
                    If ln_pINN = 0 Then
                        ' Adding @KPP before @INN here does no harm, because SqlClient binds
                        ' stored-procedure parameters by name, not by position.
                        cmd.Parameters.Add(New SqlParameter("@KPP", DBNull.Value))
                        cmd.Parameters.Add(New SqlParameter("@INN", pINN.Trim))
                    Else
                        ' For "1234567890/123456789" the slash is at 10, so ln_pINN is 11. The KPP
                        ' is the 9 characters from index 11 (20-11), and the INN is the first 10.
                        ' Only the first slash splits, so later slashes stay in the KPP. A
                        ' trailing slash leaves an empty KPP, which is sent as NULL.
                        xKPP = pINN.Substring(ln_pINN, pINN.Length - ln_pINN)
                        pINN = pINN.Substring(0, pINN.IndexOf("/"))
                        cmd.Parameters.Add(New SqlParameter("@INN", pINN.Trim))

                        If xKPP.Trim.Length = 0 Then
                            cmd.Parameters.Add(New SqlParameter("@KPP", DBNull.Value))
                        Else
                            cmd.Parameters.Add(New SqlParameter("@KPP", xKPP.Trim))
                        End If
                    End If
                End If
            End If

            ' OGRN    varchar(20),
            MakeParameterString_FromString(cmd, "@OGRN", pOGRN, False, False, 0)

            'SUB varchar(50)  ,
            MakeParameterString_FromString(cmd, "@SUB", pSUBJ, False, False, 50)
            'REGION varchar(50)  ,
            MakeParameterString_FromString(cmd, "@REGION", pREGION, False, False, 50)
            'CITY varchar(50)  ,
            MakeParameterString_FromString(cmd, "@CITY", pCITY, False, False, 50)
            'PUNKT varchar(50)  ,
            MakeParameterString_FromString(cmd, "@PUNKT", pPUNKT, False, False, 50)
            'STREET varchar(250)  ,
            MakeParameterString_FromString(cmd, "@STREET", pSTREET, False, False, 250)
            'HOUSE varchar(50)  ,
            MakeParameterString_FromString(cmd, "@HOUSE", pHOUSE, False, False, 50)
            'KORPUS varchar(50)  ,
            MakeParameterString_FromString(cmd, "@KORPUS", pKORPUS, False, False, 50)
            'OFFICE varchar(50)  ,
            MakeParameterString_FromString(cmd, "@OFFICE", pOFFICE, False, False, 50)

            cmd.Parameters.Add(New SqlParameter("@PRIZ_VBK", PRIZ_VBK))

            ' Local checks never stop early. Each failure logs its message and overwrites intRC,
            ' so the procedure runs only when every check passed, and the code of the last failure
            ' is the one returned. For example, a blank number (1230) together with a closing date
            ' after today (1600) logs both messages and returns 1600.
            If intRC = 0 Then
                ' gConString is a shared connection opened once per call, so it must be closed on
                ' entry. Open on an already open SqlConnection throws InvalidOperationException,
                ' which lands in the Catch with code 1.
                gConString.Open()
                cmd.ExecuteNonQuery()
                ' Convert.ToInt16 throws for a NULL @RC or for a value outside -32768..32767. The
                ' Catch then returns 1, and @PS_ID and @FLAG_LOAD are not read.
                intRC = Convert.ToInt16(cmd.Parameters("@RC").Value)

                Select Case intRC
                    Case 8
                        'return = 8 ,--'Договор, на который ссылается ПС, не найден в базе данных.
                        WriteError("Договор, на который ссылается ПС, не найден в базе данных.")
                    Case 9
                        'return = 9 ,--'Договор не найден в базе данных.
                        WriteError("Договор не найден в базе данных.")
                    Case 10
                        'return = 10 ,--'Ошибка при загрузке ПС.
                        WriteError("Ошибка при загрузке ПС.")
                    Case 11
                        'return = 11 ,--'ПС не найден в базе данных (загрузка-обновление).
                        WriteError("ПС не найден в базе данных (загрузка-обновление).")
                    Case 12
                        'return = 12 ,--'Невозможно изменить уполномоченный Банк ПС, так как есть платежи со ссылкой на данный ПС (загрузка-обновление).
                        WriteError("Невозможно изменить уполномоченный Банк ПС, так как есть платежи со ссылкой на данный ПС (загрузка-обновление).")
                    Case 13
                        'return = 13 ,--'Невозможно изменить уполномоченный Банк ПС, так как есть валютные операции со ссылкой на данный ПС (загрузка-обновление).
                        WriteError("Невозможно изменить уполномоченный Банк ПС, так как есть валютные операции со ссылкой на данный ПС (загрузка-обновление).")
                    Case 14
                        'return = 14 ,--'Невозможно изменить уполномоченный Банк ПС, так как есть подтверждающие документы со ссылкой на данный ПС (загрузка-обновление).
                        WriteError("Невозможно изменить уполномоченный Банк ПС, так как есть подтверждающие документы со ссылкой на данный ПС (загрузка-обновление).")
                    Case 15
                        'return = 15 ,--'Невозможно изменить уполномоченный Банк ПС, так как есть поступления валюты РФ со ссылкой на данный ПС (загрузка-обновление).
                        WriteError("Невозможно изменить уполномоченный Банк ПС, так как есть поступления валюты РФ со ссылкой на данный ПС (загрузка-обновление).")
                    Case 16
                        'return = 16 ,--'Невозможно изменить Договор (контракт) - есть ПД по ПС с распределением на Платежи в рамках Договора (контракта) (загрузка-обновление).
                        WriteError("Невозможно изменить Договор (контракт) - есть ПД по ПС с распределением на Платежи в рамках Договора (контракта) (загрузка-обновление).")
                    Case 17
                        'return = 17 ,--'Невозможно изменить Договор (контракт) - есть Платежи по ПС с распределением на ПД в рамках Договора (контракта) (загрузка-обновление).
                        WriteError("Невозможно изменить Договор (контракт) - есть Платежи по ПС с распределением на ПД в рамках Договора (контракта) (загрузка-обновление).")
                    Case 18
                        'return = 18 ,--'Невозможно изменить Договор (контракт) - есть Платежи по ПС с распределением на Возвраты в рамках Договора (контракта) (загрузка-обновление).
                        WriteError("Невозможно изменить Договор (контракт) - есть Платежи по ПС с распределением на Возвраты в рамках Договора (контракта) (загрузка-обновление).")
                    Case 19
                        'return = 19 ,--'Невозможно изменить Договор (контракт) - есть Возвраты по ПС с распределением на Платежи в рамках Договора (контракта) (загрузка-обновление).
                        WriteError("Невозможно изменить Договор (контракт) - есть Возвраты по ПС с распределением на Платежи в рамках Договора (контракта) (загрузка-обновление).")
                    Case 20
                        'return = 20 ,--'Ошибка при вычислении идентификатора ПС (загрузка-добавление).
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
                    Case 340 '2.1. Код валюты цены кредитного договора		- № из CB.xls
                        WriteError("Код валюты цены кредитного договора (пункт 6.2 графа 1) отсутствует в справочнике.")
                    Case 350 '2.2. Код вида срока погашения суммы кредитного договора		- № из CB.xls
                        WriteError("Код срока погашения суммы кредитного договора отсутствует в справочнике.")

                    Case 440 '7. 6.5.
                        WriteError("Неверный символ в пункте 6.5 (форма 2).")

                    Case 450 '8. 6.6.
                        WriteError("Неверный символ в пункте 6.6 (форма 2).")

                    Case 460 '8. 6.6.1
                        WriteError("Для типа кредитного договора '5' не проставляется отметка о принадлежности иностранного кредитора к международной финансовой организации.")

                    Case 470 '8. 6.6.2
                        WriteError("Для типа кредитного договора '6' допускается только одна отметка о принадлежности иностранного кредитора к международной финансовой организации.")

                    Case 480 '8. 6.6.3
                        ' 6.6. Форма 2 "Для типа кредитного договора '6' должна быть отметка о принадлежности иностранного кредитора к международной финансовой организации."
                        WriteError("Для типа кредитного договора '6' должна быть отметка о принадлежности иностранного кредитора к международной финансовой организации.")

                    Case 500
                        WriteError("Дата подписи ПС 1-ым лицом от Участника ВЭД больше текущей даты.")
                    Case 510
                        WriteError("Дата подписи ПС 2-ым лицом от Участника ВЭД больше текущей даты.")
                    Case 520
                        WriteError("Дата подписи ПС лицом от Банка больше текущей даты.")
                    Case 560
                        WriteError("Дата, по состоянию на которую указывается задолженность по основному долгу, больше текущей даты.")
                    ' 0 means success and logs nothing.
                    Case 0
                    Case Else
                        ' Codes not listed above are logged through WriteRow and still returned,
                        ' so the caller sees a nonzero result.
                        WriteRow("Необработанный код возврата процедуры U_PS_LOAD_XML_CB:: " + intRC.ToString)
                End Select

                ' @PS_ID is read back whatever @RC was, as long as it is not NULL. So the caller's
                ' ByRef intPS_ID can change even when an error code comes back. It stays unchanged
                ' when the call is skipped or throws.
                If Not IsDBNull(cmd.Parameters("@PS_ID").Value) Then
                    intPS_ID = Convert.ToInt32(cmd.Parameters("@PS_ID").Value)
                End If
                ' A FLAG_LOAD of 1 is logged as an insert, and any other non-NULL value as an
                ' update.
                If Not IsDBNull(cmd.Parameters("@FLAG_LOAD").Value) Then
                    ' необходимо идентифицировать
                    WriteRow("(режим загрузки - " & IIf(cmd.Parameters("@FLAG_LOAD").Value = 1, "добавление)", "обновление)"))
                End If
            End If

        Catch ex As System.Exception
            ' Any exception, whether from a parameter helper, Open or the execution, returns 1 and
            ' leaves intPS_ID unchanged.
            intRC = 1
            WriteError("Ошибка при загрузке ПС (кредит): " & vbCrLf & ex.Message.ToString)
        Finally
            ' Close runs on every path, including when Open was never reached. Close on a closed
            ' SqlConnection does nothing.
            gConString.Close()
        End Try
        Return intRC
    End Function
#End Region

#Region "Процедура GrafikVozvr"
    Private Function MigrateGrafVozvr_to_SQL(ByVal intPS_ID As Integer, _
        ByVal pVALK As String, ByVal pD_VOZV As String, ByVal pSUM_VOZV As String, _
        ByVal pD_PROC As String, ByVal pSUM_PROC As String, ByVal pOS_USL As String) As Integer

        Dim cmd As SqlCommand
        Dim iRET As Integer = 0
        Dim intRC As Integer = 0

        Try
            cmd = New SqlCommand
            cmd.CommandType = CommandType.StoredProcedure
            cmd.CommandText = "U_GRAF_VOZVR_LOAD_XML_CB"
            cmd.Connection = gConString

            cmd.Parameters.Add(New SqlParameter("@RC", SqlDbType.Int, 4, ParameterDirection.Output, False, 10, 0, "", DataRowVersion.Default, Nothing))

            'RESIDENT_ID -- 23.07.2015
            cmd.Parameters.Add(New SqlParameter("@RESIDENT_ID", RESIDENT_ID))
            cmd.Parameters.Add(New SqlParameter("@PS_ID", intPS_ID))

            iRET = MakeParameterString_FromString(cmd, "@VALK", pVALK, True, False, 0)
            ' A helper return of 1 is handled as a missing currency code. The row then gets 180
            ' and is not sent.
            If iRET = 1 Then
                ' Отсутствует код валюты
                iRET = MakeParameterString_FromString(cmd, "@VALK", pVALK, True, False, 0)
                If iRET = 1 Then
                    intRC = 180
                    WriteError("Загрузка Графика платежей по возврату: Отсутствует код валюты цены кредитного договора.")
                End If
            End If

            '2.4. Вышеуказанный код валюты кредитного договора должен совпадать с кодом валюты в цене кредитного договора, указанном в пункте 6.2 формы №1.
            iRET = MakeParameterSmallDateTime_FromString(cmd, "@D_VOZV", pD_VOZV, False, False)
            ' Only the out-of-range return 3 is handled here. Unlike the passport dates, there is
            ' no future-date check for schedule dates.
            Select Case iRET
                Case 3
                    intRC = 190
                    WriteError("Загрузка Графика платежей по возврату: Дата возврата в счёт основного долга должна входить в диапазон дат от 01.01.1900 г. до 06.06.2079 г.: " + pD_VOZV)
            End Select

            ' The helper's return is not checked, so an amount never blocks the call here.
            MakeParameterDecimal_FromString(cmd, "@SUM_VOZV", pSUM_VOZV, False)

            iRET = MakeParameterSmallDateTime_FromString(cmd, "@D_PROC", pD_PROC, False, False)
            Select Case iRET
                Case 3
                    intRC = 195
                    WriteError("Загрузка Графика платежей по возврату: Дата возврата в счёт процентных платежей должна входить в диапазон дат от 01.01.1900 г. до 06.06.2079 г.: " + pD_PROC)
            End Select

            MakeParameterDecimal_FromString(cmd, "@SUM_PROC", pSUM_PROC, False)
            MakeParameterString_FromString(cmd, "@OS_USL", pOS_USL, False, False, 0)
            cmd.Parameters.Add(New SqlParameter("@USER_ID", gAppUserName))

            ' Same gating as for the passport: 180, 190 and 195 each overwrite intRC, the last one
            ' is returned, and the procedure is not called.
            If intRC = 0 Then
                gConString.Open()
                cmd.ExecuteNonQuery()
                ' ToInt32 accepts the full int range, but a NULL @RC still throws into the Catch
                ' and gives 1.
                intRC = Convert.ToInt32(cmd.Parameters("@RC").Value)

                Select Case intRC
                    Case 2
                        WriteError("Загрузка Графика платежей по возврату: ПС не найден.")
                    Case 10
                        WriteError("Загрузка Графика платежей по возврату: ошибка при загрузке.")
                    Case 20
                        WriteError("Загрузка Графика платежей по возврату: ошибка вычисления интендификатора.")
                    Case 40
                        WriteError("Загрузка Графика платежей по возврату: код валюты отсутствует в справочнике: " + pVALK)
                    Case 100
                        WriteError("Загрузка Графика платежей по возврату: ошибка при регистрации события.")
                    Case 200
                        WriteError("Загрузка Графика платежей по возврату: ошибка при записи даты коррекции в ПС.")
                    Case 0
                    Case Else
                        ' Codes not listed above are logged as errors and returned unchanged.
                        WriteError("Необработанный код возврата процедуры U_GRAF_VOZVR_LOAD_XML_CB: " + intRC.ToString)
                End Select
            End If

        Catch ex As System.Exception
            intRC = 1
            WriteError("Ошибка при загрузке Графика платежей по возврату: " & vbCrLf & ex.Message.ToString)
        Finally
            gConString.Close()
        End Try

        Return intRC
    End Function
#End Region

End Class
End Namespace
