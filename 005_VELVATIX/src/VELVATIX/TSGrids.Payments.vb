Namespace VELVATIX
Partial Module TSGrids
#Region "Описание таблицы на форме Оплата."
    ''' <summary>
    ''' Builds the column table of the payment grid in gGridFrmOplata and then applies saved user
    ''' settings to it. It holds 55 entries at indices 0 to 54 in definition order, followed by one
    ''' empty slot. Every _User field starts with the same value as its plain counterpart.
    ''' </summary>
    Public Sub MakeTSForGridFrmOplata()
        ' Shrinking to a single element with Preserve drops every column left from an earlier
        ' call. Calling this method again therefore rebuilds the table instead of appending a
        ' second copy. Element 0 keeps its old values until the first block overwrites them. ReDim
        ' Preserve also works when the array was never allocated.
        ReDim Preserve gGridFrmOplata(0)
        ' The initial 0 is never read, because every block assigns lUbound before use.
        Dim lUbound As Integer = 0
        ' Every block follows the same pattern: grow by one, then fill the slot just below the new
        ' upper bound. The last element therefore always keeps default values, so anything that
        ' walks the array up to UBound meets that empty entry.
        ReDim Preserve gGridFrmOplata(UBound(gGridFrmOplata) + 1)
        ' lUbound is one below the new upper bound. Each block therefore fills the slot left empty
        ' by the previous grow and leaves a fresh default slot at the end. For example, the first
        ' grow moves the bounds from 0 to 1 and fills index 0. After all 55 blocks the upper bound
        ' is 55, while indices 0 to 54 hold columns.
        lUbound = UBound(gGridFrmOplata, 1) - 1
        ' NPP is the position in the array, not a fixed setting. Inserting, removing or moving a
        ' block renumbers every column after it. NPP_User starts equal, so without saved settings
        ' the user order matches the default one.
        gGridFrmOplata(lUbound).NPP = lUbound
        gGridFrmOplata(lUbound).NPP_User = lUbound
        ' Indices 0 to 2 are key and flag columns with width 0 and Enabled False. The same pair
        ' recurs on every ID column below and on KODV, so a new column of this kind should set
        ' both.
        gGridFrmOplata(lUbound).HeaderText = "RESIDENT_ID"
        gGridFrmOplata(lUbound).HeaderText_User = "RESIDENT_ID"
        ' MappingName ties the column to a field of the bound data, and it must match that field
        ' name. HeaderText and HeaderText_User only change what is shown.
        gGridFrmOplata(lUbound).MappingName = "RESIDENT_ID"
        ' Width_User starts equal to Width, as every _User field does in this table.
        gGridFrmOplata(lUbound).Width = 0
        gGridFrmOplata(lUbound).Width_User = 0
        ' Alignment mostly follows content. Amounts and the rate are right-aligned, most codes and
        ' dates are centered, and names, numbers and notes are left-aligned.
        gGridFrmOplata(lUbound).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmOplata(lUbound).Format = ""
        ' Enabled is False only for the nine zero-width columns, at indices 0, 1, 2, 31, 32, 33,
        ' 42, 43 and 44. Every column with a nonzero width has it True.
        gGridFrmOplata(lUbound).Enabled = False

        ' Second key column, at index 1. Before this grow the upper bound is 1, with slot 0 filled
        ' and slot 1 empty. ReDim Preserve raises it to 2, so lUbound becomes 2 - 1 = 1 and this
        ' block fills the slot the first block left empty.
        ReDim Preserve gGridFrmOplata(UBound(gGridFrmOplata) + 1)
        ' The second argument 1 asks for the upper bound of the first dimension. The array has one
        ' dimension, so this equals the plain UBound used in the ReDim line just above.
        lUbound = UBound(gGridFrmOplata, 1) - 1
        gGridFrmOplata(lUbound).NPP = lUbound
        gGridFrmOplata(lUbound).NPP_User = lUbound
        gGridFrmOplata(lUbound).HeaderText = "OPL_ID"
        gGridFrmOplata(lUbound).HeaderText_User = "OPL_ID"
        gGridFrmOplata(lUbound).MappingName = "OPL_ID"
        gGridFrmOplata(lUbound).Width = 0
        gGridFrmOplata(lUbound).Width_User = 0
        gGridFrmOplata(lUbound).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmOplata(lUbound).Format = ""
        gGridFrmOplata(lUbound).Enabled = False

        ' Third and last of the leading key columns, at index 2. These three blocks take positions
        ' 0 to 2, so in the default order the first column with a nonzero width sits at position
        ' 3.
        ReDim Preserve gGridFrmOplata(UBound(gGridFrmOplata) + 1)
        lUbound = UBound(gGridFrmOplata, 1) - 1
        gGridFrmOplata(lUbound).NPP = lUbound
        gGridFrmOplata(lUbound).NPP_User = lUbound
        gGridFrmOplata(lUbound).HeaderText = "PRIZ_138"
        gGridFrmOplata(lUbound).HeaderText_User = "PRIZ_138"
        gGridFrmOplata(lUbound).MappingName = "PRIZ_138"
        gGridFrmOplata(lUbound).Width = 0
        gGridFrmOplata(lUbound).Width_User = 0
        gGridFrmOplata(lUbound).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmOplata(lUbound).Format = ""
        gGridFrmOplata(lUbound).Enabled = False

        ' Row-number column at index 3. The bounds move from 3 to 4 and lUbound is 3. This is the
        ' first block with a nonzero width and Enabled True.
        ReDim Preserve gGridFrmOplata(UBound(gGridFrmOplata) + 1)
        lUbound = UBound(gGridFrmOplata, 1) - 1
        gGridFrmOplata(lUbound).NPP = lUbound
        gGridFrmOplata(lUbound).NPP_User = lUbound
        ' HeaderText breaks the caption across lines with vbNewLine, while HeaderText_User holds
        ' the same words on one line. A caption changed in one should be changed in the other.
        gGridFrmOplata(lUbound).HeaderText = "№" & vbNewLine & "п/п"
        gGridFrmOplata(lUbound).HeaderText_User = "№ п/п"
        ' This MappingName "NPP" is the row-number data field. It is unrelated to the NPP position
        ' of this entry, which is 3.
        gGridFrmOplata(lUbound).MappingName = "NPP"
        ' Width 50 matches PRIZ_OUT at index 22. Only KOR at index 18, with width 30, is narrower
        ' among the visible columns.
        gGridFrmOplata(lUbound).Width = 50
        gGridFrmOplata(lUbound).Width_User = 50
        gGridFrmOplata(lUbound).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmOplata(lUbound).Format = ""
        gGridFrmOplata(lUbound).Enabled = True

        ' Index 4. The data field is DIRECTION while the caption reads as a payment flag. The
        ' caption can be reworded freely, but DIRECTION must stay as the field name.
        ReDim Preserve gGridFrmOplata(UBound(gGridFrmOplata) + 1)
        lUbound = UBound(gGridFrmOplata, 1) - 1
        gGridFrmOplata(lUbound).NPP = lUbound
        gGridFrmOplata(lUbound).NPP_User = lUbound
        gGridFrmOplata(lUbound).HeaderText = "Признак" & vbNewLine & "платежа"
        gGridFrmOplata(lUbound).HeaderText_User = "Признак платежа"
        gGridFrmOplata(lUbound).MappingName = "DIRECTION"
        gGridFrmOplata(lUbound).Width = 60
        gGridFrmOplata(lUbound).Width_User = 60
        gGridFrmOplata(lUbound).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmOplata(lUbound).Format = ""
        gGridFrmOplata(lUbound).Enabled = True

        ' Index 5. The account number gets no numeric format, unlike the amount columns, and is
        ' left-aligned. Its width of 150 is shared with other long identifiers such as N_PS,
        ' N_PS_OLD, N_KONTR_DOG and N_KONTR.
        ReDim Preserve gGridFrmOplata(UBound(gGridFrmOplata) + 1)
        lUbound = UBound(gGridFrmOplata, 1) - 1
        gGridFrmOplata(lUbound).NPP = lUbound
        gGridFrmOplata(lUbound).NPP_User = lUbound
        gGridFrmOplata(lUbound).HeaderText = "Номер Счёта"
        gGridFrmOplata(lUbound).HeaderText_User = "Номер Счёта"
        gGridFrmOplata(lUbound).MappingName = "N_SCHET"
        gGridFrmOplata(lUbound).Width = 150
        gGridFrmOplata(lUbound).Width_User = 150
        gGridFrmOplata(lUbound).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmOplata(lUbound).Format = ""
        gGridFrmOplata(lUbound).Enabled = True

        ' Index 6, the currency operation kind code. It is centered like the other code columns.
        ' Its width of 90 sits between the 80 of VALP and VALK and the 100 of KODS.
        ReDim Preserve gGridFrmOplata(UBound(gGridFrmOplata) + 1)
        lUbound = UBound(gGridFrmOplata, 1) - 1
        gGridFrmOplata(lUbound).NPP = lUbound
        gGridFrmOplata(lUbound).NPP_User = lUbound
        gGridFrmOplata(lUbound).HeaderText = "Код вида" & vbNewLine & "валютной" & vbNewLine & "операции"
        gGridFrmOplata(lUbound).HeaderText_User = "Код вида валютной операции"
        gGridFrmOplata(lUbound).MappingName = "KODOP"
        gGridFrmOplata(lUbound).Width = 90
        gGridFrmOplata(lUbound).Width_User = 90
        gGridFrmOplata(lUbound).Alignment = System.Windows.Forms.HorizontalAlignment.Center
        gGridFrmOplata(lUbound).Format = ""
        gGridFrmOplata(lUbound).Enabled = True

        ' Index 7. VALP opens the payment currency pair and SUMP must stay at index 8. Moving
        ' either block breaks the code-then-amount order and renumbers both.
        ReDim Preserve gGridFrmOplata(UBound(gGridFrmOplata) + 1)
        lUbound = UBound(gGridFrmOplata, 1) - 1
        gGridFrmOplata(lUbound).NPP = lUbound
        gGridFrmOplata(lUbound).NPP_User = lUbound
        gGridFrmOplata(lUbound).HeaderText = "Код" & vbNewLine & "валюты" & vbNewLine & "платежа"
        gGridFrmOplata(lUbound).HeaderText_User = "Код валюты платежа"
        gGridFrmOplata(lUbound).MappingName = "VALP"
        gGridFrmOplata(lUbound).Width = 80
        gGridFrmOplata(lUbound).Width_User = 80
        gGridFrmOplata(lUbound).Alignment = System.Windows.Forms.HorizontalAlignment.Center
        gGridFrmOplata(lUbound).Format = ""
        gGridFrmOplata(lUbound).Enabled = True

        ' Index 8. SUMP is 80 wide, narrower than the 100 given to SUMK, SUM_VAL and the two
        ' SUMK_RASP columns, although all five share N2 and right alignment.
        ReDim Preserve gGridFrmOplata(UBound(gGridFrmOplata) + 1)
        lUbound = UBound(gGridFrmOplata, 1) - 1
        gGridFrmOplata(lUbound).NPP = lUbound
        gGridFrmOplata(lUbound).NPP_User = lUbound
        gGridFrmOplata(lUbound).HeaderText = "Сумма в валюте" & vbNewLine & "платежа"
        gGridFrmOplata(lUbound).HeaderText_User = "Сумма в валюте платежа"
        gGridFrmOplata(lUbound).MappingName = "SUMP"
        gGridFrmOplata(lUbound).Width = 80
        gGridFrmOplata(lUbound).Width_User = 80
        gGridFrmOplata(lUbound).Alignment = System.Windows.Forms.HorizontalAlignment.Right
        ' N2 shows two decimals with group separators. For example, 1234.5 appears as 1,234.50
        ' under the invariant culture and as 1 234,50 under Russian culture settings. SUMK,
        ' SUM_VAL, SUMK_RASP_VOZV and SUMK_RASP_PD use the same format and are also right-aligned.
        gGridFrmOplata(lUbound).Format = "N2"
        gGridFrmOplata(lUbound).Enabled = True

        ' The payment currency pair VALP and SUMP comes before the contract currency pair VALK and
        ' SUMK. Each code column is followed by its amount.
        ReDim Preserve gGridFrmOplata(UBound(gGridFrmOplata) + 1)
        ' Index 9: after the grow the upper bound is 10, so lUbound is 9. VALK is centered and 80
        ' wide exactly like VALP, so the two currency code columns differ only in caption and
        ' MappingName.
        lUbound = UBound(gGridFrmOplata, 1) - 1
        gGridFrmOplata(lUbound).NPP = lUbound
        gGridFrmOplata(lUbound).NPP_User = lUbound
        gGridFrmOplata(lUbound).HeaderText = "Код валюты" & vbNewLine & "цены" & vbNewLine & "контракта"
        gGridFrmOplata(lUbound).HeaderText_User = "Код валюты цены контракта"
        gGridFrmOplata(lUbound).MappingName = "VALK"
        gGridFrmOplata(lUbound).Width = 80
        gGridFrmOplata(lUbound).Width_User = 80
        gGridFrmOplata(lUbound).Alignment = System.Windows.Forms.HorizontalAlignment.Center
        gGridFrmOplata(lUbound).Format = ""
        gGridFrmOplata(lUbound).Enabled = True

        ' Index 10, directly after VALK, the contract currency code this amount belongs with.
        ReDim Preserve gGridFrmOplata(UBound(gGridFrmOplata) + 1)
        lUbound = UBound(gGridFrmOplata, 1) - 1
        gGridFrmOplata(lUbound).NPP = lUbound
        gGridFrmOplata(lUbound).NPP_User = lUbound
        gGridFrmOplata(lUbound).HeaderText = "Сумма в валюте" & vbNewLine & "цены" & vbNewLine & "контракта"
        gGridFrmOplata(lUbound).HeaderText_User = "Сумма в валюте цены контракта"
        gGridFrmOplata(lUbound).MappingName = "SUMK"
        gGridFrmOplata(lUbound).Width = 100
        gGridFrmOplata(lUbound).Width_User = 100
        gGridFrmOplata(lUbound).Alignment = System.Windows.Forms.HorizontalAlignment.Right
        gGridFrmOplata(lUbound).Format = "N2"
        gGridFrmOplata(lUbound).Enabled = True

        ' Index 11. KKURS sits after both currency pairs. It and N_PS at 14 are the only two
        ' right-aligned columns without N2.
        ReDim Preserve gGridFrmOplata(UBound(gGridFrmOplata) + 1)
        lUbound = UBound(gGridFrmOplata, 1) - 1
        gGridFrmOplata(lUbound).NPP = lUbound
        gGridFrmOplata(lUbound).NPP_User = lUbound
        gGridFrmOplata(lUbound).HeaderText = "Кросс-курс"
        gGridFrmOplata(lUbound).HeaderText_User = "Кросс-курс"
        gGridFrmOplata(lUbound).MappingName = "KKURS"
        gGridFrmOplata(lUbound).Width = 80
        gGridFrmOplata(lUbound).Width_User = 80
        gGridFrmOplata(lUbound).Alignment = System.Windows.Forms.HorizontalAlignment.Right
        ' The cross rate is right-aligned like the amounts but gets no format string, so it is not
        ' cut to two decimals here.
        gGridFrmOplata(lUbound).Format = ""
        gGridFrmOplata(lUbound).Enabled = True

        ' Index 12. KODS is centered and 100 wide. The other country code, KODS_IN_BANK at index
        ' 30, has the same width but is left-aligned.
        ReDim Preserve gGridFrmOplata(UBound(gGridFrmOplata) + 1)
        lUbound = UBound(gGridFrmOplata, 1) - 1
        gGridFrmOplata(lUbound).NPP = lUbound
        gGridFrmOplata(lUbound).NPP_User = lUbound
        gGridFrmOplata(lUbound).HeaderText = "Код страны банка -" & vbNewLine & "получателя (отправителя)" & vbNewLine & "платежа"
        gGridFrmOplata(lUbound).HeaderText_User = "Код страны банка - получателя (отправителя) платежа"
        gGridFrmOplata(lUbound).MappingName = "KODS"
        gGridFrmOplata(lUbound).Width = 100
        gGridFrmOplata(lUbound).Width_User = 100
        gGridFrmOplata(lUbound).Alignment = System.Windows.Forms.HorizontalAlignment.Center
        gGridFrmOplata(lUbound).Format = ""
        gGridFrmOplata(lUbound).Enabled = True

        ' Index 13. NAMEP and NAMEP_DOG at 28 are the two widest columns, both 200 and
        ' left-aligned. Going by the captions, this one names the payment's recipient or sender,
        ' and the one at 28 names the counterparty under the contract.
        ReDim Preserve gGridFrmOplata(UBound(gGridFrmOplata) + 1)
        lUbound = UBound(gGridFrmOplata, 1) - 1
        gGridFrmOplata(lUbound).NPP = lUbound
        gGridFrmOplata(lUbound).NPP_User = lUbound
        gGridFrmOplata(lUbound).HeaderText = "Наименование" & vbNewLine & "получателя (отправителя)" & vbNewLine & "платежа"
        gGridFrmOplata(lUbound).HeaderText_User = "Наименование получателя (отправителя) платежа"
        gGridFrmOplata(lUbound).MappingName = "NAMEP"
        gGridFrmOplata(lUbound).Width = 200
        gGridFrmOplata(lUbound).Width_User = 200
        gGridFrmOplata(lUbound).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmOplata(lUbound).Format = ""
        gGridFrmOplata(lUbound).Enabled = True

        ' Index 14. N_PS is right-aligned while N_PS_OLD right after it is left-aligned. Both are
        ' 150 wide and have no format string.
        ReDim Preserve gGridFrmOplata(UBound(gGridFrmOplata) + 1)
        lUbound = UBound(gGridFrmOplata, 1) - 1
        gGridFrmOplata(lUbound).NPP = lUbound
        gGridFrmOplata(lUbound).NPP_User = lUbound
        gGridFrmOplata(lUbound).HeaderText = "Номер ПС"
        gGridFrmOplata(lUbound).HeaderText_User = "Номер ПС"
        gGridFrmOplata(lUbound).MappingName = "N_PS"
        gGridFrmOplata(lUbound).Width = 150
        gGridFrmOplata(lUbound).Width_User = 150
        gGridFrmOplata(lUbound).Alignment = System.Windows.Forms.HorizontalAlignment.Right
        gGridFrmOplata(lUbound).Format = ""
        gGridFrmOplata(lUbound).Enabled = True

        ' Index 15, directly after N_PS. The two differ only in alignment, caption and data field.
        ReDim Preserve gGridFrmOplata(UBound(gGridFrmOplata) + 1)
        lUbound = UBound(gGridFrmOplata, 1) - 1
        gGridFrmOplata(lUbound).NPP = lUbound
        gGridFrmOplata(lUbound).NPP_User = lUbound
        gGridFrmOplata(lUbound).HeaderText = "Номер ПС," & vbNewLine & "оформленного" & vbNewLine & "до 18 июня 2004 г"
        gGridFrmOplata(lUbound).HeaderText_User = "Номер ПС, оформленного до 18 июня 2004 г"
        gGridFrmOplata(lUbound).MappingName = "N_PS_OLD"
        gGridFrmOplata(lUbound).Width = 150
        gGridFrmOplata(lUbound).Width_User = 150
        gGridFrmOplata(lUbound).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmOplata(lUbound).Format = ""
        gGridFrmOplata(lUbound).Enabled = True

        ' Index 16, the first date column. The bounds move from 16 to 17. D_REFER is followed by
        ' N_REFER at 17, the same date-then-number order that D_PLAT and N_PLAT keep at 20 and 21.
        ReDim Preserve gGridFrmOplata(UBound(gGridFrmOplata) + 1)
        lUbound = UBound(gGridFrmOplata, 1) - 1
        gGridFrmOplata(lUbound).NPP = lUbound
        gGridFrmOplata(lUbound).NPP_User = lUbound
        gGridFrmOplata(lUbound).HeaderText = "Дата" & vbNewLine & "платежа"
        gGridFrmOplata(lUbound).HeaderText_User = "Дата платежа"
        gGridFrmOplata(lUbound).MappingName = "D_REFER"
        gGridFrmOplata(lUbound).Width = 80
        gGridFrmOplata(lUbound).Width_User = 80
        gGridFrmOplata(lUbound).Alignment = System.Windows.Forms.HorizontalAlignment.Center
        ' All date-only columns share this format: day, month and four-digit year separated by
        ' dots, with no time part. These are D_REFER, D_OZHID, D_PLAT, D_KONTR_DOG and D_VAL, each
        ' centered.
        gGridFrmOplata(lUbound).Format = "dd.MM.yyyy"
        gGridFrmOplata(lUbound).Enabled = True

        ' Index 17. The reference number matches the date beside it in width, 80, but is
        ' left-aligned rather than centered.
        ReDim Preserve gGridFrmOplata(UBound(gGridFrmOplata) + 1)
        lUbound = UBound(gGridFrmOplata, 1) - 1
        gGridFrmOplata(lUbound).NPP = lUbound
        gGridFrmOplata(lUbound).NPP_User = lUbound
        gGridFrmOplata(lUbound).HeaderText = "Номер" & vbNewLine & "референса"
        gGridFrmOplata(lUbound).HeaderText_User = "Номер референса"
        gGridFrmOplata(lUbound).MappingName = "N_REFER"
        gGridFrmOplata(lUbound).Width = 80
        gGridFrmOplata(lUbound).Width_User = 80
        gGridFrmOplata(lUbound).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmOplata(lUbound).Format = ""
        gGridFrmOplata(lUbound).Enabled = True

        ' Index 18. KOR has the smallest nonzero width in the table, 30, and is centered.
        ReDim Preserve gGridFrmOplata(UBound(gGridFrmOplata) + 1)
        lUbound = UBound(gGridFrmOplata, 1) - 1
        gGridFrmOplata(lUbound).NPP = lUbound
        gGridFrmOplata(lUbound).NPP_User = lUbound
        gGridFrmOplata(lUbound).HeaderText = "Признак" & vbNewLine & "корректировки"
        gGridFrmOplata(lUbound).HeaderText_User = "Признак корректировки"
        gGridFrmOplata(lUbound).MappingName = "KOR"
        gGridFrmOplata(lUbound).Width = 30
        gGridFrmOplata(lUbound).Width_User = 30
        gGridFrmOplata(lUbound).Alignment = System.Windows.Forms.HorizontalAlignment.Center
        gGridFrmOplata(lUbound).Format = ""
        gGridFrmOplata(lUbound).Enabled = True

        ' Index 19. D_OZHID is the second of the five date-only columns. It uses the same format
        ' and width of 80 as D_REFER.
        ReDim Preserve gGridFrmOplata(UBound(gGridFrmOplata) + 1)
        lUbound = UBound(gGridFrmOplata, 1) - 1
        gGridFrmOplata(lUbound).NPP = lUbound
        gGridFrmOplata(lUbound).NPP_User = lUbound
        gGridFrmOplata(lUbound).HeaderText = "Ожидаемый" & vbNewLine & "срок"
        gGridFrmOplata(lUbound).HeaderText_User = "Ожидаемый срок"
        gGridFrmOplata(lUbound).MappingName = "D_OZHID"
        gGridFrmOplata(lUbound).Width = 80
        gGridFrmOplata(lUbound).Width_User = 80
        gGridFrmOplata(lUbound).Alignment = System.Windows.Forms.HorizontalAlignment.Center
        gGridFrmOplata(lUbound).Format = "dd.MM.yyyy"
        gGridFrmOplata(lUbound).Enabled = True

        ' Index 20. D_PLAT is the only date-only column 90 wide. D_REFER, D_OZHID, D_KONTR_DOG and
        ' D_VAL are 80.
        ReDim Preserve gGridFrmOplata(UBound(gGridFrmOplata) + 1)
        lUbound = UBound(gGridFrmOplata, 1) - 1
        gGridFrmOplata(lUbound).NPP = lUbound
        gGridFrmOplata(lUbound).NPP_User = lUbound
        gGridFrmOplata(lUbound).HeaderText = "Дата" & vbNewLine & "платёжного" & vbNewLine & "поручения"
        gGridFrmOplata(lUbound).HeaderText_User = "Дата платёжного поручения"
        gGridFrmOplata(lUbound).MappingName = "D_PLAT"
        gGridFrmOplata(lUbound).Width = 90
        gGridFrmOplata(lUbound).Width_User = 90
        gGridFrmOplata(lUbound).Alignment = System.Windows.Forms.HorizontalAlignment.Center
        gGridFrmOplata(lUbound).Format = "dd.MM.yyyy"
        gGridFrmOplata(lUbound).Enabled = True

        ' Index 21. N_PLAT is left-aligned and 100 wide with no format, and pairs with the D_PLAT
        ' date just before it.
        ReDim Preserve gGridFrmOplata(UBound(gGridFrmOplata) + 1)
        lUbound = UBound(gGridFrmOplata, 1) - 1
        gGridFrmOplata(lUbound).NPP = lUbound
        gGridFrmOplata(lUbound).NPP_User = lUbound
        gGridFrmOplata(lUbound).HeaderText = "Номер" & vbNewLine & "платёжного" & vbNewLine & "поручения"
        gGridFrmOplata(lUbound).HeaderText_User = "Номер платёжного поручения"
        gGridFrmOplata(lUbound).MappingName = "N_PLAT"
        gGridFrmOplata(lUbound).Width = 100
        gGridFrmOplata(lUbound).Width_User = 100
        gGridFrmOplata(lUbound).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmOplata(lUbound).Format = ""
        gGridFrmOplata(lUbound).Enabled = True

        ' Index 22. The captions of both PRIZ_OUT and KOR at 18 start with the same word, yet
        ' PRIZ_OUT is left-aligned and KOR centered. PRIZ_138, another field with the same prefix
        ' in its name, is a hidden key column at index 2.
        ReDim Preserve gGridFrmOplata(UBound(gGridFrmOplata) + 1)
        lUbound = UBound(gGridFrmOplata, 1) - 1
        gGridFrmOplata(lUbound).NPP = lUbound
        gGridFrmOplata(lUbound).NPP_User = lUbound
        gGridFrmOplata(lUbound).HeaderText = "Признак" & vbNewLine & "проведения расчётов" & vbNewLine & "через иностранные банки"
        gGridFrmOplata(lUbound).HeaderText_User = "Признак проведения расчётов через иностранные банки"
        gGridFrmOplata(lUbound).MappingName = "PRIZ_OUT"
        gGridFrmOplata(lUbound).Width = 50
        gGridFrmOplata(lUbound).Width_User = 50
        gGridFrmOplata(lUbound).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmOplata(lUbound).Format = ""
        gGridFrmOplata(lUbound).Enabled = True

        ' Index 23. TYPE and TYPE_99010 at 24 are both 150 wide and left-aligned. The code numbers
        ' in their captions are display text only, and MappingName alone links each column to its
        ' field.
        ReDim Preserve gGridFrmOplata(UBound(gGridFrmOplata) + 1)
        lUbound = UBound(gGridFrmOplata, 1) - 1
        gGridFrmOplata(lUbound).NPP = lUbound
        gGridFrmOplata(lUbound).NPP_User = lUbound
        gGridFrmOplata(lUbound).HeaderText = "Детализация " & vbNewLine & "кодов" & vbNewLine & "35010 и 35020"
        gGridFrmOplata(lUbound).HeaderText_User = "Детализация кодов 35010 и 35020"
        gGridFrmOplata(lUbound).MappingName = "TYPE"
        gGridFrmOplata(lUbound).Width = 150
        gGridFrmOplata(lUbound).Width_User = 150
        gGridFrmOplata(lUbound).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmOplata(lUbound).Format = ""
        gGridFrmOplata(lUbound).Enabled = True

        ' Index 24. The bounds move from 24 to 25, so lUbound is 24.
        ReDim Preserve gGridFrmOplata(UBound(gGridFrmOplata) + 1)
        lUbound = UBound(gGridFrmOplata, 1) - 1
        gGridFrmOplata(lUbound).NPP = lUbound
        gGridFrmOplata(lUbound).NPP_User = lUbound
        gGridFrmOplata(lUbound).HeaderText = "Детализация " & vbNewLine & "кода" & vbNewLine & "99010"
        gGridFrmOplata(lUbound).HeaderText_User = "Детализация кода 99010"
        gGridFrmOplata(lUbound).MappingName = "TYPE_99010"
        gGridFrmOplata(lUbound).Width = 150
        gGridFrmOplata(lUbound).Width_User = 150
        gGridFrmOplata(lUbound).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmOplata(lUbound).Format = ""
        gGridFrmOplata(lUbound).Enabled = True

        ' Index 25. VID_KONTR_DOG starts the contract group, which holds kind, number, date and
        ' counterparty name at 25 to 28 in that order.
        ReDim Preserve gGridFrmOplata(UBound(gGridFrmOplata) + 1)
        lUbound = UBound(gGridFrmOplata, 1) - 1
        gGridFrmOplata(lUbound).NPP = lUbound
        gGridFrmOplata(lUbound).NPP_User = lUbound
        gGridFrmOplata(lUbound).HeaderText = "Вид" & vbNewLine & "договора"
        gGridFrmOplata(lUbound).HeaderText_User = "Вид договора"
        gGridFrmOplata(lUbound).MappingName = "VID_KONTR_DOG"
        gGridFrmOplata(lUbound).Width = 60
        gGridFrmOplata(lUbound).Width_User = 60
        gGridFrmOplata(lUbound).Alignment = System.Windows.Forms.HorizontalAlignment.Center
        gGridFrmOplata(lUbound).Format = ""
        gGridFrmOplata(lUbound).Enabled = True

        ' Index 26. The contract number is 150 wide and left-aligned like N_SCHET and N_PS_OLD.
        ReDim Preserve gGridFrmOplata(UBound(gGridFrmOplata) + 1)
        lUbound = UBound(gGridFrmOplata, 1) - 1
        gGridFrmOplata(lUbound).NPP = lUbound
        gGridFrmOplata(lUbound).NPP_User = lUbound
        gGridFrmOplata(lUbound).HeaderText = "Номер" & vbNewLine & "договора"
        gGridFrmOplata(lUbound).HeaderText_User = "Номер договора"
        gGridFrmOplata(lUbound).MappingName = "N_KONTR_DOG"
        gGridFrmOplata(lUbound).Width = 150
        gGridFrmOplata(lUbound).Width_User = 150
        gGridFrmOplata(lUbound).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmOplata(lUbound).Format = ""
        gGridFrmOplata(lUbound).Enabled = True

        ' Index 27. The contract date, third in the contract group, uses the shared date-only
        ' format and width 80.
        ReDim Preserve gGridFrmOplata(UBound(gGridFrmOplata) + 1)
        lUbound = UBound(gGridFrmOplata, 1) - 1
        gGridFrmOplata(lUbound).NPP = lUbound
        gGridFrmOplata(lUbound).NPP_User = lUbound
        gGridFrmOplata(lUbound).HeaderText = "Дата" & vbNewLine & "договора"
        gGridFrmOplata(lUbound).HeaderText_User = "Дата договора"
        gGridFrmOplata(lUbound).MappingName = "D_KONTR_DOG"
        gGridFrmOplata(lUbound).Width = 80
        gGridFrmOplata(lUbound).Width_User = 80
        gGridFrmOplata(lUbound).Alignment = System.Windows.Forms.HorizontalAlignment.Center
        gGridFrmOplata(lUbound).Format = "dd.MM.yyyy"
        gGridFrmOplata(lUbound).Enabled = True

        ' Index 28, last of the contract group. Together with NAMEP at 13 it is one of the two
        ' 200-wide columns.
        ReDim Preserve gGridFrmOplata(UBound(gGridFrmOplata) + 1)
        lUbound = UBound(gGridFrmOplata, 1) - 1
        gGridFrmOplata(lUbound).NPP = lUbound
        gGridFrmOplata(lUbound).NPP_User = lUbound
        gGridFrmOplata(lUbound).HeaderText = "Наименование" & vbNewLine & "иностранного" & vbNewLine & "контрагента по договору"
        gGridFrmOplata(lUbound).HeaderText_User = "Наименование иностранного контрагента по договору"
        gGridFrmOplata(lUbound).MappingName = "NAMEP_DOG"
        gGridFrmOplata(lUbound).Width = 200
        gGridFrmOplata(lUbound).Width_User = 200
        gGridFrmOplata(lUbound).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmOplata(lUbound).Format = ""
        gGridFrmOplata(lUbound).Enabled = True

        ' Index 29. PRIM is one of three note columns, along with PRIM_USLUG at 39 and PRIM_BANK
        ' at 40. PRIM is 100 wide while the other two are 150.
        ReDim Preserve gGridFrmOplata(UBound(gGridFrmOplata) + 1)
        lUbound = UBound(gGridFrmOplata, 1) - 1
        gGridFrmOplata(lUbound).NPP = lUbound
        gGridFrmOplata(lUbound).NPP_User = lUbound
        gGridFrmOplata(lUbound).HeaderText = "Примечание" & vbNewLine & "(для ВБК)"
        gGridFrmOplata(lUbound).HeaderText_User = "Примечание (для ВБК)"
        gGridFrmOplata(lUbound).MappingName = "PRIM"
        gGridFrmOplata(lUbound).Width = 100
        gGridFrmOplata(lUbound).Width_User = 100
        gGridFrmOplata(lUbound).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmOplata(lUbound).Format = ""
        gGridFrmOplata(lUbound).Enabled = True

        ' Index 30, the last visible column before the hidden run at 31 to 33.
        ReDim Preserve gGridFrmOplata(UBound(gGridFrmOplata) + 1)
        lUbound = UBound(gGridFrmOplata, 1) - 1
        gGridFrmOplata(lUbound).NPP = lUbound
        gGridFrmOplata(lUbound).NPP_User = lUbound
        gGridFrmOplata(lUbound).HeaderText = "Код" & vbNewLine & "страны" & vbNewLine & "банка - нерезидента"
        gGridFrmOplata(lUbound).HeaderText_User = "Код страны банка - нерезидента"
        gGridFrmOplata(lUbound).MappingName = "KODS_IN_BANK"
        gGridFrmOplata(lUbound).Width = 100
        gGridFrmOplata(lUbound).Width_User = 100
        gGridFrmOplata(lUbound).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmOplata(lUbound).Format = ""
        gGridFrmOplata(lUbound).Enabled = True

        ' After the thirty-one blocks for indices 0 to 30 the upper bound is 31. This grow raises
        ' it to 32, so lUbound is 31 and SCHET_ID lands at index 31.
        ReDim Preserve gGridFrmOplata(UBound(gGridFrmOplata) + 1)
        lUbound = UBound(gGridFrmOplata, 1) - 1
        gGridFrmOplata(lUbound).NPP = lUbound
        gGridFrmOplata(lUbound).NPP_User = lUbound
        ' Indices 31 to 33 are key columns placed between visible ones. They still take positions,
        ' so the next visible column gets NPP 34.
        gGridFrmOplata(lUbound).HeaderText = "SCHET_ID"
        gGridFrmOplata(lUbound).HeaderText_User = "SCHET_ID"
        gGridFrmOplata(lUbound).MappingName = "SCHET_ID"
        gGridFrmOplata(lUbound).Width = 0
        gGridFrmOplata(lUbound).Width_User = 0
        gGridFrmOplata(lUbound).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmOplata(lUbound).Format = ""
        gGridFrmOplata(lUbound).Enabled = False

        ' Index 32. This key column is set up exactly like SCHET_ID, with the caption equal to
        ' MappingName, width 0 and Enabled False.
        ReDim Preserve gGridFrmOplata(UBound(gGridFrmOplata) + 1)
        lUbound = UBound(gGridFrmOplata, 1) - 1
        gGridFrmOplata(lUbound).NPP = lUbound
        gGridFrmOplata(lUbound).NPP_User = lUbound
        gGridFrmOplata(lUbound).HeaderText = "PARTNER_ID"
        gGridFrmOplata(lUbound).HeaderText_User = "PARTNER_ID"
        gGridFrmOplata(lUbound).MappingName = "PARTNER_ID"
        gGridFrmOplata(lUbound).Width = 0
        gGridFrmOplata(lUbound).Width_User = 0
        gGridFrmOplata(lUbound).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmOplata(lUbound).Format = ""
        gGridFrmOplata(lUbound).Enabled = False

        ' Index 33. Removing any of the three hidden blocks at 31 to 33 would move every later
        ' column, starting with VID_USLUG, one position lower.
        ReDim Preserve gGridFrmOplata(UBound(gGridFrmOplata) + 1)
        lUbound = UBound(gGridFrmOplata, 1) - 1
        gGridFrmOplata(lUbound).NPP = lUbound
        gGridFrmOplata(lUbound).NPP_User = lUbound
        gGridFrmOplata(lUbound).HeaderText = "IN_PART_BANK_ID"
        gGridFrmOplata(lUbound).HeaderText_User = "IN_PART_BANK_ID"
        gGridFrmOplata(lUbound).MappingName = "IN_PART_BANK_ID"
        gGridFrmOplata(lUbound).Width = 0
        gGridFrmOplata(lUbound).Width_User = 0
        gGridFrmOplata(lUbound).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmOplata(lUbound).Format = ""
        gGridFrmOplata(lUbound).Enabled = False

        ' Index 34. VID_USLUG and VID_DIRECTION at 35 form a pair for works and services payments,
        ' going by their captions. Each is 150 wide with a three-line caption.
        ReDim Preserve gGridFrmOplata(UBound(gGridFrmOplata) + 1)
        lUbound = UBound(gGridFrmOplata, 1) - 1
        gGridFrmOplata(lUbound).NPP = lUbound
        gGridFrmOplata(lUbound).NPP_User = lUbound
        gGridFrmOplata(lUbound).HeaderText = "Код вида работ," & vbNewLine & "услуг, результатов" & vbNewLine & "интеллектуальной деятельности"
        gGridFrmOplata(lUbound).HeaderText_User = "Код вида работ, услуг, результатов интеллектуальной деятельности"
        gGridFrmOplata(lUbound).MappingName = "VID_USLUG"
        gGridFrmOplata(lUbound).Width = 150
        gGridFrmOplata(lUbound).Width_User = 150
        gGridFrmOplata(lUbound).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmOplata(lUbound).Format = ""
        gGridFrmOplata(lUbound).Enabled = True

        ' Index 35. Its HeaderText is the longest caption in the table, and HeaderText_User joins
        ' the same three lines into one.
        ReDim Preserve gGridFrmOplata(UBound(gGridFrmOplata) + 1)
        lUbound = UBound(gGridFrmOplata, 1) - 1
        gGridFrmOplata(lUbound).NPP = lUbound
        gGridFrmOplata(lUbound).NPP_User = lUbound
        gGridFrmOplata(lUbound).HeaderText = "Направление платежа" & vbNewLine & "при оплате работ, услуг," & vbNewLine & "результатов интеллектуальной деятельности"
        gGridFrmOplata(lUbound).HeaderText_User = "Направление платежа при оплате работ, услуг, результатов интеллектуальной деятельности"
        gGridFrmOplata(lUbound).MappingName = "VID_DIRECTION"
        gGridFrmOplata(lUbound).Width = 150
        gGridFrmOplata(lUbound).Width_User = 150
        gGridFrmOplata(lUbound).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmOplata(lUbound).Format = ""
        gGridFrmOplata(lUbound).Enabled = True

        ' Index 36. D_VAL is the fifth and last date-only column. D_LOAD at 50 also shows time and
        ' so has its own format.
        ReDim Preserve gGridFrmOplata(UBound(gGridFrmOplata) + 1)
        lUbound = UBound(gGridFrmOplata, 1) - 1
        gGridFrmOplata(lUbound).NPP = lUbound
        gGridFrmOplata(lUbound).NPP_User = lUbound
        gGridFrmOplata(lUbound).HeaderText = "Дата" & vbNewLine & "валютирования"
        gGridFrmOplata(lUbound).HeaderText_User = "Дата валютирования"
        gGridFrmOplata(lUbound).MappingName = "D_VAL"
        gGridFrmOplata(lUbound).Width = 80
        gGridFrmOplata(lUbound).Width_User = 80
        gGridFrmOplata(lUbound).Alignment = System.Windows.Forms.HorizontalAlignment.Center
        gGridFrmOplata(lUbound).Format = "dd.MM.yyyy"
        gGridFrmOplata(lUbound).Enabled = True

        ReDim Preserve gGridFrmOplata(UBound(gGridFrmOplata) + 1)
        lUbound = UBound(gGridFrmOplata, 1) - 1
        gGridFrmOplata(lUbound).NPP = lUbound
        gGridFrmOplata(lUbound).NPP_User = lUbound
        ' KOD_VAL here and KODV at index 44 are separate data fields, and only KOD_VAL has a
        ' nonzero width. VALP and VALK are further separate currency codes, so the MappingName is
        ' what tells them apart.
        gGridFrmOplata(lUbound).HeaderText = "Код валюты" & vbNewLine & "корреспондентского" & vbNewLine & "счёта"
        gGridFrmOplata(lUbound).HeaderText_User = "Код валюты корреспондентского счёта"
        gGridFrmOplata(lUbound).MappingName = "KOD_VAL"
        gGridFrmOplata(lUbound).Width = 80
        gGridFrmOplata(lUbound).Width_User = 80
        gGridFrmOplata(lUbound).Alignment = System.Windows.Forms.HorizontalAlignment.Center
        gGridFrmOplata(lUbound).Format = ""
        gGridFrmOplata(lUbound).Enabled = True

        ' Index 38. SUM_VAL follows KOD_VAL at 37 as the amount in the correspondent account
        ' currency. It is the third code-then-amount pair, after VALP with SUMP and VALK with
        ' SUMK.
        ReDim Preserve gGridFrmOplata(UBound(gGridFrmOplata) + 1)
        lUbound = UBound(gGridFrmOplata, 1) - 1
        gGridFrmOplata(lUbound).NPP = lUbound
        gGridFrmOplata(lUbound).NPP_User = lUbound
        gGridFrmOplata(lUbound).HeaderText = "Сумма в валюте" & vbNewLine & "корреспондентского" & vbNewLine & "счета"
        gGridFrmOplata(lUbound).HeaderText_User = "Сумма в валюте корреспондентского счета"""
        gGridFrmOplata(lUbound).MappingName = "SUM_VAL"
        gGridFrmOplata(lUbound).Width = 100
        gGridFrmOplata(lUbound).Width_User = 100
        gGridFrmOplata(lUbound).Alignment = System.Windows.Forms.HorizontalAlignment.Right
        gGridFrmOplata(lUbound).Format = "N2"
        gGridFrmOplata(lUbound).Enabled = True

        ' Index 39. PRIM_USLUG is 150 wide and left-aligned, matching PRIM_BANK at 40.
        ReDim Preserve gGridFrmOplata(UBound(gGridFrmOplata) + 1)
        lUbound = UBound(gGridFrmOplata, 1) - 1
        gGridFrmOplata(lUbound).NPP = lUbound
        gGridFrmOplata(lUbound).NPP_User = lUbound
        gGridFrmOplata(lUbound).HeaderText = "Примечание" & vbNewLine & "(оплата работ, услуг," & vbNewLine & "результатов интеллектуальной деятельности)"
        gGridFrmOplata(lUbound).HeaderText_User = "Примечание (оплата работ, услуг, результатов интеллектуальной деятельности)"
        gGridFrmOplata(lUbound).MappingName = "PRIM_USLUG"
        gGridFrmOplata(lUbound).Width = 150
        gGridFrmOplata(lUbound).Width_User = 150
        gGridFrmOplata(lUbound).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmOplata(lUbound).Format = ""
        gGridFrmOplata(lUbound).Enabled = True

        ' Index 40, the second of the two 150-wide note columns.
        ReDim Preserve gGridFrmOplata(UBound(gGridFrmOplata) + 1)
        lUbound = UBound(gGridFrmOplata, 1) - 1
        gGridFrmOplata(lUbound).NPP = lUbound
        gGridFrmOplata(lUbound).NPP_User = lUbound
        gGridFrmOplata(lUbound).HeaderText = "Примечание" & vbNewLine & "(для нужд Участника ВЭД)" & vbNewLine
        gGridFrmOplata(lUbound).HeaderText_User = "Примечание (для нужд Участника ВЭД)"
        gGridFrmOplata(lUbound).MappingName = "PRIM_BANK"
        gGridFrmOplata(lUbound).Width = 150
        gGridFrmOplata(lUbound).Width_User = 150
        gGridFrmOplata(lUbound).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmOplata(lUbound).Format = ""
        gGridFrmOplata(lUbound).Enabled = True

        ' Index 41. KONTR_SROK gets no date format, unlike D_OZHID at 19, whose caption also names
        ' a term. It is left-aligned and 150 wide like the notes before it.
        ReDim Preserve gGridFrmOplata(UBound(gGridFrmOplata) + 1)
        lUbound = UBound(gGridFrmOplata, 1) - 1
        gGridFrmOplata(lUbound).NPP = lUbound
        gGridFrmOplata(lUbound).NPP_User = lUbound
        gGridFrmOplata(lUbound).HeaderText = "Контрактный" & vbNewLine & "срок" & vbNewLine & "по платежу"
        gGridFrmOplata(lUbound).HeaderText_User = "Контрактный срок по платежу"
        gGridFrmOplata(lUbound).MappingName = "KONTR_SROK"
        gGridFrmOplata(lUbound).Width = 150
        gGridFrmOplata(lUbound).Width_User = 150
        gGridFrmOplata(lUbound).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmOplata(lUbound).Format = ""
        gGridFrmOplata(lUbound).Enabled = True

        ' Indices 42 to 44 (PS_ID, BANK_ID and KODV) form the second run of zero-width columns.
        ' NAMEB follows at 45.
        ReDim Preserve gGridFrmOplata(UBound(gGridFrmOplata) + 1)
        ' The bounds move from 42 to 43, so PS_ID lands at index 42.
        lUbound = UBound(gGridFrmOplata, 1) - 1
        gGridFrmOplata(lUbound).NPP = lUbound
        gGridFrmOplata(lUbound).NPP_User = lUbound
        gGridFrmOplata(lUbound).HeaderText = "PS_ID"
        gGridFrmOplata(lUbound).HeaderText_User = "PS_ID"
        gGridFrmOplata(lUbound).MappingName = "PS_ID"
        gGridFrmOplata(lUbound).Width = 0
        gGridFrmOplata(lUbound).Width_User = 0
        gGridFrmOplata(lUbound).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmOplata(lUbound).Format = ""
        gGridFrmOplata(lUbound).Enabled = False

        ' Index 43. Like every key column except KODV, its caption is the field name itself.
        ReDim Preserve gGridFrmOplata(UBound(gGridFrmOplata) + 1)
        lUbound = UBound(gGridFrmOplata, 1) - 1
        gGridFrmOplata(lUbound).NPP = lUbound
        gGridFrmOplata(lUbound).NPP_User = lUbound
        gGridFrmOplata(lUbound).HeaderText = "BANK_ID"
        gGridFrmOplata(lUbound).HeaderText_User = "BANK_ID"
        gGridFrmOplata(lUbound).MappingName = "BANK_ID"
        gGridFrmOplata(lUbound).Width = 0
        gGridFrmOplata(lUbound).Width_User = 0
        gGridFrmOplata(lUbound).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmOplata(lUbound).Format = ""
        gGridFrmOplata(lUbound).Enabled = False

        ' KODV has a readable caption but is set up like the key columns, with width 0 and Enabled
        ' False.
        ReDim Preserve gGridFrmOplata(UBound(gGridFrmOplata) + 1)
        lUbound = UBound(gGridFrmOplata, 1) - 1
        gGridFrmOplata(lUbound).NPP = lUbound
        gGridFrmOplata(lUbound).NPP_User = lUbound
        gGridFrmOplata(lUbound).HeaderText = "Код валюты счёта"
        gGridFrmOplata(lUbound).HeaderText_User = "Код валюты счёта"
        gGridFrmOplata(lUbound).MappingName = "KODV"
        gGridFrmOplata(lUbound).Width = 0
        gGridFrmOplata(lUbound).Width_User = 0
        gGridFrmOplata(lUbound).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmOplata(lUbound).Format = ""
        gGridFrmOplata(lUbound).Enabled = False

        ' Index 45. NAMEB and NAMEB_S at 46 are both 180 wide and left-aligned, which keeps the
        ' full and short bank names side by side.
        ReDim Preserve gGridFrmOplata(UBound(gGridFrmOplata) + 1)
        lUbound = UBound(gGridFrmOplata, 1) - 1
        gGridFrmOplata(lUbound).NPP = lUbound
        gGridFrmOplata(lUbound).NPP_User = lUbound
        gGridFrmOplata(lUbound).HeaderText = "Полное" & vbNewLine & "наименование" & vbNewLine & "Уполномоченного Банка"
        gGridFrmOplata(lUbound).HeaderText_User = "Полное наименование Уполномоченного Банка"
        gGridFrmOplata(lUbound).MappingName = "NAMEB"
        gGridFrmOplata(lUbound).Width = 180
        gGridFrmOplata(lUbound).Width_User = 180
        gGridFrmOplata(lUbound).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmOplata(lUbound).Format = ""
        gGridFrmOplata(lUbound).Enabled = True

        ' Index 46. It is the second 180-wide column and shares every setting with NAMEB except
        ' caption and field.
        ReDim Preserve gGridFrmOplata(UBound(gGridFrmOplata) + 1)
        lUbound = UBound(gGridFrmOplata, 1) - 1
        gGridFrmOplata(lUbound).NPP = lUbound
        gGridFrmOplata(lUbound).NPP_User = lUbound
        gGridFrmOplata(lUbound).HeaderText = "Краткое" & vbNewLine & "наименование" & vbNewLine & "Уполномоченного Банка"
        gGridFrmOplata(lUbound).HeaderText_User = "Краткое наименование Уполномоченного Банка"
        gGridFrmOplata(lUbound).MappingName = "NAMEB_S"
        gGridFrmOplata(lUbound).Width = 180
        gGridFrmOplata(lUbound).Width_User = 180
        gGridFrmOplata(lUbound).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmOplata(lUbound).Format = ""
        gGridFrmOplata(lUbound).Enabled = True

        ' Index 47. N_KONTR is 150 wide and left-aligned like N_KONTR_DOG at 26, the other
        ' contract number column. Their MappingName values differ, so they read separate fields.
        ReDim Preserve gGridFrmOplata(UBound(gGridFrmOplata) + 1)
        lUbound = UBound(gGridFrmOplata, 1) - 1
        gGridFrmOplata(lUbound).NPP = lUbound
        gGridFrmOplata(lUbound).NPP_User = lUbound
        gGridFrmOplata(lUbound).HeaderText = "Номер" & vbNewLine & "контракта" & vbNewLine & "до версии 1.4.0"
        gGridFrmOplata(lUbound).HeaderText_User = "Номер контракта до версии 1.4.0"
        gGridFrmOplata(lUbound).MappingName = "N_KONTR"
        gGridFrmOplata(lUbound).Width = 150
        gGridFrmOplata(lUbound).Width_User = 150
        gGridFrmOplata(lUbound).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmOplata(lUbound).Format = ""
        gGridFrmOplata(lUbound).Enabled = True

        ' This column and SUMK_RASP_PD are amounts in the contract currency, the same currency as
        ' SUMK. They share its width of 100 and N2 format.
        ReDim Preserve gGridFrmOplata(UBound(gGridFrmOplata) + 1)
        lUbound = UBound(gGridFrmOplata, 1) - 1
        gGridFrmOplata(lUbound).NPP = lUbound
        gGridFrmOplata(lUbound).NPP_User = lUbound
        gGridFrmOplata(lUbound).HeaderText = "Распределено" & vbNewLine & "на возвраты (платежи)" & vbNewLine & "в валюте цены контракта"
        gGridFrmOplata(lUbound).HeaderText_User = "Распределено на возвраты (платежи) в валюте цены контракта"
        gGridFrmOplata(lUbound).MappingName = "SUMK_RASP_VOZV"
        gGridFrmOplata(lUbound).Width = 100
        gGridFrmOplata(lUbound).Width_User = 100
        gGridFrmOplata(lUbound).Alignment = System.Windows.Forms.HorizontalAlignment.Right
        gGridFrmOplata(lUbound).Format = "N2"
        gGridFrmOplata(lUbound).Enabled = True

        ' Index 49, the second of the two distribution amounts. The bounds move from 49 to 50.
        ReDim Preserve gGridFrmOplata(UBound(gGridFrmOplata) + 1)
        lUbound = UBound(gGridFrmOplata, 1) - 1
        gGridFrmOplata(lUbound).NPP = lUbound
        gGridFrmOplata(lUbound).NPP_User = lUbound
        gGridFrmOplata(lUbound).HeaderText = "Распределено" & vbNewLine & "на ПД" & vbNewLine & "в валюте цены контракта"
        gGridFrmOplata(lUbound).HeaderText_User = "Распределено на ПД в валюте цены контракта"
        gGridFrmOplata(lUbound).MappingName = "SUMK_RASP_PD"
        gGridFrmOplata(lUbound).Width = 100
        gGridFrmOplata(lUbound).Width_User = 100
        gGridFrmOplata(lUbound).Alignment = System.Windows.Forms.HorizontalAlignment.Right
        gGridFrmOplata(lUbound).Format = "N2"
        gGridFrmOplata(lUbound).Enabled = True

        ReDim Preserve gGridFrmOplata(UBound(gGridFrmOplata) + 1)
        lUbound = UBound(gGridFrmOplata, 1) - 1
        gGridFrmOplata(lUbound).NPP = lUbound
        gGridFrmOplata(lUbound).NPP_User = lUbound
        gGridFrmOplata(lUbound).HeaderText = "Дата" & vbNewLine & "приёма/загрузки" & vbNewLine & "из XML-файла"
        gGridFrmOplata(lUbound).HeaderText_User = "Дата приёма/загрузки из XML-файла"
        gGridFrmOplata(lUbound).MappingName = "D_LOAD"
        gGridFrmOplata(lUbound).Width = 100
        gGridFrmOplata(lUbound).Width_User = 100
        gGridFrmOplata(lUbound).Alignment = System.Windows.Forms.HorizontalAlignment.Center
        ' This is the only column that also shows time: hours in 24-hour form and minutes, without
        ' seconds. Its width of 100 is wider than the 80 used for the plain date columns.
        gGridFrmOplata(lUbound).Format = "dd.MM.yyyy HH:mm"
        gGridFrmOplata(lUbound).Enabled = True

        ' Index 51. SRC_LOAD sits right after D_LOAD at 50, and both describe the XML load
        ' according to their captions. It is centered and 90 wide.
        ReDim Preserve gGridFrmOplata(UBound(gGridFrmOplata) + 1)
        lUbound = UBound(gGridFrmOplata, 1) - 1
        gGridFrmOplata(lUbound).NPP = lUbound
        gGridFrmOplata(lUbound).NPP_User = lUbound
        gGridFrmOplata(lUbound).HeaderText = "Источник" & vbNewLine & "XML-файла"
        gGridFrmOplata(lUbound).HeaderText_User = "Источник XML-файла"
        gGridFrmOplata(lUbound).MappingName = "SRC_LOAD"
        gGridFrmOplata(lUbound).Width = 90
        gGridFrmOplata(lUbound).Width_User = 90
        gGridFrmOplata(lUbound).Alignment = System.Windows.Forms.HorizontalAlignment.Center
        gGridFrmOplata(lUbound).Format = ""
        gGridFrmOplata(lUbound).Enabled = True

        ' NPP_BANK is a data field distinct from the NPP row-number field at index 3 and from the
        ' NPP position of this entry, which is 52.
        ReDim Preserve gGridFrmOplata(UBound(gGridFrmOplata) + 1)
        lUbound = UBound(gGridFrmOplata, 1) - 1
        gGridFrmOplata(lUbound).NPP = lUbound
        gGridFrmOplata(lUbound).NPP_User = lUbound
        gGridFrmOplata(lUbound).HeaderText = "№" & vbNewLine & "п/п" & vbNewLine & "в Банке"
        gGridFrmOplata(lUbound).HeaderText_User = "№ п/п в Банке"
        gGridFrmOplata(lUbound).MappingName = "NPP_BANK"
        gGridFrmOplata(lUbound).Width = 60
        gGridFrmOplata(lUbound).Width_User = 60
        gGridFrmOplata(lUbound).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmOplata(lUbound).Format = ""
        gGridFrmOplata(lUbound).Enabled = True

        ' Index 53. GID, NPP_BANK at 52 and NPP_VBK at 54 form the trailing run of identifier
        ' columns, all left-aligned.
        ReDim Preserve gGridFrmOplata(UBound(gGridFrmOplata) + 1)
        lUbound = UBound(gGridFrmOplata, 1) - 1
        gGridFrmOplata(lUbound).NPP = lUbound
        gGridFrmOplata(lUbound).NPP_User = lUbound
        gGridFrmOplata(lUbound).HeaderText = "Уникальный" & vbNewLine & "идентификатор" & vbNewLine & "во внешней информационной системе"
        gGridFrmOplata(lUbound).HeaderText_User = "Уникальный идентификатор во внешней информационной системе"
        gGridFrmOplata(lUbound).MappingName = "GID"
        gGridFrmOplata(lUbound).Width = 100
        gGridFrmOplata(lUbound).Width_User = 100
        gGridFrmOplata(lUbound).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmOplata(lUbound).Format = ""
        gGridFrmOplata(lUbound).Enabled = True

        ' Index 54, the last column. This grow moves the bounds from 54 to 55 and fills 54. A
        ' block appended after this one would get NPP 55 and push the empty trailing slot to 56.
        ReDim Preserve gGridFrmOplata(UBound(gGridFrmOplata) + 1)
        lUbound = UBound(gGridFrmOplata, 1) - 1
        gGridFrmOplata(lUbound).NPP = lUbound
        gGridFrmOplata(lUbound).NPP_User = lUbound
        gGridFrmOplata(lUbound).HeaderText = "Уникальный" & vbNewLine & "№ п/п в ВБК," & vbNewLine & "формируемой в Банке"
        gGridFrmOplata(lUbound).HeaderText_User = "Уникальный № п/п в ВБК, формируемой в Банке"
        gGridFrmOplata(lUbound).MappingName = "NPP_VBK"
        gGridFrmOplata(lUbound).Width = 100
        gGridFrmOplata(lUbound).Width_User = 100
        gGridFrmOplata(lUbound).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmOplata(lUbound).Format = ""
        gGridFrmOplata(lUbound).Enabled = True

        ' This call must stay after the last block, because saved user settings can only be
        ' applied to columns that already exist in the array. It receives all 55 columns plus the
        ' empty trailing slot.
        GetIniValuesTSForGrids("FrmOplata", gGridFrmOplata)

    End Sub
#End Region
End Module
End Namespace
