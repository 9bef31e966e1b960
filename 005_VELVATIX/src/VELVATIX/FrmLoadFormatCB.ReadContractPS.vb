' Loads a passport (PS) XML file, whose name starts with VBK, into SQL Server through stored
' procedures. RazborVBKName checks the file name and fills the shared VBK_Type, RegNum_Bank and
' BANK_ID fields, using DefBANK_ID_By_RegNum to look up the bank. ReadPS_Kontrakt first reads the
' whole file into local strings and parallel arrays. Only after the reader has closed without
' error does it find an existing passport by number, delete that passport's earlier details,
' recreate the contracts, write the passport record and add each permit row through
' MigrateRAZRESH_to_SQL. The helpers report failures through WriteError and return codes rather
' than exceptions, so loading continues after a failed step. All database work uses the shared
' connection gConString.
Imports VELVATIX.[GLOBAL]
Imports System
Imports System.Math
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Drawing.Imaging
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Xml
'---------------------------------------------------------------------
Namespace VELVATIX


    Partial Public Class FrmLoadFormatCB
        Inherits System.Windows.Forms.Form

        '---PRIVATE VARIABLES-------------------------------------------

        Private Function RazborVBKName(ByVal pstrFileName As String) As Boolean

            Dim ExtFileName As String = ""
            Dim Result As Boolean = False

            ' Takes the last 25 characters. Mid is 1-based, so a 30-character name gives a start
            ' of 30 - 24 = 6 and covers characters 6 to 30. A name shorter than 25 characters
            ' gives a start below 1, and Mid then raises an exception that this function does not
            ' catch.
            ExtFileName = Mid(pstrFileName, Len(pstrFileName) - 24, 25)

            ' The shared fields are reset first, so a failed parse never leaves values from an
            ' earlier file behind. Callers should use them only after a True result.
            VBK_Type = ""
            RegNum_Bank = ""
            BANK_ID = 0

            ' The positions below are zero-based within the trimmed 25-character tail. Positions
            ' 0–2 must read VBK, 3–6 and 7–10 form the bank number, and 11 selects the type.
            If ExtFileName.Trim.Substring(0, 3).ToUpper <> "VBK" Then

                WriteError("Неверный формат имени XML-файла ВБК.")
                ' Exit Function returns the default False, because Result is returned only on the
                ' success path.
                Exit Function

            End If

            ' For a tail of VBK123400015_00000001.xml, position 11 is 5, which gives KREDIT and,
            ' below, RegNum_Bank 1234/0001. Digits 1–4 and 9 give KONTR. Any other character at
            ' that position, such as 7, 8 or a letter, stops the parse.
            If ExtFileName.Trim.Substring(11, 1) = "5" Or ExtFileName.Trim.Substring(11, 1) = "6" Then
                VBK_Type = "KREDIT"
            ElseIf ExtFileName.Trim.Substring(11, 1) = "1" Or ExtFileName.Trim.Substring(11, 1) = "2" Or _
                   ExtFileName.Trim.Substring(11, 1) = "3" Or ExtFileName.Trim.Substring(11, 1) = "4" Or _
                   ExtFileName.Trim.Substring(11, 1) = "9" Then
                VBK_Type = "KONTR"
            Else
                WriteError("Невозможно определить тип ВБК из имени XML-файла ВБК.")
                Exit Function
            End If

            ' Joins two four-character pieces with a slash, so the value has nine characters with
            ' the slash at 1-based position 5.
            RegNum_Bank = ExtFileName.Trim.Substring(3, 4) + "/" + ExtFileName.Trim.Substring(7, 4)

            ' Trim shortens the value when the pieces carry leading or trailing spaces, and that
            ' is how this check can fail. For example, pieces "  12" and "0001" trim to "12/0001",
            ' which has length 7.
            If (Mid(RegNum_Bank.Trim, 5, 1) <> "/") Or (RegNum_Bank.Trim.Length <> 9) Then

                WriteError("Невозможно определить регистрационный/порядковый номер Уполномоченного Банка из имени XML-файла ВБК.")
                Exit Function

            End If

            ' A result of 0 means either that the bank was not found or that the lookup failed. In
            ' the second case DefBANK_ID_By_RegNum has already logged the error.
            BANK_ID = DefBANK_ID_By_RegNum(RegNum_Bank)

            If BANK_ID = 0 Then
                WriteError("Уполномоченный Банк не найден в базе данных." + vbCrLf + _
                           "Заведите учётную информацию об Уполномоченном Банке с регистрационным/порядковым номером: " + RegNum_Bank.Trim)
                Exit Function
            End If

            If VBK_Type = "" Or BANK_ID = 0 Then

                WriteError("Невозможно выполнить разбор имени XML-файла ВБК.")
                Exit Function

            End If


            Result = True

            Return Result

        End Function
        '------------------------------------------------------------------
        Private Function DefBANK_ID_By_RegNum(ByVal pRegNum As String) As Integer

            Dim da As SqlDataAdapter
            Dim ds As New DataSet
            Dim tmp As String
            Dim Result As Integer = 0

            tmp = ""
            ' Only the registration number is sent as a parameter. The name and id arguments are
            ' fixed as an empty string and zero.
            tmp = "EXECUTE U_BANKS_SEARCH @REGNB        = @REGNB, " + _
                  " @NAMEB        = '', " + _
                  " @BANK_ID    	= 0, " + _
                  " @RC           = 0"

            Try

                ' gConString is the shared SqlConnection. Fill opens it when it is closed and
                ' closes it again afterwards, so no explicit Open is needed here.
                da = New SqlDataAdapter(tmp, gConString)
                da.SelectCommand.Parameters.AddWithValue("@REGNB", pRegNum.Trim)
                ds.Clear()
                da.Fill(ds)

                ' Reads the return code from the first row of the first result set. Code 0
                ' supplies BANK_ID, while code 10 and any other code leave the result at 0 with no
                ' message. An empty result set raises an exception here, which the Catch turns
                ' into a logged error and 0.
                Select Case CInt(ds.Tables(0).Rows(0).Item("RC"))

                    Case 10

                    Case 0
                        Result = CInt(ds.Tables(0).Rows(0).Item("BANK_ID"))

                End Select

            Catch ex As Exception

                WriteError("Ошибка при поиске Уполномоченного Банка:" + vbCrLf + ex.Message.ToString)
                Result = 0

            Finally
                da.Dispose()
            End Try

            Return Result

        End Function
        '-------------------------------------------------------------------
        Private Function CheckExistsPS_By_N_PS(ByVal pN_PS As String, ByRef pPS_ID As Integer, _
                                               ByRef pDOG_ID As Integer, ByRef pDOG_NPP As Integer) As Boolean
            Dim da As SqlDataAdapter
            Dim ds As New DataSet
            ' Stays True unless the query throws, so it does not say whether a passport was found.
            Dim Result As Boolean = True
            Dim tmp As String

            ' The outputs are zeroed first, so a missing passport or a failed query leaves all
            ' three at 0. Callers detect a found passport by pPS_ID being nonzero, not by the
            ' return value.
            pPS_ID = 0
            pDOG_ID = 0
            pDOG_NPP = 0

            ' RESIDENT_ID is placed into the command text through ToString, while the passport
            ' number goes in as a parameter.
            tmp = "EXECUTE U_PS_SELECT_BY_N_PS @RESIDENT_ID      = " + _
                  Me.RESIDENT_ID.ToString + ", " + _
                  " @N_PS             = @N_PS "
            Try
                da = New SqlDataAdapter(tmp, gConString)
                da.SelectCommand.Parameters.AddWithValue("@N_PS", pN_PS.Trim)
                ds.Clear()
                da.Fill(ds)
                ' If several rows match, only the first is used.
                If ds.Tables(0).Rows.Count > 0 Then
                    pPS_ID = CInt(ds.Tables(0).Rows(0).Item("PS_ID"))
                    pDOG_ID = CInt(ds.Tables(0).Rows(0).Item("DOG_ID"))
                    pDOG_NPP = CInt(ds.Tables(0).Rows(0).Item("DOG_NPP"))
                End If
            Catch ex As Exception
                WriteError("Ошибка при поиске Паспорта сделки по номеру:" + vbCrLf + ex.Message.ToString)
                Result = False
            Finally
                da.Dispose()
            End Try
            Return Result
        End Function
        ''' <summary>
        ''' Calls U_PS_DELETE_INF_BEFOR_LOAD_XML_CB to remove the details stored for passport pPS_ID
        ''' before it is reloaded, and turns the procedure's return code into a message. Nothing is
        ''' returned, so the caller keeps loading even when the deletion failed, and the logged
        ''' message is the only trace.
        ''' </summary>
        Private Sub Delete_PS_Inf_Before_Load(ByVal pPS_ID As Integer, ByVal pPRIZ_VBK As Integer)

            Dim da As SqlDataAdapter
            Dim ds As New DataSet
            Dim RC As Integer
            Dim tmp As String = ""

            ' All values are embedded as text. The procedure reports its outcome as the RC column
            ' of its result set.
            tmp = "EXECUTE U_PS_DELETE_INF_BEFOR_LOAD_XML_CB @RESIDENT_ID      = " + Me.RESIDENT_ID.ToString + ", " + _
                  " @PS_ID            = " + pPS_ID.ToString + ", " + _
                  " @PRIZ_VBK         = " + pPRIZ_VBK.ToString + ", " + _
                  " @RC               = 0"

            Try
                da = New SqlDataAdapter(tmp, gConString)
                ds.Clear()
                da.Fill(ds)
                RC = CInt(ds.Tables(0).Rows(0).Item("RC"))

                ' Each nonzero code names the deletion step that failed, such as permits, image
                ' links, contract terms or payments. Code 0 means success and logs nothing, and
                ' unknown codes are logged with their number.
                Select Case RC
                    Case 10
                        WriteError("Удаление информации перед загрузкой: ПС не найден в базе данных.")
                    Case 20
                        WriteError("Удаление информации перед загрузкой: ошибка при удалении Разрешений.")
                    Case 30
                        WriteError("Удаление информации перед загрузкой: ошибка при удалении ссылок на графические образы документов (Договоры).")
                    Case 31
                        WriteError("Удаление информации перед загрузкой: ошибка при удалении ссылок на графические образы документов (Платежи).")
                    Case 32
                        WriteError("Удаление информации перед загрузкой: ошибка при удалении ссылок на графические образы документов (ПД).")
                    Case 40
                        WriteError("Удаление информации перед загрузкой: ошибка при удалении всех условий Договора по ПС.")
                    Case 50
                        WriteError("Удаление информации перед загрузкой: ошибка при удалении распределений Платежей на ПД.")
                    Case 60
                        WriteError("Удаление информации перед загрузкой: ошибка при удалении распределений Платежей на Возвраты.")
                    Case 70
                        WriteError("Удаление информации перед загрузкой: ошибка при удалении Платежей.")
                    Case 80
                        WriteError("Удаление информации перед загрузкой: ошибка при удалении ПД.")
                    Case 90
                        WriteError("Удаление информации перед загрузкой: ошибка при удалении Обеспечений.")
                    Case 110
                        WriteError("Удаление информации перед загрузкой: ошибка при удалении Кредитов.")
                    Case 120
                        WriteError("Удаление информации перед загрузкой: ошибка при удалении Исполнений.")
                    Case 130
                        WriteError("Удаление информации перед загрузкой: ошибка при удалении Графика платежей.")
                    Case 140
                        WriteError("Удаление информации перед загрузкой: ошибка при удалении Графика возвратов.")
                    Case 150
                        WriteError("Удаление информации перед загрузкой: ошибка при удалении Траншей.")
                    Case 160
                        WriteError("Удаление информации перед загрузкой: ошибка при удалении Займов.")
                    Case 170
                        WriteError("Удаление информации перед загрузкой: ошибка при удалении Изменений задолженности.")
                    Case 0

                    Case Else
                        WriteError("Необработанный код возврата процедуры U_PS_DELETE_INF_BEFOR_LOAD_XML_CB: " + RC.ToString)
                End Select


            Catch ex As Exception
                WriteError("Ошибка при удалении информации по ПС перед загрузкой:" + vbCrLf + ex.Message.ToString)

            Finally
                da.Dispose()
            End Try

        End Sub
        '----------------------------------------------------------------------
        Private Sub ReadPS_Kontrakt(ByVal CurFileXMLName As String)

            ' The arrays form three repeating groups filled in parallel: P01–P03, P04–P13 and
            ' P14–P17. Each array starts with one empty slot and its last slot always stays empty,
            ' so UBound equals the number of stored rows.
            Dim P01(0) As String
            Dim P02(0) As String
            Dim P03(0) As String
            Dim P04(0) As String
            Dim P05(0) As String
            Dim P06(0) As String
            Dim P07(0) As String
            Dim P08(0) As String
            Dim P09(0) As String
            Dim P10(0) As String
            Dim P11(0) As String
            Dim P12(0) As String
            Dim P13(0) As String
            Dim P14(0) As String
            Dim P15(0) As String
            Dim P16(0) As String
            Dim P17(0) As String

            ' Single-value fields. Each keeps its empty default when its element is missing or
            ' empty in the file.
            Dim P18 As String
            Dim P19 As String
            Dim Txtusl As String
            Dim Srok As String
            Dim DateOF As String
            Dim DateOF2 As String

            Dim BankINN As String
            Dim Bank As String

            Dim Pasport As String

            Dim Rajon As String
            Dim Gorod As String
            Dim NPunkt As String
            Dim Ulica As String
            Dim House As String
            Dim Korpus As String
            Dim Ofis As String

            Dim RegNum As String
            Dim DateReestr As String
            Dim Resident As String
            Dim Subject As String

            Dim Pasport2 As String
            Dim Pasport3 As String
            Dim NumReof As String
            Dim DateReof As String

            Dim intReq As Integer
            Dim intNumDog As Integer


            Dim DOG_ID As Integer = 0
            Dim DOG_NPP As Integer = 0

            Dim N_PS_Cur As Integer = 0
            Dim Count_VB As Integer = 0
            Dim I As Integer


            Dim xmlR As XmlTextReader
            Dim TeName As String
            Dim TeValue As String

            TeName = ""
            Bank = ""
            BankINN = ""
            Pasport = ""
            TeValue = ""
            DateOF = ""

            Rajon = ""
            Gorod = ""
            NPunkt = ""
            Ulica = ""
            House = ""
            Korpus = ""
            Ofis = ""

            RegNum = ""
            DateReestr = ""
            Resident = ""
            Subject = ""

            Pasport2 = ""
            Pasport3 = ""
            NumReof = ""
            DateReof = ""

            P18 = ""
            P19 = ""
            Txtusl = ""
            Srok = ""
            DateOF2 = ""

            xmlR = New XmlTextReader(CurFileXMLName)
            ' Whitespace nodes are dropped and namespace processing is off, so element names are
            ' matched exactly as written, including any prefix. With no resolver, external
            ' references in the file are not fetched.
            xmlR.WhitespaceHandling = WhitespaceHandling.None
            xmlR.Namespaces = False
            xmlR.XmlResolver = Nothing

            Try

                While xmlR.Read

                    ' MoveToContent skips comments, processing instructions and similar nodes and
                    ' returns the node type. That type converts to False only for None, which is
                    ' reached at end of file.
                    If xmlR.MoveToContent Then

                        ' Text nodes have an empty Name, so TeName keeps the name of the element
                        ' last opened or closed. The element's own node has an empty Value and is
                        ' skipped below, and the text node that follows it is then stored under
                        ' that element's name.
                        If xmlR.Name.Trim.Length > 0 Then
                            TeName = xmlR.Name

                        End If

                        TeValue = xmlR.Value

                        ' Empty or blank-only text is ignored, so the matching variable keeps its
                        ' earlier value.
                        If TeValue.Trim.Length > 0 Then
                            Select Case TeName

                                Case "RepType"

                                Case "Bank"
                                    Bank = TeValue

                                Case "Pasport"
                                    Pasport = TeValue

                                Case "Date"
                                    DateOF = TeValue

                                Case "Resident"
                                    Resident = TeValue

                                Case "Subject"
                                    Subject = TeValue

                                Case "Rajon"
                                    Rajon = TeValue

                                Case "Gorod"
                                    Gorod = TeValue

                                Case "NPunkt"
                                    NPunkt = TeValue

                                Case "Ulica"
                                    Ulica = TeValue

                                Case "Dom"
                                    House = TeValue

                                Case "Korpus"
                                    Korpus = TeValue

                                Case "Ofis"
                                    Ofis = TeValue

                                Case "RegNum"
                                    RegNum = TeValue

                                Case "DateReestr"
                                    DateReestr = TeValue

                                Case "Inn"
                                    BankINN = TeValue

                                Case "Pasport2"
                                    Pasport2 = TeValue

                                Case "Pasport3"
                                    Pasport3 = TeValue

                                Case "NumReof"
                                    NumReof = TeValue

                                Case "DateReof"
                                    DateReof = TeValue

                                Case "P18"
                                    P18 = TeValue

                                Case "P19"
                                    P19 = TeValue

                                Case "Txtusl"
                                    Txtusl = TeValue

                                Case "Srok"
                                    Srok = TeValue

                                Case "Dateof2"
                                    DateOF2 = TeValue

                                Case "P01"
                                    ' A P01 starts a new row of its group. All three arrays grow
                                    ' together, and the value goes into the slot that was the
                                    ' empty last one. On the first P01, UBound goes from 0 to 1
                                    ' and index 0 is written; the second P01 writes index 1.
                                    intReq = UBound(P01) + 1

                                    ReDim Preserve P01(intReq)
                                    ReDim Preserve P02(intReq)
                                    ReDim Preserve P03(intReq)

                                    P01(UBound(P01) - 1) = TeValue

                                Case "P02"
                                    ' P02 and P03 write into the current row, so they must follow
                                    ' their P01. One that appears before any P01 targets index -1,
                                    ' which raises an exception and aborts the whole load through
                                    ' the Catch below.
                                    P02(UBound(P02) - 1) = TeValue

                                Case "P03"
                                    P03(UBound(P03) - 1) = TeValue

                                    ' -----------

                                Case "P04"
                                    ' A P04 opens a row for P04 through P13. These ten arrays
                                    ' always have the same length, which the contract loop and the
                                    ' currency lookup below rely on.
                                    intReq = UBound(P04) + 1

                                    ReDim Preserve P04(intReq)
                                    ReDim Preserve P05(intReq)
                                    ReDim Preserve P07(intReq)
                                    ReDim Preserve P06(intReq)
                                    ReDim Preserve P08(intReq)
                                    ReDim Preserve P09(intReq)
                                    ReDim Preserve P10(intReq)
                                    ReDim Preserve P11(intReq)
                                    ReDim Preserve P12(intReq)
                                    ReDim Preserve P13(intReq)

                                    P04(UBound(P04) - 1) = TeValue

                                Case "P05"
                                    P05(UBound(P05) - 1) = TeValue

                                Case "P06"
                                    P06(UBound(P06) - 1) = TeValue

                                Case "P07"
                                    P07(UBound(P07) - 1) = TeValue

                                Case "P08"
                                    P08(UBound(P08) - 1) = TeValue

                                Case "P09"
                                    P09(UBound(P09) - 1) = TeValue

                                Case "P10"
                                    P10(UBound(P10) - 1) = TeValue

                                Case "P11"
                                    P11(UBound(P11) - 1) = TeValue

                                Case "P12"
                                    P12(UBound(P12) - 1) = TeValue

                                Case "P13"
                                    P13(UBound(P13) - 1) = TeValue

                                    ' -----------

                                Case "P14"
                                    ' A P14 opens a permit row for P14 through P17, in the same
                                    ' way as the groups above.
                                    intReq = UBound(P14) + 1

                                    ReDim Preserve P14(intReq)
                                    ReDim Preserve P15(intReq)
                                    ReDim Preserve P16(intReq)
                                    ReDim Preserve P17(intReq)

                                    P14(UBound(P14) - 1) = TeValue

                                Case "P15"
                                    P15(UBound(P15) - 1) = TeValue

                                Case "P16"
                                    P16(UBound(P16) - 1) = TeValue

                                Case "P17"
                                    P17(UBound(P17) - 1) = TeValue

                            End Select

                            ' Cleared so that a later text node with no new element name is not
                            ' stored under the same field again.
                            TeName = ""
                            TeValue = ""

                        End If

                    End If

                End While

            Catch EX As Exception
                ' Any read error, including a malformed file, ends the load before anything is
                ' written to the database. The Finally block still closes the reader first.
                WriteError("Ошибка чтения XML-файла: " + vbCrLf + EX.ToString)
                Exit Sub

            Finally

                ' Errors from Close are swallowed so they cannot replace the original exception or
                ' its logged message.
                Try
                    xmlR.Close()

                Catch EX As Exception

                End Try

            End Try

            ' The return value is ignored. N_PS_Cur, DOG_ID and DOG_NPP stay 0 when the passport
            ' is new or the lookup failed, and in that case the deletion below is skipped.
            If CheckExistsPS_By_N_PS(Pasport, N_PS_Cur, DOG_ID, DOG_NPP) = True Then
            End If

            Count_VB = DOG_NPP


            ' очищаем все сведения перед получением кредитных реквизитов
            If N_PS_Cur > 0 Then
                ' Earlier details are removed before the reload, so the file replaces what is
                ' stored instead of adding to it. PRIZ_VBK is passed as 0 on this path.
                Delete_PS_Inf_Before_Load(N_PS_Cur, 0)
            End If


            ' Walks the P04 rows from last to first; for example, three rows give indexes 2, 1 and
            ' 0. With no rows UBound is 0, and the range -1 to 0 with Step -1 runs no iterations.
            ' Every call also receives the first-row values P01(0), P03(0), P04(0) and P05(0).
            For intNumDog = UBound(P04) - 1 To 0 Step -1

                ' создаем договор
                If MigrateDOGOVOR_KONTRAKT_to_SQL(DOG_ID, Count_VB, intNumDog, Pasport, P01(0), P03(0), _
                                                  P04(0), P05(0), _
                                                  P04(intNumDog), P05(intNumDog), P07(intNumDog), P08(intNumDog), P09(intNumDog), _
                                                  P10(intNumDog), P11(intNumDog), P12(intNumDog), P13(intNumDog)) = 0 Then

                    ' получаем параметры договора
                    If intNumDog = UBound(P04) - 1 Then
                        ' Only the first call, which handles the last P04 row, sets DOG_NPP,
                        ' taking whatever Count_VB holds after that call.
                        DOG_NPP = Count_VB
                    End If

                    ' Count_VB is reset only after a call returns 0, so later rows are passed 0
                    ' only when an earlier row succeeded.
                    Count_VB = 0
                End If

            Next

            ' вставляем новые кредитные реквизиты
            Call MigratePS_KONTRAKT_to_SQL(N_PS_Cur, DOG_ID, DOG_NPP, Pasport, _
                                           DateOF, Pasport2, Pasport3, NumReof, DateReof, _
                                           P18, P19, Txtusl, Srok, DateOF2, Resident, BankINN, RegNum, DateReestr, Subject, _
                                           Rajon, Gorod, NPunkt, Ulica, House, Korpus, Ofis, _
                                           0)

            ' Permits are loaded only when N_PS_Cur holds a positive passport id at this point and
            ' the file had at least one P14 row.
            If N_PS_Cur > 0 Then

                If UBound(P14) > 0 Then

                    Dim ValK_Cur As String = ""
                    ' The currency is taken from P07 of the last P04 row and is shared by every
                    ' permit. It stays empty when the file had no P04 rows.
                    If UBound(P07) > 0 Then ValK_Cur = P07(UBound(P07) - 1)

                    For I = 0 To UBound(P14) - 1

                        ' Slots created by ReDim Preserve start as Nothing, so a row is skipped
                        ' only when none of its four elements appeared. A row missing some fields
                        ' is still sent, and MigrateRAZRESH_to_SQL reports the missing ones.
                        If Not (IsNothing(P14(I)) And _
                                IsNothing(P15(I)) And _
                                IsNothing(P16(I)) And _
                                IsNothing(P17(I))) Then

                            ' The return code is ignored, because failures are logged inside and
                            ' the loop moves on to the next permit. KodStr is always passed as an
                            ' empty string here.
                            If MigrateRAZRESH_to_SQL(N_PS_Cur, P14(I), P15(I), P16(I), P17(I), _
                                                     ValK_Cur, "") <> 0 Then
                            End If

                        End If

                    Next

                End If


            End If

        End Sub

        Private Function MigrateRAZRESH_to_SQL(ByVal intPS_ID As Integer, _
                                               ByVal N_Razr As String, ByVal D_Razr As String, ByVal SumRazr As String, _
                                               ByVal D_EndRazr As String, ByVal ValK As String, ByVal KodStr As String) As Integer

            Dim cmd As SqlCommand
            Dim Res As Integer
            Dim RC As Integer = 0

            Try

                cmd = New SqlCommand
                cmd.CommandType = CommandType.StoredProcedure
                cmd.CommandText = "U_RAZRESH_LOAD_XML_CB"
                cmd.Connection = gConString
                ' Output parameter for the procedure's return code, read back after
                ' ExecuteNonQuery.
                cmd.Parameters.Add(New SqlParameter("@RC", SqlDbType.Int, 4, ParameterDirection.Output, _
                                                    False, 10, 0, "", DataRowVersion.Current, Nothing))
                cmd.Parameters.Add(New SqlParameter("@RESIDENT_ID", RESIDENT_ID))
                cmd.Parameters.Add(New SqlParameter("@PS_ID", intPS_ID))
                ' The VK helpers add the parameter and return a status, and status 1 is treated as
                ' a missing value.
                Res = VK.MakeParameterString_FromString(cmd, "@N_RAZR", N_Razr, True, False, False)
                If Res = 1 Then
                    RC = 110
                    WriteError("Отсутствует номер Разрешения.")
                End If

                ' For dates, status 1 means missing, 2 means later than today and 3 means outside
                ' 01.01.1900–06.06.2079, the range of SQL Server smalldatetime. The checks do not
                ' stop at the first failure: each problem is logged and RC keeps the code of the
                ' last one. For example, a missing number (110) plus a missing sum (130) returns
                ' 130.
                Select Case VK.MakeParameterSmallDateTime_FromString(cmd, "@D_RAZR", D_Razr, True, True)
                    Case 1
                        RC = 120
                        WriteError("Загрузка Разрешения: Отсутствует дата Разрешения.")
                    Case 2
                        RC = 175
                        WriteError("Загрузка Разрешения: Дата Разрешения превышает текущую системную дату: " + D_Razr)
                    Case 3
                        RC = 170
                        WriteError("Загрузка Разрешения: Дата Разрешения должна входить в диапазон дат от 01.01.1900 г. до 06.06.2079 г.: " + D_Razr)

                End Select


                Res = VK.MakeParameterString_FromString(cmd, "@VALK", ValK, True, False, False)
                If Res = 1 Then
                    RC = 135
                    WriteError("Загрузка Разрешения: Отсутствует код валюты Разрешения.")
                End If

                Res = VK.MakeParameterDecimal_FromString(cmd, "@SUM_RAZR", SumRazr, True)
                If Res = 1 Then
                    RC = 130
                    WriteError("Загрузка Разрешения: Отсутствует сумма Разрешения.")
                End If

                VK.MakeParameterString_FromString(cmd, "@KODS", KodStr, False, False, False)


                ' For the end date only statuses 1 and 3 are handled, so any other status lets the
                ' value through.
                Select Case VK.MakeParameterSmallDateTime_FromString(cmd, "@D_END", D_EndRazr, True, False)
                    Case 1
                        RC = 140
                        WriteError("Загрузка Разрешения: Отсутствует дата окончания действия Разрешения.")
                    Case 3
                        RC = 180
                        WriteError("Загрузка Разрешения: Дата окончания действия Разрешения должна входить в диапазон дат от 01.01.1900 г. до 06.06.2079 г.: " + D_EndRazr)
                End Select
                ' The user name is added after the checks, so every call carries it.
                cmd.Parameters.Add(New SqlParameter("@USER_ID", gAppUserName))

                ' The connection is opened only when every check passed; otherwise nothing is sent
                ' to the database.
                If RC = 0 Then

                    gConString.Open()
                    cmd.ExecuteNonQuery()
                    ' If the procedure leaves @RC as DBNull, Convert.ToInt32 throws, and the Catch
                    ' turns that into RC 1.
                    RC = Convert.ToInt32(cmd.Parameters("@RC").Value)

                    ' Code 0 is success and logs nothing. Each listed code gets its own message,
                    ' and any other code is logged with its number.
                    Select Case RC

                        Case 2
                            WriteError("Загрузка Разрешения: ПС не найден.")
                        Case 10
                            WriteError("Загрузка Разрешения: ошибка при загрузке.")
                        Case 11
                            WriteError("Загрузка Разрешения: дублирование информации Разрешения.")
                        Case 20
                            WriteError("Загрузка Разрешения: ошибка при вычислении идентификатора Разрешения.")
                        Case 50
                            WriteError("Загрузка Разрешения: код валюты отсутсвует в справочнике: " & ValK)
                        Case 90
                            WriteError("Загрузка Разрешения: код страны отсутствует в справочнике: " & KodStr)
                        Case 100
                            WriteError("Загрузка Разрешения: ошибка при регистрации события.")
                        Case 200
                            WriteError("Загрузка Разрешения: ошибка при записи даты коррекции в ПС.")
                        Case 0

                        Case Else
                            WriteError("Необработанный код возврата процедуры U_RAZRESH_LOAD_XML_CB: " & RC.ToString)

                    End Select

                End If

            Catch ex As Exception
                ' Code 1 marks an exception, apart from both the local check codes and the
                ' procedure's codes.
                RC = 1
                WriteError("Ошибка при загрузке Разрешения: " + vbCrLf + ex.Message.ToString)
            Finally
                ' Runs on every path, including check failures where the connection was never
                ' opened. Closing an already closed SqlConnection does not throw.
                gConString.Close()
            End Try

            Return RC

        End Function
        '---------------------------------------------------------------------
    End Class
End Namespace
