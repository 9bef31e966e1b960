' Defines, in a fixed order, the 48 column descriptions of a grid that lists currency-operation
' certificate lines, and writes them into the module-wide array gGridFrmSPR_VAL_OPR. The array is
' first cut back to one element, then grown by one before each column, and each column is written
' into the slot just below the new upper bound. As a result the filled entries run from index 0
' upward and one default-valued entry trails at the end. Every column gets a position number equal
' to its index, a two-line header, a one-line header, the data field it shows, a width, an
' alignment, a display format and an enabled flag, and each _User field starts equal to its design
' value. Only after the whole set is built is the array handed, with the key "FrmSPR_VAL_OPR", to
' GetIniValuesTSForGrids, so new columns must go above that call.
Namespace VELVATIX
Partial Module TSGrids
    'Справки о валютных операциях (ССПВО ОПЕРАЦИИ)
    Public Sub MakeTSForGridFrmSPR_VAL_OPR()
        'Все колонки грида
        ReDim Preserve gGridFrmSPR_VAL_OPR(0)
        ' The ReDim Preserve to (0) just above keeps only element 0 of whatever the array held,
        ' and the first column below overwrites that element's listed fields; this lets the
        ' procedure run again without piling a second set of columns onto an earlier one. Indx is
        ' reassigned as UBound minus one before every use, so its starting value of 0 never
        ' reaches an entry.
        Dim Indx As Integer = 0

        'ID справки (содержимое вычисляемое)
        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR) + 1)
        ' After the growth step the upper bound is 1, so Indx = 1 - 1 = 0: VO_ID fills slot 0, and
        ' slot 1 is left as the trailing default entry that the next growth step moves past.
        Indx = UBound(gGridFrmSPR_VAL_OPR) - 1
        ' NPP and NPP_User both take the index, so position numbers run 0, 1, 2 and so on in the
        ' order the blocks appear; moving or inserting a block renumbers every column after it.
        gGridFrmSPR_VAL_OPR(Indx).NPP = Indx
        gGridFrmSPR_VAL_OPR(Indx).NPP_User = Indx
        ' The raw field name serves as the header here because the width of 0 below gives this
        ' column no visible space.
        gGridFrmSPR_VAL_OPR(Indx).HeaderText = "VO_ID"
        gGridFrmSPR_VAL_OPR(Indx).HeaderText_User = "VO_ID"
        gGridFrmSPR_VAL_OPR(Indx).MappingName = "VO_ID"
        ' Width 0 together with Enabled False marks a hidden column; checked across this list,
        ' every zero-width column is also disabled and every disabled column has width 0.
        gGridFrmSPR_VAL_OPR(Indx).Width = 0
        gGridFrmSPR_VAL_OPR(Indx).Width_User = 0
        gGridFrmSPR_VAL_OPR(Indx).Alignment = HorizontalAlignment.Left
        ' An empty format string means the value is shown by its default text conversion rather
        ' than a pattern.
        gGridFrmSPR_VAL_OPR(Indx).Format = ""
        gGridFrmSPR_VAL_OPR(Indx).Enabled = False

        '№ справки
        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR) + 1)
        ' Upper bound is now 2, so SPR_ID takes index 1 and becomes the first visible column.
        Indx = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(Indx).NPP = Indx
        gGridFrmSPR_VAL_OPR(Indx).NPP_User = Indx
        ' vbCrLf splits the grid header over two lines, while HeaderText_User keeps the same words
        ' on a single line.
        gGridFrmSPR_VAL_OPR(Indx).HeaderText = "№ " & vbCrLf & "справки"
        gGridFrmSPR_VAL_OPR(Indx).HeaderText_User = "№ справки"
        gGridFrmSPR_VAL_OPR(Indx).MappingName = "SPR_ID"
        gGridFrmSPR_VAL_OPR(Indx).Width = 50
        gGridFrmSPR_VAL_OPR(Indx).Width_User = 50
        gGridFrmSPR_VAL_OPR(Indx).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_VAL_OPR(Indx).Format = ""
        gGridFrmSPR_VAL_OPR(Indx).Enabled = True

        'Дата справки
        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR) + 1)
        ' Upper bound 3 gives index 2 for D_PRED.
        Indx = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(Indx).NPP = Indx
        gGridFrmSPR_VAL_OPR(Indx).NPP_User = Indx
        gGridFrmSPR_VAL_OPR(Indx).HeaderText = "Дата " & vbCrLf & "справки"
        gGridFrmSPR_VAL_OPR(Indx).HeaderText_User = "Дата справки"
        gGridFrmSPR_VAL_OPR(Indx).MappingName = "D_PRED"
        gGridFrmSPR_VAL_OPR(Indx).Width = 75
        gGridFrmSPR_VAL_OPR(Indx).Width_User = 75
        gGridFrmSPR_VAL_OPR(Indx).Alignment = HorizontalAlignment.Center
        ' The dd.MM.yyyy pattern shows a two-digit day, a two-digit month and a four-digit year
        ' separated by dots, with no time part.
        gGridFrmSPR_VAL_OPR(Indx).Format = "dd.MM.yyyy"
        gGridFrmSPR_VAL_OPR(Indx).Enabled = True

        'Дата представления справки в Банк
        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR) + 1)
        ' Index 3; at width 135 this column is wider than the plain date columns to fit its longer
        ' header.
        Indx = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(Indx).NPP = Indx
        gGridFrmSPR_VAL_OPR(Indx).NPP_User = Indx
        gGridFrmSPR_VAL_OPR(Indx).HeaderText = "Дата представления" & vbCrLf & "справки в Банк"
        gGridFrmSPR_VAL_OPR(Indx).HeaderText_User = "Дата представления справки в Банк"
        gGridFrmSPR_VAL_OPR(Indx).MappingName = "D_PRED_BANK"
        gGridFrmSPR_VAL_OPR(Indx).Width = 135
        gGridFrmSPR_VAL_OPR(Indx).Width_User = 135
        gGridFrmSPR_VAL_OPR(Indx).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_VAL_OPR(Indx).Format = "dd.MM.yyyy"
        gGridFrmSPR_VAL_OPR(Indx).Enabled = True

        'Дата принятия справки
        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR) + 1)
        ' Index 4, with the same width and date pattern as the column before it.
        Indx = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(Indx).NPP = Indx
        gGridFrmSPR_VAL_OPR(Indx).NPP_User = Indx
        gGridFrmSPR_VAL_OPR(Indx).HeaderText = "Дата принятия" & vbCrLf & "справки"
        gGridFrmSPR_VAL_OPR(Indx).HeaderText_User = "Дата принятия справки"
        gGridFrmSPR_VAL_OPR(Indx).MappingName = "D_ACCEPT"
        gGridFrmSPR_VAL_OPR(Indx).Width = 135
        gGridFrmSPR_VAL_OPR(Indx).Width_User = 135
        gGridFrmSPR_VAL_OPR(Indx).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_VAL_OPR(Indx).Format = "dd.MM.yyyy"
        gGridFrmSPR_VAL_OPR(Indx).Enabled = True

        '№ строки в справке
        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR) + 1)
        ' Index 5 for the line-number column.
        Indx = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(Indx).NPP = Indx
        gGridFrmSPR_VAL_OPR(Indx).NPP_User = Indx
        gGridFrmSPR_VAL_OPR(Indx).HeaderText = "№ " & vbCrLf & "строки в справке"
        gGridFrmSPR_VAL_OPR(Indx).HeaderText_User = "№ строки в справке"
        ' The data field named NPP is unrelated to the NPP position field of this entry, which
        ' holds 5 here.
        gGridFrmSPR_VAL_OPR(Indx).MappingName = "NPP"
        gGridFrmSPR_VAL_OPR(Indx).Width = 50
        gGridFrmSPR_VAL_OPR(Indx).Width_User = 50
        gGridFrmSPR_VAL_OPR(Indx).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_VAL_OPR(Indx).Format = ""
        gGridFrmSPR_VAL_OPR(Indx).Enabled = True

        'Номер счёта
        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR) + 1)
        ' Index 6 for the account number.
        Indx = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(Indx).NPP = Indx
        gGridFrmSPR_VAL_OPR(Indx).NPP_User = Indx
        gGridFrmSPR_VAL_OPR(Indx).HeaderText = "Номер" & vbCrLf & "счёта"
        gGridFrmSPR_VAL_OPR(Indx).HeaderText_User = "Номер счёта"
        gGridFrmSPR_VAL_OPR(Indx).MappingName = "N_SCHET"
        gGridFrmSPR_VAL_OPR(Indx).Width = 100
        gGridFrmSPR_VAL_OPR(Indx).Width_User = 100
        ' Left alignment, as for the other free-text columns, while codes and dates in this list
        ' are centred.
        gGridFrmSPR_VAL_OPR(Indx).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_VAL_OPR(Indx).Format = ""
        gGridFrmSPR_VAL_OPR(Indx).Enabled = True

        'Код страны банка-нерезидента
        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR) + 1)
        ' Index 7 for the country code of the non-resident bank.
        Indx = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(Indx).NPP = Indx
        gGridFrmSPR_VAL_OPR(Indx).NPP_User = Indx
        gGridFrmSPR_VAL_OPR(Indx).HeaderText = "Код страны" & vbCrLf & "банка-нерезидента"
        gGridFrmSPR_VAL_OPR(Indx).HeaderText_User = "Код страны банка-нерезидента"
        gGridFrmSPR_VAL_OPR(Indx).MappingName = "KODS_IN_BANK"
        gGridFrmSPR_VAL_OPR(Indx).Width = 100
        gGridFrmSPR_VAL_OPR(Indx).Width_User = 100
        gGridFrmSPR_VAL_OPR(Indx).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_VAL_OPR(Indx).Format = ""
        gGridFrmSPR_VAL_OPR(Indx).Enabled = True

        'Признак корректировки
        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR) + 1)
        ' Index 8 for the correction flag.
        Indx = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(Indx).NPP = Indx
        gGridFrmSPR_VAL_OPR(Indx).NPP_User = Indx
        gGridFrmSPR_VAL_OPR(Indx).HeaderText = "Признак" & vbCrLf & "корректировки"
        gGridFrmSPR_VAL_OPR(Indx).HeaderText_User = "Признак корректировки"
        gGridFrmSPR_VAL_OPR(Indx).MappingName = "KOR"
        gGridFrmSPR_VAL_OPR(Indx).Width = 100
        gGridFrmSPR_VAL_OPR(Indx).Width_User = 100
        gGridFrmSPR_VAL_OPR(Indx).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_VAL_OPR(Indx).Format = ""
        gGridFrmSPR_VAL_OPR(Indx).Enabled = True

        'Номер расчётного или иного документа
        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR) + 1)
        ' Index 9; at width 150 this is one of the wider text columns.
        Indx = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(Indx).NPP = Indx
        gGridFrmSPR_VAL_OPR(Indx).NPP_User = Indx
        gGridFrmSPR_VAL_OPR(Indx).HeaderText = "Номер расчётного" & vbCrLf & "или иного документа"
        gGridFrmSPR_VAL_OPR(Indx).HeaderText_User = "Номер расчётного или иного документа"
        gGridFrmSPR_VAL_OPR(Indx).MappingName = "N_UVED"
        gGridFrmSPR_VAL_OPR(Indx).Width = 150
        gGridFrmSPR_VAL_OPR(Indx).Width_User = 150
        gGridFrmSPR_VAL_OPR(Indx).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_VAL_OPR(Indx).Format = ""
        gGridFrmSPR_VAL_OPR(Indx).Enabled = True

        'Дата расчётного или иного документа
        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR) + 1)
        ' Index 10, the date paired with the document number at index 9.
        Indx = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(Indx).NPP = Indx
        gGridFrmSPR_VAL_OPR(Indx).NPP_User = Indx
        gGridFrmSPR_VAL_OPR(Indx).HeaderText = "Дата расчётного" & vbCrLf & "или иного документа"
        gGridFrmSPR_VAL_OPR(Indx).HeaderText_User = "Дата расчётного или иного документа"
        gGridFrmSPR_VAL_OPR(Indx).MappingName = "D_UVED"
        gGridFrmSPR_VAL_OPR(Indx).Width = 80
        gGridFrmSPR_VAL_OPR(Indx).Width_User = 80
        gGridFrmSPR_VAL_OPR(Indx).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_VAL_OPR(Indx).Format = "dd.MM.yyyy"
        gGridFrmSPR_VAL_OPR(Indx).Enabled = True

        'Дата операции
        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR) + 1)
        ' Index 11 for the operation date.
        Indx = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(Indx).NPP = Indx
        gGridFrmSPR_VAL_OPR(Indx).NPP_User = Indx
        gGridFrmSPR_VAL_OPR(Indx).HeaderText = "Дата" & vbCrLf & "операции"
        gGridFrmSPR_VAL_OPR(Indx).HeaderText_User = "Дата операции"
        ' The operation date is read from D_SPR, while the certificate date at index 2 is read
        ' from D_PRED, so the header text, not the field name, tells which date a column shows.
        gGridFrmSPR_VAL_OPR(Indx).MappingName = "D_SPR"
        gGridFrmSPR_VAL_OPR(Indx).Width = 80
        gGridFrmSPR_VAL_OPR(Indx).Width_User = 80
        gGridFrmSPR_VAL_OPR(Indx).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_VAL_OPR(Indx).Format = "dd.MM.yyyy"
        gGridFrmSPR_VAL_OPR(Indx).Enabled = True

        'Дата документа-основания корректировки неверно отражённой ВО
        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR) + 1)
        ' Index 12 for the date of the document underlying a correction.
        Indx = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(Indx).NPP = Indx
        gGridFrmSPR_VAL_OPR(Indx).NPP_User = Indx
        gGridFrmSPR_VAL_OPR(Indx).HeaderText = "Дата документа-основания" & vbCrLf & "корректировки ВО"
        gGridFrmSPR_VAL_OPR(Indx).HeaderText_User = "Дата документа-основания корректировки ВО"
        gGridFrmSPR_VAL_OPR(Indx).MappingName = "D_IZM_FOR_KOR"
        gGridFrmSPR_VAL_OPR(Indx).Width = 80
        gGridFrmSPR_VAL_OPR(Indx).Width_User = 80
        gGridFrmSPR_VAL_OPR(Indx).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_VAL_OPR(Indx).Format = "dd.MM.yyyy"
        gGridFrmSPR_VAL_OPR(Indx).Enabled = True

        'Признак платежа
        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR) + 1)
        ' Index 13 for the payment direction flag.
        Indx = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(Indx).NPP = Indx
        gGridFrmSPR_VAL_OPR(Indx).NPP_User = Indx
        gGridFrmSPR_VAL_OPR(Indx).HeaderText = "Признак" & vbCrLf & "платежа"
        gGridFrmSPR_VAL_OPR(Indx).HeaderText_User = "Признак платежа"
        gGridFrmSPR_VAL_OPR(Indx).MappingName = "DIRECTION"
        gGridFrmSPR_VAL_OPR(Indx).Width = 80
        gGridFrmSPR_VAL_OPR(Indx).Width_User = 80
        gGridFrmSPR_VAL_OPR(Indx).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_VAL_OPR(Indx).Format = ""
        gGridFrmSPR_VAL_OPR(Indx).Enabled = True

        'Код вида валютной операции
        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR) + 1)
        ' Index 14 for the operation type code.
        Indx = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(Indx).NPP = Indx
        gGridFrmSPR_VAL_OPR(Indx).NPP_User = Indx
        gGridFrmSPR_VAL_OPR(Indx).HeaderText = "Код вида" & vbCrLf & "валютной операции"
        gGridFrmSPR_VAL_OPR(Indx).HeaderText_User = "Код вида валютной операции"
        gGridFrmSPR_VAL_OPR(Indx).MappingName = "KODOP"
        gGridFrmSPR_VAL_OPR(Indx).Width = 100
        gGridFrmSPR_VAL_OPR(Indx).Width_User = 100
        gGridFrmSPR_VAL_OPR(Indx).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_VAL_OPR(Indx).Format = ""
        gGridFrmSPR_VAL_OPR(Indx).Enabled = True

        'Код валюты операции
        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR) + 1)
        ' Index 15 for the operation currency code.
        Indx = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(Indx).NPP = Indx
        gGridFrmSPR_VAL_OPR(Indx).NPP_User = Indx
        gGridFrmSPR_VAL_OPR(Indx).HeaderText = "Код валюты" & vbCrLf & "операции"
        gGridFrmSPR_VAL_OPR(Indx).HeaderText_User = "Код валюты операции"
        gGridFrmSPR_VAL_OPR(Indx).MappingName = "VALP"
        gGridFrmSPR_VAL_OPR(Indx).Width = 80
        gGridFrmSPR_VAL_OPR(Indx).Width_User = 80
        gGridFrmSPR_VAL_OPR(Indx).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_VAL_OPR(Indx).Format = ""
        gGridFrmSPR_VAL_OPR(Indx).Enabled = True

        'Сумма операции
        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR) + 1)
        ' Index 16 for the operation amount.
        Indx = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(Indx).NPP = Indx
        gGridFrmSPR_VAL_OPR(Indx).NPP_User = Indx
        gGridFrmSPR_VAL_OPR(Indx).HeaderText = "Сумма" & vbCrLf & "операции"
        gGridFrmSPR_VAL_OPR(Indx).HeaderText_User = "Сумма операции"
        gGridFrmSPR_VAL_OPR(Indx).MappingName = "SUMP"
        gGridFrmSPR_VAL_OPR(Indx).Width = 100
        gGridFrmSPR_VAL_OPR(Indx).Width_User = 100
        ' Right alignment with the N2 format below shows amounts with group separators and exactly
        ' two decimals, so 1234.5 becomes 1,234.50 under an English culture; the separators follow
        ' the current culture.
        gGridFrmSPR_VAL_OPR(Indx).Alignment = HorizontalAlignment.Right
        gGridFrmSPR_VAL_OPR(Indx).Format = "N2"
        gGridFrmSPR_VAL_OPR(Indx).Enabled = True

        'Номер ПС
        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR) + 1)
        ' Index 17 for the passport number column.
        Indx = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(Indx).NPP = Indx
        gGridFrmSPR_VAL_OPR(Indx).NPP_User = Indx
        gGridFrmSPR_VAL_OPR(Indx).HeaderText = "Номер ПС"
        gGridFrmSPR_VAL_OPR(Indx).HeaderText_User = "Номер ПС"
        gGridFrmSPR_VAL_OPR(Indx).MappingName = "N_PS"
        gGridFrmSPR_VAL_OPR(Indx).Width = 150
        gGridFrmSPR_VAL_OPR(Indx).Width_User = 150
        ' Right alignment for this text column, as for the contract number that follows.
        gGridFrmSPR_VAL_OPR(Indx).Alignment = HorizontalAlignment.Right
        gGridFrmSPR_VAL_OPR(Indx).Format = ""
        gGridFrmSPR_VAL_OPR(Indx).Enabled = True

        'Номер договора (контракта)
        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR) + 1)
        ' Index 18 for the contract number.
        Indx = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(Indx).NPP = Indx
        gGridFrmSPR_VAL_OPR(Indx).NPP_User = Indx
        gGridFrmSPR_VAL_OPR(Indx).HeaderText = "Номер договора" & vbCrLf & "(контракта)"
        gGridFrmSPR_VAL_OPR(Indx).HeaderText_User = "Номер договора (контракта)"
        gGridFrmSPR_VAL_OPR(Indx).MappingName = "N_DOG"
        gGridFrmSPR_VAL_OPR(Indx).Width = 150
        gGridFrmSPR_VAL_OPR(Indx).Width_User = 150
        gGridFrmSPR_VAL_OPR(Indx).Alignment = HorizontalAlignment.Right
        gGridFrmSPR_VAL_OPR(Indx).Format = ""
        gGridFrmSPR_VAL_OPR(Indx).Enabled = True

        'Дата договора (контракта)
        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR) + 1)
        ' Index 19 for the contract date.
        Indx = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(Indx).NPP = Indx
        gGridFrmSPR_VAL_OPR(Indx).NPP_User = Indx
        gGridFrmSPR_VAL_OPR(Indx).HeaderText = "Дата договора" & vbCrLf & "(контракта)"
        gGridFrmSPR_VAL_OPR(Indx).HeaderText_User = "Дата договора (контракта)"
        gGridFrmSPR_VAL_OPR(Indx).MappingName = "D_DOG"
        gGridFrmSPR_VAL_OPR(Indx).Width = 80
        gGridFrmSPR_VAL_OPR(Indx).Width_User = 80
        gGridFrmSPR_VAL_OPR(Indx).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_VAL_OPR(Indx).Format = "dd.MM.yyyy"
        gGridFrmSPR_VAL_OPR(Indx).Enabled = True

        'Код валюты цены контракта (кредитного договора)
        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR) + 1)
        ' Index 20 for the contract price currency code.
        Indx = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(Indx).NPP = Indx
        gGridFrmSPR_VAL_OPR(Indx).NPP_User = Indx
        gGridFrmSPR_VAL_OPR(Indx).HeaderText = "Код валюты" & vbCrLf & "цены контракта (кредитного договора)"
        gGridFrmSPR_VAL_OPR(Indx).HeaderText_User = "Код валюты цены контракта (кредитного договора)"
        gGridFrmSPR_VAL_OPR(Indx).MappingName = "VALK"
        gGridFrmSPR_VAL_OPR(Indx).Width = 80
        gGridFrmSPR_VAL_OPR(Indx).Width_User = 80
        gGridFrmSPR_VAL_OPR(Indx).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_VAL_OPR(Indx).Format = ""
        gGridFrmSPR_VAL_OPR(Indx).Enabled = True

        'Сумма в валюте цены контракта (кредитного договора)
        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR) + 1)
        ' Index 21 for the amount in contract currency.
        Indx = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(Indx).NPP = Indx
        gGridFrmSPR_VAL_OPR(Indx).NPP_User = Indx
        gGridFrmSPR_VAL_OPR(Indx).HeaderText = "Сумма в валюте" & vbCrLf & "цены контракта (кредитного договора)"
        gGridFrmSPR_VAL_OPR(Indx).HeaderText_User = "Сумма в валюте цены контракта (кредитного договора)"
        gGridFrmSPR_VAL_OPR(Indx).MappingName = "SUMK"
        gGridFrmSPR_VAL_OPR(Indx).Width = 100
        gGridFrmSPR_VAL_OPR(Indx).Width_User = 100
        gGridFrmSPR_VAL_OPR(Indx).Alignment = HorizontalAlignment.Right
        ' The N2 format matches the operation amount at index 16, so the two amounts show the same
        ' number of decimals.
        gGridFrmSPR_VAL_OPR(Indx).Format = "N2"
        gGridFrmSPR_VAL_OPR(Indx).Enabled = True

        'Кросс-курс
        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR) + 1)
        ' Index 22 for the cross rate.
        Indx = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(Indx).NPP = Indx
        gGridFrmSPR_VAL_OPR(Indx).NPP_User = Indx
        gGridFrmSPR_VAL_OPR(Indx).HeaderText = "Кросс-курс"
        gGridFrmSPR_VAL_OPR(Indx).HeaderText_User = "Кросс-курс"
        gGridFrmSPR_VAL_OPR(Indx).MappingName = "KKURS"
        gGridFrmSPR_VAL_OPR(Indx).Width = 80
        gGridFrmSPR_VAL_OPR(Indx).Width_User = 80
        gGridFrmSPR_VAL_OPR(Indx).Alignment = HorizontalAlignment.Right
        ' With no format string the rate keeps its default text form, so unlike the amounts it is
        ' not cut or padded to two decimals.
        gGridFrmSPR_VAL_OPR(Indx).Format = ""
        gGridFrmSPR_VAL_OPR(Indx).Enabled = True

        'Ожидаемый срок
        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR) + 1)
        ' Index 23 for the expected date.
        Indx = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(Indx).NPP = Indx
        gGridFrmSPR_VAL_OPR(Indx).NPP_User = Indx
        gGridFrmSPR_VAL_OPR(Indx).HeaderText = "Ожидаемый" & vbCrLf & "срок"
        gGridFrmSPR_VAL_OPR(Indx).HeaderText_User = "Ожидаемый срок"
        gGridFrmSPR_VAL_OPR(Indx).MappingName = "D_OZHID"
        gGridFrmSPR_VAL_OPR(Indx).Width = 80
        gGridFrmSPR_VAL_OPR(Indx).Width_User = 80
        gGridFrmSPR_VAL_OPR(Indx).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_VAL_OPR(Indx).Format = "dd.MM.yyyy"
        gGridFrmSPR_VAL_OPR(Indx).Enabled = True

        'Примечание
        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR) + 1)
        ' Index 24 for the free-text note.
        Indx = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(Indx).NPP = Indx
        gGridFrmSPR_VAL_OPR(Indx).NPP_User = Indx
        gGridFrmSPR_VAL_OPR(Indx).HeaderText = "Примечание"
        gGridFrmSPR_VAL_OPR(Indx).HeaderText_User = "Примечание"
        gGridFrmSPR_VAL_OPR(Indx).MappingName = "PRIM"
        gGridFrmSPR_VAL_OPR(Indx).Width = 100
        gGridFrmSPR_VAL_OPR(Indx).Width_User = 100
        gGridFrmSPR_VAL_OPR(Indx).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_VAL_OPR(Indx).Format = ""
        gGridFrmSPR_VAL_OPR(Indx).Enabled = True

        'Дата принятия СВО банком третьего лица
        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR) + 1)
        ' Index 25; width 180 fits the long header about a third party's bank.
        Indx = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(Indx).NPP = Indx
        gGridFrmSPR_VAL_OPR(Indx).NPP_User = Indx
        gGridFrmSPR_VAL_OPR(Indx).HeaderText = "Дата принятия СВО банком" & vbCrLf & "третьего лица"
        gGridFrmSPR_VAL_OPR(Indx).HeaderText_User = "Дата принятия СВО банком третьего лица"
        gGridFrmSPR_VAL_OPR(Indx).MappingName = "D_SPR_DR_BANK"
        gGridFrmSPR_VAL_OPR(Indx).Width = 180
        gGridFrmSPR_VAL_OPR(Indx).Width_User = 180
        gGridFrmSPR_VAL_OPR(Indx).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_VAL_OPR(Indx).Format = "dd.MM.yyyy"
        gGridFrmSPR_VAL_OPR(Indx).Enabled = True

        'Дата заявления о резервировании
        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR) + 1)
        ' Index 26 for the reservation request date.
        Indx = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(Indx).NPP = Indx
        gGridFrmSPR_VAL_OPR(Indx).NPP_User = Indx
        gGridFrmSPR_VAL_OPR(Indx).HeaderText = "Дата заявления" & vbCrLf & "о резервировании"
        gGridFrmSPR_VAL_OPR(Indx).HeaderText_User = "Дата заявления о резервировании"
        gGridFrmSPR_VAL_OPR(Indx).MappingName = "D_ZA"
        gGridFrmSPR_VAL_OPR(Indx).Width = 100
        gGridFrmSPR_VAL_OPR(Indx).Width_User = 100
        gGridFrmSPR_VAL_OPR(Indx).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_VAL_OPR(Indx).Format = "dd.MM.yyyy"
        gGridFrmSPR_VAL_OPR(Indx).Enabled = True

        'Номер заявления о резервировании
        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR) + 1)
        ' Index 27 for the reservation request number.
        Indx = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(Indx).NPP = Indx
        gGridFrmSPR_VAL_OPR(Indx).NPP_User = Indx
        gGridFrmSPR_VAL_OPR(Indx).HeaderText = "Номер заявления" & vbCrLf & "о резервировании"
        gGridFrmSPR_VAL_OPR(Indx).HeaderText_User = "Номер заявления о резервировании"
        gGridFrmSPR_VAL_OPR(Indx).MappingName = "N_ZA"
        gGridFrmSPR_VAL_OPR(Indx).Width = 100
        gGridFrmSPR_VAL_OPR(Indx).Width_User = 100
        gGridFrmSPR_VAL_OPR(Indx).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_VAL_OPR(Indx).Format = ""
        gGridFrmSPR_VAL_OPR(Indx).Enabled = True

        'Исполнитель Банка
        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR) + 1)
        ' Index 28, the first of six hidden columns for bank and resident signers.
        Indx = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(Indx).NPP = Indx
        gGridFrmSPR_VAL_OPR(Indx).NPP_User = Indx
        ' This header is the same text as the one at index 29, so the two columns can be told
        ' apart only by MappingName.
        gGridFrmSPR_VAL_OPR(Indx).HeaderText = "Уполномоченное лицо Банка"
        gGridFrmSPR_VAL_OPR(Indx).HeaderText_User = "Уполномоченное лицо Банка"
        gGridFrmSPR_VAL_OPR(Indx).MappingName = "FIO_BANK"
        gGridFrmSPR_VAL_OPR(Indx).Width = 0
        gGridFrmSPR_VAL_OPR(Indx).Width_User = 0
        gGridFrmSPR_VAL_OPR(Indx).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_VAL_OPR(Indx).Format = ""
        gGridFrmSPR_VAL_OPR(Indx).Enabled = False

        'Должность сотрудника  Банка
        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR) + 1)
        ' Index 29, the position column that shares its header with index 28.
        Indx = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(Indx).NPP = Indx
        gGridFrmSPR_VAL_OPR(Indx).NPP_User = Indx
        gGridFrmSPR_VAL_OPR(Indx).HeaderText = "Уполномоченное лицо Банка"
        gGridFrmSPR_VAL_OPR(Indx).HeaderText_User = "Уполномоченное лицо Банка"
        gGridFrmSPR_VAL_OPR(Indx).MappingName = "DOL_BANK"
        gGridFrmSPR_VAL_OPR(Indx).Width = 0
        gGridFrmSPR_VAL_OPR(Indx).Width_User = 0
        gGridFrmSPR_VAL_OPR(Indx).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_VAL_OPR(Indx).Format = ""
        gGridFrmSPR_VAL_OPR(Indx).Enabled = False

        'Исполнитель Резидента 1
        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR) + 1)
        ' Index 30 for the first-signature resident name.
        Indx = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(Indx).NPP = Indx
        gGridFrmSPR_VAL_OPR(Indx).NPP_User = Indx
        ' This header is the same text as the one at index 31, so MappingName is the only
        ' distinguishing key between them.
        gGridFrmSPR_VAL_OPR(Indx).HeaderText = "Уполномоченное лицо резидента, наделённое правом первой подписи"
        gGridFrmSPR_VAL_OPR(Indx).HeaderText_User = "Уполномоченное лицо резидента, наделённое правом первой подписи"
        gGridFrmSPR_VAL_OPR(Indx).MappingName = "FIO_RES_1"
        gGridFrmSPR_VAL_OPR(Indx).Width = 0
        gGridFrmSPR_VAL_OPR(Indx).Width_User = 0
        gGridFrmSPR_VAL_OPR(Indx).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_VAL_OPR(Indx).Format = ""
        gGridFrmSPR_VAL_OPR(Indx).Enabled = False

        'Должность исполнителя Резидента 1
        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR) + 1)
        ' Index 31, hidden like the other signer columns.
        Indx = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(Indx).NPP = Indx
        gGridFrmSPR_VAL_OPR(Indx).NPP_User = Indx
        gGridFrmSPR_VAL_OPR(Indx).HeaderText = "Уполномоченное лицо резидента, наделённое правом первой подписи"
        gGridFrmSPR_VAL_OPR(Indx).HeaderText_User = "Уполномоченное лицо резидента, наделённое правом первой подписи"
        gGridFrmSPR_VAL_OPR(Indx).MappingName = "DOL_RES_1"
        gGridFrmSPR_VAL_OPR(Indx).Width = 0
        gGridFrmSPR_VAL_OPR(Indx).Width_User = 0
        gGridFrmSPR_VAL_OPR(Indx).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_VAL_OPR(Indx).Format = ""
        gGridFrmSPR_VAL_OPR(Indx).Enabled = False

        'Исполнитель Резидента 2
        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR) + 1)
        ' Index 32 for the second-signature resident name.
        Indx = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(Indx).NPP = Indx
        gGridFrmSPR_VAL_OPR(Indx).NPP_User = Indx
        ' This header is the same text as the one at index 33.
        gGridFrmSPR_VAL_OPR(Indx).HeaderText = "Уполномоченное лицо резидента, наделённое правом второй подписи"
        gGridFrmSPR_VAL_OPR(Indx).HeaderText_User = "Уполномоченное лицо резидента, наделённое правом второй подписи"
        gGridFrmSPR_VAL_OPR(Indx).MappingName = "FIO_RES_2"
        gGridFrmSPR_VAL_OPR(Indx).Width = 0
        gGridFrmSPR_VAL_OPR(Indx).Width_User = 0
        gGridFrmSPR_VAL_OPR(Indx).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_VAL_OPR(Indx).Format = ""
        gGridFrmSPR_VAL_OPR(Indx).Enabled = False

        'Должность исполнителя Резидента 2
        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR) + 1)
        ' Index 33, the last signer column.
        Indx = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(Indx).NPP = Indx
        gGridFrmSPR_VAL_OPR(Indx).NPP_User = Indx
        gGridFrmSPR_VAL_OPR(Indx).HeaderText = "Уполномоченное лицо резидента, наделённое правом второй подписи"
        gGridFrmSPR_VAL_OPR(Indx).HeaderText_User = "Уполномоченное лицо резидента, наделённое правом второй подписи"
        gGridFrmSPR_VAL_OPR(Indx).MappingName = "DOL_RES_2"
        gGridFrmSPR_VAL_OPR(Indx).Width = 0
        gGridFrmSPR_VAL_OPR(Indx).Width_User = 0
        gGridFrmSPR_VAL_OPR(Indx).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_VAL_OPR(Indx).Format = ""
        gGridFrmSPR_VAL_OPR(Indx).Enabled = False

        'RESIDENT_ID РЕЗИДЕНТА
        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR) + 1)
        ' Index 34; RESIDENT_ID is hidden and its header is the raw field name.
        Indx = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(Indx).NPP = Indx
        gGridFrmSPR_VAL_OPR(Indx).NPP_User = Indx
        gGridFrmSPR_VAL_OPR(Indx).HeaderText = "RESIDENT_ID"
        gGridFrmSPR_VAL_OPR(Indx).HeaderText_User = "RESIDENT_ID"
        gGridFrmSPR_VAL_OPR(Indx).MappingName = "RESIDENT_ID"
        gGridFrmSPR_VAL_OPR(Indx).Width = 0
        gGridFrmSPR_VAL_OPR(Indx).Width_User = 0
        gGridFrmSPR_VAL_OPR(Indx).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_VAL_OPR(Indx).Format = ""
        gGridFrmSPR_VAL_OPR(Indx).Enabled = False

        'Полное наименование Банка
        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR) + 1)
        ' Index 35 for the full bank name.
        Indx = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(Indx).NPP = Indx
        gGridFrmSPR_VAL_OPR(Indx).NPP_User = Indx
        gGridFrmSPR_VAL_OPR(Indx).HeaderText = "Полное наименование" & vbCrLf & "Уполномоченного Банка"
        gGridFrmSPR_VAL_OPR(Indx).HeaderText_User = "Полное наименование Уполномоченного Банка"
        gGridFrmSPR_VAL_OPR(Indx).MappingName = "NAMEB"
        gGridFrmSPR_VAL_OPR(Indx).Width = 180
        gGridFrmSPR_VAL_OPR(Indx).Width_User = 180
        gGridFrmSPR_VAL_OPR(Indx).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_VAL_OPR(Indx).Format = ""
        gGridFrmSPR_VAL_OPR(Indx).Enabled = True

        'Краткое наименование Банка
        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR) + 1)
        ' Index 36 for the short bank name.
        Indx = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(Indx).NPP = Indx
        gGridFrmSPR_VAL_OPR(Indx).NPP_User = Indx
        gGridFrmSPR_VAL_OPR(Indx).HeaderText = "Краткое наименование" & vbCrLf & "Уполномоченного Банка"
        gGridFrmSPR_VAL_OPR(Indx).HeaderText_User = "Краткое наименование Уполномоченного Банка"
        gGridFrmSPR_VAL_OPR(Indx).MappingName = "NAMEB_S"
        gGridFrmSPR_VAL_OPR(Indx).Width = 180
        gGridFrmSPR_VAL_OPR(Indx).Width_User = 180
        gGridFrmSPR_VAL_OPR(Indx).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_VAL_OPR(Indx).Format = ""
        gGridFrmSPR_VAL_OPR(Indx).Enabled = True

        'Фирменное наименование Банка
        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR) + 1)
        ' Index 37 for the firm name of the bank, the last of three 180-wide name columns.
        Indx = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(Indx).NPP = Indx
        gGridFrmSPR_VAL_OPR(Indx).NPP_User = Indx
        gGridFrmSPR_VAL_OPR(Indx).HeaderText = "Фирменное наименование" & vbCrLf & "Уполномоченного Банка"
        gGridFrmSPR_VAL_OPR(Indx).HeaderText_User = "Фирменное наименование Уполномоченного Банка"
        gGridFrmSPR_VAL_OPR(Indx).MappingName = "NAMEB_F"
        gGridFrmSPR_VAL_OPR(Indx).Width = 180
        gGridFrmSPR_VAL_OPR(Indx).Width_User = 180
        gGridFrmSPR_VAL_OPR(Indx).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_VAL_OPR(Indx).Format = ""
        gGridFrmSPR_VAL_OPR(Indx).Enabled = True

        ' This block and the next two have no heading comment but follow the same grow-then-fill
        ' pattern, so DATE_CHECK lands at index 38.
        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR) + 1)
        Indx = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(Indx).NPP = Indx
        gGridFrmSPR_VAL_OPR(Indx).NPP_User = Indx
        gGridFrmSPR_VAL_OPR(Indx).HeaderText = "Дата окончания" & vbCrLf & "контрольного срока"
        gGridFrmSPR_VAL_OPR(Indx).HeaderText_User = "Дата окончания контрольного срока"
        gGridFrmSPR_VAL_OPR(Indx).MappingName = "DATE_CHECK"
        gGridFrmSPR_VAL_OPR(Indx).Width = 110
        gGridFrmSPR_VAL_OPR(Indx).Width_User = 110
        gGridFrmSPR_VAL_OPR(Indx).Alignment = HorizontalAlignment.Center
        ' Date-only pattern, the same as the other deadline and document dates.
        gGridFrmSPR_VAL_OPR(Indx).Format = "dd.MM.yyyy"
        gGridFrmSPR_VAL_OPR(Indx).Enabled = True

        ' Index 39 for the working days left before the deadline.
        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR) + 1)
        Indx = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(Indx).NPP = Indx
        gGridFrmSPR_VAL_OPR(Indx).NPP_User = Indx
        gGridFrmSPR_VAL_OPR(Indx).HeaderText = "Количество рабочих дней" & vbCrLf & "до окончания контрольного срока"
        gGridFrmSPR_VAL_OPR(Indx).HeaderText_User = "Количество рабочих дней до окончания контрольного срока"
        gGridFrmSPR_VAL_OPR(Indx).MappingName = "DAYS_BEFORE_DATE_CHECK"
        gGridFrmSPR_VAL_OPR(Indx).Width = 130
        gGridFrmSPR_VAL_OPR(Indx).Width_User = 130
        gGridFrmSPR_VAL_OPR(Indx).Alignment = HorizontalAlignment.Center
        ' No format string, so the day count is shown in its default numeric form.
        gGridFrmSPR_VAL_OPR(Indx).Format = ""
        gGridFrmSPR_VAL_OPR(Indx).Enabled = True

        ' Index 40 for the working days past the deadline.
        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR) + 1)
        Indx = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(Indx).NPP = Indx
        gGridFrmSPR_VAL_OPR(Indx).NPP_User = Indx
        gGridFrmSPR_VAL_OPR(Indx).HeaderText = "Количество рабочих" & vbCrLf & "дней просрочки"
        gGridFrmSPR_VAL_OPR(Indx).HeaderText_User = "Количество рабочих дней просрочки"
        gGridFrmSPR_VAL_OPR(Indx).MappingName = "DAYS_AFTER_DATE_CHECK"
        gGridFrmSPR_VAL_OPR(Indx).Width = 130
        gGridFrmSPR_VAL_OPR(Indx).Width_User = 130
        gGridFrmSPR_VAL_OPR(Indx).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_VAL_OPR(Indx).Format = ""
        gGridFrmSPR_VAL_OPR(Indx).Enabled = True

        'Дата приёма из XML-файла
        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR) + 1)
        ' Index 41 for the load date.
        Indx = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(Indx).NPP = Indx
        gGridFrmSPR_VAL_OPR(Indx).NPP_User = Indx
        gGridFrmSPR_VAL_OPR(Indx).HeaderText = "Дата приёма" & vbCrLf & "из XML-файла"
        gGridFrmSPR_VAL_OPR(Indx).HeaderText_User = "Дата приёма из XML-файла"
        gGridFrmSPR_VAL_OPR(Indx).MappingName = "D_LOAD"
        gGridFrmSPR_VAL_OPR(Indx).Width = 100
        gGridFrmSPR_VAL_OPR(Indx).Width_User = 100
        gGridFrmSPR_VAL_OPR(Indx).Alignment = HorizontalAlignment.Center
        ' This pattern adds hours and minutes on a 24-hour clock after the date, which sets load
        ' and transfer times apart from the date-only columns.
        gGridFrmSPR_VAL_OPR(Indx).Format = "dd.MM.yyyy HH:mm"
        gGridFrmSPR_VAL_OPR(Indx).Enabled = True

        'Номер справки в Банке
        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR) + 1)
        ' Index 42 for the certificate number assigned by the bank.
        Indx = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(Indx).NPP = Indx
        gGridFrmSPR_VAL_OPR(Indx).NPP_User = Indx
        gGridFrmSPR_VAL_OPR(Indx).HeaderText = "№ справки" & vbCrLf & "в Банке"
        gGridFrmSPR_VAL_OPR(Indx).HeaderText_User = "№ справки в Банке"
        gGridFrmSPR_VAL_OPR(Indx).MappingName = "SPR_ID_BANK"
        gGridFrmSPR_VAL_OPR(Indx).Width = 50
        gGridFrmSPR_VAL_OPR(Indx).Width_User = 50
        gGridFrmSPR_VAL_OPR(Indx).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_VAL_OPR(Indx).Format = ""
        gGridFrmSPR_VAL_OPR(Indx).Enabled = True

        'Номер строки в справке в Банке
        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR) + 1)
        ' Index 43 for the bank-side line number.
        Indx = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(Indx).NPP = Indx
        gGridFrmSPR_VAL_OPR(Indx).NPP_User = Indx
        gGridFrmSPR_VAL_OPR(Indx).HeaderText = "№ строки" & vbCrLf & "в справке в Банке"
        gGridFrmSPR_VAL_OPR(Indx).HeaderText_User = "№ строки в справке в Банке"
        gGridFrmSPR_VAL_OPR(Indx).MappingName = "NPP_BANK"
        gGridFrmSPR_VAL_OPR(Indx).Width = 50
        gGridFrmSPR_VAL_OPR(Indx).Width_User = 50
        gGridFrmSPR_VAL_OPR(Indx).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_VAL_OPR(Indx).Format = ""
        gGridFrmSPR_VAL_OPR(Indx).Enabled = True

        'Флаг Справка готова для передачи в Банк
        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR) + 1)
        ' Index 44 for the ready-for-bank flag; width 50 is the narrowest visible width used here.
        Indx = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(Indx).NPP = Indx
        gGridFrmSPR_VAL_OPR(Indx).NPP_User = Indx
        gGridFrmSPR_VAL_OPR(Indx).HeaderText = "Флаг Справка" & vbCrLf & "готова для передачи в Банк"
        gGridFrmSPR_VAL_OPR(Indx).HeaderText_User = "Флаг Справка готова для передачи в Банк"
        gGridFrmSPR_VAL_OPR(Indx).MappingName = "FLAG_READY_TO_BANK"
        gGridFrmSPR_VAL_OPR(Indx).Width = 50
        gGridFrmSPR_VAL_OPR(Indx).Width_User = 50
        gGridFrmSPR_VAL_OPR(Indx).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_VAL_OPR(Indx).Format = ""
        gGridFrmSPR_VAL_OPR(Indx).Enabled = True

        'Дата передачи в Банк
        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR) + 1)
        ' Index 45 for the transfer time, which uses the same date-and-time pattern as index 41.
        Indx = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(Indx).NPP = Indx
        gGridFrmSPR_VAL_OPR(Indx).NPP_User = Indx
        gGridFrmSPR_VAL_OPR(Indx).HeaderText = "Дата передачи" & vbCrLf & "в Банк"
        gGridFrmSPR_VAL_OPR(Indx).HeaderText_User = "Дата передачи в Банк"
        gGridFrmSPR_VAL_OPR(Indx).MappingName = "D_UNLOAD"
        gGridFrmSPR_VAL_OPR(Indx).Width = 100
        gGridFrmSPR_VAL_OPR(Indx).Width_User = 100
        gGridFrmSPR_VAL_OPR(Indx).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_VAL_OPR(Indx).Format = "dd.MM.yyyy HH:mm"
        gGridFrmSPR_VAL_OPR(Indx).Enabled = True

        'XML-файл для передачи в Банк
        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR) + 1)
        ' Index 46; width 250 is the widest in the list and fits a file name.
        Indx = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(Indx).NPP = Indx
        gGridFrmSPR_VAL_OPR(Indx).NPP_User = Indx
        gGridFrmSPR_VAL_OPR(Indx).HeaderText = "XML-файл для передачи" & vbCrLf & "в Банк"
        gGridFrmSPR_VAL_OPR(Indx).HeaderText_User = "XML-файл для передачи в Банк"
        gGridFrmSPR_VAL_OPR(Indx).MappingName = "FILE_UNLOAD"
        gGridFrmSPR_VAL_OPR(Indx).Width = 250
        gGridFrmSPR_VAL_OPR(Indx).Width_User = 250
        gGridFrmSPR_VAL_OPR(Indx).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_VAL_OPR(Indx).Format = ""
        gGridFrmSPR_VAL_OPR(Indx).Enabled = True

        'PRIZ_138 ОПЕРАЦИЯ ПОДЛЕЖИТ КОНТРОЛЮ
        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR) + 1)
        ' Index 47; after this growth the upper bound is 48, so slot 48 is the trailing default
        ' entry that goes out with the finished array.
        Indx = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(Indx).NPP = Indx
        gGridFrmSPR_VAL_OPR(Indx).NPP_User = Indx
        gGridFrmSPR_VAL_OPR(Indx).HeaderText = "PRIZ_138"
        gGridFrmSPR_VAL_OPR(Indx).HeaderText_User = "PRIZ_138"
        gGridFrmSPR_VAL_OPR(Indx).MappingName = "PRIZ_138"
        gGridFrmSPR_VAL_OPR(Indx).Width = 0
        gGridFrmSPR_VAL_OPR(Indx).Width_User = 0
        gGridFrmSPR_VAL_OPR(Indx).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_VAL_OPR(Indx).Format = ""
        ' PRIZ_138 is the last hidden column, disabled and zero-width like the identifier at index
        ' 0.
        gGridFrmSPR_VAL_OPR(Indx).Enabled = False

        ' The form key and the complete array, including the trailing entry at index 48, go to
        ' GetIniValuesTSForGrids only after every column is defined, so any column added after
        ' this call would not be part of what it receives.
        GetIniValuesTSForGrids("FrmSPR_VAL_OPR", gGridFrmSPR_VAL_OPR)

    End Sub

End Module
End Namespace
