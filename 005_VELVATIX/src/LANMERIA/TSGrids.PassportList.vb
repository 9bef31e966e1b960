Imports System.Data.SqlClient

Namespace LANMERIA
Partial Module TSGrids

    ''' <summary>
    ''' Builds the column list for the FrmListPS grid from scratch, one block per column, in display
    ''' order. Each block sets a default and a matching *_User copy of order, header and width, so
    ''' both start out equal. The list is then passed to GetIniValuesTSForGrids under the key
    ''' "FrmListPS", after the last block. A column added below that call would not be in the array
    ''' it receives.
    ''' </summary>
    Public Sub MakeTSForGridFrmListPS()

        ' Shrinks the array to a single slot, or creates it if it is Nothing. Calling this method
        ' again therefore rebuilds the list instead of appending a second copy of every column.
        ' Whatever slot 0 held before is overwritten by the first block.
        ReDim Preserve gGridFrmListPS(0)

        ' N is never incremented. Each block recomputes it from UBound right after growing the
        ' array, so a block can be copied, moved or removed without adjusting a running counter.
        ' The 0 given here is replaced before N is first read.
        Dim N As Integer = 0
        '
        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        ' Every block grows the array by one and then fills the slot just below the new upper
        ' bound, so the top slot is always left at its default values. For example, after this
        ' ReDim the bounds are 0..1 and N is 0. After the last block the bounds are 0..47: slots 0
        ' to 46 hold the 47 columns and slot 47 stays unfilled.
        N = UBound(gGridFrmListPS) - 1
        ' NPP always equals the slot index N here, running from 0 in this block to 46 in the last.
        ' A column inserted in the middle needs every later NPP and NPP_User raised by one to keep
        ' that, and its block must sit in the same place in the sequence.
        gGridFrmListPS(N).NPP = 0
        ' The element type has to be a Structure. From the second block on, the slot being filled
        ' was created by the previous ReDim, and for a class it would hold Nothing, so this
        ' assignment would throw.
        gGridFrmListPS(N).NPP_User = 0
        ' RESIDENT_ID and PS_ID are the only columns set up with width 0 and Enabled = False;
        ' every other column has a positive width and Enabled = True. They stay in the list with a
        ' MappingName like any other column.
        gGridFrmListPS(N).HeaderText = "RESIDENT_ID"
        ' In every block the *_User fields get exactly the same values as their default
        ' counterparts. So when this method finishes, the default and user copies of order, header
        ' and width agree in all 47 filled slots, and any later difference between them comes from
        ' code outside this method.
        gGridFrmListPS(N).HeaderText_User = "RESIDENT_ID"
        ' MappingName has to match the data field name exactly, including the double underscore in
        ' names such as N_KONTR__DOG. A mismatch leaves the column with no data rather than
        ' failing here.
        gGridFrmListPS(N).MappingName = "RESIDENT_ID"
        ' Only the two leading ID columns get width 0. The 45 visible columns range from 51
        ' (F2_R61_G2) to 180 (NAMEB), and their default widths add up to 4746, which is the
        ' combined default width of the whole list; the two hidden columns add nothing to that
        ' sum.
        gGridFrmListPS(N).Width = 0
        ' Width_User has to be edited together with Width. If only one of them changes, the two
        ' copies no longer start out equal each time this method rebuilds the list.
        gGridFrmListPS(N).Width_User = 0
        ' The enum is written with its full namespace in every block because the file imports only
        ' System.Data.SqlClient. Across the 47 columns, Left is used 28 times, Center 11 times and
        ' Right 8 times.
        gGridFrmListPS(N).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        ' Fifteen columns set a Format: six use "dd.MM.yyyy", two use "dd.MM.yyyy HH:mm" and seven
        ' use "N2". The remaining 32, both hidden IDs among them, are given an empty string.
        gGridFrmListPS(N).Format = ""
        ' Together with the PS_ID block, this is the only place Enabled is set to False; each of
        ' the other 45 blocks sets True. In this list Enabled = False and width 0 always occur
        ' together, so a change to one of them in these two blocks should be checked against the
        ' other.
        gGridFrmListPS(N).Enabled = False
        '
        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        ' In this second block the ReDim above has taken the bounds to 0..2, so N is 1. PS_ID
        ' fills slot 1, and slot 2 keeps its default values until the next block grows the array
        ' again.
        N = UBound(gGridFrmListPS) - 1
        ' Block order, slot index and NPP coincide here as everywhere: PS_ID is the second block,
        ' lands in slot 1 and gets NPP 1.
        gGridFrmListPS(N).NPP = 1
        gGridFrmListPS(N).NPP_User = 1
        ' RESIDENT_ID and PS_ID are the only two columns whose HeaderText is identical to their
        ' MappingName. Every other column has a Russian caption that differs from its field name.
        gGridFrmListPS(N).HeaderText = "PS_ID"
        gGridFrmListPS(N).HeaderText_User = "PS_ID"
        gGridFrmListPS(N).MappingName = "PS_ID"
        gGridFrmListPS(N).Width = 0
        gGridFrmListPS(N).Width_User = 0
        gGridFrmListPS(N).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmListPS(N).Format = ""
        gGridFrmListPS(N).Enabled = False
        '
        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        ' ReDim Preserve allocates a new array and copies every existing slot into it. The 47
        ' growth steps in this method therefore copy 1 + 2 + ... + 47 = 1128 slot values in all.
        ' Here the bounds become 0..3 and N is 2, the slot of the first visible column.
        N = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(N).NPP = 2
        ' From this block to the last, every column has a positive width and Enabled = True.
        gGridFrmListPS(N).NPP_User = 2
        ' HeaderText is the grid caption, broken into lines with vbNewLine. HeaderText_User
        ' carries the same words on one line, with single spaces where the breaks were. When a
        ' caption changes, both strings need the same edit.
        gGridFrmListPS(N).HeaderText = "Номер" + vbNewLine + "Паспорта сделки"
        gGridFrmListPS(N).HeaderText_User = "Номер Паспорта сделки"
        gGridFrmListPS(N).MappingName = "N_PS"
        gGridFrmListPS(N).Width = 130
        gGridFrmListPS(N).Width_User = 130
        gGridFrmListPS(N).Alignment = System.Windows.Forms.HorizontalAlignment.Right
        gGridFrmListPS(N).Format = ""
        gGridFrmListPS(N).Enabled = True
        '
        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        N = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(N).NPP = 3
        gGridFrmListPS(N).NPP_User = 3
        ' Two vbNewLine constants, each a carriage return followed by a line feed, split this
        ' caption into three lines: "Дата", "подписания" and "ПС".
        gGridFrmListPS(N).HeaderText = "Дата" + vbNewLine + "подписания" + vbNewLine + "ПС"
        gGridFrmListPS(N).HeaderText_User = "Дата подписания ПС"
        ' D_PS is the first of eight date columns. The others are D_KONTR__DOG, D_END__DOG,
        ' D_CLOSE, D_PS_MOD, F1_R63_D_LIST2, D_LOAD and D_UNLOAD, and all eight are centred.
        gGridFrmListPS(N).MappingName = "D_PS"
        gGridFrmListPS(N).Width = 80
        gGridFrmListPS(N).Width_User = 80
        ' Date columns are always centred and use the "dd.MM.yyyy" pattern.
        gGridFrmListPS(N).Alignment = System.Windows.Forms.HorizontalAlignment.Center
        ' In a .NET custom date pattern the dots are literal, so this always shows two-digit day
        ' and month and a four-digit year, separated by dots, whatever the user's culture.
        gGridFrmListPS(N).Format = "dd.MM.yyyy"
        gGridFrmListPS(N).Enabled = True
        '
        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        N = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(N).NPP = 4
        gGridFrmListPS(N).NPP_User = 4
        gGridFrmListPS(N).HeaderText = "Номер" + vbNewLine + "контракта"
        gGridFrmListPS(N).HeaderText_User = "Номер контракта"
        ' Mapping names ending in a double underscore followed by DOG form one unbroken run, from
        ' NPP 4 (this column) through NPP 16 (VID_USLUG__DOG). Reordering columns inside that run
        ' still has to follow the NPP rule for the whole list.
        gGridFrmListPS(N).MappingName = "N_KONTR__DOG"
        gGridFrmListPS(N).Width = 80
        gGridFrmListPS(N).Width_User = 80
        gGridFrmListPS(N).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmListPS(N).Format = ""
        gGridFrmListPS(N).Enabled = True
        '
        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        N = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(N).NPP = 5
        gGridFrmListPS(N).NPP_User = 5
        gGridFrmListPS(N).HeaderText = "Дата" + vbNewLine + "подписания" + vbNewLine + "контракта"
        gGridFrmListPS(N).HeaderText_User = "Дата подписания контракта"
        ' Like D_PS, this column uses the date-only pattern, so any time-of-day part in the value
        ' is not displayed.
        gGridFrmListPS(N).MappingName = "D_KONTR__DOG"
        gGridFrmListPS(N).Width = 80
        gGridFrmListPS(N).Width_User = 80
        gGridFrmListPS(N).Alignment = System.Windows.Forms.HorizontalAlignment.Center
        gGridFrmListPS(N).Format = "dd.MM.yyyy"
        gGridFrmListPS(N).Enabled = True
        '
        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        N = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(N).NPP = 6
        gGridFrmListPS(N).NPP_User = 6
        gGridFrmListPS(N).HeaderText = "Код" + vbNewLine + "валюты" + vbNewLine + "контракта"
        gGridFrmListPS(N).HeaderText_User = "Код валюты контракта"
        ' KVALK__DOG holds a code with no Format, yet it is centred like the date columns. KODS
        ' and PRIZ_PROJECT follow the same pattern further down.
        gGridFrmListPS(N).MappingName = "KVALK__DOG"
        gGridFrmListPS(N).Width = 60
        gGridFrmListPS(N).Width_User = 60
        gGridFrmListPS(N).Alignment = System.Windows.Forms.HorizontalAlignment.Center
        gGridFrmListPS(N).Format = ""
        gGridFrmListPS(N).Enabled = True
        '
        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        N = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(N).NPP = 7
        gGridFrmListPS(N).NPP_User = 7
        gGridFrmListPS(N).HeaderText = "Сумма" + vbNewLine + "контракта"
        gGridFrmListPS(N).HeaderText_User = "Сумма контракта"
        ' This is the first of seven N2 amount columns. The others are R3_G7__DOG, F2_R3_G8__DOG,
        ' F2_R61_G1, F2_R61_G4, F2_R62_G2 and F2_R67_SUM.
        gGridFrmListPS(N).MappingName = "SUMK__DOG"
        gGridFrmListPS(N).Width = 80
        gGridFrmListPS(N).Width_User = 80
        ' Amounts formatted as N2 are always right-aligned. Apart from those, only N_PS is
        ' right-aligned, and only the code columns KVALK__DOG, KODS and PRIZ_PROJECT are centred.
        gGridFrmListPS(N).Alignment = System.Windows.Forms.HorizontalAlignment.Right
        ' N2 gives two decimal places plus group separators from the current culture. For example,
        ' 1234567.5 shows as "1,234,567.50" under an English culture and as "1 234 567,50" under
        ' Russian.
        gGridFrmListPS(N).Format = "N2"
        gGridFrmListPS(N).Enabled = True
        '
        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        N = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(N).NPP = 8
        gGridFrmListPS(N).NPP_User = 8
        ' This is a three-line caption with one long line. At 146, this is the widest of the eight
        ' date columns.
        gGridFrmListPS(N).HeaderText = "Дата завершения" + vbNewLine + "исполнения обязательств" + vbNewLine + "по контракту"
        gGridFrmListPS(N).HeaderText_User = "Дата завершения исполнения обязательств по контракту"
        gGridFrmListPS(N).MappingName = "D_END__DOG"
        gGridFrmListPS(N).Width = 146
        gGridFrmListPS(N).Width_User = 146
        gGridFrmListPS(N).Alignment = System.Windows.Forms.HorizontalAlignment.Center
        gGridFrmListPS(N).Format = "dd.MM.yyyy"
        gGridFrmListPS(N).Enabled = True
        '
        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        N = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(N).NPP = 9
        gGridFrmListPS(N).NPP_User = 9
        gGridFrmListPS(N).HeaderText = "Зачисление" + vbNewLine + "на счета" + vbNewLine + "за рубежом"
        gGridFrmListPS(N).HeaderText_User = "Зачисление на счета за рубежом"
        ' This is an N2 column like SUMK__DOG. A value of 3.456 is displayed rounded to two places
        ' as 3.46, with the decimal and group separators taken from the current culture.
        gGridFrmListPS(N).MappingName = "R3_G7__DOG"
        gGridFrmListPS(N).Width = 76
        gGridFrmListPS(N).Width_User = 76
        gGridFrmListPS(N).Alignment = System.Windows.Forms.HorizontalAlignment.Right
        gGridFrmListPS(N).Format = "N2"
        gGridFrmListPS(N).Enabled = True
        '
        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        N = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(N).NPP = 10
        gGridFrmListPS(N).NPP_User = 10
        ' The doubled vbNewLine leaves an empty line so this caption has four lines, like the
        ' captions beside it. HeaderText_User has no blank gap.
        gGridFrmListPS(N).HeaderText = "Валютная" + vbNewLine + "оговорка" + vbNewLine + vbNewLine + "( только контракты )"
        gGridFrmListPS(N).HeaderText_User = "Валютная оговорка ( только контракты )"
        ' This is the first caption ending in "( только контракты )". Seven columns carry that
        ' suffix: the six whose MappingName starts with F1_, and N_PS_OLD.
        gGridFrmListPS(N).MappingName = "F1_R3_G8__DOG"
        gGridFrmListPS(N).Width = 80
        gGridFrmListPS(N).Width_User = 80
        gGridFrmListPS(N).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmListPS(N).Format = ""
        gGridFrmListPS(N).Enabled = True
        '
        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        N = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(N).NPP = 11
        gGridFrmListPS(N).NPP_User = 11
        ' VB string literals have no escape sequences, so the backslash in this caption is shown
        ' exactly as typed.
        gGridFrmListPS(N).HeaderText = "Ввоз\вывоз" + vbNewLine + "товаров 16,17,19" + vbNewLine + "разделов Товарной номенклатуры ВЭД" + vbNewLine + "( только контракты )"
        ' Only the line breaks turn into spaces in the user caption. "16,17,19" keeps its commas
        ' with no spaces after them in both strings.
        gGridFrmListPS(N).HeaderText_User = "Ввоз\вывоз товаров 16,17,19 разделов Товарной номенклатуры ВЭД ( только контракты )"
        gGridFrmListPS(N).MappingName = "F1_R3_G9__DOG"
        gGridFrmListPS(N).Width = 80
        gGridFrmListPS(N).Width_User = 80
        gGridFrmListPS(N).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmListPS(N).Format = ""
        gGridFrmListPS(N).Enabled = True
        '
        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        N = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(N).NPP = 12
        gGridFrmListPS(N).NPP_User = 12
        ' This caption has four lines, the most used anywhere in the list. No caption contains
        ' more than three vbNewLine constants.
        gGridFrmListPS(N).HeaderText = "Проведение" + vbNewLine + "строительных работ и" + vbNewLine + "подрядных работ за пределами РФ" + vbNewLine + "( только контракты )"
        gGridFrmListPS(N).HeaderText_User = "Проведение строительных работ и подрядных работ за пределами РФ ( только контракты )"
        gGridFrmListPS(N).MappingName = "F1_R3_G10__DOG"
        gGridFrmListPS(N).Width = 80
        gGridFrmListPS(N).Width_User = 80
        gGridFrmListPS(N).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmListPS(N).Format = ""
        gGridFrmListPS(N).Enabled = True
        '
        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        N = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(N).NPP = 13
        gGridFrmListPS(N).NPP_User = 13
        gGridFrmListPS(N).HeaderText = "Погашение" + vbNewLine + "за счёт" + vbNewLine + "валютной выручки" + vbNewLine + "( только кредиты )"
        gGridFrmListPS(N).HeaderText_User = "Погашение за счёт валютной выручки ( только кредиты )"
        ' This is the first caption ending in "( только кредиты )". Every column whose MappingName
        ' starts with F2_ has that suffix, and no other column does: NPP 13 to 15 and 28 to 41,
        ' seventeen columns in all.
        gGridFrmListPS(N).MappingName = "F2_R3_G8__DOG"
        gGridFrmListPS(N).Width = 80
        gGridFrmListPS(N).Width_User = 80
        gGridFrmListPS(N).Alignment = System.Windows.Forms.HorizontalAlignment.Right
        gGridFrmListPS(N).Format = "N2"
        gGridFrmListPS(N).Enabled = True
        '
        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        N = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(N).NPP = 14
        gGridFrmListPS(N).NPP_User = 14
        ' Same empty-line padding as the F1_R3_G8__DOG caption, giving four lines like the
        ' captions of columns 13 and 15.
        gGridFrmListPS(N).HeaderText = "Валютная" + vbNewLine + "оговорка" + vbNewLine + vbNewLine + "( только кредиты )"
        gGridFrmListPS(N).HeaderText_User = "Валютная оговорка ( только кредиты )"
        gGridFrmListPS(N).MappingName = "F2_R3_G9__DOG"
        gGridFrmListPS(N).Width = 80
        gGridFrmListPS(N).Width_User = 80
        gGridFrmListPS(N).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmListPS(N).Format = ""
        gGridFrmListPS(N).Enabled = True
        '
        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        N = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(N).NPP = 15
        gGridFrmListPS(N).NPP_User = 15
        gGridFrmListPS(N).HeaderText = "Код срока" + vbNewLine + "погашения" + vbNewLine + "по кредитному договору" + vbNewLine + "( только кредиты )"
        gGridFrmListPS(N).HeaderText_User = "Код срока погашения по кредитному договору ( только кредиты )"
        gGridFrmListPS(N).MappingName = "F2_R3_G10__DOG"
        ' F2_R3_G10__DOG is narrower, at 70, than the other five R3_G8 to R3_G10 columns. The
        ' F1_R3_* and F2_R3_* columns before it all use 80.
        gGridFrmListPS(N).Width = 70
        gGridFrmListPS(N).Width_User = 70
        gGridFrmListPS(N).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmListPS(N).Format = ""
        gGridFrmListPS(N).Enabled = True
        '
        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        N = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(N).NPP = 16
        gGridFrmListPS(N).NPP_User = 16
        ' The third caption line is far longer than the first two. Only the vbNewLine constants
        ' decide where HeaderText breaks, and nothing here fits the lines to the column width of
        ' 80.
        gGridFrmListPS(N).HeaderText = "Код вида работ," + vbNewLine + "услуг, передачи информации," + vbNewLine + "результатов интеллектуальной деятельности, операций неторгового характера"
        gGridFrmListPS(N).HeaderText_User = "Код вида работ, услуг, передачи информации, результатов интеллектуальной деятельности, операций неторгового характера"
        ' VID_USLUG__DOG closes the run of mapping names with the double-underscore DOG suffix. No
        ' column from NPP 17 on uses it.
        gGridFrmListPS(N).MappingName = "VID_USLUG__DOG"
        gGridFrmListPS(N).Width = 80
        gGridFrmListPS(N).Width_User = 80
        gGridFrmListPS(N).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmListPS(N).Format = ""
        gGridFrmListPS(N).Enabled = True
        '
        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        N = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(N).NPP = 17
        gGridFrmListPS(N).NPP_User = 17
        gGridFrmListPS(N).HeaderText = "Дата" + vbNewLine + "закрытия" + vbNewLine + "ПС"
        gGridFrmListPS(N).HeaderText_User = "Дата закрытия ПС"
        ' Date-only pattern at width 65, the narrowest of the eight date columns.
        gGridFrmListPS(N).MappingName = "D_CLOSE"
        gGridFrmListPS(N).Width = 65
        gGridFrmListPS(N).Width_User = 65
        gGridFrmListPS(N).Alignment = System.Windows.Forms.HorizontalAlignment.Center
        gGridFrmListPS(N).Format = "dd.MM.yyyy"
        gGridFrmListPS(N).Enabled = True
        '
        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        N = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(N).NPP = 18
        gGridFrmListPS(N).NPP_User = 18
        gGridFrmListPS(N).HeaderText = "Основание" + vbNewLine + "для" + vbNewLine + "закрытия"
        gGridFrmListPS(N).HeaderText_User = "Основание для закрытия"
        gGridFrmListPS(N).MappingName = "O_CLOSE"
        gGridFrmListPS(N).Width = 100
        gGridFrmListPS(N).Width_User = 100
        gGridFrmListPS(N).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmListPS(N).Format = ""
        gGridFrmListPS(N).Enabled = True
        '
        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        N = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(N).NPP = 19
        gGridFrmListPS(N).NPP_User = 19
        gGridFrmListPS(N).HeaderText = "Номер Паспорта сделки," + vbNewLine + "оформленного до" + vbNewLine + "18 июня 2004 года" + vbNewLine + "( только контракты )"
        gGridFrmListPS(N).HeaderText_User = "Номер Паспорта сделки, оформленного до 18 июня 2004 года ( только контракты )"
        ' N_PS_OLD, N_PS_DR and N_PS_MOD (NPP 19 to 21) all default to width 150 and left
        ' alignment. N_PS itself is right-aligned at 130.
        gGridFrmListPS(N).MappingName = "N_PS_OLD"
        gGridFrmListPS(N).Width = 150
        gGridFrmListPS(N).Width_User = 150
        gGridFrmListPS(N).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmListPS(N).Format = ""
        gGridFrmListPS(N).Enabled = True
        '
        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        N = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(N).NPP = 20
        gGridFrmListPS(N).NPP_User = 20
        ' N_PS_DR has a three-line caption with no contract or credit suffix, unlike N_PS_OLD just
        ' before it.
        gGridFrmListPS(N).HeaderText = "Номер Паспорта сделки," + vbNewLine + "ранее оформленного" + vbNewLine + "в другом банке"
        gGridFrmListPS(N).HeaderText_User = "Номер Паспорта сделки, ранее оформленного в другом банке"
        gGridFrmListPS(N).MappingName = "N_PS_DR"
        gGridFrmListPS(N).Width = 150
        gGridFrmListPS(N).Width_User = 150
        gGridFrmListPS(N).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmListPS(N).Format = ""
        gGridFrmListPS(N).Enabled = True
        '
        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        N = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(N).NPP = 21
        gGridFrmListPS(N).NPP_User = 21
        gGridFrmListPS(N).HeaderText = "Номер" + vbNewLine + "переоформления" + vbNewLine + "ПC"
        gGridFrmListPS(N).HeaderText_User = "Номер переоформления ПC"
        gGridFrmListPS(N).MappingName = "N_PS_MOD"
        gGridFrmListPS(N).Width = 150
        gGridFrmListPS(N).Width_User = 150
        gGridFrmListPS(N).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmListPS(N).Format = ""
        gGridFrmListPS(N).Enabled = True
        '
        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        N = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(N).NPP = 22
        gGridFrmListPS(N).NPP_User = 22
        gGridFrmListPS(N).HeaderText = "Дата" + vbNewLine + "переоформления" + vbNewLine + "ПC"
        gGridFrmListPS(N).HeaderText_User = "Дата переоформления ПC"
        ' D_PS_MOD is date-only and centred like D_PS, and directly follows N_PS_MOD in NPP order.
        gGridFrmListPS(N).MappingName = "D_PS_MOD"
        gGridFrmListPS(N).Width = 100
        gGridFrmListPS(N).Width_User = 100
        gGridFrmListPS(N).Alignment = System.Windows.Forms.HorizontalAlignment.Center
        gGridFrmListPS(N).Format = "dd.MM.yyyy"
        gGridFrmListPS(N).Enabled = True
        '
        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        N = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(N).NPP = 23
        gGridFrmListPS(N).NPP_User = 23
        gGridFrmListPS(N).HeaderText = "Код" + vbNewLine + "страны"
        gGridFrmListPS(N).HeaderText_User = "Код страны"
        ' KODS is centred at width 52. That makes it the second narrowest visible column, after
        ' F2_R61_G2 at 51.
        gGridFrmListPS(N).MappingName = "KODS"
        gGridFrmListPS(N).Width = 52
        gGridFrmListPS(N).Width_User = 52
        gGridFrmListPS(N).Alignment = System.Windows.Forms.HorizontalAlignment.Center
        gGridFrmListPS(N).Format = ""
        gGridFrmListPS(N).Enabled = True
        '
        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        N = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(N).NPP = 24
        gGridFrmListPS(N).NPP_User = 24
        gGridFrmListPS(N).HeaderText = "Наименование" + vbNewLine + "иностранного" + vbNewLine + "контрагента"
        gGridFrmListPS(N).HeaderText_User = "Наименование иностранного контрагента"
        ' NAMEP, at 160, is the second widest column in the list, after NAMEB at 180.
        gGridFrmListPS(N).MappingName = "NAMEP"
        gGridFrmListPS(N).Width = 160
        gGridFrmListPS(N).Width_User = 160
        gGridFrmListPS(N).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmListPS(N).Format = ""
        gGridFrmListPS(N).Enabled = True
        '
        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        N = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(N).NPP = 25
        gGridFrmListPS(N).NPP_User = 25
        gGridFrmListPS(N).HeaderText = "Условия о сроках" + vbNewLine + "и порядке расчетов" + vbNewLine + "по контракту" + vbNewLine + "( только контракты )"
        gGridFrmListPS(N).HeaderText_User = "Условия о сроках и порядке расчетов по контракту ( только контракты )"
        ' This block starts the last run of F1_ columns (NPP 25 to 27). After it comes the F2_ run
        ' from NPP 28 to 41, and no F1_ column appears again.
        gGridFrmListPS(N).MappingName = "F1_R61_USL"
        gGridFrmListPS(N).Width = 150
        gGridFrmListPS(N).Width_User = 150
        gGridFrmListPS(N).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmListPS(N).Format = ""
        gGridFrmListPS(N).Enabled = True
        '
        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        N = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(N).NPP = 26
        gGridFrmListPS(N).NPP_User = 26
        ' The empty line pads this caption to four lines; HeaderText_User joins the words with
        ' single spaces instead.
        gGridFrmListPS(N).HeaderText = "Срок" + vbNewLine + "(П.6.2.)" + vbNewLine + vbNewLine + "( только контракты )"
        gGridFrmListPS(N).HeaderText_User = "Срок (П.6.2.) ( только контракты )"
        gGridFrmListPS(N).MappingName = "F1_R62_SROK"
        gGridFrmListPS(N).Width = 80
        gGridFrmListPS(N).Width_User = 80
        gGridFrmListPS(N).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmListPS(N).Format = ""
        gGridFrmListPS(N).Enabled = True
        '
        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        N = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(N).NPP = 27
        gGridFrmListPS(N).NPP_User = 27
        gGridFrmListPS(N).HeaderText = "Дата" + vbNewLine + "оформления" + vbNewLine + "листа 2" + vbNewLine + "( только контракты )"
        gGridFrmListPS(N).HeaderText_User = "Дата оформления листа 2 ( только контракты )"
        ' F1_R63_D_LIST2 is the only date column inside the F1_ and F2_ groups. It uses the same
        ' centred, date-only pattern as D_PS.
        gGridFrmListPS(N).MappingName = "F1_R63_D_LIST2"
        gGridFrmListPS(N).Width = 90
        gGridFrmListPS(N).Width_User = 90
        gGridFrmListPS(N).Alignment = System.Windows.Forms.HorizontalAlignment.Center
        gGridFrmListPS(N).Format = "dd.MM.yyyy"
        gGridFrmListPS(N).Enabled = True
        '
        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        N = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(N).NPP = 28
        gGridFrmListPS(N).NPP_User = 28
        gGridFrmListPS(N).HeaderText = "Фиксированный" + vbNewLine + "размер" + vbNewLine + "процентной ставки" + vbNewLine + "( только кредиты )"
        gGridFrmListPS(N).HeaderText_User = "Фиксированный размер процентной ставки ( только кредиты )"
        ' N2 applies to this rate column just as to the amounts. For example, 7.5 is displayed as
        ' 7.50, and digits beyond the second decimal are rounded for display only; the underlying
        ' value is not changed by the Format.
        gGridFrmListPS(N).MappingName = "F2_R61_G1"
        gGridFrmListPS(N).Width = 115
        gGridFrmListPS(N).Width_User = 115
        gGridFrmListPS(N).Alignment = System.Windows.Forms.HorizontalAlignment.Right
        gGridFrmListPS(N).Format = "N2"
        gGridFrmListPS(N).Enabled = True
        '
        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        N = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(N).NPP = 29
        gGridFrmListPS(N).NPP_User = 29
        gGridFrmListPS(N).HeaderText = "Код" + vbNewLine + "ставки" + vbNewLine + "ЛИБОР" + vbNewLine + "( только кредиты )"
        gGridFrmListPS(N).HeaderText_User = "Код ставки ЛИБОР ( только кредиты )"
        ' F2_R61_G2 has the smallest visible width, 51. It is left-aligned with no Format, unlike
        ' the N2 column F2_R61_G1 just before it.
        gGridFrmListPS(N).MappingName = "F2_R61_G2"
        gGridFrmListPS(N).Width = 51
        gGridFrmListPS(N).Width_User = 51
        gGridFrmListPS(N).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmListPS(N).Format = ""
        gGridFrmListPS(N).Enabled = True
        '
        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        N = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(N).NPP = 30
        gGridFrmListPS(N).NPP_User = 30
        gGridFrmListPS(N).HeaderText = "Другие методы" + vbNewLine + "определения" + vbNewLine + "процентной ставки" + vbNewLine + "( только кредиты )"
        gGridFrmListPS(N).HeaderText_User = "Другие методы определения процентной ставки ( только кредиты )"
        gGridFrmListPS(N).MappingName = "F2_R61_G3"
        gGridFrmListPS(N).Width = 115
        gGridFrmListPS(N).Width_User = 115
        gGridFrmListPS(N).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmListPS(N).Format = ""
        gGridFrmListPS(N).Enabled = True
        '
        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        N = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(N).NPP = 31
        gGridFrmListPS(N).NPP_User = 31
        gGridFrmListPS(N).HeaderText = "Размер" + vbNewLine + "процентной" + vbNewLine + "надбавки" + vbNewLine + "( только кредиты )"
        gGridFrmListPS(N).HeaderText_User = "Размер процентной надбавки ( только кредиты )"
        ' Of the four F2_R61_* columns, G1 and G4 are N2 and right-aligned, while G2 and G3 are
        ' left-aligned with no Format.
        gGridFrmListPS(N).MappingName = "F2_R61_G4"
        gGridFrmListPS(N).Width = 80
        gGridFrmListPS(N).Width_User = 80
        gGridFrmListPS(N).Alignment = System.Windows.Forms.HorizontalAlignment.Right
        gGridFrmListPS(N).Format = "N2"
        gGridFrmListPS(N).Enabled = True
        '
        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        N = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(N).NPP = 32
        gGridFrmListPS(N).NPP_User = 32
        gGridFrmListPS(N).HeaderText = "Сумма" + vbNewLine + "задолженности" + vbNewLine + "по основному долгу" + vbNewLine + "( только кредиты )"
        gGridFrmListPS(N).HeaderText_User = "Сумма задолженности по основному долгу ( только кредиты )"
        ' At 130, F2_R62_G2 is the widest N2 column. The other six N2 widths are 76, 80, 80, 80,
        ' 105 and 115.
        gGridFrmListPS(N).MappingName = "F2_R62_G2"
        gGridFrmListPS(N).Width = 130
        gGridFrmListPS(N).Width_User = 130
        gGridFrmListPS(N).Alignment = System.Windows.Forms.HorizontalAlignment.Right
        gGridFrmListPS(N).Format = "N2"
        gGridFrmListPS(N).Enabled = True
        '
        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        N = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(N).NPP = 33
        gGridFrmListPS(N).NPP_User = 33
        gGridFrmListPS(N).HeaderText = "Описание" + vbNewLine + "особых условий" + vbNewLine + "для графика платежей" + vbNewLine + "( только кредиты )"
        gGridFrmListPS(N).HeaderText_User = "Описание особых условий для графика платежей ( только кредиты )"
        gGridFrmListPS(N).MappingName = "F2_R63_USL"
        gGridFrmListPS(N).Width = 132
        gGridFrmListPS(N).Width_User = 132
        gGridFrmListPS(N).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmListPS(N).Format = ""
        gGridFrmListPS(N).Enabled = True
        '
        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        N = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(N).NPP = 34
        gGridFrmListPS(N).NPP_User = 34
        gGridFrmListPS(N).HeaderText = "Описание" + vbNewLine + "особых условий" + vbNewLine + "для графика возвратов" + vbNewLine + "( только кредиты )"
        gGridFrmListPS(N).HeaderText_User = "Описание особых условий для графика возвратов ( только кредиты )"
        ' F2_R63_USL and F2_R64_USL differ only in one caption word and in width, 132 against 140.
        gGridFrmListPS(N).MappingName = "F2_R64_USL"
        gGridFrmListPS(N).Width = 140
        gGridFrmListPS(N).Width_User = 140
        gGridFrmListPS(N).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmListPS(N).Format = ""
        gGridFrmListPS(N).Enabled = True
        '
        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        N = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(N).NPP = 35
        gGridFrmListPS(N).NPP_User = 35
        gGridFrmListPS(N).HeaderText = "Отметка" + vbNewLine + "о принадлежности" + vbNewLine + "к Международной валютной организации" + vbNewLine + "( только кредиты )"
        gGridFrmListPS(N).HeaderText_User = "Отметка о принадлежности к Международной валютной организации ( только кредиты )"
        ' Five consecutive columns, F2_R65_MFK to F2_R65_KRED at NPP 35 to 39, share the caption
        ' opening "Отметка о принадлежности". Their widths are 150, 111, 111, 150 and 110.
        gGridFrmListPS(N).MappingName = "F2_R65_MFK"
        gGridFrmListPS(N).Width = 150
        gGridFrmListPS(N).Width_User = 150
        gGridFrmListPS(N).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmListPS(N).Format = ""
        gGridFrmListPS(N).Enabled = True
        '
        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        N = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(N).NPP = 36
        gGridFrmListPS(N).NPP_User = 36
        gGridFrmListPS(N).HeaderText = "Отметка" + vbNewLine + "о принадлежности" + vbNewLine + "к ЕБРР" + vbNewLine + "( только кредиты )"
        gGridFrmListPS(N).HeaderText_User = "Отметка о принадлежности к ЕБРР ( только кредиты )"
        gGridFrmListPS(N).MappingName = "F2_R65_EBRR"
        gGridFrmListPS(N).Width = 111
        gGridFrmListPS(N).Width_User = 111
        gGridFrmListPS(N).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmListPS(N).Format = ""
        gGridFrmListPS(N).Enabled = True
        '
        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        N = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(N).NPP = 37
        gGridFrmListPS(N).NPP_User = 37
        gGridFrmListPS(N).HeaderText = "Отметка" + vbNewLine + "о принадлежности" + vbNewLine + "к Мировому банку" + vbNewLine + "( только кредиты )"
        gGridFrmListPS(N).HeaderText_User = "Отметка о принадлежности к Мировому банку ( только кредиты )"
        gGridFrmListPS(N).MappingName = "F2_R65_MB"
        gGridFrmListPS(N).Width = 111
        gGridFrmListPS(N).Width_User = 111
        gGridFrmListPS(N).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmListPS(N).Format = ""
        gGridFrmListPS(N).Enabled = True
        '
        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        N = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(N).NPP = 38
        gGridFrmListPS(N).NPP_User = 38
        gGridFrmListPS(N).HeaderText = "Отметка" + vbNewLine + "о принадлежности" + vbNewLine + "к другим международным финансовым организациям" + vbNewLine + "( только кредиты )"
        gGridFrmListPS(N).HeaderText_User = "Отметка о принадлежности к другим международным финансовым организациям ( только кредиты )"
        gGridFrmListPS(N).MappingName = "F2_R65_DMFO"
        gGridFrmListPS(N).Width = 150
        gGridFrmListPS(N).Width_User = 150
        gGridFrmListPS(N).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmListPS(N).Format = ""
        gGridFrmListPS(N).Enabled = True
        '
        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        N = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(N).NPP = 39
        gGridFrmListPS(N).NPP_User = 39
        gGridFrmListPS(N).HeaderText = "Отметка" + vbNewLine + "о принадлежности" + vbNewLine + "к кредиторам" + vbNewLine + "( только кредиты )"
        gGridFrmListPS(N).HeaderText_User = "Отметка о принадлежности к кредиторам ( только кредиты )"
        gGridFrmListPS(N).MappingName = "F2_R65_KRED"
        gGridFrmListPS(N).Width = 110
        gGridFrmListPS(N).Width_User = 110
        gGridFrmListPS(N).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmListPS(N).Format = ""
        gGridFrmListPS(N).Enabled = True
        '
        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        N = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(N).NPP = 40
        gGridFrmListPS(N).NPP_User = 40
        gGridFrmListPS(N).HeaderText = "Отметка" + vbNewLine + "о наличии" + vbNewLine + "отношений прямого инвестирования" + vbNewLine + "( только кредиты )"
        gGridFrmListPS(N).HeaderText_User = "Отметка о наличии отношений прямого инвестирования ( только кредиты )"
        ' F2_R66_INVEST also begins with "Отметка" but continues with "о наличии", and its
        ' MappingName lies outside the F2_R65 group. It is left-aligned at width 150.
        gGridFrmListPS(N).MappingName = "F2_R66_INVEST"
        gGridFrmListPS(N).Width = 150
        gGridFrmListPS(N).Width_User = 150
        gGridFrmListPS(N).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmListPS(N).Format = ""
        gGridFrmListPS(N).Enabled = True
        '
        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        N = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(N).NPP = 41
        gGridFrmListPS(N).NPP_User = 41
        gGridFrmListPS(N).HeaderText = "Сумма залогового" + vbNewLine + "или другого" + vbNewLine + "обеспечения" + vbNewLine + "( только кредиты )"
        gGridFrmListPS(N).HeaderText_User = "Сумма залогового или другого обеспечения ( только кредиты )"
        ' This is the last N2 column and the last credit-only column. None of the captions from
        ' NPP 42 to 46 carries a contract or credit suffix.
        gGridFrmListPS(N).MappingName = "F2_R67_SUM"
        gGridFrmListPS(N).Width = 105
        gGridFrmListPS(N).Width_User = 105
        gGridFrmListPS(N).Alignment = System.Windows.Forms.HorizontalAlignment.Right
        gGridFrmListPS(N).Format = "N2"
        gGridFrmListPS(N).Enabled = True
        '
        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        N = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(N).NPP = 42
        gGridFrmListPS(N).NPP_User = 42
        ' The only caption with no line break, so HeaderText and HeaderText_User are identical.
        gGridFrmListPS(N).HeaderText = "Примечания по ПС"
        gGridFrmListPS(N).HeaderText_User = "Примечания по ПС"
        gGridFrmListPS(N).MappingName = "PRIM"
        gGridFrmListPS(N).Width = 117
        gGridFrmListPS(N).Width_User = 117
        gGridFrmListPS(N).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmListPS(N).Format = ""
        gGridFrmListPS(N).Enabled = True
        '
        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        N = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(N).NPP = 43
        gGridFrmListPS(N).NPP_User = 43
        gGridFrmListPS(N).HeaderText = "Признак" + vbNewLine + "проекта" + vbNewLine + "ПС"
        gGridFrmListPS(N).HeaderText_User = "Признак проекта ПС"
        gGridFrmListPS(N).MappingName = "PRIZ_PROJECT"
        gGridFrmListPS(N).Width = 70
        gGridFrmListPS(N).Width_User = 70
        gGridFrmListPS(N).Alignment = System.Windows.Forms.HorizontalAlignment.Center
        gGridFrmListPS(N).Format = ""
        gGridFrmListPS(N).Enabled = True

        '
        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        N = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(N).NPP = 44
        gGridFrmListPS(N).NPP_User = 44
        gGridFrmListPS(N).HeaderText = "Наименование" + vbNewLine + "Уполномоченного Банка"
        gGridFrmListPS(N).HeaderText_User = "Наименование Уполномоченного Банка"
        ' NAMEB has the largest width in the list, 180, and a two-line caption.
        gGridFrmListPS(N).MappingName = "NAMEB"
        gGridFrmListPS(N).Width = 180
        gGridFrmListPS(N).Width_User = 180
        gGridFrmListPS(N).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmListPS(N).Format = ""
        gGridFrmListPS(N).Enabled = True

        '
        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        ' NPP keeps counting up from the previous block. Columns added at the end only need the
        ' next number and no renumbering.
        N = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(N).NPP = 45
        gGridFrmListPS(N).NPP_User = 45
        gGridFrmListPS(N).HeaderText = "Дата" + vbNewLine + "приёма" + vbNewLine + "из" + vbNewLine + "XML-файла"
        gGridFrmListPS(N).HeaderText_User = "Дата приёма из XML-файла"
        ' D_LOAD and D_UNLOAD, the last two columns, are the only ones whose pattern includes a
        ' time.
        gGridFrmListPS(N).MappingName = "D_LOAD"
        gGridFrmListPS(N).Width = 100
        gGridFrmListPS(N).Width_User = 100
        gGridFrmListPS(N).Alignment = System.Windows.Forms.HorizontalAlignment.Center
        ' D_LOAD and D_UNLOAD also show the time of day. HH is the 24-hour clock, so a quarter
        ' past two in the afternoon appears as 14:15 rather than 02:15.
        gGridFrmListPS(N).Format = "dd.MM.yyyy HH:mm"
        gGridFrmListPS(N).Enabled = True

        '
        ReDim Preserve gGridFrmListPS(UBound(gGridFrmListPS) + 1)
        ' Last column, NPP 46. After this block the array holds 48 slots, of which the top one is
        ' left at defaults.
        N = UBound(gGridFrmListPS) - 1
        gGridFrmListPS(N).NPP = 46
        gGridFrmListPS(N).NPP_User = 46
        gGridFrmListPS(N).HeaderText = "Дата передачи" + vbNewLine + "в Банк"
        gGridFrmListPS(N).HeaderText_User = "Дата передачи в Банк"
        ' D_UNLOAD is centred at width 100, the same default width as D_LOAD and D_PS_MOD.
        gGridFrmListPS(N).MappingName = "D_UNLOAD"
        gGridFrmListPS(N).Width = 100
        gGridFrmListPS(N).Width_User = 100
        gGridFrmListPS(N).Alignment = System.Windows.Forms.HorizontalAlignment.Center
        ' This is the same pattern as D_LOAD. Lower-case mm is minutes, while upper-case MM
        ' earlier in the pattern is the month, so swapping the case would show the month where the
        ' minutes belong.
        gGridFrmListPS(N).Format = "dd.MM.yyyy HH:mm"
        ' With this line the list is complete: 48 slots, 47 of them filled, with the top slot
        ' still holding the default value of each field. The whole array, including that unfilled
        ' top slot, is what the call below receives.
        gGridFrmListPS(N).Enabled = True
        '

        Call GetIniValuesTSForGrids("FrmListPS", gGridFrmListPS)

    End Sub


End Module
End Namespace
