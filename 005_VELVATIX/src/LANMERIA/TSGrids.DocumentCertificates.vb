Namespace LANMERIA
Partial Module TSGrids

    ''' <summary>
    ''' Builds the default column list for the confirming-document certificate grid, one entry per
    ''' block, then passes it to GetIniValuesTSForGrids with the name "FrmSPR_CONFIRM". Every block
    ''' gives each default field and its _User twin the same value. Until the saved settings are
    ''' read, the user layout therefore equals the default one.
    ''' </summary>
    Public Sub MakeTSForGridFrmSPR_CONFIRM()
        ' Shrinking to a single slot with Preserve drops every entry left from an earlier run.
        ' Calling this again rebuilds the 34 columns instead of appending another 34. Slot 0 keeps
        ' its old values only until the first block overwrites them.
        ReDim Preserve gGridFrmSPR_CONFIRM(0)
        ' nn is only the index of the slot being filled. Its starting 0 is never read, because
        ' each block assigns nn from UBound before it writes any field.
        Dim nn As Integer = 0
        ' Each block grows the array by one and fills the slot before the new last one, so the
        ' last slot always stays at default values. Example: after this line the bounds are 0 to 1
        ' and nn is 0. After all 34 blocks UBound is 34, slots 0 to 33 hold columns and slot 34 is
        ' empty. A loop over 0 To UBound meets that empty entry last.
        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        ' nn comes from the array bound, not from a running counter, so each block fills the next
        ' slot whatever came before it. Deleting a block therefore shifts every later block down
        ' one slot, and their NPP literals must then be lowered by one to keep the match.
        nn = UBound(gGridFrmSPR_CONFIRM) - 1
        ' NPP equals nn in every block, from 0 here to 33 in the last block. To insert a column in
        ' the middle, renumber NPP and NPP_User in every later block so the match holds.
        gGridFrmSPR_CONFIRM(nn).NPP = 0
        ' NPP_User gets its own literal instead of a copy of NPP. Any renumbering must edit both
        ' numbers in every block it touches.
        gGridFrmSPR_CONFIRM(nn).NPP_User = 0
        ' vbCrLf splits the header over several lines so it fits a narrow column. HeaderText_User
        ' carries the same words on one line.
        gGridFrmSPR_CONFIRM(nn).HeaderText = "№ " & vbCrLf & "справки"
        ' The one-line form joins the parts with single spaces. The space that HeaderText keeps
        ' before its line break does not carry over.
        gGridFrmSPR_CONFIRM(nn).HeaderText_User = "№ справки"
        ' SPR_ID holds the certificate number as kept locally. Entries 30 and 31 (SPR_ID_BANK,
        ' NPP_BANK) hold the number and line as kept by the bank, going by their headers.
        gGridFrmSPR_CONFIRM(nn).MappingName = "SPR_ID"
        ' Width and Width_User start equal. Only the _User fields are meant to differ from the
        ' defaults.
        gGridFrmSPR_CONFIRM(nn).Width = 50
        ' Six visible entries use width 50: the two certificate numbers, the two line numbers, the
        ' cross rate and the ready flag. Only KOR, at 30, is narrower among the visible ones.
        gGridFrmSPR_CONFIRM(nn).Width_User = 50
        ' Identifiers, codes, dates and day counts are centered. The three N2 amounts and the
        ' cross rate are right-aligned, and free text and detail codes are left-aligned.
        gGridFrmSPR_CONFIRM(nn).Alignment = HorizontalAlignment.Center
        ' Only nine of the 34 entries set a non-empty Format: four dates, two date-times and three
        ' N2 amounts. All the rest pass an empty string, as this one does.
        gGridFrmSPR_CONFIRM(nn).Format = ""
        ' 26 entries are enabled. The 8 disabled ones are exactly the 8 with width 0.
        gGridFrmSPR_CONFIRM(nn).Enabled = True

        ' Each ReDim Preserve allocates a new array and copies the existing entries into it.
        ' Building the list therefore copies it once per block, 34 times in all.
        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        ' Trace for this second block: the bound rises from 1 to 2 and nn becomes 1, matching NPP
        ' 1. In general the block whose NPP is k fills slot k.
        nn = UBound(gGridFrmSPR_CONFIRM) - 1
        gGridFrmSPR_CONFIRM(nn).NPP = 1
        gGridFrmSPR_CONFIRM(nn).NPP_User = 1
        ' The header reads "certificate date" over two lines. The field D_PRED is shown with the
        ' day-first pattern set below.
        gGridFrmSPR_CONFIRM(nn).HeaderText = "Дата " & vbCrLf & "справки"
        gGridFrmSPR_CONFIRM(nn).HeaderText_User = "Дата справки"
        gGridFrmSPR_CONFIRM(nn).MappingName = "D_PRED"
        ' dd.MM.yyyy always yields ten characters (2+1+2+1+4), so the date text has one fixed
        ' length in this column and in the other three date columns.
        gGridFrmSPR_CONFIRM(nn).Width = 75
        gGridFrmSPR_CONFIRM(nn).Width_User = 75
        gGridFrmSPR_CONFIRM(nn).Alignment = HorizontalAlignment.Center
        ' In date formats, MM is month and mm is minutes. Swapping the case shows the wrong part
        ' of the value without any error.
        gGridFrmSPR_CONFIRM(nn).Format = "dd.MM.yyyy"
        gGridFrmSPR_CONFIRM(nn).Enabled = True

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        nn = UBound(gGridFrmSPR_CONFIRM) - 1
        ' This is the third entry. Its MappingName, set below, happens to be the same word as the
        ' position property, so a search for NPP finds both.
        gGridFrmSPR_CONFIRM(nn).NPP = 2
        gGridFrmSPR_CONFIRM(nn).NPP_User = 2
        ' Two vbCrLf give a three-line header. The user text joins the three parts with single
        ' spaces.
        gGridFrmSPR_CONFIRM(nn).HeaderText = "№ " & vbCrLf & "строки" & vbCrLf & "в справке"
        gGridFrmSPR_CONFIRM(nn).HeaderText_User = "№ строки в справке"
        ' This "NPP" is the data field for the line number inside the certificate. It is unrelated
        ' to the entry's own NPP position property set just above.
        gGridFrmSPR_CONFIRM(nn).MappingName = "NPP"
        gGridFrmSPR_CONFIRM(nn).Width = 50
        gGridFrmSPR_CONFIRM(nn).Width_User = 50
        ' Centered like the certificate number before it. Entry 31 (NPP_BANK) repeats this width,
        ' alignment and three-line header for the bank's line number.
        gGridFrmSPR_CONFIRM(nn).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_CONFIRM(nn).Format = ""
        gGridFrmSPR_CONFIRM(nn).Enabled = True

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        nn = UBound(gGridFrmSPR_CONFIRM) - 1
        gGridFrmSPR_CONFIRM(nn).NPP = 3
        gGridFrmSPR_CONFIRM(nn).NPP_User = 3
        ' The header reads "document type code". Entry 14, DIRECTION, is headed as the detail of
        ' this same code and sits further right in the default order.
        gGridFrmSPR_CONFIRM(nn).HeaderText = "Код вида" & vbCrLf & "документа"
        gGridFrmSPR_CONFIRM(nn).HeaderText_User = "Код вида документа"
        gGridFrmSPR_CONFIRM(nn).MappingName = "KODD"
        gGridFrmSPR_CONFIRM(nn).Width = 80
        gGridFrmSPR_CONFIRM(nn).Width_User = 80
        gGridFrmSPR_CONFIRM(nn).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_CONFIRM(nn).Format = ""
        gGridFrmSPR_CONFIRM(nn).Enabled = True

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        nn = UBound(gGridFrmSPR_CONFIRM) - 1
        gGridFrmSPR_CONFIRM(nn).NPP = 4
        gGridFrmSPR_CONFIRM(nn).NPP_User = 4
        ' This header has no vbCrLf, so HeaderText and HeaderText_User are the same string. They
        ' match exactly whenever HeaderText has no line break: here, for PRIM and for all eight
        ' hidden entries.
        gGridFrmSPR_CONFIRM(nn).HeaderText = "Дата"
        gGridFrmSPR_CONFIRM(nn).HeaderText_User = "Дата"
        gGridFrmSPR_CONFIRM(nn).MappingName = "D_DOC"
        gGridFrmSPR_CONFIRM(nn).Width = 80
        gGridFrmSPR_CONFIRM(nn).Width_User = 80
        gGridFrmSPR_CONFIRM(nn).Alignment = HorizontalAlignment.Center
        ' D_DOC uses the same pattern as D_PRED, so the document date and the certificate date
        ' read alike. Width 80 matches the code column before it.
        gGridFrmSPR_CONFIRM(nn).Format = "dd.MM.yyyy"
        gGridFrmSPR_CONFIRM(nn).Enabled = True

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        nn = UBound(gGridFrmSPR_CONFIRM) - 1
        gGridFrmSPR_CONFIRM(nn).NPP = 5
        gGridFrmSPR_CONFIRM(nn).NPP_User = 5
        gGridFrmSPR_CONFIRM(nn).HeaderText = "Номер таможенной" & vbCrLf & "декларации"
        gGridFrmSPR_CONFIRM(nn).HeaderText_User = "Номер таможенной декларации"
        gGridFrmSPR_CONFIRM(nn).MappingName = "N_GTD"
        ' 170 is the second widest default, after NAMEB at 180. The declaration number is
        ' left-aligned, like text, while the other numbers in the list are centered or
        ' right-aligned.
        gGridFrmSPR_CONFIRM(nn).Width = 170
        gGridFrmSPR_CONFIRM(nn).Width_User = 170
        gGridFrmSPR_CONFIRM(nn).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_CONFIRM(nn).Format = ""
        gGridFrmSPR_CONFIRM(nn).Enabled = True

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        nn = UBound(gGridFrmSPR_CONFIRM) - 1
        gGridFrmSPR_CONFIRM(nn).NPP = 6
        gGridFrmSPR_CONFIRM(nn).NPP_User = 6
        gGridFrmSPR_CONFIRM(nn).HeaderText = "Валюта" & vbCrLf & "документа"
        gGridFrmSPR_CONFIRM(nn).HeaderText_User = "Валюта документа"
        ' VALP is the document currency that goes with SUMP below. VALK (entry 11) is the
        ' contract-price currency that goes with SUMK. VALP is 80 wide and VALK 100, both
        ' centered.
        gGridFrmSPR_CONFIRM(nn).MappingName = "VALP"
        gGridFrmSPR_CONFIRM(nn).Width = 80
        gGridFrmSPR_CONFIRM(nn).Width_User = 80
        gGridFrmSPR_CONFIRM(nn).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_CONFIRM(nn).Format = ""
        gGridFrmSPR_CONFIRM(nn).Enabled = True

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        nn = UBound(gGridFrmSPR_CONFIRM) - 1
        gGridFrmSPR_CONFIRM(nn).NPP = 7
        gGridFrmSPR_CONFIRM(nn).NPP_User = 7
        gGridFrmSPR_CONFIRM(nn).HeaderText = "Сумма" & vbCrLf & "документа"
        gGridFrmSPR_CONFIRM(nn).HeaderText_User = "Сумма документа"
        ' SUMP is right-aligned with N2. Amounts of different lengths therefore end at the same
        ' right edge, each with exactly two decimals.
        gGridFrmSPR_CONFIRM(nn).MappingName = "SUMP"
        gGridFrmSPR_CONFIRM(nn).Width = 80
        gGridFrmSPR_CONFIRM(nn).Width_User = 80
        gGridFrmSPR_CONFIRM(nn).Alignment = HorizontalAlignment.Right
        ' N2 shows two decimals with the current culture's separators. For example, 1234.5 appears
        ' as 1,234.50 under en-US and as 1 234,50 under a Russian culture.
        gGridFrmSPR_CONFIRM(nn).Format = "N2"
        gGridFrmSPR_CONFIRM(nn).Enabled = True

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        nn = UBound(gGridFrmSPR_CONFIRM) - 1
        gGridFrmSPR_CONFIRM(nn).NPP = 8
        gGridFrmSPR_CONFIRM(nn).NPP_User = 8
        ' The header reads "amount in the contract price currency". Its trailing space before the
        ' break is dropped in the user text, as in the first entry.
        gGridFrmSPR_CONFIRM(nn).HeaderText = "Сумма в валюте " & vbCrLf & "цены контракта"
        gGridFrmSPR_CONFIRM(nn).HeaderText_User = "Сумма в валюте цены контракта"
        gGridFrmSPR_CONFIRM(nn).MappingName = "SUMK"
        gGridFrmSPR_CONFIRM(nn).Width = 80
        gGridFrmSPR_CONFIRM(nn).Width_User = 80
        gGridFrmSPR_CONFIRM(nn).Alignment = HorizontalAlignment.Right
        ' SUMK uses N2 like SUMP. Entry 25, SUMK_RASP, also uses N2 and, by its header, holds the
        ' part spread over payments in this same currency.
        gGridFrmSPR_CONFIRM(nn).Format = "N2"
        gGridFrmSPR_CONFIRM(nn).Enabled = True

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        nn = UBound(gGridFrmSPR_CONFIRM) - 1
        gGridFrmSPR_CONFIRM(nn).NPP = 9
        gGridFrmSPR_CONFIRM(nn).NPP_User = 9
        gGridFrmSPR_CONFIRM(nn).HeaderText = "Кросс" & vbCrLf & "курс"
        gGridFrmSPR_CONFIRM(nn).HeaderText_User = "Кросс курс"
        gGridFrmSPR_CONFIRM(nn).MappingName = "KKURS"
        ' KKURS is right-aligned like the amounts but is only 50 wide, the narrowest of the four
        ' right-aligned entries.
        gGridFrmSPR_CONFIRM(nn).Width = 50
        gGridFrmSPR_CONFIRM(nn).Width_User = 50
        gGridFrmSPR_CONFIRM(nn).Alignment = HorizontalAlignment.Right
        ' The empty format leaves the rate without a fixed number of decimals, unlike the N2
        ' amount columns beside it.
        gGridFrmSPR_CONFIRM(nn).Format = ""
        gGridFrmSPR_CONFIRM(nn).Enabled = True

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        nn = UBound(gGridFrmSPR_CONFIRM) - 1
        gGridFrmSPR_CONFIRM(nn).NPP = 10
        gGridFrmSPR_CONFIRM(nn).NPP_User = 10
        gGridFrmSPR_CONFIRM(nn).HeaderText = "Признак " & vbCrLf & "корректировки записи"
        gGridFrmSPR_CONFIRM(nn).HeaderText_User = "Признак корректировки записи"
        gGridFrmSPR_CONFIRM(nn).MappingName = "KOR"
        ' 30 is the smallest visible width in the list. The header above it still spans two lines,
        ' the second much longer than the width.
        gGridFrmSPR_CONFIRM(nn).Width = 30
        gGridFrmSPR_CONFIRM(nn).Width_User = 30
        gGridFrmSPR_CONFIRM(nn).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_CONFIRM(nn).Format = ""
        gGridFrmSPR_CONFIRM(nn).Enabled = True

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        nn = UBound(gGridFrmSPR_CONFIRM) - 1
        gGridFrmSPR_CONFIRM(nn).NPP = 11
        gGridFrmSPR_CONFIRM(nn).NPP_User = 11
        gGridFrmSPR_CONFIRM(nn).HeaderText = "Код валюты" & vbCrLf & "цены контракта"
        gGridFrmSPR_CONFIRM(nn).HeaderText_User = "Код валюты цены контракта"
        gGridFrmSPR_CONFIRM(nn).MappingName = "VALK"
        ' VALK is 20 wider than VALP at 80, though both hold a currency code and both are
        ' centered.
        gGridFrmSPR_CONFIRM(nn).Width = 100
        gGridFrmSPR_CONFIRM(nn).Width_User = 100
        gGridFrmSPR_CONFIRM(nn).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_CONFIRM(nn).Format = ""
        gGridFrmSPR_CONFIRM(nn).Enabled = True

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        nn = UBound(gGridFrmSPR_CONFIRM) - 1
        gGridFrmSPR_CONFIRM(nn).NPP = 12
        gGridFrmSPR_CONFIRM(nn).NPP_User = 12
        gGridFrmSPR_CONFIRM(nn).HeaderText = "Детализация " & vbCrLf & "смешанного контракта"
        gGridFrmSPR_CONFIRM(nn).HeaderText_User = "Детализация смешанного контракта"
        ' TYPE and DIRECTION (entry 14) both hold detail values, left-aligned at width 90. TYPE's
        ' header ties it to a mixed contract, and DIRECTION's header ties it to the document type
        ' code.
        gGridFrmSPR_CONFIRM(nn).MappingName = "TYPE"
        gGridFrmSPR_CONFIRM(nn).Width = 90
        gGridFrmSPR_CONFIRM(nn).Width_User = 90
        gGridFrmSPR_CONFIRM(nn).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_CONFIRM(nn).Format = ""
        gGridFrmSPR_CONFIRM(nn).Enabled = True

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        nn = UBound(gGridFrmSPR_CONFIRM) - 1
        gGridFrmSPR_CONFIRM(nn).NPP = 13
        gGridFrmSPR_CONFIRM(nn).NPP_User = 13
        gGridFrmSPR_CONFIRM(nn).HeaderText = "Примечание"
        gGridFrmSPR_CONFIRM(nn).HeaderText_User = "Примечание"
        ' PRIM is the note field: free text, left-aligned, width 100, with the same one-word
        ' header in both forms.
        gGridFrmSPR_CONFIRM(nn).MappingName = "PRIM"
        gGridFrmSPR_CONFIRM(nn).Width = 100
        gGridFrmSPR_CONFIRM(nn).Width_User = 100
        gGridFrmSPR_CONFIRM(nn).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_CONFIRM(nn).Format = ""
        gGridFrmSPR_CONFIRM(nn).Enabled = True

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        nn = UBound(gGridFrmSPR_CONFIRM) - 1
        gGridFrmSPR_CONFIRM(nn).NPP = 14
        gGridFrmSPR_CONFIRM(nn).NPP_User = 14
        gGridFrmSPR_CONFIRM(nn).HeaderText = "Детализация" & vbCrLf & "кода вида документа"
        gGridFrmSPR_CONFIRM(nn).HeaderText_User = "Детализация кода вида документа"
        gGridFrmSPR_CONFIRM(nn).MappingName = "DIRECTION"
        gGridFrmSPR_CONFIRM(nn).Width = 90
        gGridFrmSPR_CONFIRM(nn).Width_User = 90
        gGridFrmSPR_CONFIRM(nn).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_CONFIRM(nn).Format = ""
        gGridFrmSPR_CONFIRM(nn).Enabled = True

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        nn = UBound(gGridFrmSPR_CONFIRM) - 1
        gGridFrmSPR_CONFIRM(nn).NPP = 15
        gGridFrmSPR_CONFIRM(nn).NPP_User = 15
        ' The header reads "date the certificate was presented to the bank". At 135 this is the
        ' widest of the date and date-time entries, whose widths run 75, 80, 100, 100, 110 and
        ' 135.
        gGridFrmSPR_CONFIRM(nn).HeaderText = "Дата представления " & vbCrLf & "справки в Банк"
        gGridFrmSPR_CONFIRM(nn).HeaderText_User = "Дата представления справки в Банк"
        gGridFrmSPR_CONFIRM(nn).MappingName = "D_PRED_BANK"
        gGridFrmSPR_CONFIRM(nn).Width = 135
        gGridFrmSPR_CONFIRM(nn).Width_User = 135
        gGridFrmSPR_CONFIRM(nn).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_CONFIRM(nn).Format = "dd.MM.yyyy"
        gGridFrmSPR_CONFIRM(nn).Enabled = True

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        nn = UBound(gGridFrmSPR_CONFIRM) - 1
        gGridFrmSPR_CONFIRM(nn).NPP = 16
        gGridFrmSPR_CONFIRM(nn).NPP_User = 16
        ' This entry and the next share a header and differ only in MappingName. The same is true
        ' of the two pairs after them. A header cannot identify an entry; MappingName and NPP are
        ' unique across the list.
        gGridFrmSPR_CONFIRM(nn).HeaderText = "Уполномоченное лицо банка"
        gGridFrmSPR_CONFIRM(nn).HeaderText_User = "Уполномоченное лицо банка"
        ' FIO_BANK and DOL_BANK form a pair under one header, the bank's authorised person.
        ' Entries 18 to 21 repeat the same pair pattern for the resident's first and second
        ' signatories.
        gGridFrmSPR_CONFIRM(nn).MappingName = "FIO_BANK"
        ' Width 0 together with Enabled False keeps the field in the layout without showing it.
        ' Every hidden entry below uses the same pair.
        gGridFrmSPR_CONFIRM(nn).Width = 0
        gGridFrmSPR_CONFIRM(nn).Width_User = 0
        gGridFrmSPR_CONFIRM(nn).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_CONFIRM(nn).Format = ""
        ' Entries 16 through 22 are all disabled. The run is broken only by NAMEB at 23, and entry
        ' 24 is disabled again.
        gGridFrmSPR_CONFIRM(nn).Enabled = False

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        nn = UBound(gGridFrmSPR_CONFIRM) - 1
        gGridFrmSPR_CONFIRM(nn).NPP = 17
        gGridFrmSPR_CONFIRM(nn).NPP_User = 17
        gGridFrmSPR_CONFIRM(nn).HeaderText = "Уполномоченное лицо банка"
        gGridFrmSPR_CONFIRM(nn).HeaderText_User = "Уполномоченное лицо банка"
        gGridFrmSPR_CONFIRM(nn).MappingName = "DOL_BANK"
        gGridFrmSPR_CONFIRM(nn).Width = 0
        gGridFrmSPR_CONFIRM(nn).Width_User = 0
        gGridFrmSPR_CONFIRM(nn).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_CONFIRM(nn).Format = ""
        gGridFrmSPR_CONFIRM(nn).Enabled = False

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        nn = UBound(gGridFrmSPR_CONFIRM) - 1
        gGridFrmSPR_CONFIRM(nn).NPP = 18
        gGridFrmSPR_CONFIRM(nn).NPP_User = 18
        ' This header has no line break. Every visible entry with a multi-word header has at least
        ' one.
        gGridFrmSPR_CONFIRM(nn).HeaderText = "Уполномоченное лицо резидента, наделенное правом первой подписи"
        gGridFrmSPR_CONFIRM(nn).HeaderText_User = "Уполномоченное лицо резидента, наделенное правом первой подписи"
        gGridFrmSPR_CONFIRM(nn).MappingName = "FIO_RES_1"
        gGridFrmSPR_CONFIRM(nn).Width = 0
        gGridFrmSPR_CONFIRM(nn).Width_User = 0
        gGridFrmSPR_CONFIRM(nn).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_CONFIRM(nn).Format = ""
        gGridFrmSPR_CONFIRM(nn).Enabled = False

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        nn = UBound(gGridFrmSPR_CONFIRM) - 1
        gGridFrmSPR_CONFIRM(nn).NPP = 19
        gGridFrmSPR_CONFIRM(nn).NPP_User = 19
        gGridFrmSPR_CONFIRM(nn).HeaderText = "Уполномоченное лицо резидента, наделенное правом первой подписи"
        gGridFrmSPR_CONFIRM(nn).HeaderText_User = "Уполномоченное лицо резидента, наделенное правом первой подписи"
        gGridFrmSPR_CONFIRM(nn).MappingName = "DOL_RES_1"
        gGridFrmSPR_CONFIRM(nn).Width = 0
        gGridFrmSPR_CONFIRM(nn).Width_User = 0
        gGridFrmSPR_CONFIRM(nn).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_CONFIRM(nn).Format = ""
        gGridFrmSPR_CONFIRM(nn).Enabled = False

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        nn = UBound(gGridFrmSPR_CONFIRM) - 1
        gGridFrmSPR_CONFIRM(nn).NPP = 20
        gGridFrmSPR_CONFIRM(nn).NPP_User = 20
        gGridFrmSPR_CONFIRM(nn).HeaderText = "Уполномоченное лицо резидента, наделенное правом второй подписи"
        gGridFrmSPR_CONFIRM(nn).HeaderText_User = "Уполномоченное лицо резидента, наделенное правом второй подписи"
        gGridFrmSPR_CONFIRM(nn).MappingName = "FIO_RES_2"
        gGridFrmSPR_CONFIRM(nn).Width = 0
        gGridFrmSPR_CONFIRM(nn).Width_User = 0
        gGridFrmSPR_CONFIRM(nn).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_CONFIRM(nn).Format = ""
        gGridFrmSPR_CONFIRM(nn).Enabled = False

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        nn = UBound(gGridFrmSPR_CONFIRM) - 1
        gGridFrmSPR_CONFIRM(nn).NPP = 21
        gGridFrmSPR_CONFIRM(nn).NPP_User = 21
        gGridFrmSPR_CONFIRM(nn).HeaderText = "Уполномоченное лицо резидента, наделенное правом второй подписи"
        gGridFrmSPR_CONFIRM(nn).HeaderText_User = "Уполномоченное лицо резидента, наделенное правом второй подписи"
        gGridFrmSPR_CONFIRM(nn).MappingName = "DOL_RES_2"
        gGridFrmSPR_CONFIRM(nn).Width = 0
        gGridFrmSPR_CONFIRM(nn).Width_User = 0
        gGridFrmSPR_CONFIRM(nn).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_CONFIRM(nn).Format = ""
        gGridFrmSPR_CONFIRM(nn).Enabled = False

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        nn = UBound(gGridFrmSPR_CONFIRM) - 1
        gGridFrmSPR_CONFIRM(nn).NPP = 22
        gGridFrmSPR_CONFIRM(nn).NPP_User = 22
        ' RESIDENT_ID and PS_ID (entry 24) are the only two entries whose header text equals their
        ' MappingName, and both are hidden.
        gGridFrmSPR_CONFIRM(nn).HeaderText = "RESIDENT_ID"
        gGridFrmSPR_CONFIRM(nn).HeaderText_User = "RESIDENT_ID"
        gGridFrmSPR_CONFIRM(nn).MappingName = "RESIDENT_ID"
        gGridFrmSPR_CONFIRM(nn).Width = 0
        gGridFrmSPR_CONFIRM(nn).Width_User = 0
        gGridFrmSPR_CONFIRM(nn).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_CONFIRM(nn).Format = ""
        gGridFrmSPR_CONFIRM(nn).Enabled = False

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        nn = UBound(gGridFrmSPR_CONFIRM) - 1
        gGridFrmSPR_CONFIRM(nn).NPP = 23
        gGridFrmSPR_CONFIRM(nn).NPP_User = 23
        gGridFrmSPR_CONFIRM(nn).HeaderText = "Наименование" & vbCrLf & "Уполномоченного Банка"
        gGridFrmSPR_CONFIRM(nn).HeaderText_User = "Наименование Уполномоченного Банка"
        gGridFrmSPR_CONFIRM(nn).MappingName = "NAMEB"
        ' NAMEB is visible between the two hidden ID entries. At 180 it is the widest default in
        ' the list.
        gGridFrmSPR_CONFIRM(nn).Width = 180
        gGridFrmSPR_CONFIRM(nn).Width_User = 180
        gGridFrmSPR_CONFIRM(nn).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_CONFIRM(nn).Format = ""
        gGridFrmSPR_CONFIRM(nn).Enabled = True

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        nn = UBound(gGridFrmSPR_CONFIRM) - 1
        gGridFrmSPR_CONFIRM(nn).NPP = 24
        gGridFrmSPR_CONFIRM(nn).NPP_User = 24
        ' PS_ID is the last disabled entry. Every entry after it, 25 through 33, is enabled.
        gGridFrmSPR_CONFIRM(nn).HeaderText = "PS_ID"
        gGridFrmSPR_CONFIRM(nn).HeaderText_User = "PS_ID"
        gGridFrmSPR_CONFIRM(nn).MappingName = "PS_ID"
        gGridFrmSPR_CONFIRM(nn).Width = 0
        gGridFrmSPR_CONFIRM(nn).Width_User = 0
        gGridFrmSPR_CONFIRM(nn).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_CONFIRM(nn).Format = ""
        gGridFrmSPR_CONFIRM(nn).Enabled = False

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        nn = UBound(gGridFrmSPR_CONFIRM) - 1
        gGridFrmSPR_CONFIRM(nn).NPP = 25
        gGridFrmSPR_CONFIRM(nn).NPP_User = 25
        ' A three-line header reading "distributed to payments in the contract price currency".
        ' The one-line form joins the three parts with single spaces.
        gGridFrmSPR_CONFIRM(nn).HeaderText = "Распределено " & vbCrLf & "на платежи" & vbCrLf & "в валюте цены контракта"
        gGridFrmSPR_CONFIRM(nn).HeaderText_User = "Распределено на платежи в валюте цены контракта"
        gGridFrmSPR_CONFIRM(nn).MappingName = "SUMK_RASP"
        gGridFrmSPR_CONFIRM(nn).Width = 80
        gGridFrmSPR_CONFIRM(nn).Width_User = 80
        gGridFrmSPR_CONFIRM(nn).Alignment = HorizontalAlignment.Right
        gGridFrmSPR_CONFIRM(nn).Format = "N2"
        gGridFrmSPR_CONFIRM(nn).Enabled = True

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        nn = UBound(gGridFrmSPR_CONFIRM) - 1
        gGridFrmSPR_CONFIRM(nn).NPP = 26
        gGridFrmSPR_CONFIRM(nn).NPP_User = 26
        gGridFrmSPR_CONFIRM(nn).HeaderText = "Дата окончания" & vbCrLf & "контрольного" & vbCrLf & "срока"
        gGridFrmSPR_CONFIRM(nn).HeaderText_User = "Дата окончания контрольного срока"
        gGridFrmSPR_CONFIRM(nn).MappingName = "DATE_CHECK"
        ' DATE_CHECK is the end date of the control period, by its header. The next two entries
        ' hold day counts before and after that date.
        gGridFrmSPR_CONFIRM(nn).Width = 110
        gGridFrmSPR_CONFIRM(nn).Width_User = 110
        gGridFrmSPR_CONFIRM(nn).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_CONFIRM(nn).Format = "dd.MM.yyyy"
        gGridFrmSPR_CONFIRM(nn).Enabled = True

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        nn = UBound(gGridFrmSPR_CONFIRM) - 1
        gGridFrmSPR_CONFIRM(nn).NPP = 27
        gGridFrmSPR_CONFIRM(nn).NPP_User = 27
        gGridFrmSPR_CONFIRM(nn).HeaderText = "Количество" & vbCrLf & "календарных дней" & vbCrLf & "до окончания контрольного срока"
        gGridFrmSPR_CONFIRM(nn).HeaderText_User = "Количество календарных дней до окончания контрольного срока"
        gGridFrmSPR_CONFIRM(nn).MappingName = "DAYS_BEFORE_DATE_CHECK"
        gGridFrmSPR_CONFIRM(nn).Width = 130
        gGridFrmSPR_CONFIRM(nn).Width_User = 130
        gGridFrmSPR_CONFIRM(nn).Alignment = HorizontalAlignment.Center
        ' The day count has an empty Format and is centered, like the counters elsewhere, not
        ' right-aligned like the amounts. Entry 28 mirrors this entry with the same width of 130.
        gGridFrmSPR_CONFIRM(nn).Format = ""
        gGridFrmSPR_CONFIRM(nn).Enabled = True

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        nn = UBound(gGridFrmSPR_CONFIRM) - 1
        gGridFrmSPR_CONFIRM(nn).NPP = 28
        gGridFrmSPR_CONFIRM(nn).NPP_User = 28
        gGridFrmSPR_CONFIRM(nn).HeaderText = "Количество" & vbCrLf & "календарных дней" & vbCrLf & "просрочки"
        gGridFrmSPR_CONFIRM(nn).HeaderText_User = "Количество календарных дней просрочки"
        ' DAYS_AFTER_DATE_CHECK is headed as days overdue and pairs with DAYS_BEFORE_DATE_CHECK
        ' above. Both are enabled, so both show at once by default.
        gGridFrmSPR_CONFIRM(nn).MappingName = "DAYS_AFTER_DATE_CHECK"
        gGridFrmSPR_CONFIRM(nn).Width = 130
        gGridFrmSPR_CONFIRM(nn).Width_User = 130
        gGridFrmSPR_CONFIRM(nn).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_CONFIRM(nn).Format = ""
        gGridFrmSPR_CONFIRM(nn).Enabled = True

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        nn = UBound(gGridFrmSPR_CONFIRM) - 1
        gGridFrmSPR_CONFIRM(nn).NPP = 29
        gGridFrmSPR_CONFIRM(nn).NPP_User = 29
        ' The header reads "date received from the XML file". D_LOAD and D_UNLOAD (entry 33) are
        ' the only entries whose format includes a time.
        gGridFrmSPR_CONFIRM(nn).HeaderText = "Дата" & vbCrLf & "приёма" & vbCrLf & "из XML-файла"
        gGridFrmSPR_CONFIRM(nn).HeaderText_User = "Дата приёма из XML-файла"
        gGridFrmSPR_CONFIRM(nn).MappingName = "D_LOAD"
        gGridFrmSPR_CONFIRM(nn).Width = 100
        gGridFrmSPR_CONFIRM(nn).Width_User = 100
        gGridFrmSPR_CONFIRM(nn).Alignment = HorizontalAlignment.Center
        ' HH gives 24-hour time. hh would switch to 12-hour time, and with no tt in the pattern
        ' nothing would tell morning from evening.
        gGridFrmSPR_CONFIRM(nn).Format = "dd.MM.yyyy HH:mm"
        gGridFrmSPR_CONFIRM(nn).Enabled = True

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        nn = UBound(gGridFrmSPR_CONFIRM) - 1
        gGridFrmSPR_CONFIRM(nn).NPP = 30
        gGridFrmSPR_CONFIRM(nn).NPP_User = 30
        gGridFrmSPR_CONFIRM(nn).HeaderText = "№ " & vbCrLf & "справки" & vbCrLf & "в Банке"
        gGridFrmSPR_CONFIRM(nn).HeaderText_User = "№ справки в Банке"
        ' SPR_ID_BANK copies the layout of SPR_ID at entry 0: width 50, centered, empty Format.
        ' Only the header gains the words "in the Bank".
        gGridFrmSPR_CONFIRM(nn).MappingName = "SPR_ID_BANK"
        gGridFrmSPR_CONFIRM(nn).Width = 50
        gGridFrmSPR_CONFIRM(nn).Width_User = 50
        gGridFrmSPR_CONFIRM(nn).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_CONFIRM(nn).Format = ""
        gGridFrmSPR_CONFIRM(nn).Enabled = True

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        nn = UBound(gGridFrmSPR_CONFIRM) - 1
        gGridFrmSPR_CONFIRM(nn).NPP = 31
        gGridFrmSPR_CONFIRM(nn).NPP_User = 31
        gGridFrmSPR_CONFIRM(nn).HeaderText = "№ строки" & vbCrLf & "в справке" & vbCrLf & "в Банке"
        gGridFrmSPR_CONFIRM(nn).HeaderText_User = "№ строки в справке в Банке"
        gGridFrmSPR_CONFIRM(nn).MappingName = "NPP_BANK"
        gGridFrmSPR_CONFIRM(nn).Width = 50
        gGridFrmSPR_CONFIRM(nn).Width_User = 50
        gGridFrmSPR_CONFIRM(nn).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_CONFIRM(nn).Format = ""
        gGridFrmSPR_CONFIRM(nn).Enabled = True

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        nn = UBound(gGridFrmSPR_CONFIRM) - 1
        gGridFrmSPR_CONFIRM(nn).NPP = 32
        gGridFrmSPR_CONFIRM(nn).NPP_User = 32
        gGridFrmSPR_CONFIRM(nn).HeaderText = "Флаг" & vbCrLf & "Справка готова" & vbCrLf & "к передачи в Банк"
        gGridFrmSPR_CONFIRM(nn).HeaderText_User = "Флаг Справка готова к передачи в Банк"
        ' The flag is shown centered at width 50 with an empty Format. Its three-line header reads
        ' "certificate ready for transfer to the bank".
        gGridFrmSPR_CONFIRM(nn).MappingName = "FLAG_READY_TO_BANK"
        gGridFrmSPR_CONFIRM(nn).Width = 50
        gGridFrmSPR_CONFIRM(nn).Width_User = 50
        gGridFrmSPR_CONFIRM(nn).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_CONFIRM(nn).Format = ""
        gGridFrmSPR_CONFIRM(nn).Enabled = True

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        nn = UBound(gGridFrmSPR_CONFIRM) - 1
        gGridFrmSPR_CONFIRM(nn).NPP = 33
        gGridFrmSPR_CONFIRM(nn).NPP_User = 33
        gGridFrmSPR_CONFIRM(nn).HeaderText = "Дата передачи" & vbCrLf & "в Банк"
        gGridFrmSPR_CONFIRM(nn).HeaderText_User = "Дата передачи в Банк"
        ' D_UNLOAD uses the same dd.MM.yyyy HH:mm pattern and width 100 as D_LOAD, so the receive
        ' and transfer times read alike.
        gGridFrmSPR_CONFIRM(nn).MappingName = "D_UNLOAD"
        gGridFrmSPR_CONFIRM(nn).Width = 100
        gGridFrmSPR_CONFIRM(nn).Width_User = 100
        gGridFrmSPR_CONFIRM(nn).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_CONFIRM(nn).Format = "dd.MM.yyyy HH:mm"
        ' The default widths of the 26 enabled entries sum to 2320, and the 8 disabled entries add
        ' 0. Changing any width changes that total.
        gGridFrmSPR_CONFIRM(nn).Enabled = True


        ' Keep this call after every block so the complete list, including the empty trailing
        ' slot, is what gets passed along with the saved settings.
        GetIniValuesTSForGrids("FrmSPR_CONFIRM", gGridFrmSPR_CONFIRM)

    End Sub

End Module
End Namespace
