' Loads one credit passport from an XML file into the database. A single streaming pass over the
' file collects scalar fields and repeating row groups into local strings and arrays, and a series
' of migration calls then writes them out. Each non-blank text value is routed by the name of the
' element read just before it, so its place in the tree does not matter. After parsing, the record
' is looked up by passport number and its earlier details are cleared. The contract rows and the
' main record are written next, and the child tables are written only when a positive idDZ is
' available.
Imports System.Data.SqlClient
Imports System.Xml

Imports VELVATIX.PublicClass
Imports VELVATIX.clsMigrateBC
Imports VELVATIX.clsFormatCB
Namespace VELVATIX
Partial Public Class FrmLoadFormatCB
    Inherits System.Windows.Forms.Form

#Region "Чтение формата файла - Приложение №1 - Полную информацию по кредиту"
    ''' <summary>
    ''' Any read error ends the method before anything is written to the database. Once parsing
    ''' succeeds, the migration calls run in a fixed order. Only a nonzero result from the
    ''' contract-row migration stops the method early; results from the later calls are ignored.
    ''' </summary>
    Private Sub ReadPS_Kredit(ByVal CurFileXmlName As String)
        'Общая иформация по кредиту
        Dim Bank As String = "" 'Название банка
        Dim sPasport As String = "" 'Паспорт кредита
        Dim sDate As String = ""    'Дата заключения договора
        'Источник финансирования
        Dim sResident As String = ""    'Резидент Региона
        Dim sSubject As String = ""  'Субъект рега
        Dim sRajon As String = ""  'Район
        Dim sGorod As String = ""  'Город
        Dim sNPunkt As String = ""  'Наименование населенного пункта
        'Адрес 
        Dim sUlica As String = ""  'Улица
        Dim sDom As String = ""  'Дом
        Dim sKorpus As String = ""  'Корпус
        Dim sOfis As String = ""  'Офис
        'Данные
        Dim sRegNum As String = ""  '№ в реестре
        Dim sDateReestr As String = ""  'Дата в реестре
        Dim sInn As String = ""  'ИНН
        'Создание переменных в кот-х созд-я инф-я по дог-ру
        Dim sP01(0) As String, sP02(0) As String, sP03(0) As String, sP04(0) As String, sP05(0) As String, sP06(0) As String, _
        sP07(0) As String, sP08(0) As String, sP09(0) As String, sP10(0) As String, sP11(0) As String, sP12(0) As String, _
        sP13(0) As String, sP14(0) As String, sP15(0) As String, sP16(0) As String, sP17(0) As String, sP18(0) As String, _
        sP19(0) As String, sP20(0) As String, sPasport2 As String = "", sNumReof As String = "", sDateReof As String = "", _
        sP21 As String = "", sP22 As String = "", sP23 As String = "", sP24 As String = "", sP25 As String = "", sP26 As String = "", _
        sP27 As String = "", sP28 As String = "", sP29(0) As String, sP30(0) As String, sP31(0) As String, sP32(0) As String, _
        sP33 As String = "", sP34(0) As String, sP35(0) As String, sP36(0) As String, sP37(0) As String, sP38(0) As String, sP39(0) As String, _
        sP40(0) As String, sP41 As String = ""
        'Инф-я по обесп по кредиту
        Dim sMFK As String = "", sEBRR As String = "", sMB As String = ""
        ' Вид залога
        Dim sDMFO As String = ""    'Дата гос регистрации в МФО
        Dim sNoMFO As String = ""   'Номер сертификата МФО
        Dim sInvest As String = ""  'Ин-й страховой пакет
        Dim sSum As String = ""     'Общая сумма взноса по инвест. страховому пакету
        ' Each of the row-group arrays starts with one empty slot. Opening a row grows the arrays
        ' by one, so the current row is always at UBound - 1 and the row count equals UBound.
        Dim sP42(0) As String, sP43(0) As String, sP44(0) As String, sP45(0) As String, sP46(0) As String, sP47(0) As String

        ' -------------------------------------
        ' создаем объект XmlTextReader и подключаем к нему наш файл
        Dim xmltr As XmlTextReader, CurTag As String = "", CurValue As String = ""

        ' The reader streams the file node by node, so the whole document is never held in memory.
        xmltr = New XmlTextReader(CurFileXmlName)
        xmltr.WhitespaceHandling = WhitespaceHandling.None
        ' With namespace handling off, a prefixed element keeps its prefix in Name, so "x:P01"
        ' would not match any Case below.
        xmltr.Namespaces = False
        ' With no resolver, external DTDs and entities are not fetched while reading.
        xmltr.XmlResolver = Nothing
        Try
            ' обходим построчно конструкцией While(пока)
            While xmltr.Read
                ' Проверяет, является ли текущий узел элементом ,атрибутом, текстом или ... или (if != false), либо пропускает узлы комментариев, инструкции по обработке, пробел и пустой текст (false  при этом продолж чтение дальше).

                If xmltr.MoveToContent Then

                    ' Text nodes have an empty Name, so CurTag keeps the element name seen just
                    ' before them. That is how a value gets paired with its tag.
                    If xmltr.Name.Trim.Length > 0 Then
                        CurTag = xmltr.Name '(Название тега)
                    End If
                    ' Element and end-element nodes have an empty Value and fall through the check
                    ' below. Only text carries data here.
                    CurValue = xmltr.Value ' Это берет значение - в скобках(значение) или между тегами (Value)
                    ' A blank or whitespace-only value is ignored, so the field keeps its previous
                    ' content, "" for scalars. For a repeated scalar tag, the last non-blank value
                    ' wins.
                    If CurValue.Trim.Length > 0 Then
                        Select Case CurTag
                            ' --------------------------------------------------
                            Case "Bank" : Bank = CurValue
                            Case "Pasport" : sPasport = CurValue
                            Case "Date" : sDate = CurValue
                                '----------- Источник финансирования
                            Case "Resident" : sResident = CurValue
                            Case "Subject" : sSubject = CurValue
                            Case "Rajon" : sRajon = CurValue
                            Case "Gorod" : sGorod = CurValue
                            Case "NPunkt" : sNPunkt = CurValue
                                '----------- Адрес 
                            Case "Ulica" : sUlica = CurValue
                            Case "Dom" : sDom = CurValue
                            Case "Korpus" : sKorpus = CurValue
                            Case "Ofis" : sOfis = CurValue
                                '----------- Данные
                            Case "RegNum" : sRegNum = CurValue
                            Case "DateReestr" : sDateReestr = CurValue
                            Case "Inn" : sInn = CurValue
                                '------------------------------------------------------------------------------------------
                            Case "P01"
                                ' P01 opens a new row in its group. For example, on the first P01
                                ' the UBound goes from 0 to 1, the arrays resize to two slots, and
                                ' the value goes into index 0. A second P01 resizes them to three
                                ' slots and writes index 1.
                                Dim Cnt As Integer = UBound(sP01) + 1
                                ReDim Preserve sP01(Cnt), sP02(Cnt), sP03(Cnt)
                                sP01(UBound(sP01) - 1) = CurValue
                            ' P02 and P03 fill the row opened by the latest P01. If one of them
                            ' appears before any P01, the index is -1, the exception handler logs
                            ' the error, and the method ends.
                            Case "P02" : sP02(UBound(sP02) - 1) = CurValue
                            Case "P03" : sP03(UBound(sP03) - 1) = CurValue
                                '------------------------------------------------------------------------------------------
                            Case "P04"
                                Dim Cnt As Integer = UBound(sP04) + 1
                                ' P04 opens a row for the ten arrays sP04 to sP13. This is why P13
                                ' and its neighbours share the P04 row index, and why sP07 can
                                ' later be indexed by the P04 row count.
                                ReDim Preserve sP04(Cnt), sP05(Cnt), sP07(Cnt), sP06(Cnt), sP08(Cnt), sP09(Cnt), sP10(Cnt), sP12(Cnt), sP11(Cnt), sP13(Cnt)
                                sP04(UBound(sP04) - 1) = CurValue
                            Case "P05" : sP05(UBound(sP05) - 1) = CurValue
                            Case "P06" : sP06(UBound(sP06) - 1) = CurValue
                            Case "P07" : sP07(UBound(sP07) - 1) = CurValue
                            Case "P08" : sP08(UBound(sP08) - 1) = CurValue
                            Case "P09" : sP09(UBound(sP09) - 1) = CurValue
                            Case "P10" : sP10(UBound(sP10) - 1) = CurValue
                            Case "P11" : sP11(UBound(sP11) - 1) = CurValue
                            Case "P12" : sP12(UBound(sP12) - 1) = CurValue
                                '------------------------------------------------------------------------------------------
                            Case "P13" : sP13(UBound(sP13) - 1) = CurValue
                                '------------------------------------------------------------------------------------------
                            Case "P14"
                                ' P14 opens a row for sP14 and sP15, so both arrays always have
                                ' the same bound.
                                Dim Cnt As Integer = UBound(sP14) + 1
                                ReDim Preserve sP14(Cnt), sP15(Cnt)
                                sP14(UBound(sP14) - 1) = CurValue
                            Case "P15" : sP15(UBound(sP15) - 1) = CurValue
                                '------------------------------------------------------------------------------------------
                            Case "P16"
                                ' P16 opens a row for sP16 to sP20. These rows feed the permission
                                ' migration below.
                                Dim Cnt As Integer = UBound(sP16) + 1
                                ReDim Preserve sP16(Cnt), sP17(Cnt), sP18(Cnt), sP20(Cnt), sP19(Cnt)
                                sP16(UBound(sP16) - 1) = CurValue
                            Case "P17" : sP17(UBound(sP17) - 1) = CurValue
                            Case "P18" : sP18(UBound(sP18) - 1) = CurValue
                            Case "P19" : sP19(UBound(sP19) - 1) = CurValue
                            Case "P20" : sP20(UBound(sP20) - 1) = CurValue
                                '------------------------------------------------------------------------------------------
                            Case "Pasport2" : sPasport2 = CurValue
                            Case "NumReof" : sNumReof = CurValue  'Номер сертификата в МФО
                            Case "DateReof" : sDateReof = CurValue  'Дата гос регистрации в МФО
                            Case "P21" : sP21 = CurValue  'ИНН
                            Case "P22" : sP22 = CurValue  'Наименование заимодавца (банка)
                            Case "P23" : sP23 = CurValue  'Дата погашения кредита согласно договора (графику) 
                            Case "P24" : sP24 = CurValue  'Процентная плата (%)
                            Case "P25" : sP25 = CurValue  'Плата за пользование кредитом (%)
                            Case "P26" : sP26 = CurValue  'Курс валюты, установленный МФУ на дату выдачи кредита 
                            Case "P27" : sP27 = CurValue  'Размер основного долга согласно договора (USD) 
                            Case "P28" : sP28 = CurValue  'Срок гашения кредита согласно договора (мес.)
                                '------------------------------------------------------------------------------
                                '--------------------------  ОБЕСПЕЧЕНИЕ КРЕДИТА -------------
                            Case "P29"
                                ' P29 opens a payment-schedule row spanning sP29 to sP32.
                                Dim Cnt As Integer = UBound(sP29) + 1
                                ReDim Preserve sP29(Cnt), sP30(Cnt), sP31(Cnt), sP32(Cnt)
                                sP29(UBound(sP29) - 1) = CurValue
                            Case "P30" : sP30(UBound(sP30) - 1) = CurValue
                            Case "P31" : sP31(UBound(sP31) - 1) = CurValue
                            Case "P32" : sP32(UBound(sP32) - 1) = CurValue
                            ' P33 is not a row group: each occurrence is appended with a space and
                            ' then trimmed. For example, "a" followed by "b" gives "a b".
                            Case "P33" : sP33 = sP33 & " " & CurValue : sP33 = sP33.Trim
                                '-----СХЕМА ПЛАТЕЖЕЙ-------------------------------------------------
                            Case "P34"
                                ' P34 opens a repayment-schedule row spanning sP34 to sP40.
                                Dim Cnt As Integer = UBound(sP34) + 1
                                ReDim Preserve sP34(Cnt), sP35(Cnt), sP36(Cnt), _
                                sP37(Cnt), sP38(Cnt), sP39(Cnt), sP40(Cnt)
                                sP34(UBound(sP34) - 1) = CurValue
                            Case "P35" : sP35(UBound(sP35) - 1) = CurValue
                            Case "P36" : sP36(UBound(sP36) - 1) = CurValue
                            Case "P37" : sP37(UBound(sP37) - 1) = CurValue
                            Case "P38" : sP38(UBound(sP38) - 1) = CurValue
                            Case "P39" : sP39(UBound(sP39) - 1) = CurValue
                            Case "P40" : sP40(UBound(sP40) - 1) = CurValue
                            ' P41 accumulates the same way as P33, joining its occurrences with
                            ' single spaces.
                            Case "P41" : sP41 = sP41 & " " & CurValue : sP41 = sP41.Trim
                                '--------------- остальное - заверш док и и т.д.
                                ' Инф-я по обесп по кредиту
                            Case "MFK" : sMFK = CurValue
                            Case "EBRR" : sEBRR = CurValue
                            Case "MB" : sMB = CurValue
                                ' Вид залога
                            Case "DMFO" : sDMFO = CurValue
                            Case "NoMFO" : sNoMFO = CurValue
                            Case "Invest" : sInvest = CurValue
                            Case "Sum" : sSum = CurValue
                            Case "P42"
                                ' P42 opens a row spanning sP42 to sP47 for the loan migration at
                                ' the end.
                                Dim Cnt As Integer = UBound(sP42) + 1
                                ReDim Preserve sP42(Cnt), sP43(Cnt), sP44(Cnt), sP45(Cnt), sP46(Cnt), sP47(Cnt)
                                sP42(UBound(sP42) - 1) = CurValue
                            Case "P43" : sP43(UBound(sP43) - 1) = CurValue
                            Case "P44" : sP44(UBound(sP44) - 1) = CurValue
                            Case "P45" : sP45(UBound(sP45) - 1) = CurValue
                            Case "P46" : sP46(UBound(sP46) - 1) = CurValue
                            Case "P47" : sP47(UBound(sP47) - 1) = CurValue
                        End Select
                        ' Clearing CurTag makes any further text before the next element fall into
                        ' no Case. A tag's value is therefore taken only from the first non-blank
                        ' text after it.
                        CurTag = "" : CurValue = ""
                    End If
                End If
            End While
            xmltr.Close()
        Catch ex As Exception
            ' The full exception text is logged and the method stops here. The Finally block still
            ' closes the reader.
            WriteError("Ошибка чтения XML-файла: " & vbNewLine & ex.ToString)
            Exit Sub
        Finally
            Try
                ' This repeats the close done on the success path. It is wrapped so that closing
                ' twice, or closing after a failed open, raises nothing.
                xmltr.Close()
            Catch ex1 As Exception
            End Try
        End Try

        'Проверка наличия кредита в базе и получение №№ всех договоров 
        Dim idDZ As Integer = 0, idPS As Integer = 0, idDS As Integer = 0
        ' The returned flag is not used. The later steps depend only on idDZ, idPS and idDS as
        ' they stand after this call; they start at 0.
        If CheckExistsPS_By_N_PS(sPasport, idDZ, idPS, idDS) = True Then
        End If

        ' idDSBase holds the found idDS so that it can be handed to the first contract row only.
        Dim idDSBase As Integer = idDS

        ' Earlier details of an existing record are removed before reloading, so the rows written
        ' below do not stack on a previous load.
        If idDZ > 0 Then Delete_PS_Inf_Before_Load(idDZ, 0)

        '--------Inf  (DZ_ZAJAV_NO_v2) по договорам займа
        Dim i As Integer
        ' Rows run from last to first, and an empty group skips the loop. For example, with three
        ' P04 rows UBound is 3, so i takes 2, 1, 0. With none, the loop runs from -1 to 0 and is
        ' skipped.
        For i = UBound(sP04) - 1 To 0 Step -1
            ' Fields from P01, P03 and P13, plus P04 and P05, always come from row 0, while the
            ' rest come from row i. A nonzero result stops the whole method, so no later rows or
            ' tables are written.
            If MigrateDOGOVOR_KREDIT_to_SQL(idPS, idDSBase, i, sPasport, sP01(0), sP03(0), sP04(0), sP05(0), sP04(i), sP05(i), _
            sP07(i), sP08(i), sP09(i), sP10(i), sP12(i), sP11(i), sP13(0)) <> 0 Then Exit Sub
            ' On the first pass (the last row), idDS takes whatever idDSBase holds after the call.
            ' Every later row gets 0, so only one row is tied to the found id.
            If i = (UBound(sP04) - 1) Then idDS = idDSBase
            idDSBase = 0
        Next
        '--------------------------------------------------------------
        '-----------------------   Договор о залоге	------------------------------
        If MigratePS_KREDIT_to_SQL(idDZ, idPS, idDS, sPasport, sDate, sPasport2, sNumReof, sDateReof, _
           sP21, sP22, sP23, sP24, sP25, sP26, sP27, sP28, sP33, sP41, _
           sMFK, sEBRR, sMB, sDMFO, sNoMFO, sInvest, sSum, sResident, sInn, sRegNum, sDateReestr, sSubject, sRajon, sGorod, sNPunkt, _
                                    sUlica, sDom, sKorpus, sOfis, 0) <> 0 Then
        End If
        '--------------------------------------------------------------
        If idDZ <= 0 Then Exit Sub
        '___________________________________________________________
        '-----------------------   Razresh  	------------------------------------
        If UBound(sP16) > 0 Then
            For i = 0 To UBound(sP16) - 1
                ' A row is skipped only when all four of these slots were never filled. A row with
                ' only P19 set is therefore skipped.
                If Not (IsNothing(sP16(i)) And IsNothing(sP17(i)) And IsNothing(sP18(i)) And IsNothing(sP20(i))) Then
                    ' The P07 value used is from the last P04 row. For example, with two P04 rows
                    ' UBound is 2, so the index is 1. Math.Max keeps the index at 0 when there
                    ' were no P04 rows.
                    If MigrateRAZRESH_to_SQL(idDZ, sP16(i), sP17(i), sP18(i), sP20(i), sP07(Math.Max(UBound(sP07) - 1, 0)), sP19(i)) <> 0 Then
                    Else : End If
                End If
            Next
        End If
        '--------------------------------------------------------------
        '-----------------------   Inf Po kreditam (Grafik Pogashenija Kredita)	  -
        If UBound(sP29) > 0 Then
            For i = 0 To UBound(sP29) - 1
                ' Only P31 and P32 decide whether a schedule row is written; P29 itself is not
                ' passed on.
                If Not (IsNothing(sP31(i)) And IsNothing(sP32(i))) Then
                    If MigrateGrafPlat_to_SQL(idDZ, sP30(i), sP31(i), sP32(i)) <> 0 Then
                    Else

                    End If
                End If
            Next
        End If
        'Graf po vozvr
        If UBound(sP34) > 0 Then
            For i = 0 To UBound(sP34) - 1
                ' P34 only opens the row and is not passed. A row counts if any of P36, P37, P39
                ' or P40 was filled.
                If Not (IsNothing(sP36(i)) And IsNothing(sP37(i)) And IsNothing(sP39(i)) And IsNothing(sP40(i))) Then
                    If MigrateGrafVozvr_to_SQL(idDZ, sP35(i), sP36(i), sP37(i), sP38(i), sP39(i), sP40(i)) <> 0 Then
                    Else
                    End If
                End If
            Next
        End If
        '--------------------------------------------------------------
        '-----------------------   TranshK 	---------------------------------------
        If UBound(sP15) > 0 Then
            ' sP15 has the same bound as sP14, so this loop covers every P14 row.
            For i = 0 To UBound(sP15) - 1
                If Not (IsNothing(sP15(i)) And IsNothing(sP14(i))) Then
                    ' Every row gets the P07 value of the first P04 row, unlike the permission
                    ' rows, which use the last one.
                    If MigrateTranshK_to_SQL(idDZ, sP15(i), sP07(0), sP14(i)) <> 0 Then
                    Else : End If
                End If
            Next
        End If
        '--------------------------------------------------------------
        '--------------------------------------------------------------
        '-----------------------   ZaimK 	---------------------------------------
        If UBound(sP42) > 0 Then
            For i = 0 To UBound(sP42) - 1
                ' P42 only opens the row. A row is written if any of P43 to P47 was filled, and a
                ' failure does not stop the remaining rows.
                If Not (IsNothing(sP43(i)) And IsNothing(sP44(i)) And IsNothing(sP45(i)) And IsNothing(sP46(i)) And IsNothing(sP47(i))) Then
                    If MigrateZaimK_to_SQL(idDZ, sP43(i), sP44(i), sP45(i), sP46(i), sP47(i)) <> 0 Then
                    Else : End If
                End If
            Next
        End If
    End Sub

#End Region

End Class
End Namespace
