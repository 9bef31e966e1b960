' Builds the column layout for the payment sheet grid shown on the FrmPS_OPLATA form, filling the
' module-level array gGridFrmPS_OPLATA with one entry per column. Each entry pairs a data field
' name (MappingName) with header text, width, alignment, display format and an Enabled flag.
' Default and user copies (HeaderText_User, Width_User, NPP_User) start out equal. The order of
' the blocks sets the column order, because each column's position is its array index. The
' finished array is passed to GetIniValuesTSForGrids under the section name "FrmPS_OPLATA" only
' after every column exists.
Namespace VELVATIX
Partial Module TSGrids

    ''' <summary>
    ''' Appends the columns one block at a time and needs no input. Each block grows the array by
    ''' one element and fills the element just before the new last one. After the 25 blocks,
    ''' elements 0 to 24 hold columns and element 25 is a freshly added slot that no block fills.
    ''' </summary>
    Sub MakeTSForGridFrmPS_OPLATA()
        'Лист оплат
        ReDim Preserve gGridFrmPS_OPLATA(-1 + 1)
        ' a always holds the index of the column being filled in the current block.
        Dim a As Integer = 0
        ' The growth pattern is the same in every block. Here the upper bound goes from 0 to 1 and
        ' a = 1 - 1 = 0. In the next block it goes from 1 to 2 and a = 1. The element being filled
        ' is always one below the upper bound, so one unfilled slot always trails the last column.
        ReDim Preserve gGridFrmPS_OPLATA(UBound(gGridFrmPS_OPLATA) + 1)
        a = UBound(gGridFrmPS_OPLATA) - 1
        ' The position is the array index itself, so moving a block moves the column and renumbers
        ' every column after it. NPP_User gets the same starting value as NPP.
        gGridFrmPS_OPLATA(a).NPP = a
        gGridFrmPS_OPLATA(a).NPP_User = a
        ' For the key columns, all three texts repeat the field name, because these columns are
        ' not meant to be read on screen.
        gGridFrmPS_OPLATA(a).HeaderText = "RESIDENT_ID"
        gGridFrmPS_OPLATA(a).HeaderText_User = "RESIDENT_ID"
        gGridFrmPS_OPLATA(a).MappingName = "RESIDENT_ID"
        ' Zero width and Enabled = False are the same for the first four entries (RESIDENT_ID,
        ' PS_ID, OPL_VBK_ID, PRIZ_138). They keep positions 0 to 3 in the array, so the visible
        ' columns start at index 4.
        gGridFrmPS_OPLATA(a).Width = 0
        gGridFrmPS_OPLATA(a).Width_User = 0
        gGridFrmPS_OPLATA(a).Alignment = HorizontalAlignment.Left
        gGridFrmPS_OPLATA(a).Format = ""
        gGridFrmPS_OPLATA(a).Enabled = False

        ReDim Preserve gGridFrmPS_OPLATA(UBound(gGridFrmPS_OPLATA) + 1)
        a = UBound(gGridFrmPS_OPLATA) - 1
        gGridFrmPS_OPLATA(a).NPP = a
        gGridFrmPS_OPLATA(a).NPP_User = a
        ' PS_ID is the second key column, at a = 1, with the same zero-width and disabled settings
        ' as RESIDENT_ID.
        gGridFrmPS_OPLATA(a).HeaderText = "PS_ID"
        gGridFrmPS_OPLATA(a).HeaderText_User = "PS_ID"
        gGridFrmPS_OPLATA(a).MappingName = "PS_ID"
        gGridFrmPS_OPLATA(a).Width = 0
        gGridFrmPS_OPLATA(a).Width_User = 0
        gGridFrmPS_OPLATA(a).Alignment = HorizontalAlignment.Left
        gGridFrmPS_OPLATA(a).Format = ""
        gGridFrmPS_OPLATA(a).Enabled = False

        ReDim Preserve gGridFrmPS_OPLATA(UBound(gGridFrmPS_OPLATA) + 1)
        a = UBound(gGridFrmPS_OPLATA) - 1
        gGridFrmPS_OPLATA(a).NPP = a
        gGridFrmPS_OPLATA(a).NPP_User = a
        ' OPL_VBK_ID sits at a = 2. Its settings match the other key columns.
        gGridFrmPS_OPLATA(a).HeaderText = "OPL_VBK_ID"
        gGridFrmPS_OPLATA(a).HeaderText_User = "OPL_VBK_ID"
        gGridFrmPS_OPLATA(a).MappingName = "OPL_VBK_ID"
        gGridFrmPS_OPLATA(a).Width = 0
        gGridFrmPS_OPLATA(a).Width_User = 0
        gGridFrmPS_OPLATA(a).Alignment = HorizontalAlignment.Left
        gGridFrmPS_OPLATA(a).Format = ""
        gGridFrmPS_OPLATA(a).Enabled = False

        ReDim Preserve gGridFrmPS_OPLATA(UBound(gGridFrmPS_OPLATA) + 1)
        a = UBound(gGridFrmPS_OPLATA) - 1
        gGridFrmPS_OPLATA(a).NPP = a
        gGridFrmPS_OPLATA(a).NPP_User = a
        ' PRIZ_138 is the last zero-width, disabled column, at a = 3.
        gGridFrmPS_OPLATA(a).HeaderText = "PRIZ_138"
        gGridFrmPS_OPLATA(a).HeaderText_User = "PRIZ_138"
        gGridFrmPS_OPLATA(a).MappingName = "PRIZ_138"
        gGridFrmPS_OPLATA(a).Width = 0
        gGridFrmPS_OPLATA(a).Width_User = 0
        gGridFrmPS_OPLATA(a).Alignment = HorizontalAlignment.Left
        gGridFrmPS_OPLATA(a).Format = ""
        gGridFrmPS_OPLATA(a).Enabled = False

        ReDim Preserve gGridFrmPS_OPLATA(UBound(gGridFrmPS_OPLATA) + 1)
        a = UBound(gGridFrmPS_OPLATA) - 1
        gGridFrmPS_OPLATA(a).NPP = a
        gGridFrmPS_OPLATA(a).NPP_User = a
        ' This is the first visible column, at a = 4. HeaderText uses vbNewLine to split the
        ' caption over two lines, while HeaderText_User keeps the same words on one line with a
        ' space instead. At width 50 it is the narrowest visible column.
        gGridFrmPS_OPLATA(a).HeaderText = "№" & vbNewLine & "п/п"
        gGridFrmPS_OPLATA(a).HeaderText_User = "№ п/п"
        gGridFrmPS_OPLATA(a).MappingName = "NPP_VBK"
        gGridFrmPS_OPLATA(a).Width = 50
        gGridFrmPS_OPLATA(a).Width_User = 50
        gGridFrmPS_OPLATA(a).Alignment = HorizontalAlignment.Left
        gGridFrmPS_OPLATA(a).Format = ""
        gGridFrmPS_OPLATA(a).Enabled = True

        ReDim Preserve gGridFrmPS_OPLATA(UBound(gGridFrmPS_OPLATA) + 1)
        a = UBound(gGridFrmPS_OPLATA) - 1
        gGridFrmPS_OPLATA(a).NPP = a
        gGridFrmPS_OPLATA(a).NPP_User = a
        ' Payment date, stored in D_REFER. The format dd.MM.yyyy shows a two-digit day, a
        ' two-digit month and a four-digit year separated by dots, centred in an 80-wide column.
        gGridFrmPS_OPLATA(a).HeaderText = "Дата" & vbNewLine & "платежа"
        gGridFrmPS_OPLATA(a).HeaderText_User = "Дата платежа"
        gGridFrmPS_OPLATA(a).MappingName = "D_REFER"
        gGridFrmPS_OPLATA(a).Width = 80
        gGridFrmPS_OPLATA(a).Width_User = 80
        gGridFrmPS_OPLATA(a).Alignment = HorizontalAlignment.Center
        gGridFrmPS_OPLATA(a).Format = "dd.MM.yyyy"
        gGridFrmPS_OPLATA(a).Enabled = True

        ReDim Preserve gGridFrmPS_OPLATA(UBound(gGridFrmPS_OPLATA) + 1)
        a = UBound(gGridFrmPS_OPLATA) - 1
        gGridFrmPS_OPLATA(a).NPP = a
        gGridFrmPS_OPLATA(a).NPP_User = a
        gGridFrmPS_OPLATA(a).HeaderText = "Признак" & vbNewLine & "платежа"
        gGridFrmPS_OPLATA(a).HeaderText_User = "Признак платежа"
        ' Payment direction flag, in a 60-wide centred column with no format string.
        gGridFrmPS_OPLATA(a).MappingName = "DIRECTION"
        gGridFrmPS_OPLATA(a).Width = 60
        gGridFrmPS_OPLATA(a).Width_User = 60
        gGridFrmPS_OPLATA(a).Alignment = HorizontalAlignment.Center
        gGridFrmPS_OPLATA(a).Format = ""
        gGridFrmPS_OPLATA(a).Enabled = True

        ReDim Preserve gGridFrmPS_OPLATA(UBound(gGridFrmPS_OPLATA) + 1)
        a = UBound(gGridFrmPS_OPLATA) - 1
        gGridFrmPS_OPLATA(a).NPP = a
        gGridFrmPS_OPLATA(a).NPP_User = a
        ' The currency operation code header is split over three lines, which is why the column is
        ' 90 wide even though it holds a short code.
        gGridFrmPS_OPLATA(a).HeaderText = "Код вида" & vbNewLine & "валютной" & vbNewLine & "операции"
        gGridFrmPS_OPLATA(a).HeaderText_User = "Код вида валютной операции"
        gGridFrmPS_OPLATA(a).MappingName = "KODOP"
        gGridFrmPS_OPLATA(a).Width = 90
        gGridFrmPS_OPLATA(a).Width_User = 90
        gGridFrmPS_OPLATA(a).Alignment = HorizontalAlignment.Center
        gGridFrmPS_OPLATA(a).Format = ""
        gGridFrmPS_OPLATA(a).Enabled = True

        ReDim Preserve gGridFrmPS_OPLATA(UBound(gGridFrmPS_OPLATA) + 1)
        a = UBound(gGridFrmPS_OPLATA) - 1
        gGridFrmPS_OPLATA(a).NPP = a
        gGridFrmPS_OPLATA(a).NPP_User = a
        ' Payment currency code. It is centred like the other code columns and stands just before
        ' the amount in that currency.
        gGridFrmPS_OPLATA(a).HeaderText = "Код" & vbNewLine & "валюты" & vbNewLine & "платежа"
        gGridFrmPS_OPLATA(a).HeaderText_User = "Код валюты платежа"
        gGridFrmPS_OPLATA(a).MappingName = "VALP"
        gGridFrmPS_OPLATA(a).Width = 80
        gGridFrmPS_OPLATA(a).Width_User = 80
        gGridFrmPS_OPLATA(a).Alignment = HorizontalAlignment.Center
        gGridFrmPS_OPLATA(a).Format = ""
        gGridFrmPS_OPLATA(a).Enabled = True

        ReDim Preserve gGridFrmPS_OPLATA(UBound(gGridFrmPS_OPLATA) + 1)
        a = UBound(gGridFrmPS_OPLATA) - 1
        gGridFrmPS_OPLATA(a).NPP = a
        gGridFrmPS_OPLATA(a).NPP_User = a
        gGridFrmPS_OPLATA(a).HeaderText = "Сумма в валюте" & vbNewLine & "платежа"
        gGridFrmPS_OPLATA(a).HeaderText_User = "Сумма в валюте платежа"
        ' Amount in the payment currency. It is right-aligned so the decimals line up. "N2" shows
        ' two decimal places with group separators from the current culture, so 1234.5 appears
        ' with separators and ends in .50 or ,50.
        gGridFrmPS_OPLATA(a).MappingName = "SUMP"
        gGridFrmPS_OPLATA(a).Width = 80
        gGridFrmPS_OPLATA(a).Width_User = 80
        gGridFrmPS_OPLATA(a).Alignment = HorizontalAlignment.Right
        gGridFrmPS_OPLATA(a).Format = "N2"
        gGridFrmPS_OPLATA(a).Enabled = True

        ReDim Preserve gGridFrmPS_OPLATA(UBound(gGridFrmPS_OPLATA) + 1)
        a = UBound(gGridFrmPS_OPLATA) - 1
        gGridFrmPS_OPLATA(a).NPP = a
        gGridFrmPS_OPLATA(a).NPP_User = a
        gGridFrmPS_OPLATA(a).HeaderText = "Код валюты" & vbNewLine & "цены" & vbNewLine & "контракта"
        gGridFrmPS_OPLATA(a).HeaderText_User = "Код валюты цены контракта"
        ' Contract price currency code, paired with the SUMK amount in the next block in the same
        ' way VALP and SUMP are paired.
        gGridFrmPS_OPLATA(a).MappingName = "VALK"
        gGridFrmPS_OPLATA(a).Width = 80
        gGridFrmPS_OPLATA(a).Width_User = 80
        gGridFrmPS_OPLATA(a).Alignment = HorizontalAlignment.Center
        gGridFrmPS_OPLATA(a).Format = ""
        gGridFrmPS_OPLATA(a).Enabled = True

        ReDim Preserve gGridFrmPS_OPLATA(UBound(gGridFrmPS_OPLATA) + 1)
        a = UBound(gGridFrmPS_OPLATA) - 1
        gGridFrmPS_OPLATA(a).NPP = a
        gGridFrmPS_OPLATA(a).NPP_User = a
        gGridFrmPS_OPLATA(a).HeaderText = "Сумма в валюте" & vbNewLine & "цены" & vbNewLine & "контракта"
        gGridFrmPS_OPLATA(a).HeaderText_User = "Сумма в валюте цены контракта"
        ' Amount in the contract currency. It uses the same "N2" format and right alignment as
        ' SUMP but is 100 wide, because its header runs over three lines.
        gGridFrmPS_OPLATA(a).MappingName = "SUMK"
        gGridFrmPS_OPLATA(a).Width = 100
        gGridFrmPS_OPLATA(a).Width_User = 100
        gGridFrmPS_OPLATA(a).Alignment = HorizontalAlignment.Right
        gGridFrmPS_OPLATA(a).Format = "N2"
        gGridFrmPS_OPLATA(a).Enabled = True

        ReDim Preserve gGridFrmPS_OPLATA(UBound(gGridFrmPS_OPLATA) + 1)
        a = UBound(gGridFrmPS_OPLATA) - 1
        gGridFrmPS_OPLATA(a).NPP = a
        gGridFrmPS_OPLATA(a).NPP_User = a
        gGridFrmPS_OPLATA(a).HeaderText = "Ожидаемый" & vbNewLine & "срок"
        gGridFrmPS_OPLATA(a).HeaderText_User = "Ожидаемый срок"
        ' Expected date. It uses the same date-only format as D_REFER.
        gGridFrmPS_OPLATA(a).MappingName = "D_OZHID"
        gGridFrmPS_OPLATA(a).Width = 80
        gGridFrmPS_OPLATA(a).Width_User = 80
        gGridFrmPS_OPLATA(a).Alignment = HorizontalAlignment.Center
        gGridFrmPS_OPLATA(a).Format = "dd.MM.yyyy"
        gGridFrmPS_OPLATA(a).Enabled = True

        ReDim Preserve gGridFrmPS_OPLATA(UBound(gGridFrmPS_OPLATA) + 1)
        a = UBound(gGridFrmPS_OPLATA) - 1
        gGridFrmPS_OPLATA(a).NPP = a
        gGridFrmPS_OPLATA(a).NPP_User = a
        ' Country code of the payee's or payer's bank. The long caption is broken into three
        ' lines, and the one-line HeaderText_User keeps the original spacing around the dash.
        gGridFrmPS_OPLATA(a).HeaderText = "Код страны банка -" & vbNewLine & "получателя(отправителя)" & vbNewLine & "платежа"
        gGridFrmPS_OPLATA(a).HeaderText_User = "Код страны банка - получателя(отправителя) платежа"
        gGridFrmPS_OPLATA(a).MappingName = "KODS"
        gGridFrmPS_OPLATA(a).Width = 100
        gGridFrmPS_OPLATA(a).Width_User = 100
        gGridFrmPS_OPLATA(a).Alignment = HorizontalAlignment.Center
        gGridFrmPS_OPLATA(a).Format = ""
        gGridFrmPS_OPLATA(a).Enabled = True

        ReDim Preserve gGridFrmPS_OPLATA(UBound(gGridFrmPS_OPLATA) + 1)
        a = UBound(gGridFrmPS_OPLATA) - 1
        gGridFrmPS_OPLATA(a).NPP = a
        gGridFrmPS_OPLATA(a).NPP_User = a
        gGridFrmPS_OPLATA(a).HeaderText = "Признак" & vbNewLine & "корректировки"
        gGridFrmPS_OPLATA(a).HeaderText_User = "Признак корректировки"
        ' Correction flag, in a 60-wide column, the same width as DIRECTION.
        gGridFrmPS_OPLATA(a).MappingName = "KOR"
        gGridFrmPS_OPLATA(a).Width = 60
        gGridFrmPS_OPLATA(a).Width_User = 60
        gGridFrmPS_OPLATA(a).Alignment = HorizontalAlignment.Center
        gGridFrmPS_OPLATA(a).Format = ""
        gGridFrmPS_OPLATA(a).Enabled = True

        ReDim Preserve gGridFrmPS_OPLATA(UBound(gGridFrmPS_OPLATA) + 1)
        a = UBound(gGridFrmPS_OPLATA) - 1
        gGridFrmPS_OPLATA(a).NPP = a
        gGridFrmPS_OPLATA(a).NPP_User = a
        gGridFrmPS_OPLATA(a).HeaderText = "Код" & vbNewLine & "страны" & vbNewLine & "банка - нерезидента"
        gGridFrmPS_OPLATA(a).HeaderText_User = "Код страны банка - нерезидента"
        ' Country code of the non-resident bank, laid out like KODS.
        gGridFrmPS_OPLATA(a).MappingName = "KODS_IN_BANK"
        gGridFrmPS_OPLATA(a).Width = 100
        gGridFrmPS_OPLATA(a).Width_User = 100
        gGridFrmPS_OPLATA(a).Alignment = HorizontalAlignment.Center
        gGridFrmPS_OPLATA(a).Format = ""
        gGridFrmPS_OPLATA(a).Enabled = True

        ReDim Preserve gGridFrmPS_OPLATA(UBound(gGridFrmPS_OPLATA) + 1)
        a = UBound(gGridFrmPS_OPLATA) - 1
        gGridFrmPS_OPLATA(a).NPP = a
        gGridFrmPS_OPLATA(a).NPP_User = a
        ' HeaderText has a space before the first vbNewLine, but HeaderText_User joins the words
        ' with single spaces. The header mentions the codes 35010 and 35020, and the column is one
        ' of the two widest at 150.
        gGridFrmPS_OPLATA(a).HeaderText = "Детализация " & vbNewLine & "кодов" & vbNewLine & "35010 и 35020"
        gGridFrmPS_OPLATA(a).HeaderText_User = "Детализация кодов 35010 и 35020"
        gGridFrmPS_OPLATA(a).MappingName = "TYPE"
        gGridFrmPS_OPLATA(a).Width = 150
        gGridFrmPS_OPLATA(a).Width_User = 150
        gGridFrmPS_OPLATA(a).Alignment = HorizontalAlignment.Center
        gGridFrmPS_OPLATA(a).Format = ""
        gGridFrmPS_OPLATA(a).Enabled = True

        ReDim Preserve gGridFrmPS_OPLATA(UBound(gGridFrmPS_OPLATA) + 1)
        a = UBound(gGridFrmPS_OPLATA) - 1
        gGridFrmPS_OPLATA(a).NPP = a
        gGridFrmPS_OPLATA(a).NPP_User = a
        gGridFrmPS_OPLATA(a).HeaderText = "Детализация " & vbNewLine & "кода" & vbNewLine & "99010"
        gGridFrmPS_OPLATA(a).HeaderText_User = "Детализация кода 99010"
        ' This detail column is built the same way as TYPE (trailing space in the first header
        ' line, width 150) but maps to TYPE_99010.
        gGridFrmPS_OPLATA(a).MappingName = "TYPE_99010"
        gGridFrmPS_OPLATA(a).Width = 150
        gGridFrmPS_OPLATA(a).Width_User = 150
        gGridFrmPS_OPLATA(a).Alignment = HorizontalAlignment.Center
        gGridFrmPS_OPLATA(a).Format = ""
        gGridFrmPS_OPLATA(a).Enabled = True

        ReDim Preserve gGridFrmPS_OPLATA(UBound(gGridFrmPS_OPLATA) + 1)
        a = UBound(gGridFrmPS_OPLATA) - 1
        gGridFrmPS_OPLATA(a).NPP = a
        gGridFrmPS_OPLATA(a).NPP_User = a
        gGridFrmPS_OPLATA(a).HeaderText = "Примечание"
        gGridFrmPS_OPLATA(a).HeaderText_User = "Примечание"
        ' The note column is the only visible column with a one-line header and left alignment,
        ' suited to free text.
        gGridFrmPS_OPLATA(a).MappingName = "PRIM"
        gGridFrmPS_OPLATA(a).Width = 100
        gGridFrmPS_OPLATA(a).Width_User = 100
        gGridFrmPS_OPLATA(a).Alignment = HorizontalAlignment.Left
        gGridFrmPS_OPLATA(a).Format = ""
        gGridFrmPS_OPLATA(a).Enabled = True

        ReDim Preserve gGridFrmPS_OPLATA(UBound(gGridFrmPS_OPLATA) + 1)
        a = UBound(gGridFrmPS_OPLATA) - 1
        gGridFrmPS_OPLATA(a).NPP = a
        gGridFrmPS_OPLATA(a).NPP_User = a
        gGridFrmPS_OPLATA(a).HeaderText = "Регистрационный" & vbNewLine & "номер банка," & vbNewLine & "отразившего данные сведения в ВБК"
        gGridFrmPS_OPLATA(a).HeaderText_User = "Регистрационный номер банка, отразившего данные сведения в ВБК"
        ' Registration number of the bank that entered the record in the ВБК, in an 80-wide
        ' centred column with a three-line header.
        gGridFrmPS_OPLATA(a).MappingName = "REGNB"
        gGridFrmPS_OPLATA(a).Width = 80
        gGridFrmPS_OPLATA(a).Width_User = 80
        gGridFrmPS_OPLATA(a).Alignment = HorizontalAlignment.Center
        gGridFrmPS_OPLATA(a).Format = ""
        gGridFrmPS_OPLATA(a).Enabled = True

        ReDim Preserve gGridFrmPS_OPLATA(UBound(gGridFrmPS_OPLATA) + 1)
        a = UBound(gGridFrmPS_OPLATA) - 1
        gGridFrmPS_OPLATA(a).NPP = a
        gGridFrmPS_OPLATA(a).NPP_User = a
        gGridFrmPS_OPLATA(a).HeaderText = "Регистрационный" & vbNewLine & "номер банка," & vbNewLine & "корректировавшего данные сведения в ВБК"
        gGridFrmPS_OPLATA(a).HeaderText_User = "Регистрационный номер банка, корректировавшего данные сведения в ВБК"
        ' Same layout as REGNB, for the bank that corrected the record.
        gGridFrmPS_OPLATA(a).MappingName = "REGNB_KOR"
        gGridFrmPS_OPLATA(a).Width = 80
        gGridFrmPS_OPLATA(a).Width_User = 80
        gGridFrmPS_OPLATA(a).Alignment = HorizontalAlignment.Center
        gGridFrmPS_OPLATA(a).Format = ""
        gGridFrmPS_OPLATA(a).Enabled = True

        ReDim Preserve gGridFrmPS_OPLATA(UBound(gGridFrmPS_OPLATA) + 1)
        a = UBound(gGridFrmPS_OPLATA) - 1
        gGridFrmPS_OPLATA(a).NPP = a
        gGridFrmPS_OPLATA(a).NPP_User = a
        gGridFrmPS_OPLATA(a).HeaderText = "Дата создания" & vbNewLine & "или последней" & vbNewLine & "корректировки записи"
        gGridFrmPS_OPLATA(a).HeaderText_User = "Дата создания или последней корректировки записи"
        gGridFrmPS_OPLATA(a).MappingName = "DKOR"
        gGridFrmPS_OPLATA(a).Width = 100
        gGridFrmPS_OPLATA(a).Width_User = 100
        gGridFrmPS_OPLATA(a).Alignment = HorizontalAlignment.Center
        ' Unlike the date-only columns, this format adds HH:mm. That is hours in 24-hour form and
        ' minutes, so the creation or last-correction time is shown as well as the day.
        gGridFrmPS_OPLATA(a).Format = "dd.MM.yyyy HH:mm"
        gGridFrmPS_OPLATA(a).Enabled = True

        ReDim Preserve gGridFrmPS_OPLATA(UBound(gGridFrmPS_OPLATA) + 1)
        a = UBound(gGridFrmPS_OPLATA) - 1
        gGridFrmPS_OPLATA(a).NPP = a
        gGridFrmPS_OPLATA(a).NPP_User = a
        gGridFrmPS_OPLATA(a).HeaderText = "Дата" & vbNewLine & "приёма/загрузки" & vbNewLine & "из XML-файла"
        gGridFrmPS_OPLATA(a).HeaderText_User = "Дата приёма/загрузки из XML-файла"
        ' Date of receipt or loading from the XML file, shown with the same date-and-time format
        ' as DKOR.
        gGridFrmPS_OPLATA(a).MappingName = "D_LOAD"
        gGridFrmPS_OPLATA(a).Width = 100
        gGridFrmPS_OPLATA(a).Width_User = 100
        gGridFrmPS_OPLATA(a).Alignment = HorizontalAlignment.Center
        gGridFrmPS_OPLATA(a).Format = "dd.MM.yyyy HH:mm"
        gGridFrmPS_OPLATA(a).Enabled = True

        ReDim Preserve gGridFrmPS_OPLATA(UBound(gGridFrmPS_OPLATA) + 1)
        a = UBound(gGridFrmPS_OPLATA) - 1
        gGridFrmPS_OPLATA(a).NPP = a
        gGridFrmPS_OPLATA(a).NPP_User = a
        gGridFrmPS_OPLATA(a).HeaderText = "Источник" & vbNewLine & "XML-файла"
        gGridFrmPS_OPLATA(a).HeaderText_User = "Источник XML-файла"
        ' Source of the XML file, in a 90-wide centred column with no format string.
        gGridFrmPS_OPLATA(a).MappingName = "SRC_LOAD"
        gGridFrmPS_OPLATA(a).Width = 90
        gGridFrmPS_OPLATA(a).Width_User = 90
        gGridFrmPS_OPLATA(a).Alignment = HorizontalAlignment.Center
        gGridFrmPS_OPLATA(a).Format = ""
        gGridFrmPS_OPLATA(a).Enabled = True

        ReDim Preserve gGridFrmPS_OPLATA(UBound(gGridFrmPS_OPLATA) + 1)
        a = UBound(gGridFrmPS_OPLATA) - 1
        gGridFrmPS_OPLATA(a).NPP = a
        gGridFrmPS_OPLATA(a).NPP_User = a
        gGridFrmPS_OPLATA(a).HeaderText = "Использовать" & vbNewLine & "в расчётах" & vbNewLine & "по Договору"
        gGridFrmPS_OPLATA(a).HeaderText_User = "Использовать в расчётах по Договору"
        ' The last column, at a = 24, leaving the upper bound at 25. The 21 visible columns
        ' (indices 4 to 24) add up to a width of 1870: 50 + 80 + 60 + 90 + 80 + 80 + 80 + 100 + 80
        ' + 100 + 60 + 100 + 150 + 150 + 100 + 80 + 80 + 100 + 100 + 90 + 60.
        gGridFrmPS_OPLATA(a).MappingName = "PRIZ_USE_CALC_FOR_DOG"
        gGridFrmPS_OPLATA(a).Width = 60
        gGridFrmPS_OPLATA(a).Width_User = 60
        gGridFrmPS_OPLATA(a).Alignment = HorizontalAlignment.Center
        gGridFrmPS_OPLATA(a).Format = ""
        gGridFrmPS_OPLATA(a).Enabled = True

        ' This call comes after every block, so it receives the complete array, including the
        ' trailing slot. Any column appended after this line would not be in the array it is
        ' given. The string "FrmPS_OPLATA" is the only link between this layout and whatever that
        ' routine looks up, so renaming it separates the two.
        GetIniValuesTSForGrids("FrmPS_OPLATA", TSGrids.gGridFrmPS_OPLATA)

    End Sub

End Module
End Namespace
