Imports System.Data.SqlClient

Namespace VELVATIX
Partial Module VK

    '************************************************************************************************************************
    '* ФУНКЦИЯ ПОЛУЧЕНИЯ СПИСКА ПС ДЛЯ КОНКРЕТНОГО БАНКА
    '* 
    '* Вход:  
    '*         - pDS - объект DataSet, в который будут возвращены результаты
    '* Выход:
    '*         - код ошибки. 
    '*    		8  - пустая выборка
    '*			16 - ошибка выполнения процедуры. Соотв. сообщение уже выведено
    '*             0 - ошибок нет
    '************************************************************************************************************************
    Public Function Read_PS_For_Bank(ByRef CmbPS As Windows.Forms.ComboBox, ByRef DS As DataSet, ByVal pBANK_ID As Integer, _
                                       ByVal pFLAG_TYPE_PS As Integer) As Integer


        Dim da As SqlDataAdapter


        Try

            da = New SqlDataAdapter("EXECUTE U_PS_SELECT_BY_BANK_ID " & " @RESIDENT_ID   = " & GetCurRESIDENT_ID().ToString & _
                                                              " ,  @BANK_ID       = " & pBANK_ID.ToString & _
                                                              " ,  @FLAG_TYPE_PS  = " & pFLAG_TYPE_PS.ToString _
                                                              , gConString)
            ' DS is cleared before Fill here, like the other readers, so Tables(0) holds only
            ' this call's rows.
            DS.Clear()
            da.Fill(DS)

            ' If empty - return
            If DS.Tables(0).Rows.Count <= 0 Then Return 8

            For j As Integer = 0 To DS.Tables(0).Rows.Count - 1
                ' Items are appended; the combo box is never cleared in this module, so the caller
                ' must empty it before reloading.
                CmbPS.Items.Add(DS.Tables(0).Rows(j).Item("N_PS").ToString)
            Next

            Return 0

        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_PS_SELECT_BY_BANK_ID" + ": " + vbNewLine + ex.Message.ToString, "Сообщение об ошибке")
            Return 16
        Finally
            ' Finally runs on every exit, including the early Return 8, so the shared connection
            ' is always closed afterwards.
            gConString.Close()
        End Try


    End Function


    '************************************************************************************************************************
    '* ФУНКЦИЯ ПОЛУЧЕНИЯ СПИСКА ПС ДЛЯ ОТЧЕТА 2
    '* 
    '* Вход:  
    '*         - pDS - объект DataSet, в который будут возвращены результаты
    '* Выход:
    '*         - код ошибки. 
    '*    		8  - пустая выборка
    '*			16 - ошибка выполнения процедуры. Соотв. сообщение уже выведено
    '*             0 - ошибок нет
    '************************************************************************************************************************
    Public Function Read_PS_For_Otchet2(ByRef CmbPS As Windows.Forms.ComboBox, ByRef DS As DataSet, ByVal pRESIDENT_ID As Integer, _
                                         ByVal pPARTNER_ID As Integer, _
                                         ByVal pBANK_ID As Integer, _
                                         ByVal pTYPE_PS As String, _
                                         ByVal pFLAG_TYPE_PS As Integer) As Integer


        Dim da As SqlDataAdapter

        Try

            da = New SqlDataAdapter("EXECUTE U_PS_SELECT_FOR_REPORTS  @RESIDENT_ID   = " & pRESIDENT_ID.ToString & _
                                                              " ,  @PARTNER_ID    = " & pPARTNER_ID.ToString & _
                                                              " ,  @BANK_ID       = " & pBANK_ID.ToString & _
                                                              " ,  @TYPE_PS       = @pTYPE_PS" & _
                                                              " ,  @FLAG_TYPE_PS  = " & pFLAG_TYPE_PS.ToString & _
                                                              " ,  @USER_ID       = @pUSER_ID" _
                                                              , gConString)
            da.SelectCommand.Parameters.AddWithValue("@pTYPE_PS", pTYPE_PS.ToString)
            ' Concatenating with "" turns a Nothing user name into an empty string. A Nothing
            ' pTYPE_PS makes ToString throw, which is caught and returns 16.
            da.SelectCommand.Parameters.AddWithValue("@pUSER_ID", gAppUserName & "")

            ' Clearing first keeps Tables(0) to this call's rows only. If the procedure returns no
            ' result set, Tables(0) throws and the call returns 16.
            DS.Clear()

            da.Fill(DS)

            ' If empty - return
            If DS.Tables(0).Rows.Count <= 0 Then Return 8

            For j As Integer = 0 To DS.Tables(0).Rows.Count - 1
                CmbPS.Items.Add(DS.Tables(0).Rows(j).Item("N_PS").ToString)
            Next

            Return 0

        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_PS_SELECT_FOR_REPORTS" + ": " + vbNewLine + ex.Message.ToString, "Сообщение об ошибке")
            Return 16
        Finally
            gConString.Close()
        End Try

    End Function

    '************************************************************************************************************************
    '* ФУНКЦИЯ ПОЛУЧЕНИЯ СПИСКА ПС ДЛЯ Лимитов, Плано-фактного, и т.д. и т.д.
    '* 
    '* Вход:  
    '*         - pDS - объект DataSet, в который будут возвращены результаты
    '* Выход:
    '*         - код ошибки. 
    '*          4  - неверный набор идентификаторов
    '*    		8  - пустая выборка
    '*			16 - ошибка выполнения процедуры. Соотв. сообщение уже выведено
    '*             0 - ошибок нет
    '************************************************************************************************************************
    Public Function Read_PS_For_Otchet3(ByRef CmbPS As Windows.Forms.ComboBox, ByRef DS As DataSet, ByVal pRESIDENT_ID As Integer, _
                                         ByVal pTYPE_DOG As String, _
                                         ByVal pDOG_ID As Integer, _
                                         ByVal pBANK_ID As Integer, _
                                         ByVal pFLAG_TYPE_PS As Integer) As Integer

        Dim da As SqlDataAdapter


        ' A contract id without a resident is rejected before any database call, so the connection
        ' is not touched on this path. Both operands are Integer, so the non-short-circuit And is
        ' harmless.
        If pDOG_ID <> 0 And pRESIDENT_ID = 0 Then
            MsgError("Неверный набор идентификаторов для процедуры U_PS_SELECT_FOR_REPORTS_BY_DOG." & vbNewLine, "Сообщение для программиста")
            Return 4
        End If


        Try

            da = New SqlDataAdapter("EXECUTE U_PS_SELECT_FOR_REPORTS_BY_DOG " & " @RESIDENT_ID  = " & pRESIDENT_ID.ToString & _
                                                                                 " ,  @TYPE_DOG     = @pTYPE_DOG" & _
                                                                                 " ,  @DOG_ID       = " & pDOG_ID.ToString & _
                                                                                 " ,  @BANK_ID      = " & pBANK_ID.ToString & _
                                                                                 " ,  @FLAG_TYPE_PS = " & pFLAG_TYPE_PS.ToString & _
                                                               " ,  @USER_ID      = @pUSER_ID", gConString)
            da.SelectCommand.Parameters.AddWithValue("@pTYPE_DOG", pTYPE_DOG.ToString)
            ' Concatenating with "" turns a Nothing user name into an empty string, so the
            ' parameter always has a value.
            da.SelectCommand.Parameters.AddWithValue("@pUSER_ID", gAppUserName & "")
            DS.Clear()
            da.Fill(DS)

            ' If empty - return
            If DS.Tables(0).Rows.Count <= 0 Then Return 8

            For j As Integer = 0 To DS.Tables(0).Rows.Count - 1
                CmbPS.Items.Add(DS.Tables(0).Rows(j).Item("N_PS").ToString)
            Next

            Return 0

        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_PS_SELECT_FOR_REPORTS_BY_DOG" + ": " + vbNewLine + ex.Message.ToString, "Сообщение об ошибке")
            Return 16
        Finally
            gConString.Close()
        End Try


    End Function


    ' Проверка разрешения проводок при распределении данных на подтвержденные в зависимости от КОДА ОПЕРАЦИИ
    ' Функция возвращает значение проверки
    ' 0 - запрещено
    ' 1 - Аванса
    ' 2 - КЗ
    ' 3 - Кредита
    ' 4 - ДЗ
    Public Function CheckOplataForRaspredToSPR_CONFIRM(ByVal pKODOP As String, _
                       ByVal pDIRECTION As String, _
                       ByVal pTYPE As String) As Integer

        ' Later If lines overwrite earlier ones, so the last matching rule wins. Inside each
        ' condition And binds tighter than Or: (range) Or (code 35020 And matching pTYPE). Ranges
        ' compare strings ordinally, which matches numeric order only for five-digit codes.
        Dim res_check As Integer = 0

        ' Аванс
        If (pDIRECTION = "1" And (pKODOP >= "10010" And pKODOP <= "10090" Or pKODOP = "35020" And pTYPE = "1")) Then res_check = 1
        If (pDIRECTION = "1" And (pKODOP = "10100" Or pKODOP = "10200")) Then res_check = 1


        ' КЗ
        If (pDIRECTION = "2" And (pKODOP >= "11010" And pKODOP <= "11060" Or pKODOP = "35020" And pTYPE = "2")) Then res_check = 2
        If ((pDIRECTION = "2" Or pDIRECTION = "9" Or pDIRECTION = "0") And _
                                (pKODOP = "11200" Or pKODOP = "11100" Or pKODOP = "23100" Or _
                                  pKODOP = "23110" Or pKODOP = "23200" Or pKODOP = "23210" Or pKODOP = "23300")) Then res_check = 2


        ' Кредит
        If (pDIRECTION = "1" And (pKODOP >= "20010" And pKODOP <= "20070" Or pKODOP = "35020" And pTYPE = "3")) Then res_check = 3
        If (pDIRECTION = "1" And (pKODOP = "20100" Or pKODOP = "20200")) Then res_check = 3


        ' ДЗ
        If (pDIRECTION = "2" And (pKODOP >= "21010" And pKODOP <= "21040" Or pKODOP = "35020" And pTYPE = "4")) Then res_check = 4

        ' Codes 23100–23300 are in both this list and the КЗ list above. This line runs later, so
        ' with direction "2", "9" or "0" they end as 4, never 2.
        If ((pDIRECTION = "2" Or pDIRECTION = "9" Or pDIRECTION = "0") And _
            (pKODOP = "21200" Or pKODOP = "21100" Or pKODOP = "23100" Or _
              pKODOP = "23110" Or pKODOP = "23200" Or pKODOP = "23210" Or pKODOP = "23300")) Then res_check = 4

        Return res_check

    End Function

    ' Проверка разрешения проводок при распределении данных на подтвержденные в зависимости от КОДА ОПЕРАЦИИ
    ' Функция возвращает значение проверки
    ' 0 - запрещено
    ' 1 - Аванса
    ' 2 - КЗ
    ' 3 - Кредита
    ' 4 - ДЗ
    ' 
    ' pPR_NOT_KALK - из SPR_CONFIRM:
    'Если <> 0 - запись записана в БД, но не попадает при распределении данных на Оплаты и Подтвержденные.
    '  Контрагент В РФ не может выполнять такие проводки. Только подразделение
    '  Признак для скрытия проводок. Скрываем проводки чтобы контрагент в Рф не могли выполнять.

    Public Function CheckSPR_CONFIRMForRaspredToOplata(ByVal pKODD As String, _
                       ByVal pDIRECTION As String, _
                       ByVal pPR_NOT_CALC As String) As Integer

        ' Any non-blank pPR_NOT_CALC, even "0", returns 0. A Nothing value makes Trim throw, and
        ' nothing here catches it.
        Dim res_check As Integer = 0

        ' Ordinally, "01_3" and "01_4" lie between "01" and "02", so the direction-based range
        ' lines also match them, except that the КЗ range line leaves out "01_3". Because later
        ' lines overwrite earlier ones, "01_4" with direction "2" ends as 2. "02_3" and "02_4" sort after
        ' "02" and match only their own lines.
        If pPR_NOT_CALC.Trim.Length <= 0 Then
            ' Аванс
            If (pKODD >= "01" And pKODD <= "02" And pDIRECTION = "2" Or pKODD = "03") Then res_check = 1
            If (pKODD = "01_3" Or pKODD = "02_3") Then res_check = 1
            ' КЗ
            If (pKODD >= "01" And pKODD <= "02" And pDIRECTION = "1" And pKODD <> "01_3") Then res_check = 2
            If (pKODD = "01_4" Or pKODD = "02_4") Then res_check = 2
            ' Кредит
            If (pKODD = "04" And pDIRECTION = "2" Or pKODD = "05") Then res_check = 3
            If (pKODD = "04_3") Then res_check = 3
            ' ДЗ
            If (pKODD = "04" And pDIRECTION = "1") Then res_check = 4
            If (pKODD = "04_4") Then res_check = 4
        End If

        Return res_check

    End Function


    ' Функция проверки при распределении данных на Оплаты
    Public Function CheckOplataForRaspredToOPLATA_Old(ByVal pKODOP As String, _
                       ByVal pDIRECTION As String, _
                       ByVal pTYPE As String) As Integer

        ' These rules are the same as the pPRIZ_138 = "0" branch of CheckOplataForRaspredToOPLATA.
        Dim res_check As Integer = 0

        ' Аванс
        If (pDIRECTION = "2" And (pKODOP = "35010" Or pKODOP = "35020") And pTYPE = "1") Then res_check = 1

        ' КЗ
        If (pDIRECTION = "1" And (pKODOP = "35010" Or pKODOP = "35020") And pTYPE = "2") Then res_check = 2

        ' Кредит
        If (pDIRECTION = "2" And (pKODOP = "35010" Or pKODOP = "35020") And pTYPE = "3") Then res_check = 3

        ' ДЗ
        If (pDIRECTION = "1" And (pKODOP = "35010" Or pKODOP = "35020") And pTYPE = "4") Then res_check = 4

        Return res_check

    End Function

    ' Функция проверки при распределении данных на Оплаты
    Public Function CheckOplataForRaspredToOPLATA(ByVal pKODOP As String, _
                       ByVal pDIRECTION As String, _
                       ByVal pTYPE As String, ByVal pPRIZ_138 As String) As Integer

        ' Any pPRIZ_138 other than "0" or "1" leaves 0.
        Dim res_check As Integer = 0


        If pPRIZ_138 = "0" Then

            ' Аванс
            If (pDIRECTION = "2" And (pKODOP = "35010" Or pKODOP = "35020") And pTYPE = "1") Then res_check = 1

            ' КЗ
            If (pDIRECTION = "1" And (pKODOP = "35010" Or pKODOP = "35020") And pTYPE = "2") Then res_check = 2

            ' Кредит
            If (pDIRECTION = "2" And (pKODOP = "35010" Or pKODOP = "35020") And pTYPE = "3") Then res_check = 3

            ' ДЗ
            If (pDIRECTION = "1" And (pKODOP = "35010" Or pKODOP = "35020") And pTYPE = "4") Then res_check = 4

        End If


        ' With pPRIZ_138 = "1" the direction and type are ignored. 23900 matches both КЗ and ДЗ,
        ' and the ДЗ line is last, so it returns 4.
        If pPRIZ_138 = "1" Then

            ' Аванс
            If (pKODOP = "10800") Then res_check = 1

            ' КЗ
            If (pKODOP = "11900" Or pKODOP = "23900") Then res_check = 2

            ' Кредит
            If (pKODOP = "20800") Then res_check = 3

            ' ДЗ
            If (pKODOP = "21900" Or pKODOP = "23900") Then res_check = 4

        End If

        Return res_check

    End Function

    '************************************************************************************************************************
    '* ФУНКЦИЯ Проверки Лот 2 по ПС
    '* 
    '* Вход:  
    '*         - Resident_id
    '*         - Ps_id
    '* Выход:
    '*    		True  - разрешено
    '*			False - запрещено
    '************************************************************************************************************************
    Public Function Check_PS_List2(ByVal Resident_id As Integer, ByVal Ps_id As Integer) As Boolean
        Dim DS As New DataSet()
        Dim da As SqlDataAdapter

        ' True is returned on an empty result and after any error, because both Exit Function
        ' paths keep this value. False comes only from the condition below.
        Check_PS_List2 = True


        Try

            da = New SqlDataAdapter("EXECUTE U_PS_SELECT_BY_ID " & " @RESIDENT_ID = " & CStr(Resident_id) & _
                                                                        ",  @PS_ID       = " & CStr(Ps_id), gConString)


            da.Fill(DS)

            ' Check_PS_List2 (not pre-filled) is the name used as return value; exiting here
            ' returns True.
            If DS.Tables(0).Rows.Count <= 0 Then Exit Function

            ' Only the first row is checked, and the character at index 19 (the 20th) of N_PS
            ' decides. AndAlso means the three F1_R6x fields are read only when that character is
            ' "3" or "4". An N_PS shorter than 20 characters throws, and the Catch below keeps the
            ' result True.
            If (DS.Tables(0).Rows(0).Item("N_PS").ToString().Substring(19, 1) = "3" Or DS.Tables(0).Rows(0).Item("N_PS").ToString().Substring(19, 1) = "4") _
                                AndAlso (IsDBNull(DS.Tables(0).Rows(0).Item("F1_R61_USL")) And IsDBNull(DS.Tables(0).Rows(0).Item("F1_R62_SROK")) _
                                And IsDBNull(DS.Tables(0).Rows(0).Item("F1_R63_D_LIST2"))) Then Return False

        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_PS_SELECT_BY_ID" + ": " + vbNewLine + ex.Message.ToString, "Ошибка")
            Exit Function

        Finally
            gConString.Close()

        End Try


    End Function

    '************************************************************************************************************************
    '* ФУНКЦИЯ ПОЛУЧЕНИЯ СПИСКА ПССров Контракт по резиденту
    '*
    '* Вход:
    '*         - pDS - объект DataSet, в который будут возвращены результаты
    '* Выход:
    '*         - код ошибки. 
    '*    		8  - пустая выборка
    '*			16 - ошибка выполнения процедуры. Соотв. сообщение уже выведено
    '*             0 - ошибок нет
    '************************************************************************************************************************
    Public Function Read_PS_Kontrakt_By_Resident(ByRef pCmbPS As Windows.Forms.ComboBox, ByRef pDS As DataSet, _
                                                  ByVal pRESIDENT_ID As Integer) As Integer



        Dim da As SqlDataAdapter

        Try

            da = New SqlDataAdapter("EXECUTE U_PS_SELECT " & " @RESIDENT_ID = " & CStr(pRESIDENT_ID) & _
                                                               ", @TYPE_PS     = 1", gConString)
            ' Clearing first keeps Tables(0) to this call's rows only. These two readers differ
            ' only in @TYPE_PS: 1 here, 2 for Kredit.
            pDS.Clear()
            da.Fill(pDS)

            ' If empty - return
            If pDS.Tables(0).Rows.Count = 0 Then Return 8

            For i As Integer = 0 To pDS.Tables(0).Rows.Count - 1
                ' This adds the column value itself rather than its string, so a DBNull shows as
                ' empty text in the list.
                pCmbPS.Items.Add(pDS.Tables(0).Rows(i).Item("N_PS"))
            Next

            Return 0

        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_PS_SELECT" + ": " + vbNewLine + ex.Message.ToString, "Сообщение об ошибке")
            Return 16
        Finally
            gConString.Close()
        End Try

    End Function

    '************************************************************************************************************************
    '* ФУНКЦИЯ ПОЛУЧЕНИЯ СПИСКА ПССров Кредиты по резиденту
    '*
    '* Вход:
    '*         - pDS - объект DataSet, в который будут возвращены результаты
    '* Выход:
    '*         - код ошибки. 
    '*    		8  - пустая выборка
    '*			16 - ошибка выполнения процедуры. Соотв. сообщение уже выведено
    '*             0 - ошибок нет
    '************************************************************************************************************************
    Public Function Read_PS_Kredit_By_Resident(ByRef pCmbPS As Windows.Forms.ComboBox, ByRef pDS As DataSet, _
                                                 ByVal pRESIDENT_ID As Integer) As Integer


        Dim da As SqlDataAdapter

        Try

            da = New SqlDataAdapter("EXECUTE U_PS_SELECT " & " @RESIDENT_ID = " & CStr(pRESIDENT_ID) & _
                                                               ", @TYPE_PS     = 2", gConString)
            pDS.Clear()
            da.Fill(pDS)

            ' If empty - return
            If pDS.Tables(0).Rows.Count = 0 Then Return 8

            For i As Integer = 0 To pDS.Tables(0).Rows.Count - 1
                pCmbPS.Items.Add(pDS.Tables(0).Rows(i).Item("N_PS"))
            Next

            Return 0

        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_PS_SELECT" + ": " + vbNewLine + ex.Message.ToString, "Сообщение об ошибке")
            Return 16
        Finally
            gConString.Close()
        End Try

    End Function

    '************************************************************************************************************************
    '* Функция проверки (ДЕШИФРОВКА) ключа защиты  программы
    '* Входные параметры:
    '*       - strKey - ключ защиты
    '*       - strINN - ИНН из настроек программы (системная таблица)
    '* Код ошибки 
    '*    		FALSE - ошибка
    '************************************************************************************************************************
    Public Function CheckKey(ByVal strKey As String, ByVal strINN As String) As Boolean

        Dim resultCod As Boolean
        Dim strINNOUT As String, strDataOUT As String
        Dim intPaydayOUT As Integer
        Dim sTypeNaznOUT As String
        Dim intCntDayOUT As Integer


        strINNOUT = ""
        strDataOUT = ""
        intPaydayOUT = -1

        sTypeNaznOUT = ""

        intCntDayOUT = -1

        CheckKey = False

        resultCod = DeCod(strKey, strINNOUT, strDataOUT, intPaydayOUT, sTypeNaznOUT, intCntDayOUT)

        If resultCod = False Then
            CheckKey = False
            Exit Function
        End If


        ' ПРОВЕРКА ИНН
        If strINN.Trim <> strINNOUT.Trim Then
            CheckKey = False
            Exit Function
        End If

        ' True only when decoding succeeded and the trimmed INNs are equal. Expiry is not checked
        ' here; CheckKeyExparied does that.
        CheckKey = True

    End Function

    '************************************************************************************************************************
    '* Функция проверки (ДЕШИФРОВКА) ключа защиты  программы на срок действия
    '* Входные параметры:
    '*       - strKey - ключ защиты
    '*       - strINN - ИНН из настроек программы (системная таблица)
    ' Коды ошибки:
    ' 0    - Ключ активизации действителен;
    ' 1    - Срок действия ключа активации с. . . истекает;
    ' 2    - Использование ПО прекращено, поскольку истек срок действия ключа активации;
    ' 3    - Срок действия ключа активации истек;
    ' 4    - Ошибка в ключе активизации
    '************************************************************************************************************************
    Public Function CheckKeyExparied(ByVal strKey As String, ByVal strINN As String) As Integer

        Dim resultCod As Boolean
        Dim strINNOUT As String, strDataOUT As String
        Dim intPaydayOUT As Integer
        Dim sTypeNaznOUT As String
        Dim intCntDayOUT As Integer
        Dim dtKey As DateTime
        Dim dt As DateTime
        Dim ltime As Long

        strINNOUT = ""
        strDataOUT = ""
        intPaydayOUT = -1

        sTypeNaznOUT = ""

        intCntDayOUT = -1

        ' This 0 is kept when the decoded type is neither "V" nor "Z", so such a key reports as
        ' valid. strINN is not used in this function.
        CheckKeyExparied = 0

        resultCod = DeCod(strKey, strINNOUT, strDataOUT, intPaydayOUT, sTypeNaznOUT, intCntDayOUT)

        If resultCod = False Then
            CheckKeyExparied = 4
            Exit Function
        End If

        ' strDataOUT is read as DDMMYY, with the year always placed in 2000–2099. For example,
        ' "150324" gives 15 March 2024. A non-numeric or too-short part makes CInt throw, and
        ' nothing here catches it, so the caller gets the exception.
        dtKey = DateSerial(CInt("20" + Mid(strDataOUT, 5, 2)), CInt(Mid(strDataOUT, 3, 2)), CInt(Mid(strDataOUT, 1, 2)))


        ' ПРОВЕРКА Срока действия лицензии
        If sTypeNaznOUT = "V" Then
            ' The end date is the key date plus intCntDayOUT months, whatever the variable name
            ' says. For example, 15 Mar 2024 + 12 = 15 Mar 2025. DateAdd clamps to the month end,
            ' so 31 Jan 2024 + 1 = 29 Feb 2024.
            dt = DateAdd(DateInterval.Month, intCntDayOUT, dtKey)

            If Now > dt Then
                ltime = DateDiff(DateInterval.Day, Now, dt)
                ' Here Now is past dt, so DateDiff is zero or negative and Abs gives the days
                ' since expiry. For example, 10 days past gives 1 and 45 days past gives 2.
                ' DateDiff counts day boundaries, so the time of day in Now does not matter.
                If Math.Abs(ltime) > 30 Then CheckKeyExparied = 2 Else CheckKeyExparied = 1
            Else : CheckKeyExparied = 0
            End If

        End If

        ' Для постоянной лицензии
        If sTypeNaznOUT = "Z" Then

            ' Type "Z" uses the same month arithmetic but has no 30-day grace: any moment after dt
            ' gives 3.
            dt = DateAdd(DateInterval.Month, intCntDayOUT, dtKey)

            If Now > dt Then
                CheckKeyExparied = 3
            Else : CheckKeyExparied = 0
            End If

        End If


    End Function

    '************************************************************************************************************************
    '* Функция ПОЛУЧЕНИЯ даты окончания действия ключа защиты  программы
    '* Входные параметры:
    '*       - strKey - ключ защиты
    '*       - strINN - ИНН из настроек программы (системная таблица)
    '* Возвращает дату окончания действия ключа; Nothing - ошибка в ключе активизации
    '************************************************************************************************************************
    Public Function GetDateKeyExparied(ByVal strKey As String, ByVal strINN As String) As DateTime

        Dim resultCod As Boolean
        Dim strINNOUT As String, strDataOUT As String
        Dim intPaydayOUT As Integer
        Dim sTypeNaznOUT As String
        Dim intCntDayOUT As Integer
        Dim dtKey As DateTime
        Dim dateEndLicense As DateTime

        strINNOUT = ""
        strDataOUT = ""
        intPaydayOUT = -1

        sTypeNaznOUT = ""

        intCntDayOUT = -1

        GetDateKeyExparied = Nothing

        resultCod = DeCod(strKey, strINNOUT, strDataOUT, intPaydayOUT, sTypeNaznOUT, intCntDayOUT)

        If resultCod = False Then Exit Function

        ' This uses the same DDMMYY parse as CheckKeyExparied and throws the same way on a
        ' malformed date part.
        dtKey = DateSerial(CInt("20" + Mid(strDataOUT, 5, 2)), CInt(Mid(strDataOUT, 3, 2)), CInt(Mid(strDataOUT, 1, 2)))


        ' ПРОВЕРКА Срока действия лицензии
        If sTypeNaznOUT = "V" Then
            dateEndLicense = DateAdd(DateInterval.Month, intCntDayOUT, dtKey)
        End If

        ' Для постоянной лицензии
        If sTypeNaznOUT = "Z" Then
            dateEndLicense = DateAdd(DateInterval.Month, intCntDayOUT, dtKey)
        End If


        ' dateEndLicense stays at its default when the type is neither "V" nor "Z". The caller
        ' then gets the same DateTime.MinValue as for a key that fails to decode, and cannot tell
        ' the two cases apart.
        GetDateKeyExparied = dateEndLicense

    End Function

End Module

End Namespace
