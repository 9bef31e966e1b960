Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports System.Data.OleDb

Namespace VELVATIX
Partial Module TSGrids

    ''' <summary>
    ''' Builds the default column layout of the ruble payment certificate grid, one array entry per
    ''' column in display order. It then passes the array on so the user's saved settings are
    ''' applied. Every block follows the same pattern: grow the array by one, then fill the element
    ''' before the last.
    ''' </summary>
    Sub MakeTSForGridFrmSPR_RUB()

        ' Cuts the array back to one element before anything is appended, so a second call
        ' rebuilds the list instead of adding another 31 entries after the first set. When the
        ' array is Nothing, this line creates it.
        ReDim Preserve TSGrids.gGridFrmSPR_RUB(0)

        ' num only holds the index of the entry being filled. It is recalculated from UBound after
        ' every ReDim, so its starting 0 is never used as a write target. The target comes from
        ' the array's size, not from a counter, so a block without its ReDim line would overwrite
        ' the column before it, and a copied block would push every later write one slot past its
        ' NPP literal.
        Dim num As Integer = 0

        ' Each block grows the array first and then writes to UBound - 1, so the element just
        ' added always stays at its default values. After the first block the upper bound is 1 and
        ' column 0 sits at index 0. After all 31 blocks the upper bound is 31, indices 0 to 30
        ' hold columns, and index 31 is left unfilled.
        ReDim Preserve TSGrids.gGridFrmSPR_RUB(UBound(TSGrids.gGridFrmSPR_RUB) + 1)

        ' Trace for the first block: the reset leaves the upper bound at 0, the ReDim above raises
        ' it to 1, and 1 - 1 = 0 selects the first entry. Each later block repeats this with a
        ' bound one higher.
        num = UBound(TSGrids.gGridFrmSPR_RUB) - 1
        ' In every block NPP and NPP_User equal the array index the block writes to, running 0 to
        ' 30 without gaps. Inserting, removing or moving a column means renumbering every block
        ' after it. At this point every _User field starts equal to its plain counterpart.
        TSGrids.gGridFrmSPR_RUB(num).NPP = 0
        TSGrids.gGridFrmSPR_RUB(num).NPP_User = 0
        ' HeaderText breaks the caption over two lines with CR LF (Chr(13) & Chr(10)).
        ' HeaderText_User holds the same words on one line, so a changed caption has to be edited
        ' in both.
        TSGrids.gGridFrmSPR_RUB(num).HeaderText = "№ " & Microsoft.VisualBasic.Chr(13) & Microsoft.VisualBasic.Chr(10) & "справки"
        TSGrids.gGridFrmSPR_RUB(num).HeaderText_User = "№ справки"
        ' MappingName is the field this entry is tied to. All 31 MappingName values in this
        ' routine are different, so each field appears exactly once in the list, and a new column
        ' needs a name not already used here.
        TSGrids.gGridFrmSPR_RUB(num).MappingName = "SPR_ID"
        ' Width and Width_User always start equal. The only width of 0 in this list belongs to
        ' columns 13 to 19, which also get Enabled = False, so every column left enabled gets a
        ' positive default width.
        TSGrids.gGridFrmSPR_RUB(num).Width = 50
        TSGrids.gGridFrmSPR_RUB(num).Width_User = 50
        ' Alignment uses the Windows Forms HorizontalAlignment enum. Across the list, dates,
        ' codes, numbers and counters are mostly centred, the sums and cross rate are
        ' right-aligned, and free text such as names and notes is left-aligned.
        TSGrids.gGridFrmSPR_RUB(num).Alignment = HorizontalAlignment.Center
        ' An empty Format gives no format string, so the value is shown as its default text. 23 of
        ' the 31 columns use it; the other eight use dd.MM.yyyy (four), N2 (two) or dd.MM.yyyy
        ' HH:mm (two).
        TSGrids.gGridFrmSPR_RUB(num).Format = ""
        ' Every block sets Enabled and Width together. Enabled = True always comes with a non-zero
        ' width, and False with 0, so hiding or showing a column by default means changing
        ' Enabled, Width and Width_User as a group.
        TSGrids.gGridFrmSPR_RUB(num).Enabled = True


        ' Second block: the ReDim raises the upper bound from 1 to 2, so num below becomes 1 and
        ' index 1 is filled, while the new index 2 waits for the next block.
        ReDim Preserve TSGrids.gGridFrmSPR_RUB(UBound(TSGrids.gGridFrmSPR_RUB) + 1)

        num = UBound(TSGrids.gGridFrmSPR_RUB) - 1
        TSGrids.gGridFrmSPR_RUB(num).NPP = 1
        TSGrids.gGridFrmSPR_RUB(num).NPP_User = 1
        TSGrids.gGridFrmSPR_RUB(num).HeaderText = "Дата " & Microsoft.VisualBasic.Chr(13) & Microsoft.VisualBasic.Chr(10) & "справки"
        TSGrids.gGridFrmSPR_RUB(num).HeaderText_User = "Дата справки"
        ' D_PRED backs the certificate date in this column. The date the certificate was submitted
        ' to the bank comes from the separate D_PRED_BANK field in column 12.
        TSGrids.gGridFrmSPR_RUB(num).MappingName = "D_PRED"
        TSGrids.gGridFrmSPR_RUB(num).Width = 75
        TSGrids.gGridFrmSPR_RUB(num).Width_User = 75
        TSGrids.gGridFrmSPR_RUB(num).Alignment = HorizontalAlignment.Center
        ' "dd.MM.yyyy" gives a zero-padded day and month with a four-digit year, and no time part.
        ' All date-only columns in this grid use it.
        TSGrids.gGridFrmSPR_RUB(num).Format = "dd.MM.yyyy"
        TSGrids.gGridFrmSPR_RUB(num).Enabled = True

        ReDim Preserve TSGrids.gGridFrmSPR_RUB(UBound(TSGrids.gGridFrmSPR_RUB) + 1)

        ' Third block: the upper bound goes from 2 to 3 and num becomes 2, which matches the NPP
        ' literal of 2 set below.
        num = UBound(TSGrids.gGridFrmSPR_RUB) - 1
        TSGrids.gGridFrmSPR_RUB(num).NPP = 2
        TSGrids.gGridFrmSPR_RUB(num).NPP_User = 2
        TSGrids.gGridFrmSPR_RUB(num).HeaderText = "№ " & Microsoft.VisualBasic.Chr(13) & Microsoft.VisualBasic.Chr(10) & "строки в справке"
        TSGrids.gGridFrmSPR_RUB(num).HeaderText_User = "№ строки в справке"
        ' The data field here happens to be named NPP, the same as the entry member that holds the
        ' column position. Member NPP is 2 for this entry, and the data field carries the row
        ' number from the source, so renaming one has no effect on the other.
        TSGrids.gGridFrmSPR_RUB(num).MappingName = "NPP"
        TSGrids.gGridFrmSPR_RUB(num).Width = 50
        TSGrids.gGridFrmSPR_RUB(num).Width_User = 50
        TSGrids.gGridFrmSPR_RUB(num).Alignment = HorizontalAlignment.Center
        TSGrids.gGridFrmSPR_RUB(num).Format = ""
        TSGrids.gGridFrmSPR_RUB(num).Enabled = True


        ReDim Preserve TSGrids.gGridFrmSPR_RUB(UBound(TSGrids.gGridFrmSPR_RUB) + 1)

        num = UBound(TSGrids.gGridFrmSPR_RUB) - 1
        TSGrids.gGridFrmSPR_RUB(num).NPP = 3
        TSGrids.gGridFrmSPR_RUB(num).NPP_User = 3
        TSGrids.gGridFrmSPR_RUB(num).HeaderText = "Дата" & Microsoft.VisualBasic.Chr(13) & Microsoft.VisualBasic.Chr(10) & "зачисления"
        TSGrids.gGridFrmSPR_RUB(num).HeaderText_User = "Дата зачисления"
        TSGrids.gGridFrmSPR_RUB(num).MappingName = "D_ZACH"
        ' 80 is the default width for this date, 5 more than the certificate date in column 1. No
        ' width in this list is derived from another, so changing one leaves every other column's
        ' width as it is.
        TSGrids.gGridFrmSPR_RUB(num).Width = 80
        TSGrids.gGridFrmSPR_RUB(num).Width_User = 80
        TSGrids.gGridFrmSPR_RUB(num).Alignment = HorizontalAlignment.Center
        ' Same format as column 1: the fifth day of the third month shows as 05.03 followed by the
        ' four-digit year, with no time part.
        TSGrids.gGridFrmSPR_RUB(num).Format = "dd.MM.yyyy"
        TSGrids.gGridFrmSPR_RUB(num).Enabled = True

        ReDim Preserve TSGrids.gGridFrmSPR_RUB(UBound(TSGrids.gGridFrmSPR_RUB) + 1)

        num = UBound(TSGrids.gGridFrmSPR_RUB) - 1
        TSGrids.gGridFrmSPR_RUB(num).NPP = 4
        TSGrids.gGridFrmSPR_RUB(num).NPP_User = 4
        TSGrids.gGridFrmSPR_RUB(num).HeaderText = "Номер " & Microsoft.VisualBasic.Chr(13) & Microsoft.VisualBasic.Chr(10) & "счёта"
        TSGrids.gGridFrmSPR_RUB(num).HeaderText_User = "Номер счёта"
        ' N_SCHET is left-aligned with no format, so if the account number reaches the grid as a
        ' string, its leading zeros are kept as they are.
        TSGrids.gGridFrmSPR_RUB(num).MappingName = "N_SCHET"
        TSGrids.gGridFrmSPR_RUB(num).Width = 100
        TSGrids.gGridFrmSPR_RUB(num).Width_User = 100
        TSGrids.gGridFrmSPR_RUB(num).Alignment = HorizontalAlignment.Left
        TSGrids.gGridFrmSPR_RUB(num).Format = ""
        TSGrids.gGridFrmSPR_RUB(num).Enabled = True


        ReDim Preserve TSGrids.gGridFrmSPR_RUB(UBound(TSGrids.gGridFrmSPR_RUB) + 1)

        num = UBound(TSGrids.gGridFrmSPR_RUB) - 1
        TSGrids.gGridFrmSPR_RUB(num).NPP = 5
        TSGrids.gGridFrmSPR_RUB(num).NPP_User = 5
        TSGrids.gGridFrmSPR_RUB(num).HeaderText = "Код вида " & Microsoft.VisualBasic.Chr(13) & Microsoft.VisualBasic.Chr(10) & "валютной операции"
        TSGrids.gGridFrmSPR_RUB(num).HeaderText_User = "Код вида валютной операции"
        ' KODOP is centred with no format, so the code appears exactly as the field's default
        ' text.
        TSGrids.gGridFrmSPR_RUB(num).MappingName = "KODOP"
        TSGrids.gGridFrmSPR_RUB(num).Width = 100
        TSGrids.gGridFrmSPR_RUB(num).Width_User = 100
        TSGrids.gGridFrmSPR_RUB(num).Alignment = HorizontalAlignment.Center
        TSGrids.gGridFrmSPR_RUB(num).Format = ""
        TSGrids.gGridFrmSPR_RUB(num).Enabled = True


        ReDim Preserve TSGrids.gGridFrmSPR_RUB(UBound(TSGrids.gGridFrmSPR_RUB) + 1)

        num = UBound(TSGrids.gGridFrmSPR_RUB) - 1
        TSGrids.gGridFrmSPR_RUB(num).NPP = 6
        TSGrids.gGridFrmSPR_RUB(num).NPP_User = 6
        TSGrids.gGridFrmSPR_RUB(num).HeaderText = "Сумма платежа" & Microsoft.VisualBasic.Chr(13) & Microsoft.VisualBasic.Chr(10) & "в рублях"
        TSGrids.gGridFrmSPR_RUB(num).HeaderText_User = "Сумма платежа в рублях"
        ' SUM_RUB and SUM_VALK are the only two columns using N2. Both are right-aligned, so their
        ' digits line up on the right down the column.
        TSGrids.gGridFrmSPR_RUB(num).MappingName = "SUM_RUB"
        TSGrids.gGridFrmSPR_RUB(num).Width = 100
        TSGrids.gGridFrmSPR_RUB(num).Width_User = 100
        TSGrids.gGridFrmSPR_RUB(num).Alignment = HorizontalAlignment.Right
        ' "N2" shows two decimals with group separators chosen by the current culture. For
        ' example, 1234567.5 appears as 1,234,567.50 under the invariant culture. Only the display
        ' is rounded; the stored value is unchanged.
        TSGrids.gGridFrmSPR_RUB(num).Format = "N2"
        TSGrids.gGridFrmSPR_RUB(num).Enabled = True


        ReDim Preserve TSGrids.gGridFrmSPR_RUB(UBound(TSGrids.gGridFrmSPR_RUB) + 1)

        num = UBound(TSGrids.gGridFrmSPR_RUB) - 1
        TSGrids.gGridFrmSPR_RUB(num).NPP = 7
        TSGrids.gGridFrmSPR_RUB(num).NPP_User = 7
        TSGrids.gGridFrmSPR_RUB(num).HeaderText = "Код валюты" & Microsoft.VisualBasic.Chr(13) & Microsoft.VisualBasic.Chr(10) & "цены контракта"
        TSGrids.gGridFrmSPR_RUB(num).HeaderText_User = "Код валюты цены контракта"
        ' VALK sits between the ruble sum and the sum in the contract currency, so the currency
        ' code appears just before the amount it belongs to.
        TSGrids.gGridFrmSPR_RUB(num).MappingName = "VALK"
        TSGrids.gGridFrmSPR_RUB(num).Width = 100
        TSGrids.gGridFrmSPR_RUB(num).Width_User = 100
        TSGrids.gGridFrmSPR_RUB(num).Alignment = HorizontalAlignment.Center
        TSGrids.gGridFrmSPR_RUB(num).Format = ""
        TSGrids.gGridFrmSPR_RUB(num).Enabled = True


        ReDim Preserve TSGrids.gGridFrmSPR_RUB(UBound(TSGrids.gGridFrmSPR_RUB) + 1)

        num = UBound(TSGrids.gGridFrmSPR_RUB) - 1
        TSGrids.gGridFrmSPR_RUB(num).NPP = 8
        TSGrids.gGridFrmSPR_RUB(num).NPP_User = 8
        TSGrids.gGridFrmSPR_RUB(num).HeaderText = "Сумма в валюте" & Microsoft.VisualBasic.Chr(13) & Microsoft.VisualBasic.Chr(10) & "цены контракта"
        TSGrids.gGridFrmSPR_RUB(num).HeaderText_User = "Сумма в валюте цены контракта"
        ' SUM_VALK shares width 100, right alignment and N2 with SUM_RUB. If both sums are to keep
        ' reading alike, a change to one of them has to be repeated on the other.
        TSGrids.gGridFrmSPR_RUB(num).MappingName = "SUM_VALK"
        TSGrids.gGridFrmSPR_RUB(num).Width = 100
        TSGrids.gGridFrmSPR_RUB(num).Width_User = 100
        TSGrids.gGridFrmSPR_RUB(num).Alignment = HorizontalAlignment.Right
        TSGrids.gGridFrmSPR_RUB(num).Format = "N2"
        TSGrids.gGridFrmSPR_RUB(num).Enabled = True

        ReDim Preserve TSGrids.gGridFrmSPR_RUB(UBound(TSGrids.gGridFrmSPR_RUB) + 1)

        num = UBound(TSGrids.gGridFrmSPR_RUB) - 1
        TSGrids.gGridFrmSPR_RUB(num).NPP = 9
        TSGrids.gGridFrmSPR_RUB(num).NPP_User = 9
        TSGrids.gGridFrmSPR_RUB(num).HeaderText = "Кросс-курс"
        TSGrids.gGridFrmSPR_RUB(num).HeaderText_User = "Кросс-курс"
        ' KKURS is right-aligned like the two sums, although it has no format string.
        TSGrids.gGridFrmSPR_RUB(num).MappingName = "KKURS"
        TSGrids.gGridFrmSPR_RUB(num).Width = 80
        TSGrids.gGridFrmSPR_RUB(num).Width_User = 80
        TSGrids.gGridFrmSPR_RUB(num).Alignment = HorizontalAlignment.Right
        ' Unlike the two sums, the cross rate has an empty format. It is shown with the value's
        ' default formatting and is not cut to two decimals.
        TSGrids.gGridFrmSPR_RUB(num).Format = ""
        TSGrids.gGridFrmSPR_RUB(num).Enabled = True

        ReDim Preserve TSGrids.gGridFrmSPR_RUB(UBound(TSGrids.gGridFrmSPR_RUB) + 1)

        num = UBound(TSGrids.gGridFrmSPR_RUB) - 1
        TSGrids.gGridFrmSPR_RUB(num).NPP = 10
        TSGrids.gGridFrmSPR_RUB(num).NPP_User = 10
        TSGrids.gGridFrmSPR_RUB(num).HeaderText = "Номер " & Microsoft.VisualBasic.Chr(13) & Microsoft.VisualBasic.Chr(10) & "Паспорта сделки"
        TSGrids.gGridFrmSPR_RUB(num).HeaderText_User = "Номер Паспорта сделки"
        ' N_PS is right-aligned even though it has no numeric format, and at 150 it is the widest
        ' default among the columns before the hidden block.
        TSGrids.gGridFrmSPR_RUB(num).MappingName = "N_PS"
        TSGrids.gGridFrmSPR_RUB(num).Width = 150
        TSGrids.gGridFrmSPR_RUB(num).Width_User = 150
        TSGrids.gGridFrmSPR_RUB(num).Alignment = HorizontalAlignment.Right
        TSGrids.gGridFrmSPR_RUB(num).Format = ""
        TSGrids.gGridFrmSPR_RUB(num).Enabled = True

        ReDim Preserve TSGrids.gGridFrmSPR_RUB(UBound(TSGrids.gGridFrmSPR_RUB) + 1)

        num = UBound(TSGrids.gGridFrmSPR_RUB) - 1
        TSGrids.gGridFrmSPR_RUB(num).NPP = 11
        TSGrids.gGridFrmSPR_RUB(num).NPP_User = 11
        TSGrids.gGridFrmSPR_RUB(num).HeaderText = "Примечание"
        TSGrids.gGridFrmSPR_RUB(num).HeaderText_User = "Примечание"
        ' PRIM is free text: left-aligned, no format, and a one-line caption that is identical in
        ' both caption fields.
        TSGrids.gGridFrmSPR_RUB(num).MappingName = "PRIM"
        TSGrids.gGridFrmSPR_RUB(num).Width = 100
        TSGrids.gGridFrmSPR_RUB(num).Width_User = 100
        TSGrids.gGridFrmSPR_RUB(num).Alignment = HorizontalAlignment.Left
        TSGrids.gGridFrmSPR_RUB(num).Format = ""
        TSGrids.gGridFrmSPR_RUB(num).Enabled = True


        ReDim Preserve TSGrids.gGridFrmSPR_RUB(UBound(TSGrids.gGridFrmSPR_RUB) + 1)

        num = UBound(TSGrids.gGridFrmSPR_RUB) - 1
        TSGrids.gGridFrmSPR_RUB(num).NPP = 12
        TSGrids.gGridFrmSPR_RUB(num).NPP_User = 12
        TSGrids.gGridFrmSPR_RUB(num).HeaderText = "Дата представления" & Microsoft.VisualBasic.Chr(13) & Microsoft.VisualBasic.Chr(10) & "справки в Банк"
        TSGrids.gGridFrmSPR_RUB(num).HeaderText_User = "Дата представления справки в Банк"
        TSGrids.gGridFrmSPR_RUB(num).MappingName = "D_PRED_BANK"
        ' At 135, D_PRED_BANK is the widest of the four dd.MM.yyyy columns, sized for its long
        ' two-line caption.
        TSGrids.gGridFrmSPR_RUB(num).Width = 135
        TSGrids.gGridFrmSPR_RUB(num).Width_User = 135
        TSGrids.gGridFrmSPR_RUB(num).Alignment = HorizontalAlignment.Center
        TSGrids.gGridFrmSPR_RUB(num).Format = "dd.MM.yyyy"
        TSGrids.gGridFrmSPR_RUB(num).Enabled = True

        ReDim Preserve TSGrids.gGridFrmSPR_RUB(UBound(TSGrids.gGridFrmSPR_RUB) + 1)

        num = UBound(TSGrids.gGridFrmSPR_RUB) - 1
        TSGrids.gGridFrmSPR_RUB(num).NPP = 13
        TSGrids.gGridFrmSPR_RUB(num).NPP_User = 13
        TSGrids.gGridFrmSPR_RUB(num).HeaderText = "Уполномоченное лицо банка"
        TSGrids.gGridFrmSPR_RUB(num).HeaderText_User = "Уполномоченное лицо банка"
        ' FIO_BANK opens the run of seven hidden columns. Being in the list, they get NPP numbers
        ' and are handed to GetIniValuesTSForGrids at the end, the same as every visible column.
        TSGrids.gGridFrmSPR_RUB(num).MappingName = "FIO_BANK"
        ' Columns 13 to 19 start hidden, with zero width and Enabled = False. They still take
        ' their place in the numbering, so dropping one shifts the NPP of every visible column
        ' that follows.
        TSGrids.gGridFrmSPR_RUB(num).Width = 0
        TSGrids.gGridFrmSPR_RUB(num).Width_User = 0
        TSGrids.gGridFrmSPR_RUB(num).Alignment = HorizontalAlignment.Left
        TSGrids.gGridFrmSPR_RUB(num).Format = ""
        TSGrids.gGridFrmSPR_RUB(num).Enabled = False

        ReDim Preserve TSGrids.gGridFrmSPR_RUB(UBound(TSGrids.gGridFrmSPR_RUB) + 1)
        num = UBound(TSGrids.gGridFrmSPR_RUB) - 1
        TSGrids.gGridFrmSPR_RUB(num).NPP = 14
        TSGrids.gGridFrmSPR_RUB(num).NPP_User = 14
        ' This caption repeats the one for column 13. Columns 15/16 and 17/18 also share captions,
        ' so within each pair only MappingName tells them apart: a FIO_ field and a DOL_ field.
        TSGrids.gGridFrmSPR_RUB(num).HeaderText = "Уполномоченное лицо банка"
        TSGrids.gGridFrmSPR_RUB(num).HeaderText_User = "Уполномоченное лицо банка"
        ' DOL_BANK pairs with FIO_BANK. The FIO-then-DOL order is repeated for the first-signature
        ' and second-signature resident pairs in columns 15 to 18.
        TSGrids.gGridFrmSPR_RUB(num).MappingName = "DOL_BANK"
        TSGrids.gGridFrmSPR_RUB(num).Width = 0
        TSGrids.gGridFrmSPR_RUB(num).Width_User = 0
        TSGrids.gGridFrmSPR_RUB(num).Alignment = HorizontalAlignment.Left
        TSGrids.gGridFrmSPR_RUB(num).Format = ""
        TSGrids.gGridFrmSPR_RUB(num).Enabled = False

        ReDim Preserve TSGrids.gGridFrmSPR_RUB(UBound(TSGrids.gGridFrmSPR_RUB) + 1)
        num = UBound(TSGrids.gGridFrmSPR_RUB) - 1
        TSGrids.gGridFrmSPR_RUB(num).NPP = 15
        TSGrids.gGridFrmSPR_RUB(num).NPP_User = 15
        ' Captions this long have no CR LF break, so HeaderText and HeaderText_User are the same
        ' string; the column's default width is still 0.
        TSGrids.gGridFrmSPR_RUB(num).HeaderText = "Уполномоченное лицо резидента, наделённое правом первой подписи"
        TSGrids.gGridFrmSPR_RUB(num).HeaderText_User = "Уполномоченное лицо резидента, наделённое правом первой подписи"
        TSGrids.gGridFrmSPR_RUB(num).MappingName = "FIO_RES_1"
        TSGrids.gGridFrmSPR_RUB(num).Width = 0
        TSGrids.gGridFrmSPR_RUB(num).Width_User = 0
        TSGrids.gGridFrmSPR_RUB(num).Alignment = HorizontalAlignment.Left
        TSGrids.gGridFrmSPR_RUB(num).Format = ""
        TSGrids.gGridFrmSPR_RUB(num).Enabled = False

        ReDim Preserve TSGrids.gGridFrmSPR_RUB(UBound(TSGrids.gGridFrmSPR_RUB) + 1)
        num = UBound(TSGrids.gGridFrmSPR_RUB) - 1
        TSGrids.gGridFrmSPR_RUB(num).NPP = 16
        TSGrids.gGridFrmSPR_RUB(num).NPP_User = 16
        TSGrids.gGridFrmSPR_RUB(num).HeaderText = "Уполномоченное лицо резидента, наделённое правом первой подписи"
        TSGrids.gGridFrmSPR_RUB(num).HeaderText_User = "Уполномоченное лицо резидента, наделённое правом первой подписи"
        TSGrids.gGridFrmSPR_RUB(num).MappingName = "DOL_RES_1"
        TSGrids.gGridFrmSPR_RUB(num).Width = 0
        TSGrids.gGridFrmSPR_RUB(num).Width_User = 0
        TSGrids.gGridFrmSPR_RUB(num).Alignment = HorizontalAlignment.Left
        TSGrids.gGridFrmSPR_RUB(num).Format = ""
        TSGrids.gGridFrmSPR_RUB(num).Enabled = False

        ReDim Preserve TSGrids.gGridFrmSPR_RUB(UBound(TSGrids.gGridFrmSPR_RUB) + 1)
        num = UBound(TSGrids.gGridFrmSPR_RUB) - 1
        TSGrids.gGridFrmSPR_RUB(num).NPP = 17
        TSGrids.gGridFrmSPR_RUB(num).NPP_User = 17
        TSGrids.gGridFrmSPR_RUB(num).HeaderText = "Уполномоченное лицо резидента, наделённое правом второй подписи"
        TSGrids.gGridFrmSPR_RUB(num).HeaderText_User = "Уполномоченное лицо резидента, наделённое правом второй подписи"
        ' FIO_RES_2 and DOL_RES_2 mirror the pair in columns 15 and 16. They differ only in the
        ' caption wording (second signature instead of first) and the trailing digit of the field
        ' name.
        TSGrids.gGridFrmSPR_RUB(num).MappingName = "FIO_RES_2"
        TSGrids.gGridFrmSPR_RUB(num).Width = 0
        TSGrids.gGridFrmSPR_RUB(num).Width_User = 0
        TSGrids.gGridFrmSPR_RUB(num).Alignment = HorizontalAlignment.Left
        TSGrids.gGridFrmSPR_RUB(num).Format = ""
        TSGrids.gGridFrmSPR_RUB(num).Enabled = False

        ReDim Preserve TSGrids.gGridFrmSPR_RUB(UBound(TSGrids.gGridFrmSPR_RUB) + 1)
        num = UBound(TSGrids.gGridFrmSPR_RUB) - 1
        TSGrids.gGridFrmSPR_RUB(num).NPP = 18
        TSGrids.gGridFrmSPR_RUB(num).NPP_User = 18
        TSGrids.gGridFrmSPR_RUB(num).HeaderText = "Уполномоченное лицо резидента, наделённое правом второй подписи"
        TSGrids.gGridFrmSPR_RUB(num).HeaderText_User = "Уполномоченное лицо резидента, наделённое правом второй подписи"
        TSGrids.gGridFrmSPR_RUB(num).MappingName = "DOL_RES_2"
        TSGrids.gGridFrmSPR_RUB(num).Width = 0
        TSGrids.gGridFrmSPR_RUB(num).Width_User = 0
        TSGrids.gGridFrmSPR_RUB(num).Alignment = HorizontalAlignment.Left
        TSGrids.gGridFrmSPR_RUB(num).Format = ""
        ' Column 18 ends the signatory pairs. RESIDENT_ID in the next block closes the hidden run
        ' that began at column 13.
        TSGrids.gGridFrmSPR_RUB(num).Enabled = False


        ReDim Preserve TSGrids.gGridFrmSPR_RUB(UBound(TSGrids.gGridFrmSPR_RUB) + 1)

        num = UBound(TSGrids.gGridFrmSPR_RUB) - 1
        TSGrids.gGridFrmSPR_RUB(num).NPP = 19
        TSGrids.gGridFrmSPR_RUB(num).NPP_User = 19
        ' The caption is the raw field name. The column is hidden by default along with the six
        ' signatory columns before it.
        TSGrids.gGridFrmSPR_RUB(num).HeaderText = "RESIDENT_ID"
        TSGrids.gGridFrmSPR_RUB(num).HeaderText_User = "RESIDENT_ID"
        TSGrids.gGridFrmSPR_RUB(num).MappingName = "RESIDENT_ID"
        TSGrids.gGridFrmSPR_RUB(num).Width = 0
        TSGrids.gGridFrmSPR_RUB(num).Width_User = 0
        TSGrids.gGridFrmSPR_RUB(num).Alignment = HorizontalAlignment.Left
        TSGrids.gGridFrmSPR_RUB(num).Format = ""
        TSGrids.gGridFrmSPR_RUB(num).Enabled = False

        ReDim Preserve TSGrids.gGridFrmSPR_RUB(UBound(TSGrids.gGridFrmSPR_RUB) + 1)

        num = UBound(TSGrids.gGridFrmSPR_RUB) - 1
        TSGrids.gGridFrmSPR_RUB(num).NPP = 20
        TSGrids.gGridFrmSPR_RUB(num).NPP_User = 20
        ' The two bank name columns follow the hidden block and are visible again with the widest
        ' defaults apart from FILE_UNLOAD.
        TSGrids.gGridFrmSPR_RUB(num).HeaderText = "Полное наименование" & Microsoft.VisualBasic.Chr(13) & Microsoft.VisualBasic.Chr(10) & "Уполномоченного Банка"
        TSGrids.gGridFrmSPR_RUB(num).HeaderText_User = "Полное наименование Уполномоченного Банка"
        ' NAMEB and NAMEB_S both get width 180 and left alignment, with the full bank name first
        ' and the short name right after it.
        TSGrids.gGridFrmSPR_RUB(num).MappingName = "NAMEB"
        TSGrids.gGridFrmSPR_RUB(num).Width = 180
        TSGrids.gGridFrmSPR_RUB(num).Width_User = 180
        TSGrids.gGridFrmSPR_RUB(num).Alignment = HorizontalAlignment.Left
        TSGrids.gGridFrmSPR_RUB(num).Format = ""
        TSGrids.gGridFrmSPR_RUB(num).Enabled = True


        ReDim Preserve TSGrids.gGridFrmSPR_RUB(UBound(TSGrids.gGridFrmSPR_RUB) + 1)

        num = UBound(TSGrids.gGridFrmSPR_RUB) - 1
        TSGrids.gGridFrmSPR_RUB(num).NPP = 21
        TSGrids.gGridFrmSPR_RUB(num).NPP_User = 21
        TSGrids.gGridFrmSPR_RUB(num).HeaderText = "Краткое наименование" & Microsoft.VisualBasic.Chr(13) & Microsoft.VisualBasic.Chr(10) & "Уполномоченного Банка"
        TSGrids.gGridFrmSPR_RUB(num).HeaderText_User = "Краткое наименование Уполномоченного Банка"
        TSGrids.gGridFrmSPR_RUB(num).MappingName = "NAMEB_S"
        TSGrids.gGridFrmSPR_RUB(num).Width = 180
        TSGrids.gGridFrmSPR_RUB(num).Width_User = 180
        TSGrids.gGridFrmSPR_RUB(num).Alignment = HorizontalAlignment.Left
        TSGrids.gGridFrmSPR_RUB(num).Format = ""
        TSGrids.gGridFrmSPR_RUB(num).Enabled = True

        ReDim Preserve TSGrids.gGridFrmSPR_RUB(UBound(TSGrids.gGridFrmSPR_RUB) + 1)

        num = UBound(TSGrids.gGridFrmSPR_RUB) - 1
        TSGrids.gGridFrmSPR_RUB(num).NPP = 22
        TSGrids.gGridFrmSPR_RUB(num).NPP_User = 22
        TSGrids.gGridFrmSPR_RUB(num).HeaderText = "Дата окончания" & Microsoft.VisualBasic.Chr(13) & Microsoft.VisualBasic.Chr(10) & "контрольного срока"
        TSGrids.gGridFrmSPR_RUB(num).HeaderText_User = "Дата окончания контрольного срока"
        TSGrids.gGridFrmSPR_RUB(num).MappingName = "DATE_CHECK"
        ' DATE_CHECK is the fourth and last column with the dd.MM.yyyy format.
        TSGrids.gGridFrmSPR_RUB(num).Width = 110
        TSGrids.gGridFrmSPR_RUB(num).Width_User = 110
        TSGrids.gGridFrmSPR_RUB(num).Alignment = HorizontalAlignment.Center
        TSGrids.gGridFrmSPR_RUB(num).Format = "dd.MM.yyyy"
        TSGrids.gGridFrmSPR_RUB(num).Enabled = True

        ReDim Preserve TSGrids.gGridFrmSPR_RUB(UBound(TSGrids.gGridFrmSPR_RUB) + 1)

        num = UBound(TSGrids.gGridFrmSPR_RUB) - 1
        TSGrids.gGridFrmSPR_RUB(num).NPP = 23
        TSGrids.gGridFrmSPR_RUB(num).NPP_User = 23
        TSGrids.gGridFrmSPR_RUB(num).HeaderText = "Количество календарных дней" & Microsoft.VisualBasic.Chr(13) & Microsoft.VisualBasic.Chr(10) & "до окончания контрольного срока"
        TSGrids.gGridFrmSPR_RUB(num).HeaderText_User = "Количество календарных дней до окончания контрольного срока"
        ' DAYS_BEFORE_DATE_CHECK comes right after DATE_CHECK. It is centred, 130 wide and has no
        ' format string, so its values appear as their default text.
        TSGrids.gGridFrmSPR_RUB(num).MappingName = "DAYS_BEFORE_DATE_CHECK"
        TSGrids.gGridFrmSPR_RUB(num).Width = 130
        TSGrids.gGridFrmSPR_RUB(num).Width_User = 130
        TSGrids.gGridFrmSPR_RUB(num).Alignment = HorizontalAlignment.Center
        TSGrids.gGridFrmSPR_RUB(num).Format = ""
        TSGrids.gGridFrmSPR_RUB(num).Enabled = True

        ReDim Preserve TSGrids.gGridFrmSPR_RUB(UBound(TSGrids.gGridFrmSPR_RUB) + 1)

        num = UBound(TSGrids.gGridFrmSPR_RUB) - 1
        TSGrids.gGridFrmSPR_RUB(num).NPP = 24
        TSGrids.gGridFrmSPR_RUB(num).NPP_User = 24
        TSGrids.gGridFrmSPR_RUB(num).HeaderText = "Количество календарных" & Microsoft.VisualBasic.Chr(13) & Microsoft.VisualBasic.Chr(10) & "дней просрочки"
        TSGrids.gGridFrmSPR_RUB(num).HeaderText_User = "Количество календарных дней просрочки"
        ' DAYS_AFTER_DATE_CHECK copies the previous column's width, alignment and empty format, so
        ' the two day counts sit side by side as a matching pair.
        TSGrids.gGridFrmSPR_RUB(num).MappingName = "DAYS_AFTER_DATE_CHECK"
        TSGrids.gGridFrmSPR_RUB(num).Width = 130
        TSGrids.gGridFrmSPR_RUB(num).Width_User = 130
        TSGrids.gGridFrmSPR_RUB(num).Alignment = HorizontalAlignment.Center
        TSGrids.gGridFrmSPR_RUB(num).Format = ""
        TSGrids.gGridFrmSPR_RUB(num).Enabled = True

        ReDim Preserve TSGrids.gGridFrmSPR_RUB(UBound(TSGrids.gGridFrmSPR_RUB) + 1)

        num = UBound(TSGrids.gGridFrmSPR_RUB) - 1
        TSGrids.gGridFrmSPR_RUB(num).NPP = 25
        TSGrids.gGridFrmSPR_RUB(num).NPP_User = 25
        TSGrids.gGridFrmSPR_RUB(num).HeaderText = "Дата приёма" & Microsoft.VisualBasic.Chr(13) & Microsoft.VisualBasic.Chr(10) & "из XML-файла"
        TSGrids.gGridFrmSPR_RUB(num).HeaderText_User = "Дата приёма из XML-файла"
        ' D_LOAD is the first of the two date-time columns. D_UNLOAD in column 29 is the second,
        ' with the same width and alignment.
        TSGrids.gGridFrmSPR_RUB(num).MappingName = "D_LOAD"
        TSGrids.gGridFrmSPR_RUB(num).Width = 100
        TSGrids.gGridFrmSPR_RUB(num).Width_User = 100
        TSGrids.gGridFrmSPR_RUB(num).Alignment = HorizontalAlignment.Center
        ' "dd.MM.yyyy HH:mm" adds a 24-hour time down to the minute, with no seconds. D_UNLOAD
        ' uses the same format.
        TSGrids.gGridFrmSPR_RUB(num).Format = "dd.MM.yyyy HH:mm"
        TSGrids.gGridFrmSPR_RUB(num).Enabled = True

        ReDim Preserve TSGrids.gGridFrmSPR_RUB(UBound(TSGrids.gGridFrmSPR_RUB) + 1)

        num = UBound(TSGrids.gGridFrmSPR_RUB) - 1
        TSGrids.gGridFrmSPR_RUB(num).NPP = 26
        TSGrids.gGridFrmSPR_RUB(num).NPP_User = 26
        TSGrids.gGridFrmSPR_RUB(num).HeaderText = "№ справки" & Microsoft.VisualBasic.Chr(13) & Microsoft.VisualBasic.Chr(10) & "в Банке"
        TSGrids.gGridFrmSPR_RUB(num).HeaderText_User = "№ справки в Банке"
        ' SPR_ID_BANK and NPP_BANK mirror SPR_ID and NPP from columns 0 and 2: width 50, centred,
        ' no format. They hold the bank-side certificate number and line number.
        TSGrids.gGridFrmSPR_RUB(num).MappingName = "SPR_ID_BANK"
        TSGrids.gGridFrmSPR_RUB(num).Width = 50
        TSGrids.gGridFrmSPR_RUB(num).Width_User = 50
        TSGrids.gGridFrmSPR_RUB(num).Alignment = HorizontalAlignment.Center
        TSGrids.gGridFrmSPR_RUB(num).Format = ""
        TSGrids.gGridFrmSPR_RUB(num).Enabled = True


        ReDim Preserve TSGrids.gGridFrmSPR_RUB(UBound(TSGrids.gGridFrmSPR_RUB) + 1)

        num = UBound(TSGrids.gGridFrmSPR_RUB) - 1
        TSGrids.gGridFrmSPR_RUB(num).NPP = 27
        TSGrids.gGridFrmSPR_RUB(num).NPP_User = 27
        TSGrids.gGridFrmSPR_RUB(num).HeaderText = "№ строки" & Microsoft.VisualBasic.Chr(13) & Microsoft.VisualBasic.Chr(10) & "в справкев Банке"
        TSGrids.gGridFrmSPR_RUB(num).HeaderText_User = "№ строки в справке в Банке"
        TSGrids.gGridFrmSPR_RUB(num).MappingName = "NPP_BANK"
        TSGrids.gGridFrmSPR_RUB(num).Width = 50
        TSGrids.gGridFrmSPR_RUB(num).Width_User = 50
        TSGrids.gGridFrmSPR_RUB(num).Alignment = HorizontalAlignment.Center
        TSGrids.gGridFrmSPR_RUB(num).Format = ""
        TSGrids.gGridFrmSPR_RUB(num).Enabled = True

        ReDim Preserve TSGrids.gGridFrmSPR_RUB(UBound(TSGrids.gGridFrmSPR_RUB) + 1)

        num = UBound(TSGrids.gGridFrmSPR_RUB) - 1
        TSGrids.gGridFrmSPR_RUB(num).NPP = 28
        TSGrids.gGridFrmSPR_RUB(num).NPP_User = 28
        ' The ready-to-send flag has no format, so the grid shows the stored value as it comes.
        TSGrids.gGridFrmSPR_RUB(num).HeaderText = "Флаг Справка" & Microsoft.VisualBasic.Chr(13) & Microsoft.VisualBasic.Chr(10) & "готова для передачи в Банк"
        TSGrids.gGridFrmSPR_RUB(num).HeaderText_User = "Флаг Справка готова для передачи в Банк"
        TSGrids.gGridFrmSPR_RUB(num).MappingName = "FLAG_READY_TO_BANK"
        ' At 50, the flag column is as narrow as the number columns, even though its two-line
        ' caption is among the longest.
        TSGrids.gGridFrmSPR_RUB(num).Width = 50
        TSGrids.gGridFrmSPR_RUB(num).Width_User = 50
        TSGrids.gGridFrmSPR_RUB(num).Alignment = HorizontalAlignment.Center
        TSGrids.gGridFrmSPR_RUB(num).Format = ""
        TSGrids.gGridFrmSPR_RUB(num).Enabled = True

        ReDim Preserve TSGrids.gGridFrmSPR_RUB(UBound(TSGrids.gGridFrmSPR_RUB) + 1)

        num = UBound(TSGrids.gGridFrmSPR_RUB) - 1
        TSGrids.gGridFrmSPR_RUB(num).NPP = 29
        TSGrids.gGridFrmSPR_RUB(num).NPP_User = 29
        TSGrids.gGridFrmSPR_RUB(num).HeaderText = "Дата передачи" & Microsoft.VisualBasic.Chr(13) & Microsoft.VisualBasic.Chr(10) & "в Банк"
        TSGrids.gGridFrmSPR_RUB(num).HeaderText_User = "Дата передачи в Банк"
        TSGrids.gGridFrmSPR_RUB(num).MappingName = "D_UNLOAD"
        TSGrids.gGridFrmSPR_RUB(num).Width = 100
        TSGrids.gGridFrmSPR_RUB(num).Width_User = 100
        TSGrids.gGridFrmSPR_RUB(num).Alignment = HorizontalAlignment.Center
        ' Same format as D_LOAD. Only hours and minutes are shown, so a time of 14:05:59 appears
        ' as 14:05.
        TSGrids.gGridFrmSPR_RUB(num).Format = "dd.MM.yyyy HH:mm"
        TSGrids.gGridFrmSPR_RUB(num).Enabled = True

        ReDim Preserve TSGrids.gGridFrmSPR_RUB(UBound(TSGrids.gGridFrmSPR_RUB) + 1)

        num = UBound(TSGrids.gGridFrmSPR_RUB) - 1
        TSGrids.gGridFrmSPR_RUB(num).NPP = 30
        TSGrids.gGridFrmSPR_RUB(num).NPP_User = 30
        TSGrids.gGridFrmSPR_RUB(num).HeaderText = "XML-файл для передачи" & Microsoft.VisualBasic.Chr(13) & Microsoft.VisualBasic.Chr(10) & "в Банк"
        TSGrids.gGridFrmSPR_RUB(num).HeaderText_User = "XML-файл для передачи в Банк"
        TSGrids.gGridFrmSPR_RUB(num).MappingName = "FILE_UNLOAD"
        ' At 250, FILE_UNLOAD has the widest default. Adding up all defaults gives 2550 width
        ' units over the 24 visible columns; the seven hidden ones add 0.
        TSGrids.gGridFrmSPR_RUB(num).Width = 250
        TSGrids.gGridFrmSPR_RUB(num).Width_User = 250
        TSGrids.gGridFrmSPR_RUB(num).Alignment = HorizontalAlignment.Center
        TSGrids.gGridFrmSPR_RUB(num).Format = ""
        ' Last block: after its ReDim the upper bound is 31 and num is 30, so NPP stops at 30. A
        ' column added after this block would take NPP 31 and make the array one element longer.
        TSGrids.gGridFrmSPR_RUB(num).Enabled = True


        ' Runs only after every default entry exists, so the saved settings are applied over the
        ' complete 31-column list. The string names the grid whose settings are read.
        GetIniValuesTSForGrids("FrmSPR_RUB", TSGrids.gGridFrmSPR_RUB)

    End Sub

End Module
End Namespace
