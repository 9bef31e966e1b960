Option Strict Off
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Imports System.Data.OleDb


Imports System
Imports System.Drawing.Printing


Namespace LANMERIA
Partial Module TSGrids

    ''' <summary>
    ''' Builds the default column list for the FrmSPR_RUB grid, then applies saved settings. Entries
    ''' are appended in display order, with NPP running from 0 to 28, so 29 columns are filled. Each
    ''' column's _User fields start equal to its defaults.
    ''' </summary>
    Public Sub MakeTSForGridFrmSPR_RUB()
        ' Resets the array to a single slot before anything is appended. A repeated call rebuilds
        ' the list from scratch instead of adding a second set of 29 columns after the old ones.
        ' If the array is still Nothing, this creates it.
        ReDim Preserve gGridFrmSPR_RUB(0)

        ' LastNumber is the index of the entry being filled in each block. Its starting value of 0
        ' is replaced by the recomputation below before any field is written, so only that
        ' recomputation matters.
        Dim LastNumber As Integer = 0
        ' The array grows by one before each column is filled. This first grow raises the upper
        ' bound from 0 to 1.
        ReDim Preserve gGridFrmSPR_RUB(UBound(gGridFrmSPR_RUB) + 1)

        ' Each new column goes into the slot just before the new upper bound. The first column
        ' lands at index 0 and the last, NPP 28, at index 28. The final slot, index 29, is left at
        ' its default values, so the array ends with 30 slots for 29 columns.
        LastNumber = UBound(gGridFrmSPR_RUB) - 1

        ' NPP and NPP_User equal the array index here because every block grows the array by
        ' exactly one. Inserting or removing a block means renumbering all the columns after it.
        gGridFrmSPR_RUB(LastNumber).NPP = 0
        ' NPP_User gets the same number as NPP, and nothing later in this method touches either
        ' field again. So within this method the two always match, and any later difference can
        ' come only from the settings load at the end.
        gGridFrmSPR_RUB(LastNumber).NPP_User = 0
        ' HeaderText breaks the caption onto two lines with vbCrLf. HeaderText_User holds the same
        ' words on one line.
        gGridFrmSPR_RUB(LastNumber).HeaderText = "№ " & vbCrLf & "справки"
        gGridFrmSPR_RUB(LastNumber).HeaderText_User = "№ справки"
        ' MappingName ties the column to a field of the bound data by name. It must match that
        ' field exactly or the column shows nothing.
        gGridFrmSPR_RUB(LastNumber).MappingName = "SPR_ID"
        ' Width and Width_User start equal for every column. The value 50 is shared by the narrow
        ' number columns SPR_ID, NPP, SPR_ID_BANK, NPP_BANK and FLAG_READY_TO_BANK.
        gGridFrmSPR_RUB(LastNumber).Width = 50
        gGridFrmSPR_RUB(LastNumber).Width_User = 50
        ' Identifiers, codes, dates and day counts are centered. The free-text columns N_SCHET,
        ' PRIM and NAMEB are left-aligned, and the two amounts and the rate are right-aligned.
        gGridFrmSPR_RUB(LastNumber).Alignment = HorizontalAlignment.Center
        ' An empty Format sets no display pattern. The only columns in this list with a non-empty
        ' Format are the four date-only columns, the two date-time columns and the two amount
        ' columns.
        gGridFrmSPR_RUB(LastNumber).Format = ""
        ' Enabled is set explicitly in every block. A new entry's Boolean field starts as False,
        ' so a block that left this line out would produce a disabled column.
        gGridFrmSPR_RUB(LastNumber).Enabled = True
        ' Preserve keeps the entries filled so far while the array grows by one. A plain ReDim
        ' here would clear every earlier column and leave only the values of the last block.
        ReDim Preserve gGridFrmSPR_RUB(UBound(gGridFrmSPR_RUB) + 1)

        ' After this grow UBound is 2, so LastNumber becomes 1. The second column then fills index
        ' 1, and index 2 is the new spare slot.
        LastNumber = UBound(gGridFrmSPR_RUB) - 1

        gGridFrmSPR_RUB(LastNumber).NPP = 1
        gGridFrmSPR_RUB(LastNumber).NPP_User = 1
        gGridFrmSPR_RUB(LastNumber).HeaderText = "Дата " & vbCrLf & "справки"
        gGridFrmSPR_RUB(LastNumber).HeaderText_User = "Дата справки"
        gGridFrmSPR_RUB(LastNumber).MappingName = "D_PRED"
        ' A dd.MM.yyyy value is always ten characters: two-digit day, two-digit month, four-digit
        ' year and two dots. So the width here is set by the caption, not by the length of the
        ' data.
        gGridFrmSPR_RUB(LastNumber).Width = 75
        gGridFrmSPR_RUB(LastNumber).Width_User = 75
        gGridFrmSPR_RUB(LastNumber).Alignment = HorizontalAlignment.Center
        ' Shows only day, month and four-digit year. Any time part of the value is not displayed.
        gGridFrmSPR_RUB(LastNumber).Format = "dd.MM.yyyy"
        ' D_PRED is the first date-only column. D_ZACH, D_PRED_BANK and DATE_CHECK reuse the same
        ' dd.MM.yyyy pattern.
        gGridFrmSPR_RUB(LastNumber).Enabled = True
        ReDim Preserve gGridFrmSPR_RUB(UBound(gGridFrmSPR_RUB) + 1)

        LastNumber = UBound(gGridFrmSPR_RUB) - 1

        gGridFrmSPR_RUB(LastNumber).NPP = 2
        gGridFrmSPR_RUB(LastNumber).NPP_User = 2
        gGridFrmSPR_RUB(LastNumber).HeaderText = "№ " & vbCrLf & "строки в справке"
        gGridFrmSPR_RUB(LastNumber).HeaderText_User = "№ строки в справке"
        ' MappingName "NPP" names a field of the bound data. It has nothing to do with this
        ' entry's own NPP property, which is 2 here, so renumbering the entries does not change
        ' which field this column shows.
        gGridFrmSPR_RUB(LastNumber).MappingName = "NPP"
        gGridFrmSPR_RUB(LastNumber).Width = 50
        gGridFrmSPR_RUB(LastNumber).Width_User = 50
        gGridFrmSPR_RUB(LastNumber).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_RUB(LastNumber).Format = ""
        gGridFrmSPR_RUB(LastNumber).Enabled = True

        ' Every block repeats the same steps: grow the array, recompute LastNumber, then set ten
        ' fields. When a block is copied, both NPP and NPP_User have to be changed.
        ReDim Preserve gGridFrmSPR_RUB(UBound(gGridFrmSPR_RUB) + 1)

        LastNumber = UBound(gGridFrmSPR_RUB) - 1

        gGridFrmSPR_RUB(LastNumber).NPP = 3
        gGridFrmSPR_RUB(LastNumber).NPP_User = 3
        gGridFrmSPR_RUB(LastNumber).HeaderText = "Дата" & vbCrLf & "зачисления"
        gGridFrmSPR_RUB(LastNumber).HeaderText_User = "Дата зачисления"
        gGridFrmSPR_RUB(LastNumber).MappingName = "D_ZACH"
        gGridFrmSPR_RUB(LastNumber).Width = 80
        gGridFrmSPR_RUB(LastNumber).Width_User = 80
        gGridFrmSPR_RUB(LastNumber).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_RUB(LastNumber).Format = "dd.MM.yyyy"
        gGridFrmSPR_RUB(LastNumber).Enabled = True

        ReDim Preserve gGridFrmSPR_RUB(UBound(gGridFrmSPR_RUB) + 1)

        LastNumber = UBound(gGridFrmSPR_RUB) - 1

        gGridFrmSPR_RUB(LastNumber).NPP = 4
        gGridFrmSPR_RUB(LastNumber).NPP_User = 4
        gGridFrmSPR_RUB(LastNumber).HeaderText = "Номер " & vbCrLf & "счёта"
        gGridFrmSPR_RUB(LastNumber).HeaderText_User = "Номер счёта"
        ' N_SCHET is the first left-aligned column in the list and has no Format.
        gGridFrmSPR_RUB(LastNumber).MappingName = "N_SCHET"
        gGridFrmSPR_RUB(LastNumber).Width = 100
        gGridFrmSPR_RUB(LastNumber).Width_User = 100
        gGridFrmSPR_RUB(LastNumber).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_RUB(LastNumber).Format = ""
        gGridFrmSPR_RUB(LastNumber).Enabled = True

        ReDim Preserve gGridFrmSPR_RUB(UBound(gGridFrmSPR_RUB) + 1)

        LastNumber = UBound(gGridFrmSPR_RUB) - 1

        gGridFrmSPR_RUB(LastNumber).NPP = 5
        gGridFrmSPR_RUB(LastNumber).NPP_User = 5
        gGridFrmSPR_RUB(LastNumber).HeaderText = "Код вида " & vbCrLf & "валютной операции"
        gGridFrmSPR_RUB(LastNumber).HeaderText_User = "Код вида валютной операции"
        ' KODOP is centered with no Format, like the code column VALK further down, so neither
        ' code gets the right alignment used for amounts.
        gGridFrmSPR_RUB(LastNumber).MappingName = "KODOP"
        gGridFrmSPR_RUB(LastNumber).Width = 100
        gGridFrmSPR_RUB(LastNumber).Width_User = 100
        gGridFrmSPR_RUB(LastNumber).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_RUB(LastNumber).Format = ""
        gGridFrmSPR_RUB(LastNumber).Enabled = True

        ReDim Preserve gGridFrmSPR_RUB(UBound(gGridFrmSPR_RUB) + 1)

        LastNumber = UBound(gGridFrmSPR_RUB) - 1

        gGridFrmSPR_RUB(LastNumber).NPP = 6
        gGridFrmSPR_RUB(LastNumber).NPP_User = 6
        gGridFrmSPR_RUB(LastNumber).HeaderText = "Сумма платежа" & vbCrLf & "в рублях"
        gGridFrmSPR_RUB(LastNumber).HeaderText_User = "Сумма платежа в рублях"
        gGridFrmSPR_RUB(LastNumber).MappingName = "SUM_RUB"
        gGridFrmSPR_RUB(LastNumber).Width = 100
        gGridFrmSPR_RUB(LastNumber).Width_User = 100
        ' Right alignment together with N2 gives every value exactly two decimals, so the decimal
        ' separators line up down the column. For example, 5 shows as 5.00.
        gGridFrmSPR_RUB(LastNumber).Alignment = HorizontalAlignment.Right
        ' N2 shows two decimal places with group separators. For example, 1234.5 shows as 1,234.50
        ' under the invariant culture, and the current culture picks the separators.
        gGridFrmSPR_RUB(LastNumber).Format = "N2"
        gGridFrmSPR_RUB(LastNumber).Enabled = True

        ReDim Preserve gGridFrmSPR_RUB(UBound(gGridFrmSPR_RUB) + 1)

        LastNumber = UBound(gGridFrmSPR_RUB) - 1

        gGridFrmSPR_RUB(LastNumber).NPP = 7
        gGridFrmSPR_RUB(LastNumber).NPP_User = 7
        gGridFrmSPR_RUB(LastNumber).HeaderText = "Код валюты" & vbCrLf & "цены контракта"
        gGridFrmSPR_RUB(LastNumber).HeaderText_User = "Код валюты цены контракта"
        ' VALK is a centered code column with no Format, placed between the rouble amount and the
        ' contract-currency amount.
        gGridFrmSPR_RUB(LastNumber).MappingName = "VALK"
        gGridFrmSPR_RUB(LastNumber).Width = 100
        gGridFrmSPR_RUB(LastNumber).Width_User = 100
        gGridFrmSPR_RUB(LastNumber).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_RUB(LastNumber).Format = ""
        gGridFrmSPR_RUB(LastNumber).Enabled = True

        ReDim Preserve gGridFrmSPR_RUB(UBound(gGridFrmSPR_RUB) + 1)

        LastNumber = UBound(gGridFrmSPR_RUB) - 1

        gGridFrmSPR_RUB(LastNumber).NPP = 8
        gGridFrmSPR_RUB(LastNumber).NPP_User = 8
        gGridFrmSPR_RUB(LastNumber).HeaderText = "Сумма в валюте" & vbCrLf & "цены контракта"
        gGridFrmSPR_RUB(LastNumber).HeaderText_User = "Сумма в валюте цены контракта"
        gGridFrmSPR_RUB(LastNumber).MappingName = "SUM_VALK"
        gGridFrmSPR_RUB(LastNumber).Width = 100
        gGridFrmSPR_RUB(LastNumber).Width_User = 100
        gGridFrmSPR_RUB(LastNumber).Alignment = HorizontalAlignment.Right
        ' This uses the same N2 pattern and width 100 as SUM_RUB, so the rouble and
        ' contract-currency amounts show in the same two-decimal form.
        gGridFrmSPR_RUB(LastNumber).Format = "N2"
        gGridFrmSPR_RUB(LastNumber).Enabled = True

        ReDim Preserve gGridFrmSPR_RUB(UBound(gGridFrmSPR_RUB) + 1)

        LastNumber = UBound(gGridFrmSPR_RUB) - 1

        gGridFrmSPR_RUB(LastNumber).NPP = 9
        gGridFrmSPR_RUB(LastNumber).NPP_User = 9
        gGridFrmSPR_RUB(LastNumber).HeaderText = "Кросс" & vbCrLf & "курс"
        gGridFrmSPR_RUB(LastNumber).HeaderText_User = "Кросс курс"
        gGridFrmSPR_RUB(LastNumber).MappingName = "KKURS"
        gGridFrmSPR_RUB(LastNumber).Width = 80
        gGridFrmSPR_RUB(LastNumber).Width_User = 80
        gGridFrmSPR_RUB(LastNumber).Alignment = HorizontalAlignment.Right
        ' The rate has no Format, unlike the two N2 amounts, so no format string cuts it to two
        ' decimals. Setting N2 here would show a rate such as 1.23456 as 1.23.
        gGridFrmSPR_RUB(LastNumber).Format = ""
        gGridFrmSPR_RUB(LastNumber).Enabled = True

        ReDim Preserve gGridFrmSPR_RUB(UBound(gGridFrmSPR_RUB) + 1)

        LastNumber = UBound(gGridFrmSPR_RUB) - 1

        gGridFrmSPR_RUB(LastNumber).NPP = 10
        gGridFrmSPR_RUB(LastNumber).NPP_User = 10
        gGridFrmSPR_RUB(LastNumber).HeaderText = "Номер " & vbCrLf & "Паспорта сделки"
        gGridFrmSPR_RUB(LastNumber).HeaderText_User = "Номер Паспорта сделки"
        gGridFrmSPR_RUB(LastNumber).MappingName = "N_PS"
        ' At 150, N_PS is the second widest visible column, after NAMEB at 180.
        gGridFrmSPR_RUB(LastNumber).Width = 150
        gGridFrmSPR_RUB(LastNumber).Width_User = 150
        gGridFrmSPR_RUB(LastNumber).Alignment = HorizontalAlignment.Right
        gGridFrmSPR_RUB(LastNumber).Format = ""
        gGridFrmSPR_RUB(LastNumber).Enabled = True
        ReDim Preserve gGridFrmSPR_RUB(UBound(gGridFrmSPR_RUB) + 1)

        LastNumber = UBound(gGridFrmSPR_RUB) - 1

        gGridFrmSPR_RUB(LastNumber).NPP = 11
        gGridFrmSPR_RUB(LastNumber).NPP_User = 11
        ' The caption has no vbCrLf, so HeaderText and HeaderText_User are the same string and the
        ' header stays on one line.
        gGridFrmSPR_RUB(LastNumber).HeaderText = "Примечание"
        gGridFrmSPR_RUB(LastNumber).HeaderText_User = "Примечание"
        gGridFrmSPR_RUB(LastNumber).MappingName = "PRIM"
        gGridFrmSPR_RUB(LastNumber).Width = 100
        gGridFrmSPR_RUB(LastNumber).Width_User = 100
        gGridFrmSPR_RUB(LastNumber).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_RUB(LastNumber).Format = ""
        gGridFrmSPR_RUB(LastNumber).Enabled = True

        ReDim Preserve gGridFrmSPR_RUB(UBound(gGridFrmSPR_RUB) + 1)

        LastNumber = UBound(gGridFrmSPR_RUB) - 1

        gGridFrmSPR_RUB(LastNumber).NPP = 12
        gGridFrmSPR_RUB(LastNumber).NPP_User = 12
        gGridFrmSPR_RUB(LastNumber).HeaderText = "Дата представления " & vbCrLf & "справки в Банк"
        gGridFrmSPR_RUB(LastNumber).HeaderText_User = "Дата представления справки в Банк"
        gGridFrmSPR_RUB(LastNumber).MappingName = "D_PRED_BANK"
        ' 135 is the largest width among the four dd.MM.yyyy columns (75, 80, 135 and 110),
        ' although each of them shows the same ten-character date.
        gGridFrmSPR_RUB(LastNumber).Width = 135
        gGridFrmSPR_RUB(LastNumber).Width_User = 135
        gGridFrmSPR_RUB(LastNumber).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_RUB(LastNumber).Format = "dd.MM.yyyy"
        gGridFrmSPR_RUB(LastNumber).Enabled = True
        ReDim Preserve gGridFrmSPR_RUB(UBound(gGridFrmSPR_RUB) + 1)

        LastNumber = UBound(gGridFrmSPR_RUB) - 1

        gGridFrmSPR_RUB(LastNumber).NPP = 13
        gGridFrmSPR_RUB(LastNumber).NPP_User = 13
        ' The long caption has no vbCrLf. With Width 0, the header does not appear in the default
        ' layout.
        gGridFrmSPR_RUB(LastNumber).HeaderText = "Уполномоченное лицо банка"
        gGridFrmSPR_RUB(LastNumber).HeaderText_User = "Уполномоченное лицо банка"
        gGridFrmSPR_RUB(LastNumber).MappingName = "FIO_BANK"
        ' Width 0 together with Enabled False keeps this field in the column list without showing
        ' it. The same pattern covers every entry from NPP 13 to 19.
        gGridFrmSPR_RUB(LastNumber).Width = 0
        ' Width_User is also 0, so this column starts hidden in the user layout as well as the
        ' default one, unless the saved settings give it a width.
        gGridFrmSPR_RUB(LastNumber).Width_User = 0
        gGridFrmSPR_RUB(LastNumber).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_RUB(LastNumber).Format = ""
        gGridFrmSPR_RUB(LastNumber).Enabled = False
        ReDim Preserve gGridFrmSPR_RUB(UBound(gGridFrmSPR_RUB) + 1)

        LastNumber = UBound(gGridFrmSPR_RUB) - 1

        gGridFrmSPR_RUB(LastNumber).NPP = 14
        gGridFrmSPR_RUB(LastNumber).NPP_User = 14
        ' This header repeats the one for FIO_BANK. Only MappingName tells the two columns apart,
        ' so it is the key to use when looking a column up.
        gGridFrmSPR_RUB(LastNumber).HeaderText = "Уполномоченное лицо банка"
        gGridFrmSPR_RUB(LastNumber).HeaderText_User = "Уполномоченное лицо банка"
        ' DOL_BANK follows FIO_BANK with the same zero width and Enabled False, so the two start
        ' out of view together.
        gGridFrmSPR_RUB(LastNumber).MappingName = "DOL_BANK"
        gGridFrmSPR_RUB(LastNumber).Width = 0
        gGridFrmSPR_RUB(LastNumber).Width_User = 0
        gGridFrmSPR_RUB(LastNumber).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_RUB(LastNumber).Format = ""
        gGridFrmSPR_RUB(LastNumber).Enabled = False
        ReDim Preserve gGridFrmSPR_RUB(UBound(gGridFrmSPR_RUB) + 1)

        LastNumber = UBound(gGridFrmSPR_RUB) - 1

        gGridFrmSPR_RUB(LastNumber).NPP = 15
        gGridFrmSPR_RUB(LastNumber).NPP_User = 15
        gGridFrmSPR_RUB(LastNumber).HeaderText = "Уполномоченное лицо резидента, наделенное правом первой подписи"
        gGridFrmSPR_RUB(LastNumber).HeaderText_User = "Уполномоченное лицо резидента, наделенное правом первой подписи"
        ' HeaderText and HeaderText_User are identical and have no vbCrLf. While the width is 0,
        ' the long caption has no effect on the default layout.
        gGridFrmSPR_RUB(LastNumber).MappingName = "FIO_RES_1"
        gGridFrmSPR_RUB(LastNumber).Width = 0
        gGridFrmSPR_RUB(LastNumber).Width_User = 0
        gGridFrmSPR_RUB(LastNumber).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_RUB(LastNumber).Format = ""
        gGridFrmSPR_RUB(LastNumber).Enabled = False
        ReDim Preserve gGridFrmSPR_RUB(UBound(gGridFrmSPR_RUB) + 1)

        LastNumber = UBound(gGridFrmSPR_RUB) - 1

        gGridFrmSPR_RUB(LastNumber).NPP = 16
        gGridFrmSPR_RUB(LastNumber).NPP_User = 16
        ' Same header meaning as FIO_RES_1, written with "ё" instead of "е". The two strings do
        ' not compare equal.
        gGridFrmSPR_RUB(LastNumber).HeaderText = "Уполномоченное лицо резидента, наделённое правом первой подписи"
        gGridFrmSPR_RUB(LastNumber).HeaderText_User = "Уполномоченное лицо резидента, наделённое правом первой подписи"
        gGridFrmSPR_RUB(LastNumber).MappingName = "DOL_RES_1"
        gGridFrmSPR_RUB(LastNumber).Width = 0
        gGridFrmSPR_RUB(LastNumber).Width_User = 0
        gGridFrmSPR_RUB(LastNumber).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_RUB(LastNumber).Format = ""
        gGridFrmSPR_RUB(LastNumber).Enabled = False
        ReDim Preserve gGridFrmSPR_RUB(UBound(gGridFrmSPR_RUB) + 1)

        LastNumber = UBound(gGridFrmSPR_RUB) - 1

        gGridFrmSPR_RUB(LastNumber).NPP = 17
        gGridFrmSPR_RUB(LastNumber).NPP_User = 17
        gGridFrmSPR_RUB(LastNumber).HeaderText = "Уполномоченное лицо резидента, наделенное правом второй подписи"
        gGridFrmSPR_RUB(LastNumber).HeaderText_User = "Уполномоченное лицо резидента, наделенное правом второй подписи"
        ' FIO_RES_2 follows the first-signature pair FIO_RES_1 and DOL_RES_1 and uses the same
        ' hidden settings.
        gGridFrmSPR_RUB(LastNumber).MappingName = "FIO_RES_2"
        gGridFrmSPR_RUB(LastNumber).Width = 0
        gGridFrmSPR_RUB(LastNumber).Width_User = 0
        gGridFrmSPR_RUB(LastNumber).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_RUB(LastNumber).Format = ""
        gGridFrmSPR_RUB(LastNumber).Enabled = False
        ReDim Preserve gGridFrmSPR_RUB(UBound(gGridFrmSPR_RUB) + 1)

        LastNumber = UBound(gGridFrmSPR_RUB) - 1

        gGridFrmSPR_RUB(LastNumber).NPP = 18
        gGridFrmSPR_RUB(LastNumber).NPP_User = 18
        ' Same header as FIO_RES_2. Only MappingName separates them.
        gGridFrmSPR_RUB(LastNumber).HeaderText = "Уполномоченное лицо резидента, наделенное правом второй подписи"
        gGridFrmSPR_RUB(LastNumber).HeaderText_User = "Уполномоченное лицо резидента, наделенное правом второй подписи"
        gGridFrmSPR_RUB(LastNumber).MappingName = "DOL_RES_2"
        gGridFrmSPR_RUB(LastNumber).Width = 0
        gGridFrmSPR_RUB(LastNumber).Width_User = 0
        gGridFrmSPR_RUB(LastNumber).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_RUB(LastNumber).Format = ""
        gGridFrmSPR_RUB(LastNumber).Enabled = False
        ReDim Preserve gGridFrmSPR_RUB(UBound(gGridFrmSPR_RUB) + 1)

        LastNumber = UBound(gGridFrmSPR_RUB) - 1

        gGridFrmSPR_RUB(LastNumber).NPP = 19
        gGridFrmSPR_RUB(LastNumber).NPP_User = 19
        ' Header and mapping are the raw field name because the column is hidden and never shown
        ' to the user.
        gGridFrmSPR_RUB(LastNumber).HeaderText = "RESIDENT_ID"
        gGridFrmSPR_RUB(LastNumber).HeaderText_User = "RESIDENT_ID"
        gGridFrmSPR_RUB(LastNumber).MappingName = "RESIDENT_ID"
        ' This is the last zero-width entry. The next block, NPP 20, starts the visible columns
        ' again.
        gGridFrmSPR_RUB(LastNumber).Width = 0
        gGridFrmSPR_RUB(LastNumber).Width_User = 0
        gGridFrmSPR_RUB(LastNumber).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_RUB(LastNumber).Format = ""
        gGridFrmSPR_RUB(LastNumber).Enabled = False
        ReDim Preserve gGridFrmSPR_RUB(UBound(gGridFrmSPR_RUB) + 1)

        LastNumber = UBound(gGridFrmSPR_RUB) - 1

        ' In the default layout, NAMEB appears directly after D_PRED_BANK (NPP 12), because NPP 13
        ' to 19 all have width 0.
        gGridFrmSPR_RUB(LastNumber).NPP = 20
        gGridFrmSPR_RUB(LastNumber).NPP_User = 20
        gGridFrmSPR_RUB(LastNumber).HeaderText = "Наименование" & vbCrLf & "Уполномоченного Банка"
        gGridFrmSPR_RUB(LastNumber).HeaderText_User = "Наименование Уполномоченного Банка"
        gGridFrmSPR_RUB(LastNumber).MappingName = "NAMEB"
        ' Widest visible column. The bank name usually needs more room than the codes and numbers
        ' around it.
        gGridFrmSPR_RUB(LastNumber).Width = 180
        gGridFrmSPR_RUB(LastNumber).Width_User = 180
        gGridFrmSPR_RUB(LastNumber).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_RUB(LastNumber).Format = ""
        gGridFrmSPR_RUB(LastNumber).Enabled = True

        ReDim Preserve gGridFrmSPR_RUB(UBound(gGridFrmSPR_RUB) + 1)

        LastNumber = UBound(gGridFrmSPR_RUB) - 1

        gGridFrmSPR_RUB(LastNumber).NPP = 21
        gGridFrmSPR_RUB(LastNumber).NPP_User = 21
        gGridFrmSPR_RUB(LastNumber).HeaderText = "Дата окончания" & vbCrLf & "контрольного срока"
        gGridFrmSPR_RUB(LastNumber).HeaderText_User = "Дата окончания контрольного срока"
        ' DATE_CHECK and the two day-count columns after it form a group at NPP 21 to 23.
        gGridFrmSPR_RUB(LastNumber).MappingName = "DATE_CHECK"
        gGridFrmSPR_RUB(LastNumber).Width = 110
        gGridFrmSPR_RUB(LastNumber).Width_User = 110
        gGridFrmSPR_RUB(LastNumber).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_RUB(LastNumber).Format = "dd.MM.yyyy"
        gGridFrmSPR_RUB(LastNumber).Enabled = True
        ReDim Preserve gGridFrmSPR_RUB(UBound(gGridFrmSPR_RUB) + 1)

        LastNumber = UBound(gGridFrmSPR_RUB) - 1

        gGridFrmSPR_RUB(LastNumber).NPP = 22
        gGridFrmSPR_RUB(LastNumber).NPP_User = 22
        gGridFrmSPR_RUB(LastNumber).HeaderText = "Количество календарных дней" & vbCrLf & "до окончания контрольного срока"
        gGridFrmSPR_RUB(LastNumber).HeaderText_User = "Количество календарных дней до окончания контрольного срока"
        gGridFrmSPR_RUB(LastNumber).MappingName = "DAYS_BEFORE_DATE_CHECK"
        ' Both day-count columns are 130 wide, centered and have no Format, unlike the
        ' right-aligned N2 amounts.
        gGridFrmSPR_RUB(LastNumber).Width = 130
        gGridFrmSPR_RUB(LastNumber).Width_User = 130
        gGridFrmSPR_RUB(LastNumber).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_RUB(LastNumber).Format = ""
        gGridFrmSPR_RUB(LastNumber).Enabled = True
        ReDim Preserve gGridFrmSPR_RUB(UBound(gGridFrmSPR_RUB) + 1)

        LastNumber = UBound(gGridFrmSPR_RUB) - 1

        gGridFrmSPR_RUB(LastNumber).NPP = 23
        gGridFrmSPR_RUB(LastNumber).NPP_User = 23
        gGridFrmSPR_RUB(LastNumber).HeaderText = "Количество календарных" & vbCrLf & "дней просрочки"
        gGridFrmSPR_RUB(LastNumber).HeaderText_User = "Количество календарных дней просрочки"
        ' This mapping differs from the previous block only in AFTER versus BEFORE. A typo in
        ' either name would leave its column empty.
        gGridFrmSPR_RUB(LastNumber).MappingName = "DAYS_AFTER_DATE_CHECK"
        gGridFrmSPR_RUB(LastNumber).Width = 130
        gGridFrmSPR_RUB(LastNumber).Width_User = 130
        gGridFrmSPR_RUB(LastNumber).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_RUB(LastNumber).Format = ""
        gGridFrmSPR_RUB(LastNumber).Enabled = True
        ReDim Preserve gGridFrmSPR_RUB(UBound(gGridFrmSPR_RUB) + 1)

        LastNumber = UBound(gGridFrmSPR_RUB) - 1

        gGridFrmSPR_RUB(LastNumber).NPP = 24
        gGridFrmSPR_RUB(LastNumber).NPP_User = 24
        gGridFrmSPR_RUB(LastNumber).HeaderText = "Дата приёма" & vbCrLf & "из XML-файла"
        gGridFrmSPR_RUB(LastNumber).HeaderText_User = "Дата приёма из XML-файла"
        gGridFrmSPR_RUB(LastNumber).MappingName = "D_LOAD"
        ' A value in the dd.MM.yyyy HH:mm pattern is 16 characters, longer than a ten-character
        ' date, yet this column is only 100 wide, the same as SUM_RUB.
        gGridFrmSPR_RUB(LastNumber).Width = 100
        gGridFrmSPR_RUB(LastNumber).Width_User = 100
        gGridFrmSPR_RUB(LastNumber).Alignment = HorizontalAlignment.Center
        ' This load column and D_UNLOAD add hours and minutes in 24-hour form, so several loads on
        ' the same day can be told apart.
        gGridFrmSPR_RUB(LastNumber).Format = "dd.MM.yyyy HH:mm"
        gGridFrmSPR_RUB(LastNumber).Enabled = True

        ReDim Preserve gGridFrmSPR_RUB(UBound(gGridFrmSPR_RUB) + 1)

        LastNumber = UBound(gGridFrmSPR_RUB) - 1

        gGridFrmSPR_RUB(LastNumber).NPP = 25
        gGridFrmSPR_RUB(LastNumber).NPP_User = 25
        gGridFrmSPR_RUB(LastNumber).HeaderText = "№ справки" & vbCrLf & "в Банке"
        gGridFrmSPR_RUB(LastNumber).HeaderText_User = "№ справки в Банке"
        ' SPR_ID_BANK mirrors SPR_ID at NPP 0: both are 50 wide, centered and have no Format.
        gGridFrmSPR_RUB(LastNumber).MappingName = "SPR_ID_BANK"
        gGridFrmSPR_RUB(LastNumber).Width = 50
        gGridFrmSPR_RUB(LastNumber).Width_User = 50
        gGridFrmSPR_RUB(LastNumber).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_RUB(LastNumber).Format = ""
        gGridFrmSPR_RUB(LastNumber).Enabled = True
        ReDim Preserve gGridFrmSPR_RUB(UBound(gGridFrmSPR_RUB) + 1)
        LastNumber = UBound(gGridFrmSPR_RUB) - 1
        gGridFrmSPR_RUB(LastNumber).NPP = 26
        gGridFrmSPR_RUB(LastNumber).NPP_User = 26
        gGridFrmSPR_RUB(LastNumber).HeaderText = "№ строки" & vbCrLf & "в справкев Банке"
        gGridFrmSPR_RUB(LastNumber).HeaderText_User = "№ строки в справке в Банке"
        ' NPP_BANK mirrors the data field NPP shown at NPP 2, with the same width 50, centering
        ' and empty Format.
        gGridFrmSPR_RUB(LastNumber).MappingName = "NPP_BANK"
        gGridFrmSPR_RUB(LastNumber).Width = 50
        gGridFrmSPR_RUB(LastNumber).Width_User = 50
        gGridFrmSPR_RUB(LastNumber).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_RUB(LastNumber).Format = ""
        gGridFrmSPR_RUB(LastNumber).Enabled = True
        ReDim Preserve gGridFrmSPR_RUB(UBound(gGridFrmSPR_RUB) + 1)
        LastNumber = UBound(gGridFrmSPR_RUB) - 1
        gGridFrmSPR_RUB(LastNumber).NPP = 27
        gGridFrmSPR_RUB(LastNumber).NPP_User = 27
        gGridFrmSPR_RUB(LastNumber).HeaderText = "Флаг Справка" & vbCrLf & "готова к передачи в Банк"
        gGridFrmSPR_RUB(LastNumber).HeaderText_User = "Флаг Справка готова к передачи в Банк"
        ' FLAG_READY_TO_BANK has no Format and sits in a centered column 50 wide.
        gGridFrmSPR_RUB(LastNumber).MappingName = "FLAG_READY_TO_BANK"
        gGridFrmSPR_RUB(LastNumber).Width = 50
        gGridFrmSPR_RUB(LastNumber).Width_User = 50
        gGridFrmSPR_RUB(LastNumber).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_RUB(LastNumber).Format = ""
        gGridFrmSPR_RUB(LastNumber).Enabled = True
        ReDim Preserve gGridFrmSPR_RUB(UBound(gGridFrmSPR_RUB) + 1)
        LastNumber = UBound(gGridFrmSPR_RUB) - 1
        ' NPP 28 is the last column. After the grow above, UBound is 29, so LastNumber is 28 and
        ' index 29 stays the spare slot.
        gGridFrmSPR_RUB(LastNumber).NPP = 28
        gGridFrmSPR_RUB(LastNumber).NPP_User = 28
        gGridFrmSPR_RUB(LastNumber).HeaderText = "Дата передачи" & vbCrLf & "в Банк"
        gGridFrmSPR_RUB(LastNumber).HeaderText_User = "Дата передачи в Банк"
        gGridFrmSPR_RUB(LastNumber).MappingName = "D_UNLOAD"
        gGridFrmSPR_RUB(LastNumber).Width = 100
        gGridFrmSPR_RUB(LastNumber).Width_User = 100
        gGridFrmSPR_RUB(LastNumber).Alignment = HorizontalAlignment.Center
        ' D_UNLOAD has the same 16-character date-time pattern and the same width 100 as D_LOAD.
        gGridFrmSPR_RUB(LastNumber).Format = "dd.MM.yyyy HH:mm"
        ' The spare slot at index 29 keeps its default field values: NPP 0, the same as the first
        ' column, Width 0, Enabled False and MappingName Nothing. Code that scans up to UBound
        ' therefore meets a 30th entry with NPP 0.
        gGridFrmSPR_RUB(LastNumber).Enabled = True

        ' Runs only after every column is appended. The loaded values then replace the defaults
        ' and are not overwritten by the assignments above. Moving this call earlier would let the
        ' hard-coded values win.
        GetIniValuesTSForGrids("FrmSPR_RUB", gGridFrmSPR_RUB)
    End Sub


End Module
End Namespace
