Imports System
Imports System.Data.SqlClient
Imports System.Windows.Forms

Namespace VELVATIX
Partial Module TSGrids

    ''' <summary>
    ''' Builds the column list for the deal-passport grid in display order, one entry per column.
    ''' The result is 50 entries at indices 0 to 49, followed by one spare slot that nothing here
    ''' fills. The user's saved settings are read last. Every block has the same shape: grow the
    ''' array by one, take the index just before the new last slot, then set the default value and
    ''' the _User value of each field.
    ''' </summary>
    Public Sub MakeTSForGridFrmListPS()
        ' i holds the index of the entry that a block is filling. Each block sets it from UBound
        ' right after growing the array, so no block depends on the value the block above left
        ' behind. A block that is moved takes its new index from its new position, and every block
        ' below it shifts by one.
        Dim i As Integer

        ' grid КлПС
        '***********************************************************************************************************
        ReDim Preserve gGridFrmListPS(0)                                                    'резервируется место для хранения настроек для таблицы (навигации)
        i = 0                                                                               'признак, кот будет указывать на порядковый номер колонки
        '********************************************************

        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        ' Once the array has grown, its new last slot is always the empty one, so i points one
        ' before it. For the first column, UBound goes from 0 to 1 and i is 0. After all 50
        ' columns, UBound is 50, entries 0 to 49 are filled, and slot 50 keeps the element type's
        ' default values.
        i = UBound(gGridFrmListPS) - 1
        ' NPP equals the array index, so inserting, removing or reordering a block renumbers every
        ' later column. The numbered marker comments run one above the index: the block after '4 -
        ' пример' is index 3.
        gGridFrmListPS(i).NPP = i
        ' The _User fields start equal to the defaults. The user's saved settings are read only at
        ' the end of the method, after every entry exists.
        gGridFrmListPS(i).NPP_User = i
        ' At indices 0, 1 and 2 the same plain string serves as HeaderText, HeaderText_User and
        ' MappingName, with no vbCrLf. From index 3 on, the header strings are separate text, and
        ' only MappingName stays a bare column name.
        gGridFrmListPS(i).HeaderText = "RESIDENT_ID"
        gGridFrmListPS(i).HeaderText_User = "RESIDENT_ID"
        ' MappingName is assigned on its own line, apart from the two header strings. Rewording a
        ' header leaves the mapping as it was, and renaming a mapping leaves both headers as they
        ' were.
        gGridFrmListPS(i).MappingName = "RESIDENT_ID"
        ' Only the first three columns have width 0 and Enabled False. Every later column has a
        ' positive width and Enabled True.
        gGridFrmListPS(i).Width = 0
        ' Each block writes the same number to Width and Width_User. If a new block gave them
        ' different numbers, that entry would start with a user width that differs from its
        ' default width.
        gGridFrmListPS(i).Width_User = 0
        ' Alignment and Format are assigned even where Width is 0. Entries 0 to 49 each get all
        ' ten fields: NPP, NPP_User, the two header strings, MappingName, the two widths,
        ' Alignment, Format and Enabled.
        gGridFrmListPS(i).Alignment = HorizontalAlignment.Left
        gGridFrmListPS(i).Format = ""
        gGridFrmListPS(i).Enabled = False

        '2 - пример

        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        ' ReDim Preserve allocates a new array and copies every existing entry into it, so each
        ' growth copies one more entry than the one before. Starting from one element, the 50
        ' growths in this method copy 1 + 2 + ... + 50 = 1275 entries in total.
        i = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(i).NPP = i
        gGridFrmListPS(i).NPP_User = i
        ' PS_ID is index 1. Because the three disabled entries come first, each enabled column's
        ' NPP is its position among the enabled columns plus 3. N_PS is the first enabled column,
        ' position 0, and gets NPP 3. PRIZ_NOT_USE is the 47th, position 46, and gets NPP 49.
        gGridFrmListPS(i).HeaderText = "PS_ID"
        gGridFrmListPS(i).HeaderText_User = "PS_ID"
        gGridFrmListPS(i).MappingName = "PS_ID"
        gGridFrmListPS(i).Width = 0
        gGridFrmListPS(i).Width_User = 0
        gGridFrmListPS(i).Alignment = HorizontalAlignment.Left
        gGridFrmListPS(i).Format = ""
        gGridFrmListPS(i).Enabled = False

        '3 - пример

        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        i = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(i).NPP = i
        gGridFrmListPS(i).NPP_User = i
        ' PRIZ_138 at index 2 is the last disabled entry. Index 3 starts the run of 47 enabled
        ' columns that ends at index 49, so the list holds 3 + 47 = 50 entries.
        gGridFrmListPS(i).HeaderText = "PRIZ_138"
        gGridFrmListPS(i).HeaderText_User = "PRIZ_138"
        gGridFrmListPS(i).MappingName = "PRIZ_138"
        gGridFrmListPS(i).Width = 0
        gGridFrmListPS(i).Width_User = 0
        gGridFrmListPS(i).Alignment = HorizontalAlignment.Left
        gGridFrmListPS(i).Format = ""
        gGridFrmListPS(i).Enabled = False

        '4 - пример

        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        i = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(i).NPP = i
        gGridFrmListPS(i).NPP_User = i
        ' HeaderText splits the header into lines with vbCrLf. HeaderText_User holds the same
        ' words on one line, joined by spaces. Keep the two in step when renaming a column.
        gGridFrmListPS(i).HeaderText = "Номер" & vbCrLf & "Паспорта сделки"
        gGridFrmListPS(i).HeaderText_User = "Номер Паспорта сделки"
        ' N_PS is right-aligned with an empty Format. It is the one right-aligned column here that
        ' does not use N2. The other five right-aligned columns, at indices 8, 10, 14, 31 and 40,
        ' all do.
        gGridFrmListPS(i).MappingName = "N_PS"
        gGridFrmListPS(i).Width = 130
        gGridFrmListPS(i).Width_User = 130
        gGridFrmListPS(i).Alignment = HorizontalAlignment.Right
        gGridFrmListPS(i).Format = ""
        gGridFrmListPS(i).Enabled = True

        '5 - пример

        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        i = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(i).NPP = i
        gGridFrmListPS(i).NPP_User = i
        gGridFrmListPS(i).HeaderText = "Дата" & vbCrLf & "подписания" & vbCrLf & "ПС"
        gGridFrmListPS(i).HeaderText_User = "Дата подписания ПС"
        ' D_PS at index 4 is the first of five columns formatted dd.MM.yyyy, at indices 4, 6, 9,
        ' 18 and 26. Each of the five is centred.
        gGridFrmListPS(i).MappingName = "D_PS"
        gGridFrmListPS(i).Width = 80
        gGridFrmListPS(i).Width_User = 80
        gGridFrmListPS(i).Alignment = HorizontalAlignment.Center
        ' dd and MM are padded to two digits and the dots are copied as they stand. Day 5 of month
        ' 3 shows as 05.03 followed by the four-digit year.
        gGridFrmListPS(i).Format = "dd.MM.yyyy"
        gGridFrmListPS(i).Enabled = True

        '6 - пример

        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        i = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(i).NPP = i
        gGridFrmListPS(i).NPP_User = i
        gGridFrmListPS(i).HeaderText = "Номер" & vbCrLf & "контракта"
        gGridFrmListPS(i).HeaderText_User = "Номер контракта"
        ' The __DOG suffix has two underscores. MappingName is stored unchanged here, so a
        ' misspelt name is not caught in this method.
        gGridFrmListPS(i).MappingName = "N_KONTR__DOG"
        ' 80 is the most common width in the list. Twelve enabled columns use it, twice as many as
        ' use 150, the next most common.
        gGridFrmListPS(i).Width = 80
        gGridFrmListPS(i).Width_User = 80
        gGridFrmListPS(i).Alignment = HorizontalAlignment.Left
        gGridFrmListPS(i).Format = ""
        gGridFrmListPS(i).Enabled = True

        '7 - пример

        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        i = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(i).NPP = i
        gGridFrmListPS(i).NPP_User = i
        gGridFrmListPS(i).HeaderText = "Дата" & vbCrLf & "подписания" & vbCrLf & "контракта"
        gGridFrmListPS(i).HeaderText_User = "Дата подписания контракта"
        ' D_KONTR__DOG at index 6 follows N_KONTR__DOG at index 5. Mapping names ending in __DOG
        ' run without a gap from index 5 to index 17, thirteen columns in all, and none appear
        ' after that.
        gGridFrmListPS(i).MappingName = "D_KONTR__DOG"
        gGridFrmListPS(i).Width = 80
        gGridFrmListPS(i).Width_User = 80
        gGridFrmListPS(i).Alignment = HorizontalAlignment.Center
        gGridFrmListPS(i).Format = "dd.MM.yyyy"
        gGridFrmListPS(i).Enabled = True

        '8 - пример

        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        i = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(i).NPP = i
        gGridFrmListPS(i).NPP_User = i
        gGridFrmListPS(i).HeaderText = "Код" & vbCrLf & "валюты" & vbCrLf & "контракта"
        gGridFrmListPS(i).HeaderText_User = "Код валюты контракта"
        ' KVALK__DOG at index 7 is 60 wide, narrower than the 80 given to the columns at indices 6
        ' and 8 on either side of it.
        gGridFrmListPS(i).MappingName = "KVALK__DOG"
        gGridFrmListPS(i).Width = 60
        gGridFrmListPS(i).Width_User = 60
        ' Dates and short codes are centred, amounts are right-aligned, and free text is
        ' left-aligned. A new column of one of these kinds can follow the same rule.
        gGridFrmListPS(i).Alignment = HorizontalAlignment.Center
        gGridFrmListPS(i).Format = ""
        gGridFrmListPS(i).Enabled = True

        '9 - пример

        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        i = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(i).NPP = i
        gGridFrmListPS(i).NPP_User = i
        gGridFrmListPS(i).HeaderText = "Сумма" & vbCrLf & "контракта"
        gGridFrmListPS(i).HeaderText_User = "Сумма контракта"
        ' SUMK__DOG at index 8 is the first N2 column. Under N2 a zero value still shows two
        ' decimals, as 0.00, so zero amounts line up with the others in a right-aligned column.
        gGridFrmListPS(i).MappingName = "SUMK__DOG"
        gGridFrmListPS(i).Width = 80
        gGridFrmListPS(i).Width_User = 80
        gGridFrmListPS(i).Alignment = HorizontalAlignment.Right
        ' N2 rounds to two decimals and takes group and decimal separators from the current
        ' culture. 1234567.5 shows as 1,234,567.50 under an English culture and as 1 234 567,50
        ' under a Russian one. Right alignment keeps the two decimals in line down the column.
        gGridFrmListPS(i).Format = "N2"
        gGridFrmListPS(i).Enabled = True

        '10 - пример

        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        i = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(i).NPP = i
        gGridFrmListPS(i).NPP_User = i
        gGridFrmListPS(i).HeaderText = "Дата завершения" & vbCrLf & "исполнения обязательств" & vbCrLf & "по контракту"
        gGridFrmListPS(i).HeaderText_User = "Дата завершения исполнения обязательств по контракту"
        gGridFrmListPS(i).MappingName = "D_END__DOG"
        ' Index 9 is 146 wide for a three-line header. Widths here are fixed numbers and are not
        ' worked out from header text. Rewording a header, or moving where its vbCrLf falls,
        ' leaves the width as set here.
        gGridFrmListPS(i).Width = 146
        gGridFrmListPS(i).Width_User = 146
        gGridFrmListPS(i).Alignment = HorizontalAlignment.Center
        gGridFrmListPS(i).Format = "dd.MM.yyyy"
        gGridFrmListPS(i).Enabled = True

        '11 - пример

        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        i = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(i).NPP = i
        gGridFrmListPS(i).NPP_User = i
        gGridFrmListPS(i).HeaderText = "Зачисление" & vbCrLf & "на счета" & vbCrLf & "за рубежом"
        gGridFrmListPS(i).HeaderText_User = "Зачисление на счета за рубежом"
        gGridFrmListPS(i).MappingName = "R3_G7__DOG"
        gGridFrmListPS(i).Width = 76
        gGridFrmListPS(i).Width_User = 76
        gGridFrmListPS(i).Alignment = HorizontalAlignment.Right
        ' R3_G7__DOG at index 10 uses N2 like SUMK__DOG. Under an English culture a value of -1500
        ' shows as -1,500.00: the sign comes first and two decimals are always written. Its width
        ' of 76 appears nowhere else in the list.
        gGridFrmListPS(i).Format = "N2"
        gGridFrmListPS(i).Enabled = True

        '12 - пример

        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        i = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(i).NPP = i
        gGridFrmListPS(i).NPP_User = i
        ' The doubled vbCrLf leaves an empty header line before the bracketed note, here and in
        ' the two other headers built the same way. HeaderText_User has no such gap.
        gGridFrmListPS(i).HeaderText = "Валютная" & vbCrLf & "оговорка" & vbCrLf & vbCrLf & "( только контракты )"
        gGridFrmListPS(i).HeaderText_User = "Валютная оговорка ( только контракты )"
        ' Indices 11 to 13 map F1_R3_G8__DOG to F1_R3_G10__DOG, and indices 14 to 16 map
        ' F2_R3_G8__DOG to F2_R3_G10__DOG. A G suffix alone does not pick out one column: G8
        ' appears at both index 11 and index 14.
        gGridFrmListPS(i).MappingName = "F1_R3_G8__DOG"
        gGridFrmListPS(i).Width = 80
        gGridFrmListPS(i).Width_User = 80
        gGridFrmListPS(i).Alignment = HorizontalAlignment.Left
        gGridFrmListPS(i).Format = ""
        gGridFrmListPS(i).Enabled = True

        '13 - пример

        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        i = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(i).NPP = i
        gGridFrmListPS(i).NPP_User = i
        ' VB strings have no escape sequences, so the backslash in "Ввоз\вывоз" shows as written.
        gGridFrmListPS(i).HeaderText = "Ввоз\вывоз" & vbCrLf & "товаров 16,17,19" & vbCrLf & "разделов Товарной номенклатуры ВЭД" & vbCrLf & "( только контракты )"
        ' With three vbCrLf this header has four lines, the most any header in this list has. No
        ' HeaderText here contains more than three line breaks.
        gGridFrmListPS(i).HeaderText_User = "Ввоз\вывоз товаров 16,17,19 разделов Товарной номенклатуры ВЭД ( только контракты )"
        ' Each F1_ mapping in this list has a header ending in "( только контракты )", and each
        ' F2_ mapping has one ending in "( только кредиты )". The note sits on its own last line
        ' in HeaderText and at the end of HeaderText_User.
        gGridFrmListPS(i).MappingName = "F1_R3_G9__DOG"
        gGridFrmListPS(i).Width = 80
        gGridFrmListPS(i).Width_User = 80
        gGridFrmListPS(i).Alignment = HorizontalAlignment.Left
        gGridFrmListPS(i).Format = ""
        gGridFrmListPS(i).Enabled = True

        '14 - пример

        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        i = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(i).NPP = i
        gGridFrmListPS(i).NPP_User = i
        ' F1_R3_G10__DOG at index 13 closes the run of three F1_R3 columns. Like the two before
        ' it, it is left-aligned with an empty Format and 80 wide.
        gGridFrmListPS(i).HeaderText = "Проведение" & vbCrLf & "строительных работ и" & vbCrLf & "подрядных работ за пределами РФ" & vbCrLf & "( только контракты )"
        gGridFrmListPS(i).HeaderText_User = "Проведение строительных работ и подрядных работ за пределами РФ ( только контракты )"
        gGridFrmListPS(i).MappingName = "F1_R3_G10__DOG"
        gGridFrmListPS(i).Width = 80
        gGridFrmListPS(i).Width_User = 80
        gGridFrmListPS(i).Alignment = HorizontalAlignment.Left
        gGridFrmListPS(i).Format = ""
        gGridFrmListPS(i).Enabled = True

        '15 - пример

        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        i = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(i).NPP = i
        gGridFrmListPS(i).NPP_User = i
        gGridFrmListPS(i).HeaderText = "Погашение" & vbCrLf & "за счёт" & vbCrLf & "валютной выручки" & vbCrLf & "( только кредиты )"
        gGridFrmListPS(i).HeaderText_User = "Погашение за счёт валютной выручки ( только кредиты )"
        gGridFrmListPS(i).MappingName = "F2_R3_G8__DOG"
        gGridFrmListPS(i).Width = 80
        gGridFrmListPS(i).Width_User = 80
        gGridFrmListPS(i).Alignment = HorizontalAlignment.Right
        ' Index 14 is the only N2 column among indices 11 to 17. The other six columns in that run
        ' are left-aligned with an empty Format.
        gGridFrmListPS(i).Format = "N2"
        gGridFrmListPS(i).Enabled = True

        '16 - пример

        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        i = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(i).NPP = i
        gGridFrmListPS(i).NPP_User = i
        gGridFrmListPS(i).HeaderText = "Валютная" & vbCrLf & "оговорка" & vbCrLf & vbCrLf & "( только кредиты )"
        gGridFrmListPS(i).HeaderText_User = "Валютная оговорка ( только кредиты )"
        gGridFrmListPS(i).MappingName = "F2_R3_G9__DOG"
        gGridFrmListPS(i).Width = 80
        gGridFrmListPS(i).Width_User = 80
        gGridFrmListPS(i).Alignment = HorizontalAlignment.Left
        gGridFrmListPS(i).Format = ""
        gGridFrmListPS(i).Enabled = True

        '17 - пример

        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        i = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(i).NPP = i
        gGridFrmListPS(i).NPP_User = i
        gGridFrmListPS(i).HeaderText = "Код срока" & vbCrLf & "погашения" & vbCrLf & "по кредитному договору" & vbCrLf & "( только кредиты )"
        gGridFrmListPS(i).HeaderText_User = "Код срока погашения по кредитному договору ( только кредиты )"
        gGridFrmListPS(i).MappingName = "F2_R3_G10__DOG"
        ' Index 16 is 70 wide. The same width is used at indices 42 and 49, for PRIZ_PROJECT and
        ' PRIZ_NOT_USE.
        gGridFrmListPS(i).Width = 70
        gGridFrmListPS(i).Width_User = 70
        gGridFrmListPS(i).Alignment = HorizontalAlignment.Left
        gGridFrmListPS(i).Format = ""
        gGridFrmListPS(i).Enabled = True

        '18 - пример

        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        i = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(i).NPP = i
        gGridFrmListPS(i).NPP_User = i
        ' This header breaks only twice, so its third line carries the whole remaining phrase
        ' while the column stays 80 wide. How a header is split into lines and how wide its column
        ' is are set independently of each other.
        gGridFrmListPS(i).HeaderText = "Код вида работ," & vbCrLf & "услуг, передачи информации," & vbCrLf & "результатов интеллектуальной деятельности, операций неторгового характера"
        gGridFrmListPS(i).HeaderText_User = "Код вида работ, услуг, передачи информации, результатов интеллектуальной деятельности, операций неторгового характера"
        gGridFrmListPS(i).MappingName = "VID_USLUG__DOG"
        gGridFrmListPS(i).Width = 80
        gGridFrmListPS(i).Width_User = 80
        gGridFrmListPS(i).Alignment = HorizontalAlignment.Left
        gGridFrmListPS(i).Format = ""
        gGridFrmListPS(i).Enabled = True

        '19 - пример

        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        i = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(i).NPP = i
        gGridFrmListPS(i).NPP_User = i
        gGridFrmListPS(i).HeaderText = "Дата" & vbCrLf & "закрытия" & vbCrLf & "ПС"
        gGridFrmListPS(i).HeaderText_User = "Дата закрытия ПС"
        ' D_CLOSE at index 18 is 65 wide, the narrowest of the five dd.MM.yyyy columns, whose
        ' widths in index order are 80, 80, 146, 65 and 90. A date under that format is always ten
        ' characters, because day and month are padded to two digits and the year to four.
        gGridFrmListPS(i).MappingName = "D_CLOSE"
        gGridFrmListPS(i).Width = 65
        gGridFrmListPS(i).Width_User = 65
        gGridFrmListPS(i).Alignment = HorizontalAlignment.Center
        gGridFrmListPS(i).Format = "dd.MM.yyyy"
        gGridFrmListPS(i).Enabled = True

        '20 - пример

        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        i = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(i).NPP = i
        gGridFrmListPS(i).NPP_User = i
        gGridFrmListPS(i).HeaderText = "Основание" & vbCrLf & "для" & vbCrLf & "закрытия"
        gGridFrmListPS(i).HeaderText_User = "Основание для закрытия"
        ' O_CLOSE at index 19 follows D_CLOSE at index 18. Inserting a block between them, or
        ' moving either one, shifts the NPP of every column from that point to index 49.
        gGridFrmListPS(i).MappingName = "O_CLOSE"
        gGridFrmListPS(i).Width = 100
        gGridFrmListPS(i).Width_User = 100
        gGridFrmListPS(i).Alignment = HorizontalAlignment.Left
        gGridFrmListPS(i).Format = ""
        gGridFrmListPS(i).Enabled = True

        '21 - пример

        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        i = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(i).NPP = i
        gGridFrmListPS(i).NPP_User = i
        gGridFrmListPS(i).HeaderText = "Номер Паспорта сделки," & vbCrLf & "оформленного до" & vbCrLf & "18 июня 2004 года" & vbCrLf & "( только контракты )"
        gGridFrmListPS(i).HeaderText_User = "Номер Паспорта сделки, оформленного до 18 июня 2004 года ( только контракты )"
        ' N_PS_OLD at index 20 ends its header with the contracts-only note even though its
        ' MappingName has no F1_ prefix. The prefix therefore does not mark every contracts-only
        ' column.
        gGridFrmListPS(i).MappingName = "N_PS_OLD"
        gGridFrmListPS(i).Width = 150
        gGridFrmListPS(i).Width_User = 150
        gGridFrmListPS(i).Alignment = HorizontalAlignment.Left
        gGridFrmListPS(i).Format = ""
        gGridFrmListPS(i).Enabled = True

        '22 - пример

        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        i = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(i).NPP = i
        gGridFrmListPS(i).NPP_User = i
        gGridFrmListPS(i).HeaderText = "Номер Паспорта сделки," & vbCrLf & "ранее оформленного" & vbCrLf & "в другом банке"
        gGridFrmListPS(i).HeaderText_User = "Номер Паспорта сделки, ранее оформленного в другом банке"
        ' N_PS_DR and N_PS_OLD are both 150 wide and left-aligned, while N_PS at index 3 is 130
        ' wide and right-aligned.
        gGridFrmListPS(i).MappingName = "N_PS_DR"
        gGridFrmListPS(i).Width = 150
        gGridFrmListPS(i).Width_User = 150
        gGridFrmListPS(i).Alignment = HorizontalAlignment.Left
        gGridFrmListPS(i).Format = ""
        gGridFrmListPS(i).Enabled = True

        '23 - пример

        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        i = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(i).NPP = i
        gGridFrmListPS(i).NPP_User = i
        gGridFrmListPS(i).HeaderText = "Код" & vbCrLf & "страны"
        gGridFrmListPS(i).HeaderText_User = "Код страны"
        gGridFrmListPS(i).MappingName = "KODS"
        ' KODS at index 22 is 52 wide, the second narrowest enabled column after the 51 at index
        ' 28.
        gGridFrmListPS(i).Width = 52
        gGridFrmListPS(i).Width_User = 52
        gGridFrmListPS(i).Alignment = HorizontalAlignment.Center
        gGridFrmListPS(i).Format = ""
        gGridFrmListPS(i).Enabled = True

        '24 - пример

        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        i = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(i).NPP = i
        gGridFrmListPS(i).NPP_User = i
        gGridFrmListPS(i).HeaderText = "Наименование" & vbCrLf & "иностранного" & vbCrLf & "контрагента"
        gGridFrmListPS(i).HeaderText_User = "Наименование иностранного контрагента"
        ' NAMEP at index 23 is 160 wide. Only FILE_UNLOAD at 250, and NAMEB and NAMEB_S at 180,
        ' are wider.
        gGridFrmListPS(i).MappingName = "NAMEP"
        gGridFrmListPS(i).Width = 160
        gGridFrmListPS(i).Width_User = 160
        gGridFrmListPS(i).Alignment = HorizontalAlignment.Left
        gGridFrmListPS(i).Format = ""
        gGridFrmListPS(i).Enabled = True

        '25 - пример

        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        i = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(i).NPP = i
        gGridFrmListPS(i).NPP_User = i
        gGridFrmListPS(i).HeaderText = "Условия о сроках" & vbCrLf & "и порядке расчетов" & vbCrLf & "по контракту" & vbCrLf & "( только контракты )"
        gGridFrmListPS(i).HeaderText_User = "Условия о сроках и порядке расчетов по контракту ( только контракты )"
        ' The F1_R6 names take indices 24 to 26 and the F2_R6 names take indices 27 to 40. All
        ' fourteen F2_R6 columns sit together after the three F1_R6 ones.
        gGridFrmListPS(i).MappingName = "F1_R61_USL"
        gGridFrmListPS(i).Width = 150
        gGridFrmListPS(i).Width_User = 150
        gGridFrmListPS(i).Alignment = HorizontalAlignment.Left
        gGridFrmListPS(i).Format = ""
        gGridFrmListPS(i).Enabled = True

        '26 - пример

        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        i = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(i).NPP = i
        gGridFrmListPS(i).NPP_User = i
        gGridFrmListPS(i).HeaderText = "Срок" & vbCrLf & "(П.6.2.)" & vbCrLf & vbCrLf & "( только контракты )"
        gGridFrmListPS(i).HeaderText_User = "Срок (П.6.2.) ( только контракты )"
        gGridFrmListPS(i).MappingName = "F1_R62_SROK"
        gGridFrmListPS(i).Width = 80
        gGridFrmListPS(i).Width_User = 80
        gGridFrmListPS(i).Alignment = HorizontalAlignment.Left
        gGridFrmListPS(i).Format = ""
        gGridFrmListPS(i).Enabled = True

        '27 - пример

        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        i = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(i).NPP = i
        gGridFrmListPS(i).NPP_User = i
        gGridFrmListPS(i).HeaderText = "Дата" & vbCrLf & "оформления" & vbCrLf & "листа 2" & vbCrLf & "( только контракты )"
        gGridFrmListPS(i).HeaderText_User = "Дата оформления листа 2 ( только контракты )"
        gGridFrmListPS(i).MappingName = "F1_R63_D_LIST2"
        gGridFrmListPS(i).Width = 90
        gGridFrmListPS(i).Width_User = 90
        gGridFrmListPS(i).Alignment = HorizontalAlignment.Center
        ' F1_R63_D_LIST2 at index 26 is the last dd.MM.yyyy column, and the only F1_ or F2_ column
        ' with a date Format.
        gGridFrmListPS(i).Format = "dd.MM.yyyy"
        gGridFrmListPS(i).Enabled = True

        '28 - пример

        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        i = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(i).NPP = i
        gGridFrmListPS(i).NPP_User = i
        gGridFrmListPS(i).HeaderText = "Фиксированный" & vbCrLf & "размер" & vbCrLf & "процентной ставки" & vbCrLf & "( только кредиты )"
        gGridFrmListPS(i).HeaderText_User = "Фиксированный размер процентной ставки ( только кредиты )"
        gGridFrmListPS(i).MappingName = "F2_R61_G1"
        ' F2_R61_G1 at index 27 and F2_R61_G3 at index 29 share width 115, with F2_R61_G2 at width
        ' 51 between them.
        gGridFrmListPS(i).Width = 115
        gGridFrmListPS(i).Width_User = 115
        gGridFrmListPS(i).Alignment = HorizontalAlignment.Left
        gGridFrmListPS(i).Format = ""
        gGridFrmListPS(i).Enabled = True

        '29 - пример

        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        i = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(i).NPP = i
        gGridFrmListPS(i).NPP_User = i
        gGridFrmListPS(i).HeaderText = "Код" & vbCrLf & "ставки" & vbCrLf & "ЛИБОР" & vbCrLf & "( только кредиты )"
        gGridFrmListPS(i).HeaderText_User = "Код ставки ЛИБОР ( только кредиты )"
        gGridFrmListPS(i).MappingName = "F2_R61_G2"
        ' 51 is the smallest width that any enabled column has here.
        gGridFrmListPS(i).Width = 51
        gGridFrmListPS(i).Width_User = 51
        gGridFrmListPS(i).Alignment = HorizontalAlignment.Left
        gGridFrmListPS(i).Format = ""
        gGridFrmListPS(i).Enabled = True

        '30 - пример

        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        i = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(i).NPP = i
        gGridFrmListPS(i).NPP_User = i
        gGridFrmListPS(i).HeaderText = "Другие методы" & vbCrLf & "определения" & vbCrLf & "процентной ставки" & vbCrLf & "( только кредиты )"
        gGridFrmListPS(i).HeaderText_User = "Другие методы определения процентной ставки ( только кредиты )"
        gGridFrmListPS(i).MappingName = "F2_R61_G3"
        gGridFrmListPS(i).Width = 115
        gGridFrmListPS(i).Width_User = 115
        gGridFrmListPS(i).Alignment = HorizontalAlignment.Left
        gGridFrmListPS(i).Format = ""
        gGridFrmListPS(i).Enabled = True

        '31 - пример

        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        i = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(i).NPP = i
        gGridFrmListPS(i).NPP_User = i
        gGridFrmListPS(i).HeaderText = "Размер" & vbCrLf & "процентной" & vbCrLf & "надбавки" & vbCrLf & "( только кредиты )"
        gGridFrmListPS(i).HeaderText_User = "Размер процентной надбавки ( только кредиты )"
        gGridFrmListPS(i).MappingName = "F2_R61_G4"
        gGridFrmListPS(i).Width = 80
        gGridFrmListPS(i).Width_User = 80
        gGridFrmListPS(i).Alignment = HorizontalAlignment.Left
        gGridFrmListPS(i).Format = ""
        gGridFrmListPS(i).Enabled = True

        '32 - пример

        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        i = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(i).NPP = i
        gGridFrmListPS(i).NPP_User = i
        gGridFrmListPS(i).HeaderText = "Сумма" & vbCrLf & "задолженности" & vbCrLf & "по основному долгу" & vbCrLf & "( только кредиты )"
        gGridFrmListPS(i).HeaderText_User = "Сумма задолженности по основному долгу ( только кредиты )"
        gGridFrmListPS(i).MappingName = "F2_R62_G2"
        gGridFrmListPS(i).Width = 130
        gGridFrmListPS(i).Width_User = 130
        gGridFrmListPS(i).Alignment = HorizontalAlignment.Right
        ' F2_R62_G2 at index 31 is formatted N2 and is 130 wide, the same width as N_PS at index
        ' 3.
        gGridFrmListPS(i).Format = "N2"
        gGridFrmListPS(i).Enabled = True

        '33 - пример

        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        i = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(i).NPP = i
        gGridFrmListPS(i).NPP_User = i
        gGridFrmListPS(i).HeaderText = "Описание" & vbCrLf & "особых условий" & vbCrLf & "для графика платежей" & vbCrLf & "( только кредиты )"
        gGridFrmListPS(i).HeaderText_User = "Описание особых условий для графика платежей ( только кредиты )"
        ' F2_R63_USL at index 32 and F2_R64_USL at index 33 are 132 and 140 wide. Both are
        ' left-aligned with an empty Format.
        gGridFrmListPS(i).MappingName = "F2_R63_USL"
        gGridFrmListPS(i).Width = 132
        gGridFrmListPS(i).Width_User = 132
        gGridFrmListPS(i).Alignment = HorizontalAlignment.Left
        gGridFrmListPS(i).Format = ""
        gGridFrmListPS(i).Enabled = True

        '34 - пример

        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        i = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(i).NPP = i
        gGridFrmListPS(i).NPP_User = i
        gGridFrmListPS(i).HeaderText = "Описание" & vbCrLf & "особых условий" & vbCrLf & "для графика возвратов" & vbCrLf & "( только кредиты )"
        gGridFrmListPS(i).HeaderText_User = "Описание особых условий для графика возвратов ( только кредиты )"
        gGridFrmListPS(i).MappingName = "F2_R64_USL"
        gGridFrmListPS(i).Width = 140
        gGridFrmListPS(i).Width_User = 140
        gGridFrmListPS(i).Alignment = HorizontalAlignment.Left
        gGridFrmListPS(i).Format = ""
        gGridFrmListPS(i).Enabled = True

        '35 - пример

        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        i = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(i).NPP = i
        gGridFrmListPS(i).NPP_User = i
        gGridFrmListPS(i).HeaderText = "Отметка" & vbCrLf & "о принадлежности" & vbCrLf & "к Международной валютной организации" & vbCrLf & "( только кредиты )"
        gGridFrmListPS(i).HeaderText_User = "Отметка о принадлежности к Международной валютной организации ( только кредиты )"
        ' Indices 34 to 38 hold the five F2_R65_ columns, all left-aligned with an empty Format.
        ' In index order their widths are 150, 111, 111, 150 and 110.
        gGridFrmListPS(i).MappingName = "F2_R65_MFK"
        gGridFrmListPS(i).Width = 150
        gGridFrmListPS(i).Width_User = 150
        gGridFrmListPS(i).Alignment = HorizontalAlignment.Left
        gGridFrmListPS(i).Format = ""
        gGridFrmListPS(i).Enabled = True

        '36 - пример

        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        i = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(i).NPP = i
        gGridFrmListPS(i).NPP_User = i
        gGridFrmListPS(i).HeaderText = "Отметка" & vbCrLf & "о принадлежности" & vbCrLf & "к ЕБРР" & vbCrLf & "( только кредиты )"
        gGridFrmListPS(i).HeaderText_User = "Отметка о принадлежности к ЕБРР ( только кредиты )"
        gGridFrmListPS(i).MappingName = "F2_R65_EBRR"
        gGridFrmListPS(i).Width = 111
        gGridFrmListPS(i).Width_User = 111
        gGridFrmListPS(i).Alignment = HorizontalAlignment.Left
        gGridFrmListPS(i).Format = ""
        gGridFrmListPS(i).Enabled = True

        '37 - пример

        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        i = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(i).NPP = i
        gGridFrmListPS(i).NPP_User = i
        gGridFrmListPS(i).HeaderText = "Отметка" & vbCrLf & "о принадлежности" & vbCrLf & "к Мировому банку" & vbCrLf & "( только кредиты )"
        gGridFrmListPS(i).HeaderText_User = "Отметка о принадлежности к Мировому банку ( только кредиты )"
        gGridFrmListPS(i).MappingName = "F2_R65_MB"
        gGridFrmListPS(i).Width = 111
        gGridFrmListPS(i).Width_User = 111
        gGridFrmListPS(i).Alignment = HorizontalAlignment.Left
        gGridFrmListPS(i).Format = ""
        gGridFrmListPS(i).Enabled = True

        '38 - пример

        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        i = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(i).NPP = i
        gGridFrmListPS(i).NPP_User = i
        gGridFrmListPS(i).HeaderText = "Отметка" & vbCrLf & "о принадлежности" & vbCrLf & "к другим международным финансовым организациям" & vbCrLf & "( только кредиты )"
        gGridFrmListPS(i).HeaderText_User = "Отметка о принадлежности к другим международным финансовым организациям ( только кредиты )"
        gGridFrmListPS(i).MappingName = "F2_R65_DMFO"
        gGridFrmListPS(i).Width = 150
        gGridFrmListPS(i).Width_User = 150
        gGridFrmListPS(i).Alignment = HorizontalAlignment.Left
        gGridFrmListPS(i).Format = ""
        gGridFrmListPS(i).Enabled = True

        '39 - пример

        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        i = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(i).NPP = i
        gGridFrmListPS(i).NPP_User = i
        gGridFrmListPS(i).HeaderText = "Отметка" & vbCrLf & "о принадлежности" & vbCrLf & "к кредиторам" & vbCrLf & "( только кредиты )"
        gGridFrmListPS(i).HeaderText_User = "Отметка о принадлежности к кредиторам ( только кредиты )"
        gGridFrmListPS(i).MappingName = "F2_R65_KRED"
        gGridFrmListPS(i).Width = 110
        gGridFrmListPS(i).Width_User = 110
        gGridFrmListPS(i).Alignment = HorizontalAlignment.Left
        gGridFrmListPS(i).Format = ""
        gGridFrmListPS(i).Enabled = True

        '40 - пример

        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        i = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(i).NPP = i
        gGridFrmListPS(i).NPP_User = i
        gGridFrmListPS(i).HeaderText = "Отметка" & vbCrLf & "о наличии" & vbCrLf & "отношений прямого инвестирования" & vbCrLf & "( только кредиты )"
        gGridFrmListPS(i).HeaderText_User = "Отметка о наличии отношений прямого инвестирования ( только кредиты )"
        ' F2_R66_INVEST at index 39 is 150 wide. It is the sixth and last column in the list with
        ' that width, after indices 20, 21, 24, 34 and 37.
        gGridFrmListPS(i).MappingName = "F2_R66_INVEST"
        gGridFrmListPS(i).Width = 150
        gGridFrmListPS(i).Width_User = 150
        gGridFrmListPS(i).Alignment = HorizontalAlignment.Left
        gGridFrmListPS(i).Format = ""
        gGridFrmListPS(i).Enabled = True

        '41 - пример

        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        i = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(i).NPP = i
        gGridFrmListPS(i).NPP_User = i
        gGridFrmListPS(i).HeaderText = "Сумма залогового" & vbCrLf & "или другого" & vbCrLf & "обеспечения" & vbCrLf & "( только кредиты )"
        gGridFrmListPS(i).HeaderText_User = "Сумма залогового или другого обеспечения ( только кредиты )"
        gGridFrmListPS(i).MappingName = "F2_R67_SUM"
        gGridFrmListPS(i).Width = 105
        gGridFrmListPS(i).Width_User = 105
        gGridFrmListPS(i).Alignment = HorizontalAlignment.Right
        ' F2_R67_SUM at index 40 is the last N2 column. After it, no column has a numeric Format.
        gGridFrmListPS(i).Format = "N2"
        gGridFrmListPS(i).Enabled = True

        '42 - пример

        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        i = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(i).NPP = i
        gGridFrmListPS(i).NPP_User = i
        ' With no vbCrLf, HeaderText and HeaderText_User are the same string here. PRIM at index
        ' 41 is the only enabled column whose two header strings match.
        gGridFrmListPS(i).HeaderText = "Примечания по ПС"
        gGridFrmListPS(i).HeaderText_User = "Примечания по ПС"
        gGridFrmListPS(i).MappingName = "PRIM"
        gGridFrmListPS(i).Width = 117
        gGridFrmListPS(i).Width_User = 117
        gGridFrmListPS(i).Alignment = HorizontalAlignment.Left
        gGridFrmListPS(i).Format = ""
        gGridFrmListPS(i).Enabled = True

        '43 - пример

        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        i = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(i).NPP = i
        gGridFrmListPS(i).NPP_User = i
        gGridFrmListPS(i).HeaderText = "Признак" & vbCrLf & "проекта" & vbCrLf & "ПС"
        gGridFrmListPS(i).HeaderText_User = "Признак проекта ПС"
        ' PRIZ_PROJECT at index 42 and PRIZ_NOT_USE at index 49 are centred and 70 wide, while
        ' PRIZ_138 at index 2 is one of the three disabled entries.
        gGridFrmListPS(i).MappingName = "PRIZ_PROJECT"
        gGridFrmListPS(i).Width = 70
        gGridFrmListPS(i).Width_User = 70
        gGridFrmListPS(i).Alignment = HorizontalAlignment.Center
        gGridFrmListPS(i).Format = ""
        gGridFrmListPS(i).Enabled = True

        '44 - пример

        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        i = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(i).NPP = i
        gGridFrmListPS(i).NPP_User = i
        gGridFrmListPS(i).HeaderText = "Полное" & vbCrLf & "наименование" & vbCrLf & "Уполномоченного Банка"
        gGridFrmListPS(i).HeaderText_User = "Полное наименование Уполномоченного Банка"
        ' NAMEB at index 43 and NAMEB_S at index 44 are both 180 wide and left-aligned.
        gGridFrmListPS(i).MappingName = "NAMEB"
        gGridFrmListPS(i).Width = 180
        gGridFrmListPS(i).Width_User = 180
        gGridFrmListPS(i).Alignment = HorizontalAlignment.Left
        gGridFrmListPS(i).Format = ""
        gGridFrmListPS(i).Enabled = True

        '45 - пример

        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        i = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(i).NPP = i
        gGridFrmListPS(i).NPP_User = i
        gGridFrmListPS(i).HeaderText = "Краткое" & vbCrLf & "наименование" & vbCrLf & "Уполномоченного Банка"
        gGridFrmListPS(i).HeaderText_User = "Краткое наименование Уполномоченного Банка"
        gGridFrmListPS(i).MappingName = "NAMEB_S"
        gGridFrmListPS(i).Width = 180
        gGridFrmListPS(i).Width_User = 180
        gGridFrmListPS(i).Alignment = HorizontalAlignment.Left
        gGridFrmListPS(i).Format = ""
        gGridFrmListPS(i).Enabled = True

        '46 - пример

        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        i = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(i).NPP = i
        gGridFrmListPS(i).NPP_User = i
        gGridFrmListPS(i).HeaderText = "Дата" & vbCrLf & "приёма/загрузки" & vbCrLf & "из" & vbCrLf & "XML-файла"
        gGridFrmListPS(i).HeaderText_User = "Дата приёма/загрузки из XML-файла"
        ' D_LOAD at index 45 and D_UNLOAD at index 47 are the only columns whose Format has a time
        ' part. SRC_LOAD at index 46 sits between them.
        gGridFrmListPS(i).MappingName = "D_LOAD"
        gGridFrmListPS(i).Width = 100
        gGridFrmListPS(i).Width_User = 100
        gGridFrmListPS(i).Alignment = HorizontalAlignment.Center
        ' HH is the 24-hour clock and mm is minutes, not the MM month. A quarter past two in the
        ' afternoon shows as 14:15 after the date.
        gGridFrmListPS(i).Format = "dd.MM.yyyy HH:mm"
        gGridFrmListPS(i).Enabled = True

        '47 - пример

        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        i = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(i).NPP = i
        gGridFrmListPS(i).NPP_User = i
        ' SRC_LOAD at index 46 has one of five two-line headers. The others are at indices 3, 5, 8
        ' and 22.
        gGridFrmListPS(i).HeaderText = "Источник" & vbCrLf & "XML-файла"
        gGridFrmListPS(i).HeaderText_User = "Источник XML-файла"
        gGridFrmListPS(i).MappingName = "SRC_LOAD"
        gGridFrmListPS(i).Width = 90
        gGridFrmListPS(i).Width_User = 90
        gGridFrmListPS(i).Alignment = HorizontalAlignment.Center
        gGridFrmListPS(i).Format = ""
        gGridFrmListPS(i).Enabled = True

        '48 - пример

        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        i = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(i).NPP = i
        gGridFrmListPS(i).NPP_User = i
        gGridFrmListPS(i).HeaderText = "Дата" & vbCrLf & "передачи" & vbCrLf & "в Банк"
        gGridFrmListPS(i).HeaderText_User = "Дата передачи в Банк"
        gGridFrmListPS(i).MappingName = "D_UNLOAD"
        gGridFrmListPS(i).Width = 100
        gGridFrmListPS(i).Width_User = 100
        gGridFrmListPS(i).Alignment = HorizontalAlignment.Center
        gGridFrmListPS(i).Format = "dd.MM.yyyy HH:mm"
        gGridFrmListPS(i).Enabled = True

        '49 - пример

        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        i = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(i).NPP = i
        gGridFrmListPS(i).NPP_User = i
        gGridFrmListPS(i).HeaderText = "XML-файл" & vbCrLf & "для передачи" & vbCrLf & "в Банк"
        gGridFrmListPS(i).HeaderText_User = "XML-файл для передачи в Банк"
        ' FILE_UNLOAD at index 48 has the largest width in the list, 250, and is centred.
        gGridFrmListPS(i).MappingName = "FILE_UNLOAD"
        gGridFrmListPS(i).Width = 250
        gGridFrmListPS(i).Width_User = 250
        gGridFrmListPS(i).Alignment = HorizontalAlignment.Center
        gGridFrmListPS(i).Format = ""
        gGridFrmListPS(i).Enabled = True

        '50 - пример

        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        ' This is the last column. New columns go after this block and before the settings call,
        ' so that they get the next NPP and are in place when the settings are read.
        i = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(i).NPP = i
        gGridFrmListPS(i).NPP_User = i
        gGridFrmListPS(i).HeaderText = "ПС" & vbCrLf & "не" & vbCrLf & "используется"
        gGridFrmListPS(i).HeaderText_User = "ПС не используется"
        gGridFrmListPS(i).MappingName = "PRIZ_NOT_USE"
        ' With this 70, the default widths of the 47 enabled columns add up to 5086. The three
        ' disabled entries add nothing to that sum, because each is 0 wide.
        gGridFrmListPS(i).Width = 70
        gGridFrmListPS(i).Width_User = 70
        gGridFrmListPS(i).Alignment = HorizontalAlignment.Center
        gGridFrmListPS(i).Format = ""
        ' After this entry, Enabled is True at 47 indices and False at 3, 50 entries in all. Slot
        ' 50 is the spare one created by the growth just before this block.
        gGridFrmListPS(i).Enabled = True

        ' This call must stay after the last block. A column added below it would not be there
        ' when the saved settings are read. "FrmListPS" is the name this grid's settings are read
        ' under.
        GetIniValuesTSForGrids("FrmListPS", gGridFrmListPS)

    End Sub

End Module
End Namespace
