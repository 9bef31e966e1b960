' Reads a contract-type VBK XML file with a streaming XmlTextReader, gathers its values into
' parallel string arrays grouped by section, and then writes them to SQL through the form's
' Migrate routines. While reading, each text node is routed by the name of the last element seen.
' Opening tags such as D101, D104, D110, D115, D201, D301, D402 and D422 grow their group's arrays
' by one, and the tags that follow fill that same record. The regn0 attribute of the latest Rec
' element is stamped onto payment, certificate and both IV groups. After a clean read,
' CheckExistsPS_By_N_PS must return True before anything is written; the writes then run in order:
' counterparties, contract parts, the header, and, when Contrident is positive, each section.
Imports System.Xml


Namespace VELVATIX
Partial Public Class FrmLoadFormatCB_138I
    Inherits System.Windows.Forms.Form

    'Чтение ВБК-файла Договоров Контракт
    Private Sub ReadVBK_Kontrakt(ByVal CurFileXmlName As String)
        ' iRes holds the return code of the latest Migrate call, where the checks below treat
        ' nonzero as failure; iRes_m is reused as the index of every write loop.
        Dim iRes, iRes_m As Integer

        'Временные переменные
        Dim I As Integer
        ' PSId goes to CheckExistsPS_By_N_PS and then to the counterparty, part and header writes;
        ' it stays 0 unless that call sets it.
        Dim PSId As Integer = 0
        ' IKod_Region_FSS is handed to dogId after the check, and after the counterparty loop it
        ' is the value the part and header writes receive.
        Dim IKod_Region_FSS As Integer = 0
        ' dogId is passed to each counterparty write and is reset to 0 once a write has succeeded.
        Dim dogId As Integer = 0
        ' Deleting old data and writing all sections happen only while Contrident is greater than
        ' 0; if the check leaves it at 0, only counterparties, parts and the header are written.
        Dim Contrident As Integer = 0

        Dim DogNum As String
        'Идентификаторы договоров
        Dim ContrFIOOtprav As String
        ' Each header field keeps only the last non-blank value of its tag, because every
        ' occurrence overwrites the previous one.
        Dim PS_IdentBank, PS_DataZap, PS_IdentPas, PS_Resident, PS_IdentRajona, PS_Gorod, _
            PS_NSelPunkt, PS_Ulica, PS_Dom, PS_Korp, PS_NOfis, PS_IdentViddeyatelnosti As String
        Dim PS_Inn, PS_PasportIsp, PS_Form_Sobstv, PS_Name_Sobstv, PS_PolnoeName_Sobstv As String
        Dim PS_DoxodyAktivi, PS_Prk95_14, PS_Period_Pl As String

        ' TagAtr remembers the most recent node name, so the text node that follows an element can
        ' be matched against that element's name.
        Dim TagAtr As String
        Dim TagVal As String
        ' regn0 keeps the attribute of the latest Rec that carried one and persists across later
        ' records until another Rec replaces it.
        Dim regn0 As String
        Dim XmlTextReader1 As XmlTextReader

        'ID-шники Прямых контрактов
        Dim ArrIdentC(), _
            ArrIdentN() As String

        'информация по договору
        Dim ArrData(), _
        ArrNomer(), _
        DogKodVal(), _
        NameKontrag(), _
        NameKontragCp(), _
        GRNKontrag(), _
        NDSKontrag() As String

        'Разделы-Переводы
        Dim ArrIdentPERD(), _
        ArrNomerPERD(), _
        ArrDataPERD(), _
        ArrNomerIPP(), _
        PerKodVal(), _
        PerSummaValut(), _
        PerKursVal(), _
        PerSummaRub(), _
        PerSummaUchet() As String

        'Разделы-ИВ-1
        Dim ArrIdentIV1(), _
        ArrNomerIV1(), _
        ArrDataIV1(), _
        ArrKodValIV1(), _
        ArrKursIV1(), _
        ArrSummaValIV1(), _
        ArrSummaRubIV1(), _
        ArrSummaUchetIV1(), _
        ArrDopInfIV1() As String


        'Разделы-ИВ-2
        Dim ArrIdentIV2(), _
        ArrNomerIV2(), _
        ArrDataIV2(), _
        ArrKodValIV2(), _
        ArrKursIV2(), _
        ArrPassPrExpIV2(), _
        ArrSumValTovIV2(), _
        ArrSumRubTovIV2() As String

        'Разделы-Оплаты
        Dim ArrIdentO(), _
        ArrNomerO(), _
        ArrDataO(), _
        ArrPole203O(), _
        ArrTrKodO(), _
        ArrTrKod5O(), _
        ArrPole205O(), _
        ArrPole206O(), _
        ArrPole207O(), _
        ArrPole208O(), _
        ArrPole209O(), _
        ArrPole210O(), _
        ArrPole211O(), _
        ArrPole212O(), _
        ArrPole298O() As String

        'Разделы-Справки попадают из Контракта

        Dim ArrNomerSprConfirm(), _
        ArrDatePodSprConfirm(), _
        ArrDataSprConfirm(), _
        ArrSumValSprConfirm(), _
        ArrVidValSprConfirm(), _
        ArrKursSprConfirm(), _
        ArrSumRubSprConfirm(), _
        ArrKodVvoza(), _
        ArrOpHar(), _
        ArrFioRukov(), _
        ArrKodValSprConfirm(), _
        ArrKursValSprConfirm(), _
        ArrSumSprConfirm(), _
        ArrPole312SprConfirm(), _
        ArrPole398SprConfirm() As String

        '
        Dim TmpwvalPerev, TmpwvalIPP, TmpwvalOpl As String

        ' Header strings start empty rather than Nothing, so a tag missing from the file reaches
        ' the header write as an empty string.
        PS_IdentBank = ""
        PS_IdentPas = ""
        PS_DataZap = ""
        PS_Resident = ""
        PS_IdentViddeyatelnosti = ""
        PS_IdentRajona = ""
        PS_Gorod = ""
        PS_NSelPunkt = ""
        PS_Ulica = ""
        PS_Dom = ""
        PS_Korp = ""
        PS_NOfis = ""
        DogNum = ""
        PS_Inn = ""
        TmpwvalIPP = ""
        TmpwvalOpl = ""
        TmpwvalPerev = ""
        PS_PasportIsp = ""
        PS_Form_Sobstv = ""
        PS_Name_Sobstv = ""
        ContrFIOOtprav = ""
        PS_PolnoeName_Sobstv = ""
        PS_DoxodyAktivi = ""
        PS_Prk95_14 = ""
        PS_Period_Pl = ""

        ' Every array starts with one slot (UBound 0). An opening tag grows its group by one and
        ' writes at UBound - 1, so after n records a group has filled slots 0..n-1 plus one spare
        ' trailing slot; the write loops therefore stop at UBound - 1.
        ReDim ArrIdentC(0)
        ReDim ArrData(0)
        ReDim ArrNomer(0)
        ReDim DogKodVal(0)
        ReDim NameKontrag(0)
        ReDim NameKontragCp(0)
        ReDim GRNKontrag(0)
        ReDim NDSKontrag(0)
        ReDim ArrIdentN(0)

        ' Transfer identity fields (D110-D114) and transfer amounts (D115-D118) are separate
        ' groups with their own counters, so their indexes line up only when both opening tags
        ' occur equally often.
        ReDim ArrIdentPERD(0)
        ReDim ArrDataPERD(0)
        ReDim ArrNomerPERD(0)
        ReDim ArrNomerIPP(0)
        ReDim PerKodVal(0)
        ReDim PerSummaValut(0)
        ReDim PerKursVal(0)
        ReDim PerSummaRub(0)
        ReDim PerSummaUchet(0)

        ReDim ArrIdentIV2(0)
        ReDim ArrNomerIV2(0)
        ReDim ArrDataIV2(0)
        ReDim ArrKodValIV2(0)
        ReDim ArrKursIV2(0)
        ReDim ArrPassPrExpIV2(0)
        ReDim ArrSumValTovIV2(0)
        ReDim ArrSumRubTovIV2(0)

        ReDim ArrIdentIV1(0)
        ReDim ArrNomerIV1(0)
        ReDim ArrDataIV1(0)
        ReDim ArrKodValIV1(0)
        ReDim ArrKursIV1(0)
        ReDim ArrSummaValIV1(0)
        ReDim ArrSummaRubIV1(0)
        ReDim ArrSummaUchetIV1(0)
        ReDim ArrDopInfIV1(0)

        ' All payment arrays grow together on D201, so any of them gives the record count; the
        ' write loop uses ArrDataO.
        ReDim ArrNomerO(0)
        ReDim ArrIdentO(0)
        ReDim ArrDataO(0)
        ReDim ArrPole203O(0)
        ReDim ArrTrKodO(0)
        ReDim ArrTrKod5O(0)
        ReDim ArrPole205O(0)
        ReDim ArrPole206O(0)
        ReDim ArrPole207O(0)
        ReDim ArrPole208O(0)
        ReDim ArrPole209O(0)
        ReDim ArrPole210O(0)
        ReDim ArrPole211O(0)
        ReDim ArrPole212O(0)
        ReDim ArrPole298O(0)

        'справки
        ReDim ArrKodVvoza(0)
        ReDim ArrNomerSprConfirm(0)
        ReDim ArrDatePodSprConfirm(0)
        ReDim ArrDataSprConfirm(0)
        ReDim ArrVidValSprConfirm(0)
        ReDim ArrOpHar(0)
        ReDim ArrFioRukov(0)
        ReDim ArrKodValSprConfirm(0)
        ReDim ArrKursValSprConfirm(0)
        ReDim ArrSumSprConfirm(0)
        ReDim ArrSumValSprConfirm(0)
        ReDim ArrKursSprConfirm(0)
        ReDim ArrSumRubSprConfirm(0)
        ReDim ArrPole312SprConfirm(0)
        ReDim ArrPole398SprConfirm(0)

        ' An empty TagAtr matches no Case, so text met before any element is ignored.
        TagAtr = ""
        TagVal = ""
        regn0 = ""


        ' With namespace processing off, Name is the raw name including any prefix, so a prefixed
        ' element would not match the Case labels below.
        XmlTextReader1 = New XmlTextReader(CurFileXmlName)
        'минимизировать количество запросов к диску
        XmlTextReader1.WhitespaceHandling = WhitespaceHandling.None
        'устанавливаем XmlTextReader так, чтобы он не обрабатывал пространства имен
        XmlTextReader1.Namespaces = False
        ' Any exception in the loop is logged and ends the method before any database call. One
        ' such exception is an index of -1, which comes from a follow-up tag such as D102 that
        ' arrives before its group's opening tag.
        Try
            'Читаем файл, пока не дойдем до конца
            While XmlTextReader1.Read()

                'Проверяем, что это элемент и в нем есть значимые данные
                If XmlTextReader1.MoveToContent Then

                    'Проверяем, не начало ли это нового элемента
                    If XmlTextReader1.Name.Trim.Length > 0 Then
                        ' Element and end-element nodes carry a name, but text nodes do not, so
                        ' the text node inside an element still finds that element's name in
                        ' TagAtr.
                        TagAtr = XmlTextReader1.Name
                    End If

                    'Здесь берем номер лицевого счета из файла и будем писать его в приложение
                    '2017.09.26
                    If TagAtr = "Rec" Then
                        ' The attribute is read only while the reader sits on a Rec node that has
                        ' regn0; an end tag, or a Rec without the attribute, leaves the previous
                        ' regn0 in place.
                        If Not IsNothing(XmlTextReader1.GetAttribute("regn0")) Then
                            regn0 = XmlTextReader1("regn0").ToString
                        End If
                    End If

                    ' Element nodes have an empty Value, so the Select runs only for text nodes,
                    ' and blank text is skipped as well.
                    TagVal = XmlTextReader1.Value
                    If TagVal.Trim.Length > 0 Then

                        ' Each Case stores the text under the element name held in TagAtr; names
                        ' with no Case are dropped.
                        Select Case TagAtr

                            ' RepType is matched but its value is discarded.
                            Case "RepType"

                            Case "Bank"
                                PS_IdentBank = TagVal
                            Case "Pasport"
                                PS_IdentPas = TagVal
                            Case "Date"
                                PS_DataZap = TagVal
                            Case "Resident"
                                PS_Resident = TagVal
                            Case "Subject"
                                PS_IdentViddeyatelnosti = TagVal
                            Case "Rajon"
                                PS_IdentRajona = TagVal
                            Case "Gorod"
                                PS_Gorod = TagVal
                            Case "NPunkt"
                                PS_NSelPunkt = TagVal
                            Case "Ulica"
                                PS_Ulica = TagVal
                            Case "Dom"
                                PS_Dom = TagVal
                            Case "Korpus"
                                PS_Korp = TagVal
                            Case "Ofis"
                                PS_NOfis = TagVal
                            Case "RegNum"
                                DogNum = TagVal
                            Case "Inn"
                                PS_Inn = TagVal
                            Case "Pasport0"
                                PS_PasportIsp = TagVal

                            Case "D131"
                                PS_Form_Sobstv = TagVal
                            Case "D132"
                                PS_Name_Sobstv = TagVal
                            Case "D133"
                                PS_PolnoeName_Sobstv = TagVal
                            Case "D134"
                                PS_DoxodyAktivi = TagVal

                            Case "Prk95"
                                PS_Prk95_14 = TagVal
                            Case "PeriodPl"
                                PS_Period_Pl = TagVal

                            ' D101 opens a new contract record: ArrIdentC, ArrNomer and ArrData
                            ' grow together, so the D102 and D103 values that follow land at the
                            ' same index.
                            Case "D101"
                                Dim TmpKontr As Integer
                                ' Example: with two contracts stored, UBound is 2, TmpKontr
                                ' becomes 3 and the new identifier goes to index 2.
                                TmpKontr = UBound(ArrIdentC) + 1
                                'Все вот этим путем, блин!
                                ReDim Preserve ArrIdentC(TmpKontr)
                                ReDim Preserve ArrNomer(TmpKontr)
                                ReDim Preserve ArrData(TmpKontr)

                                'сначала просто сохраняем
                                ArrIdentC(UBound(ArrIdentC) - 1) = TagVal

                            Case "D102"
                                'сначала просто сохраняем
                                ArrNomer(UBound(ArrNomer) - 1) = TagVal
                            Case "D103"
                                'сначала просто сохраняем
                                ArrData(UBound(ArrData) - 1) = TagVal

                            ' D104 opens a record in the six counterparty arrays filled by
                            ' D104-D109, counted apart from the D101 contract group.
                            Case "D104" 'Код страны
                                Dim TmpKontr As Integer
                                TmpKontr = UBound(DogKodVal) + 1
                                'Все вот этим путем, блин!
                                ReDim Preserve DogKodVal(TmpKontr)
                                ReDim Preserve NameKontrag(TmpKontr)
                                ReDim Preserve GRNKontrag(TmpKontr)
                                ReDim Preserve NameKontragCp(TmpKontr)
                                ReDim Preserve NDSKontrag(TmpKontr)
                                ReDim Preserve ArrIdentN(TmpKontr)
                                DogKodVal(UBound(DogKodVal) - 1) = TagVal

                            Case "D105" 'Сокращенное наименование контрагента на русском языке
                                NameKontrag(UBound(NameKontrag) - 1) = TagVal
                            Case "D106" 'Полное наименование контрагента на русском языке
                                NameKontragCp(UBound(NameKontragCp) - 1) = TagVal
                            Case "D107" 'ГРН Контрагента
                                ' ContrFIOOtprav keeps the D107 value of the last counterparty in
                                ' the file, and that single value is later passed to the header
                                ' write.
                                ContrFIOOtprav = TagVal
                                GRNKontrag(UBound(GRNKontrag) - 1) = TagVal
                            Case "D108" 'Код контрагента
                                NDSKontrag(UBound(NDSKontrag) - 1) = TagVal


                            Case "D109" 'признак резидента
                                ArrIdentN(UBound(ArrIdentN) - 1) = TagVal


                            ' D110 opens a transfer record and clears the three Tmpwval values, so
                            ' at the header write they describe only the last transfer group.
                            Case "D110"
                                Dim TmpPerev As Integer
                                TmpPerev = UBound(ArrIdentPERD) + 1
                                'Все вот этим путем, блин!

                                ReDim Preserve ArrIdentPERD(TmpPerev)
                                ReDim Preserve ArrDataPERD(TmpPerev)
                                ReDim Preserve ArrNomerPERD(TmpPerev)
                                ReDim Preserve ArrNomerIPP(TmpPerev)
                                ReDim Preserve PerKodVal(TmpPerev)
                                'сначала просто сохраняем
                                ArrIdentPERD(UBound(ArrIdentPERD) - 1) = TagVal

                                'Теперь обнуляем мо и справки

                                TmpwvalPerev = ""
                                TmpwvalIPP = ""
                                TmpwvalOpl = ""

                            Case "D111"
                                'сначала просто сохраняем
                                ArrDataPERD(UBound(ArrDataPERD) - 1) = TagVal

                            ' D112 is kept only when its trimmed length is exactly 10; otherwise
                            ' TmpwvalPerev stays empty and the number slot stays Nothing. Example:
                            ' a 9-character value is dropped, while a 10-character value is stored
                            ' untrimmed in both places.
                            Case "D112"
                                'Обнуляем перевод для проверки

                                TmpwvalPerev = ""
                                'Работаем дальше
                                If TagVal.Trim.Length = 10 Then
                                    TmpwvalPerev = TagVal
                                    'сначала просто сохраняем
                                    ArrNomerPERD(UBound(ArrNomerPERD) - 1) = TagVal
                                End If

                            Case "D113"
                                ' TmpwvalIPP takes any non-blank D113 with no length check, and a
                                ' later transfer's D110 clears it.
                                TmpwvalIPP = TagVal
                                'сначала просто сохраняем
                                ArrNomerIPP(UBound(ArrNomerIPP) - 1) = TagVal

                            Case "D114"
                                'сначала просто сохраняем
                                PerKodVal(UBound(PerKodVal) - 1) = TagVal

                            ' D115 opens its own amount group for D115-D118, counted apart from
                            ' D110.
                            Case "D115" 'Сумма перевода в валюте
                                Dim TmpPerev As Integer
                                TmpPerev = UBound(PerSummaValut) + 1
                                'Все вот этим путем, блин!
                                ReDim Preserve PerSummaValut(TmpPerev)
                                ReDim Preserve PerKursVal(TmpPerev)
                                ReDim Preserve PerSummaRub(TmpPerev)
                                ReDim Preserve PerSummaUchet(TmpPerev)

                                'сначала просто сохраняем
                                PerSummaValut(UBound(PerSummaValut) - 1) = TagVal

                            Case "D116"
                                'сначала просто сохраняем
                                PerKursVal(UBound(PerKursVal) - 1) = TagVal

                            Case "D117"
                                'сначала просто сохраняем
                                PerSummaRub(UBound(PerSummaRub) - 1) = TagVal

                            Case "D118"
                                'сначала просто сохраняем
                                PerSummaUchet(UBound(PerSummaUchet) - 1) = TagVal


                            ' D402 opens an IV-2 record; its identifier slot gets the current
                            ' regn0 rather than a tag value, which ties the record to the latest
                            ' Rec.
                            Case "D402" 'Номер контракта
                                Dim Tmp_iv2 As Integer
                                Tmp_iv2 = UBound(ArrNomerIV2) + 1
                                'Все вот этим путем, блин!
                                ReDim Preserve ArrIdentIV2(Tmp_iv2)
                                ReDim Preserve ArrNomerIV2(Tmp_iv2)
                                ReDim Preserve ArrDataIV2(Tmp_iv2)
                                ReDim Preserve ArrKodValIV2(Tmp_iv2)
                                ReDim Preserve ArrKursIV2(Tmp_iv2)
                                ReDim Preserve ArrPassPrExpIV2(Tmp_iv2)
                                ReDim Preserve ArrSumValTovIV2(Tmp_iv2)
                                ReDim Preserve ArrSumRubTovIV2(Tmp_iv2)
                                'сначала просто сохраняем
                                ArrNomerIV2(UBound(ArrNomerIV2) - 1) = TagVal
                                ArrIdentIV2(UBound(ArrIdentIV2) - 1) = regn0

                            Case "D403"
                                'сначала просто сохраняем
                                ArrDataIV2(UBound(ArrDataIV2) - 1) = TagVal
                            Case "D404"
                                'сначала просто сохраняем
                                ArrKodValIV2(UBound(ArrKodValIV2) - 1) = TagVal
                            Case "D405"
                                'сначала просто сохраняем
                                ArrKursIV2(UBound(ArrKursIV2) - 1) = TagVal
                            Case "D406"
                                'сначала просто сохраняем
                                ArrPassPrExpIV2(UBound(ArrPassPrExpIV2) - 1) = TagVal
                            Case "D407"
                                'сначала просто сохраняем
                                ArrSumValTovIV2(UBound(ArrSumValTovIV2) - 1) = TagVal
                            Case "D408"
                                'сначала просто сохраняем
                                ArrSumRubTovIV2(UBound(ArrSumRubTovIV2) - 1) = TagVal


                            ' D422 does the same for the IV-1 group D423-D429, again stamping the
                            ' current regn0 as the identifier.
                            Case "D422" 'Номер контракта
                                Dim Tmp_iv1 As Integer
                                Tmp_iv1 = UBound(ArrNomerIV1) + 1
                                'Все вот этим путем, блин!
                                ReDim Preserve ArrIdentIV1(Tmp_iv1)
                                ReDim Preserve ArrNomerIV1(Tmp_iv1)
                                ReDim Preserve ArrDataIV1(Tmp_iv1)
                                ReDim Preserve ArrKodValIV1(Tmp_iv1)
                                ReDim Preserve ArrKursIV1(Tmp_iv1)
                                ReDim Preserve ArrSummaValIV1(Tmp_iv1)
                                ReDim Preserve ArrSummaRubIV1(Tmp_iv1)
                                ReDim Preserve ArrSummaUchetIV1(Tmp_iv1)
                                ReDim Preserve ArrDopInfIV1(Tmp_iv1)

                                'сначала просто сохраняем
                                ArrNomerIV1(UBound(ArrNomerIV1) - 1) = TagVal
                                ArrIdentIV1(UBound(ArrIdentIV1) - 1) = regn0

                            Case "D423"
                                'сначала просто сохраняем
                                ArrDataIV1(UBound(ArrDataIV1) - 1) = TagVal
                            Case "D424"
                                'сначала просто сохраняем
                                ArrKodValIV1(UBound(ArrKodValIV1) - 1) = TagVal
                            Case "D425"
                                'сначала просто сохраняем
                                ArrKursIV1(UBound(ArrKursIV1) - 1) = TagVal
                            Case "D426"
                                'сначала просто сохраняем
                                ArrSummaValIV1(UBound(ArrSummaValIV1) - 1) = TagVal
                            Case "D427"
                                'сначала просто сохраняем
                                ArrSummaRubIV1(UBound(ArrSummaRubIV1) - 1) = TagVal
                            Case "D428"
                                'сначала просто сохраняем
                                ArrSummaUchetIV1(UBound(ArrSummaUchetIV1) - 1) = TagVal
                            Case "D429"
                                'сначала просто сохраняем
                                ArrDopInfIV1(UBound(ArrDopInfIV1) - 1) = TagVal

                            ' D201 opens a payment record across fifteen arrays; the D201 text
                            ' goes to ArrIdentO, while ArrNomerO receives the current regn0.
                            Case "D201"
                                Dim TmpOpl As Integer
                                TmpOpl = UBound(ArrIdentO) + 1

                                'Все вот этим путем, блин!
                                ReDim Preserve ArrNomerO(TmpOpl)
                                ReDim Preserve ArrIdentO(TmpOpl)
                                ReDim Preserve ArrDataO(TmpOpl)
                                ReDim Preserve ArrPole203O(TmpOpl)
                                ReDim Preserve ArrTrKodO(TmpOpl)
                                ReDim Preserve ArrTrKod5O(TmpOpl)
                                ReDim Preserve ArrPole205O(TmpOpl)
                                ReDim Preserve ArrPole206O(TmpOpl)
                                ReDim Preserve ArrPole207O(TmpOpl)
                                ReDim Preserve ArrPole208O(TmpOpl)
                                ReDim Preserve ArrPole209O(TmpOpl)
                                ReDim Preserve ArrPole210O(TmpOpl)
                                ReDim Preserve ArrPole211O(TmpOpl)
                                ReDim Preserve ArrPole212O(TmpOpl)
                                ReDim Preserve ArrPole298O(TmpOpl)


                                'сначала просто сохраняем
                                ArrIdentO(UBound(ArrIdentO) - 1) = TagVal    'ID
                                ArrNomerO(UBound(ArrNomerO) - 1) = regn0
                            Case "D202"
                                'сначала просто сохраняем
                                ArrDataO(UBound(ArrDataO) - 1) = TagVal

                            Case "D203"
                                'сначала просто сохраняем
                                ArrPole203O(UBound(ArrPole203O) - 1) = TagVal

                            ' The full code is kept, plus a short form. Only a value longer than
                            ' five characters after trimming is cut to its first five trimmed
                            ' characters; a shorter value is stored untrimmed. Example: ' 1234567'
                            ' gives '12345', while '123' stays '123'.
                            Case "D204" 'ТР-код отделения
                                ArrTrKodO(UBound(ArrTrKodO) - 1) = TagVal
                                If TagVal.Trim.Length > 5 Then
                                    ArrTrKod5O(UBound(ArrTrKod5O) - 1) = TagVal.Trim.Substring(0, 5)
                                Else
                                    ArrTrKod5O(UBound(ArrTrKod5O) - 1) = TagVal
                                End If
                            Case "D205"
                                'сначала просто сохраняем
                                ArrPole205O(UBound(ArrPole205O) - 1) = TagVal

                            Case "D206"
                                'сначала просто сохраняем
                                ArrPole206O(UBound(ArrPole206O) - 1) = TagVal

                            Case "D207"
                                'сначала просто сохраняем
                                ArrPole207O(UBound(ArrPole207O) - 1) = TagVal

                            Case "D208"
                                'сначала просто сохраняем
                                ArrPole208O(UBound(ArrPole208O) - 1) = TagVal

                            Case "D209"
                                'сначала просто сохраняем
                                ArrPole209O(UBound(ArrPole209O) - 1) = TagVal

                            Case "D210"
                                'сначала просто сохраняем
                                ArrPole210O(UBound(ArrPole210O) - 1) = TagVal

                            Case "D211"
                                'сначала просто сохраняем
                                ArrPole211O(UBound(ArrPole211O) - 1) = TagVal

                            Case "D212"
                                'сначала просто сохраняем
                                ArrPole212O(UBound(ArrPole212O) - 1) = TagVal

                            Case "D298"
                                'сначала просто сохраняем
                                ArrPole298O(UBound(ArrPole298O) - 1) = TagVal

                            ' D301 opens a certificate record across fifteen arrays, and
                            ' ArrKodVvoza takes the current regn0 instead of tag text.
                            Case "D301"
                                Dim Tmp_Spr_CC As Integer
                                Tmp_Spr_CC = UBound(ArrNomerSprConfirm) + 1
                                'Все вот этим путем, блин!
                                ReDim Preserve ArrKodVvoza(Tmp_Spr_CC)
                                ReDim Preserve ArrNomerSprConfirm(Tmp_Spr_CC)
                                ReDim Preserve ArrDatePodSprConfirm(Tmp_Spr_CC)
                                ReDim Preserve ArrDataSprConfirm(Tmp_Spr_CC)
                                ReDim Preserve ArrVidValSprConfirm(Tmp_Spr_CC)
                                ReDim Preserve ArrOpHar(Tmp_Spr_CC)
                                ReDim Preserve ArrFioRukov(Tmp_Spr_CC)
                                ReDim Preserve ArrKodValSprConfirm(Tmp_Spr_CC)
                                ReDim Preserve ArrKursValSprConfirm(Tmp_Spr_CC)
                                ReDim Preserve ArrSumSprConfirm(Tmp_Spr_CC)
                                ReDim Preserve ArrSumValSprConfirm(Tmp_Spr_CC)
                                ReDim Preserve ArrKursSprConfirm(Tmp_Spr_CC)
                                ReDim Preserve ArrSumRubSprConfirm(Tmp_Spr_CC)
                                ReDim Preserve ArrPole312SprConfirm(Tmp_Spr_CC)
                                ReDim Preserve ArrPole398SprConfirm(Tmp_Spr_CC)


                                'сначала просто сохраняем
                                ArrNomerSprConfirm(UBound(ArrNomerSprConfirm) - 1) = TagVal
                                ArrKodVvoza(UBound(ArrKodVvoza) - 1) = regn0

                            Case "D302"
                                'сначала просто сохраняем
                                ArrDatePodSprConfirm(UBound(ArrDatePodSprConfirm) - 1) = TagVal

                            Case "D303"
                                'сначала просто сохраняем
                                ArrDataSprConfirm(UBound(ArrDataSprConfirm) - 1) = TagVal
                            ' ArrVidValSprConfirm always gets the raw value. ArrOpHar gets a form
                            ' chosen by the trimmed length and the fourth character: only a
                            ' four-character value ending in 1 or 2 is cut to its first two
                            ' characters, so '1231' gives '12'. Every other branch stores the raw
                            ' value, so '1233', 'AB' or a five-character code pass through
                            ' unchanged, spaces included.
                            Case "D304"

                                'сначала просто сохраняем
                                ArrVidValSprConfirm(UBound(ArrVidValSprConfirm) - 1) = TagVal

                                'Выделяем правильные значимые символы
                                'Здесь проверка изначально не идет, т.к. в ВБК типа 00151 попасть не может
                                'А за основной интерфейс задачки не ставилось
                                'Даже если сюда попадает 00112
                                If (TagVal.Trim.Length = 5) Then

                                    ArrOpHar(UBound(ArrOpHar) - 1) = TagVal

                                ElseIf (TagVal.Trim.Length = 2) Then
                                    ArrOpHar(UBound(ArrOpHar) - 1) = TagVal
                                ElseIf (TagVal.Trim.Length = 4) AndAlso _
                                   (((TagVal.Trim.Substring(3, 1) = "1") Or _
                                     (TagVal.Trim.Substring(3, 1) = "2"))) Then
                                    'Here we place first two chars
                                    ArrOpHar(UBound(ArrOpHar) - 1) = TagVal.Trim.Substring(0, 2)

                                ElseIf (TagVal.Trim.Length = 4) AndAlso _
                                  (((TagVal.Trim.Substring(3, 1) = "3") Or (TagVal.Trim.Substring(3, 1) = "4"))) Then
                                    ArrOpHar(UBound(ArrOpHar) - 1) = TagVal
                                Else
                                    'Prosto popalas takaya zapis.
                                    'U nee dva takih sluchaya
                                    'No2 i 00151 i 00152
                                    ArrOpHar(UBound(ArrOpHar) - 1) = TagVal
                                End If

                            Case "D305"
                                'сначала просто сохраняем
                                ArrFioRukov(UBound(ArrFioRukov) - 1) = TagVal
                            Case "D306"
                                'сначала просто сохраняем
                                ArrKodValSprConfirm(UBound(ArrKodValSprConfirm) - 1) = TagVal
                            Case "D307"
                                'сначала просто сохраняем
                                ArrKursValSprConfirm(UBound(ArrKursValSprConfirm) - 1) = TagVal
                            Case "D308"
                                'сначала просто сохраняем
                                ArrSumSprConfirm(UBound(ArrSumSprConfirm) - 1) = TagVal
                            Case "D309"
                                'сначала просто сохраняем
                                ArrSumValSprConfirm(UBound(ArrSumValSprConfirm) - 1) = TagVal
                            Case "D310"
                                'сначала просто сохраняем
                                ArrKursSprConfirm(UBound(ArrKursSprConfirm) - 1) = TagVal
                            Case "D311"
                                'сначала просто сохраняем
                                ArrSumRubSprConfirm(UBound(ArrSumRubSprConfirm) - 1) = TagVal
                            Case "D312"
                                'сначала просто сохраняем
                                ArrPole312SprConfirm(UBound(ArrPole312SprConfirm) - 1) = TagVal
                            Case "D398"
                                'сначала просто сохраняем
                                ArrPole398SprConfirm(UBound(ArrPole398SprConfirm) - 1) = TagVal
                        End Select

                        ' Because TagAtr is cleared here, a further text node under the same
                        ' element, such as a CDATA section, matches no Case and is dropped.
                        TagAtr = ""
                        TagVal = ""
                    End If
                End If
            End While

        Catch ex As Exception
            ' The full exception text goes to WriteError and the method returns. The Finally block
            ' still closes the reader, and nothing read so far is written.
            WriteError("Ошибка чтения XML-файла: " & vbCrLf & ex.ToString)
            Exit Sub
        Finally
            'Завершили работу с файлом
            Try
                ' Errors from Close are swallowed so they cannot replace the exception being
                ' handled or stop the writes after a successful read.
                XmlTextReader1.Close()
            Catch ex As Exception

            End Try
        End Try


        'Проверяем, существует ли уже запись в базе данных по данному ПС
        If CheckExistsPS_By_N_PS(PS_IdentPas, Contrident, PSId, IKod_Region_FSS) = False Then
            ' When the check returns False the method stops here and the parsed data are
            ' discarded.
            Exit Sub
        Else
            ' dogId starts from the IKod_Region_FSS value as it stands after the check.
            dogId = IKod_Region_FSS
        End If

        'Удаляем все данные, ранее полученные из файла Типа Договора Контракт
        If Contrident > 0 Then
            ' Deletion runs before every write below, so rows written in this run come after it.
            Delete_PS_Inf_Before_Load(Contrident, 1)
        End If

        ' Counterparty records are written from the last index down to 0. With no D104 in the
        ' file, UBound is 0 and the loop from -1 to 0 step -1 does nothing. Every call also gets
        ' the first contract's ArrIdentC(0) and ArrData(0), and the first counterparty's
        ' DogKodVal(0) and NameKontrag(0).
        For iRes_m = UBound(DogKodVal) - 1 To 0 Step -1
            iRes = MigrateDOGOVOR_KONTRAKT_to_SQL(PSId, dogId, iRes_m, _
            PS_IdentPas, ArrIdentC(0), ArrData(0), DogKodVal(0), NameKontrag(0), _
            DogKodVal(iRes_m), NameKontrag(iRes_m), GRNKontrag(iRes_m), _
            NDSKontrag(iRes_m), ArrIdentN(iRes_m))

            ' If the first call (highest index) succeeds, its dogId is kept in IKod_Region_FSS and
            ' later calls get dogId 0. Example: three counterparties give calls 2, 1, 0; if call 2
            ' succeeds, calls 1 and 0 get 0. If call 2 fails, IKod_Region_FSS keeps its value from
            ' the check and call 1 gets the same dogId.
            If iRes = 0 Then
                If iRes_m = UBound(DogKodVal) - 1 Then
                    IKod_Region_FSS = dogId
                End If
                dogId = 0
            End If
        Next

        'Теперь читаем внутриконтрактные данные файла
        If UBound(ArrIdentC) > 1 Then
            ' Index 0 is the main contract already passed to the counterparty writes, so parts
            ' start at 1 and at least two D101 records are needed. Example: three D101 values give
            ' UBound 3 and parts 1 and 2. A part is skipped only when both its identifier and date
            ' are Nothing.
            For I = 1 To UBound(ArrIdentC) - 1

                'Must not be nothing in all fields of part info
                If Not (IsNothing(ArrIdentC(I)) And IsNothing(ArrData(I))) Then
                    'Пишем в базу о копии ПС
                    iRes = MigrateDOGOVOR_IN_PART_to_SQL _
                    (PSId, IKod_Region_FSS, I, _
                    ArrIdentC(I), ArrData(I))

                    ' A failed part write is not acted on, and the loop continues with the next
                    ' part.
                    If iRes <> 0 Then 'Not success writing kontrakt-part to SQL
                    End If
                End If
            Next
        End If

        'Не забываем отметить запись, что она из вбк
        '2017.10.26
        iRes = MigratePS_KONTRAKT_to_SQL(Contrident, PSId, IKod_Region_FSS, PS_IdentBank, PS_IdentPas, PS_DataZap, PS_Resident, _
        PS_IdentViddeyatelnosti, _
        PS_IdentRajona, PS_Gorod, PS_NSelPunkt, PS_Ulica, PS_Dom, PS_Korp, PS_NOfis, DogNum, PS_Inn, _
        TmpwvalIPP, TmpwvalOpl, TmpwvalPerev, _
        PS_PasportIsp, PS_Form_Sobstv, PS_Name_Sobstv, ContrFIOOtprav, PS_PolnoeName_Sobstv, PS_DoxodyAktivi, _
        PS_Prk95_14, PS_Period_Pl, 1)

        ' The header write gets the last non-blank value of each header tag, the Tmpwval values
        ' left by the last transfer group, and IKod_Region_FSS as set by the counterparty loop.
        ' Its result does not stop the section writes.
        If iRes <> 0 Then 'Not success writing kontrakt to SQL
        End If

        'Добавляем все разделы, связанные с этим договором Типа Контракт

        If Contrident > 0 Then

            'Now transform all added arrays with order of identification 
            'of PS_Peredvod with data of insertion to SQL
            If UBound(ArrIdentPERD) > 0 Then
                ' A transfer row is skipped only when all five fields are Nothing. Since D110 both
                ' creates a row and fills its identifier, every row read from the file is written,
                ' including one whose D112 failed the length test.
                For iRes_m = 0 To UBound(ArrIdentPERD) - 1

                    'Must not be nothing in all fields of money transfer data
                    If Not (IsNothing(ArrIdentPERD(iRes_m)) And _
                            IsNothing(ArrDataPERD(iRes_m)) And IsNothing(ArrNomerPERD(iRes_m)) And _
                            IsNothing(ArrNomerIPP(iRes_m)) And _
                            IsNothing(PerKodVal(iRes_m))) Then

                        'Пишем в базу о PS_Peredvod
                        iRes = MigratePS_PEREVOD_to_SQL _
                        (Contrident, ArrIdentPERD(iRes_m), ArrDataPERD(iRes_m), _
                        ArrNomerPERD(iRes_m), ArrNomerIPP(iRes_m), PerKodVal(iRes_m))

                        If iRes <> 0 Then 'Not success writing money transfer to SQL
                        End If
                    End If
                Next
            End If
            'This is the only way to migrate
            If UBound(PerSummaValut) > 0 Then
                ' Amount rows are written by their own index with only Contrident as the link,
                ' apart from the transfer rows above. D115 fills PerSummaValut as it creates each
                ' row, so every row read passes the test.
                For iRes_m = 0 To UBound(PerSummaValut) - 1

                    'Must not be nothing in all fields of projects data
                    If Not (IsNothing(PerSummaValut(iRes_m)) And IsNothing(PerKursVal(iRes_m)) And _
                            IsNothing(PerSummaRub(iRes_m)) And IsNothing(PerSummaUchet(iRes_m))) Then

                        'Пишем в базу о исходящем перечислении
                        iRes = MigratePS_MOD_to_SQL _
                        (Contrident, PerSummaValut(iRes_m), PerKursVal(iRes_m), _
                        PerSummaRub(iRes_m), PerSummaUchet(iRes_m))

                        If iRes <> 0 Then 'Not success writing Xodyash_Perech to SQL
                        End If
                    End If
                Next
            End If

            If UBound(ArrNomerIV2) > 0 Then
                ' The skip test covers number, date and both goods sums only. Because D402 creates
                ' each row and fills its number, every IV-2 row read from the file is written.
                For iRes_m = 0 To UBound(ArrNomerIV2) - 1

                    'Must not be nothing in all fields of money transfer data
                    If Not (IsNothing(ArrNomerIV2(iRes_m)) And _
                            IsNothing(ArrDataIV2(iRes_m)) And _
                            IsNothing(ArrSumValTovIV2(iRes_m)) And IsNothing(ArrSumRubTovIV2(iRes_m))) Then

                        iRes = MigratePS_IV_I_to_SQL _
                        (Contrident, ArrIdentIV2(iRes_m), ArrNomerIV2(iRes_m), _
                        ArrDataIV2(iRes_m), ArrKodValIV2(iRes_m), ArrKursIV2(iRes_m), _
               ArrPassPrExpIV2(iRes_m), ArrSumValTovIV2(iRes_m), ArrSumRubTovIV2(iRes_m))

                        If iRes <> 0 Then 'Not success writing money transfer to SQL
                        End If
                    End If
                Next
            End If

            If UBound(ArrNomerIV1) > 0 Then
                ' Likewise, D422 creates each IV-1 row and fills its number, so every IV-1 row
                ' read passes the four-field test.
                For iRes_m = 0 To UBound(ArrNomerIV1) - 1

                    'Must not be nothing in all fields of money transfer data
                    If Not (IsNothing(ArrNomerIV1(iRes_m)) And _
                            IsNothing(ArrDataIV1(iRes_m)) And _
                            IsNothing(ArrSummaUchetIV1(iRes_m)) And IsNothing(ArrDopInfIV1(iRes_m))) Then

                        iRes = MigratePS_IV_II_to_SQL _
                        (Contrident, ArrIdentIV1(iRes_m), ArrNomerIV1(iRes_m), _
                        ArrDataIV1(iRes_m), ArrKodValIV1(iRes_m), ArrKursIV1(iRes_m), _
                        ArrSummaValIV1(iRes_m), ArrSummaRubIV1(iRes_m), _
               ArrSummaUchetIV1(iRes_m), ArrDopInfIV1(iRes_m))

                        If iRes <> 0 Then 'Not success writing money transfer to SQL
                        End If
                    End If
                Next
            End If

            If UBound(ArrDataO) > 0 Then
                ' Every payment row is written with no emptiness test, together with the first
                ' contract's ArrIdentC(0) and ArrData(0).
                For iRes_m = 0 To UBound(ArrDataO) - 1

                    'Пишем в базу о PS_Oplata
                    iRes = MigrateOPLATA_to_SQL _
                    (Contrident, ArrIdentC(0), ArrData(0), _
                    ArrNomerO(iRes_m), ArrIdentO(iRes_m), ArrDataO(iRes_m), _
                    ArrPole203O(iRes_m), ArrTrKodO(iRes_m), ArrTrKod5O(iRes_m), ArrPole205O(iRes_m), _
                    ArrPole206O(iRes_m), ArrPole207O(iRes_m), ArrPole208O(iRes_m), ArrPole209O(iRes_m), _
                    ArrPole210O(iRes_m), ArrPole211O(iRes_m), ArrPole212O(iRes_m), ArrPole298O(iRes_m))

                    If iRes <> 0 Then
                        'Not success writing Oplata to SQL
                    End If
                Next
            End If

            If UBound(ArrDataSprConfirm) > 0 Then
                ' Certificate rows whose raw D304 value is exactly 00151 or 00152 are left out.
                ' The comparison uses the untrimmed string, so the same code with surrounding
                ' spaces is still written.
                For iRes_m = 0 To UBound(ArrDataSprConfirm) - 1

                    'Пишем в базу о PS_SprConfirm_Inf
                    If (ArrVidValSprConfirm(iRes_m) <> "00151") And (ArrVidValSprConfirm(iRes_m) <> "00152") Then

                        iRes = MigrateSPR_CONFIRM_to_SQL _
                        (Contrident, ArrKodVvoza(iRes_m), ArrNomerSprConfirm(iRes_m), _
                         ArrDatePodSprConfirm(iRes_m), ArrDataSprConfirm(iRes_m), ArrVidValSprConfirm(iRes_m), _
                         ArrOpHar(iRes_m), ArrFioRukov(iRes_m), _
                         ArrKodValSprConfirm(iRes_m), ArrKursValSprConfirm(iRes_m), ArrSumSprConfirm(iRes_m), ArrSumValSprConfirm(iRes_m), _
                         ArrKursSprConfirm(iRes_m), ArrSumRubSprConfirm(iRes_m), ArrPole312SprConfirm(iRes_m), ArrPole398SprConfirm(iRes_m))

                        If iRes <> 0 Then
                            'Not success writing Spravki Confirm to SQL
                        End If
                    End If
                    'Следующий Протокол
                Next
            End If
        End If

        'Запись в SQL по ВБК_Контракт окончена
    End Sub

End Class
End Namespace
