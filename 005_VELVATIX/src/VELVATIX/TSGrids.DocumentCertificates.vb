Namespace VELVATIX
Partial Module TSGrids

    '### Procedure MakeTSForGridFrmSPR_CONFIRM
    Public Sub MakeTSForGridFrmSPR_CONFIRM()

        ' Builds the default column table for the confirming-document certificate grid, one array
        ' element per column in display order. It then hands the whole table to
        ' GetIniValuesTSForGrids under the key "FrmSPR_CONFIRM".
        ReDim Preserve gGridFrmSPR_CONFIRM(0)
        ' This starting value is never read; every block assigns i before it is used.
        Dim i As Integer = 0

        ' Each block grows the array by one and writes into the slot just below the new upper
        ' bound. For example, after the line above UBound is 0; this line makes it 1 and i becomes
        ' 0. The next block makes it 2 and i becomes 1. So column k always sits at index k, and
        ' the top slot is never written and keeps its default values.
        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        ' The bare ReDim above cuts the array back to one slot, whatever its length was on entry.
        ' So this first i is always 0, and the procedure can run again without appending a second
        ' copy of the columns. A rerun keeps the old element 0 only until the lines below
        ' overwrite every field this block sets.
        i = UBound(gGridFrmSPR_CONFIRM) - 1

        ' Fields are written straight onto a slot that ReDim has just added. That works only while
        ' the element type is a Structure; for a Class the new slot would be Nothing and this
        ' assignment would throw.
        gGridFrmSPR_CONFIRM(i).NPP = i
        ' Every _User field is set equal to its plain counterpart in this procedure. Any
        ' difference between the two can only come from the call at the end.
        gGridFrmSPR_CONFIRM(i).NPP_User = i
        ' Only four columns use the bare field name as their caption: PD_ID, RESIDENT_ID, PS_ID
        ' and PRIZ_138. All four have width 0. The other hidden columns carry Russian captions
        ' like the visible ones.
        gGridFrmSPR_CONFIRM(i).HeaderText = "PD_ID"
        gGridFrmSPR_CONFIRM(i).HeaderText_User = "PD_ID"
        ' PD_ID is the first block, so it always lands at index 0 with NPP 0. Moving any block
        ' changes the index and NPP of every column after it, because NPP is taken from i and is
        ' never written as a literal.
        gGridFrmSPR_CONFIRM(i).MappingName = "PD_ID"
        ' In this table a width of 0 always goes with Enabled = False. PD_ID, FIO_BANK, DOL_BANK,
        ' FIO_RES_1, DOL_RES_1, FIO_RES_2, DOL_RES_2, RESIDENT_ID, PS_ID, VID_KONTR_DOG and
        ' PRIZ_138 have both. Every other column has a positive width and Enabled = True. Keep the
        ' two together when hiding or showing a column.
        gGridFrmSPR_CONFIRM(i).Width = 0
        ' Width_User gets the same zero as Width. Both must be changed together to show this
        ' column by default; changing Width alone leaves the _User value still at 0.
        gGridFrmSPR_CONFIRM(i).Width_User = 0
        ' Alignment follows the content across the table. Right is used only on SUMP, SUMK, KKURS,
        ' OT_VES and SUMK_RASP. Every date and date-time column is Center. Long free-text columns
        ' are Left.
        gGridFrmSPR_CONFIRM(i).Alignment = HorizontalAlignment.Left
        ' Format is set only on the date, date-time and N2 columns; every other column passes an
        ' empty string.
        gGridFrmSPR_CONFIRM(i).Format = ""
        ' Although this column is disabled and has no width, it keeps a full entry in the table.
        ' It still takes index 0 and pushes every visible column's NPP up by one.
        gGridFrmSPR_CONFIRM(i).Enabled = False

        ' Every block makes the same ten assignments. Only NPP, HeaderText and Width have _User
        ' twins; MappingName, Alignment, Format and Enabled are written once. A new block that
        ' leaves out a field keeps the default value the ReDim gave that slot.
        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        ' Traced: the ReDim has just raised UBound from 1 to 2, so i is 1. SPR_ID therefore
        ' becomes column 1.
        i = UBound(gGridFrmSPR_CONFIRM) - 1

        gGridFrmSPR_CONFIRM(i).NPP = i
        gGridFrmSPR_CONFIRM(i).NPP_User = i
        ' The vbCrLf breaks split the caption over several header lines. The _User caption holds
        ' the same words joined with spaces, so keep both in step when renaming a column.
        gGridFrmSPR_CONFIRM(i).HeaderText = "№ " & vbCrLf & "справки"
        gGridFrmSPR_CONFIRM(i).HeaderText_User = "№ справки"
        ' MappingName values are distinct across the whole table. They are the only field that
        ' separates columns whose captions are identical (see the bank and resident signatory
        ' columns further down).
        gGridFrmSPR_CONFIRM(i).MappingName = "SPR_ID"
        ' A width of 50 is shared by the four narrow number columns: SPR_ID, NPP, SPR_ID_BANK and
        ' NPP_BANK. FLAG_READY_TO_BANK also uses 50.
        gGridFrmSPR_CONFIRM(i).Width = 50
        gGridFrmSPR_CONFIRM(i).Width_User = 50
        gGridFrmSPR_CONFIRM(i).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_CONFIRM(i).Format = ""
        gGridFrmSPR_CONFIRM(i).Enabled = True

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        i = UBound(gGridFrmSPR_CONFIRM) - 1

        gGridFrmSPR_CONFIRM(i).NPP = i
        gGridFrmSPR_CONFIRM(i).NPP_User = i
        ' This caption has no space before the break, unlike the "№ " caption above. Each piece of
        ' a HeaderText is printed as written, so a stray space stays at the end of its header
        ' line.
        gGridFrmSPR_CONFIRM(i).HeaderText = "Дата" & vbCrLf & "справки"
        gGridFrmSPR_CONFIRM(i).HeaderText_User = "Дата справки"
        ' D_PRED is the first of nine columns formatted "dd.MM.yyyy". D_PRED_BANK further down is
        ' a separate field with its own MappingName, not a copy of this one.
        gGridFrmSPR_CONFIRM(i).MappingName = "D_PRED"
        gGridFrmSPR_CONFIRM(i).Width = 75
        ' At 75 this date column is five narrower than the other short date columns (D_DOC,
        ' D_OZHID and D_IZM_FOR_KOR use 80), even though the format is the same.
        gGridFrmSPR_CONFIRM(i).Width_User = 75
        gGridFrmSPR_CONFIRM(i).Alignment = HorizontalAlignment.Center
        ' In "dd.MM.yyyy" the dots are literal characters, not the culture's date separator. Day
        ' and month are always two digits and the year four, whatever the regional date pattern
        ' is.
        gGridFrmSPR_CONFIRM(i).Format = "dd.MM.yyyy"
        gGridFrmSPR_CONFIRM(i).Enabled = True

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        i = UBound(gGridFrmSPR_CONFIRM) - 1

        gGridFrmSPR_CONFIRM(i).NPP = i
        gGridFrmSPR_CONFIRM(i).NPP_User = i
        ' Two vbCrLf breaks give this header three lines. The _User text joins them with single
        ' spaces.
        gGridFrmSPR_CONFIRM(i).HeaderText = "№ " & vbCrLf & "строки" & vbCrLf & "в справке"
        gGridFrmSPR_CONFIRM(i).HeaderText_User = "№ строки в справке"
        ' This MappingName "NPP" is a data field name. It has nothing to do with the NPP order
        ' field set two lines above.
        gGridFrmSPR_CONFIRM(i).MappingName = "NPP"
        gGridFrmSPR_CONFIRM(i).Width = 50
        gGridFrmSPR_CONFIRM(i).Width_User = 50
        gGridFrmSPR_CONFIRM(i).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_CONFIRM(i).Format = ""
        gGridFrmSPR_CONFIRM(i).Enabled = True

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        i = UBound(gGridFrmSPR_CONFIRM) - 1

        gGridFrmSPR_CONFIRM(i).NPP = i
        gGridFrmSPR_CONFIRM(i).NPP_User = i
        ' KODD is Center-aligned with no format, like the other short code columns (VALP, VALK,
        ' KODS). So its values appear as the data provides them.
        gGridFrmSPR_CONFIRM(i).HeaderText = "Код" & vbCrLf & "вида" & vbCrLf & "документа"
        gGridFrmSPR_CONFIRM(i).HeaderText_User = "Код вида документа"
        gGridFrmSPR_CONFIRM(i).MappingName = "KODD"
        gGridFrmSPR_CONFIRM(i).Width = 80
        gGridFrmSPR_CONFIRM(i).Width_User = 80
        gGridFrmSPR_CONFIRM(i).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_CONFIRM(i).Format = ""
        gGridFrmSPR_CONFIRM(i).Enabled = True

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        i = UBound(gGridFrmSPR_CONFIRM) - 1

        gGridFrmSPR_CONFIRM(i).NPP = i
        gGridFrmSPR_CONFIRM(i).NPP_User = i
        gGridFrmSPR_CONFIRM(i).HeaderText = "Дата" & vbCrLf & "документа"
        gGridFrmSPR_CONFIRM(i).HeaderText_User = "Дата документа"
        ' D_DOC repeats the date pattern of D_PRED. Both are Center-aligned, the rule every dated
        ' column here follows.
        gGridFrmSPR_CONFIRM(i).MappingName = "D_DOC"
        gGridFrmSPR_CONFIRM(i).Width = 80
        gGridFrmSPR_CONFIRM(i).Width_User = 80
        gGridFrmSPR_CONFIRM(i).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_CONFIRM(i).Format = "dd.MM.yyyy"
        gGridFrmSPR_CONFIRM(i).Enabled = True


        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        i = UBound(gGridFrmSPR_CONFIRM) - 1

        gGridFrmSPR_CONFIRM(i).NPP = i
        gGridFrmSPR_CONFIRM(i).NPP_User = i
        ' At 170, N_GTD is the widest column among the first twenty. Its values are Left-aligned
        ' as text even though the caption names a document number.
        gGridFrmSPR_CONFIRM(i).HeaderText = "Номер" & vbCrLf & "подтверждающего" & vbCrLf & "документа"
        gGridFrmSPR_CONFIRM(i).HeaderText_User = "Номер подтверждающего документа"
        gGridFrmSPR_CONFIRM(i).MappingName = "N_GTD"
        gGridFrmSPR_CONFIRM(i).Width = 170
        gGridFrmSPR_CONFIRM(i).Width_User = 170
        gGridFrmSPR_CONFIRM(i).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_CONFIRM(i).Format = ""
        gGridFrmSPR_CONFIRM(i).Enabled = True

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        i = UBound(gGridFrmSPR_CONFIRM) - 1

        gGridFrmSPR_CONFIRM(i).NPP = i
        gGridFrmSPR_CONFIRM(i).NPP_User = i
        gGridFrmSPR_CONFIRM(i).HeaderText = "Валюта" & vbCrLf & "документа"
        gGridFrmSPR_CONFIRM(i).HeaderText_User = "Валюта документа"
        ' VALP is a separate field from VALK further down. The captions differ by their last
        ' words, and MappingName tells the two currency columns apart.
        gGridFrmSPR_CONFIRM(i).MappingName = "VALP"
        gGridFrmSPR_CONFIRM(i).Width = 80
        gGridFrmSPR_CONFIRM(i).Width_User = 80
        gGridFrmSPR_CONFIRM(i).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_CONFIRM(i).Format = ""
        gGridFrmSPR_CONFIRM(i).Enabled = True

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        i = UBound(gGridFrmSPR_CONFIRM) - 1

        gGridFrmSPR_CONFIRM(i).NPP = i
        gGridFrmSPR_CONFIRM(i).NPP_User = i
        gGridFrmSPR_CONFIRM(i).HeaderText = "Сумма" & vbCrLf & "документа"
        gGridFrmSPR_CONFIRM(i).HeaderText_User = "Сумма документа"
        ' SUMP is the first of four "N2" columns. The others are SUMK, OT_VES and SUMK_RASP, and
        ' all four are Right-aligned.
        gGridFrmSPR_CONFIRM(i).MappingName = "SUMP"
        gGridFrmSPR_CONFIRM(i).Width = 80
        gGridFrmSPR_CONFIRM(i).Width_User = 80
        gGridFrmSPR_CONFIRM(i).Alignment = HorizontalAlignment.Right
        ' "N2" is the standard numeric format with exactly two decimals and group separators. For
        ' example, 1234.5 is shown as 1,234.50 under an English culture; the separator characters
        ' follow the current culture.
        gGridFrmSPR_CONFIRM(i).Format = "N2"
        gGridFrmSPR_CONFIRM(i).Enabled = True

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        i = UBound(gGridFrmSPR_CONFIRM) - 1

        gGridFrmSPR_CONFIRM(i).NPP = i
        gGridFrmSPR_CONFIRM(i).NPP_User = i
        ' The "в валюте " piece ends in a space before its break. The _User caption holds one
        ' space at that point, so the two strings differ by more than the breaks.
        gGridFrmSPR_CONFIRM(i).HeaderText = "Сумма" & vbCrLf & "в валюте " & vbCrLf & "цены контракта"
        gGridFrmSPR_CONFIRM(i).HeaderText_User = "Сумма в валюте цены контракта"
        ' SUMK and SUMK_RASP are distinct fields. Both are N2 and Right at width 80, so they line
        ' up alike when shown side by side.
        gGridFrmSPR_CONFIRM(i).MappingName = "SUMK"
        gGridFrmSPR_CONFIRM(i).Width = 80
        gGridFrmSPR_CONFIRM(i).Width_User = 80
        gGridFrmSPR_CONFIRM(i).Alignment = HorizontalAlignment.Right
        gGridFrmSPR_CONFIRM(i).Format = "N2"
        gGridFrmSPR_CONFIRM(i).Enabled = True

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        i = UBound(gGridFrmSPR_CONFIRM) - 1

        gGridFrmSPR_CONFIRM(i).NPP = i
        gGridFrmSPR_CONFIRM(i).NPP_User = i
        ' This caption has no vbCrLf, so HeaderText and HeaderText_User are the same string and
        ' the header stays on one line.
        gGridFrmSPR_CONFIRM(i).HeaderText = "Кросс-курс"
        gGridFrmSPR_CONFIRM(i).HeaderText_User = "Кросс-курс"
        gGridFrmSPR_CONFIRM(i).MappingName = "KKURS"
        gGridFrmSPR_CONFIRM(i).Width = 80
        gGridFrmSPR_CONFIRM(i).Width_User = 80
        gGridFrmSPR_CONFIRM(i).Alignment = HorizontalAlignment.Right
        ' KKURS is Right-aligned like the sum columns but gets no "N2". Its values are therefore
        ' not forced to two decimals or grouped.
        gGridFrmSPR_CONFIRM(i).Format = ""
        gGridFrmSPR_CONFIRM(i).Enabled = True

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        i = UBound(gGridFrmSPR_CONFIRM) - 1

        gGridFrmSPR_CONFIRM(i).NPP = i
        gGridFrmSPR_CONFIRM(i).NPP_User = i
        gGridFrmSPR_CONFIRM(i).HeaderText = "Признак" & vbCrLf & "корректировки"
        gGridFrmSPR_CONFIRM(i).HeaderText_User = "Признак корректировки"
        gGridFrmSPR_CONFIRM(i).MappingName = "KOR"
        ' At 30, KOR is the narrowest visible column; every other positive width is 50 or more. A
        ' longer value or caption may not fit without widening it.
        gGridFrmSPR_CONFIRM(i).Width = 30
        gGridFrmSPR_CONFIRM(i).Width_User = 30
        gGridFrmSPR_CONFIRM(i).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_CONFIRM(i).Format = ""
        gGridFrmSPR_CONFIRM(i).Enabled = True

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        i = UBound(gGridFrmSPR_CONFIRM) - 1

        gGridFrmSPR_CONFIRM(i).NPP = i
        gGridFrmSPR_CONFIRM(i).NPP_User = i
        gGridFrmSPR_CONFIRM(i).HeaderText = "Код" & vbCrLf & "валюты" & vbCrLf & "цены контракта"
        gGridFrmSPR_CONFIRM(i).HeaderText_User = "Код валюты цены контракта"
        ' VALK has a three-line caption but only 100 width, the same as several single-field
        ' columns.
        gGridFrmSPR_CONFIRM(i).MappingName = "VALK"
        gGridFrmSPR_CONFIRM(i).Width = 100
        gGridFrmSPR_CONFIRM(i).Width_User = 100
        gGridFrmSPR_CONFIRM(i).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_CONFIRM(i).Format = ""
        gGridFrmSPR_CONFIRM(i).Enabled = True

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        i = UBound(gGridFrmSPR_CONFIRM) - 1

        gGridFrmSPR_CONFIRM(i).NPP = i
        gGridFrmSPR_CONFIRM(i).NPP_User = i
        ' "Детализация " carries a trailing space before its break, while the similar DIRECTION
        ' caption further down has none. The _User forms of both still use single spaces.
        gGridFrmSPR_CONFIRM(i).HeaderText = "Детализация " & vbCrLf & "смешанного" & vbCrLf & "контракта"
        gGridFrmSPR_CONFIRM(i).HeaderText_User = "Детализация смешанного контракта"
        gGridFrmSPR_CONFIRM(i).MappingName = "TYPE"
        gGridFrmSPR_CONFIRM(i).Width = 90
        gGridFrmSPR_CONFIRM(i).Width_User = 90
        gGridFrmSPR_CONFIRM(i).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_CONFIRM(i).Format = ""
        gGridFrmSPR_CONFIRM(i).Enabled = True

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        i = UBound(gGridFrmSPR_CONFIRM) - 1

        gGridFrmSPR_CONFIRM(i).NPP = i
        gGridFrmSPR_CONFIRM(i).NPP_User = i
        gGridFrmSPR_CONFIRM(i).HeaderText = "Признак" & vbCrLf & "поставки"
        gGridFrmSPR_CONFIRM(i).HeaderText_User = "Признак поставки"
        ' PRIZ_POST is Center-aligned at 70 with no format, so its raw value is shown as it
        ' arrives.
        gGridFrmSPR_CONFIRM(i).MappingName = "PRIZ_POST"
        gGridFrmSPR_CONFIRM(i).Width = 70
        gGridFrmSPR_CONFIRM(i).Width_User = 70
        gGridFrmSPR_CONFIRM(i).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_CONFIRM(i).Format = ""
        gGridFrmSPR_CONFIRM(i).Enabled = True

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        i = UBound(gGridFrmSPR_CONFIRM) - 1

        gGridFrmSPR_CONFIRM(i).NPP = i
        gGridFrmSPR_CONFIRM(i).NPP_User = i
        gGridFrmSPR_CONFIRM(i).HeaderText = "Ожидаемый" & vbCrLf & "срок"
        gGridFrmSPR_CONFIRM(i).HeaderText_User = "Ожидаемый срок"
        ' D_OZHID is a date column with the same "dd.MM.yyyy" pattern and Center alignment as the
        ' other dates.
        gGridFrmSPR_CONFIRM(i).MappingName = "D_OZHID"
        gGridFrmSPR_CONFIRM(i).Width = 80
        gGridFrmSPR_CONFIRM(i).Width_User = 80
        gGridFrmSPR_CONFIRM(i).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_CONFIRM(i).Format = "dd.MM.yyyy"
        gGridFrmSPR_CONFIRM(i).Enabled = True

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        i = UBound(gGridFrmSPR_CONFIRM) - 1

        gGridFrmSPR_CONFIRM(i).NPP = i
        gGridFrmSPR_CONFIRM(i).NPP_User = i
        ' The parenthesised part is on its own third line here. In the _User caption it follows
        ' the previous words after one space.
        gGridFrmSPR_CONFIRM(i).HeaderText = "Код страны" & vbCrLf & "грузоотправителя" & vbCrLf & "(грузополучателя)"
        gGridFrmSPR_CONFIRM(i).HeaderText_User = "Код страны грузоотправителя (грузополучателя)"
        gGridFrmSPR_CONFIRM(i).MappingName = "KODS"
        gGridFrmSPR_CONFIRM(i).Width = 80
        gGridFrmSPR_CONFIRM(i).Width_User = 80
        gGridFrmSPR_CONFIRM(i).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_CONFIRM(i).Format = ""
        gGridFrmSPR_CONFIRM(i).Enabled = True

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        i = UBound(gGridFrmSPR_CONFIRM) - 1

        gGridFrmSPR_CONFIRM(i).NPP = i
        gGridFrmSPR_CONFIRM(i).NPP_User = i
        gGridFrmSPR_CONFIRM(i).HeaderText = "Примечание" & vbCrLf & "(для ВБК и СПД)"
        gGridFrmSPR_CONFIRM(i).HeaderText_User = "Примечание (для ВБК и СПД)"
        ' PRIM_VBK and PRIM have captions that start alike, but they are separate fields. Each has
        ' its own MappingName, and both are Left at 100.
        gGridFrmSPR_CONFIRM(i).MappingName = "PRIM_VBK"
        gGridFrmSPR_CONFIRM(i).Width = 100
        gGridFrmSPR_CONFIRM(i).Width_User = 100
        gGridFrmSPR_CONFIRM(i).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_CONFIRM(i).Format = ""
        gGridFrmSPR_CONFIRM(i).Enabled = True

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        i = UBound(gGridFrmSPR_CONFIRM) - 1

        gGridFrmSPR_CONFIRM(i).NPP = i
        gGridFrmSPR_CONFIRM(i).NPP_User = i
        gGridFrmSPR_CONFIRM(i).HeaderText = "Примечание"
        gGridFrmSPR_CONFIRM(i).HeaderText_User = "Примечание"
        ' This caption is a single word with no break, so HeaderText equals HeaderText_User
        ' exactly.
        gGridFrmSPR_CONFIRM(i).MappingName = "PRIM"
        gGridFrmSPR_CONFIRM(i).Width = 100
        gGridFrmSPR_CONFIRM(i).Width_User = 100
        gGridFrmSPR_CONFIRM(i).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_CONFIRM(i).Format = ""
        gGridFrmSPR_CONFIRM(i).Enabled = True

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        i = UBound(gGridFrmSPR_CONFIRM) - 1

        gGridFrmSPR_CONFIRM(i).NPP = i
        gGridFrmSPR_CONFIRM(i).NPP_User = i
        gGridFrmSPR_CONFIRM(i).HeaderText = "Детализация" & vbCrLf & "кода вида" & vbCrLf & "документа"
        gGridFrmSPR_CONFIRM(i).HeaderText_User = "Детализация кода вида документа"
        ' DIRECTION has the same width and Left alignment as TYPE, the other column whose caption
        ' starts with "Детализация".
        gGridFrmSPR_CONFIRM(i).MappingName = "DIRECTION"
        gGridFrmSPR_CONFIRM(i).Width = 90
        gGridFrmSPR_CONFIRM(i).Width_User = 90
        gGridFrmSPR_CONFIRM(i).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_CONFIRM(i).Format = ""
        gGridFrmSPR_CONFIRM(i).Enabled = True

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        i = UBound(gGridFrmSPR_CONFIRM) - 1

        gGridFrmSPR_CONFIRM(i).NPP = i
        gGridFrmSPR_CONFIRM(i).NPP_User = i
        gGridFrmSPR_CONFIRM(i).HeaderText = "Контрактный" & vbCrLf & "срок" & vbCrLf & "по ПД"
        gGridFrmSPR_CONFIRM(i).HeaderText_User = "Контрактный срок по ПД"
        ' KONTR_SROK has no format string although its caption mentions a term. Whatever the field
        ' holds is shown unformatted and Left-aligned at 150.
        gGridFrmSPR_CONFIRM(i).MappingName = "KONTR_SROK"
        gGridFrmSPR_CONFIRM(i).Width = 150
        gGridFrmSPR_CONFIRM(i).Width_User = 150
        gGridFrmSPR_CONFIRM(i).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_CONFIRM(i).Format = ""
        gGridFrmSPR_CONFIRM(i).Enabled = True

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        i = UBound(gGridFrmSPR_CONFIRM) - 1

        gGridFrmSPR_CONFIRM(i).NPP = i
        gGridFrmSPR_CONFIRM(i).NPP_User = i
        gGridFrmSPR_CONFIRM(i).HeaderText = "Учётный" & vbCrLf & "номер" & vbCrLf & "(ОТ)"
        gGridFrmSPR_CONFIRM(i).HeaderText_User = "Учётный номер (ОТ)"
        ' This block opens a run of seven consecutive columns, indexes 21 to 27. Each has an OT_
        ' MappingName and a caption ending in "(ОТ)" on its own line. Inserting a column inside
        ' the run moves the NPP of all the later ones.
        gGridFrmSPR_CONFIRM(i).MappingName = "OT_UCH_NUMBER"
        gGridFrmSPR_CONFIRM(i).Width = 70
        gGridFrmSPR_CONFIRM(i).Width_User = 70
        gGridFrmSPR_CONFIRM(i).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_CONFIRM(i).Format = ""
        gGridFrmSPR_CONFIRM(i).Enabled = True

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        i = UBound(gGridFrmSPR_CONFIRM) - 1

        gGridFrmSPR_CONFIRM(i).NPP = i
        gGridFrmSPR_CONFIRM(i).NPP_User = i
        gGridFrmSPR_CONFIRM(i).HeaderText = "Наименование" & vbCrLf & "товара" & vbCrLf & "(ОТ)"
        gGridFrmSPR_CONFIRM(i).HeaderText_User = "Наименование товара (ОТ)"
        ' OT_NAME_TOV has width 150 like KONTR_SROK, wider than most of the text columns around
        ' it.
        gGridFrmSPR_CONFIRM(i).MappingName = "OT_NAME_TOV"
        gGridFrmSPR_CONFIRM(i).Width = 150
        gGridFrmSPR_CONFIRM(i).Width_User = 150
        gGridFrmSPR_CONFIRM(i).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_CONFIRM(i).Format = ""
        gGridFrmSPR_CONFIRM(i).Enabled = True

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        i = UBound(gGridFrmSPR_CONFIRM) - 1

        gGridFrmSPR_CONFIRM(i).NPP = i
        gGridFrmSPR_CONFIRM(i).NPP_User = i
        gGridFrmSPR_CONFIRM(i).HeaderText = "Количество" & vbCrLf & "(ОТ)"
        gGridFrmSPR_CONFIRM(i).HeaderText_User = "Количество (ОТ)"
        ' OT_VES is the only column inside the OT_ run that is Right-aligned.
        gGridFrmSPR_CONFIRM(i).MappingName = "OT_VES"
        gGridFrmSPR_CONFIRM(i).Width = 80
        gGridFrmSPR_CONFIRM(i).Width_User = 80
        gGridFrmSPR_CONFIRM(i).Alignment = HorizontalAlignment.Right
        ' The quantity column uses N2 like the money columns, so quantities are also displayed
        ' with exactly two decimals.
        gGridFrmSPR_CONFIRM(i).Format = "N2"
        gGridFrmSPR_CONFIRM(i).Enabled = True

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        i = UBound(gGridFrmSPR_CONFIRM) - 1

        gGridFrmSPR_CONFIRM(i).NPP = i
        gGridFrmSPR_CONFIRM(i).NPP_User = i
        gGridFrmSPR_CONFIRM(i).HeaderText = "Единица" & vbCrLf & "измерения" & vbCrLf & "(ОТ)"
        gGridFrmSPR_CONFIRM(i).HeaderText_User = "Единица измерения (ОТ)"
        ' OT_ED_IZM is Left-aligned, while the other short code columns earlier in the table are
        ' Center.
        gGridFrmSPR_CONFIRM(i).MappingName = "OT_ED_IZM"
        gGridFrmSPR_CONFIRM(i).Width = 80
        gGridFrmSPR_CONFIRM(i).Width_User = 80
        gGridFrmSPR_CONFIRM(i).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_CONFIRM(i).Format = ""
        gGridFrmSPR_CONFIRM(i).Enabled = True

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        i = UBound(gGridFrmSPR_CONFIRM) - 1

        gGridFrmSPR_CONFIRM(i).NPP = i
        gGridFrmSPR_CONFIRM(i).NPP_User = i
        gGridFrmSPR_CONFIRM(i).HeaderText = "Код" & vbCrLf & "ТН ВЭД" & vbCrLf & "(ОТ)"
        gGridFrmSPR_CONFIRM(i).HeaderText_User = "Код ТН ВЭД (ОТ)"
        ' OT_KOD_TNVED is Left at 100, unlike KODD and VALK, which are Center.
        gGridFrmSPR_CONFIRM(i).MappingName = "OT_KOD_TNVED"
        gGridFrmSPR_CONFIRM(i).Width = 100
        gGridFrmSPR_CONFIRM(i).Width_User = 100
        gGridFrmSPR_CONFIRM(i).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_CONFIRM(i).Format = ""
        gGridFrmSPR_CONFIRM(i).Enabled = True

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        i = UBound(gGridFrmSPR_CONFIRM) - 1

        gGridFrmSPR_CONFIRM(i).NPP = i
        gGridFrmSPR_CONFIRM(i).NPP_User = i
        gGridFrmSPR_CONFIRM(i).HeaderText = "Особые" & vbCrLf & "отметки" & vbCrLf & "(ОТ)"
        gGridFrmSPR_CONFIRM(i).HeaderText_User = "Особые отметки (ОТ)"
        ' OT_OS_OTM and OT_PRIM both take 160, the widest in the OT_ run. Both hold Left-aligned
        ' text.
        gGridFrmSPR_CONFIRM(i).MappingName = "OT_OS_OTM"
        gGridFrmSPR_CONFIRM(i).Width = 160
        gGridFrmSPR_CONFIRM(i).Width_User = 160
        gGridFrmSPR_CONFIRM(i).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_CONFIRM(i).Format = ""
        gGridFrmSPR_CONFIRM(i).Enabled = True

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        i = UBound(gGridFrmSPR_CONFIRM) - 1

        gGridFrmSPR_CONFIRM(i).NPP = i
        gGridFrmSPR_CONFIRM(i).NPP_User = i
        gGridFrmSPR_CONFIRM(i).HeaderText = "Примечание" & vbCrLf & "(ОТ)"
        gGridFrmSPR_CONFIRM(i).HeaderText_User = "Примечание (ОТ)"
        ' OT_PRIM closes the OT_ run at index 27, the last of its seven columns.
        gGridFrmSPR_CONFIRM(i).MappingName = "OT_PRIM"
        gGridFrmSPR_CONFIRM(i).Width = 160
        gGridFrmSPR_CONFIRM(i).Width_User = 160
        gGridFrmSPR_CONFIRM(i).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_CONFIRM(i).Format = ""
        gGridFrmSPR_CONFIRM(i).Enabled = True


        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        i = UBound(gGridFrmSPR_CONFIRM) - 1

        gGridFrmSPR_CONFIRM(i).NPP = i
        gGridFrmSPR_CONFIRM(i).NPP_User = i
        gGridFrmSPR_CONFIRM(i).HeaderText = "Дата" & vbCrLf & "представления" & vbCrLf & "справки в Банк"
        gGridFrmSPR_CONFIRM(i).HeaderText_User = "Дата представления справки в Банк"
        ' D_PRED_BANK and D_ACCEPT both take 135, wider than the other date columns. Their format
        ' is the same short date.
        gGridFrmSPR_CONFIRM(i).MappingName = "D_PRED_BANK"
        gGridFrmSPR_CONFIRM(i).Width = 135
        gGridFrmSPR_CONFIRM(i).Width_User = 135
        gGridFrmSPR_CONFIRM(i).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_CONFIRM(i).Format = "dd.MM.yyyy"
        gGridFrmSPR_CONFIRM(i).Enabled = True


        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        i = UBound(gGridFrmSPR_CONFIRM) - 1

        gGridFrmSPR_CONFIRM(i).NPP = i
        gGridFrmSPR_CONFIRM(i).NPP_User = i
        gGridFrmSPR_CONFIRM(i).HeaderText = "Дата" & vbCrLf & "принятия" & vbCrLf & "справки"
        gGridFrmSPR_CONFIRM(i).HeaderText_User = "Дата принятия справки"
        ' D_ACCEPT is the last visible column before a run of seven hidden ones, indexes 30 to 36.
        gGridFrmSPR_CONFIRM(i).MappingName = "D_ACCEPT"
        gGridFrmSPR_CONFIRM(i).Width = 135
        gGridFrmSPR_CONFIRM(i).Width_User = 135
        gGridFrmSPR_CONFIRM(i).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_CONFIRM(i).Format = "dd.MM.yyyy"
        gGridFrmSPR_CONFIRM(i).Enabled = True


        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        i = UBound(gGridFrmSPR_CONFIRM) - 1

        gGridFrmSPR_CONFIRM(i).NPP = i
        gGridFrmSPR_CONFIRM(i).NPP_User = i
        ' FIO_BANK and DOL_BANK share this caption, as do FIO_RES_1 with DOL_RES_1 and FIO_RES_2
        ' with DOL_RES_2 below. Only MappingName tells each pair apart.
        gGridFrmSPR_CONFIRM(i).HeaderText = "Уполномоченное лицо банка"
        gGridFrmSPR_CONFIRM(i).HeaderText_User = "Уполномоченное лицо банка"
        ' FIO_BANK starts that hidden run at index 30. The run ends with RESIDENT_ID at 36.
        gGridFrmSPR_CONFIRM(i).MappingName = "FIO_BANK"
        gGridFrmSPR_CONFIRM(i).Width = 0
        gGridFrmSPR_CONFIRM(i).Width_User = 0
        gGridFrmSPR_CONFIRM(i).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_CONFIRM(i).Format = ""
        gGridFrmSPR_CONFIRM(i).Enabled = False

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        i = UBound(gGridFrmSPR_CONFIRM) - 1

        gGridFrmSPR_CONFIRM(i).NPP = i
        gGridFrmSPR_CONFIRM(i).NPP_User = i
        gGridFrmSPR_CONFIRM(i).HeaderText = "Уполномоченное лицо банка"
        gGridFrmSPR_CONFIRM(i).HeaderText_User = "Уполномоченное лицо банка"
        ' DOL_BANK sits right after FIO_BANK. Each FIO_/DOL_ pair in this run is always adjacent
        ' and uses one caption.
        gGridFrmSPR_CONFIRM(i).MappingName = "DOL_BANK"
        gGridFrmSPR_CONFIRM(i).Width = 0
        gGridFrmSPR_CONFIRM(i).Width_User = 0
        gGridFrmSPR_CONFIRM(i).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_CONFIRM(i).Format = ""
        gGridFrmSPR_CONFIRM(i).Enabled = False

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        i = UBound(gGridFrmSPR_CONFIRM) - 1

        gGridFrmSPR_CONFIRM(i).NPP = i
        gGridFrmSPR_CONFIRM(i).NPP_User = i
        ' The signatory captions are one long line with no vbCrLf, so each HeaderText equals its
        ' _User text word for word.
        gGridFrmSPR_CONFIRM(i).HeaderText = "Уполномоченное лицо резидента, наделённое правом первой подписи"
        gGridFrmSPR_CONFIRM(i).HeaderText_User = "Уполномоченное лицо резидента, наделённое правом первой подписи"
        gGridFrmSPR_CONFIRM(i).MappingName = "FIO_RES_1"
        gGridFrmSPR_CONFIRM(i).Width = 0
        gGridFrmSPR_CONFIRM(i).Width_User = 0
        gGridFrmSPR_CONFIRM(i).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_CONFIRM(i).Format = ""
        gGridFrmSPR_CONFIRM(i).Enabled = False

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        i = UBound(gGridFrmSPR_CONFIRM) - 1

        gGridFrmSPR_CONFIRM(i).NPP = i
        gGridFrmSPR_CONFIRM(i).NPP_User = i
        gGridFrmSPR_CONFIRM(i).HeaderText = "Уполномоченное лицо резидента, наделённое правом первой подписи"
        gGridFrmSPR_CONFIRM(i).HeaderText_User = "Уполномоченное лицо резидента, наделённое правом первой подписи"
        ' DOL_RES_1 follows FIO_RES_1 with the same hidden settings. Showing one of the pair by
        ' default needs a positive Width, Width_User and Enabled = True on that block alone.
        gGridFrmSPR_CONFIRM(i).MappingName = "DOL_RES_1"
        gGridFrmSPR_CONFIRM(i).Width = 0
        gGridFrmSPR_CONFIRM(i).Width_User = 0
        gGridFrmSPR_CONFIRM(i).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_CONFIRM(i).Format = ""
        gGridFrmSPR_CONFIRM(i).Enabled = False

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        i = UBound(gGridFrmSPR_CONFIRM) - 1

        gGridFrmSPR_CONFIRM(i).NPP = i
        gGridFrmSPR_CONFIRM(i).NPP_User = i
        gGridFrmSPR_CONFIRM(i).HeaderText = "Уполномоченное лицо резидента, наделённое правом второй подписи"
        gGridFrmSPR_CONFIRM(i).HeaderText_User = "Уполномоченное лицо резидента, наделённое правом второй подписи"
        gGridFrmSPR_CONFIRM(i).MappingName = "FIO_RES_2"
        gGridFrmSPR_CONFIRM(i).Width = 0
        gGridFrmSPR_CONFIRM(i).Width_User = 0
        gGridFrmSPR_CONFIRM(i).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_CONFIRM(i).Format = ""
        gGridFrmSPR_CONFIRM(i).Enabled = False

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        i = UBound(gGridFrmSPR_CONFIRM) - 1

        gGridFrmSPR_CONFIRM(i).NPP = i
        gGridFrmSPR_CONFIRM(i).NPP_User = i
        gGridFrmSPR_CONFIRM(i).HeaderText = "Уполномоченное лицо резидента, наделённое правом второй подписи"
        gGridFrmSPR_CONFIRM(i).HeaderText_User = "Уполномоченное лицо резидента, наделённое правом второй подписи"
        ' DOL_RES_2 is the last of the six hidden signatory columns, at index 35.
        gGridFrmSPR_CONFIRM(i).MappingName = "DOL_RES_2"
        gGridFrmSPR_CONFIRM(i).Width = 0
        gGridFrmSPR_CONFIRM(i).Width_User = 0
        gGridFrmSPR_CONFIRM(i).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_CONFIRM(i).Format = ""
        gGridFrmSPR_CONFIRM(i).Enabled = False

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        i = UBound(gGridFrmSPR_CONFIRM) - 1

        gGridFrmSPR_CONFIRM(i).NPP = i
        gGridFrmSPR_CONFIRM(i).NPP_User = i
        gGridFrmSPR_CONFIRM(i).HeaderText = "RESIDENT_ID"
        gGridFrmSPR_CONFIRM(i).HeaderText_User = "RESIDENT_ID"
        ' RESIDENT_ID, at index 36, closes the hidden run that began at index 30.
        gGridFrmSPR_CONFIRM(i).MappingName = "RESIDENT_ID"
        gGridFrmSPR_CONFIRM(i).Width = 0
        gGridFrmSPR_CONFIRM(i).Width_User = 0
        gGridFrmSPR_CONFIRM(i).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_CONFIRM(i).Format = ""
        gGridFrmSPR_CONFIRM(i).Enabled = False


        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        i = UBound(gGridFrmSPR_CONFIRM) - 1

        gGridFrmSPR_CONFIRM(i).NPP = i
        gGridFrmSPR_CONFIRM(i).NPP_User = i
        gGridFrmSPR_CONFIRM(i).HeaderText = "Полное" & vbCrLf & "наименование" & vbCrLf & "Уполномоченного Банка"
        gGridFrmSPR_CONFIRM(i).HeaderText_User = "Полное наименование Уполномоченного Банка"
        ' NAMEB and NAMEB_S both take 180. They are the widest columns after FILE_UNLOAD.
        gGridFrmSPR_CONFIRM(i).MappingName = "NAMEB"
        gGridFrmSPR_CONFIRM(i).Width = 180
        gGridFrmSPR_CONFIRM(i).Width_User = 180
        gGridFrmSPR_CONFIRM(i).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_CONFIRM(i).Format = ""
        gGridFrmSPR_CONFIRM(i).Enabled = True


        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        i = UBound(gGridFrmSPR_CONFIRM) - 1

        gGridFrmSPR_CONFIRM(i).NPP = i
        gGridFrmSPR_CONFIRM(i).NPP_User = i
        gGridFrmSPR_CONFIRM(i).HeaderText = "Краткое" & vbCrLf & "наименование" & vbCrLf & "Уполномоченного Банка"
        gGridFrmSPR_CONFIRM(i).HeaderText_User = "Краткое наименование Уполномоченного Банка"
        gGridFrmSPR_CONFIRM(i).MappingName = "NAMEB_S"
        gGridFrmSPR_CONFIRM(i).Width = 180
        gGridFrmSPR_CONFIRM(i).Width_User = 180
        gGridFrmSPR_CONFIRM(i).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_CONFIRM(i).Format = ""
        gGridFrmSPR_CONFIRM(i).Enabled = True

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        i = UBound(gGridFrmSPR_CONFIRM) - 1

        gGridFrmSPR_CONFIRM(i).NPP = i
        gGridFrmSPR_CONFIRM(i).NPP_User = i
        gGridFrmSPR_CONFIRM(i).HeaderText = "PS_ID"
        gGridFrmSPR_CONFIRM(i).HeaderText_User = "PS_ID"
        ' PS_ID is hidden at index 39, between two visible columns. It does not sit inside a
        ' hidden run.
        gGridFrmSPR_CONFIRM(i).MappingName = "PS_ID"
        gGridFrmSPR_CONFIRM(i).Width = 0
        gGridFrmSPR_CONFIRM(i).Width_User = 0
        gGridFrmSPR_CONFIRM(i).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_CONFIRM(i).Format = ""
        gGridFrmSPR_CONFIRM(i).Enabled = False

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        i = UBound(gGridFrmSPR_CONFIRM) - 1

        gGridFrmSPR_CONFIRM(i).NPP = i
        gGridFrmSPR_CONFIRM(i).NPP_User = i
        gGridFrmSPR_CONFIRM(i).HeaderText = "Распределено " & vbCrLf & "на платежи" & vbCrLf & "в валюте цены контракта"
        gGridFrmSPR_CONFIRM(i).HeaderText_User = "Распределено на платежи в валюте цены контракта"
        ' SUMK_RASP is the fourth and last N2 column. The caption's first piece ends in a space
        ' before its break.
        gGridFrmSPR_CONFIRM(i).MappingName = "SUMK_RASP"
        gGridFrmSPR_CONFIRM(i).Width = 80
        gGridFrmSPR_CONFIRM(i).Width_User = 80
        gGridFrmSPR_CONFIRM(i).Alignment = HorizontalAlignment.Right
        gGridFrmSPR_CONFIRM(i).Format = "N2"
        gGridFrmSPR_CONFIRM(i).Enabled = True


        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        i = UBound(gGridFrmSPR_CONFIRM) - 1

        gGridFrmSPR_CONFIRM(i).NPP = i
        gGridFrmSPR_CONFIRM(i).NPP_User = i
        gGridFrmSPR_CONFIRM(i).HeaderText = "Дата окончания" & vbCrLf & "контрольного" & vbCrLf & "срока"
        gGridFrmSPR_CONFIRM(i).HeaderText_User = "Дата окончания контрольного срока"
        ' DATE_CHECK is a plain date column at 110. It is formatted like the other dates and not
        ' as date-time.
        gGridFrmSPR_CONFIRM(i).MappingName = "DATE_CHECK"
        gGridFrmSPR_CONFIRM(i).Width = 110
        gGridFrmSPR_CONFIRM(i).Width_User = 110
        gGridFrmSPR_CONFIRM(i).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_CONFIRM(i).Format = "dd.MM.yyyy"
        gGridFrmSPR_CONFIRM(i).Enabled = True


        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        i = UBound(gGridFrmSPR_CONFIRM) - 1

        gGridFrmSPR_CONFIRM(i).NPP = i
        gGridFrmSPR_CONFIRM(i).NPP_User = i
        gGridFrmSPR_CONFIRM(i).HeaderText = "Количество" & vbCrLf & "календарных дней" & vbCrLf & "до окончания контрольного срока"
        gGridFrmSPR_CONFIRM(i).HeaderText_User = "Количество календарных дней до окончания контрольного срока"
        ' The two day-count columns that follow each other here (42 and 43) share width 130,
        ' Center alignment and no format string.
        gGridFrmSPR_CONFIRM(i).MappingName = "DAYS_BEFORE_DATE_CHECK"
        gGridFrmSPR_CONFIRM(i).Width = 130
        gGridFrmSPR_CONFIRM(i).Width_User = 130
        gGridFrmSPR_CONFIRM(i).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_CONFIRM(i).Format = ""
        gGridFrmSPR_CONFIRM(i).Enabled = True


        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        i = UBound(gGridFrmSPR_CONFIRM) - 1

        gGridFrmSPR_CONFIRM(i).NPP = i
        gGridFrmSPR_CONFIRM(i).NPP_User = i
        gGridFrmSPR_CONFIRM(i).HeaderText = "Количество" & vbCrLf & "календарных дней" & vbCrLf & "просрочки"
        gGridFrmSPR_CONFIRM(i).HeaderText_User = "Количество календарных дней просрочки"
        ' DAYS_AFTER_DATE_CHECK has the same layout as DAYS_BEFORE_DATE_CHECK, so the two read as
        ' a matched pair.
        gGridFrmSPR_CONFIRM(i).MappingName = "DAYS_AFTER_DATE_CHECK"
        gGridFrmSPR_CONFIRM(i).Width = 130
        gGridFrmSPR_CONFIRM(i).Width_User = 130
        gGridFrmSPR_CONFIRM(i).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_CONFIRM(i).Format = ""
        gGridFrmSPR_CONFIRM(i).Enabled = True


        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        i = UBound(gGridFrmSPR_CONFIRM) - 1

        gGridFrmSPR_CONFIRM(i).NPP = i
        gGridFrmSPR_CONFIRM(i).NPP_User = i
        gGridFrmSPR_CONFIRM(i).HeaderText = "Дата" & vbCrLf & "приёма/загрузки" & vbCrLf & "из XML-файла"
        gGridFrmSPR_CONFIRM(i).HeaderText_User = "Дата приёма/загрузки из XML-файла"
        ' D_LOAD is one of only two date-time columns. D_UNLOAD is the other, and both are 100
        ' wide.
        gGridFrmSPR_CONFIRM(i).MappingName = "D_LOAD"
        gGridFrmSPR_CONFIRM(i).Width = 100
        gGridFrmSPR_CONFIRM(i).Width_User = 100
        gGridFrmSPR_CONFIRM(i).Alignment = HorizontalAlignment.Center
        ' HH is the 24-hour clock, so no AM/PM marker appears. Lowercase mm is minutes, while
        ' uppercase MM in the date part is the month; swapping the case changes which value is
        ' shown.
        gGridFrmSPR_CONFIRM(i).Format = "dd.MM.yyyy HH:mm"
        gGridFrmSPR_CONFIRM(i).Enabled = True

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        i = UBound(gGridFrmSPR_CONFIRM) - 1

        gGridFrmSPR_CONFIRM(i).NPP = i
        gGridFrmSPR_CONFIRM(i).NPP_User = i
        gGridFrmSPR_CONFIRM(i).HeaderText = "Источник" & vbCrLf & "XML-файла"
        gGridFrmSPR_CONFIRM(i).HeaderText_User = "Источник XML-файла"
        ' SRC_LOAD is Center at 90 with no format.
        gGridFrmSPR_CONFIRM(i).MappingName = "SRC_LOAD"
        gGridFrmSPR_CONFIRM(i).Width = 90
        gGridFrmSPR_CONFIRM(i).Width_User = 90
        gGridFrmSPR_CONFIRM(i).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_CONFIRM(i).Format = ""
        gGridFrmSPR_CONFIRM(i).Enabled = True


        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        i = UBound(gGridFrmSPR_CONFIRM) - 1

        gGridFrmSPR_CONFIRM(i).NPP = i
        gGridFrmSPR_CONFIRM(i).NPP_User = i
        gGridFrmSPR_CONFIRM(i).HeaderText = "№ " & vbCrLf & "справки" & vbCrLf & "в Банке"
        gGridFrmSPR_CONFIRM(i).HeaderText_User = "№ справки в Банке"
        ' SPR_ID_BANK has the same width and alignment as SPR_ID at index 1, but its own
        ' MappingName.
        gGridFrmSPR_CONFIRM(i).MappingName = "SPR_ID_BANK"
        gGridFrmSPR_CONFIRM(i).Width = 50
        gGridFrmSPR_CONFIRM(i).Width_User = 50
        gGridFrmSPR_CONFIRM(i).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_CONFIRM(i).Format = ""
        gGridFrmSPR_CONFIRM(i).Enabled = True

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        i = UBound(gGridFrmSPR_CONFIRM) - 1

        gGridFrmSPR_CONFIRM(i).NPP = i
        gGridFrmSPR_CONFIRM(i).NPP_User = i
        gGridFrmSPR_CONFIRM(i).HeaderText = "№ строки" & vbCrLf & "в справке" & vbCrLf & "в Банке"
        gGridFrmSPR_CONFIRM(i).HeaderText_User = "№ строки в справке в Банке"
        ' NPP_BANK likewise matches the NPP data column at index 3 in width and alignment.
        gGridFrmSPR_CONFIRM(i).MappingName = "NPP_BANK"
        gGridFrmSPR_CONFIRM(i).Width = 50
        gGridFrmSPR_CONFIRM(i).Width_User = 50
        gGridFrmSPR_CONFIRM(i).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_CONFIRM(i).Format = ""
        gGridFrmSPR_CONFIRM(i).Enabled = True


        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        i = UBound(gGridFrmSPR_CONFIRM) - 1

        gGridFrmSPR_CONFIRM(i).NPP = i
        gGridFrmSPR_CONFIRM(i).NPP_User = i
        gGridFrmSPR_CONFIRM(i).HeaderText = "Флаг" & vbCrLf & "Справка готова" & vbCrLf & "для передачи в Банк"
        gGridFrmSPR_CONFIRM(i).HeaderText_User = "Флаг Справка готова для передачи в Банк"
        ' FLAG_READY_TO_BANK has a three-line caption, yet at 50 it is as narrow as the plain
        ' number columns. Its longer header pieces are wider than that.
        gGridFrmSPR_CONFIRM(i).MappingName = "FLAG_READY_TO_BANK"
        gGridFrmSPR_CONFIRM(i).Width = 50
        gGridFrmSPR_CONFIRM(i).Width_User = 50
        gGridFrmSPR_CONFIRM(i).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_CONFIRM(i).Format = ""
        gGridFrmSPR_CONFIRM(i).Enabled = True

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        i = UBound(gGridFrmSPR_CONFIRM) - 1

        gGridFrmSPR_CONFIRM(i).NPP = i
        gGridFrmSPR_CONFIRM(i).NPP_User = i
        gGridFrmSPR_CONFIRM(i).HeaderText = "Дата" & vbCrLf & "передачи" & vbCrLf & "в Банк"
        gGridFrmSPR_CONFIRM(i).HeaderText_User = "Дата передачи в Банк"
        ' D_UNLOAD is index 49 in the table.
        gGridFrmSPR_CONFIRM(i).MappingName = "D_UNLOAD"
        gGridFrmSPR_CONFIRM(i).Width = 100
        gGridFrmSPR_CONFIRM(i).Width_User = 100
        gGridFrmSPR_CONFIRM(i).Alignment = HorizontalAlignment.Center
        ' Uses the same date-time pattern as D_LOAD, so load and transfer times read alike.
        gGridFrmSPR_CONFIRM(i).Format = "dd.MM.yyyy HH:mm"
        gGridFrmSPR_CONFIRM(i).Enabled = True

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        i = UBound(gGridFrmSPR_CONFIRM) - 1

        gGridFrmSPR_CONFIRM(i).NPP = i
        gGridFrmSPR_CONFIRM(i).NPP_User = i
        gGridFrmSPR_CONFIRM(i).HeaderText = "XML-файл" & vbCrLf & "для передачи" & vbCrLf & "в Банк"
        gGridFrmSPR_CONFIRM(i).HeaderText_User = "XML-файл для передачи в Банк"
        ' At 250, FILE_UNLOAD is the widest column in the table. Its text is Center-aligned, not
        ' Left like the other long text columns.
        gGridFrmSPR_CONFIRM(i).MappingName = "FILE_UNLOAD"
        gGridFrmSPR_CONFIRM(i).Width = 250
        gGridFrmSPR_CONFIRM(i).Width_User = 250
        gGridFrmSPR_CONFIRM(i).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_CONFIRM(i).Format = ""
        gGridFrmSPR_CONFIRM(i).Enabled = True

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        i = UBound(gGridFrmSPR_CONFIRM) - 1

        gGridFrmSPR_CONFIRM(i).NPP = i
        gGridFrmSPR_CONFIRM(i).NPP_User = i
        gGridFrmSPR_CONFIRM(i).HeaderText = "Не учитывать" & vbCrLf & "в расчёте сальдо, оборотов" & vbCrLf & "и не показывать в ВБК"
        gGridFrmSPR_CONFIRM(i).HeaderText_User = "Не учитывать в расчёте сальдо, оборотов и не показывать в ВБК"
        ' PR_NOT_CALC is Center at 130 with no format, so its stored value shows as it is.
        gGridFrmSPR_CONFIRM(i).MappingName = "PR_NOT_CALC"
        gGridFrmSPR_CONFIRM(i).Width = 130
        gGridFrmSPR_CONFIRM(i).Width_User = 130
        gGridFrmSPR_CONFIRM(i).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_CONFIRM(i).Format = ""
        gGridFrmSPR_CONFIRM(i).Enabled = True

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        i = UBound(gGridFrmSPR_CONFIRM) - 1

        gGridFrmSPR_CONFIRM(i).NPP = i
        gGridFrmSPR_CONFIRM(i).NPP_User = i
        gGridFrmSPR_CONFIRM(i).HeaderText = "Уникальный" & vbCrLf & "идентификатор" & vbCrLf & "во внешней информационной системе"
        gGridFrmSPR_CONFIRM(i).HeaderText_User = "Уникальный идентификатор во внешней информационной системе"
        ' GID and NPP_VBK that follows are both Left at 100.
        gGridFrmSPR_CONFIRM(i).MappingName = "GID"
        gGridFrmSPR_CONFIRM(i).Width = 100
        gGridFrmSPR_CONFIRM(i).Width_User = 100
        gGridFrmSPR_CONFIRM(i).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_CONFIRM(i).Format = ""
        gGridFrmSPR_CONFIRM(i).Enabled = True

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        i = UBound(gGridFrmSPR_CONFIRM) - 1

        gGridFrmSPR_CONFIRM(i).NPP = i
        gGridFrmSPR_CONFIRM(i).NPP_User = i
        gGridFrmSPR_CONFIRM(i).HeaderText = "Уникальный" & vbCrLf & "№ п/п в ВБК," & vbCrLf & "формируемой в Банке"
        gGridFrmSPR_CONFIRM(i).HeaderText_User = "Уникальный № п/п в ВБК, формируемой в Банке"
        ' NPP_VBK has a comma inside its caption. The _User form keeps it, with a space after it
        ' where the break was.
        gGridFrmSPR_CONFIRM(i).MappingName = "NPP_VBK"
        gGridFrmSPR_CONFIRM(i).Width = 100
        gGridFrmSPR_CONFIRM(i).Width_User = 100
        gGridFrmSPR_CONFIRM(i).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_CONFIRM(i).Format = ""
        gGridFrmSPR_CONFIRM(i).Enabled = True


        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        i = UBound(gGridFrmSPR_CONFIRM) - 1

        gGridFrmSPR_CONFIRM(i).NPP = i
        gGridFrmSPR_CONFIRM(i).NPP_User = i
        gGridFrmSPR_CONFIRM(i).HeaderText = "Вид" & vbCrLf & "контракта"
        gGridFrmSPR_CONFIRM(i).HeaderText_User = "Вид контракта"
        ' VID_KONTR_DOG is the only hidden column with Center alignment and a caption split by
        ' vbCrLf.
        gGridFrmSPR_CONFIRM(i).MappingName = "VID_KONTR_DOG"
        gGridFrmSPR_CONFIRM(i).Width = 0
        gGridFrmSPR_CONFIRM(i).Width_User = 0
        gGridFrmSPR_CONFIRM(i).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_CONFIRM(i).Format = ""
        gGridFrmSPR_CONFIRM(i).Enabled = False


        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        i = UBound(gGridFrmSPR_CONFIRM) - 1

        gGridFrmSPR_CONFIRM(i).NPP = i
        gGridFrmSPR_CONFIRM(i).NPP_User = i
        gGridFrmSPR_CONFIRM(i).HeaderText = "PRIZ_138"
        gGridFrmSPR_CONFIRM(i).HeaderText_User = "PRIZ_138"
        ' PRIZ_138 is the last hidden column, at index 55, with its field name as its caption.
        gGridFrmSPR_CONFIRM(i).MappingName = "PRIZ_138"
        gGridFrmSPR_CONFIRM(i).Width = 0
        gGridFrmSPR_CONFIRM(i).Width_User = 0
        gGridFrmSPR_CONFIRM(i).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_CONFIRM(i).Format = ""
        gGridFrmSPR_CONFIRM(i).Enabled = False

        ReDim Preserve gGridFrmSPR_CONFIRM(UBound(gGridFrmSPR_CONFIRM) + 1)
        i = UBound(gGridFrmSPR_CONFIRM) - 1

        gGridFrmSPR_CONFIRM(i).NPP = i
        gGridFrmSPR_CONFIRM(i).NPP_User = i
        gGridFrmSPR_CONFIRM(i).HeaderText = "Дата" & vbCrLf & "документа-основания" & vbCrLf & "корректировки ПД"
        gGridFrmSPR_CONFIRM(i).HeaderText_User = "Дата документа-основания корректировки ПД"
        ' D_IZM_FOR_KOR is the final column. It is written at index 56, so the table holds 57
        ' columns at indexes 0 to 56.
        gGridFrmSPR_CONFIRM(i).MappingName = "D_IZM_FOR_KOR"
        gGridFrmSPR_CONFIRM(i).Width = 80
        gGridFrmSPR_CONFIRM(i).Width_User = 80
        gGridFrmSPR_CONFIRM(i).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_CONFIRM(i).Format = "dd.MM.yyyy"
        ' When this block ends, UBound is 57. Slot 57 holds only the defaults that the last ReDim
        ' gave it, and the array goes to the call below in that state.
        gGridFrmSPR_CONFIRM(i).Enabled = True


        ' This call must stay after the last block. It receives the array as it stands at this
        ' point, so a column added below it would not be part of what the call gets.
        Call GetIniValuesTSForGrids("FrmSPR_CONFIRM", gGridFrmSPR_CONFIRM)

    End Sub


End Module
End Namespace
