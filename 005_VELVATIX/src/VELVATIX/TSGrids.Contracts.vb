' Builds the default column table for the grid keyed "FrmDOGOVOR" by filling the shared array
' gGridFrmDOGOVOR with one entry per column, then passing the array to GetIniValuesTSForGrids. The
' single method clears the array and appends 40 entries in order. Each entry gets a position, a
' multi-line header and a one-line copy of it, a mapping name, a width, an alignment, a format
' string and an enabled flag. Six identifier entries get width 0 and are disabled, and the other
' 34 are visible. The settings call comes last, after every default is in place, and leaves one
' spare default slot at the end of the array.
Namespace VELVATIX
Partial Module TSGrids

#Region "Таблица 1 - договора"
    ''' <summary>
    ''' Rebuilds gGridFrmDOGOVOR from scratch on each call. Every block grows the array by one and
    ''' writes the slot that was last before the growth, so one unwritten slot stays at the end.
    ''' Entry order sets the NPP values, so moving or inserting a block renumbers every entry after
    ''' it.
    ''' </summary>
    Sub MakeTSForGridFrmDOGOVOR()
        ' Shrinks the array to a single slot, or creates it if it is still Nothing, so entries
        ' from an earlier call are dropped. Slot 0 keeps its old contents until the first block
        ' overwrites the fields it sets.
        ReDim Preserve gGridFrmDOGOVOR(0)
        ' The initial 0 is never read, because every block reassigns i before using it.
        Dim i As Int32 = 0
        ' Trace of the grow-then-write pattern: after the reset UBound is 0, this ReDim raises it
        ' to 1, and the next line sets i to 0. RESIDENT_ID therefore lands in slot 0, and slot 1
        ' stays empty for the next block.
        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR, 1) + 1)
        ' Subtracting 1 targets the slot that was the upper bound before the ReDim, not the slot
        ' the ReDim just added.
        i = UBound(gGridFrmDOGOVOR, 1) - 1
        ' NPP and NPP_User both start as the slot index, so RESIDENT_ID is position 0. Fields are
        ' written straight into a newly added slot with nothing creating an instance first, which
        ' relies on the element type being a value type.
        gGridFrmDOGOVOR(i).NPP = i
        gGridFrmDOGOVOR(i).NPP_User = i
        ' HeaderText may contain vbCrLf breaks. In each entry here HeaderText_User has the same
        ' words on one line, with the breaks replaced by single spaces.
        gGridFrmDOGOVOR(i).HeaderText = "RESIDENT_ID"
        gGridFrmDOGOVOR(i).HeaderText_User = "RESIDENT_ID"
        ' MappingName values are distinct across all 40 entries, so each one identifies exactly
        ' one entry of the table.
        gGridFrmDOGOVOR(i).MappingName = "RESIDENT_ID"
        ' Width 0 combined with Enabled False marks the six identifier entries: RESIDENT_ID,
        ' DOG_ID, DOG_NPP, PS_ID, PARTNER_ID and PARTNER_ID2. Every other entry has a positive
        ' width and Enabled True.
        gGridFrmDOGOVOR(i).Width = 0
        gGridFrmDOGOVOR(i).Width_User = 0
        gGridFrmDOGOVOR(i).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR(i).Format = ""
        ' Width_User mirrors Width here as well, so the one-line and user copies start equal to
        ' the defaults in every entry.
        gGridFrmDOGOVOR(i).Enabled = False

        ' DOG_ID takes slot 1: the ReDim raises UBound from 1 to 2, and i becomes 1.
        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR, 1) + 1)
        i = UBound(gGridFrmDOGOVOR, 1) - 1
        gGridFrmDOGOVOR(i).NPP = i
        gGridFrmDOGOVOR(i).NPP_User = i
        gGridFrmDOGOVOR(i).HeaderText = "DOG_ID"
        gGridFrmDOGOVOR(i).HeaderText_User = "DOG_ID"
        gGridFrmDOGOVOR(i).MappingName = "DOG_ID"
        gGridFrmDOGOVOR(i).Width = 0
        gGridFrmDOGOVOR(i).Width_User = 0
        gGridFrmDOGOVOR(i).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR(i).Format = ""
        gGridFrmDOGOVOR(i).Enabled = False

        ' DOG_NPP is slot 2 and the last of the three leading hidden entries, so the first visible
        ' entry starts at position 3.
        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR, 1) + 1)
        i = UBound(gGridFrmDOGOVOR, 1) - 1
        gGridFrmDOGOVOR(i).NPP = i
        gGridFrmDOGOVOR(i).NPP_User = i
        gGridFrmDOGOVOR(i).HeaderText = "DOG_NPP"
        gGridFrmDOGOVOR(i).HeaderText_User = "DOG_NPP"
        gGridFrmDOGOVOR(i).MappingName = "DOG_NPP"
        gGridFrmDOGOVOR(i).Width = 0
        gGridFrmDOGOVOR(i).Width_User = 0
        gGridFrmDOGOVOR(i).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR(i).Format = ""
        gGridFrmDOGOVOR(i).Enabled = False

        ' N_KONTR is slot 3, because NPP counts the hidden entries before it as well as the
        ' visible ones.
        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR, 1) + 1)
        i = UBound(gGridFrmDOGOVOR, 1) - 1
        gGridFrmDOGOVOR(i).NPP = i
        gGridFrmDOGOVOR(i).NPP_User = i
        ' The header is split over two lines with vbCrLf, and HeaderText_User below joins the same
        ' words with a space.
        gGridFrmDOGOVOR(i).HeaderText = "№" & vbCrLf & "договора"
        gGridFrmDOGOVOR(i).HeaderText_User = "№ договора"
        gGridFrmDOGOVOR(i).MappingName = "N_KONTR"
        ' Width and Width_User are set to the same number in every block, so a default width
        ' change means editing both lines.
        gGridFrmDOGOVOR(i).Width = 70
        gGridFrmDOGOVOR(i).Width_User = 70
        gGridFrmDOGOVOR(i).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR(i).Format = ""
        gGridFrmDOGOVOR(i).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR, 1) + 1)
        i = UBound(gGridFrmDOGOVOR, 1) - 1
        gGridFrmDOGOVOR(i).NPP = i
        gGridFrmDOGOVOR(i).NPP_User = i
        ' D_KONTR is the first date entry, and like the other date entries it is centred.
        gGridFrmDOGOVOR(i).HeaderText = "Дата" & vbCrLf & "договора"
        gGridFrmDOGOVOR(i).HeaderText_User = "Дата договора"
        gGridFrmDOGOVOR(i).MappingName = "D_KONTR"
        gGridFrmDOGOVOR(i).Width = 75
        gGridFrmDOGOVOR(i).Width_User = 75
        gGridFrmDOGOVOR(i).Alignment = HorizontalAlignment.Center
        ' This is a custom .NET date pattern: two-digit day and month and a four-digit year,
        ' separated by dots. D_DOPSOGL, D_BEGIN, D_END, D_PS and D_CLOSE reuse the same pattern.
        gGridFrmDOGOVOR(i).Format = "dd.MM.yyyy"
        gGridFrmDOGOVOR(i).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR, 1) + 1)
        i = UBound(gGridFrmDOGOVOR, 1) - 1
        gGridFrmDOGOVOR(i).NPP = i
        gGridFrmDOGOVOR(i).NPP_User = i
        ' The header spans three lines, and the width matches N_KONTR at 70.
        gGridFrmDOGOVOR(i).HeaderText = "№" & vbCrLf & "дополнительного" & vbCrLf & "соглашения"
        gGridFrmDOGOVOR(i).HeaderText_User = "№ дополнительного соглашения"
        gGridFrmDOGOVOR(i).MappingName = "N_DOPSOGL"
        gGridFrmDOGOVOR(i).Width = 70
        gGridFrmDOGOVOR(i).Width_User = 70
        gGridFrmDOGOVOR(i).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR(i).Format = ""
        gGridFrmDOGOVOR(i).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR, 1) + 1)
        i = UBound(gGridFrmDOGOVOR, 1) - 1
        gGridFrmDOGOVOR(i).NPP = i
        gGridFrmDOGOVOR(i).NPP_User = i
        gGridFrmDOGOVOR(i).HeaderText = "Дата" & vbCrLf & "дополнительного" & vbCrLf & "соглашения"
        gGridFrmDOGOVOR(i).HeaderText_User = "Дата дополнительного соглашения"
        gGridFrmDOGOVOR(i).MappingName = "D_DOPSOGL"
        gGridFrmDOGOVOR(i).Width = 75
        gGridFrmDOGOVOR(i).Width_User = 75
        gGridFrmDOGOVOR(i).Alignment = HorizontalAlignment.Center
        gGridFrmDOGOVOR(i).Format = "dd.MM.yyyy"
        gGridFrmDOGOVOR(i).Enabled = True

        ' NAMEP is the first entry at width 100. Text entries like this one are left-aligned with
        ' an empty Format string.
        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR, 1) + 1)
        i = UBound(gGridFrmDOGOVOR, 1) - 1
        gGridFrmDOGOVOR(i).NPP = i
        gGridFrmDOGOVOR(i).NPP_User = i
        gGridFrmDOGOVOR(i).HeaderText = "Иностранный" & vbCrLf & "контрагент"
        gGridFrmDOGOVOR(i).HeaderText_User = "Иностранный контрагент"
        gGridFrmDOGOVOR(i).MappingName = "NAMEP"
        gGridFrmDOGOVOR(i).Width = 100
        gGridFrmDOGOVOR(i).Width_User = 100
        gGridFrmDOGOVOR(i).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR(i).Format = ""
        gGridFrmDOGOVOR(i).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR, 1) + 1)
        i = UBound(gGridFrmDOGOVOR, 1) - 1
        gGridFrmDOGOVOR(i).NPP = i
        gGridFrmDOGOVOR(i).NPP_User = i
        ' The header spans four lines. KVALK is centred with no format string, the same setup as
        ' the other short code entries.
        gGridFrmDOGOVOR(i).HeaderText = "Код" & vbCrLf & "валюты цены" & vbCrLf & "контракта" & vbCrLf & "( кредитного договора )"
        gGridFrmDOGOVOR(i).HeaderText_User = "Код валюты цены контракта ( кредитного договора )"
        gGridFrmDOGOVOR(i).MappingName = "KVALK"
        gGridFrmDOGOVOR(i).Width = 100
        gGridFrmDOGOVOR(i).Width_User = 100
        gGridFrmDOGOVOR(i).Alignment = HorizontalAlignment.Center
        gGridFrmDOGOVOR(i).Format = ""
        gGridFrmDOGOVOR(i).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR, 1) + 1)
        i = UBound(gGridFrmDOGOVOR, 1) - 1
        gGridFrmDOGOVOR(i).NPP = i
        gGridFrmDOGOVOR(i).NPP_User = i
        ' SUMK is the first numeric entry, so it pairs right alignment with a numeric format.
        gGridFrmDOGOVOR(i).HeaderText = "Сумма" & vbCrLf & "в валюте цены" & vbCrLf & "контракта" & vbCrLf & "( кредитного договора )"
        gGridFrmDOGOVOR(i).HeaderText_User = "Сумма в валюте цены контракта ( кредитного договора )"
        gGridFrmDOGOVOR(i).MappingName = "SUMK"
        gGridFrmDOGOVOR(i).Width = 100
        gGridFrmDOGOVOR(i).Width_User = 100
        gGridFrmDOGOVOR(i).Alignment = HorizontalAlignment.Right
        ' N2 is the standard numeric format with group separators and two decimals. For example,
        ' 1234.5 becomes 1,234.50 under an English culture, and the separators follow the current
        ' culture.
        gGridFrmDOGOVOR(i).Format = "N2"
        gGridFrmDOGOVOR(i).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR, 1) + 1)
        i = UBound(gGridFrmDOGOVOR, 1) - 1
        gGridFrmDOGOVOR(i).NPP = i
        gGridFrmDOGOVOR(i).NPP_User = i
        ' D_BEGIN and D_END use width 80, while the other date-only entries use 75.
        gGridFrmDOGOVOR(i).HeaderText = "Дата" & vbCrLf & "вступления в силу" & vbCrLf & "контракта" & vbCrLf & "( кредитного договора )"
        gGridFrmDOGOVOR(i).HeaderText_User = "Дата вступления в силу контракта ( кредитного договора )"
        gGridFrmDOGOVOR(i).MappingName = "D_BEGIN"
        gGridFrmDOGOVOR(i).Width = 80
        gGridFrmDOGOVOR(i).Width_User = 80
        gGridFrmDOGOVOR(i).Alignment = HorizontalAlignment.Center
        gGridFrmDOGOVOR(i).Format = "dd.MM.yyyy"
        gGridFrmDOGOVOR(i).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR, 1) + 1)
        i = UBound(gGridFrmDOGOVOR, 1) - 1
        gGridFrmDOGOVOR(i).NPP = i
        gGridFrmDOGOVOR(i).NPP_User = i
        gGridFrmDOGOVOR(i).HeaderText = "Дата завершения" & vbCrLf & "исполнения" & vbCrLf & "обязательств" & vbCrLf & "по контракту ( кредитному договору )"
        gGridFrmDOGOVOR(i).HeaderText_User = "Дата завершения исполнения обязательств по контракту ( кредитному договору )"
        gGridFrmDOGOVOR(i).MappingName = "D_END"
        gGridFrmDOGOVOR(i).Width = 80
        gGridFrmDOGOVOR(i).Width_User = 80
        gGridFrmDOGOVOR(i).Alignment = HorizontalAlignment.Center
        gGridFrmDOGOVOR(i).Format = "dd.MM.yyyy"
        gGridFrmDOGOVOR(i).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR, 1) + 1)
        i = UBound(gGridFrmDOGOVOR, 1) - 1
        gGridFrmDOGOVOR(i).NPP = i
        gGridFrmDOGOVOR(i).NPP_User = i
        ' N_PS gets width 150, the widest entry before FILE_UNLOAD. It has no format string, so no
        ' numeric formatting is set for it here.
        gGridFrmDOGOVOR(i).HeaderText = "Номер" & vbCrLf & "последнего" & vbCrLf & "Паспорта" & vbCrLf & "сделки"
        gGridFrmDOGOVOR(i).HeaderText_User = "Номер последнего Паспорта сделки"
        gGridFrmDOGOVOR(i).MappingName = "N_PS"
        gGridFrmDOGOVOR(i).Width = 150
        gGridFrmDOGOVOR(i).Width_User = 150
        gGridFrmDOGOVOR(i).Alignment = HorizontalAlignment.Right
        gGridFrmDOGOVOR(i).Format = ""
        gGridFrmDOGOVOR(i).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR, 1) + 1)
        i = UBound(gGridFrmDOGOVOR, 1) - 1
        gGridFrmDOGOVOR(i).NPP = i
        gGridFrmDOGOVOR(i).NPP_User = i
        ' D_PS pairs with N_PS, and by their headers both describe the same last record.
        gGridFrmDOGOVOR(i).HeaderText = "Дата" & vbCrLf & "последнего" & vbCrLf & "Паспорта" & vbCrLf & "сделки"
        gGridFrmDOGOVOR(i).HeaderText_User = "Дата последнего Паспорта сделки"
        gGridFrmDOGOVOR(i).MappingName = "D_PS"
        gGridFrmDOGOVOR(i).Width = 75
        gGridFrmDOGOVOR(i).Width_User = 75
        gGridFrmDOGOVOR(i).Alignment = HorizontalAlignment.Center
        gGridFrmDOGOVOR(i).Format = "dd.MM.yyyy"
        gGridFrmDOGOVOR(i).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR, 1) + 1)
        i = UBound(gGridFrmDOGOVOR, 1) - 1
        gGridFrmDOGOVOR(i).NPP = i
        gGridFrmDOGOVOR(i).NPP_User = i
        ' D_CLOSE ends the group of dates. Slots 15 to 21 that follow hold the R3_G* entries.
        gGridFrmDOGOVOR(i).HeaderText = "Дата" & vbCrLf & "закрытия" & vbCrLf & "последнего" & vbCrLf & "ПС"
        gGridFrmDOGOVOR(i).HeaderText_User = "Дата закрытия последнего ПС"
        gGridFrmDOGOVOR(i).MappingName = "D_CLOSE"
        gGridFrmDOGOVOR(i).Width = 75
        gGridFrmDOGOVOR(i).Width_User = 75
        gGridFrmDOGOVOR(i).Alignment = HorizontalAlignment.Center
        gGridFrmDOGOVOR(i).Format = "dd.MM.yyyy"
        gGridFrmDOGOVOR(i).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR, 1) + 1)
        i = UBound(gGridFrmDOGOVOR, 1) - 1
        gGridFrmDOGOVOR(i).NPP = i
        gGridFrmDOGOVOR(i).NPP_User = i
        ' R3_G7 is numeric, so it uses right alignment and N2 like SUMK. Its width of 76 is the
        ' only default width that is not a multiple of five.
        gGridFrmDOGOVOR(i).HeaderText = "Зачисление" & vbCrLf & "на счета" & vbCrLf & "за рубежом"
        gGridFrmDOGOVOR(i).HeaderText_User = "Зачисление на счета за рубежом"
        gGridFrmDOGOVOR(i).MappingName = "R3_G7"
        gGridFrmDOGOVOR(i).Width = 76
        gGridFrmDOGOVOR(i).Width_User = 76
        gGridFrmDOGOVOR(i).Alignment = HorizontalAlignment.Right
        gGridFrmDOGOVOR(i).Format = "N2"
        gGridFrmDOGOVOR(i).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR, 1) + 1)
        i = UBound(gGridFrmDOGOVOR, 1) - 1
        gGridFrmDOGOVOR(i).NPP = i
        gGridFrmDOGOVOR(i).NPP_User = i
        ' The double vbCrLf leaves an empty header line before the note in parentheses. In
        ' HeaderText_User the pair becomes one space.
        gGridFrmDOGOVOR(i).HeaderText = "Валютная" & vbCrLf & "оговорка" & vbCrLf & vbCrLf & "( только контракты )"
        gGridFrmDOGOVOR(i).HeaderText_User = "Валютная оговорка ( только контракты )"
        ' By their headers, entries prefixed F1_ apply to contracts only and entries prefixed F2_
        ' to credits only. R3_G8, R3_G9 and R3_G10 appear under both prefixes with different
        ' headers, so the prefix is what keeps these mapping names distinct.
        gGridFrmDOGOVOR(i).MappingName = "F1_R3_G8"
        gGridFrmDOGOVOR(i).Width = 80
        gGridFrmDOGOVOR(i).Width_User = 80
        gGridFrmDOGOVOR(i).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR(i).Format = ""
        gGridFrmDOGOVOR(i).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR, 1) + 1)
        i = UBound(gGridFrmDOGOVOR, 1) - 1
        gGridFrmDOGOVOR(i).NPP = i
        gGridFrmDOGOVOR(i).NPP_User = i
        ' A backslash is an ordinary character in a Visual Basic string literal, so it stays in
        ' the header exactly as written.
        gGridFrmDOGOVOR(i).HeaderText = "Ввоз\вывоз" & vbCrLf & "товаров 16,17,19" & vbCrLf & "разделов Товарной номенклатуры ВЭД" & vbCrLf & "( только контракты )"
        gGridFrmDOGOVOR(i).HeaderText_User = "Ввоз\вывоз товаров 16,17,19 разделов Товарной номенклатуры ВЭД ( только контракты )"
        gGridFrmDOGOVOR(i).MappingName = "F1_R3_G9"
        gGridFrmDOGOVOR(i).Width = 80
        gGridFrmDOGOVOR(i).Width_User = 80
        gGridFrmDOGOVOR(i).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR(i).Format = ""
        gGridFrmDOGOVOR(i).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR, 1) + 1)
        i = UBound(gGridFrmDOGOVOR, 1) - 1
        gGridFrmDOGOVOR(i).NPP = i
        gGridFrmDOGOVOR(i).NPP_User = i
        ' F1_R3_G10 closes the three contract-only entries. All three are left-aligned text at
        ' width 80.
        gGridFrmDOGOVOR(i).HeaderText = "Проведение" & vbCrLf & "строительных работ и" & vbCrLf & "подрядных работ за пределами РФ" & vbCrLf & "( только контракты )"
        gGridFrmDOGOVOR(i).HeaderText_User = "Проведение строительных работ и подрядных работ за пределами РФ ( только контракты )"
        gGridFrmDOGOVOR(i).MappingName = "F1_R3_G10"
        gGridFrmDOGOVOR(i).Width = 80
        gGridFrmDOGOVOR(i).Width_User = 80
        gGridFrmDOGOVOR(i).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR(i).Format = ""
        gGridFrmDOGOVOR(i).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR, 1) + 1)
        i = UBound(gGridFrmDOGOVOR, 1) - 1
        gGridFrmDOGOVOR(i).NPP = i
        gGridFrmDOGOVOR(i).NPP_User = i
        ' F2_R3_G8 is numeric (right-aligned, N2), while its F1_ namesake is left-aligned text.
        ' Format and alignment therefore follow the full mapping name, not the shared R3_G*
        ' suffix.
        gGridFrmDOGOVOR(i).HeaderText = "Погашение" & vbCrLf & "за счёт" & vbCrLf & "валютной выручки" & vbCrLf & "( только кредиты )"
        gGridFrmDOGOVOR(i).HeaderText_User = "Погашение за счёт валютной выручки ( только кредиты )"
        gGridFrmDOGOVOR(i).MappingName = "F2_R3_G8"
        gGridFrmDOGOVOR(i).Width = 80
        gGridFrmDOGOVOR(i).Width_User = 80
        gGridFrmDOGOVOR(i).Alignment = HorizontalAlignment.Right
        gGridFrmDOGOVOR(i).Format = "N2"
        gGridFrmDOGOVOR(i).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR, 1) + 1)
        i = UBound(gGridFrmDOGOVOR, 1) - 1
        gGridFrmDOGOVOR(i).NPP = i
        gGridFrmDOGOVOR(i).NPP_User = i
        ' This uses the same blank-line header layout as F1_R3_G8, with the credit note in place
        ' of the contract note.
        gGridFrmDOGOVOR(i).HeaderText = "Валютная" & vbCrLf & "оговорка" & vbCrLf & vbCrLf & "( только кредиты )"
        gGridFrmDOGOVOR(i).HeaderText_User = "Валютная оговорка ( только кредиты )"
        gGridFrmDOGOVOR(i).MappingName = "F2_R3_G9"
        gGridFrmDOGOVOR(i).Width = 80
        gGridFrmDOGOVOR(i).Width_User = 80
        gGridFrmDOGOVOR(i).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR(i).Format = ""
        gGridFrmDOGOVOR(i).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR, 1) + 1)
        i = UBound(gGridFrmDOGOVOR, 1) - 1
        gGridFrmDOGOVOR(i).NPP = i
        gGridFrmDOGOVOR(i).NPP_User = i
        ' F2_R3_G10 is the only F2_ entry at width 70; the other two use 80.
        gGridFrmDOGOVOR(i).HeaderText = "Код срока" & vbCrLf & "погашения" & vbCrLf & "по кредитному договору" & vbCrLf & "( только кредиты )"
        gGridFrmDOGOVOR(i).HeaderText_User = "Код срока погашения по кредитному договору ( только кредиты )"
        gGridFrmDOGOVOR(i).MappingName = "F2_R3_G10"
        gGridFrmDOGOVOR(i).Width = 70
        gGridFrmDOGOVOR(i).Width_User = 70
        gGridFrmDOGOVOR(i).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR(i).Format = ""
        gGridFrmDOGOVOR(i).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR, 1) + 1)
        i = UBound(gGridFrmDOGOVOR, 1) - 1
        gGridFrmDOGOVOR(i).NPP = i
        gGridFrmDOGOVOR(i).NPP_User = i
        ' This is the longest header in the table, split over four lines at its commas. At width
        ' 80 the column is much narrower than the one-line form of the text.
        gGridFrmDOGOVOR(i).HeaderText = "Код вида работ," & vbCrLf & "услуг, передачи информации," & vbCrLf & "результатов интеллектуальной деятельности," & vbCrLf & "операций неторгового характера"
        gGridFrmDOGOVOR(i).HeaderText_User = "Код вида работ, услуг, передачи информации, результатов интеллектуальной деятельности, операций неторгового характера"
        gGridFrmDOGOVOR(i).MappingName = "VID_USLUG"
        gGridFrmDOGOVOR(i).Width = 80
        gGridFrmDOGOVOR(i).Width_User = 80
        gGridFrmDOGOVOR(i).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR(i).Format = ""
        gGridFrmDOGOVOR(i).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR, 1) + 1)
        i = UBound(gGridFrmDOGOVOR, 1) - 1
        gGridFrmDOGOVOR(i).NPP = i
        gGridFrmDOGOVOR(i).NPP_User = i
        ' KOD_CONTROL and PR_NOT_REQ_PS are centred with no format string, the same setup as KVALK
        ' and VID_KONTR.
        gGridFrmDOGOVOR(i).HeaderText = "Договор" & vbCrLf & "находится" & vbCrLf & "под особым" & vbCrLf & "контролем"
        gGridFrmDOGOVOR(i).HeaderText_User = "Договор находится под особым контролем"
        gGridFrmDOGOVOR(i).MappingName = "KOD_CONTROL"
        gGridFrmDOGOVOR(i).Width = 80
        gGridFrmDOGOVOR(i).Width_User = 80
        gGridFrmDOGOVOR(i).Alignment = HorizontalAlignment.Center
        gGridFrmDOGOVOR(i).Format = ""
        gGridFrmDOGOVOR(i).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR, 1) + 1)
        i = UBound(gGridFrmDOGOVOR, 1) - 1
        gGridFrmDOGOVOR(i).NPP = i
        gGridFrmDOGOVOR(i).NPP_User = i
        gGridFrmDOGOVOR(i).HeaderText = "Договор" & vbCrLf & "не требует" & vbCrLf & "оформления" & vbCrLf & "Паспорта сделки"
        gGridFrmDOGOVOR(i).HeaderText_User = "Договор не требует оформления Паспорта сделки"
        gGridFrmDOGOVOR(i).MappingName = "PR_NOT_REQ_PS"
        gGridFrmDOGOVOR(i).Width = 80
        gGridFrmDOGOVOR(i).Width_User = 80
        gGridFrmDOGOVOR(i).Alignment = HorizontalAlignment.Center
        gGridFrmDOGOVOR(i).Format = ""
        gGridFrmDOGOVOR(i).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR, 1) + 1)
        i = UBound(gGridFrmDOGOVOR, 1) - 1
        gGridFrmDOGOVOR(i).NPP = i
        gGridFrmDOGOVOR(i).NPP_User = i
        ' KONTR_SROK is left-aligned text with no format string, even though its header names a
        ' term.
        gGridFrmDOGOVOR(i).HeaderText = "Контрактный" & vbCrLf & "срок"
        gGridFrmDOGOVOR(i).HeaderText_User = "Контрактный срок"
        gGridFrmDOGOVOR(i).MappingName = "KONTR_SROK"
        gGridFrmDOGOVOR(i).Width = 80
        gGridFrmDOGOVOR(i).Width_User = 80
        gGridFrmDOGOVOR(i).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR(i).Format = ""
        gGridFrmDOGOVOR(i).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR, 1) + 1)
        i = UBound(gGridFrmDOGOVOR, 1) - 1
        gGridFrmDOGOVOR(i).NPP = i
        gGridFrmDOGOVOR(i).NPP_User = i
        ' This is the only visible entry whose header has no vbCrLf, so HeaderText and
        ' HeaderText_User are identical.
        gGridFrmDOGOVOR(i).HeaderText = "Примечание"
        gGridFrmDOGOVOR(i).HeaderText_User = "Примечание"
        gGridFrmDOGOVOR(i).MappingName = "PRIM"
        gGridFrmDOGOVOR(i).Width = 100
        gGridFrmDOGOVOR(i).Width_User = 100
        gGridFrmDOGOVOR(i).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR(i).Format = ""
        gGridFrmDOGOVOR(i).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR, 1) + 1)
        i = UBound(gGridFrmDOGOVOR, 1) - 1
        gGridFrmDOGOVOR(i).NPP = i
        gGridFrmDOGOVOR(i).NPP_User = i
        ' PRIM, PRIM_PREDMET and PRIM_FIO_OTV sit together at slots 26 to 28, all left-aligned
        ' text at width 100.
        gGridFrmDOGOVOR(i).HeaderText = "Предмет" & vbCrLf & "договора"
        gGridFrmDOGOVOR(i).HeaderText_User = "Предмет договора"
        gGridFrmDOGOVOR(i).MappingName = "PRIM_PREDMET"
        gGridFrmDOGOVOR(i).Width = 100
        gGridFrmDOGOVOR(i).Width_User = 100
        gGridFrmDOGOVOR(i).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR(i).Format = ""
        gGridFrmDOGOVOR(i).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR, 1) + 1)
        i = UBound(gGridFrmDOGOVOR, 1) - 1
        gGridFrmDOGOVOR(i).NPP = i
        gGridFrmDOGOVOR(i).NPP_User = i
        ' PRIM_FIO_OTV is slot 28. Entries up to here keep their positions even if the trailing
        ' hidden entries move.
        gGridFrmDOGOVOR(i).HeaderText = "Ответственное" & vbCrLf & "лицо"
        gGridFrmDOGOVOR(i).HeaderText_User = "Ответственное лицо"
        gGridFrmDOGOVOR(i).MappingName = "PRIM_FIO_OTV"
        gGridFrmDOGOVOR(i).Width = 100
        gGridFrmDOGOVOR(i).Width_User = 100
        gGridFrmDOGOVOR(i).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR(i).Format = ""
        gGridFrmDOGOVOR(i).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR, 1) + 1)
        i = UBound(gGridFrmDOGOVOR, 1) - 1
        gGridFrmDOGOVOR(i).NPP = i
        gGridFrmDOGOVOR(i).NPP_User = i
        ' By their headers, NAMEB and NAMEB_S hold the full and short forms of the same name. Both
        ' default to width 100 and left alignment.
        gGridFrmDOGOVOR(i).HeaderText = "Полное" & vbCrLf & "наименование" & vbCrLf & "обслуживающего" & vbCrLf & "Банка"
        gGridFrmDOGOVOR(i).HeaderText_User = "Полное наименование обслуживающего Банка"
        gGridFrmDOGOVOR(i).MappingName = "NAMEB"
        gGridFrmDOGOVOR(i).Width = 100
        gGridFrmDOGOVOR(i).Width_User = 100
        gGridFrmDOGOVOR(i).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR(i).Format = ""
        gGridFrmDOGOVOR(i).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR, 1) + 1)
        i = UBound(gGridFrmDOGOVOR, 1) - 1
        gGridFrmDOGOVOR(i).NPP = i
        gGridFrmDOGOVOR(i).NPP_User = i
        gGridFrmDOGOVOR(i).HeaderText = "Краткое" & vbCrLf & "наименование" & vbCrLf & "обслуживающего" & vbCrLf & "Банка"
        gGridFrmDOGOVOR(i).HeaderText_User = "Краткое наименование обслуживающего Банка"
        gGridFrmDOGOVOR(i).MappingName = "NAMEB_S"
        gGridFrmDOGOVOR(i).Width = 100
        gGridFrmDOGOVOR(i).Width_User = 100
        gGridFrmDOGOVOR(i).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR(i).Format = ""
        gGridFrmDOGOVOR(i).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR, 1) + 1)
        i = UBound(gGridFrmDOGOVOR, 1) - 1
        gGridFrmDOGOVOR(i).NPP = i
        gGridFrmDOGOVOR(i).NPP_User = i
        ' D_LOAD and D_UNLOAD are the two entries that show a time as well as a date, so both get
        ' width 100 instead of 75.
        gGridFrmDOGOVOR(i).HeaderText = "Дата" & vbCrLf & "приёма/загрузки" & vbCrLf & "из" & vbCrLf & "XML-файла"
        gGridFrmDOGOVOR(i).HeaderText_User = "Дата приёма/загрузки из XML-файла"
        gGridFrmDOGOVOR(i).MappingName = "D_LOAD"
        gGridFrmDOGOVOR(i).Width = 100
        gGridFrmDOGOVOR(i).Width_User = 100
        gGridFrmDOGOVOR(i).Alignment = HorizontalAlignment.Center
        ' This adds a 24-hour time to the date pattern: HH is the hour from 00 to 23 and mm the
        ' minutes. A value at five past two in the afternoon shows its date followed by 14:05.
        gGridFrmDOGOVOR(i).Format = "dd.MM.yyyy HH:mm"
        gGridFrmDOGOVOR(i).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR, 1) + 1)
        i = UBound(gGridFrmDOGOVOR, 1) - 1
        gGridFrmDOGOVOR(i).NPP = i
        gGridFrmDOGOVOR(i).NPP_User = i
        ' SRC_LOAD is centred text at width 90, the only entry with that width.
        gGridFrmDOGOVOR(i).HeaderText = "Источник" & vbCrLf & "XML-файла"
        gGridFrmDOGOVOR(i).HeaderText_User = "Источник XML-файла"
        gGridFrmDOGOVOR(i).MappingName = "SRC_LOAD"
        gGridFrmDOGOVOR(i).Width = 90
        gGridFrmDOGOVOR(i).Width_User = 90
        gGridFrmDOGOVOR(i).Alignment = HorizontalAlignment.Center
        gGridFrmDOGOVOR(i).Format = ""
        gGridFrmDOGOVOR(i).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR, 1) + 1)
        i = UBound(gGridFrmDOGOVOR, 1) - 1
        gGridFrmDOGOVOR(i).NPP = i
        gGridFrmDOGOVOR(i).NPP_User = i
        ' D_UNLOAD mirrors D_LOAD in width, alignment and date-time format.
        gGridFrmDOGOVOR(i).HeaderText = "Дата" & vbCrLf & "передачи" & vbCrLf & "в Банк"
        gGridFrmDOGOVOR(i).HeaderText_User = "Дата передачи в Банк"
        gGridFrmDOGOVOR(i).MappingName = "D_UNLOAD"
        gGridFrmDOGOVOR(i).Width = 100
        gGridFrmDOGOVOR(i).Width_User = 100
        gGridFrmDOGOVOR(i).Alignment = HorizontalAlignment.Center
        gGridFrmDOGOVOR(i).Format = "dd.MM.yyyy HH:mm"
        gGridFrmDOGOVOR(i).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR, 1) + 1)
        i = UBound(gGridFrmDOGOVOR, 1) - 1
        gGridFrmDOGOVOR(i).NPP = i
        gGridFrmDOGOVOR(i).NPP_User = i
        ' At width 250, FILE_UNLOAD is the widest entry, and it is centred text with no format
        ' string.
        gGridFrmDOGOVOR(i).HeaderText = "XML-файл" & vbCrLf & "для передачи" & vbCrLf & "в Банк"
        gGridFrmDOGOVOR(i).HeaderText_User = "XML-файл для передачи в Банк"
        gGridFrmDOGOVOR(i).MappingName = "FILE_UNLOAD"
        gGridFrmDOGOVOR(i).Width = 250
        gGridFrmDOGOVOR(i).Width_User = 250
        gGridFrmDOGOVOR(i).Alignment = HorizontalAlignment.Center
        gGridFrmDOGOVOR(i).Format = ""
        gGridFrmDOGOVOR(i).Enabled = True

        ' PS_ID opens the run of three hidden entries at slots 35 to 37. They come after most
        ' visible entries, so they shift only VID_KONTR and DESCR_VID_KONTR.
        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR, 1) + 1)
        i = UBound(gGridFrmDOGOVOR, 1) - 1
        gGridFrmDOGOVOR(i).NPP = i
        gGridFrmDOGOVOR(i).NPP_User = i
        gGridFrmDOGOVOR(i).HeaderText = "PS_ID"
        gGridFrmDOGOVOR(i).HeaderText_User = "PS_ID"
        gGridFrmDOGOVOR(i).MappingName = "PS_ID"
        gGridFrmDOGOVOR(i).Width = 0
        gGridFrmDOGOVOR(i).Width_User = 0
        gGridFrmDOGOVOR(i).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR(i).Format = ""
        gGridFrmDOGOVOR(i).Enabled = False

        ' PARTNER_ID is slot 36 and is set up exactly like PS_ID: width 0, disabled, left-aligned.
        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR, 1) + 1)
        i = UBound(gGridFrmDOGOVOR, 1) - 1
        gGridFrmDOGOVOR(i).NPP = i
        gGridFrmDOGOVOR(i).NPP_User = i
        gGridFrmDOGOVOR(i).HeaderText = "PARTNER_ID"
        gGridFrmDOGOVOR(i).HeaderText_User = "PARTNER_ID"
        gGridFrmDOGOVOR(i).MappingName = "PARTNER_ID"
        gGridFrmDOGOVOR(i).Width = 0
        gGridFrmDOGOVOR(i).Width_User = 0
        gGridFrmDOGOVOR(i).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR(i).Format = ""
        gGridFrmDOGOVOR(i).Enabled = False

        ' PARTNER_ID2 is slot 37, the last hidden entry.
        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR, 1) + 1)
        i = UBound(gGridFrmDOGOVOR, 1) - 1
        gGridFrmDOGOVOR(i).NPP = i
        gGridFrmDOGOVOR(i).NPP_User = i
        gGridFrmDOGOVOR(i).HeaderText = "PARTNER_ID2"
        gGridFrmDOGOVOR(i).HeaderText_User = "PARTNER_ID2"
        gGridFrmDOGOVOR(i).MappingName = "PARTNER_ID2"
        gGridFrmDOGOVOR(i).Width = 0
        gGridFrmDOGOVOR(i).Width_User = 0
        gGridFrmDOGOVOR(i).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR(i).Format = ""
        gGridFrmDOGOVOR(i).Enabled = False

        ' VID_KONTR is slot 38 and visible again after the hidden run, so hidden and visible
        ' entries are interleaved rather than grouped at one end.
        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR, 1) + 1)
        i = UBound(gGridFrmDOGOVOR, 1) - 1
        gGridFrmDOGOVOR(i).NPP = i
        gGridFrmDOGOVOR(i).NPP_User = i
        gGridFrmDOGOVOR(i).HeaderText = "Вид" & vbCrLf & "контракта" & vbCrLf & "( кредитного договора )"
        gGridFrmDOGOVOR(i).HeaderText_User = "Вид контракта ( кредитного договора )"
        gGridFrmDOGOVOR(i).MappingName = "VID_KONTR"
        gGridFrmDOGOVOR(i).Width = 80
        gGridFrmDOGOVOR(i).Width_User = 80
        gGridFrmDOGOVOR(i).Alignment = HorizontalAlignment.Center
        gGridFrmDOGOVOR(i).Format = ""
        gGridFrmDOGOVOR(i).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR, 1) + 1)
        i = UBound(gGridFrmDOGOVOR, 1) - 1
        gGridFrmDOGOVOR(i).NPP = i
        gGridFrmDOGOVOR(i).NPP_User = i
        ' The single quotes are literal characters. In a Visual Basic string only a double quote
        ' would need doubling.
        gGridFrmDOGOVOR(i).HeaderText = "Описание" & vbCrLf & "вида контракта" & vbCrLf & "'Прочее'"
        gGridFrmDOGOVOR(i).HeaderText_User = "Описание вида контракта 'Прочее'"
        gGridFrmDOGOVOR(i).MappingName = "DESCR_VID_KONTR"
        ' At width 180 this is the second widest entry, after FILE_UNLOAD.
        gGridFrmDOGOVOR(i).Width = 180
        gGridFrmDOGOVOR(i).Width_User = 180
        gGridFrmDOGOVOR(i).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR(i).Format = ""
        gGridFrmDOGOVOR(i).Enabled = True

        ' Runs after the last block, when UBound is 40: slots 0 to 39 are filled and slot 40 holds
        ' default values. It receives the key "FrmDOGOVOR" and the array, and because the method
        ' ends right after it, whatever it changes stays on top of the defaults written above.
        GetIniValuesTSForGrids("FrmDOGOVOR", gGridFrmDOGOVOR)
    End Sub
#End Region

End Module
End Namespace
