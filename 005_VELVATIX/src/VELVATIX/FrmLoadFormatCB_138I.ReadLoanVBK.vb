' Loads one loan-record XML file into the database for the form. The file is streamed once.
' Single-valued header fields are collected into strings, and repeated blocks of tags go into
' parallel string arrays. All reading finishes before any database work, so a read failure logs
' the error and writes nothing. Afterwards CheckExistsPS_By_N_PS must return True; the values then
' held in INL_KR, INID_PS_KR and i_INID_PS_KR key the later Migrate…_to_SQL calls. Contract rows
' go in before the header row, and the remaining sections run only when INL_KR is positive.
Namespace VELVATIX
Partial Public Class FrmLoadFormatCB_138I
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes the path of the XML file to load. Element text is matched by element name alone,
    ''' whatever its nesting. The file's grouping is recovered from tag order only: each group-start
    ''' tag opens a new entry, and the field tags after it fill that entry.
    ''' </summary>
    Private Sub ReadVBK_Kredit(ByVal CurFileXmlName As String)

        ' INL_KR, INID_PS_KR and i_INID_PS_KR start at zero and are handed to
        ' CheckExistsPS_By_N_PS after reading. The later steps test and pass whatever they hold
        ' from then on. INL_KR > 0 gates the deletion and every section after the header row.
        Dim INL_KR As Integer = 0
        Dim INID_PS_KR As Integer = 0

        Dim i_INID_PS_KR As Integer = 0

        ' Carries the i_INID_PS_KR value into the first contract call of the descending loop
        ' below; it is set to 0 for every later iteration.
        Dim CUR_CN_DCP_PS As Integer = 0


        ' Header fields each take the text of their tag, so if a tag repeats, the last non-blank
        ' occurrence wins.
        Dim NAME_BANKZ As String = ""
        Dim PASPORT_KR As String = ""
        Dim DATE_KR As String = ""
        Dim RESIDENT_KR As String = ""
        Dim D3_Kr As String = ""
        Dim RAJON_KR As String = ""
        Dim NP_KR As String = ""
        Dim NPUNKT_KR As String = ""
        Dim STREET_KR As String = ""
        Dim DOM_KR As String = ""
        Dim STR_KR As String = ""
        Dim OFIS_KR As String = ""
        Dim REG_N_KR As String = ""
        Dim D0_kr As String = ""
        ' These three are also cleared on every D118. They therefore end up holding the values of
        ' the last D118 entry, or empty if that entry lacked them, when passed to
        ' MigratePS_KREDIT_to_SQL.
        Dim PS_SumZad_Kr As String = ""
        Dim PS_VidZad_Kr As String = ""
        Dim PS_CodeVal_Kr As String = ""
        Dim PASPORT0_KR As String = ""
        Dim PS_Bic_Kr As String = ""
        Dim PS_Pol_Kr As String = ""
        Dim PS_DateZayavdo_Kr As String = ""
        Dim PS_SubjKredit_Kr As String = ""
        Dim PS_SumZayavKr As String = ""
        Dim PS_Graf127_Kr As String = ""
        Dim PS_Graf128_Kr As String = ""
        Dim Graf_Pogasch211_Kr As String = ""
        Dim Graf_CelVozvrat211_Kr As String = ""
        Dim PS_Invest_Kr As String = ""
        Dim PS_SumKredita As String = ""

        ' Repeated groups are kept as parallel arrays that start with one empty slot (UBound 0). A
        ' group-start tag grows every array of its group by one and writes at UBound - 1. After n
        ' entries UBound is n, the entries sit at 0..n-1, and the last slot stays empty, which is
        ' why the loops after reading stop at UBound - 1.
        Dim N_GenDogovor_Kr() As String
        ReDim N_GenDogovor_Kr(0)
        Dim DATE_GenDogovor_Kr() As String
        ReDim DATE_GenDogovor_Kr(0)
        Dim VALUT_7_dop() As String
        ReDim VALUT_7_dop(0)
        ' Group opened by D104 and filled by D105–D112; all nine arrays are grown together so each
        ' field has a slot at the same index.
        Dim N_DopDogovor_Kr() As String
        ReDim N_DopDogovor_Kr(0)
        Dim DATE_DopDogovor_Kr() As String
        ReDim DATE_DopDogovor_Kr(0)
        Dim CEL_KREDITA() As String
        ReDim CEL_KREDITA(0)
        Dim PR_VOZRAST_SROK_VOZNIKNIKNOVENIJA() As String
        ReDim PR_VOZRAST_SROK_VOZNIKNIKNOVENIJA(0)
        Dim DATE_VOZNIK_PR1() As String
        ReDim DATE_VOZNIK_PR1(0)
        Dim DATE_VOZNIK_PR2() As String
        ReDim DATE_VOZNIK_PR2(0)
        Dim SUM_IN_NAC_Dop() As String
        ReDim SUM_IN_NAC_Dop(0)
        Dim SUM_IN_UCHREDIT95_Dop() As String
        ReDim SUM_IN_UCHREDIT95_Dop(0)
        Dim D112_Dop() As String
        ReDim D112_Dop(0)

        ' Group opened by D113 and filled by D114–D117.
        Dim PS_Date_KorDT300() As String
        ReDim PS_Date_KorDT300(0)
        Dim PS_Date_PR300() As String
        ReDim PS_Date_PR300(0)
        Dim PS_Val_PR300() As String
        ReDim PS_Val_PR300(0)
        Dim PS_Country300() As String
        ReDim PS_Country300(0)
        Dim PS_ValOper300() As String
        ReDim PS_ValOper300(0)

        ' Group opened by D118 and filled by D119–D122.
        Dim PS_Date_Oplata104() As String
        ReDim PS_Date_Oplata104(0)
        Dim PS_N_Oplata104() As String
        ReDim PS_N_Oplata104(0)
        Dim CodeVal_Oplata200() As String
        ReDim CodeVal_Oplata200(0)
        Dim PS_Val_SumZad104() As String
        ReDim PS_Val_SumZad104(0)
        Dim PS_Val_VidZad104() As String
        ReDim PS_Val_VidZad104(0)

        ' Group opened by D123 and filled by D124–D126.
        Dim PS_Date_PER200() As String
        ReDim PS_Date_PER200(0)
        Dim PS_N_PER200() As String
        ReDim PS_N_PER200(0)
        Dim PS_Val_VidZad200() As String
        ReDim PS_Val_VidZad200(0)
        Dim PS_Val_PrVozvr200() As String
        ReDim PS_Val_PrVozvr200(0)

        ' Group opened by D135 and filled by D136–D140.
        Dim SUBSIDIA() As String
        ReDim SUBSIDIA(0)
        Dim Data56_57() As String
        ReDim Data56_57(0)
        Dim text22_23() As String
        ReDim text22_23(0)
        Dim text29_35() As String
        ReDim text29_35(0)
        Dim text31_33() As String
        ReDim text31_33(0)
        Dim text32_34() As String
        ReDim text32_34(0)

        ' Group opened by D142 and filled by D143–D145. Tag numbers are offset from the array
        ' names: D142 text goes to D144_Izm, D143 to D145_Izm, D144 to BSUM_KR_Subsid and D145 to
        ' BSUM_KR_Subsid_ISPOLN.
        Dim D144_Izm() As String
        ReDim D144_Izm(0)
        Dim D145_Izm() As String
        ReDim D145_Izm(0)
        Dim BSUM_KR_Subsid() As String
        ReDim BSUM_KR_Subsid(0)
        Dim BSUM_KR_Subsid_ISPOLN() As String
        ReDim BSUM_KR_Subsid_ISPOLN(0)

        ' Group opened by D201 and filled by D202–D211 and D298; the arrays share one index per
        ' payment entry.
        Dim PayOplata200() As String
        ReDim PayOplata200(0)
        Dim CPC_VozTreb() As String
        ReDim CPC_VozTreb(0)
        Dim N_OPLATA200() As String
        ReDim N_OPLATA200(0)
        Dim Date_OPLATA200() As String
        ReDim Date_OPLATA200(0)
        Dim PayDate_OublataZadol() As String
        ReDim PayDate_OublataZadol(0)
        Dim PayCodeVal_Oplata200() As String
        ReDim PayCodeVal_Oplata200(0)
        Dim PaySum_OublataZadol() As String
        ReDim PaySum_OublataZadol(0)
        Dim PayNum_OublataZadol() As String
        ReDim PayNum_OublataZadol(0)
        Dim PayVid_OublataZadol() As String
        ReDim PayVid_OublataZadol(0)
        Dim Merop_OublataZadol() As String
        ReDim Merop_OublataZadol(0)
        Dim PaySumKonver() As String
        ReDim PaySumKonver(0)
        Dim PaySited_OublataZadol() As String
        ReDim PaySited_OublataZadol(0)
        Dim PayPrim_OublataZadol() As String
        ReDim PayPrim_OublataZadol(0)
        Dim PaySumZadol() As String
        ReDim PaySumZadol(0)
        Dim D298_oplata() As String
        ReDim D298_oplata(0)

        ' Group opened by D301 and filled by D302–D310 and D398; the arrays share one index per
        ' entry.
        Dim Code_IZMEN_ZADOL() As String
        ReDim Code_IZMEN_ZADOL(0)
        Dim Date_IZMEN_ZADOL() As String
        ReDim Date_IZMEN_ZADOL(0)
        Dim N_IZMEN_ZADOL() As String
        ReDim N_IZMEN_ZADOL(0)
        Dim Code_Ispoln_300() As String
        ReDim Code_Ispoln_300(0)
        Dim Data_Iskl_300() As String
        ReDim Data_Iskl_300(0)
        Dim CodeVal_300() As String
        ReDim CodeVal_300(0)
        Dim D305_Dog_COUNTRY() As String
        ReDim D305_Dog_COUNTRY(0)
        Dim D306_Dog_VALUTA_OPERACII() As String
        ReDim D306_Dog_VALUTA_OPERACII(0)
        Dim D307_Dog_SUMMA() As String
        ReDim D307_Dog_SUMMA(0)
        Dim D308_Dog_KODVAL() As String
        ReDim D308_Dog_KODVAL(0)
        Dim Numer_Iskl_300() As String
        ReDim Numer_Iskl_300(0)
        Dim Sum_OsnDolg_300() As String
        ReDim Sum_OsnDolg_300(0)
        Dim D309_Dog_PRICHINA() As String
        ReDim D309_Dog_PRICHINA(0)
        Dim D310_Dog_NISPOLN_SUM() As String
        ReDim D310_Dog_NISPOLN_SUM(0)
        Dim D398_Dog_CASE() As String
        ReDim D398_Dog_CASE(0)

        ' New upper bound computed at each group-start tag and applied to every array of that
        ' group.
        Dim i_D4 As Integer


        Dim i As Integer
        Dim j As Integer

        ' s1 keeps the last non-empty node name and s2 the current node's value. Text nodes have
        ' an empty name, so when text arrives s1 still names the element that encloses it.
        Dim s1 As String = ""
        Dim s2 As String = ""

        ' Holds the regn0 attribute of the most recent Rec element that carried one. It persists
        ' across records, so a Rec without regn0 keeps the previous value. It is stamped into each
        ' D201 and D301 entry.
        Dim ATTR_register As String = ""

        ' Whitespace nodes are dropped and names are read as written, without namespace
        ' processing. With no resolver, external resources referenced by the file are not fetched.
        Dim xmlTextReader_VBK As New System.Xml.XmlTextReader(CurFileXmlName)
        xmlTextReader_VBK.WhitespaceHandling = Xml.WhitespaceHandling.None
        xmlTextReader_VBK.Namespaces = False
        xmlTextReader_VBK.XmlResolver = Nothing

        Try
            Do While (xmlTextReader_VBK.Read())
                ' MoveToContent skips to the next element, end tag or text node; its XmlNodeType
                ' result converts to False only for None, at end of input.
                If Convert.ToBoolean(xmlTextReader_VBK.MoveToContent()) Then
                    ' End tags also carry a name and overwrite s1; a text node keeps the name set
                    ' by the start tag just before it.
                    If xmlTextReader_VBK.Name.Trim.Length > 0 Then
                        s1 = xmlTextReader_VBK.Name
                    End If
                    'Если Тег ЗАПИСЬ то читаем атрибуты
                    If s1 = "Rec" Then
                        ' Only the start tag of Rec has attributes; on its end tag GetAttribute
                        ' returns Nothing and ATTR_register is left unchanged.
                        If IsNothing(xmlTextReader_VBK.GetAttribute("regn0")) = False Then
                            ATTR_register = xmlTextReader_VBK("regn0").ToString
                        End If
                    End If

                    ' Element and end-tag nodes have an empty Value, so only non-blank text
                    ' reaches the Select Case. The text is stored untrimmed.
                    s2 = xmlTextReader_VBK.Value
                    If s2.Trim.Length > 0 Then

                        ' выводим содержимое элементов
                        ' Если содерж эл-та не пробел или пустая строка
                        Select Case s1
                            Case "Bank"
                                NAME_BANKZ = s2
                            Case "Pasport"
                                PASPORT_KR = s2

                            Case "Date"

                                DATE_KR = s2

                            Case "Resident"
                                RESIDENT_KR = s2

                            Case "Subject"
                                D3_Kr = s2
                            Case "Rajon"
                                RAJON_KR = s2

                            Case "Gorod"
                                NP_KR = s2
                            Case "NPunkt"
                                NPUNKT_KR = s2

                            Case "Ulica"
                                STREET_KR = s2
                            Case "Dom"
                                DOM_KR = s2
                            Case "Korpus"
                                STR_KR = s2
                            Case "Ofis"
                                OFIS_KR = s2
                            Case "RegNum"
                                REG_N_KR = s2
                            Case "Inn"

                                D0_kr = s2

                            Case "Pasport0"
                                PASPORT0_KR = s2

                            ' D127–D133 are single-valued header fields despite their numbered
                            ' names; they do not open or fill any array group.
                            Case "D127"
                                PS_Bic_Kr = s2
                            Case "D128"
                                PS_Pol_Kr = s2
                            Case "D129"
                                PS_DateZayavdo_Kr = s2
                            Case "D130"
                                PS_SubjKredit_Kr = s2
                            Case "D131"
                                PS_SumZayavKr = s2
                            Case "D132"
                                PS_Graf127_Kr = s2
                            Case "D133"
                                PS_Graf128_Kr = s2
                            Case "GR11"
                                Graf_Pogasch211_Kr = s2
                            Case "GR12"
                                Graf_CelVozvrat211_Kr = s2
                            Case "Invest"
                                PS_Invest_Kr = s2
                            Case "Sum"
                                PS_SumKredita = s2

                                '-----Блок 100 
                            Case "D101"
                                ' Worked example: the first D101 finds UBound 0, resizes the trio
                                ' to indices 0..1 and writes index 0. A second D101 resizes to
                                ' 0..2 and writes index 1. D102 and D103 always write into the
                                ' entry opened by the latest D101.
                                i_D4 = UBound(N_GenDogovor_Kr) + 1
                                ReDim Preserve N_GenDogovor_Kr(i_D4)

                                ReDim Preserve VALUT_7_dop(i_D4)

                                ReDim Preserve DATE_GenDogovor_Kr(i_D4)

                                N_GenDogovor_Kr(UBound(N_GenDogovor_Kr) - 1) = s2

                            Case "D102"
                                ' A field tag seen before its group's start tag indexes -1. That
                                ' throws, and the Catch ends the method without loading anything.
                                VALUT_7_dop(UBound(VALUT_7_dop) - 1) = s2
                            Case "D103"
                                DATE_GenDogovor_Kr(UBound(DATE_GenDogovor_Kr) - 1) = s2

                            Case "D104"
                                i_D4 = UBound(N_DopDogovor_Kr) + 1
                                ReDim Preserve N_DopDogovor_Kr(i_D4)
                                ReDim Preserve DATE_DopDogovor_Kr(i_D4)
                                ReDim Preserve PR_VOZRAST_SROK_VOZNIKNIKNOVENIJA(i_D4)
                                ReDim Preserve CEL_KREDITA(i_D4)
                                ReDim Preserve DATE_VOZNIK_PR1(i_D4)
                                ReDim Preserve DATE_VOZNIK_PR2(i_D4)
                                ReDim Preserve SUM_IN_NAC_Dop(i_D4)
                                ReDim Preserve SUM_IN_UCHREDIT95_Dop(i_D4)
                                ReDim Preserve D112_Dop(i_D4)

                                N_DopDogovor_Kr(UBound(N_DopDogovor_Kr) - 1) = s2
                            Case "D105"
                                DATE_DopDogovor_Kr(UBound(DATE_DopDogovor_Kr) - 1) = s2
                            Case "D106"
                                CEL_KREDITA(UBound(CEL_KREDITA) - 1) = s2

                            Case "D107"
                                PR_VOZRAST_SROK_VOZNIKNIKNOVENIJA(UBound(PR_VOZRAST_SROK_VOZNIKNIKNOVENIJA) - 1) = s2

                            Case "D108"
                                DATE_VOZNIK_PR1(UBound(DATE_VOZNIK_PR1) - 1) = s2

                            Case "D109"
                                DATE_VOZNIK_PR2(UBound(DATE_VOZNIK_PR2) - 1) = s2

                            Case "D110"
                                SUM_IN_NAC_Dop(UBound(SUM_IN_NAC_Dop) - 1) = s2

                            Case "D111"
                                SUM_IN_UCHREDIT95_Dop(UBound(SUM_IN_UCHREDIT95_Dop) - 1) = s2

                            Case "D112"
                                D112_Dop(UBound(D112_Dop) - 1) = s2

                            Case "D118"
                                i_D4 = UBound(PS_Date_Oplata104) + 1

                                ReDim Preserve PS_Date_Oplata104(i_D4)
                                ReDim Preserve PS_N_Oplata104(i_D4)
                                ReDim Preserve CodeVal_Oplata200(i_D4)
                                ReDim Preserve PS_Val_SumZad104(i_D4)
                                ReDim Preserve PS_Val_VidZad104(i_D4)

                                PS_Date_Oplata104(UBound(PS_Date_Oplata104) - 1) = s2
                                ' Clearing the scalar copies per entry makes them reflect only the
                                ' latest D118 entry.
                                PS_CodeVal_Kr = ""
                                PS_SumZad_Kr = ""
                                PS_VidZad_Kr = ""
                            Case "D119"
                                PS_N_Oplata104(UBound(PS_N_Oplata104) - 1) = s2
                            Case "D120"
                                PS_CodeVal_Kr = ""
                                ' The currency code is kept only when its trimmed text is exactly
                                ' 10 characters. Otherwise the scalar stays cleared and the array
                                ' slot stays Nothing.
                                If s2.Trim.Length = 10 Then
                                    PS_CodeVal_Kr = s2
                                    CodeVal_Oplata200(UBound(CodeVal_Oplata200) - 1) = s2
                                End If
                            Case "D121"
                                PS_SumZad_Kr = s2
                                PS_Val_SumZad104(UBound(PS_Val_SumZad104) - 1) = s2
                            Case "D122"
                                PS_VidZad_Kr = s2
                                PS_Val_VidZad104(UBound(PS_Val_VidZad104) - 1) = s2


                            Case "D123"
                                i_D4 = UBound(PS_Date_PER200) + 1

                                ReDim Preserve PS_Date_PER200(i_D4)
                                ReDim Preserve PS_N_PER200(i_D4)
                                ReDim Preserve PS_Val_VidZad200(i_D4)
                                ReDim Preserve PS_Val_PrVozvr200(i_D4)

                                PS_Date_PER200(UBound(PS_Date_PER200) - 1) = s2
                            Case "D124"
                                PS_N_PER200(UBound(PS_N_PER200) - 1) = s2
                            Case "D125"
                                PS_Val_VidZad200(UBound(PS_Val_VidZad200) - 1) = s2
                            Case "D126"
                                PS_Val_PrVozvr200(UBound(PS_Val_PrVozvr200) - 1) = s2

                            Case "D113"
                                i_D4 = UBound(PS_Date_KorDT300) + 1

                                ReDim Preserve PS_Date_KorDT300(i_D4)
                                ReDim Preserve PS_Date_PR300(i_D4)
                                ReDim Preserve PS_Val_PR300(i_D4)
                                ReDim Preserve PS_Country300(i_D4)
                                ReDim Preserve PS_ValOper300(i_D4)
                                PS_Date_KorDT300(UBound(PS_Date_KorDT300) - 1) = s2
                            Case "D114"
                                PS_Date_PR300(UBound(PS_Date_PR300) - 1) = s2
                            Case "D115"
                                PS_Val_PR300(UBound(PS_Val_PR300) - 1) = s2

                            Case "D116"
                                PS_Country300(UBound(PS_Country300) - 1) = s2
                            Case "D117"
                                PS_ValOper300(UBound(PS_ValOper300) - 1) = s2


                            Case "D135"
                                i_D4 = UBound(SUBSIDIA) + 1
                                ReDim Preserve SUBSIDIA(i_D4)
                                ReDim Preserve Data56_57(i_D4)
                                ReDim Preserve text22_23(i_D4)
                                ReDim Preserve text29_35(i_D4)
                                ReDim Preserve text31_33(i_D4)
                                ReDim Preserve text32_34(i_D4)

                                SUBSIDIA(UBound(SUBSIDIA) - 1) = s2
                            Case "D136"
                                Data56_57(UBound(Data56_57) - 1) = s2
                            Case "D137"
                                text22_23(UBound(text22_23) - 1) = s2

                            Case "D138"
                                text29_35(UBound(text29_35) - 1) = s2
                            Case "D139"
                                text31_33(UBound(text31_33) - 1) = s2
                            Case "D140"
                                ' D140 is the only field tag checked against arriving before its
                                ' group start; with UBound 0 its value is dropped instead of
                                ' throwing.
                                If UBound(text32_34) > 0 Then
                                    text32_34(UBound(text32_34) - 1) = s2
                                End If
                            Case "D142"
                                i_D4 = UBound(D144_Izm) + 1
                                ReDim Preserve D144_Izm(i_D4)
                                ReDim Preserve D145_Izm(i_D4)
                                ReDim Preserve BSUM_KR_Subsid(i_D4)
                                ReDim Preserve BSUM_KR_Subsid_ISPOLN(i_D4)
                                D144_Izm(UBound(D144_Izm) - 1) = s2
                            Case "D143"
                                D145_Izm(UBound(D145_Izm) - 1) = s2
                            Case "D144"
                                BSUM_KR_Subsid(UBound(BSUM_KR_Subsid) - 1) = s2
                            Case "D145"
                                BSUM_KR_Subsid_ISPOLN(UBound(BSUM_KR_Subsid_ISPOLN) - 1) = s2

                                '----Блок 200

                            Case "D201"
                                ' The new size is taken from CPC_VozTreb, and all fifteen arrays
                                ' are grown together so they share that UBound.
                                i_D4 = UBound(CPC_VozTreb) + 1
                                ReDim Preserve PayOplata200(i_D4)
                                ReDim Preserve CPC_VozTreb(i_D4)
                                ReDim Preserve N_OPLATA200(i_D4)
                                ReDim Preserve Date_OPLATA200(i_D4)
                                ReDim Preserve PayDate_OublataZadol(i_D4)
                                ReDim Preserve PayCodeVal_Oplata200(i_D4)
                                ReDim Preserve PaySum_OublataZadol(i_D4)
                                ReDim Preserve PayNum_OublataZadol(i_D4)
                                ReDim Preserve PayVid_OublataZadol(i_D4)
                                ReDim Preserve Merop_OublataZadol(i_D4)
                                ReDim Preserve PaySumKonver(i_D4)
                                ReDim Preserve PaySited_OublataZadol(i_D4)
                                ReDim Preserve PayPrim_OublataZadol(i_D4)
                                ReDim Preserve PaySumZadol(i_D4)
                                ReDim Preserve D298_oplata(i_D4)

                                CPC_VozTreb(UBound(CPC_VozTreb) - 1) = s2
                                ' Stamps the entry with the regn0 of the Rec element being read
                                ' when D201 appears.
                                PayOplata200(UBound(PayOplata200) - 1) = ATTR_register

                            Case "D202"
                                N_OPLATA200(UBound(N_OPLATA200) - 1) = s2
                            Case "D203"
                                Date_OPLATA200(UBound(Date_OPLATA200) - 1) = s2
                            Case "D204"
                                PayDate_OublataZadol(UBound(PayDate_OublataZadol) - 1) = s2
                                ' Example: trimmed text "1234567" (7 characters) gives the code
                                ' "12345". Text whose trimmed length is 5 or fewer is stored as
                                ' read, including any surrounding spaces.
                                If s2.Trim.Length > 5 Then
                                    PayCodeVal_Oplata200(UBound(PayCodeVal_Oplata200) - 1) = s2.Trim.Substring(0, 5)
                                Else
                                    PayCodeVal_Oplata200(UBound(PayCodeVal_Oplata200) - 1) = s2
                                End If

                            Case "D205"
                                PaySum_OublataZadol(UBound(PaySum_OublataZadol) - 1) = s2

                            Case "D206"
                                PayNum_OublataZadol(UBound(PayNum_OublataZadol) - 1) = s2
                            Case "D207"
                                PayVid_OublataZadol(UBound(PayVid_OublataZadol) - 1) = s2
                            Case "D208"
                                Merop_OublataZadol(UBound(Merop_OublataZadol) - 1) = s2
                            Case "D209"
                                PaySited_OublataZadol(UBound(PaySited_OublataZadol) - 1) = s2
                            Case "D210"
                                PayPrim_OublataZadol(UBound(PayPrim_OublataZadol) - 1) = s2
                            Case "D211"
                                PaySumZadol(UBound(PaySumZadol) - 1) = s2
                            Case "D298"
                                D298_oplata(UBound(D298_oplata) - 1) = s2

                                '----Блок 300
                            Case "D301"
                                ' All fifteen arrays grow off Date_IZMEN_ZADOL's UBound. The loop
                                ' after reading uses Code_Ispoln_300's UBound, which is the same.
                                i_D4 = UBound(Date_IZMEN_ZADOL) + 1

                                ReDim Preserve Code_IZMEN_ZADOL(i_D4)
                                ReDim Preserve Date_IZMEN_ZADOL(i_D4)
                                ReDim Preserve N_IZMEN_ZADOL(i_D4)
                                ReDim Preserve Code_Ispoln_300(i_D4)
                                ReDim Preserve Data_Iskl_300(i_D4)
                                ReDim Preserve CodeVal_300(i_D4)
                                ReDim Preserve D305_Dog_COUNTRY(i_D4)
                                ReDim Preserve D306_Dog_VALUTA_OPERACII(i_D4)
                                ReDim Preserve D307_Dog_SUMMA(i_D4)
                                ReDim Preserve D308_Dog_KODVAL(i_D4)
                                ReDim Preserve Numer_Iskl_300(i_D4)
                                ReDim Preserve Sum_OsnDolg_300(i_D4)
                                ReDim Preserve D309_Dog_PRICHINA(i_D4)
                                ReDim Preserve D310_Dog_NISPOLN_SUM(i_D4)
                                ReDim Preserve D398_Dog_CASE(i_D4)

                                Date_IZMEN_ZADOL(UBound(Date_IZMEN_ZADOL) - 1) = s2
                                ' Code_IZMEN_ZADOL takes the regn0 attribute current when D301 is
                                ' read, not tag text.
                                Code_IZMEN_ZADOL(UBound(Code_IZMEN_ZADOL) - 1) = ATTR_register
                            Case "D302"
                                N_IZMEN_ZADOL(UBound(N_IZMEN_ZADOL) - 1) = s2
                            Case "D303"
                                Code_Ispoln_300(UBound(Code_Ispoln_300) - 1) = s2

                            Case "D304"

                                ' Data_Iskl_300 keeps the raw text, which later selects the
                                ' migration call; CodeVal_300 gets a derived code.
                                Data_Iskl_300(UBound(Data_Iskl_300) - 1) = s2

                                ' Length tests use the trimmed text. Only a 4-character value
                                ' whose fourth character is 1 or 2 is shortened, to its first two
                                ' characters: "AB01" gives "AB". "AB03", 2- or 5-character values
                                ' and all other values are stored as read.
                                If s2.Trim.Length = 5 Then
                                    CodeVal_300(UBound(CodeVal_300) - 1) = s2
                                ElseIf s2.Trim.Length = 2 Then
                                    CodeVal_300(UBound(CodeVal_300) - 1) = s2

                                ElseIf s2.Trim.Length = 4 AndAlso (s2.Trim.Substring(3, 1) = "1" Or s2.Trim.Substring(3, 1) = "2") Then

                                    CodeVal_300(UBound(CodeVal_300) - 1) = s2.Trim.Substring(0, 2)
                                ElseIf s2.Trim.Length = 4 AndAlso (s2.Trim.Substring(3, 1) = "3" Or s2.Trim.Substring(3, 1) = "4") Then
                                    CodeVal_300(UBound(CodeVal_300) - 1) = s2

                                Else
                                    CodeVal_300(UBound(CodeVal_300) - 1) = s2
                                End If
                            Case "D305"
                                D305_Dog_COUNTRY(UBound(D305_Dog_COUNTRY) - 1) = s2
                            Case "D306"
                                D306_Dog_VALUTA_OPERACII(UBound(D306_Dog_VALUTA_OPERACII) - 1) = s2
                            Case "D307"
                                D307_Dog_SUMMA(UBound(D307_Dog_SUMMA) - 1) = s2


                            Case "D308"
                                D308_Dog_KODVAL(UBound(D308_Dog_KODVAL) - 1) = s2
                            Case "D309"
                                D309_Dog_PRICHINA(UBound(D309_Dog_PRICHINA) - 1) = s2
                            Case "D310"
                                D310_Dog_NISPOLN_SUM(UBound(D310_Dog_NISPOLN_SUM) - 1) = s2
                            Case "D398"
                                D398_Dog_CASE(UBound(D398_Dog_CASE) - 1) = s2

                        End Select
                        s1 = ""
                        s2 = ""
                    End If
                End If
            Loop
        Catch ex As Exception
            ' Any exception during reading is logged with its full text, and the method returns
            ' before any database step. The Finally still closes the reader.
            WriteError("Ошибка чтения XML-файла: " & vbNewLine & ex.ToString)
            Return
        Finally
            Try
                ' Errors from closing are swallowed so they cannot replace the exception being
                ' handled or turn a normal exit into a failure.
                xmlTextReader_VBK.Close()
            Catch ex As Exception
            End Try
        End Try

        'отмена предагрузки
        If CheckExistsPS_By_N_PS(PASPORT_KR, INL_KR, INID_PS_KR, i_INID_PS_KR) = False Then Return
        ' Saved here because i_INID_PS_KR is reassigned inside the loop below.
        CUR_CN_DCP_PS = i_INID_PS_KR


        'Проверить наличие док-та, удалить всю инф-цию до него
        If INL_KR > 0 Then Delete_PS_Inf_Before_Load(INL_KR, 1)

        ' Walks D104 entries from last to first; with no D104 the range -1 to 0 step -1 is empty.
        ' Each call also gets the first D101 number and date and the first D104 number and date
        ' (index 0) alongside entry j. A non-zero result ends the whole load, skipping the header
        ' row and every later section.
        For j = UBound(N_DopDogovor_Kr) - 1 To 0 Step -1
            If MigrateDOGOVOR_KREDIT_to_SQL(INID_PS_KR, CUR_CN_DCP_PS, j, PASPORT_KR, N_GenDogovor_Kr(0), DATE_GenDogovor_Kr(0), N_DopDogovor_Kr(0), DATE_DopDogovor_Kr(0), N_DopDogovor_Kr(j), DATE_DopDogovor_Kr(j), PR_VOZRAST_SROK_VOZNIKNIKNOVENIJA(j), DATE_VOZNIK_PR1(j), DATE_VOZNIK_PR2(j), SUM_IN_NAC_Dop(j), SUM_IN_UCHREDIT95_Dop(j), D112_Dop(j)) <> 0 Then Exit Sub
            'Reinicializacia elementa
            If j = UBound(N_DopDogovor_Kr) - 1 Then i_INID_PS_KR = CUR_CN_DCP_PS
            ' Example: with three D104 entries j runs 2, 1, 0. Only j = 2 gets the value saved
            ' above; after that call i_INID_PS_KR takes CUR_CN_DCP_PS, and j = 1 and 0 receive 0.
            CUR_CN_DCP_PS = 0

        Next

        ' Runs only with two or more D101 entries. Index 0 is skipped because the first D101 was
        ' already passed with each D104 call. Example: three D101 entries give UBound 3 and calls
        ' for i = 1 and 2. Entries with neither number nor date are skipped, and a failing call
        ' just moves on.
        If UBound(N_GenDogovor_Kr) > 1 Then
            For i = 1 To UBound(N_GenDogovor_Kr) - 1
                If IsNothing(N_GenDogovor_Kr(i)) And IsNothing(DATE_GenDogovor_Kr(i)) Then Continue For
                'Изменения по 100-К блоку
                If MigrateDOGOVOR_IN_PART_to_SQL(INID_PS_KR, i_INID_PS_KR, i, N_GenDogovor_Kr(i), DATE_GenDogovor_Kr(i)) <> 0 Then Continue For
            Next
        End If


        ' The header row goes in after the contract rows. Its result is not checked, so the
        ' sections below still run.
        If MigratePS_KREDIT_to_SQL(INL_KR, INID_PS_KR, i_INID_PS_KR, NAME_BANKZ, PASPORT_KR, DATE_KR, RESIDENT_KR, D3_Kr, RAJON_KR, NP_KR, NPUNKT_KR, STREET_KR, DOM_KR, STR_KR, OFIS_KR, REG_N_KR, D0_kr, PS_SumZad_Kr, PS_VidZad_Kr, PS_CodeVal_Kr, PASPORT0_KR, PS_Bic_Kr, PS_Pol_Kr, PS_DateZayavdo_Kr, PS_SubjKredit_Kr, PS_SumZayavKr, PS_Graf127_Kr, PS_Graf128_Kr, Graf_Pogasch211_Kr, Graf_CelVozvrat211_Kr, PS_Invest_Kr, PS_SumKredita, 1) <> 0 Then
        End If
        ' The remaining sections are all keyed by INL_KR, so nothing more is written when it is
        ' not positive here.
        If INL_KR <= 0 Then Return

        ' Each section below visits entries 0..UBound-1 and skips an entry only when all the
        ' fields it tests are Nothing. Return codes are ignored, so one failing entry does not
        ' stop the others.
        If UBound(PS_Date_Oplata104) > 0 Then
            For j = 0 To UBound(PS_Date_Oplata104) - 1

                If IsNothing(PS_Date_Oplata104(j)) And IsNothing(PS_N_Oplata104(j)) And IsNothing(CodeVal_Oplata200(j)) And IsNothing(PS_Val_SumZad104(j)) And IsNothing(PS_Val_VidZad104(j)) Then Continue For

                If MigratePS_PEREVOD_to_SQL(INL_KR, PS_Date_Oplata104(j), PS_N_Oplata104(j), CodeVal_Oplata200(j), PS_Val_SumZad104(j), PS_Val_VidZad104(j)) <> 0 Then
                End If
            Next
        End If

        ' A D123 entry is skipped only when its date, number, kind and return fields are all
        ' Nothing.
        If UBound(PS_Date_PER200) > 0 Then
            For j = 0 To UBound(PS_Date_PER200) - 1

                If IsNothing(PS_Date_PER200(j)) And IsNothing(PS_N_PER200(j)) And IsNothing(PS_Val_VidZad200(j)) And IsNothing(PS_Val_PrVozvr200(j)) Then Continue For

                If MigratePS_MOD_to_SQL(INL_KR, PS_Date_PER200(j), PS_N_PER200(j), PS_Val_VidZad200(j), PS_Val_PrVozvr200(j)) <> 0 Then
                End If
            Next
        End If

        ' The skip test looks at the D114, D115 and D116 fields only. An entry holding just its
        ' D113 and D117 values is skipped.
        If UBound(PS_Val_PR300) > 0 Then
            For j = 0 To UBound(PS_Val_PR300) - 1

                If IsNothing(PS_Date_PR300(j)) And IsNothing(PS_Val_PR300(j)) And IsNothing(PS_Country300(j)) Then Continue For

                If MigrateTranshK_to_SQL(INL_KR, PS_Date_PR300(j), PS_Val_PR300(j), PS_Country300(j), PS_ValOper300(j)) <> 0 Then
                End If
            Next
        End If

        ' Entries are skipped only when the D135 value is missing; the D136–D140 fields are passed
        ' even when Nothing.
        If UBound(SUBSIDIA) > 0 Then
            For j = 0 To UBound(SUBSIDIA) - 1

                If IsNothing(SUBSIDIA(j)) Then Continue For

                If MigrateGrafVozvr_to_SQL(INL_KR, SUBSIDIA(j), Data56_57(j), text22_23(j), text29_35(j), text31_33(j), text32_34(j)) <> 0 Then
                End If
            Next
        End If

        If UBound(D144_Izm) > 0 Then
            For j = 0 To UBound(D144_Izm) - 1

                If IsNothing(D144_Izm(j)) Then Continue For

                ' Every entry is sent with the D107 value of the first D104 entry (index 0), not a
                ' value of its own.
                If MigrateZaimK_to_SQL(INL_KR, D144_Izm(j), D145_Izm(j), PR_VOZRAST_SROK_VOZNIKNIKNOVENIJA(0), BSUM_KR_Subsid(j), BSUM_KR_Subsid_ISPOLN(j)) <> 0 Then
                End If
            Next
        End If


        ' Payment entries are sent without a skip test, together with the first D101 number and
        ' date and the regn0 stamped at D201.
        If UBound(N_OPLATA200) > 0 Then
            For j = 0 To UBound(N_OPLATA200) - 1
                If MigrateOPLATA_to_SQL(INL_KR, N_GenDogovor_Kr(0), DATE_GenDogovor_Kr(0), PayOplata200(j), CPC_VozTreb(j), N_OPLATA200(j), Date_OPLATA200(j), PayDate_OublataZadol(j), PayCodeVal_Oplata200(j), PaySum_OublataZadol(j), PayNum_OublataZadol(j), PayVid_OublataZadol(j), Merop_OublataZadol(j), PaySumKonver(j), PaySited_OublataZadol(j), PayPrim_OublataZadol(j), PaySumZadol(j), D298_oplata(j)) <> 0 Then
                End If
            Next
        End If

        If UBound(Code_Ispoln_300) > 0 Then
            For j = 0 To UBound(Code_Ispoln_300) - 1
                ' Routing uses the raw D304 text. "00151" or "00152" go to
                ' MigratePS_IZMEN_ZADOL_to_SQL, and any other value of trimmed length 2 goes to
                ' MigrateISPOLNEN_to_SQL. Everything else, including a missing D304 or " 00151"
                ' with a space, goes to MigrateSPR_CONFIRM_to_SQL. In Visual Basic, comparing
                ' Nothing with a string literal is False rather than an error, so a missing value
                ' falls through to the last branch.
                If Data_Iskl_300(j) = "00151" Or Data_Iskl_300(j) = "00152" Then


                    If MigratePS_IZMEN_ZADOL_to_SQL(INL_KR, Code_IZMEN_ZADOL(j), Date_IZMEN_ZADOL(j), Code_Ispoln_300(j), Data_Iskl_300(j), CodeVal_300(j), D307_Dog_SUMMA(j), D308_Dog_KODVAL(j), D309_Dog_PRICHINA(j), D398_Dog_CASE(j)) <> 0 Then
                    End If


                ElseIf Not IsNothing(Data_Iskl_300(j)) AndAlso Data_Iskl_300(j).Trim.Length = 2 Then
                    If MigrateISPOLNEN_to_SQL(INL_KR, Code_IZMEN_ZADOL(j), Date_IZMEN_ZADOL(j), Code_Ispoln_300(j), Data_Iskl_300(j), CodeVal_300(j), D307_Dog_SUMMA(j), D308_Dog_KODVAL(j), D309_Dog_PRICHINA(j), D398_Dog_CASE(j)) <> 0 Then
                    End If
                Else
                    ' This call also receives N_IZMEN_ZADOL, D305, D306, Numer_Iskl_300,
                    ' Sum_OsnDolg_300 and D310, which the two branches above do not pass.
                    If MigrateSPR_CONFIRM_to_SQL(INL_KR, Code_IZMEN_ZADOL(j), Date_IZMEN_ZADOL(j), N_IZMEN_ZADOL(j), Code_Ispoln_300(j), Data_Iskl_300(j), CodeVal_300(j), D305_Dog_COUNTRY(j), D306_Dog_VALUTA_OPERACII(j), D307_Dog_SUMMA(j), D308_Dog_KODVAL(j), Numer_Iskl_300(j), Sum_OsnDolg_300(j), D309_Dog_PRICHINA(j), D310_Dog_NISPOLN_SUM(j), D398_Dog_CASE(j)) <> 0 Then
                    End If
                End If
            Next
        End If
    End Sub

End Class
End Namespace
