' Builds the default column layout for the contracts grid as an ordered array of column
' descriptors in the shared array gGridFrmDOGOVOR, then passes the finished array to
' GetIniValuesTSForGrids under the section name "FrmDOGOVOR". Each descriptor holds a position, a
' multi-line header for the grid and a single-line header in HeaderText_User, a column identifier,
' a width, an alignment, a display format and an enabled flag. Position and width are written
' twice, into the plain field and its _User twin, with equal values. The routine must run before
' anything reads the array, and calling it again rebuilds the same 35 entries starting from index
' 0.
Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports System.Drawing.Point
Imports CrystalDecisions.Shared
Imports System.math
Imports System.Drawing.Printing
Imports LANMERIA.FUNCTION_DLL
Imports System.Security.SecureString

Namespace LANMERIA
Partial Module TSGrids
    '=========================================================================
    Public Sub MakeTSForGridFrmDOGOVOR()

        ' Shrinks the shared array to one slot at index 0, or creates it if it does not exist yet.
        ' This discards entries left from an earlier call, so the appends below always start from
        ' a known length. Element 0 may keep stale values, but the first block overwrites them.
        ReDim Preserve gGridFrmDOGOVOR(0)
        ' k is the index of the slot each block fills. It is recomputed after every resize rather
        ' than incremented, so it always points one below the current upper bound.
        Dim k As Integer = 0

        ' Every block uses the same append step: grow the array by one slot, then write into
        ' UBound - 1. Trace: after the shrink UBound is 0, this ReDim makes it 1 and k becomes 0;
        ' the next block makes it 2 and k becomes 1. The newest slot is left unset each time, so
        ' the finished array has 35 configured entries at indexes 0 to 34 plus one default slot at
        ' 35.
        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR) + 1)
        k = UBound(gGridFrmDOGOVOR) - 1
        ' NPP equals k in every block of this routine, so the stored position matches the array
        ' index. Inserting a column in the middle means renumbering NPP and NPP_User in every
        ' later block to keep that match.
        gGridFrmDOGOVOR(k).NPP = 0
        gGridFrmDOGOVOR(k).NPP_User = 0
        ' Key columns (this one, DOG_ID, DOG_NPP, PS_ID, PARTNER_ID and PARTNER_ID2) use the
        ' identifier itself as header text and get zero width with Enabled False.
        gGridFrmDOGOVOR(k).HeaderText = "RESIDENT_ID"
        gGridFrmDOGOVOR(k).HeaderText_User = "RESIDENT_ID"
        gGridFrmDOGOVOR(k).MappingName = "RESIDENT_ID"
        ' With zero width the column occupies no screen width. Its MappingName stays in the list,
        ' so the identifier is still carried with the layout.
        gGridFrmDOGOVOR(k).Width = 0
        ' Width_User starts equal to Width here and in every other block. A user-level width
        ' therefore matches the default until something else changes it.
        gGridFrmDOGOVOR(k).Width_User = 0
        gGridFrmDOGOVOR(k).Alignment = HorizontalAlignment.Left
        ' An empty Format means no format string is applied to this column; only date and amount
        ' columns below set one.
        gGridFrmDOGOVOR(k).Format = ""
        gGridFrmDOGOVOR(k).Enabled = False

        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR) + 1)
        k = UBound(gGridFrmDOGOVOR) - 1
        gGridFrmDOGOVOR(k).NPP = 1
        gGridFrmDOGOVOR(k).NPP_User = 1
        ' Second key column, configured exactly like the first apart from position and identifier.
        gGridFrmDOGOVOR(k).HeaderText = "DOG_ID"
        gGridFrmDOGOVOR(k).HeaderText_User = "DOG_ID"
        gGridFrmDOGOVOR(k).MappingName = "DOG_ID"
        gGridFrmDOGOVOR(k).Width = 0
        gGridFrmDOGOVOR(k).Width_User = 0
        gGridFrmDOGOVOR(k).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR(k).Format = ""
        gGridFrmDOGOVOR(k).Enabled = False

        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR) + 1)
        k = UBound(gGridFrmDOGOVOR) - 1
        gGridFrmDOGOVOR(k).NPP = 2
        gGridFrmDOGOVOR(k).NPP_User = 2
        ' Third and last key column at the start of the layout; the first visible column follows
        ' at index 3.
        gGridFrmDOGOVOR(k).HeaderText = "DOG_NPP"
        gGridFrmDOGOVOR(k).HeaderText_User = "DOG_NPP"
        gGridFrmDOGOVOR(k).MappingName = "DOG_NPP"
        gGridFrmDOGOVOR(k).Width = 0
        gGridFrmDOGOVOR(k).Width_User = 0
        gGridFrmDOGOVOR(k).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR(k).Format = ""
        gGridFrmDOGOVOR(k).Enabled = False

        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR) + 1)
        k = UBound(gGridFrmDOGOVOR) - 1
        gGridFrmDOGOVOR(k).NPP = 3
        gGridFrmDOGOVOR(k).NPP_User = 3
        ' Chr(13) & Chr(10) is a CR LF pair, so this header renders on two lines, "№" above
        ' "договора". HeaderText_User joins the same words with a single space as "№ договора".
        ' Every later block keeps this pairing of a line-broken grid header with a one-line user
        ' text.
        gGridFrmDOGOVOR(k).HeaderText = "№" & Chr(13) & Chr(10) & "договора"
        gGridFrmDOGOVOR(k).HeaderText_User = "№ договора"
        gGridFrmDOGOVOR(k).MappingName = "N_KONTR"
        ' First visible column. It gets a nonzero width and Enabled True, which together with the
        ' header is what separates visible columns from the key columns above.
        gGridFrmDOGOVOR(k).Width = 70
        gGridFrmDOGOVOR(k).Width_User = 70
        gGridFrmDOGOVOR(k).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR(k).Format = ""
        gGridFrmDOGOVOR(k).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR) + 1)
        k = UBound(gGridFrmDOGOVOR) - 1
        gGridFrmDOGOVOR(k).NPP = 4
        gGridFrmDOGOVOR(k).NPP_User = 4
        gGridFrmDOGOVOR(k).HeaderText = "Дата" & Chr(13) & Chr(10) & "договора"
        gGridFrmDOGOVOR(k).HeaderText_User = "Дата договора"
        gGridFrmDOGOVOR(k).MappingName = "D_KONTR"
        gGridFrmDOGOVOR(k).Width = 75
        gGridFrmDOGOVOR(k).Width_User = 75
        ' Date columns in this layout are centred. Text columns are left-aligned, and amounts are
        ' right-aligned.
        gGridFrmDOGOVOR(k).Alignment = HorizontalAlignment.Center
        ' The custom pattern dd.MM.yyyy prints a two-digit day, a two-digit month and a four-digit
        ' year, separated by dots, with no time part.
        gGridFrmDOGOVOR(k).Format = "dd.MM.yyyy"
        gGridFrmDOGOVOR(k).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR) + 1)
        k = UBound(gGridFrmDOGOVOR) - 1
        gGridFrmDOGOVOR(k).NPP = 5
        gGridFrmDOGOVOR(k).NPP_User = 5
        ' Two CR LF pairs split this header across three lines, so the header area must be tall
        ' enough for the deepest header in the list.
        gGridFrmDOGOVOR(k).HeaderText = "№" & Chr(13) & Chr(10) & "дополнительного" & Chr(13) & Chr(10) & "соглашения"
        gGridFrmDOGOVOR(k).HeaderText_User = "№ дополнительного соглашения"
        gGridFrmDOGOVOR(k).MappingName = "N_DOPSOGL"
        gGridFrmDOGOVOR(k).Width = 70
        gGridFrmDOGOVOR(k).Width_User = 70
        gGridFrmDOGOVOR(k).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR(k).Format = ""
        gGridFrmDOGOVOR(k).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR) + 1)
        k = UBound(gGridFrmDOGOVOR) - 1
        gGridFrmDOGOVOR(k).NPP = 6
        gGridFrmDOGOVOR(k).NPP_User = 6
        ' Paired with N_DOPSOGL in the block above. It uses the same three-line header shape and
        ' the date settings of D_KONTR.
        gGridFrmDOGOVOR(k).HeaderText = "Дата" & Chr(13) & Chr(10) & "дополнительного" & Chr(13) & Chr(10) & "соглашения"
        gGridFrmDOGOVOR(k).HeaderText_User = "Дата дополнительного соглашения"
        gGridFrmDOGOVOR(k).MappingName = "D_DOPSOGL"
        gGridFrmDOGOVOR(k).Width = 75
        gGridFrmDOGOVOR(k).Width_User = 75
        gGridFrmDOGOVOR(k).Alignment = HorizontalAlignment.Center
        gGridFrmDOGOVOR(k).Format = "dd.MM.yyyy"
        gGridFrmDOGOVOR(k).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR) + 1)
        k = UBound(gGridFrmDOGOVOR) - 1
        gGridFrmDOGOVOR(k).NPP = 7
        gGridFrmDOGOVOR(k).NPP_User = 7
        gGridFrmDOGOVOR(k).HeaderText = "Иностранный" & Chr(13) & Chr(10) & "контрагент"
        gGridFrmDOGOVOR(k).HeaderText_User = "Иностранный контрагент"
        ' Counterparty name column. At width 100 it is one of the wider text columns.
        gGridFrmDOGOVOR(k).MappingName = "NAMEP"
        gGridFrmDOGOVOR(k).Width = 100
        gGridFrmDOGOVOR(k).Width_User = 100
        gGridFrmDOGOVOR(k).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR(k).Format = ""
        gGridFrmDOGOVOR(k).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR) + 1)
        k = UBound(gGridFrmDOGOVOR) - 1
        gGridFrmDOGOVOR(k).NPP = 8
        gGridFrmDOGOVOR(k).NPP_User = 8
        ' Four-line header for a code column. The code is centred like the dates, not left-aligned
        ' like other text.
        gGridFrmDOGOVOR(k).HeaderText = "Код" & Chr(13) & Chr(10) & "валюты цены" & Chr(13) & Chr(10) & "контракта" & Chr(13) & Chr(10) & "( кредитного договора )"
        gGridFrmDOGOVOR(k).HeaderText_User = "Код валюты цены контракта ( кредитного договора )"
        gGridFrmDOGOVOR(k).MappingName = "KVALK"
        gGridFrmDOGOVOR(k).Width = 100
        gGridFrmDOGOVOR(k).Width_User = 100
        gGridFrmDOGOVOR(k).Alignment = HorizontalAlignment.Center
        gGridFrmDOGOVOR(k).Format = ""
        gGridFrmDOGOVOR(k).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR) + 1)
        k = UBound(gGridFrmDOGOVOR) - 1
        gGridFrmDOGOVOR(k).NPP = 9
        gGridFrmDOGOVOR(k).NPP_User = 9
        gGridFrmDOGOVOR(k).HeaderText = "Сумма" & Chr(13) & Chr(10) & "в валюте цены" & Chr(13) & Chr(10) & "контракта" & Chr(13) & Chr(10) & "( кредитного договора )"
        gGridFrmDOGOVOR(k).HeaderText_User = "Сумма в валюте цены контракта ( кредитного договора )"
        gGridFrmDOGOVOR(k).MappingName = "SUMK"
        gGridFrmDOGOVOR(k).Width = 100
        gGridFrmDOGOVOR(k).Width_User = 100
        ' Amounts are right-aligned so that digits and decimal separators line up down the column.
        gGridFrmDOGOVOR(k).Alignment = HorizontalAlignment.Right
        ' N2 is the standard numeric format with two decimals and group separators. For example,
        ' 1234.5 shows as 1,234.50 under the invariant culture; the separators follow the current
        ' culture.
        gGridFrmDOGOVOR(k).Format = "N2"
        gGridFrmDOGOVOR(k).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR) + 1)
        k = UBound(gGridFrmDOGOVOR) - 1
        gGridFrmDOGOVOR(k).NPP = 10
        gGridFrmDOGOVOR(k).NPP_User = 10
        ' The first of two period dates. Both are centred, formatted dd.MM.yyyy and given width
        ' 80.
        gGridFrmDOGOVOR(k).HeaderText = "Дата" & Chr(13) & Chr(10) & "вступления в силу" & Chr(13) & Chr(10) & "контракта" & Chr(13) & Chr(10) & "( кредитного договора )"
        gGridFrmDOGOVOR(k).HeaderText_User = "Дата вступления в силу контракта ( кредитного договора )"
        gGridFrmDOGOVOR(k).MappingName = "D_BEGIN"
        gGridFrmDOGOVOR(k).Width = 80
        gGridFrmDOGOVOR(k).Width_User = 80
        gGridFrmDOGOVOR(k).Alignment = HorizontalAlignment.Center
        gGridFrmDOGOVOR(k).Format = "dd.MM.yyyy"
        gGridFrmDOGOVOR(k).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR) + 1)
        k = UBound(gGridFrmDOGOVOR) - 1
        gGridFrmDOGOVOR(k).NPP = 11
        gGridFrmDOGOVOR(k).NPP_User = 11
        ' The first header line holds two words, "Дата завершения", and three more lines follow,
        ' so this header is four lines deep.
        gGridFrmDOGOVOR(k).HeaderText = "Дата завершения" & Chr(13) & Chr(10) & "исполнения" & Chr(13) & Chr(10) & "обязательств" & Chr(13) & Chr(10) & "по контракту ( кредитному договору )"
        gGridFrmDOGOVOR(k).HeaderText_User = "Дата завершения исполнения обязательств по контракту ( кредитному договору )"
        gGridFrmDOGOVOR(k).MappingName = "D_END"
        gGridFrmDOGOVOR(k).Width = 80
        gGridFrmDOGOVOR(k).Width_User = 80
        gGridFrmDOGOVOR(k).Alignment = HorizontalAlignment.Center
        gGridFrmDOGOVOR(k).Format = "dd.MM.yyyy"
        gGridFrmDOGOVOR(k).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR) + 1)
        k = UBound(gGridFrmDOGOVOR) - 1
        gGridFrmDOGOVOR(k).NPP = 12
        gGridFrmDOGOVOR(k).NPP_User = 12
        gGridFrmDOGOVOR(k).HeaderText = "Номер" & Chr(13) & Chr(10) & "последнего" & Chr(13) & Chr(10) & "Паспорта" & Chr(13) & Chr(10) & "сделки"
        gGridFrmDOGOVOR(k).HeaderText_User = "Номер последнего Паспорта сделки"
        ' N_PS is a text column with no format, yet it is right-aligned and, at width 150, is the
        ' widest column in the layout.
        gGridFrmDOGOVOR(k).MappingName = "N_PS"
        gGridFrmDOGOVOR(k).Width = 150
        gGridFrmDOGOVOR(k).Width_User = 150
        gGridFrmDOGOVOR(k).Alignment = HorizontalAlignment.Right
        gGridFrmDOGOVOR(k).Format = ""
        gGridFrmDOGOVOR(k).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR) + 1)
        k = UBound(gGridFrmDOGOVOR) - 1
        gGridFrmDOGOVOR(k).NPP = 13
        gGridFrmDOGOVOR(k).NPP_User = 13
        gGridFrmDOGOVOR(k).HeaderText = "Дата" & Chr(13) & Chr(10) & "последнего" & Chr(13) & Chr(10) & "Паспорта" & Chr(13) & Chr(10) & "сделки"
        gGridFrmDOGOVOR(k).HeaderText_User = "Дата последнего Паспорта сделки"
        ' Date of the record named in N_PS. It uses the usual centred dd.MM.yyyy settings at width
        ' 75.
        gGridFrmDOGOVOR(k).MappingName = "D_PS"
        gGridFrmDOGOVOR(k).Width = 75
        gGridFrmDOGOVOR(k).Width_User = 75
        gGridFrmDOGOVOR(k).Alignment = HorizontalAlignment.Center
        gGridFrmDOGOVOR(k).Format = "dd.MM.yyyy"
        gGridFrmDOGOVOR(k).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR) + 1)
        k = UBound(gGridFrmDOGOVOR) - 1
        gGridFrmDOGOVOR(k).NPP = 14
        gGridFrmDOGOVOR(k).NPP_User = 14
        ' The grid header abbreviates the term to "ПС", and HeaderText_User keeps that
        ' abbreviation.
        gGridFrmDOGOVOR(k).HeaderText = "Дата" & Chr(13) & Chr(10) & "закрытия" & Chr(13) & Chr(10) & "последнего" & Chr(13) & Chr(10) & "ПС"
        gGridFrmDOGOVOR(k).HeaderText_User = "Дата закрытия последнего ПС"
        gGridFrmDOGOVOR(k).MappingName = "D_CLOSE"
        gGridFrmDOGOVOR(k).Width = 75
        gGridFrmDOGOVOR(k).Width_User = 75
        gGridFrmDOGOVOR(k).Alignment = HorizontalAlignment.Center
        gGridFrmDOGOVOR(k).Format = "dd.MM.yyyy"
        gGridFrmDOGOVOR(k).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR) + 1)
        k = UBound(gGridFrmDOGOVOR) - 1
        gGridFrmDOGOVOR(k).NPP = 15
        gGridFrmDOGOVOR(k).NPP_User = 15
        gGridFrmDOGOVOR(k).HeaderText = "Зачисление" & Chr(13) & Chr(10) & "на счета" & Chr(13) & Chr(10) & "за рубежом"
        gGridFrmDOGOVOR(k).HeaderText_User = "Зачисление на счета за рубежом"
        ' An amount column with the same N2 format and right alignment as SUMK. Its width is 76
        ' rather than 100.
        gGridFrmDOGOVOR(k).MappingName = "R3_G7"
        gGridFrmDOGOVOR(k).Width = 76
        gGridFrmDOGOVOR(k).Width_User = 76
        gGridFrmDOGOVOR(k).Alignment = HorizontalAlignment.Right
        gGridFrmDOGOVOR(k).Format = "N2"
        gGridFrmDOGOVOR(k).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR) + 1)
        k = UBound(gGridFrmDOGOVOR) - 1
        gGridFrmDOGOVOR(k).NPP = 16
        gGridFrmDOGOVOR(k).NPP_User = 16
        ' Two CR LF pairs in a row leave an empty line, so this header reads "Валютная",
        ' "оговорка", a blank line, then "( только контракты )".
        gGridFrmDOGOVOR(k).HeaderText = "Валютная" & Chr(13) & Chr(10) & "оговорка" & Chr(13) & Chr(10) & Chr(13) & Chr(10) & "( только контракты )"
        gGridFrmDOGOVOR(k).HeaderText_User = "Валютная оговорка ( только контракты )"
        ' The F1_ prefixed columns carry headers marked "( только контракты )", and the F2_
        ' columns further down are marked "( только кредиты )". The prefix and the header suffix
        ' change together.
        gGridFrmDOGOVOR(k).MappingName = "F1_R3_G8"
        gGridFrmDOGOVOR(k).Width = 80
        gGridFrmDOGOVOR(k).Width_User = 80
        gGridFrmDOGOVOR(k).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR(k).Format = ""
        gGridFrmDOGOVOR(k).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR) + 1)
        k = UBound(gGridFrmDOGOVOR) - 1
        gGridFrmDOGOVOR(k).NPP = 17
        gGridFrmDOGOVOR(k).NPP_User = 17
        ' The backslash in "Ввоз\вывоз" is a literal character, since Visual Basic strings have no
        ' escape sequences.
        gGridFrmDOGOVOR(k).HeaderText = "Ввоз\вывоз" & Chr(13) & Chr(10) & "товаров 16,17,19" & Chr(13) & Chr(10) & "разделов Товарной номенклатуры ВЭД" & Chr(13) & Chr(10) & "( только контракты )"
        gGridFrmDOGOVOR(k).HeaderText_User = "Ввоз\вывоз товаров 16,17,19 разделов Товарной номенклатуры ВЭД ( только контракты )"
        gGridFrmDOGOVOR(k).MappingName = "F1_R3_G9"
        gGridFrmDOGOVOR(k).Width = 80
        gGridFrmDOGOVOR(k).Width_User = 80
        gGridFrmDOGOVOR(k).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR(k).Format = ""
        gGridFrmDOGOVOR(k).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR) + 1)
        k = UBound(gGridFrmDOGOVOR) - 1
        gGridFrmDOGOVOR(k).NPP = 18
        gGridFrmDOGOVOR(k).NPP_User = 18
        ' The last contracts-only column. It is left-aligned text with no format at width 80.
        gGridFrmDOGOVOR(k).HeaderText = "Проведение" & Chr(13) & Chr(10) & "строительных работ и" & Chr(13) & Chr(10) & "подрядных работ за пределами РФ" & Chr(13) & Chr(10) & "( только контракты )"
        gGridFrmDOGOVOR(k).HeaderText_User = "Проведение строительных работ и подрядных работ за пределами РФ ( только контракты )"
        gGridFrmDOGOVOR(k).MappingName = "F1_R3_G10"
        gGridFrmDOGOVOR(k).Width = 80
        gGridFrmDOGOVOR(k).Width_User = 80
        gGridFrmDOGOVOR(k).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR(k).Format = ""
        gGridFrmDOGOVOR(k).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR) + 1)
        k = UBound(gGridFrmDOGOVOR) - 1
        gGridFrmDOGOVOR(k).NPP = 19
        gGridFrmDOGOVOR(k).NPP_User = 19
        ' The first credits-only column. It holds an amount, so it uses N2 and right alignment,
        ' unlike the neighbouring flag columns.
        gGridFrmDOGOVOR(k).HeaderText = "Погашение" & Chr(13) & Chr(10) & "за счёт" & Chr(13) & Chr(10) & "валютной выручки" & Chr(13) & Chr(10) & "( только кредиты )"
        gGridFrmDOGOVOR(k).HeaderText_User = "Погашение за счёт валютной выручки ( только кредиты )"
        gGridFrmDOGOVOR(k).MappingName = "F2_R3_G8"
        gGridFrmDOGOVOR(k).Width = 80
        gGridFrmDOGOVOR(k).Width_User = 80
        gGridFrmDOGOVOR(k).Alignment = HorizontalAlignment.Right
        gGridFrmDOGOVOR(k).Format = "N2"
        gGridFrmDOGOVOR(k).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR) + 1)
        k = UBound(gGridFrmDOGOVOR) - 1
        gGridFrmDOGOVOR(k).NPP = 20
        gGridFrmDOGOVOR(k).NPP_User = 20
        ' This block repeats the blank-line header of F1_R3_G8 with the credits suffix. The two
        ' columns share a header shape but keep distinct identifiers.
        gGridFrmDOGOVOR(k).HeaderText = "Валютная" & Chr(13) & Chr(10) & "оговорка" & Chr(13) & Chr(10) & Chr(13) & Chr(10) & "( только кредиты )"
        gGridFrmDOGOVOR(k).HeaderText_User = "Валютная оговорка ( только кредиты )"
        gGridFrmDOGOVOR(k).MappingName = "F2_R3_G9"
        gGridFrmDOGOVOR(k).Width = 80
        gGridFrmDOGOVOR(k).Width_User = 80
        gGridFrmDOGOVOR(k).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR(k).Format = ""
        gGridFrmDOGOVOR(k).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR) + 1)
        k = UBound(gGridFrmDOGOVOR) - 1
        gGridFrmDOGOVOR(k).NPP = 21
        gGridFrmDOGOVOR(k).NPP_User = 21
        ' The last credits-only column. At width 70 it is narrower than the other F2_ columns.
        gGridFrmDOGOVOR(k).HeaderText = "Код срока" & Chr(13) & Chr(10) & "погашения" & Chr(13) & Chr(10) & "по кредитному договору" & Chr(13) & Chr(10) & "( только кредиты )"
        gGridFrmDOGOVOR(k).HeaderText_User = "Код срока погашения по кредитному договору ( только кредиты )"
        gGridFrmDOGOVOR(k).MappingName = "F2_R3_G10"
        gGridFrmDOGOVOR(k).Width = 70
        gGridFrmDOGOVOR(k).Width_User = 70
        gGridFrmDOGOVOR(k).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR(k).Format = ""
        gGridFrmDOGOVOR(k).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR) + 1)
        k = UBound(gGridFrmDOGOVOR) - 1
        gGridFrmDOGOVOR(k).NPP = 22
        gGridFrmDOGOVOR(k).NPP_User = 22
        ' The longest header in the layout at four lines, while width stays at 80. HeaderText_User
        ' joins all four lines with spaces into one line.
        gGridFrmDOGOVOR(k).HeaderText = "Код вида работ," & Chr(13) & Chr(10) & "услуг, передачи информации," & Chr(13) & Chr(10) & "результатов интеллектуальной деятельности," & Chr(13) & Chr(10) & "операций неторгового характера"
        gGridFrmDOGOVOR(k).HeaderText_User = "Код вида работ, услуг, передачи информации, результатов интеллектуальной деятельности, операций неторгового характера"
        gGridFrmDOGOVOR(k).MappingName = "VID_USLUG"
        gGridFrmDOGOVOR(k).Width = 80
        gGridFrmDOGOVOR(k).Width_User = 80
        gGridFrmDOGOVOR(k).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR(k).Format = ""
        gGridFrmDOGOVOR(k).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR) + 1)
        k = UBound(gGridFrmDOGOVOR) - 1
        gGridFrmDOGOVOR(k).NPP = 23
        gGridFrmDOGOVOR(k).NPP_User = 23
        gGridFrmDOGOVOR(k).HeaderText = "Код" & Chr(13) & Chr(10) & "обязательного" & Chr(13) & Chr(10) & "контроля"
        gGridFrmDOGOVOR(k).HeaderText_User = "Код обязательного контроля"
        ' A code column set to left-aligned text with no format.
        gGridFrmDOGOVOR(k).MappingName = "KOD_CONTROL"
        gGridFrmDOGOVOR(k).Width = 80
        gGridFrmDOGOVOR(k).Width_User = 80
        gGridFrmDOGOVOR(k).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR(k).Format = ""
        gGridFrmDOGOVOR(k).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR) + 1)
        k = UBound(gGridFrmDOGOVOR) - 1
        gGridFrmDOGOVOR(k).NPP = 24
        gGridFrmDOGOVOR(k).NPP_User = 24
        gGridFrmDOGOVOR(k).HeaderText = "Второй" & Chr(13) & Chr(10) & "Иностранный" & Chr(13) & Chr(10) & "контрагент"
        gGridFrmDOGOVOR(k).HeaderText_User = "Второй иностранный контрагент"
        ' The second counterparty name. It is configured like NAMEP, and its key is PARTNER_ID2
        ' further down.
        gGridFrmDOGOVOR(k).MappingName = "NAMEP2"
        gGridFrmDOGOVOR(k).Width = 100
        gGridFrmDOGOVOR(k).Width_User = 100
        gGridFrmDOGOVOR(k).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR(k).Format = ""
        gGridFrmDOGOVOR(k).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR) + 1)
        k = UBound(gGridFrmDOGOVOR) - 1
        gGridFrmDOGOVOR(k).NPP = 25
        gGridFrmDOGOVOR(k).NPP_User = 25
        gGridFrmDOGOVOR(k).HeaderText = "Примечание"
        gGridFrmDOGOVOR(k).HeaderText_User = "Примечание"
        ' Free-text note column. Its header has no line break, so HeaderText and HeaderText_User
        ' are identical.
        gGridFrmDOGOVOR(k).MappingName = "PRIM"
        gGridFrmDOGOVOR(k).Width = 100
        gGridFrmDOGOVOR(k).Width_User = 100
        gGridFrmDOGOVOR(k).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR(k).Format = ""
        gGridFrmDOGOVOR(k).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR) + 1)
        k = UBound(gGridFrmDOGOVOR) - 1
        gGridFrmDOGOVOR(k).NPP = 26
        gGridFrmDOGOVOR(k).NPP_User = 26
        gGridFrmDOGOVOR(k).HeaderText = "Предмет" & Chr(13) & Chr(10) & "договора"
        gGridFrmDOGOVOR(k).HeaderText_User = "Предмет договора"
        ' This and the next block share the PRIM_ prefix with the note column and use the same
        ' width and alignment.
        gGridFrmDOGOVOR(k).MappingName = "PRIM_PREDMET"
        gGridFrmDOGOVOR(k).Width = 100
        gGridFrmDOGOVOR(k).Width_User = 100
        gGridFrmDOGOVOR(k).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR(k).Format = ""
        gGridFrmDOGOVOR(k).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR) + 1)
        k = UBound(gGridFrmDOGOVOR) - 1
        gGridFrmDOGOVOR(k).NPP = 27
        gGridFrmDOGOVOR(k).NPP_User = 27
        gGridFrmDOGOVOR(k).HeaderText = "Ответственное" & Chr(13) & Chr(10) & "лицо"
        gGridFrmDOGOVOR(k).HeaderText_User = "Ответственное лицо"
        ' Width 100, left-aligned, with no format, like the other free-text columns.
        gGridFrmDOGOVOR(k).MappingName = "PRIM_FIO_OTV"
        gGridFrmDOGOVOR(k).Width = 100
        gGridFrmDOGOVOR(k).Width_User = 100
        gGridFrmDOGOVOR(k).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR(k).Format = ""
        gGridFrmDOGOVOR(k).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR) + 1)
        k = UBound(gGridFrmDOGOVOR) - 1
        gGridFrmDOGOVOR(k).NPP = 28
        gGridFrmDOGOVOR(k).NPP_User = 28
        gGridFrmDOGOVOR(k).HeaderText = "Обслуживающий" & Chr(13) & Chr(10) & "Банк"
        gGridFrmDOGOVOR(k).HeaderText_User = "Обслуживающий Банк"
        ' Bank name column. It is configured like the other name columns at width 100.
        gGridFrmDOGOVOR(k).MappingName = "NAMEB"
        gGridFrmDOGOVOR(k).Width = 100
        gGridFrmDOGOVOR(k).Width_User = 100
        gGridFrmDOGOVOR(k).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR(k).Format = ""
        gGridFrmDOGOVOR(k).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR) + 1)
        k = UBound(gGridFrmDOGOVOR) - 1
        gGridFrmDOGOVOR(k).NPP = 29
        gGridFrmDOGOVOR(k).NPP_User = 29
        gGridFrmDOGOVOR(k).HeaderText = "Дата" & Chr(13) & Chr(10) & "приёма" & Chr(13) & Chr(10) & "из" & Chr(13) & Chr(10) & "XML-файла"
        gGridFrmDOGOVOR(k).HeaderText_User = "Дата приёма из XML-файла"
        ' Timestamp column. Its width of 100 leaves room for the added time part.
        gGridFrmDOGOVOR(k).MappingName = "D_LOAD"
        gGridFrmDOGOVOR(k).Width = 100
        gGridFrmDOGOVOR(k).Width_User = 100
        gGridFrmDOGOVOR(k).Alignment = HorizontalAlignment.Center
        ' Adding HH:mm extends the date pattern with a 24-hour hour and minutes after a space.
        gGridFrmDOGOVOR(k).Format = "dd.MM.yyyy HH:mm"
        gGridFrmDOGOVOR(k).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR) + 1)
        k = UBound(gGridFrmDOGOVOR) - 1
        gGridFrmDOGOVOR(k).NPP = 30
        gGridFrmDOGOVOR(k).NPP_User = 30
        gGridFrmDOGOVOR(k).HeaderText = "Дата" & Chr(13) & Chr(10) & "передачи" & Chr(13) & Chr(10) & "в Банк"
        gGridFrmDOGOVOR(k).HeaderText_User = "Дата передачи в Банк"
        gGridFrmDOGOVOR(k).MappingName = "D_UNLOAD"
        ' D_UNLOAD gets zero width and Enabled False like the key columns, but it keeps a readable
        ' two-line header and a timestamp format. Making it visible only needs a nonzero width and
        ' Enabled True.
        gGridFrmDOGOVOR(k).Width = 0
        gGridFrmDOGOVOR(k).Width_User = 0
        gGridFrmDOGOVOR(k).Alignment = HorizontalAlignment.Center
        gGridFrmDOGOVOR(k).Format = "dd.MM.yyyy HH:mm"
        gGridFrmDOGOVOR(k).Enabled = False

        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR) + 1)
        k = UBound(gGridFrmDOGOVOR) - 1
        gGridFrmDOGOVOR(k).NPP = 31
        gGridFrmDOGOVOR(k).NPP_User = 31
        gGridFrmDOGOVOR(k).HeaderText = "PS_ID"
        gGridFrmDOGOVOR(k).HeaderText_User = "PS_ID"
        ' Key for the record shown in N_PS and D_PS. It is configured like the leading key
        ' columns.
        gGridFrmDOGOVOR(k).MappingName = "PS_ID"
        gGridFrmDOGOVOR(k).Width = 0
        gGridFrmDOGOVOR(k).Width_User = 0
        gGridFrmDOGOVOR(k).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR(k).Format = ""
        gGridFrmDOGOVOR(k).Enabled = False

        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR) + 1)
        k = UBound(gGridFrmDOGOVOR) - 1
        gGridFrmDOGOVOR(k).NPP = 32
        gGridFrmDOGOVOR(k).NPP_User = 32
        gGridFrmDOGOVOR(k).HeaderText = "PARTNER_ID"
        gGridFrmDOGOVOR(k).HeaderText_User = "PARTNER_ID"
        ' Key paired with the counterparty name column NAMEP.
        gGridFrmDOGOVOR(k).MappingName = "PARTNER_ID"
        gGridFrmDOGOVOR(k).Width = 0
        gGridFrmDOGOVOR(k).Width_User = 0
        gGridFrmDOGOVOR(k).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR(k).Format = ""
        gGridFrmDOGOVOR(k).Enabled = False

        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR) + 1)
        k = UBound(gGridFrmDOGOVOR) - 1
        gGridFrmDOGOVOR(k).NPP = 33
        gGridFrmDOGOVOR(k).NPP_User = 33
        gGridFrmDOGOVOR(k).HeaderText = "PARTNER_ID2"
        gGridFrmDOGOVOR(k).HeaderText_User = "PARTNER_ID2"
        ' Key paired with NAMEP2.
        gGridFrmDOGOVOR(k).MappingName = "PARTNER_ID2"
        gGridFrmDOGOVOR(k).Width = 0
        gGridFrmDOGOVOR(k).Width_User = 0
        gGridFrmDOGOVOR(k).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR(k).Format = ""
        gGridFrmDOGOVOR(k).Enabled = False

        ReDim Preserve gGridFrmDOGOVOR(UBound(gGridFrmDOGOVOR) + 1)
        k = UBound(gGridFrmDOGOVOR) - 1
        ' The last configured entry, at index 34, after which the array is handed to
        ' GetIniValuesTSForGrids. Appending a new column after it with NPP 35 keeps every existing
        ' index and position unchanged. This column sits after the hidden trailing keys, yet it is
        ' visible and centred like the code columns.
        gGridFrmDOGOVOR(k).NPP = 34
        gGridFrmDOGOVOR(k).NPP_User = 34
        gGridFrmDOGOVOR(k).HeaderText = "Вид" & Chr(13) & Chr(10) & "контракта" & Chr(13) & Chr(10) & "( кредитного договора )"
        gGridFrmDOGOVOR(k).HeaderText_User = "Вид контракта ( кредитного договора )"
        gGridFrmDOGOVOR(k).MappingName = "VID_KONTR"
        gGridFrmDOGOVOR(k).Width = 80
        gGridFrmDOGOVOR(k).Width_User = 80
        gGridFrmDOGOVOR(k).Alignment = HorizontalAlignment.Center
        gGridFrmDOGOVOR(k).Format = ""
        gGridFrmDOGOVOR(k).Enabled = True

        ' ==================================================================================================
        Call GetIniValuesTSForGrids("FrmDOGOVOR", gGridFrmDOGOVOR)    'if iniFile ок
        ' ==================================================================================================

    End Sub
    '=========================================================================

End Module
End Namespace
