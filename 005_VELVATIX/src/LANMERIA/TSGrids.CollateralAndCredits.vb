' Builds the column layouts for two data grids, one for collateral records and one for credit
' records, as arrays of column-description records held in module-level variables. Each builder
' first cuts its array back to one slot. It then appends one record per column in display order,
' setting position, header text, source field name, width, alignment, display format and an
' enabled flag, each with a parallel _User copy. Only after the whole default layout is built does
' each builder pass the array, with a per-form key, to GetIniValuesTSForGrids. The two builders
' share no state and can run in either order.
Namespace LANMERIA
Partial Module TSGrids

    ''' <summary>
    ''' Fills gGridFrmOBESPECH with eleven columns at indices 0 through 10, then hands it to
    ''' GetIniValuesTSForGrids under the key "FrmOBESPECH". Calling it again rebuilds the same
    ''' layout rather than appending a second copy, because the first ReDim shrinks the array to a
    ''' single slot and the first block overwrites every field of that slot. Each block grows the
    ''' array before writing to the slot below the new top, so the final array has UBound 11 and its
    ''' element 11 keeps default field values.
    ''' </summary>
    Sub MakeTSForGridFrmOBESPECH()

        '****************************************************************************************************************
        ReDim Preserve gGridFrmOBESPECH(0)
        ' ISTR is the index being filled. Each block recomputes it from the array bound instead of
        ' incrementing it, so blocks can be reordered or removed without a counter to keep in
        ' step. The NPP values, however, must then be renumbered by hand.
        Dim ISTR As Integer = 0
        '****************************************************************************************************************
        ReDim Preserve gGridFrmOBESPECH(UBound(gGridFrmOBESPECH) + 1)
        ' After growing, the new top slot stays spare and the record goes into the slot just below
        ' it. For the first column, UBound goes from 0 to 1, so ISTR = 1 - 1 = 0 and the record
        ' lands in slot 0; the second block moves UBound to 2 and writes slot 1.
        ISTR = UBound(gGridFrmOBESPECH) - 1
        ' In every block NPP repeats ISTR, so a column's position number equals its array index,
        ' and inserting a column in the middle means shifting NPP in each later block as well.
        ' NPP_User starts equal to NPP, just as each other _User field starts as a copy of its
        ' default.
        gGridFrmOBESPECH(ISTR).NPP = 0
        gGridFrmOBESPECH(ISTR).NPP_User = 0
        ' Identifier columns use the raw field name as their caption. With width 0 and Enabled
        ' False below, they take no screen width and are marked disabled.
        gGridFrmOBESPECH(ISTR).HeaderText = "RESIDENT_ID"
        gGridFrmOBESPECH(ISTR).HeaderText_User = "RESIDENT_ID"
        gGridFrmOBESPECH(ISTR).MappingName = "RESIDENT_ID"
        gGridFrmOBESPECH(ISTR).Width = 0
        gGridFrmOBESPECH(ISTR).Width_User = 0
        ' Alignment uses the Windows Forms HorizontalAlignment enum. Across both builders the
        ' pattern is Left for zero-width identifiers, Center for dates, codes and flags, and Right
        ' for amounts and the cross rate.
        gGridFrmOBESPECH(ISTR).Alignment = HorizontalAlignment.Left
        ' An empty Format leaves the value in its default text form; in this file only dates and
        ' money amounts get a format string.
        gGridFrmOBESPECH(ISTR).Format = ""
        gGridFrmOBESPECH(ISTR).Enabled = False
        '****************************************************************************************************************
        ReDim Preserve gGridFrmOBESPECH(UBound(gGridFrmOBESPECH) + 1)
        ISTR = UBound(gGridFrmOBESPECH) - 1
        gGridFrmOBESPECH(ISTR).NPP = 1
        gGridFrmOBESPECH(ISTR).NPP_User = 1
        gGridFrmOBESPECH(ISTR).HeaderText = "OB_ID"
        gGridFrmOBESPECH(ISTR).HeaderText_User = "OB_ID"
        gGridFrmOBESPECH(ISTR).MappingName = "OB_ID"
        gGridFrmOBESPECH(ISTR).Width = 0
        gGridFrmOBESPECH(ISTR).Width_User = 0
        gGridFrmOBESPECH(ISTR).Alignment = HorizontalAlignment.Left
        gGridFrmOBESPECH(ISTR).Format = ""
        gGridFrmOBESPECH(ISTR).Enabled = False
        '****************************************************************************************************************
        ReDim Preserve gGridFrmOBESPECH(UBound(gGridFrmOBESPECH) + 1)
        ISTR = UBound(gGridFrmOBESPECH) - 1
        gGridFrmOBESPECH(ISTR).NPP = 2
        gGridFrmOBESPECH(ISTR).NPP_User = 2
        ' vbCrLf splits the caption over two header lines, while HeaderText_User holds the same
        ' words on one line with the break replaced by a space.
        gGridFrmOBESPECH(ISTR).HeaderText = "Дата" & vbCrLf & "предоставления"
        gGridFrmOBESPECH(ISTR).HeaderText_User = "Дата предоставления"
        gGridFrmOBESPECH(ISTR).MappingName = "D_PRED"
        ' In this file, widths run from 80 to 100 for dates, codes and rates and are 120 for money
        ' amounts; 0 appears only on the identifier columns.
        gGridFrmOBESPECH(ISTR).Width = 90
        gGridFrmOBESPECH(ISTR).Width_User = 90
        gGridFrmOBESPECH(ISTR).Alignment = HorizontalAlignment.Center
        ' The date pattern has no time part, so only the day, month and four-digit year appear.
        ' D_LOAD at the end uses the same pattern plus hours and minutes.
        gGridFrmOBESPECH(ISTR).Format = "dd.MM.yyyy"
        gGridFrmOBESPECH(ISTR).Enabled = True
        '****************************************************************************************************************
        ReDim Preserve gGridFrmOBESPECH(UBound(gGridFrmOBESPECH) + 1)
        ISTR = UBound(gGridFrmOBESPECH) - 1
        gGridFrmOBESPECH(ISTR).NPP = 3
        gGridFrmOBESPECH(ISTR).NPP_User = 3
        gGridFrmOBESPECH(ISTR).HeaderText = "Код вида" & vbCrLf & "обеспечения"
        gGridFrmOBESPECH(ISTR).HeaderText_User = "Код вида обеспечения"
        gGridFrmOBESPECH(ISTR).MappingName = "KODOB"
        gGridFrmOBESPECH(ISTR).Width = 80
        gGridFrmOBESPECH(ISTR).Width_User = 80
        gGridFrmOBESPECH(ISTR).Alignment = HorizontalAlignment.Center
        gGridFrmOBESPECH(ISTR).Format = ""
        gGridFrmOBESPECH(ISTR).Enabled = True
        '****************************************************************************************************************
        ReDim Preserve gGridFrmOBESPECH(UBound(gGridFrmOBESPECH) + 1)
        ISTR = UBound(gGridFrmOBESPECH) - 1
        gGridFrmOBESPECH(ISTR).NPP = 4
        gGridFrmOBESPECH(ISTR).NPP_User = 4
        gGridFrmOBESPECH(ISTR).HeaderText = "Код валюты" & vbCrLf & "обеспечения"
        gGridFrmOBESPECH(ISTR).HeaderText_User = "Код валюты обеспечения"
        gGridFrmOBESPECH(ISTR).MappingName = "VALP"
        gGridFrmOBESPECH(ISTR).Width = 80
        gGridFrmOBESPECH(ISTR).Width_User = 80
        gGridFrmOBESPECH(ISTR).Alignment = HorizontalAlignment.Center
        gGridFrmOBESPECH(ISTR).Format = ""
        gGridFrmOBESPECH(ISTR).Enabled = True
        '****************************************************************************************************************
        ReDim Preserve gGridFrmOBESPECH(UBound(gGridFrmOBESPECH) + 1)
        ISTR = UBound(gGridFrmOBESPECH) - 1
        gGridFrmOBESPECH(ISTR).NPP = 5
        gGridFrmOBESPECH(ISTR).NPP_User = 5
        gGridFrmOBESPECH(ISTR).HeaderText = "Сумма в валюте" & vbCrLf & "обеспечения"
        gGridFrmOBESPECH(ISTR).HeaderText_User = "Сумма в валюте обеспечения"
        gGridFrmOBESPECH(ISTR).MappingName = "SUMP"
        gGridFrmOBESPECH(ISTR).Width = 120
        gGridFrmOBESPECH(ISTR).Width_User = 120
        gGridFrmOBESPECH(ISTR).Alignment = HorizontalAlignment.Right
        ' N2 is the .NET standard numeric format with group separators and exactly two decimals,
        ' so 1234.5 shows as 1,234.50 under the invariant culture; the separators follow the
        ' current culture.
        gGridFrmOBESPECH(ISTR).Format = "N2"
        gGridFrmOBESPECH(ISTR).Enabled = True
        '****************************************************************************************************************
        ReDim Preserve gGridFrmOBESPECH(UBound(gGridFrmOBESPECH) + 1)
        ISTR = UBound(gGridFrmOBESPECH) - 1
        gGridFrmOBESPECH(ISTR).NPP = 6
        gGridFrmOBESPECH(ISTR).NPP_User = 6
        gGridFrmOBESPECH(ISTR).HeaderText = "Код валюты" & vbCrLf & "цены контракта"
        gGridFrmOBESPECH(ISTR).HeaderText_User = "Код валюты цены контракта"
        gGridFrmOBESPECH(ISTR).MappingName = "VALK"
        gGridFrmOBESPECH(ISTR).Width = 90
        gGridFrmOBESPECH(ISTR).Width_User = 90
        gGridFrmOBESPECH(ISTR).Alignment = HorizontalAlignment.Center
        gGridFrmOBESPECH(ISTR).Format = ""
        gGridFrmOBESPECH(ISTR).Enabled = True
        '****************************************************************************************************************
        ReDim Preserve gGridFrmOBESPECH(UBound(gGridFrmOBESPECH) + 1)
        ISTR = UBound(gGridFrmOBESPECH) - 1
        gGridFrmOBESPECH(ISTR).NPP = 7
        gGridFrmOBESPECH(ISTR).NPP_User = 7
        gGridFrmOBESPECH(ISTR).HeaderText = "Сумма в валюте" & vbCrLf & "цены контракта"
        gGridFrmOBESPECH(ISTR).HeaderText_User = "Сумма в валюте цены контракта"
        gGridFrmOBESPECH(ISTR).MappingName = "SUMK"
        gGridFrmOBESPECH(ISTR).Width = 120
        gGridFrmOBESPECH(ISTR).Width_User = 120
        gGridFrmOBESPECH(ISTR).Alignment = HorizontalAlignment.Right
        gGridFrmOBESPECH(ISTR).Format = "N2"
        gGridFrmOBESPECH(ISTR).Enabled = True
        '****************************************************************************************************************
        ReDim Preserve gGridFrmOBESPECH(UBound(gGridFrmOBESPECH) + 1)
        ISTR = UBound(gGridFrmOBESPECH) - 1
        gGridFrmOBESPECH(ISTR).NPP = 8
        gGridFrmOBESPECH(ISTR).NPP_User = 8
        gGridFrmOBESPECH(ISTR).HeaderText = "Кросс" & vbCrLf & "курс"
        gGridFrmOBESPECH(ISTR).HeaderText_User = "Кросс курс"
        gGridFrmOBESPECH(ISTR).MappingName = "KKURS"
        gGridFrmOBESPECH(ISTR).Width = 100
        gGridFrmOBESPECH(ISTR).Width_User = 100
        gGridFrmOBESPECH(ISTR).Alignment = HorizontalAlignment.Right
        ' The cross rate is right-aligned like an amount but has no format string, so it is not
        ' rounded to a fixed two decimals as SUMP and SUMK are.
        gGridFrmOBESPECH(ISTR).Format = ""
        gGridFrmOBESPECH(ISTR).Enabled = True
        '****************************************************************************************************************
        ReDim Preserve gGridFrmOBESPECH(UBound(gGridFrmOBESPECH) + 1)
        ISTR = UBound(gGridFrmOBESPECH) - 1
        gGridFrmOBESPECH(ISTR).NPP = 9
        gGridFrmOBESPECH(ISTR).NPP_User = 9
        gGridFrmOBESPECH(ISTR).HeaderText = "PS_ID"
        gGridFrmOBESPECH(ISTR).HeaderText_User = "PS_ID"
        gGridFrmOBESPECH(ISTR).MappingName = "PS_ID"
        ' PS_ID sits after the visible data columns rather than beside the other identifiers. Its
        ' zero width leaves the visible order unchanged, but it still takes a position, which is
        ' why D_LOAD after it has NPP 10.
        gGridFrmOBESPECH(ISTR).Width = 0
        gGridFrmOBESPECH(ISTR).Width_User = 0
        gGridFrmOBESPECH(ISTR).Alignment = HorizontalAlignment.Left
        gGridFrmOBESPECH(ISTR).Format = ""
        gGridFrmOBESPECH(ISTR).Enabled = False
        '****************************************************************************************************************
        ReDim Preserve gGridFrmOBESPECH(UBound(gGridFrmOBESPECH) + 1)
        ISTR = UBound(gGridFrmOBESPECH) - 1
        gGridFrmOBESPECH(ISTR).NPP = 10
        gGridFrmOBESPECH(ISTR).NPP_User = 10
        gGridFrmOBESPECH(ISTR).HeaderText = "Дата приёма" & vbCrLf & "из XML-файла"
        gGridFrmOBESPECH(ISTR).HeaderText_User = "Дата приёма из XML-файла"
        gGridFrmOBESPECH(ISTR).MappingName = "D_LOAD"
        gGridFrmOBESPECH(ISTR).Width = 100
        gGridFrmOBESPECH(ISTR).Width_User = 100
        gGridFrmOBESPECH(ISTR).Alignment = HorizontalAlignment.Center
        ' HH is the 24-hour clock, so a load at half past two in the afternoon shows 14:30 after
        ' the date.
        gGridFrmOBESPECH(ISTR).Format = "dd.MM.yyyy HH:mm"
        gGridFrmOBESPECH(ISTR).Enabled = True
        '****************************************************************************************************************
        GetIniValuesTSForGrids("FrmOBESPECH", gGridFrmOBESPECH)
        '****************************************************************************************************************

    End Sub

    ''' <summary>
    ''' Follows the same scheme as the collateral builder, but with twelve columns at indices 0
    ''' through 11 and the key "FrmKREDIT", ending with UBound 12 and element 12 left at defaults.
    ''' This layout has three N2 amount columns, three date-only columns, and a NARUSH column placed
    ''' between the money columns and the contract currency code.
    ''' </summary>
    Sub MakeTSForGridFrmKREDIT()

        '****************************************************************************************************************
        ReDim Preserve gGridFrmKREDIT(0)
        ' Resetting to a single slot before appending makes a repeat call rebuild twelve columns
        ' instead of adding twelve more after the earlier ones.
        Dim ISTR As Integer = 0
        '****************************************************************************************************************
        ReDim Preserve gGridFrmKREDIT(UBound(gGridFrmKREDIT) + 1)
        ' ISTR again trails the new upper bound by one. For the first column UBound becomes 1 and
        ' ISTR is 0; for the twelfth, UBound becomes 12 and ISTR is 11.
        ISTR = UBound(gGridFrmKREDIT) - 1
        gGridFrmKREDIT(ISTR).NPP = 0
        gGridFrmKREDIT(ISTR).NPP_User = 0
        gGridFrmKREDIT(ISTR).HeaderText = "RESIDENT_ID"
        gGridFrmKREDIT(ISTR).HeaderText_User = "RESIDENT_ID"
        gGridFrmKREDIT(ISTR).MappingName = "RESIDENT_ID"
        gGridFrmKREDIT(ISTR).Width = 0
        gGridFrmKREDIT(ISTR).Width_User = 0
        gGridFrmKREDIT(ISTR).Alignment = HorizontalAlignment.Left
        gGridFrmKREDIT(ISTR).Format = ""
        gGridFrmKREDIT(ISTR).Enabled = False
        '****************************************************************************************************************
        ReDim Preserve gGridFrmKREDIT(UBound(gGridFrmKREDIT) + 1)
        ISTR = UBound(gGridFrmKREDIT) - 1
        gGridFrmKREDIT(ISTR).NPP = 1
        gGridFrmKREDIT(ISTR).NPP_User = 1
        gGridFrmKREDIT(ISTR).HeaderText = "KR_ID"
        gGridFrmKREDIT(ISTR).HeaderText_User = "KR_ID"
        gGridFrmKREDIT(ISTR).MappingName = "KR_ID"
        ' Like RESIDENT_ID, KR_ID gets zero width and Enabled False; together with PS_ID, these
        ' are the only such columns in this grid.
        gGridFrmKREDIT(ISTR).Width = 0
        gGridFrmKREDIT(ISTR).Width_User = 0
        gGridFrmKREDIT(ISTR).Alignment = HorizontalAlignment.Left
        gGridFrmKREDIT(ISTR).Format = ""
        gGridFrmKREDIT(ISTR).Enabled = False
        '****************************************************************************************************************
        ReDim Preserve gGridFrmKREDIT(UBound(gGridFrmKREDIT) + 1)
        ISTR = UBound(gGridFrmKREDIT) - 1
        gGridFrmKREDIT(ISTR).NPP = 2
        gGridFrmKREDIT(ISTR).NPP_User = 2
        gGridFrmKREDIT(ISTR).HeaderText = "Дата" & vbCrLf & "расчёта"
        gGridFrmKREDIT(ISTR).HeaderText_User = "Дата расчёта"
        gGridFrmKREDIT(ISTR).MappingName = "D_CALC"
        gGridFrmKREDIT(ISTR).Width = 80
        gGridFrmKREDIT(ISTR).Width_User = 80
        gGridFrmKREDIT(ISTR).Alignment = HorizontalAlignment.Center
        gGridFrmKREDIT(ISTR).Format = "dd.MM.yyyy"
        gGridFrmKREDIT(ISTR).Enabled = True
        '****************************************************************************************************************
        ReDim Preserve gGridFrmKREDIT(UBound(gGridFrmKREDIT) + 1)
        ISTR = UBound(gGridFrmKREDIT) - 1
        gGridFrmKREDIT(ISTR).NPP = 3
        gGridFrmKREDIT(ISTR).NPP_User = 3
        gGridFrmKREDIT(ISTR).HeaderText = "Дата возникновения" & vbCrLf & "обязательств"
        gGridFrmKREDIT(ISTR).HeaderText_User = "Дата возникновения обязательств"
        gGridFrmKREDIT(ISTR).MappingName = "D_BEG"
        gGridFrmKREDIT(ISTR).Width = 80
        gGridFrmKREDIT(ISTR).Width_User = 80
        gGridFrmKREDIT(ISTR).Alignment = HorizontalAlignment.Center
        gGridFrmKREDIT(ISTR).Format = "dd.MM.yyyy"
        gGridFrmKREDIT(ISTR).Enabled = True
        '****************************************************************************************************************
        ReDim Preserve gGridFrmKREDIT(UBound(gGridFrmKREDIT) + 1)
        ISTR = UBound(gGridFrmKREDIT) - 1
        gGridFrmKREDIT(ISTR).NPP = 4
        gGridFrmKREDIT(ISTR).NPP_User = 4
        gGridFrmKREDIT(ISTR).HeaderText = "Сумма обязательств" & vbCrLf & "в валюте цены контракта"
        gGridFrmKREDIT(ISTR).HeaderText_User = "Сумма обязательств в валюте цены контракта"
        gGridFrmKREDIT(ISTR).MappingName = "SUMK"
        gGridFrmKREDIT(ISTR).Width = 120
        gGridFrmKREDIT(ISTR).Width_User = 120
        gGridFrmKREDIT(ISTR).Alignment = HorizontalAlignment.Right
        gGridFrmKREDIT(ISTR).Format = "N2"
        gGridFrmKREDIT(ISTR).Enabled = True
        '****************************************************************************************************************
        ReDim Preserve gGridFrmKREDIT(UBound(gGridFrmKREDIT) + 1)
        ISTR = UBound(gGridFrmKREDIT) - 1
        gGridFrmKREDIT(ISTR).NPP = 5
        gGridFrmKREDIT(ISTR).NPP_User = 5
        gGridFrmKREDIT(ISTR).HeaderText = "Сумма, подлежащая резервированию," & vbCrLf & "в валюте цены контракта"
        gGridFrmKREDIT(ISTR).HeaderText_User = "Сумма, подлежащая резервированию, в валюте цены контракта"
        gGridFrmKREDIT(ISTR).MappingName = "SUMK_RESERV"
        gGridFrmKREDIT(ISTR).Width = 120
        gGridFrmKREDIT(ISTR).Width_User = 120
        gGridFrmKREDIT(ISTR).Alignment = HorizontalAlignment.Right
        gGridFrmKREDIT(ISTR).Format = "N2"
        gGridFrmKREDIT(ISTR).Enabled = True
        '****************************************************************************************************************
        ReDim Preserve gGridFrmKREDIT(UBound(gGridFrmKREDIT) + 1)
        ISTR = UBound(gGridFrmKREDIT) - 1
        gGridFrmKREDIT(ISTR).NPP = 6
        gGridFrmKREDIT(ISTR).NPP_User = 6
        gGridFrmKREDIT(ISTR).HeaderText = "Расчётная дата" & vbCrLf & "резервирования"
        gGridFrmKREDIT(ISTR).HeaderText_User = "Расчётная дата резервирования"
        gGridFrmKREDIT(ISTR).MappingName = "D_RESERV"
        gGridFrmKREDIT(ISTR).Width = 100
        gGridFrmKREDIT(ISTR).Width_User = 100
        gGridFrmKREDIT(ISTR).Alignment = HorizontalAlignment.Center
        gGridFrmKREDIT(ISTR).Format = "dd.MM.yyyy"
        gGridFrmKREDIT(ISTR).Enabled = True
        '****************************************************************************************************************
        ReDim Preserve gGridFrmKREDIT(UBound(gGridFrmKREDIT) + 1)
        ISTR = UBound(gGridFrmKREDIT) - 1
        gGridFrmKREDIT(ISTR).NPP = 7
        gGridFrmKREDIT(ISTR).NPP_User = 7
        gGridFrmKREDIT(ISTR).HeaderText = "Задолженность по " & vbCrLf & "резервированию,в рублях"
        gGridFrmKREDIT(ISTR).HeaderText_User = "Задолженность по резервированию,в рублях"
        ' SUM_RUB_DOLG is the only amount here whose caption names roubles rather than the
        ' contract currency. It still uses the same N2 format as the two contract-currency sums.
        gGridFrmKREDIT(ISTR).MappingName = "SUM_RUB_DOLG"
        gGridFrmKREDIT(ISTR).Width = 120
        gGridFrmKREDIT(ISTR).Width_User = 120
        gGridFrmKREDIT(ISTR).Alignment = HorizontalAlignment.Right
        gGridFrmKREDIT(ISTR).Format = "N2"
        gGridFrmKREDIT(ISTR).Enabled = True
        '****************************************************************************************************************
        ReDim Preserve gGridFrmKREDIT(UBound(gGridFrmKREDIT) + 1)
        ISTR = UBound(gGridFrmKREDIT) - 1
        gGridFrmKREDIT(ISTR).NPP = 8
        gGridFrmKREDIT(ISTR).NPP_User = 8
        gGridFrmKREDIT(ISTR).HeaderText = "Несоблюдение" & vbCrLf & "срока резервирования"
        gGridFrmKREDIT(ISTR).HeaderText_User = "Несоблюдение срока резервирования"
        gGridFrmKREDIT(ISTR).MappingName = "NARUSH"
        gGridFrmKREDIT(ISTR).Width = 100
        gGridFrmKREDIT(ISTR).Width_User = 100
        gGridFrmKREDIT(ISTR).Alignment = HorizontalAlignment.Center
        gGridFrmKREDIT(ISTR).Format = ""
        ' NARUSH is centered with no format string, so its value appears in its default text form.
        gGridFrmKREDIT(ISTR).Enabled = True
        '****************************************************************************************************************
        ReDim Preserve gGridFrmKREDIT(UBound(gGridFrmKREDIT) + 1)
        ISTR = UBound(gGridFrmKREDIT) - 1
        gGridFrmKREDIT(ISTR).NPP = 9
        gGridFrmKREDIT(ISTR).NPP_User = 9
        gGridFrmKREDIT(ISTR).HeaderText = "Код валюты " & vbCrLf & "цены контракта"
        gGridFrmKREDIT(ISTR).HeaderText_User = "Код валюты цены контракта"
        gGridFrmKREDIT(ISTR).MappingName = "VALK"
        gGridFrmKREDIT(ISTR).Width = 80
        gGridFrmKREDIT(ISTR).Width_User = 80
        gGridFrmKREDIT(ISTR).Alignment = HorizontalAlignment.Center
        gGridFrmKREDIT(ISTR).Format = ""
        gGridFrmKREDIT(ISTR).Enabled = True
        '****************************************************************************************************************
        ReDim Preserve gGridFrmKREDIT(UBound(gGridFrmKREDIT) + 1)
        ISTR = UBound(gGridFrmKREDIT) - 1
        ' PS_ID takes NPP 10 here rather than 9 because this grid has one more column ahead of it,
        ' so NPP numbers are not shared between the two grids.
        gGridFrmKREDIT(ISTR).NPP = 10
        gGridFrmKREDIT(ISTR).NPP_User = 10
        gGridFrmKREDIT(ISTR).HeaderText = "PS_ID"
        gGridFrmKREDIT(ISTR).HeaderText_User = "PS_ID"
        gGridFrmKREDIT(ISTR).MappingName = "PS_ID"
        gGridFrmKREDIT(ISTR).Width = 0
        gGridFrmKREDIT(ISTR).Width_User = 0
        gGridFrmKREDIT(ISTR).Alignment = HorizontalAlignment.Left
        gGridFrmKREDIT(ISTR).Format = ""
        gGridFrmKREDIT(ISTR).Enabled = False
        '****************************************************************************************************************
        ReDim Preserve gGridFrmKREDIT(UBound(gGridFrmKREDIT) + 1)
        ISTR = UBound(gGridFrmKREDIT) - 1
        gGridFrmKREDIT(ISTR).NPP = 11
        gGridFrmKREDIT(ISTR).NPP_User = 11
        gGridFrmKREDIT(ISTR).HeaderText = "Дата приёма" & vbCrLf & "из XML-файла"
        gGridFrmKREDIT(ISTR).HeaderText_User = "Дата приёма из XML-файла"
        gGridFrmKREDIT(ISTR).MappingName = "D_LOAD"
        gGridFrmKREDIT(ISTR).Width = 100
        gGridFrmKREDIT(ISTR).Width_User = 100
        gGridFrmKREDIT(ISTR).Alignment = HorizontalAlignment.Center
        ' This is the same date-and-time pattern as in the collateral grid, so both grids show
        ' load times alike. It is the last entry, after which the finished array goes to
        ' GetIniValuesTSForGrids.
        gGridFrmKREDIT(ISTR).Format = "dd.MM.yyyy HH:mm"
        gGridFrmKREDIT(ISTR).Enabled = True
        '****************************************************************************************************************
        GetIniValuesTSForGrids("FrmKREDIT", gGridFrmKREDIT)
        '****************************************************************************************************************

    End Sub

End Module
End Namespace
