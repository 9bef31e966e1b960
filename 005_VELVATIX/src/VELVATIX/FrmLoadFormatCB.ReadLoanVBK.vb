' Reads one XML file of credit-contract data, keeps its values in local strings and parallel
' arrays, and hands them to a chain of Migrate… calls. Parsing comes first: a forward-only
' XmlTextReader pairs each text value with the most recent element name, and the tags P01, P04,
' P13, P18, P22 and P32 each open a new record in their own group of arrays. After the reader is
' closed, CheckExistsPS_By_N_PS is consulted with the Pasport value, Delete_PS_Inf_Before_Load
' runs when IfPerezagruzka is positive, contracts are migrated from the last read to the first,
' and MigratePS_KREDIT_to_SQL writes the header. The detail groups (terms, schedule, payments,
' debt changes) are loaded only when IfPerezagruzka is positive. A read error is logged through
' WriteError and ends the method before any database call.
Imports System.xml
Namespace VELVATIX
Partial Public Class FrmLoadFormatCB
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Works in two phases in fixed order: the whole file is parsed into locals before any Migrate
    ''' call, so a file that fails to parse leads to no delete and no writes.
    ''' </summary>
    Private Sub ReadVBK_Kredit(ByVal CurFileXmlName As String)
        'Этот XML-файл содержит данные по одному Банку-поставщику
        Dim k As Integer
        ' These start at zero, and whatever CheckExistsPS_By_N_PS leaves in them steers the rest.
        ' If IfPerezagruzka is still 0 afterwards, nothing is deleted and the method returns right
        ' after the header call.
        Dim IndexPacketVPS As Integer = 0
        Dim NomerPacketVVPS As Integer = 0
        Dim NewCount As Integer = 0
        Dim Index As Integer
        Dim IfPerezagruzka As Integer = 0

        'DOGOVOR
        Dim N_DOGOVOR_KRED(0), VID_KREDIT(0), DATE_KREDIT(0), SUMMA(0), SUMMA_VALUTA(0) As String
        ' Each array group is declared with one slot (index 0) and is grown together by its
        ' group's opening tag. UBound of any array therefore equals the number of records opened,
        ' and the last slot is always left empty.
        Dim KOD_VALUTA(0), KOD_STRANA(0), KATEG_ZAEMSHIKA(0), KATEG_KREDIT_LINII(0) As String
        Dim NOMER_INFORM(0), SPRAV_DATE(0), NOMER_VERSII_INFORM(0) As String
        Dim SROK_DOGOVOR(0), DATE_KREDIT_LINII_1(0), DATE_KREDIT_LINII_2(0), SROK_DOGOVOR_TIP(0), NUM_V_RAZRESHENIE(0) As String
        Dim ZAEMSHIK_SROK_DOGOVOR_KRED(0), ZAEMSHIK_SROK_DOGOVOR_KRED_TIP(0), SROK_DATE(0) As String
        Dim SUMMA_IZMEN_ZADOLJ(0), KOD_IZMEN_ZADOLJ(0), SUMMA_IZMEN_ZADOLJ_VALUTA(0), KOD_VALUTA_IZMEN_ZADOLJ(0), PRICHINA_IZMEN_ZADOLJ(0) As String
        Dim SUMMA_KRED_SOD_NACH(0), KOD_VALUTA_PROC_STAVKA(0), PROC_STAVKA(0), KOMISSIONNIJE(0), FAKT_SROK_KRED_GASHEN(0) As String
        Dim SUMMA_KRED_SOD_NACH_VALUTA(0), KREDIT_DATE_PLAN(0), KREDIT_DATE_ZADERZHKI(0), TIP_IZMENEN_USLOVIY(0), KOEF_KACHESTVA_PSSUDY(0) As String

        'Bank
        Dim NAME_BANK_POST As String = ""
        'Pasport
        Dim K02_VID_ID_DOC As String = ""
        ' No Select case assigns K03_SERIA_NOMER, nor the PS and IZM fields declared below, so
        ' they reach MigratePS_KREDIT_to_SQL as empty strings.
        Dim K03_SERIA_NOMER As String = ""
        'Resident
        Dim K01_REZIDENT As String = ""
        'Subject
        Dim K06_COD_SUB_PS As String = ""
        'Rajon
        Dim K09_COD_RAJON As String = ""
        'Gorod
        Dim K10_COD_CITY As String = ""
        'NPunkt
        Dim K11_COD_V_G_S As String = ""
        'Ulica
        Dim K12_NAME_STREET As String = ""
        'Dom
        Dim K13_NUM_BUILD As String = ""
        'Korpus
        Dim K14_KORPUS As String = ""
        'Ofis
        Dim K15_OFIS As String = ""
        'RegNum
        Dim K17_REG_NUM_LIC_UR As String = ""
        'DateReestr
        Dim VV_DATE_REG As String = ""
        'Inn
        Dim K21_INN As String = ""
        'Pasport2
        Dim K26_NAME_BOS_ORG As String = ""
        'PS
        Dim N_PS_VERSIJA As String = ""
        Dim N_PS_NSVERSIJA As String = ""
        Dim INDEX_TYPEDOC As String = ""
        Dim DATE_PS As String = ""
        Dim PS_CORRECTION_STATUS As String = ""
        Dim IZM_NOMER_PS As String = ""
        Dim IZM_VERSIJA_PS As String = ""
        Dim IZM_NSVERSIJA_PS As String = ""
        Dim IZM_DATE_IZMEN_PS As String = ""
        Dim INDEX_VID As String = ""
        Dim VID_PODACHI_STATUS As String = ""
        Dim K04_REGNUM As String = ""
        Dim NAME_BANK_INST As String = ""
        Dim N_FAKTOR_DOG As String = ""
        Dim VID_DOGOVORA As String = ""
        Dim KOMMENTARIJ_DOG As String = ""
        Dim PS_PRIMECHANIE As String = ""
        '
        Dim CurNameTagXML As String = ""
        Dim CurValueTagXML As String = ""

        ' Opens the file by path; the reader holds the file until the Finally block closes it.
        Dim xrt As New XmlTextReader(CurFileXmlName)
        xrt.WhitespaceHandling = WhitespaceHandling.None
        ' With no resolver, external resources such as a referenced DTD are not fetched.
        xrt.XmlResolver = Nothing

        'Namespaces false  - Обработка идет без учета пространства имен
        xrt.Namespaces = False

        ' Any exception while reading is caught below. This includes an index out of range from a
        ' child tag that arrives before its group's opening tag: a P05 before any P04 writes to
        ' index UBound(0) - 1 = -1.
        Try
            Do While xrt.Read()
                ' MoveToContent skips comments and processing instructions and returns the node
                ' type. Convert.ToBoolean is True for any type other than None (0).
                If Convert.ToBoolean(xrt.MoveToContent) Then
                    ' Text nodes have an empty Name, so the name from the preceding start tag is
                    ' kept and the text is matched against it. For example, <P07>1500</P07> gives
                    ' Name "P07", then a text node with Value "1500".
                    If xrt.Name.Trim.Length > 0 Then CurNameTagXML = xrt.Name
                    CurValueTagXML = xrt.Value

                    ' Start tags and blank text carry no value and are skipped, so an empty
                    ' element never opens a record or fills a slot.
                    If CurValueTagXML.Trim.Length > 0 Then
                        Select Case CurNameTagXML
                            Case "Bank"
                                NAME_BANK_POST = CurValueTagXML
                            Case "Pasport"
                                K02_VID_ID_DOC = CurValueTagXML
                            Case "Resident"
                                K01_REZIDENT = CurValueTagXML
                            Case "Subject"
                                K06_COD_SUB_PS = CurValueTagXML
                            Case "Rajon"
                                K09_COD_RAJON = CurValueTagXML
                            Case "Gorod"
                                K10_COD_CITY = CurValueTagXML
                            Case "NPunkt"
                                K11_COD_V_G_S = CurValueTagXML
                            Case "Ulica"
                                K12_NAME_STREET = CurValueTagXML
                            Case "Dom"
                                K13_NUM_BUILD = CurValueTagXML
                            Case "Korpus"
                                K14_KORPUS = CurValueTagXML
                            Case "Ofis"
                                K15_OFIS = CurValueTagXML
                            Case "RegNum"
                                K17_REG_NUM_LIC_UR = CurValueTagXML
                            Case "DateReestr"
                                VV_DATE_REG = CurValueTagXML
                            Case "Inn"
                                K21_INN = CurValueTagXML
                            Case "Pasport2"
                                K26_NAME_BOS_ORG = CurValueTagXML

                            'DOGOVOR#######################################################
                            Case "P01"
                                ' P01 grows NOMER_INFORM, NOMER_VERSII_INFORM and SPRAV_DATE by
                                ' one and writes into the slot before the new empty last one. For
                                ' example, the first P01 makes size 2 and writes index 0; a second
                                ' P01 makes size 3 and writes index 1.
                                Index = UBound(NOMER_INFORM, 1) + 1
                                ReDim Preserve NOMER_INFORM(Index), NOMER_VERSII_INFORM(Index), SPRAV_DATE(Index)
                                NOMER_INFORM(UBound(NOMER_INFORM, 1) - 1) = CurValueTagXML
                            Case "P02"
                                ' Follow-up tags write into UBound - 1, the record most recently
                                ' opened by their group's opening tag; a repeated follow-up tag
                                ' overwrites that slot.
                                NOMER_VERSII_INFORM(UBound(NOMER_VERSII_INFORM, 1) - 1) = CurValueTagXML
                            Case "P03"
                                SPRAV_DATE(UBound(SPRAV_DATE, 1) - 1) = CurValueTagXML

                            Case "P04"
                                ' P04 opens a contract record across all nine contract arrays.
                                ' Later code treats index 0 as the first contract and UBound - 1
                                ' as the last.
                                Index = UBound(N_DOGOVOR_KRED, 1) + 1
                                ReDim Preserve N_DOGOVOR_KRED(Index), VID_KREDIT(Index), SUMMA(Index), DATE_KREDIT(Index), SUMMA_VALUTA(Index)
                                ReDim Preserve KOD_VALUTA(Index), KOD_STRANA(Index), KATEG_KREDIT_LINII(Index), KATEG_ZAEMSHIKA(Index)
                                N_DOGOVOR_KRED(UBound(N_DOGOVOR_KRED, 1) - 1) = CurValueTagXML
                            Case "P05"
                                VID_KREDIT(UBound(VID_KREDIT, 1) - 1) = CurValueTagXML
                            Case "P06"
                                DATE_KREDIT(UBound(DATE_KREDIT, 1) - 1) = CurValueTagXML
                            Case "P07"
                                SUMMA(UBound(SUMMA, 1) - 1) = CurValueTagXML
                            Case "P08"
                                SUMMA_VALUTA(UBound(SUMMA_VALUTA, 1) - 1) = CurValueTagXML
                            Case "P09"
                                KOD_VALUTA(UBound(KOD_VALUTA, 1) - 1) = CurValueTagXML
                            Case "P10"
                                KOD_STRANA(UBound(KOD_STRANA, 1) - 1) = CurValueTagXML
                            Case "P11"
                                KATEG_ZAEMSHIKA(UBound(KATEG_ZAEMSHIKA, 1) - 1) = CurValueTagXML
                            Case "P12"
                                KATEG_KREDIT_LINII(UBound(KATEG_KREDIT_LINII, 1) - 1) = CurValueTagXML

                            Case "P13"
                                ' P13 opens a term record that P14 to P17 fill.
                                Index = UBound(SROK_DOGOVOR, 1) + 1
                                ReDim Preserve SROK_DOGOVOR(Index), DATE_KREDIT_LINII_1(Index), DATE_KREDIT_LINII_2(Index), SROK_DOGOVOR_TIP(Index), NUM_V_RAZRESHENIE(Index)
                                SROK_DOGOVOR(UBound(SROK_DOGOVOR, 1) - 1) = CurValueTagXML
                            Case "P14"
                                DATE_KREDIT_LINII_1(UBound(DATE_KREDIT_LINII_1, 1) - 1) = CurValueTagXML
                            Case "P15"
                                DATE_KREDIT_LINII_2(UBound(DATE_KREDIT_LINII_2, 1) - 1) = CurValueTagXML
                            Case "P16"
                                NUM_V_RAZRESHENIE(UBound(NUM_V_RAZRESHENIE, 1) - 1) = CurValueTagXML
                            Case "P17"
                                SROK_DOGOVOR_TIP(UBound(SROK_DOGOVOR_TIP, 1) - 1) = CurValueTagXML

                            Case "P18"
                                ' P18 opens a schedule record that P19 to P21 fill; its own text
                                ' is not stored.
                                Index = UBound(ZAEMSHIK_SROK_DOGOVOR_KRED, 1) + 1
                                ReDim Preserve ZAEMSHIK_SROK_DOGOVOR_KRED(Index), ZAEMSHIK_SROK_DOGOVOR_KRED_TIP(Index), SROK_DATE(Index)
                            Case "P19"
                                ZAEMSHIK_SROK_DOGOVOR_KRED(UBound(ZAEMSHIK_SROK_DOGOVOR_KRED, 1) - 1) = CurValueTagXML
                            Case "P20"
                                ZAEMSHIK_SROK_DOGOVOR_KRED_TIP(UBound(ZAEMSHIK_SROK_DOGOVOR_KRED_TIP, 1) - 1) = CurValueTagXML
                            Case "P21"
                                SROK_DATE(UBound(SROK_DATE, 1) - 1) = CurValueTagXML

                            Case "P22"
                                ' P22 opens a payment record over ten arrays, including
                                ' KOEF_KACHESTVA_PSSUDY, which P27 fills.
                                Index = UBound(SUMMA_KRED_SOD_NACH, 1) + 1
                                ReDim Preserve SUMMA_KRED_SOD_NACH(Index), KOD_VALUTA_PROC_STAVKA(Index), PROC_STAVKA(Index), KOMISSIONNIJE(Index), FAKT_SROK_KRED_GASHEN(Index)
                                ReDim Preserve SUMMA_KRED_SOD_NACH_VALUTA(Index), KREDIT_DATE_PLAN(Index), KREDIT_DATE_ZADERZHKI(Index), TIP_IZMENEN_USLOVIY(Index), KOEF_KACHESTVA_PSSUDY(Index)
                                SUMMA_KRED_SOD_NACH(UBound(SUMMA_KRED_SOD_NACH, 1) - 1) = CurValueTagXML
                            Case "P23"
                                KOD_VALUTA_PROC_STAVKA(UBound(KOD_VALUTA_PROC_STAVKA, 1) - 1) = CurValueTagXML
                            Case "P24"
                                PROC_STAVKA(UBound(PROC_STAVKA, 1) - 1) = CurValueTagXML
                            Case "P25"
                                KOMISSIONNIJE(UBound(KOMISSIONNIJE, 1) - 1) = CurValueTagXML
                            Case "P26"
                                FAKT_SROK_KRED_GASHEN(UBound(FAKT_SROK_KRED_GASHEN, 1) - 1) = CurValueTagXML
                            Case "P27"
                                KOEF_KACHESTVA_PSSUDY(UBound(KOEF_KACHESTVA_PSSUDY, 1) - 1) = CurValueTagXML
                            Case "P28"
                                SUMMA_KRED_SOD_NACH_VALUTA(UBound(SUMMA_KRED_SOD_NACH_VALUTA, 1) - 1) = CurValueTagXML
                            Case "P29"
                                KREDIT_DATE_PLAN(UBound(KREDIT_DATE_PLAN, 1) - 1) = CurValueTagXML
                            Case "P30"
                                KREDIT_DATE_ZADERZHKI(UBound(KREDIT_DATE_ZADERZHKI, 1) - 1) = CurValueTagXML
                            Case "P31"
                                TIP_IZMENEN_USLOVIY(UBound(TIP_IZMENEN_USLOVIY, 1) - 1) = CurValueTagXML

                            '=== Блок изменения задолженности ===
                            Case "P32"
                                ' P32 opens a debt-change record whose amount, code, currency
                                ' amount, currency code and reason come from P32 to P35 and Txt.
                                Index = UBound(SUMMA_IZMEN_ZADOLJ, 1) + 1
                                ReDim Preserve SUMMA_IZMEN_ZADOLJ(Index), KOD_IZMEN_ZADOLJ(Index), SUMMA_IZMEN_ZADOLJ_VALUTA(Index), KOD_VALUTA_IZMEN_ZADOLJ(Index), PRICHINA_IZMEN_ZADOLJ(Index)
                                SUMMA_IZMEN_ZADOLJ(UBound(SUMMA_IZMEN_ZADOLJ, 1) - 1) = CurValueTagXML
                            Case "P33"
                                KOD_IZMEN_ZADOLJ(UBound(KOD_IZMEN_ZADOLJ, 1) - 1) = CurValueTagXML
                            Case "P34"
                                SUMMA_IZMEN_ZADOLJ_VALUTA(UBound(SUMMA_IZMEN_ZADOLJ_VALUTA, 1) - 1) = CurValueTagXML
                            Case "P35"
                                KOD_VALUTA_IZMEN_ZADOLJ(UBound(KOD_VALUTA_IZMEN_ZADOLJ, 1) - 1) = CurValueTagXML
                            Case "Txt"
                                ' Any element named Txt lands here. It throws, and so ends
                                ' parsing, if no P32 came before it.
                                PRICHINA_IZMEN_ZADOLJ(UBound(PRICHINA_IZMEN_ZADOLJ, 1) - 1) = CurValueTagXML
                        End Select
                        ' Clearing the name after a value means a second text node under the same
                        ' element, such as text split by a comment, matches no case and is
                        ' dropped.
                        CurNameTagXML = ""
                        CurValueTagXML = ""
                    End If
                End If
            Loop
        Catch ex As Exception
            ' Logs the full exception and returns without touching the database; Finally still
            ' runs before the return.
            WriteError("Ошибка чтения XML-файла: " & vbCrLf & ex.ToString)
            Exit Sub
        Finally
            ' Errors while closing are swallowed so they cannot replace the original exception.
            Try
                xrt.Close()
            Catch ex As Exception
            End Try
        End Try

        'Общее: определение состояния перед загрузкой пакета форм
        If CheckExistsPS_By_N_PS(K02_VID_ID_DOC, IfPerezagruzka, IndexPacketVPS, NomerPacketVVPS) Then
        End If
        '
        NewCount = NomerPacketVVPS
        '
        If IfPerezagruzka > 0 Then
            ' Runs only for a positive IfPerezagruzka, and before every Migrate call below.
            Delete_PS_Inf_Before_Load(IfPerezagruzka, 1)
        End If
        '
        'DOGOVOR
        For k = UBound(N_DOGOVOR_KRED, 1) - 1 To 0 Step -1
            ' Each call gets the first report number, date, contract number and credit type (index
            ' 0), plus the k-th contract's own fields. A True result ends the method, skipping the
            ' header and detail loads. With no P04, UBound is 0 and the loop runs from -1 down to
            ' 0, that is, not at all.
            If MigrateDOGOVOR_KREDIT_to_SQL(IndexPacketVPS, NewCount, k, K02_VID_ID_DOC, NOMER_INFORM(0), SPRAV_DATE(0), N_DOGOVOR_KRED(0), VID_KREDIT(0), N_DOGOVOR_KRED(k), VID_KREDIT(k), SUMMA(k), SUMMA_VALUTA(k), KOD_VALUTA(k), KOD_STRANA(k), KATEG_KREDIT_LINII(k), KATEG_ZAEMSHIKA(k), ZAEMSHIK_SROK_DOGOVOR_KRED(0)) Then Exit Sub
            ' Only the first pass (highest k) copies NewCount back to NomerPacketVVPS, which later
            ' goes to MigratePS_KREDIT_to_SQL. For example, with 3 contracts and NomerPacketVVPS
            ' 7, k = 2 gets 7, then NomerPacketVVPS takes NewCount as it stands after that call.
            If k = (UBound(N_DOGOVOR_KRED, 1) - 1) Then NomerPacketVVPS = NewCount
            ' Zeroing here means k = 1 and k = 0 in that example are passed 0.
            NewCount = 0
        Next
        '
        If MigratePS_KREDIT_to_SQL(IfPerezagruzka, IndexPacketVPS, NomerPacketVVPS, K02_VID_ID_DOC, K03_SERIA_NOMER, K26_NAME_BOS_ORG, N_PS_VERSIJA, N_PS_NSVERSIJA, INDEX_TYPEDOC, DATE_PS, PS_CORRECTION_STATUS, IZM_NOMER_PS, IZM_VERSIJA_PS, IZM_NSVERSIJA_PS, IZM_DATE_IZMEN_PS, INDEX_VID, "", "", VID_PODACHI_STATUS, K04_REGNUM, NAME_BANK_INST, N_FAKTOR_DOG, VID_DOGOVORA, KOMMENTARIJ_DOG, PS_PRIMECHANIE, K01_REZIDENT, K21_INN, K17_REG_NUM_LIC_UR, VV_DATE_REG, K06_COD_SUB_PS, K09_COD_RAJON, K10_COD_CITY, K11_COD_V_G_S, K12_NAME_STREET, K13_NUM_BUILD, K14_KORPUS, K15_OFIS, 1) Then
        End If
        'Общее:
        If IfPerezagruzka <= 0 Then Exit Sub

        ' The detail groups below run only after the header call and only with a positive
        ' IfPerezagruzka. UBound > 0 means at least one P13 record was opened.
        If UBound(SROK_DOGOVOR, 1) > 0 Then
            For k = 0 To UBound(SROK_DOGOVOR, 1) - 1
                ' A record is skipped only when all four term fields are unset; NUM_V_RAZRESHENIE
                ' is not part of the test.
                If IsNothing(SROK_DOGOVOR(k)) And IsNothing(DATE_KREDIT_LINII_1(k)) And IsNothing(DATE_KREDIT_LINII_2(k)) And IsNothing(SROK_DOGOVOR_TIP(k)) Then
                Else
                    ' Every term record is paired with the last contract's sum, and Math.Max keeps
                    ' the index at 0 when there are no contracts. For example, 3 contracts give
                    ' UBound 3 and SUMMA(2); none gives SUMMA(0), which is unset.
                    If MigrateRAZRESH_to_SQL(IfPerezagruzka, _
                                            SROK_DOGOVOR(k), DATE_KREDIT_LINII_1(k), DATE_KREDIT_LINII_2(k), SROK_DOGOVOR_TIP(k), _
                                            SUMMA(Math.Max(UBound(SUMMA, 1) - 1, 0)), NUM_V_RAZRESHENIE(k)) Then
                    End If
                End If
            Next
        End If

        If UBound(SROK_DATE, 1) > 0 Then
            For k = 0 To UBound(SROK_DATE, 1) - 1
                ' Since P18 stores no text of its own, a schedule record is sent only if P20 or
                ' P21 filled it.
                If IsNothing(SROK_DATE(k)) And IsNothing(ZAEMSHIK_SROK_DOGOVOR_KRED_TIP(k)) Then
                Else
                    ' Every schedule record uses the first contract's sum, SUMMA(0), unlike the
                    ' last-contract sum used for term records.
                    If MigrateTranshK_to_SQL(IfPerezagruzka, _
                                        SROK_DATE(k), SUMMA(0), ZAEMSHIK_SROK_DOGOVOR_KRED_TIP(k)) Then
                    End If
                End If
            Next
        End If

        If UBound(SUMMA_KRED_SOD_NACH, 1) > 0 Then
            For k = 0 To UBound(SUMMA_KRED_SOD_NACH, 1) - 1
                ' Every payment record is sent with no emptiness check, together with the first
                ' report number and date.
                If MigrateOPLATA_to_SQL(IfPerezagruzka, _
                                    NOMER_INFORM(0), SPRAV_DATE(0), KOEF_KACHESTVA_PSSUDY(k), SUMMA_KRED_SOD_NACH(k), _
                                    KOD_VALUTA_PROC_STAVKA(k), PROC_STAVKA(k), KOMISSIONNIJE(k), FAKT_SROK_KRED_GASHEN(k), _
                                    SUMMA_KRED_SOD_NACH_VALUTA(k), KREDIT_DATE_PLAN(k), KREDIT_DATE_ZADERZHKI(k), TIP_IZMENEN_USLOVIY(k)) Then
                End If
            Next
        End If

        '=== Блок изменения задолженности ===
        If UBound(SUMMA_IZMEN_ZADOLJ, 1) > 0 Then
            ' A debt-change record is skipped when its code is unset, when its amount text is
            ' ВСЕГО in any case, or when its trimmed code is a lone X, Latin or Cyrillic. Those
            ' are two different characters that look alike.
            For k = 0 To UBound(SUMMA_IZMEN_ZADOLJ, 1) - 1
                '
                If Not IsNothing(KOD_IZMEN_ZADOLJ(k)) AndAlso _
                    SUMMA_IZMEN_ZADOLJ(k).ToString.ToUpper <> "ВСЕГО" AndAlso _
                    Not (KOD_IZMEN_ZADOLJ(k).Trim.ToUpper = "X" Or KOD_IZMEN_ZADOLJ(k).Trim.ToUpper = "Х") Then
                    ' The trimmed code length picks the target. Two characters go to
                    ' MigrateISPOLNEN_to_SQL, five are split by value below, and any other length
                    ' is only logged. For example, " 12 " trims to length 2.
                    If KOD_IZMEN_ZADOLJ(k).Trim.Length = 2 Then
                        If MigrateISPOLNEN_to_SQL(IfPerezagruzka, SUMMA(0), SUMMA_VALUTA(0), _
                                                    SUMMA_IZMEN_ZADOLJ(k), KOD_IZMEN_ZADOLJ(k), _
                                                    SUMMA_IZMEN_ZADOLJ_VALUTA(k), KOD_VALUTA_IZMEN_ZADOLJ(k), _
                                                    PRICHINA_IZMEN_ZADOLJ(k)) Then
                        End If
                    ElseIf KOD_IZMEN_ZADOLJ(k).Trim.Length = 5 Then
                        ' Only 00151 and 00152 go to MigratePS_IZMEN_ZADOL_to_SQL, and only 00153
                        ' and 00154 go to the call below. Any other five-character code, such as
                        ' 00155, reaches neither call and is not logged.
                        If KOD_IZMEN_ZADOLJ(k).Trim = "00151" Or KOD_IZMEN_ZADOLJ(k).Trim = "00152" Then
                            If MigratePS_IZMEN_ZADOL_to_SQL(IfPerezagruzka, SUMMA(0), _
                                                        SUMMA_VALUTA(0), _
                                                        SUMMA_IZMEN_ZADOLJ(k), KOD_IZMEN_ZADOLJ(k), _
                                                        SUMMA_IZMEN_ZADOLJ_VALUTA(k), KOD_VALUTA_IZMEN_ZADOLJ(k), _
                                                        PRICHINA_IZMEN_ZADOLJ(k)) Then
                            End If
                        End If

                        If KOD_IZMEN_ZADOLJ(k).Trim = "00153" Or KOD_IZMEN_ZADOLJ(k).Trim = "00154" Then
                            If MigrateISPOLNEN_153_154_to_SQL(IfPerezagruzka, SUMMA(0), _
                                                        SUMMA_VALUTA(0), _
                                                        SUMMA_IZMEN_ZADOLJ(k), KOD_IZMEN_ZADOLJ(k), _
                                                        SUMMA_IZMEN_ZADOLJ_VALUTA(k), KOD_VALUTA_IZMEN_ZADOLJ(k), _
                                                        PRICHINA_IZMEN_ZADOLJ(k)) Then
                            End If
                        End If
                    Else
                        ' The message gives the trimmed length, and the loop goes on with the next
                        ' record.
                        WriteError("Загрузка Исполнения (изменения задолженности): Код основания изменения задолженности должен быть 2 или 5 символов: " & CStr(KOD_IZMEN_ZADOLJ(k).Trim.Length))
                    End If
                End If
            Next
        End If
    End Sub
End Class
End Namespace
