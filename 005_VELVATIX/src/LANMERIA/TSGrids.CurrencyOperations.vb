' Defines the column layout of one data grid by filling the shared module-level array
' gGridFrmSPR_VAL_OPR with one descriptor per column, in display order. Each descriptor holds the
' column's position, a two-line and a one-line caption, its data field name, width, alignment,
' display format and an enabled flag. The columns cover payment records: certificate and line
' numbers, account, currency codes, amounts, reservation application data, deadline day counts and
' bank transfer dates. Once all defaults are written, the array goes to GetIniValuesTSForGrids
' under the key "FrmSPR_VAL_OPR", and anything that routine writes overrides the defaults.
Option Strict Off
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.Web.Services
Imports System.Xml
Imports System.Xml.Serialization
Namespace LANMERIA
Partial Module TSGrids


    ''' <summary>
    ''' Rebuilds the array on each call. The array is cut back to a single element and then grows
    ''' one slot per column, 34 in all. Only after every descriptor is written is it passed to
    ''' GetIniValuesTSForGrids. If that call ran earlier, the defaults below would overwrite
    ''' whatever it put into the array. Reordering the blocks changes array positions, so the NPP
    ''' values must be renumbered to match.
    ''' </summary>
    Public Sub MakeTSForGridFrmSPR_VAL_OPR()

        'заполняем массив структур кол-во элементов массива должно соответствовать кол-ву столбцов таблицы грида
        ReDim Preserve gGridFrmSPR_VAL_OPR(0)
        ' i is reassigned before each use, so this starting value is never read as an index.
        Dim i As Integer = 0


        ' Every block grows the array the same way: the array gains one element, and i points one
        ' below the new upper bound. For example, after the reset the upper bound is 0; this line
        ' raises it to 1 and i becomes 0. The next block raises it to 2 and fills index 1. After
        ' the 34th block the upper bound is 34, indices 0 to 33 hold columns, and index 34 keeps
        ' default field values. Preserve copies the existing elements into the enlarged array each
        ' time.
        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR, 1) + 1)
        i = UBound(gGridFrmSPR_VAL_OPR) - 1
        ' NPP and NPP_User both equal the element index in every block (0 to 33). To insert a
        ' column in the middle, shift the NPP values of every later block, or positions and
        ' indices stop matching.
        gGridFrmSPR_VAL_OPR(i).NPP = 0
        gGridFrmSPR_VAL_OPR(i).NPP_User = 0
        ' HeaderText splits the caption over two lines with a carriage return plus line feed
        ' (Chr(13) & Chr(10)); HeaderText_User carries the same words on one line. Captions that
        ' need no break, such as those at indices 5 and 12, use identical text for both.
        gGridFrmSPR_VAL_OPR(i).HeaderText = "№ " & Chr(13) & Chr(10) & "справки"
        gGridFrmSPR_VAL_OPR(i).HeaderText_User = "№ справки"
        ' Every entry has a distinct MappingName. It is the only value that separates entries
        ' sharing a caption, such as indices 18 and 19.
        gGridFrmSPR_VAL_OPR(i).MappingName = "SPR_ID"
        ' Width and Width_User start equal in every block. A width of 0 appears only in the group
        ' at indices 18 to 24.
        gGridFrmSPR_VAL_OPR(i).Width = 50
        gGridFrmSPR_VAL_OPR(i).Width_User = 50
        gGridFrmSPR_VAL_OPR(i).Alignment = HorizontalAlignment.Center
        ' An empty Format sets no format string. Only the date columns (dd.MM.yyyy or dd.MM.yyyy
        ' HH:mm) and the two amount columns (N2) set one.
        gGridFrmSPR_VAL_OPR(i).Format = ""
        ' Enabled is True for every entry except indices 18 to 24.
        gGridFrmSPR_VAL_OPR(i).Enabled = True


        ' At index 1 the upper bound goes from 1 to 2, so i = 2 - 1 = 1 is the slot filled.
        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR, 1) + 1)
        i = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(i).NPP = 1
        gGridFrmSPR_VAL_OPR(i).NPP_User = 1
        gGridFrmSPR_VAL_OPR(i).HeaderText = "Дата " & Chr(13) & Chr(10) & "справки"
        gGridFrmSPR_VAL_OPR(i).HeaderText_User = "Дата справки"
        gGridFrmSPR_VAL_OPR(i).MappingName = "D_PRED"
        gGridFrmSPR_VAL_OPR(i).Width = 75
        gGridFrmSPR_VAL_OPR(i).Width_User = 75
        gGridFrmSPR_VAL_OPR(i).Alignment = HorizontalAlignment.Center
        ' This custom date pattern gives a two-digit day, a two-digit month and a four-digit year
        ' separated by dots, with no time part. Indices 5, 10, 17 and 26 use the same pattern.
        gGridFrmSPR_VAL_OPR(i).Format = "dd.MM.yyyy"
        gGridFrmSPR_VAL_OPR(i).Enabled = True


        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR, 1) + 1)
        i = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(i).NPP = 2
        gGridFrmSPR_VAL_OPR(i).NPP_User = 2
        gGridFrmSPR_VAL_OPR(i).HeaderText = "№ " & Chr(13) & Chr(10) & "строки в справке"
        gGridFrmSPR_VAL_OPR(i).HeaderText_User = "№ строки в справке"
        gGridFrmSPR_VAL_OPR(i).MappingName = "NPP"
        gGridFrmSPR_VAL_OPR(i).Width = 50
        gGridFrmSPR_VAL_OPR(i).Width_User = 50
        gGridFrmSPR_VAL_OPR(i).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_VAL_OPR(i).Format = ""
        gGridFrmSPR_VAL_OPR(i).Enabled = True


        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR, 1) + 1)
        i = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(i).NPP = 3
        gGridFrmSPR_VAL_OPR(i).NPP_User = 3
        gGridFrmSPR_VAL_OPR(i).HeaderText = "Номер уведомления" & Chr(13) & Chr(10) & "(расчётного документа)"
        gGridFrmSPR_VAL_OPR(i).HeaderText_User = "Номер уведомления (расчётного документа)"
        gGridFrmSPR_VAL_OPR(i).MappingName = "N_UVED"
        ' Left alignment is used for text identifiers such as this number and the account number
        ' after it. Codes and dates are centred, while the amounts, the cross rate and the number
        ' at index 12 are right-aligned.
        gGridFrmSPR_VAL_OPR(i).Width = 150
        gGridFrmSPR_VAL_OPR(i).Width_User = 150
        gGridFrmSPR_VAL_OPR(i).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_VAL_OPR(i).Format = ""
        gGridFrmSPR_VAL_OPR(i).Enabled = True

        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR, 1) + 1)
        i = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(i).NPP = 4
        gGridFrmSPR_VAL_OPR(i).NPP_User = 4
        gGridFrmSPR_VAL_OPR(i).HeaderText = "Номер " & Chr(13) & Chr(10) & "счёта"
        gGridFrmSPR_VAL_OPR(i).HeaderText_User = "Номер счёта"
        gGridFrmSPR_VAL_OPR(i).MappingName = "N_SCHET"
        gGridFrmSPR_VAL_OPR(i).Width = 100
        gGridFrmSPR_VAL_OPR(i).Width_User = 100
        gGridFrmSPR_VAL_OPR(i).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_VAL_OPR(i).Format = ""
        gGridFrmSPR_VAL_OPR(i).Enabled = True

        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR, 1) + 1)
        i = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(i).NPP = 5
        gGridFrmSPR_VAL_OPR(i).NPP_User = 5
        gGridFrmSPR_VAL_OPR(i).HeaderText = "Дата"
        gGridFrmSPR_VAL_OPR(i).HeaderText_User = "Дата"
        gGridFrmSPR_VAL_OPR(i).MappingName = "D_SPR"
        gGridFrmSPR_VAL_OPR(i).Width = 80
        gGridFrmSPR_VAL_OPR(i).Width_User = 80
        gGridFrmSPR_VAL_OPR(i).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_VAL_OPR(i).Format = "dd.MM.yyyy"
        gGridFrmSPR_VAL_OPR(i).Enabled = True

        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR, 1) + 1)
        i = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(i).NPP = 6
        gGridFrmSPR_VAL_OPR(i).NPP_User = 6
        gGridFrmSPR_VAL_OPR(i).HeaderText = "Направление" & Chr(13) & Chr(10) & "платежа"
        gGridFrmSPR_VAL_OPR(i).HeaderText_User = "Направление платежа"
        gGridFrmSPR_VAL_OPR(i).MappingName = "DIRECTION"
        gGridFrmSPR_VAL_OPR(i).Width = 80
        gGridFrmSPR_VAL_OPR(i).Width_User = 80
        gGridFrmSPR_VAL_OPR(i).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_VAL_OPR(i).Format = ""
        gGridFrmSPR_VAL_OPR(i).Enabled = True


        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR, 1) + 1)
        i = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(i).NPP = 7
        gGridFrmSPR_VAL_OPR(i).NPP_User = 7
        ' The three code columns (operation code here, payment currency at index 8, contract
        ' currency at index 13) are all centred with no Format. Their widths are 100, 80 and 80.
        gGridFrmSPR_VAL_OPR(i).HeaderText = "Код вида" & Chr(13) & Chr(10) & "валютной операции"
        gGridFrmSPR_VAL_OPR(i).HeaderText_User = "Код вида валютной операции"
        gGridFrmSPR_VAL_OPR(i).MappingName = "KODOP"
        gGridFrmSPR_VAL_OPR(i).Width = 100
        gGridFrmSPR_VAL_OPR(i).Width_User = 100
        gGridFrmSPR_VAL_OPR(i).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_VAL_OPR(i).Format = ""
        gGridFrmSPR_VAL_OPR(i).Enabled = True

        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR, 1) + 1)
        i = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(i).NPP = 8
        gGridFrmSPR_VAL_OPR(i).NPP_User = 8
        gGridFrmSPR_VAL_OPR(i).HeaderText = "Код валюты" & Chr(13) & Chr(10) & "платежа"
        gGridFrmSPR_VAL_OPR(i).HeaderText_User = "Код валюты платежа"
        gGridFrmSPR_VAL_OPR(i).MappingName = "VALP"
        gGridFrmSPR_VAL_OPR(i).Width = 80
        gGridFrmSPR_VAL_OPR(i).Width_User = 80
        gGridFrmSPR_VAL_OPR(i).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_VAL_OPR(i).Format = ""
        gGridFrmSPR_VAL_OPR(i).Enabled = True

        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR, 1) + 1)
        i = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(i).NPP = 9
        gGridFrmSPR_VAL_OPR(i).NPP_User = 9
        gGridFrmSPR_VAL_OPR(i).HeaderText = "Сумма" & Chr(13) & Chr(10) & "платежа"
        gGridFrmSPR_VAL_OPR(i).HeaderText_User = "Сумма платежа"
        gGridFrmSPR_VAL_OPR(i).MappingName = "SUMP"
        gGridFrmSPR_VAL_OPR(i).Width = 100
        gGridFrmSPR_VAL_OPR(i).Width_User = 100
        gGridFrmSPR_VAL_OPR(i).Alignment = HorizontalAlignment.Right
        ' N2 is the standard numeric format with group separators and exactly two decimals. For
        ' example, 1234.5 shows as 1,234.50 under the invariant culture; the actual separators
        ' follow the current culture. SUMK at index 14 uses the same format, so both amounts
        ' display alike.
        gGridFrmSPR_VAL_OPR(i).Format = "N2"
        gGridFrmSPR_VAL_OPR(i).Enabled = True

        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR, 1) + 1)
        i = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(i).NPP = 10
        gGridFrmSPR_VAL_OPR(i).NPP_User = 10
        gGridFrmSPR_VAL_OPR(i).HeaderText = "Дата заявления" & Chr(13) & Chr(10) & "о резервировании"
        gGridFrmSPR_VAL_OPR(i).HeaderText_User = "Дата заявления о резервировании"
        gGridFrmSPR_VAL_OPR(i).MappingName = "D_ZA"
        gGridFrmSPR_VAL_OPR(i).Width = 100
        gGridFrmSPR_VAL_OPR(i).Width_User = 100
        gGridFrmSPR_VAL_OPR(i).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_VAL_OPR(i).Format = "dd.MM.yyyy"
        gGridFrmSPR_VAL_OPR(i).Enabled = True

        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR, 1) + 1)
        i = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(i).NPP = 11
        gGridFrmSPR_VAL_OPR(i).NPP_User = 11
        gGridFrmSPR_VAL_OPR(i).HeaderText = "Номер заявления" & Chr(13) & Chr(10) & "о резервировании"
        gGridFrmSPR_VAL_OPR(i).HeaderText_User = "Номер заявления о резервировании"
        gGridFrmSPR_VAL_OPR(i).MappingName = "N_ZA"
        gGridFrmSPR_VAL_OPR(i).Width = 100
        gGridFrmSPR_VAL_OPR(i).Width_User = 100
        gGridFrmSPR_VAL_OPR(i).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_VAL_OPR(i).Format = ""
        gGridFrmSPR_VAL_OPR(i).Enabled = True

        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR, 1) + 1)
        i = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(i).NPP = 12
        gGridFrmSPR_VAL_OPR(i).NPP_User = 12
        gGridFrmSPR_VAL_OPR(i).HeaderText = "Номер ПС"
        gGridFrmSPR_VAL_OPR(i).HeaderText_User = "Номер ПС"
        gGridFrmSPR_VAL_OPR(i).MappingName = "N_PS"
        gGridFrmSPR_VAL_OPR(i).Width = 150
        gGridFrmSPR_VAL_OPR(i).Width_User = 150
        ' This number is right-aligned, unlike N_UVED at index 3 and N_ZA at index 11, which are
        ' left-aligned.
        gGridFrmSPR_VAL_OPR(i).Alignment = HorizontalAlignment.Right
        gGridFrmSPR_VAL_OPR(i).Format = ""
        gGridFrmSPR_VAL_OPR(i).Enabled = True

        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR, 1) + 1)
        i = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(i).NPP = 13
        gGridFrmSPR_VAL_OPR(i).NPP_User = 13
        gGridFrmSPR_VAL_OPR(i).HeaderText = "Код валюты" & Chr(13) & Chr(10) & "цены контракта"
        gGridFrmSPR_VAL_OPR(i).HeaderText_User = "Код валюты цены контракта"
        ' VALK mirrors VALP at index 8: same width of 80, centred, no Format.
        gGridFrmSPR_VAL_OPR(i).MappingName = "VALK"
        gGridFrmSPR_VAL_OPR(i).Width = 80
        gGridFrmSPR_VAL_OPR(i).Width_User = 80
        gGridFrmSPR_VAL_OPR(i).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_VAL_OPR(i).Format = ""
        gGridFrmSPR_VAL_OPR(i).Enabled = True


        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR, 1) + 1)
        i = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(i).NPP = 14
        gGridFrmSPR_VAL_OPR(i).NPP_User = 14
        gGridFrmSPR_VAL_OPR(i).HeaderText = "Сумма в валюте" & Chr(13) & Chr(10) & "цены контракта"
        gGridFrmSPR_VAL_OPR(i).HeaderText_User = "Сумма в валюте цены контракта"
        gGridFrmSPR_VAL_OPR(i).MappingName = "SUMK"
        gGridFrmSPR_VAL_OPR(i).Width = 100
        gGridFrmSPR_VAL_OPR(i).Width_User = 100
        gGridFrmSPR_VAL_OPR(i).Alignment = HorizontalAlignment.Right
        gGridFrmSPR_VAL_OPR(i).Format = "N2"
        gGridFrmSPR_VAL_OPR(i).Enabled = True


        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR, 1) + 1)
        i = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(i).NPP = 15
        gGridFrmSPR_VAL_OPR(i).NPP_User = 15
        gGridFrmSPR_VAL_OPR(i).HeaderText = "Кросс" & Chr(13) & Chr(10) & "курс"
        gGridFrmSPR_VAL_OPR(i).HeaderText_User = "Кросс курс"
        gGridFrmSPR_VAL_OPR(i).MappingName = "KKURS"
        gGridFrmSPR_VAL_OPR(i).Width = 80
        gGridFrmSPR_VAL_OPR(i).Width_User = 80
        gGridFrmSPR_VAL_OPR(i).Alignment = HorizontalAlignment.Right
        ' The cross rate is right-aligned like the amounts but has an empty Format, so no fixed
        ' two-decimal display is requested for it here.
        gGridFrmSPR_VAL_OPR(i).Format = ""
        gGridFrmSPR_VAL_OPR(i).Enabled = True

        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR, 1) + 1)
        i = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(i).NPP = 16
        gGridFrmSPR_VAL_OPR(i).NPP_User = 16
        gGridFrmSPR_VAL_OPR(i).HeaderText = "Примечание"
        gGridFrmSPR_VAL_OPR(i).HeaderText_User = "Примечание"
        gGridFrmSPR_VAL_OPR(i).MappingName = "PRIM"
        gGridFrmSPR_VAL_OPR(i).Width = 100
        gGridFrmSPR_VAL_OPR(i).Width_User = 100
        gGridFrmSPR_VAL_OPR(i).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_VAL_OPR(i).Format = ""
        gGridFrmSPR_VAL_OPR(i).Enabled = True

        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR, 1) + 1)
        i = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(i).NPP = 17
        gGridFrmSPR_VAL_OPR(i).NPP_User = 17
        gGridFrmSPR_VAL_OPR(i).HeaderText = "Дата представления " & Chr(13) & Chr(10) & "справки в Банк"
        gGridFrmSPR_VAL_OPR(i).HeaderText_User = "Дата представления справки в Банк"
        gGridFrmSPR_VAL_OPR(i).MappingName = "D_PRED_BANK"
        ' At 135 this is the widest date column; the other date columns range from 75 to 110.
        gGridFrmSPR_VAL_OPR(i).Width = 135
        gGridFrmSPR_VAL_OPR(i).Width_User = 135
        gGridFrmSPR_VAL_OPR(i).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_VAL_OPR(i).Format = "dd.MM.yyyy"
        gGridFrmSPR_VAL_OPR(i).Enabled = True


        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR, 1) + 1)
        i = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(i).NPP = 18
        gGridFrmSPR_VAL_OPR(i).NPP_User = 18
        gGridFrmSPR_VAL_OPR(i).HeaderText = "Уполномоченное лицо Банка"
        gGridFrmSPR_VAL_OPR(i).HeaderText_User = "Уполномоченное лицо Банка"
        gGridFrmSPR_VAL_OPR(i).MappingName = "FIO_BANK"
        ' This entry and the six after it (indices 18 to 24) are the only ones with Width and
        ' Width_User set to 0 and Enabled set to False.
        gGridFrmSPR_VAL_OPR(i).Width = 0
        gGridFrmSPR_VAL_OPR(i).Width_User = 0
        gGridFrmSPR_VAL_OPR(i).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_VAL_OPR(i).Format = ""
        gGridFrmSPR_VAL_OPR(i).Enabled = False


        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR, 1) + 1)
        i = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(i).NPP = 19
        gGridFrmSPR_VAL_OPR(i).NPP_User = 19
        ' This caption is identical to the one at index 18; only MappingName (FIO_BANK versus
        ' DOL_BANK) tells the two apart. The same pairing occurs at indices 20/21 and 22/23.
        gGridFrmSPR_VAL_OPR(i).HeaderText = "Уполномоченное лицо Банка"
        gGridFrmSPR_VAL_OPR(i).HeaderText_User = "Уполномоченное лицо Банка"
        gGridFrmSPR_VAL_OPR(i).MappingName = "DOL_BANK"
        gGridFrmSPR_VAL_OPR(i).Width = 0
        gGridFrmSPR_VAL_OPR(i).Width_User = 0
        gGridFrmSPR_VAL_OPR(i).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_VAL_OPR(i).Format = ""
        gGridFrmSPR_VAL_OPR(i).Enabled = False

        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR, 1) + 1)
        i = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(i).NPP = 20
        gGridFrmSPR_VAL_OPR(i).NPP_User = 20
        ' This long caption has no line break in either header field, unlike the multi-line
        ' captions elsewhere.
        gGridFrmSPR_VAL_OPR(i).HeaderText = "Уполномоченное лицо резидента, наделенное правом первой подписи"
        gGridFrmSPR_VAL_OPR(i).HeaderText_User = "Уполномоченное лицо резидента, наделенное правом первой подписи"
        gGridFrmSPR_VAL_OPR(i).MappingName = "FIO_RES_1"
        gGridFrmSPR_VAL_OPR(i).Width = 0
        gGridFrmSPR_VAL_OPR(i).Width_User = 0
        gGridFrmSPR_VAL_OPR(i).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_VAL_OPR(i).Format = ""
        gGridFrmSPR_VAL_OPR(i).Enabled = False


        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR, 1) + 1)
        i = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(i).NPP = 21
        gGridFrmSPR_VAL_OPR(i).NPP_User = 21
        gGridFrmSPR_VAL_OPR(i).HeaderText = "Уполномоченное лицо резидента, наделенное правом первой подписи"
        gGridFrmSPR_VAL_OPR(i).HeaderText_User = "Уполномоченное лицо резидента, наделенное правом первой подписи"
        gGridFrmSPR_VAL_OPR(i).MappingName = "DOL_RES_1"
        gGridFrmSPR_VAL_OPR(i).Width = 0
        gGridFrmSPR_VAL_OPR(i).Width_User = 0
        gGridFrmSPR_VAL_OPR(i).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_VAL_OPR(i).Format = ""
        gGridFrmSPR_VAL_OPR(i).Enabled = False

        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR, 1) + 1)
        i = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(i).NPP = 22
        gGridFrmSPR_VAL_OPR(i).NPP_User = 22
        gGridFrmSPR_VAL_OPR(i).HeaderText = "Уполномоченное лицо резидента, наделенное правом второй подписи"
        gGridFrmSPR_VAL_OPR(i).HeaderText_User = "Уполномоченное лицо резидента, наделенное правом второй подписи"
        gGridFrmSPR_VAL_OPR(i).MappingName = "FIO_RES_2"
        gGridFrmSPR_VAL_OPR(i).Width = 0
        gGridFrmSPR_VAL_OPR(i).Width_User = 0
        gGridFrmSPR_VAL_OPR(i).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_VAL_OPR(i).Format = ""
        gGridFrmSPR_VAL_OPR(i).Enabled = False

        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR, 1) + 1)
        i = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(i).NPP = 23
        gGridFrmSPR_VAL_OPR(i).NPP_User = 23
        gGridFrmSPR_VAL_OPR(i).HeaderText = "Уполномоченное лицо резидента, наделенное правом второй подписи"
        gGridFrmSPR_VAL_OPR(i).HeaderText_User = "Уполномоченное лицо резидента, наделенное правом второй подписи"
        gGridFrmSPR_VAL_OPR(i).MappingName = "DOL_RES_2"
        gGridFrmSPR_VAL_OPR(i).Width = 0
        gGridFrmSPR_VAL_OPR(i).Width_User = 0
        gGridFrmSPR_VAL_OPR(i).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_VAL_OPR(i).Format = ""
        gGridFrmSPR_VAL_OPR(i).Enabled = False


        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR, 1) + 1)
        i = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(i).NPP = 24
        gGridFrmSPR_VAL_OPR(i).NPP_User = 24
        ' The caption here is the field name itself. This is the last entry of the zero-width,
        ' disabled group.
        gGridFrmSPR_VAL_OPR(i).HeaderText = "RESIDENT_ID"
        gGridFrmSPR_VAL_OPR(i).HeaderText_User = "RESIDENT_ID"
        gGridFrmSPR_VAL_OPR(i).MappingName = "RESIDENT_ID"
        gGridFrmSPR_VAL_OPR(i).Width = 0
        gGridFrmSPR_VAL_OPR(i).Width_User = 0
        gGridFrmSPR_VAL_OPR(i).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_VAL_OPR(i).Format = ""
        gGridFrmSPR_VAL_OPR(i).Enabled = False

        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR, 1) + 1)
        i = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(i).NPP = 25
        gGridFrmSPR_VAL_OPR(i).NPP_User = 25
        gGridFrmSPR_VAL_OPR(i).HeaderText = "Наименование" & Chr(13) & Chr(10) & "Уполномоченного Банка"
        gGridFrmSPR_VAL_OPR(i).HeaderText_User = "Наименование Уполномоченного Банка"
        gGridFrmSPR_VAL_OPR(i).MappingName = "NAMEB"
        ' At 180 this is the widest column in the layout.
        gGridFrmSPR_VAL_OPR(i).Width = 180
        gGridFrmSPR_VAL_OPR(i).Width_User = 180
        gGridFrmSPR_VAL_OPR(i).Alignment = HorizontalAlignment.Left
        gGridFrmSPR_VAL_OPR(i).Format = ""
        gGridFrmSPR_VAL_OPR(i).Enabled = True


        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR, 1) + 1)
        i = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(i).NPP = 26
        gGridFrmSPR_VAL_OPR(i).NPP_User = 26
        gGridFrmSPR_VAL_OPR(i).HeaderText = "Дата окончания" & Chr(13) & Chr(10) & "контрольного срока"
        gGridFrmSPR_VAL_OPR(i).HeaderText_User = "Дата окончания контрольного срока"
        ' This deadline date is followed by two day-count columns: working days left before it
        ' (index 27) and working days overdue (index 28). Both are 130 wide, centred, with no
        ' Format.
        gGridFrmSPR_VAL_OPR(i).MappingName = "DATE_CHECK"
        gGridFrmSPR_VAL_OPR(i).Width = 110
        gGridFrmSPR_VAL_OPR(i).Width_User = 110
        gGridFrmSPR_VAL_OPR(i).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_VAL_OPR(i).Format = "dd.MM.yyyy"
        gGridFrmSPR_VAL_OPR(i).Enabled = True

        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR, 1) + 1)
        i = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(i).NPP = 27
        gGridFrmSPR_VAL_OPR(i).NPP_User = 27
        gGridFrmSPR_VAL_OPR(i).HeaderText = "Количество рабочих дней" & Chr(13) & Chr(10) & "до окончания контрольного срока"
        gGridFrmSPR_VAL_OPR(i).HeaderText_User = "Количество рабочих дней до окончания контрольного срока"
        gGridFrmSPR_VAL_OPR(i).MappingName = "DAYS_BEFORE_DATE_CHECK"
        gGridFrmSPR_VAL_OPR(i).Width = 130
        gGridFrmSPR_VAL_OPR(i).Width_User = 130
        gGridFrmSPR_VAL_OPR(i).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_VAL_OPR(i).Format = ""
        gGridFrmSPR_VAL_OPR(i).Enabled = True

        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR, 1) + 1)
        i = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(i).NPP = 28
        gGridFrmSPR_VAL_OPR(i).NPP_User = 28
        gGridFrmSPR_VAL_OPR(i).HeaderText = "Количество рабочих" & Chr(13) & Chr(10) & "дней просрочки"
        gGridFrmSPR_VAL_OPR(i).HeaderText_User = "Количество рабочих дней просрочки"
        gGridFrmSPR_VAL_OPR(i).MappingName = "DAYS_AFTER_DATE_CHECK"
        gGridFrmSPR_VAL_OPR(i).Width = 130
        gGridFrmSPR_VAL_OPR(i).Width_User = 130
        gGridFrmSPR_VAL_OPR(i).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_VAL_OPR(i).Format = ""
        gGridFrmSPR_VAL_OPR(i).Enabled = True

        '29
        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR, 1) + 1)
        i = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(i).NPP = 29
        gGridFrmSPR_VAL_OPR(i).NPP_User = 29
        gGridFrmSPR_VAL_OPR(i).HeaderText = "Дата приёма" & Chr(13) & Chr(10) & "из XML-файла"
        gGridFrmSPR_VAL_OPR(i).HeaderText_User = "Дата приёма из XML-файла"
        gGridFrmSPR_VAL_OPR(i).MappingName = "D_LOAD"
        gGridFrmSPR_VAL_OPR(i).Width = 100
        gGridFrmSPR_VAL_OPR(i).Width_User = 100
        gGridFrmSPR_VAL_OPR(i).Alignment = HorizontalAlignment.Center
        ' dd.MM.yyyy HH:mm adds the hour in 24-hour form and the minutes. Only this load date and
        ' the transfer date at index 33 include a time.
        gGridFrmSPR_VAL_OPR(i).Format = "dd.MM.yyyy HH:mm"
        gGridFrmSPR_VAL_OPR(i).Enabled = True

        '30
        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR, 1) + 1)
        i = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(i).NPP = 30
        gGridFrmSPR_VAL_OPR(i).NPP_User = 30
        ' The bank-side certificate number here and the bank-side line number at index 31 repeat
        ' the width of 50 and the centring of the columns at indices 0 and 2.
        gGridFrmSPR_VAL_OPR(i).HeaderText = "№ справки" & Chr(13) & Chr(10) & "в Банке"
        gGridFrmSPR_VAL_OPR(i).HeaderText_User = "№ справки в Банке"
        gGridFrmSPR_VAL_OPR(i).MappingName = "SPR_ID_BANK"
        gGridFrmSPR_VAL_OPR(i).Width = 50
        gGridFrmSPR_VAL_OPR(i).Width_User = 50
        gGridFrmSPR_VAL_OPR(i).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_VAL_OPR(i).Format = ""
        gGridFrmSPR_VAL_OPR(i).Enabled = True

        '31
        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR, 1) + 1)
        i = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(i).NPP = 31
        gGridFrmSPR_VAL_OPR(i).NPP_User = 31
        gGridFrmSPR_VAL_OPR(i).HeaderText = "№ строки" & Chr(13) & Chr(10) & "в справке в Банке"
        gGridFrmSPR_VAL_OPR(i).HeaderText_User = "№ строки в справке в Банке"
        gGridFrmSPR_VAL_OPR(i).MappingName = "NPP_BANK"
        gGridFrmSPR_VAL_OPR(i).Width = 50
        gGridFrmSPR_VAL_OPR(i).Width_User = 50
        gGridFrmSPR_VAL_OPR(i).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_VAL_OPR(i).Format = ""
        gGridFrmSPR_VAL_OPR(i).Enabled = True

        '32
        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR, 1) + 1)
        i = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(i).NPP = 32
        gGridFrmSPR_VAL_OPR(i).NPP_User = 32
        ' This flag column is centred in a width of 50 with no Format, like the other short
        ' numeric columns.
        gGridFrmSPR_VAL_OPR(i).HeaderText = "Флаг Справка" & Chr(13) & Chr(10) & "готова к передачи в Банк"
        gGridFrmSPR_VAL_OPR(i).HeaderText_User = "Флаг Справка готова к передачи в Банк"
        gGridFrmSPR_VAL_OPR(i).MappingName = "FLAG_READY_TO_BANK"
        gGridFrmSPR_VAL_OPR(i).Width = 50
        gGridFrmSPR_VAL_OPR(i).Width_User = 50
        gGridFrmSPR_VAL_OPR(i).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_VAL_OPR(i).Format = ""
        gGridFrmSPR_VAL_OPR(i).Enabled = True

        '33
        ReDim Preserve gGridFrmSPR_VAL_OPR(UBound(gGridFrmSPR_VAL_OPR, 1) + 1)
        i = UBound(gGridFrmSPR_VAL_OPR) - 1
        gGridFrmSPR_VAL_OPR(i).NPP = 33
        gGridFrmSPR_VAL_OPR(i).NPP_User = 33
        gGridFrmSPR_VAL_OPR(i).HeaderText = "Дата передачи" & Chr(13) & Chr(10) & "в Банк"
        gGridFrmSPR_VAL_OPR(i).HeaderText_User = "Дата передачи в Банк"
        ' This is the last column, index 33. When the array is passed on, index 34 still holds
        ' default values from the final growth step.
        gGridFrmSPR_VAL_OPR(i).MappingName = "D_UNLOAD"
        gGridFrmSPR_VAL_OPR(i).Width = 100
        gGridFrmSPR_VAL_OPR(i).Width_User = 100
        gGridFrmSPR_VAL_OPR(i).Alignment = HorizontalAlignment.Center
        gGridFrmSPR_VAL_OPR(i).Format = "dd.MM.yyyy HH:mm"
        gGridFrmSPR_VAL_OPR(i).Enabled = True


        'находим и занесем в массив параметры грида из ini-файла
        GetIniValuesTSForGrids("FrmSPR_VAL_OPR", gGridFrmSPR_VAL_OPR)


    End Sub


End Module
End Namespace
