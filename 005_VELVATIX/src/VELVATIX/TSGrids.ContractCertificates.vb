' Builds the default column layout for a grid of certificate lines tied to a contract. Each column
' gets one entry in the shared array gGridFrmDOGOVOR_SPR_CONFIRM, and the finished array is handed
' to GetIniValuesTSForGrids under the key "FrmDOGOVOR_SPR_CONFIRM". Every entry comes from the
' same block: grow the array by one with ReDim Preserve, take the new second-to-last index as the
' column position, then fill in header, source field name, width, alignment, format and enabled
' flag. Each display default is written to both the plain field and its _User counterpart, so the
' two start out equal. The blocks run in column order, and the settings call comes only after the
' last block.
Namespace VELVATIX
Partial Module TSGrids

    ''' <summary>
    ''' Runs straight through with no branches or loops. Its only inputs are the literals below and
    ''' whatever the shared array already holds. Calling it a second time rebuilds the same 52
    ''' entries, because the first ReDim cuts the array back to a single slot before anything is
    ''' appended.
    ''' </summary>
    Public Sub MakeTSForGridFrmDOGOVOR_SPR_CONFIRM()


        'справки по контракту (для таблицы контрактов)-------------------------------------------------------------


        'Номер справки ПС
        ReDim Preserve gGridFrmDOGOVOR_SPR_CONFIRM(0)
        ' The ReDim above leaves exactly one slot, at index 0. If the array is Nothing it is
        ' created; otherwise it is truncated, keeping only the old first element. Every field this
        ' procedure sets on that element is then overwritten by the first column. tNPP is
        ' recomputed in every block and always points at the entry being filled.
        Dim tNPP As Integer = 0
        ' The array is grown first and then one is subtracted, so the entry filled is the one
        ' before the slot just added. Here UBound becomes 1 and tNPP becomes 0. Every block
        ' repeats this pair of steps, so the array always carries one trailing slot, at its
        ' defaults, past the last filled column.
        ReDim Preserve gGridFrmDOGOVOR_SPR_CONFIRM(UBound(gGridFrmDOGOVOR_SPR_CONFIRM) + 1)
        tNPP = UBound(gGridFrmDOGOVOR_SPR_CONFIRM) - 1
        ' NPP takes the derived index, not a literal, so moving or inserting a block renumbers
        ' every later column automatically. This entry gets 0, the date entry below gets 1, and
        ' the final entry, REGNB, gets 51.
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP = tNPP
        ' Both order fields get the same value, so a freshly built layout has its user order
        ' identical to its default order.
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP_User = tNPP
        ' vbNewLine splits the grid caption, here into two lines. HeaderText_User holds the same
        ' words on a single line, so rename both together when changing a column title.
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText = "№ " + vbNewLine + "справки"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText_User = "№ справки"
        ' MappingName is the only link from this entry to a field of the row data. It is a plain
        ' string, so a misspelt name is not caught at build time.
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).MappingName = "SPR_ID"
        ' Width and Width_User receive the same literal in every entry. A width of 0 appears
        ' further down only on the entries that are also disabled.
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width = 50 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width_User = 50 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Alignment = HorizontalAlignment.Center  'Выравнивание текста
        ' An empty Format is what every column without a date or number pattern gets. Only date,
        ' date-time and "N2" patterns appear anywhere in this layout.
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Format = ""
        ' Enabled is True for every entry except the four with zero width: RESIDENT_ID, PS_ID,
        ' PD_ID and PRIZ_138.
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Enabled = True


        ' Дата
        ReDim Preserve gGridFrmDOGOVOR_SPR_CONFIRM(UBound(gGridFrmDOGOVOR_SPR_CONFIRM) + 1)
        ' After the grow step UBound is 2, so this entry lands at index 1, directly after the
        ' certificate number.
        tNPP = UBound(gGridFrmDOGOVOR_SPR_CONFIRM) - 1
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP_User = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText = "Дата" + vbNewLine + "справки"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText_User = "Дата справки"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).MappingName = "D_PRED"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width = 75 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width_User = 75 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Alignment = HorizontalAlignment.Center  'Выравнивание текста
        ' "dd.MM.yyyy" is a .NET custom date pattern: two-digit day, two-digit month and
        ' four-digit year, separated by dots, with no time. Entries that need the time use
        ' "dd.MM.yyyy HH:mm" further down.
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Format = "dd.MM.yyyy"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Enabled = True


        ' № строки в справке
        ReDim Preserve gGridFrmDOGOVOR_SPR_CONFIRM(UBound(gGridFrmDOGOVOR_SPR_CONFIRM) + 1)
        ' The array grows to UBound 3, so this entry is index 2.
        tNPP = UBound(gGridFrmDOGOVOR_SPR_CONFIRM) - 1
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP_User = tNPP
        ' Two vbNewLine breaks give this caption three lines, more than the two used by the
        ' entries before it.
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText = "№ " + vbNewLine + "строки" + vbNewLine + "в справке"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText_User = "№ строки в справке"
        ' The MappingName text "NPP" names a source field. This entry's own NPP member holds the
        ' position 2; the two only share spelling.
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).MappingName = "NPP"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width = 50 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width_User = 50 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Alignment = HorizontalAlignment.Center  'Выравнивание текста
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Format = ""
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Enabled = True

        'Номер ПС
        ReDim Preserve gGridFrmDOGOVOR_SPR_CONFIRM(UBound(gGridFrmDOGOVOR_SPR_CONFIRM) + 1)
        ' Index 3. No line break is used in this block's caption.
        tNPP = UBound(gGridFrmDOGOVOR_SPR_CONFIRM) - 1
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP_User = tNPP
        ' Without vbNewLine the caption is one line, so HeaderText and HeaderText_User carry
        ' identical text here.
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText = "Номер ПС"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText_User = "Номер ПС"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).MappingName = "N_PS"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width = 150 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width_User = 150 'Ширина
        ' Right alignment is given to this text column and to the numeric entries SUMP, SUMK,
        ' KKURS, OT_VES and SUMK_RASP. Every other visible entry is centred or left-aligned.
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Alignment = HorizontalAlignment.Right  'Выравнивание текста
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Format = ""
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Enabled = True

        '64  Код вида документа
        ReDim Preserve gGridFrmDOGOVOR_SPR_CONFIRM(UBound(gGridFrmDOGOVOR_SPR_CONFIRM) + 1)
        ' Index 4.
        tNPP = UBound(gGridFrmDOGOVOR_SPR_CONFIRM) - 1
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP_User = tNPP
        ' The three literals joined with line continuations form one caption with two breaks, the
        ' same result as writing a single string.
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText = "Код" + vbNewLine + _
                                                        "вида" + vbNewLine + _
                                                        "документа"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText_User = "Код вида документа"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).MappingName = "KODD"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width = 80 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width_User = 80 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Alignment = HorizontalAlignment.Center  'Выравнивание текста
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Format = ""
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Enabled = True

        '65  Дата документа
        ReDim Preserve gGridFrmDOGOVOR_SPR_CONFIRM(UBound(gGridFrmDOGOVOR_SPR_CONFIRM) + 1)
        ' Index 5.
        tNPP = UBound(gGridFrmDOGOVOR_SPR_CONFIRM) - 1
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP_User = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText = "Дата" + vbNewLine + _
                                                       "документа"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText_User = "Дата документа"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).MappingName = "D_DOC"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width = 80 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width_User = 80 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Alignment = HorizontalAlignment.Center  'Выравнивание текста
        ' Same day.month.four-digit-year pattern as the date at index 1.
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Format = "dd.MM.yyyy"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Enabled = True

        '73  Номер подтверждающего документа
        ReDim Preserve gGridFrmDOGOVOR_SPR_CONFIRM(UBound(gGridFrmDOGOVOR_SPR_CONFIRM) + 1)
        ' Index 6.
        tNPP = UBound(gGridFrmDOGOVOR_SPR_CONFIRM) - 1
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP_User = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText = "Номер" + vbNewLine + _
                                                       "подтверждающего" + vbNewLine + _
                                                       "документа"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText_User = "Номер подтверждающего документа"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).MappingName = "N_GTD"
        ' At 170 this is one of the widest visible entries. Only the two bank-name entries (180)
        ' and FILE_UNLOAD (250) are wider.
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width = 170 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width_User = 170 'Ширина
        ' Left alignment is used for the free-text and identifier columns of the layout.
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Alignment = HorizontalAlignment.Left  'Выравнивание текста
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Format = ""
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Enabled = True

        '66  Валюта документа
        ReDim Preserve gGridFrmDOGOVOR_SPR_CONFIRM(UBound(gGridFrmDOGOVOR_SPR_CONFIRM) + 1)
        ' Index 7.
        tNPP = UBound(gGridFrmDOGOVOR_SPR_CONFIRM) - 1
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP_User = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText = "Валюта" + vbNewLine + _
                                                       "документа"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText_User = "Валюта документа"
        ' The currency column is centred with no pattern, so its value is shown as it comes from
        ' the row data.
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).MappingName = "VALP"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width = 80 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width_User = 80 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Alignment = HorizontalAlignment.Center  'Выравнивание текста
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Format = ""
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Enabled = True

        '68  Сумма документа
        ReDim Preserve gGridFrmDOGOVOR_SPR_CONFIRM(UBound(gGridFrmDOGOVOR_SPR_CONFIRM) + 1)
        ' Index 8.
        tNPP = UBound(gGridFrmDOGOVOR_SPR_CONFIRM) - 1
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP_User = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText = "Сумма" + vbNewLine + _
                                                       "документа"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText_User = "Сумма документа"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).MappingName = "SUMP"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width = 80 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width_User = 80 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Alignment = HorizontalAlignment.Right  'Выравнивание текста
        ' "N2" is the .NET standard numeric format: group separators, exactly two decimals,
        ' rounded. A value of 1234.5 shows as 1,234.50 under an English culture, and with a space
        ' group separator and comma decimal under a Russian one.
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Format = "N2"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Enabled = True

        '69  Сумма в валюте цены контракта
        ReDim Preserve gGridFrmDOGOVOR_SPR_CONFIRM(UBound(gGridFrmDOGOVOR_SPR_CONFIRM) + 1)
        ' Index 9.
        tNPP = UBound(gGridFrmDOGOVOR_SPR_CONFIRM) - 1
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP_User = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText = "Сумма" + vbNewLine + _
                                                       "в валюте " + vbNewLine + _
                                                       "цены контракта"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText_User = "Сумма в валюте цены контракта"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).MappingName = "SUMK"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width = 80 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width_User = 80 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Alignment = HorizontalAlignment.Right  'Выравнивание текста
        ' Same "N2" pattern as the amount at index 8, so both sums show the same number of
        ' decimals and line up when right-aligned.
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Format = "N2"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Enabled = True

        '70  Кросс-курс
        ReDim Preserve gGridFrmDOGOVOR_SPR_CONFIRM(UBound(gGridFrmDOGOVOR_SPR_CONFIRM) + 1)
        ' Index 10.
        tNPP = UBound(gGridFrmDOGOVOR_SPR_CONFIRM) - 1
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP_User = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText = "Кросс-курс"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText_User = "Кросс-курс"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).MappingName = "KKURS"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width = 80 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width_User = 80 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Alignment = HorizontalAlignment.Right  'Выравнивание текста
        ' No pattern is set here. So, unlike the two sums before it, this value is not held to two
        ' decimals by this entry.
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Format = ""
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Enabled = True

        '71  Признак корректировки
        ReDim Preserve gGridFrmDOGOVOR_SPR_CONFIRM(UBound(gGridFrmDOGOVOR_SPR_CONFIRM) + 1)
        ' Index 11.
        tNPP = UBound(gGridFrmDOGOVOR_SPR_CONFIRM) - 1
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP_User = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText = "Признак" + vbNewLine + _
                                                       "корректировки"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText_User = "Признак корректировки"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).MappingName = "KOR"
        ' 30 is the narrowest positive width anywhere in this layout.
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width = 30 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width_User = 30 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Alignment = HorizontalAlignment.Center  'Выравнивание текста
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Format = ""
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Enabled = True

        '20  Код валюты цены контракта (договора)
        ReDim Preserve gGridFrmDOGOVOR_SPR_CONFIRM(UBound(gGridFrmDOGOVOR_SPR_CONFIRM) + 1)
        ' Index 12.
        tNPP = UBound(gGridFrmDOGOVOR_SPR_CONFIRM) - 1
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP_User = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText = "Код" + vbNewLine + _
                                                       "валюты" + vbNewLine + _
                                                       "цены контракта"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText_User = "Код валюты цены контракта"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).MappingName = "VALK"
        ' Width 100, wider than the currency column at index 7, which holds an equally short code.
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width = 100 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width_User = 100 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Alignment = HorizontalAlignment.Center  'Выравнивание текста
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Format = ""
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Enabled = True

        '29  Детализация смешанного контракта
        ReDim Preserve gGridFrmDOGOVOR_SPR_CONFIRM(UBound(gGridFrmDOGOVOR_SPR_CONFIRM) + 1)
        ' Index 13.
        tNPP = UBound(gGridFrmDOGOVOR_SPR_CONFIRM) - 1
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP_User = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText = "Детализация " + vbNewLine + _
                                                       "смешанного" + vbNewLine + _
                                                       "контракта"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText_User = "Детализация смешанного контракта"
        ' MappingName "TYPE" is matched as a plain string like every other; it does not depend on
        ' the caption text above it.
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).MappingName = "TYPE"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width = 90 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width_User = 90 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Alignment = HorizontalAlignment.Left  'Выравнивание текста
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Format = ""
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Enabled = True

        '72  Признак поставки
        ReDim Preserve gGridFrmDOGOVOR_SPR_CONFIRM(UBound(gGridFrmDOGOVOR_SPR_CONFIRM) + 1)
        ' Index 14.
        tNPP = UBound(gGridFrmDOGOVOR_SPR_CONFIRM) - 1
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP_User = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText = "Признак" + vbNewLine + _
                                                       "поставки"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText_User = "Признак поставки"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).MappingName = "PRIZ_POST"
        ' Width 70 is shared only with the entry at index 21.
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width = 70 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width_User = 70 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Alignment = HorizontalAlignment.Center  'Выравнивание текста
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Format = ""
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Enabled = True

        '105  Ожидаемый срок
        ReDim Preserve gGridFrmDOGOVOR_SPR_CONFIRM(UBound(gGridFrmDOGOVOR_SPR_CONFIRM) + 1)
        ' Index 15.
        tNPP = UBound(gGridFrmDOGOVOR_SPR_CONFIRM) - 1
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP_User = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText = "Ожидаемый" + vbNewLine + _
                                                       "срок"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText_User = "Ожидаемый срок"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).MappingName = "D_OZHID"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width = 80 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width_User = 80 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Alignment = HorizontalAlignment.Center  'Выравнивание текста
        ' The third date column with the day.month.four-digit-year pattern.
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Format = "dd.MM.yyyy"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Enabled = True


        '41  Код страны грузоотправителя (грузополучателя)
        ReDim Preserve gGridFrmDOGOVOR_SPR_CONFIRM(UBound(gGridFrmDOGOVOR_SPR_CONFIRM) + 1)
        ' Index 16.
        tNPP = UBound(gGridFrmDOGOVOR_SPR_CONFIRM) - 1
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP_User = tNPP
        ' The parenthesised text forms the third caption line, and it stays inside the single-line
        ' HeaderText_User too.
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText = "Код страны" + vbNewLine + _
                                                       "грузоотправителя" + vbNewLine + _
                                                       "(грузополучателя)"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText_User = "Код страны грузоотправителя (грузополучателя)"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).MappingName = "KODS"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width = 80 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width_User = 80 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Alignment = HorizontalAlignment.Center  'Выравнивание текста
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Format = ""
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Enabled = True


        '77  Примечание (для ВБК и СПД)
        ReDim Preserve gGridFrmDOGOVOR_SPR_CONFIRM(UBound(gGridFrmDOGOVOR_SPR_CONFIRM) + 1)
        ' Index 17.
        tNPP = UBound(gGridFrmDOGOVOR_SPR_CONFIRM) - 1
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP_User = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText = "Примечание" + vbNewLine + _
                                                       "(для ВБК и СПД)"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText_User = "Примечание (для ВБК и СПД)"
        ' The MappingName differs from the plain note column that follows (PRIM), even though both
        ' captions begin with the same word.
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).MappingName = "PRIM_VBK"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width = 100 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width_User = 100 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Alignment = HorizontalAlignment.Left  'Выравнивание текста
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Format = ""
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Enabled = True


        ' Примечание
        ReDim Preserve gGridFrmDOGOVOR_SPR_CONFIRM(UBound(gGridFrmDOGOVOR_SPR_CONFIRM) + 1)
        ' Index 18.
        tNPP = UBound(gGridFrmDOGOVOR_SPR_CONFIRM) - 1
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP_User = tNPP
        ' A one-line caption, so HeaderText and HeaderText_User are identical.
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText = "Примечание"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText_User = "Примечание"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).MappingName = "PRIM"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width = 100 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width_User = 100 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Alignment = HorizontalAlignment.Left  'Выравнивание текста
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Format = ""
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Enabled = True

        '92  DIRECTION
        ReDim Preserve gGridFrmDOGOVOR_SPR_CONFIRM(UBound(gGridFrmDOGOVOR_SPR_CONFIRM) + 1)
        ' Index 19.
        tNPP = UBound(gGridFrmDOGOVOR_SPR_CONFIRM) - 1
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP_User = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText = "Детализация" + vbNewLine + _
                                                       "кода вида" + vbNewLine + _
                                                       "документа"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText_User = "Детализация кода вида документа"
        ' The existing comment above this block shares its leading number with the next block; the
        ' columns are told apart only by MappingName.
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).MappingName = "DIRECTION"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width = 90 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width_User = 90 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Alignment = HorizontalAlignment.Left  'Выравнивание текста
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Format = ""
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Enabled = True

        '92  KONTR_SROK
        ReDim Preserve gGridFrmDOGOVOR_SPR_CONFIRM(UBound(gGridFrmDOGOVOR_SPR_CONFIRM) + 1)
        ' Index 20.
        tNPP = UBound(gGridFrmDOGOVOR_SPR_CONFIRM) - 1
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP_User = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText = "Контрактный" + vbNewLine + _
                                                       "срок" + vbNewLine + _
                                                       "по ПД"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText_User = "Контрактный срок по ПД"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).MappingName = "KONTR_SROK"
        ' Width 150, the same as the entry at index 3.
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width = 150 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width_User = 150 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Alignment = HorizontalAlignment.Left  'Выравнивание текста
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Format = ""
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Enabled = True

        '93  Учётный номер (ОТ)
        ReDim Preserve gGridFrmDOGOVOR_SPR_CONFIRM(UBound(gGridFrmDOGOVOR_SPR_CONFIRM) + 1)
        ' Index 21. This entry and the six after it (indices 21 to 27) all end their captions with
        ' the same parenthesised suffix and use MappingNames starting with OT_.
        tNPP = UBound(gGridFrmDOGOVOR_SPR_CONFIRM) - 1
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP_User = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText = "Учётный" + vbNewLine + _
                                                       "номер" + vbNewLine + _
                                                       "(ОТ)"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText_User = "Учётный номер (ОТ)"
        ' Changing one of these OT_ field names affects only its own entry; the shared prefix is
        ' not used by this code.
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).MappingName = "OT_UCH_NUMBER"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width = 70 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width_User = 70 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Alignment = HorizontalAlignment.Left  'Выравнивание текста
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Format = ""
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Enabled = True


        '93  Наименование товара (ОТ)
        ReDim Preserve gGridFrmDOGOVOR_SPR_CONFIRM(UBound(gGridFrmDOGOVOR_SPR_CONFIRM) + 1)
        ' Index 22.
        tNPP = UBound(gGridFrmDOGOVOR_SPR_CONFIRM) - 1
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP_User = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText = "Наименование" + vbNewLine + _
                                                       "товара" + vbNewLine + _
                                                       "(ОТ)"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText_User = "Наименование товара (ОТ)"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).MappingName = "OT_NAME_TOV"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width = 150 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width_User = 150 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Alignment = HorizontalAlignment.Left  'Выравнивание текста
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Format = ""
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Enabled = True


        '93  Количество (ОТ)
        ReDim Preserve gGridFrmDOGOVOR_SPR_CONFIRM(UBound(gGridFrmDOGOVOR_SPR_CONFIRM) + 1)
        ' Index 23.
        tNPP = UBound(gGridFrmDOGOVOR_SPR_CONFIRM) - 1
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP_User = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText = "Количество" + vbNewLine + _
                                                       "(ОТ)"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText_User = "Количество (ОТ)"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).MappingName = "OT_VES"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width = 80 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width_User = 80 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Alignment = HorizontalAlignment.Right  'Выравнивание текста
        ' "N2" on a quantity means whole quantities also show two decimals, so 3 appears as 3.00
        ' (decimal separator per culture).
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Format = "N2"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Enabled = True


        '93  Единица измерения (ОТ)
        ReDim Preserve gGridFrmDOGOVOR_SPR_CONFIRM(UBound(gGridFrmDOGOVOR_SPR_CONFIRM) + 1)
        ' Index 24.
        tNPP = UBound(gGridFrmDOGOVOR_SPR_CONFIRM) - 1
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP_User = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText = "Единица" + vbNewLine + _
                                                       "измерения" + vbNewLine + _
                                                       "(ОТ)"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText_User = "Единица измерения (ОТ)"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).MappingName = "OT_ED_IZM"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width = 80 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width_User = 80 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Alignment = HorizontalAlignment.Left  'Выравнивание текста
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Format = ""
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Enabled = True

        '93   Код ТН ВЭД (ОТ)
        ReDim Preserve gGridFrmDOGOVOR_SPR_CONFIRM(UBound(gGridFrmDOGOVOR_SPR_CONFIRM) + 1)
        ' Index 25.
        tNPP = UBound(gGridFrmDOGOVOR_SPR_CONFIRM) - 1
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP_User = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText = "Код" + vbNewLine + _
                                                       "ТН ВЭД" + vbNewLine + _
                                                       "(ОТ)"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText_User = "Код ТН ВЭД (ОТ)"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).MappingName = "OT_KOD_TNVED"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width = 100 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width_User = 100 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Alignment = HorizontalAlignment.Left  'Выравнивание текста
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Format = ""
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Enabled = True

        '93   Особые отметки (ОТ)
        ReDim Preserve gGridFrmDOGOVOR_SPR_CONFIRM(UBound(gGridFrmDOGOVOR_SPR_CONFIRM) + 1)
        ' Index 26.
        tNPP = UBound(gGridFrmDOGOVOR_SPR_CONFIRM) - 1
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP_User = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText = "Особые" + vbNewLine + _
                                                       "отметки" + vbNewLine + _
                                                       "(ОТ)"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText_User = "Особые отметки (ОТ)"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).MappingName = "OT_OS_OTM"
        ' 160 here and in the next entry gives these two note-like columns the largest widths in
        ' the OT_ group.
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width = 160 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width_User = 160 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Alignment = HorizontalAlignment.Left  'Выравнивание текста
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Format = ""
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Enabled = True


        '93   Примечание (ОТ)
        ReDim Preserve gGridFrmDOGOVOR_SPR_CONFIRM(UBound(gGridFrmDOGOVOR_SPR_CONFIRM) + 1)
        ' Index 27, the last of the OT_ group.
        tNPP = UBound(gGridFrmDOGOVOR_SPR_CONFIRM) - 1
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP_User = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText = "Примечание" + vbNewLine + _
                                                       "(ОТ)"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText_User = "Примечание (ОТ)"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).MappingName = "OT_PRIM"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width = 160 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width_User = 160 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Alignment = HorizontalAlignment.Left  'Выравнивание текста
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Format = ""
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Enabled = True

        '-------------------------------------------------------------------------------------------------
        ReDim Preserve gGridFrmDOGOVOR_SPR_CONFIRM(UBound(gGridFrmDOGOVOR_SPR_CONFIRM) + 1)
        ' Index 28.
        tNPP = UBound(gGridFrmDOGOVOR_SPR_CONFIRM) - 1
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP_User = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText = "Дата" + vbNewLine + _
                                                       "представления" + vbNewLine + _
                                                       "справки в Банк"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText_User = "Дата представления справки в Банк"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).MappingName = "D_PRED_BANK"
        ' 135 here and at index 29 fits the three-line caption; the value itself is a plain date.
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width = 135 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width_User = 135 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Alignment = HorizontalAlignment.Center  'Выравнивание текста
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Format = "dd.MM.yyyy"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Enabled = True

        '-------------------------------------------------------------------------------------------------
        ReDim Preserve gGridFrmDOGOVOR_SPR_CONFIRM(UBound(gGridFrmDOGOVOR_SPR_CONFIRM) + 1)
        ' Index 29.
        tNPP = UBound(gGridFrmDOGOVOR_SPR_CONFIRM) - 1
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP_User = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText = "Дата" + vbNewLine + _
                                                       "принятия" + vbNewLine + _
                                                       "справки"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText_User = "Дата принятия справки"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).MappingName = "D_ACCEPT"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width = 135 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width_User = 135 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Alignment = HorizontalAlignment.Center  'Выравнивание текста
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Format = "dd.MM.yyyy"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Enabled = True
        '-------------------------------------------------------------------------------------------------

        ReDim Preserve gGridFrmDOGOVOR_SPR_CONFIRM(UBound(gGridFrmDOGOVOR_SPR_CONFIRM) + 1)
        ' Index 30, the first of four entries with zero width.
        tNPP = UBound(gGridFrmDOGOVOR_SPR_CONFIRM) - 1
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP_User = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText = "RESIDENT_ID"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText_User = "RESIDENT_ID"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).MappingName = "RESIDENT_ID"
        ' Width 0 is set on both width fields. The entry still takes its position and its NPP, so
        ' the indices of all later columns count it.
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width = 0
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width_User = 0
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Alignment = HorizontalAlignment.Left  'Выравнивание текста
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Format = ""
        ' Enabled False appears only on the four zero-width entries. Its caption simply repeats
        ' the field name, because no translated title is supplied.
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Enabled = False

        '----------------------------------------------------------------------------------------------------
        ReDim Preserve gGridFrmDOGOVOR_SPR_CONFIRM(UBound(gGridFrmDOGOVOR_SPR_CONFIRM) + 1)
        ' Index 31.
        tNPP = UBound(gGridFrmDOGOVOR_SPR_CONFIRM) - 1
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP_User = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText = "Полное" + vbNewLine + _
                                                        "наименование" + vbNewLine + _
                                                        "Уполномоченного Банка"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText_User = "Полное наименование Уполномоченного Банка"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).MappingName = "NAMEB"
        ' 180 for both bank-name entries, at indices 31 and 32.
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width = 180 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width_User = 180 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Alignment = HorizontalAlignment.Left  'Выравнивание текста
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Format = ""
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Enabled = True

        '----------------------------------------------------------------------------------------------------
        ReDim Preserve gGridFrmDOGOVOR_SPR_CONFIRM(UBound(gGridFrmDOGOVOR_SPR_CONFIRM) + 1)
        ' Index 32.
        tNPP = UBound(gGridFrmDOGOVOR_SPR_CONFIRM) - 1
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP_User = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText = "Краткое" + vbNewLine + _
                                                       "наименование" + vbNewLine + _
                                                       "Уполномоченного Банка"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText_User = "Краткое наименование Уполномоченного Банка"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).MappingName = "NAMEB_S"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width = 180 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width_User = 180 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Alignment = HorizontalAlignment.Left  'Выравнивание текста
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Format = ""
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR_SPR_CONFIRM(UBound(gGridFrmDOGOVOR_SPR_CONFIRM) + 1)
        ' Index 33, the second zero-width, disabled entry. Its caption is again just the field
        ' name.
        tNPP = UBound(gGridFrmDOGOVOR_SPR_CONFIRM) - 1
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP_User = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText = "PS_ID"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText_User = "PS_ID"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).MappingName = "PS_ID"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width = 0
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width_User = 0
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Alignment = HorizontalAlignment.Left  'Выравнивание текста
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Format = ""
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Enabled = False


        '----------------------------------------------------------------------------------------------------
        ReDim Preserve gGridFrmDOGOVOR_SPR_CONFIRM(UBound(gGridFrmDOGOVOR_SPR_CONFIRM) + 1)
        ' Index 34.
        tNPP = UBound(gGridFrmDOGOVOR_SPR_CONFIRM) - 1
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP_User = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText = "Распределено " + vbNewLine + _
                                                        "на платежи" + vbNewLine + _
                                                        "в валюте цены контракта"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText_User = "Распределено на платежи в валюте цены контракта"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).MappingName = "SUMK_RASP"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width = 80 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width_User = 80 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Alignment = HorizontalAlignment.Right  'Выравнивание текста
        ' "N2" again, matching the contract-currency sum at index 9 that this value is compared
        ' against in meaning.
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Format = "N2"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Enabled = True
        '----------------------------------------------------------------------------------------------------

        ReDim Preserve gGridFrmDOGOVOR_SPR_CONFIRM(UBound(gGridFrmDOGOVOR_SPR_CONFIRM) + 1)
        ' Index 35.
        tNPP = UBound(gGridFrmDOGOVOR_SPR_CONFIRM) - 1
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP_User = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText = "Дата окончания" + vbNewLine + _
                                                       "контрольного" + vbNewLine + _
                                                       "срока"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText_User = "Дата окончания контрольного срока"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).MappingName = "DATE_CHECK"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width = 110 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width_User = 110 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Alignment = HorizontalAlignment.Center  'Выравнивание текста
        ' Date only, no time, like the other certificate-level dates.
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Format = "dd.MM.yyyy"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Enabled = True

        '----------------------------------------------------------------------------------------------------
        ReDim Preserve gGridFrmDOGOVOR_SPR_CONFIRM(UBound(gGridFrmDOGOVOR_SPR_CONFIRM) + 1)
        ' Index 36.
        tNPP = UBound(gGridFrmDOGOVOR_SPR_CONFIRM) - 1
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP_User = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText = "Количество" + vbNewLine + _
                                                       "календарных дней" + vbNewLine + _
                                                       "до окончания контрольного срока"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText_User = "Количество календарных дней до окончания контрольного срока"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).MappingName = "DAYS_BEFORE_DATE_CHECK"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width = 130 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width_User = 130 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Alignment = HorizontalAlignment.Center  'Выравнивание текста
        ' A day count gets no pattern, so it is shown as the plain value from the row data.
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Format = ""
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Enabled = True

        '----------------------------------------------------------------------------------------------------
        ReDim Preserve gGridFrmDOGOVOR_SPR_CONFIRM(UBound(gGridFrmDOGOVOR_SPR_CONFIRM) + 1)
        ' Index 37.
        tNPP = UBound(gGridFrmDOGOVOR_SPR_CONFIRM) - 1
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP_User = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText = "Количество" + vbNewLine + _
                                                        "календарных дней" + vbNewLine + _
                                                        "просрочки"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText_User = "Количество календарных дней просрочки"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).MappingName = "DAYS_AFTER_DATE_CHECK"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width = 130 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width_User = 130 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Alignment = HorizontalAlignment.Center  'Выравнивание текста
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Format = ""
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Enabled = True
        '----------------------------------------------------------------------------------------------------

        ReDim Preserve gGridFrmDOGOVOR_SPR_CONFIRM(UBound(gGridFrmDOGOVOR_SPR_CONFIRM) + 1)
        ' Index 38.
        tNPP = UBound(gGridFrmDOGOVOR_SPR_CONFIRM) - 1
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP_User = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText = "Дата" + vbNewLine + _
                                                        "приёма/загрузки" + vbNewLine + _
                                                        "из XML-файла"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText_User = "Дата приёма/загрузки из XML-файла"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).MappingName = "D_LOAD"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width = 100 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width_User = 100 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Alignment = HorizontalAlignment.Center  'Выравнивание текста
        ' "HH" is the hour on a 24-hour clock and lowercase "mm" is minutes. Uppercase "MM" is the
        ' month, so swapping the case would show the month in place of the minutes.
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Format = "dd.MM.yyyy HH:mm"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Enabled = True

        '----------------------------------------------------------------------------------------------------
        ReDim Preserve gGridFrmDOGOVOR_SPR_CONFIRM(UBound(gGridFrmDOGOVOR_SPR_CONFIRM) + 1)
        ' Index 39.
        tNPP = UBound(gGridFrmDOGOVOR_SPR_CONFIRM) - 1
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP_User = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText = "Источник" + vbNewLine + _
                                                        "XML-файла"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText_User = "Источник XML-файла"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).MappingName = "SRC_LOAD"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width = 90 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width_User = 90 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Alignment = HorizontalAlignment.Center  'Выравнивание текста
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Format = ""
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Enabled = True

        '----------------------------------------------------------------------------------------------------
        ReDim Preserve gGridFrmDOGOVOR_SPR_CONFIRM(UBound(gGridFrmDOGOVOR_SPR_CONFIRM) + 1)
        ' Index 40.
        tNPP = UBound(gGridFrmDOGOVOR_SPR_CONFIRM) - 1
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP_User = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText = "№ " + vbNewLine + _
                                                       "справки" + vbNewLine + _
                                                       "в Банке"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText_User = "№ справки в Банке"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).MappingName = "SPR_ID_BANK"
        ' Width 50, the same as the certificate number at index 0.
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width = 50 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width_User = 50 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Alignment = HorizontalAlignment.Center  'Выравнивание текста
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Format = ""
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Enabled = True

        '----------------------------------------------------------------------------------------------------
        ReDim Preserve gGridFrmDOGOVOR_SPR_CONFIRM(UBound(gGridFrmDOGOVOR_SPR_CONFIRM) + 1)
        ' Index 41.
        tNPP = UBound(gGridFrmDOGOVOR_SPR_CONFIRM) - 1
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP_User = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText = "№ строки" + vbNewLine + _
                                                        "в справке" + vbNewLine + _
                                                        "в Банке"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText_User = "№ строки в справке в Банке"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).MappingName = "NPP_BANK"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width = 50 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width_User = 50 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Alignment = HorizontalAlignment.Center  'Выравнивание текста
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Format = ""
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Enabled = True

        '----------------------------------------------------------------------------------------------------
        ReDim Preserve gGridFrmDOGOVOR_SPR_CONFIRM(UBound(gGridFrmDOGOVOR_SPR_CONFIRM) + 1)
        ' Index 42.
        tNPP = UBound(gGridFrmDOGOVOR_SPR_CONFIRM) - 1
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP_User = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText = "Флаг" + vbNewLine + _
                                                            "Справка готова" + vbNewLine + _
                                                            "для передачи в Банк"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText_User = "Флаг Справка готова для передачи в Банк"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).MappingName = "FLAG_READY_TO_BANK"
        ' 50 is narrow for a three-line caption; only the flag value needs to fit.
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width = 50 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width_User = 50 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Alignment = HorizontalAlignment.Center  'Выравнивание текста
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Format = ""
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Enabled = True

        '----------------------------------------------------------------------------------------------------
        ReDim Preserve gGridFrmDOGOVOR_SPR_CONFIRM(UBound(gGridFrmDOGOVOR_SPR_CONFIRM) + 1)
        ' Index 43.
        tNPP = UBound(gGridFrmDOGOVOR_SPR_CONFIRM) - 1
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP_User = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText = "Дата" + vbNewLine + _
                                                       "передачи" + vbNewLine + _
                                                       "в Банк"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText_User = "Дата передачи в Банк"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).MappingName = "D_UNLOAD"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width = 100 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width_User = 100 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Alignment = HorizontalAlignment.Center  'Выравнивание текста
        ' Same date-and-time pattern as the load timestamp at index 38.
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Format = "dd.MM.yyyy HH:mm"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Enabled = True
        '----------------------------------------------------------------------------------------------------
        ReDim Preserve gGridFrmDOGOVOR_SPR_CONFIRM(UBound(gGridFrmDOGOVOR_SPR_CONFIRM) + 1)
        ' Index 44.
        tNPP = UBound(gGridFrmDOGOVOR_SPR_CONFIRM) - 1
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP_User = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText = "XML-файл" + vbNewLine + _
                                                        "для передачи" + vbNewLine + _
                                                        "в Банк"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText_User = "XML-файл для передачи в Банк"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).MappingName = "FILE_UNLOAD"
        ' 250 is the widest width in the layout.
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width = 250 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width_User = 250 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Alignment = HorizontalAlignment.Center  'Выравнивание текста
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Format = ""
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Enabled = True

        '---------------------------------------------------------------------------------------------------
        ReDim Preserve gGridFrmDOGOVOR_SPR_CONFIRM(UBound(gGridFrmDOGOVOR_SPR_CONFIRM) + 1)
        ' Index 45, the third zero-width, disabled entry.
        tNPP = UBound(gGridFrmDOGOVOR_SPR_CONFIRM) - 1
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP_User = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText = "PD_ID"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText_User = "PD_ID"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).MappingName = "PD_ID"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width = 0
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width_User = 0
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Alignment = HorizontalAlignment.Left  'Выравнивание текста
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Format = ""
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Enabled = False

        '---------------------------------------------------------------------------------------------------
        ReDim Preserve gGridFrmDOGOVOR_SPR_CONFIRM(UBound(gGridFrmDOGOVOR_SPR_CONFIRM) + 1)
        ' Index 46.
        tNPP = UBound(gGridFrmDOGOVOR_SPR_CONFIRM) - 1
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP_User = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText = "Не учитывать" + vbNewLine + _
                                                       "в расчёте сальдо, оборотов" + vbNewLine + _
                                                       "и не показывать в ВБК"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText_User = "Не учитывать в расчёте сальдо, оборотов и не показывать в ВБК"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).MappingName = "PR_NOT_CALC"
        ' Width 130, the same as the two day-count entries at indices 36 and 37.
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width = 130 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width_User = 130 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Alignment = HorizontalAlignment.Center  'Выравнивание текста
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Format = ""
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Enabled = True

        '---------------------------------------------------------------------------------------------------
        ReDim Preserve gGridFrmDOGOVOR_SPR_CONFIRM(UBound(gGridFrmDOGOVOR_SPR_CONFIRM) + 1)
        ' Index 47.
        tNPP = UBound(gGridFrmDOGOVOR_SPR_CONFIRM) - 1
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP_User = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText = "Уникальный" + vbNewLine + _
                                                       "идентификатор" + vbNewLine + _
                                                       "во внешней информационной системе"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText_User = "Уникальный идентификатор во внешней информационной системе"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).MappingName = "GID"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width = 100 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width_User = 100 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Alignment = HorizontalAlignment.Left  'Выравнивание текста
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Format = ""
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Enabled = True


        '----------------------------------------------------------------------------------------------------------------
        ReDim Preserve gGridFrmDOGOVOR_SPR_CONFIRM(UBound(gGridFrmDOGOVOR_SPR_CONFIRM) + 1)
        ' Index 48.
        tNPP = UBound(gGridFrmDOGOVOR_SPR_CONFIRM) - 1
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP_User = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText = "Уникальный" + vbNewLine + _
                                                       "№ п/п в ВБК," + vbNewLine + _
                                                       "формируемой в Банке"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText_User = "Уникальный № п/п в ВБК, формируемой в Банке"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).MappingName = "NPP_VBK"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width = 100 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width_User = 100 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Alignment = HorizontalAlignment.Left  'Выравнивание текста
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Format = ""
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Enabled = True
        '----------------------------------------------------------------------------------------------------------------
        ReDim Preserve gGridFrmDOGOVOR_SPR_CONFIRM(UBound(gGridFrmDOGOVOR_SPR_CONFIRM) + 1)
        ' Index 49, the last zero-width, disabled entry.
        tNPP = UBound(gGridFrmDOGOVOR_SPR_CONFIRM) - 1
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP_User = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText = "PRIZ_138"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText_User = "PRIZ_138"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).MappingName = "PRIZ_138"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width = 0
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width_User = 0
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Alignment = HorizontalAlignment.Left  'Выравнивание текста
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Format = ""
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Enabled = False
        '----------------------------------------------------------------------------------------------------------------
        ReDim Preserve gGridFrmDOGOVOR_SPR_CONFIRM(UBound(gGridFrmDOGOVOR_SPR_CONFIRM) + 1)
        ' Index 50.
        tNPP = UBound(gGridFrmDOGOVOR_SPR_CONFIRM) - 1
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP_User = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText = "Дата" + vbNewLine + _
                                                       "документа-основания" + vbNewLine + _
                                                       "корректировки ПД"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText_User = "Дата документа-основания корректировки ПД"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).MappingName = "D_IZM_FOR_KOR"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width = 80 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width_User = 80 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Alignment = HorizontalAlignment.Center  'Выравнивание текста
        ' Date-only pattern, like the other document dates.
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Format = "dd.MM.yyyy"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Enabled = True

        '----------------------------------------------------------------------------------------------------------------
        ReDim Preserve gGridFrmDOGOVOR_SPR_CONFIRM(UBound(gGridFrmDOGOVOR_SPR_CONFIRM) + 1)
        ' Index 51, the last filled entry. After this block UBound is 52, and slot 52 is the
        ' trailing slot left at its defaults.
        tNPP = UBound(gGridFrmDOGOVOR_SPR_CONFIRM) - 1
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).NPP_User = tNPP
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText = "Рег./порядковый" + vbNewLine + _
                                                       "номер Банка," + vbNewLine + _
                                                       "принявшего ПД"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).HeaderText_User = "Рег./порядковый номер Банка, принявшего ПД"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).MappingName = "REGNB"
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width = 80 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Width_User = 80 'Ширина
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Alignment = HorizontalAlignment.Center  'Выравнивание текста
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Format = ""
        gGridFrmDOGOVOR_SPR_CONFIRM(tNPP).Enabled = True


        ' This call runs after all 52 entries exist, so it receives the complete default layout. A
        ' block added below this line would not be part of the array when it runs.
        GetIniValuesTSForGrids("FrmDOGOVOR_SPR_CONFIRM", gGridFrmDOGOVOR_SPR_CONFIRM)


    End Sub

End Module
End Namespace
