' Builds the default column layouts for two grids: one for collateral records and one for credit
' records. Each layout is held in a module-level array of column descriptors. Each Make routine
' first cuts its array down to one slot. It then grows the array by one per column and writes each
' descriptor into the slot just below the new upper bound, so columns fill indices from 0 upward
' in display order. Every descriptor has a header, a mapping name, a width, an alignment, a format
' and an enabled flag, and its _User fields start equal to those defaults. Only after the last
' column is written does each routine pass its array and a form key to GetIniValuesTSForGrids, so
' that call always receives the complete default layout.
Imports System.Drawing.Color

Namespace VELVATIX
Partial Module TSGrids

    ''' <summary>
    ''' Lays out twelve collateral columns in gGridFrmOBESPECH as NPP 0 through 11. RESIDENT_ID,
    ''' OB_ID and PS_ID are hidden key columns at positions 0, 1 and 9, and the rest are visible
    ''' data columns.
    ''' </summary>
    Public Sub MakeTSForGridFrmOBESPECH()

        ' Shrinks the array to a single element so that calling this routine again rebuilds the
        ' layout instead of appending a second copy. Preserve keeps element 0, but the first block
        ' below overwrites every field of it anyway.
        ReDim Preserve gGridFrmOBESPECH(0)

        ' Nom is the index of the descriptor the current block fills; each block recomputes it
        ' from the array's upper bound.
        Dim Nom As Integer = 0

        ReDim Preserve gGridFrmOBESPECH(UBound(gGridFrmOBESPECH) + 1)
        Nom = UBound(gGridFrmOBESPECH) - 1
        ' NPP and NPP_User equal the slot index in every block. If a column is inserted, the
        ' following blocks must be renumbered to keep array order and NPP order in step.
        gGridFrmOBESPECH(Nom).NPP = 0
        gGridFrmOBESPECH(Nom).NPP_User = 0
        gGridFrmOBESPECH(Nom).HeaderText = "RESIDENT_ID"
        gGridFrmOBESPECH(Nom).HeaderText_User = "RESIDENT_ID"
        gGridFrmOBESPECH(Nom).MappingName = "RESIDENT_ID"
        gGridFrmOBESPECH(Nom).Width = 0
        gGridFrmOBESPECH(Nom).Width_User = 0
        gGridFrmOBESPECH(Nom).Alignment = HorizontalAlignment.Left
        gGridFrmOBESPECH(Nom).Format = ""
        gGridFrmOBESPECH(Nom).Enabled = False

        ReDim Preserve gGridFrmOBESPECH(UBound(gGridFrmOBESPECH) + 1)
        Nom = UBound(gGridFrmOBESPECH) - 1
        gGridFrmOBESPECH(Nom).NPP = 1
        gGridFrmOBESPECH(Nom).NPP_User = 1
        gGridFrmOBESPECH(Nom).HeaderText = "OB_ID"
        gGridFrmOBESPECH(Nom).HeaderText_User = "OB_ID"
        gGridFrmOBESPECH(Nom).MappingName = "OB_ID"
        gGridFrmOBESPECH(Nom).Width = 0
        gGridFrmOBESPECH(Nom).Width_User = 0
        gGridFrmOBESPECH(Nom).Alignment = HorizontalAlignment.Left
        gGridFrmOBESPECH(Nom).Format = ""
        gGridFrmOBESPECH(Nom).Enabled = False

        ReDim Preserve gGridFrmOBESPECH(UBound(gGridFrmOBESPECH) + 1)
        Nom = UBound(gGridFrmOBESPECH) - 1
        gGridFrmOBESPECH(Nom).NPP = 2
        gGridFrmOBESPECH(Nom).NPP_User = 2
        ' HeaderText breaks the caption over two lines with vbNewLine to fit a narrow column.
        ' HeaderText_User holds the same words on a single line.
        gGridFrmOBESPECH(Nom).HeaderText = "Дата" & vbNewLine & "предоставления"
        gGridFrmOBESPECH(Nom).HeaderText_User = "Дата предоставления"
        gGridFrmOBESPECH(Nom).MappingName = "D_PRED"
        gGridFrmOBESPECH(Nom).Width = 90
        gGridFrmOBESPECH(Nom).Width_User = 90
        gGridFrmOBESPECH(Nom).Alignment = HorizontalAlignment.Center
        ' dd.MM.yyyy is a .NET custom date format: zero-padded two-digit day and month separated
        ' by dots, a four-digit year, and no time part.
        gGridFrmOBESPECH(Nom).Format = "dd.MM.yyyy"
        gGridFrmOBESPECH(Nom).Enabled = True

        ReDim Preserve gGridFrmOBESPECH(UBound(gGridFrmOBESPECH) + 1)
        Nom = UBound(gGridFrmOBESPECH) - 1
        gGridFrmOBESPECH(Nom).NPP = 3
        gGridFrmOBESPECH(Nom).NPP_User = 3
        gGridFrmOBESPECH(Nom).HeaderText = "Код вида" & vbNewLine & "обеспечения"
        gGridFrmOBESPECH(Nom).HeaderText_User = "Код вида обеспечения"
        gGridFrmOBESPECH(Nom).MappingName = "KODOB"
        gGridFrmOBESPECH(Nom).Width = 80
        gGridFrmOBESPECH(Nom).Width_User = 80
        gGridFrmOBESPECH(Nom).Alignment = HorizontalAlignment.Center
        ' An empty Format applies no pattern, so codes appear without padding or decimals; the
        ' same holds for the currency-code columns.
        gGridFrmOBESPECH(Nom).Format = ""
        gGridFrmOBESPECH(Nom).Enabled = True

        ReDim Preserve gGridFrmOBESPECH(UBound(gGridFrmOBESPECH) + 1)
        Nom = UBound(gGridFrmOBESPECH) - 1
        gGridFrmOBESPECH(Nom).NPP = 4
        gGridFrmOBESPECH(Nom).NPP_User = 4
        gGridFrmOBESPECH(Nom).HeaderText = "Код валюты" & vbNewLine & "обеспечения"
        gGridFrmOBESPECH(Nom).HeaderText_User = "Код валюты обеспечения"
        gGridFrmOBESPECH(Nom).MappingName = "VALP"
        gGridFrmOBESPECH(Nom).Width = 80
        gGridFrmOBESPECH(Nom).Width_User = 80
        gGridFrmOBESPECH(Nom).Alignment = HorizontalAlignment.Center
        gGridFrmOBESPECH(Nom).Format = ""
        gGridFrmOBESPECH(Nom).Enabled = True

        ReDim Preserve gGridFrmOBESPECH(UBound(gGridFrmOBESPECH) + 1)
        Nom = UBound(gGridFrmOBESPECH) - 1
        gGridFrmOBESPECH(Nom).NPP = 5
        gGridFrmOBESPECH(Nom).NPP_User = 5
        gGridFrmOBESPECH(Nom).HeaderText = "Сумма в валюте" & vbNewLine & "обеспечения"
        gGridFrmOBESPECH(Nom).HeaderText_User = "Сумма в валюте обеспечения"
        gGridFrmOBESPECH(Nom).MappingName = "SUMP"
        gGridFrmOBESPECH(Nom).Width = 120
        gGridFrmOBESPECH(Nom).Width_User = 120
        gGridFrmOBESPECH(Nom).Alignment = HorizontalAlignment.Right
        ' N2 is the standard .NET numeric format with two decimals and group separators. For
        ' example, 1234.5 becomes 1,234.50 under a comma-grouping culture; the actual separators
        ' follow the current culture. Right alignment keeps the decimals of these amounts lined
        ' up.
        gGridFrmOBESPECH(Nom).Format = "N2"
        gGridFrmOBESPECH(Nom).Enabled = True

        ReDim Preserve gGridFrmOBESPECH(UBound(gGridFrmOBESPECH) + 1)
        Nom = UBound(gGridFrmOBESPECH) - 1
        gGridFrmOBESPECH(Nom).NPP = 6
        gGridFrmOBESPECH(Nom).NPP_User = 6
        gGridFrmOBESPECH(Nom).HeaderText = "Код валюты" & vbNewLine & "цены контракта"
        gGridFrmOBESPECH(Nom).HeaderText_User = "Код валюты цены контракта"
        ' VALK and SUMK are also mapping names in the credit grid, where VALK sits at a different
        ' position. NPP order is therefore local to each array and is not shared between the two
        ' grids.
        gGridFrmOBESPECH(Nom).MappingName = "VALK"
        gGridFrmOBESPECH(Nom).Width = 90
        gGridFrmOBESPECH(Nom).Width_User = 90
        gGridFrmOBESPECH(Nom).Alignment = HorizontalAlignment.Center
        gGridFrmOBESPECH(Nom).Format = ""
        gGridFrmOBESPECH(Nom).Enabled = True

        ReDim Preserve gGridFrmOBESPECH(UBound(gGridFrmOBESPECH) + 1)
        Nom = UBound(gGridFrmOBESPECH) - 1
        gGridFrmOBESPECH(Nom).NPP = 7
        gGridFrmOBESPECH(Nom).NPP_User = 7
        gGridFrmOBESPECH(Nom).HeaderText = "Сумма в валюте" & vbNewLine & "цены контракта"
        gGridFrmOBESPECH(Nom).HeaderText_User = "Сумма в валюте цены контракта"
        gGridFrmOBESPECH(Nom).MappingName = "SUMK"
        gGridFrmOBESPECH(Nom).Width = 120
        gGridFrmOBESPECH(Nom).Width_User = 120
        gGridFrmOBESPECH(Nom).Alignment = HorizontalAlignment.Right
        gGridFrmOBESPECH(Nom).Format = "N2"
        gGridFrmOBESPECH(Nom).Enabled = True

        ReDim Preserve gGridFrmOBESPECH(UBound(gGridFrmOBESPECH) + 1)
        Nom = UBound(gGridFrmOBESPECH) - 1
        gGridFrmOBESPECH(Nom).NPP = 8
        gGridFrmOBESPECH(Nom).NPP_User = 8
        ' The header is a single word, so HeaderText has no line break and matches
        ' HeaderText_User.
        gGridFrmOBESPECH(Nom).HeaderText = "Кросс-курс"
        gGridFrmOBESPECH(Nom).HeaderText_User = "Кросс-курс"
        gGridFrmOBESPECH(Nom).MappingName = "KKURS"
        gGridFrmOBESPECH(Nom).Width = 100
        gGridFrmOBESPECH(Nom).Width_User = 100
        gGridFrmOBESPECH(Nom).Alignment = HorizontalAlignment.Right
        ' Unlike the amount columns, the cross rate gets no format string, so it has no fixed
        ' number of decimals.
        gGridFrmOBESPECH(Nom).Format = ""
        gGridFrmOBESPECH(Nom).Enabled = True

        ReDim Preserve gGridFrmOBESPECH(UBound(gGridFrmOBESPECH) + 1)
        Nom = UBound(gGridFrmOBESPECH) - 1
        gGridFrmOBESPECH(Nom).NPP = 9
        gGridFrmOBESPECH(Nom).NPP_User = 9
        gGridFrmOBESPECH(Nom).HeaderText = "PS_ID"
        gGridFrmOBESPECH(Nom).HeaderText_User = "PS_ID"
        ' Second hidden key column in this grid; its Width 0 and Enabled False match the two at
        ' the top.
        gGridFrmOBESPECH(Nom).MappingName = "PS_ID"
        gGridFrmOBESPECH(Nom).Width = 0
        gGridFrmOBESPECH(Nom).Width_User = 0
        gGridFrmOBESPECH(Nom).Alignment = HorizontalAlignment.Left
        gGridFrmOBESPECH(Nom).Format = ""
        gGridFrmOBESPECH(Nom).Enabled = False

        ReDim Preserve gGridFrmOBESPECH(UBound(gGridFrmOBESPECH) + 1)
        Nom = UBound(gGridFrmOBESPECH) - 1
        gGridFrmOBESPECH(Nom).NPP = 10
        gGridFrmOBESPECH(Nom).NPP_User = 10
        gGridFrmOBESPECH(Nom).HeaderText = "Дата приёма/загрузки" & vbNewLine & "из XML-файла"
        gGridFrmOBESPECH(Nom).HeaderText_User = "Дата приёма/загрузки из XML-файла"
        gGridFrmOBESPECH(Nom).MappingName = "D_LOAD"
        gGridFrmOBESPECH(Nom).Width = 100
        gGridFrmOBESPECH(Nom).Width_User = 100
        gGridFrmOBESPECH(Nom).Alignment = HorizontalAlignment.Center
        ' Adds a 24-hour HH:mm time to the date, so load timestamps show hours and minutes where
        ' the other date columns show only the day.
        gGridFrmOBESPECH(Nom).Format = "dd.MM.yyyy HH:mm"
        gGridFrmOBESPECH(Nom).Enabled = True

        ReDim Preserve gGridFrmOBESPECH(UBound(gGridFrmOBESPECH) + 1)
        Nom = UBound(gGridFrmOBESPECH) - 1
        gGridFrmOBESPECH(Nom).NPP = 11
        gGridFrmOBESPECH(Nom).NPP_User = 11
        gGridFrmOBESPECH(Nom).HeaderText = "Источник" & vbNewLine & "XML-файла"
        gGridFrmOBESPECH(Nom).HeaderText_User = "Источник XML-файла"
        ' Last column (NPP 11); its slot is the one just below the spare default element at index
        ' 12.
        gGridFrmOBESPECH(Nom).MappingName = "SRC_LOAD"
        gGridFrmOBESPECH(Nom).Width = 90
        gGridFrmOBESPECH(Nom).Width_User = 90
        gGridFrmOBESPECH(Nom).Alignment = HorizontalAlignment.Center
        gGridFrmOBESPECH(Nom).Format = ""
        gGridFrmOBESPECH(Nom).Enabled = True

        ' Called only once every descriptor is written, so it sees the full default layout. The
        ' key FrmOBESPECH differs from the FrmKREDIT key passed by the credit routine, so the two
        ' grids reach this call under distinct names.
        GetIniValuesTSForGrids("FrmOBESPECH", gGridFrmOBESPECH)

    End Sub

    ''' <summary>
    ''' Builds the credit grid with the same grow-then-fill pattern, using thirteen columns as NPP 0
    ''' through 12. RESIDENT_ID, KR_ID and PS_ID are hidden at positions 0, 1 and 10. After the last
    ''' block UBound is 13, so index 13 is the spare default slot.
    ''' </summary>
    Public Sub MakeTSForGridFrmKREDIT()

        ' Same truncation as in the collateral routine; it lets this routine run again without
        ' duplicating columns.
        ReDim Preserve gGridFrmKREDIT(0)

        Dim Nom As Integer = 0

        ' Same step as in the collateral grid: grow by one, then fill UBound - 1. The first pass
        ' here gives UBound 1 and Nom 0.
        ReDim Preserve gGridFrmKREDIT(UBound(gGridFrmKREDIT) + 1)
        Nom = UBound(gGridFrmKREDIT) - 1
        gGridFrmKREDIT(Nom).NPP = 0
        gGridFrmKREDIT(Nom).NPP_User = 0
        gGridFrmKREDIT(Nom).HeaderText = "RESIDENT_ID"
        gGridFrmKREDIT(Nom).HeaderText_User = "RESIDENT_ID"
        gGridFrmKREDIT(Nom).MappingName = "RESIDENT_ID"
        gGridFrmKREDIT(Nom).Width = 0
        gGridFrmKREDIT(Nom).Width_User = 0
        gGridFrmKREDIT(Nom).Alignment = HorizontalAlignment.Left
        gGridFrmKREDIT(Nom).Format = ""
        gGridFrmKREDIT(Nom).Enabled = False

        ReDim Preserve gGridFrmKREDIT(UBound(gGridFrmKREDIT) + 1)
        Nom = UBound(gGridFrmKREDIT) - 1
        gGridFrmKREDIT(Nom).NPP = 1
        gGridFrmKREDIT(Nom).NPP_User = 1
        ' KR_ID takes the position that OB_ID has in the collateral grid. It is likewise hidden
        ' through Width 0 and Enabled False.
        gGridFrmKREDIT(Nom).HeaderText = "KR_ID"
        gGridFrmKREDIT(Nom).HeaderText_User = "KR_ID"
        gGridFrmKREDIT(Nom).MappingName = "KR_ID"
        gGridFrmKREDIT(Nom).Width = 0
        gGridFrmKREDIT(Nom).Width_User = 0
        gGridFrmKREDIT(Nom).Alignment = HorizontalAlignment.Left
        gGridFrmKREDIT(Nom).Format = ""
        gGridFrmKREDIT(Nom).Enabled = False

        ReDim Preserve gGridFrmKREDIT(UBound(gGridFrmKREDIT) + 1)
        Nom = UBound(gGridFrmKREDIT) - 1
        gGridFrmKREDIT(Nom).NPP = 2
        gGridFrmKREDIT(Nom).NPP_User = 2
        gGridFrmKREDIT(Nom).HeaderText = "Дата" & vbNewLine & "расчёта"
        gGridFrmKREDIT(Nom).HeaderText_User = "Дата расчёта"
        ' The calculation date and the obligation start date both use the date-only dd.MM.yyyy
        ' format and the same 80-pixel width.
        gGridFrmKREDIT(Nom).MappingName = "D_CALC"
        gGridFrmKREDIT(Nom).Width = 80
        gGridFrmKREDIT(Nom).Width_User = 80
        gGridFrmKREDIT(Nom).Alignment = HorizontalAlignment.Center
        gGridFrmKREDIT(Nom).Format = "dd.MM.yyyy"
        gGridFrmKREDIT(Nom).Enabled = True

        ReDim Preserve gGridFrmKREDIT(UBound(gGridFrmKREDIT) + 1)
        Nom = UBound(gGridFrmKREDIT) - 1
        gGridFrmKREDIT(Nom).NPP = 3
        gGridFrmKREDIT(Nom).NPP_User = 3
        gGridFrmKREDIT(Nom).HeaderText = "Дата возникновения" & vbNewLine & "обязательств"
        gGridFrmKREDIT(Nom).HeaderText_User = "Дата возникновения обязательств"
        gGridFrmKREDIT(Nom).MappingName = "D_BEG"
        gGridFrmKREDIT(Nom).Width = 80
        gGridFrmKREDIT(Nom).Width_User = 80
        gGridFrmKREDIT(Nom).Alignment = HorizontalAlignment.Center
        gGridFrmKREDIT(Nom).Format = "dd.MM.yyyy"
        gGridFrmKREDIT(Nom).Enabled = True

        ReDim Preserve gGridFrmKREDIT(UBound(gGridFrmKREDIT) + 1)
        Nom = UBound(gGridFrmKREDIT) - 1
        gGridFrmKREDIT(Nom).NPP = 4
        gGridFrmKREDIT(Nom).NPP_User = 4
        gGridFrmKREDIT(Nom).HeaderText = "Сумма обязательств" & vbNewLine & "в валюте цены контракта"
        gGridFrmKREDIT(Nom).HeaderText_User = "Сумма обязательств в валюте цены контракта"
        ' Same mapping name as the collateral grid's SUMK column, but with a different header.
        ' Each grid takes its caption from its own descriptor, not from the mapping name.
        gGridFrmKREDIT(Nom).MappingName = "SUMK"
        gGridFrmKREDIT(Nom).Width = 120
        gGridFrmKREDIT(Nom).Width_User = 120
        gGridFrmKREDIT(Nom).Alignment = HorizontalAlignment.Right
        gGridFrmKREDIT(Nom).Format = "N2"
        gGridFrmKREDIT(Nom).Enabled = True

        ReDim Preserve gGridFrmKREDIT(UBound(gGridFrmKREDIT) + 1)
        Nom = UBound(gGridFrmKREDIT) - 1
        gGridFrmKREDIT(Nom).NPP = 5
        gGridFrmKREDIT(Nom).NPP_User = 5
        gGridFrmKREDIT(Nom).HeaderText = "Сумма, подлежащая резервированию," & vbNewLine & "в валюте цены контракта"
        gGridFrmKREDIT(Nom).HeaderText_User = "Сумма, подлежащая резервированию, в валюте цены контракта"
        ' The reserve amount uses the same right alignment and N2 format as the obligation amount,
        ' so the two columns compare digit for digit.
        gGridFrmKREDIT(Nom).MappingName = "SUMK_RESERV"
        gGridFrmKREDIT(Nom).Width = 120
        gGridFrmKREDIT(Nom).Width_User = 120
        gGridFrmKREDIT(Nom).Alignment = HorizontalAlignment.Right
        gGridFrmKREDIT(Nom).Format = "N2"
        gGridFrmKREDIT(Nom).Enabled = True

        ReDim Preserve gGridFrmKREDIT(UBound(gGridFrmKREDIT) + 1)
        Nom = UBound(gGridFrmKREDIT) - 1
        gGridFrmKREDIT(Nom).NPP = 6
        gGridFrmKREDIT(Nom).NPP_User = 6
        gGridFrmKREDIT(Nom).HeaderText = "Расчётная дата" & vbNewLine & "резервирования"
        gGridFrmKREDIT(Nom).HeaderText_User = "Расчётная дата резервирования"
        ' Date-only format like the other reserve and obligation dates, but 100 pixels wide,
        ' matching the width of its two-line header.
        gGridFrmKREDIT(Nom).MappingName = "D_RESERV"
        gGridFrmKREDIT(Nom).Width = 100
        gGridFrmKREDIT(Nom).Width_User = 100
        gGridFrmKREDIT(Nom).Alignment = HorizontalAlignment.Center
        gGridFrmKREDIT(Nom).Format = "dd.MM.yyyy"
        gGridFrmKREDIT(Nom).Enabled = True

        ReDim Preserve gGridFrmKREDIT(UBound(gGridFrmKREDIT) + 1)
        Nom = UBound(gGridFrmKREDIT) - 1
        gGridFrmKREDIT(Nom).NPP = 7
        gGridFrmKREDIT(Nom).NPP_User = 7
        gGridFrmKREDIT(Nom).HeaderText = "Задолженность по " & vbNewLine & "резервированию,в рублях"
        gGridFrmKREDIT(Nom).HeaderText_User = "Задолженность по резервированию,в рублях"
        ' Header says the value is in roubles, not in contract currency. The N2 format is the same
        ' as the contract-currency amounts, so only the header tells them apart.
        gGridFrmKREDIT(Nom).MappingName = "SUM_RUB_DOLG"
        gGridFrmKREDIT(Nom).Width = 120
        gGridFrmKREDIT(Nom).Width_User = 120
        gGridFrmKREDIT(Nom).Alignment = HorizontalAlignment.Right
        gGridFrmKREDIT(Nom).Format = "N2"
        gGridFrmKREDIT(Nom).Enabled = True

        ReDim Preserve gGridFrmKREDIT(UBound(gGridFrmKREDIT) + 1)
        Nom = UBound(gGridFrmKREDIT) - 1
        gGridFrmKREDIT(Nom).NPP = 8
        gGridFrmKREDIT(Nom).NPP_User = 8
        gGridFrmKREDIT(Nom).HeaderText = "Несоблюдение" & vbNewLine & "срока резервирования"
        gGridFrmKREDIT(Nom).HeaderText_User = "Несоблюдение срока резервирования"
        ' No format string, so the value is shown as is, centred.
        gGridFrmKREDIT(Nom).MappingName = "NARUSH"
        gGridFrmKREDIT(Nom).Width = 100
        gGridFrmKREDIT(Nom).Width_User = 100
        gGridFrmKREDIT(Nom).Alignment = HorizontalAlignment.Center
        gGridFrmKREDIT(Nom).Format = ""
        gGridFrmKREDIT(Nom).Enabled = True

        ReDim Preserve gGridFrmKREDIT(UBound(gGridFrmKREDIT) + 1)
        Nom = UBound(gGridFrmKREDIT) - 1
        gGridFrmKREDIT(Nom).NPP = 9
        gGridFrmKREDIT(Nom).NPP_User = 9
        gGridFrmKREDIT(Nom).HeaderText = "Код валюты " & vbNewLine & "цены контракта"
        gGridFrmKREDIT(Nom).HeaderText_User = "Код валюты цены контракта"
        ' Here VALK is at position 9 instead of 6 as in the collateral grid. Any code that reads
        ' descriptors by index must use each array's own numbering.
        gGridFrmKREDIT(Nom).MappingName = "VALK"
        gGridFrmKREDIT(Nom).Width = 80
        gGridFrmKREDIT(Nom).Width_User = 80
        gGridFrmKREDIT(Nom).Alignment = HorizontalAlignment.Center
        gGridFrmKREDIT(Nom).Format = ""
        gGridFrmKREDIT(Nom).Enabled = True

        ReDim Preserve gGridFrmKREDIT(UBound(gGridFrmKREDIT) + 1)
        Nom = UBound(gGridFrmKREDIT) - 1
        gGridFrmKREDIT(Nom).NPP = 10
        gGridFrmKREDIT(Nom).NPP_User = 10
        gGridFrmKREDIT(Nom).HeaderText = "PS_ID"
        gGridFrmKREDIT(Nom).HeaderText_User = "PS_ID"
        ' Hidden like the other key columns. At position 10 it comes after the visible data
        ' columns, unlike RESIDENT_ID and KR_ID, which open the grid.
        gGridFrmKREDIT(Nom).MappingName = "PS_ID"
        gGridFrmKREDIT(Nom).Width = 0
        gGridFrmKREDIT(Nom).Width_User = 0
        gGridFrmKREDIT(Nom).Alignment = HorizontalAlignment.Left
        gGridFrmKREDIT(Nom).Format = ""
        gGridFrmKREDIT(Nom).Enabled = False

        ReDim Preserve gGridFrmKREDIT(UBound(gGridFrmKREDIT) + 1)
        Nom = UBound(gGridFrmKREDIT) - 1
        gGridFrmKREDIT(Nom).NPP = 11
        gGridFrmKREDIT(Nom).NPP_User = 11
        gGridFrmKREDIT(Nom).HeaderText = "Дата приёма/загрузки" & vbNewLine & "из XML-файла"
        gGridFrmKREDIT(Nom).HeaderText_User = "Дата приёма/загрузки из XML-файла"
        gGridFrmKREDIT(Nom).MappingName = "D_LOAD"
        gGridFrmKREDIT(Nom).Width = 100
        gGridFrmKREDIT(Nom).Width_User = 100
        gGridFrmKREDIT(Nom).Alignment = HorizontalAlignment.Center
        ' Date plus a 24-hour time, identical to the collateral grid's load column.
        gGridFrmKREDIT(Nom).Format = "dd.MM.yyyy HH:mm"
        gGridFrmKREDIT(Nom).Enabled = True

        ReDim Preserve gGridFrmKREDIT(UBound(gGridFrmKREDIT) + 1)
        Nom = UBound(gGridFrmKREDIT) - 1
        gGridFrmKREDIT(Nom).NPP = 12
        gGridFrmKREDIT(Nom).NPP_User = 12
        gGridFrmKREDIT(Nom).HeaderText = "Источник" & vbNewLine & "XML-файла"
        gGridFrmKREDIT(Nom).HeaderText_User = "Источник XML-файла"
        ' Last column (NPP 12); the element after it, at index 13, is left at its default.
        gGridFrmKREDIT(Nom).MappingName = "SRC_LOAD"
        gGridFrmKREDIT(Nom).Width = 90
        gGridFrmKREDIT(Nom).Width_User = 90
        gGridFrmKREDIT(Nom).Alignment = HorizontalAlignment.Center
        gGridFrmKREDIT(Nom).Format = ""
        gGridFrmKREDIT(Nom).Enabled = True

        ' Called after the whole default layout is built, with the key FrmKREDIT that
        ' distinguishes this grid from the collateral one.
        GetIniValuesTSForGrids("FrmKREDIT", gGridFrmKREDIT)

    End Sub

End Module
End Namespace
