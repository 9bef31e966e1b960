' Builds the column definitions for three data grids by filling module-level arrays:
' gGridFrmScheta for account rows, gGridFrmIn_Partner for partners and gGridFrmIn_Part_Banks for
' partner banks. Each Make routine first cuts its array back to one element and then grows it by
' one slot per column, writing the order, header, bound field, width, alignment, format and
' editability of that column. Identifier columns get width 0 and Enabled False, while the visible
' columns carry Russian headers. After all defaults are written, each routine passes its array to
' GetIniValuesTSForGrids with a key that matches the routine's own suffix.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Printing
Namespace LANMERIA
Partial Module TSGrids

    'таблица схет

    'таблица in_partner

    'таблица in_partner_bank

    Public Sub MakeTSForGridFrmScheta()
        ' Shrinking to upper bound 0 keeps only element 0, and the first column block overwrites
        ' its shown fields. A second call therefore rebuilds the list from the start instead of
        ' adding ten more columns.
        ReDim Preserve gGridFrmScheta(0)

        ' Index of the column being filled. It is recomputed after every resize rather than
        ' incremented, so each block stands alone.
        Dim i As Integer = 0

        ' The pattern is to grow first and then write to the slot below the new top. On the first
        ' pass UBound goes from 0 to 1 and i = 0. On the second pass UBound goes to 2 and i = 1.
        ' The top slot therefore always stays one past the last written column.
        ReDim Preserve gGridFrmScheta(UBound(gGridFrmScheta) + 1)
        i = UBound(gGridFrmScheta) - 1

        ' NPP and NPP_User start equal, so the default user order is the same as the built-in
        ' order. A new column needs the next NPP value in both fields.
        gGridFrmScheta(i).NPP = 0
        gGridFrmScheta(i).NPP_User = 0
        gGridFrmScheta(i).HeaderText = "RESIDENT_ID"
        gGridFrmScheta(i).HeaderText_User = "RESIDENT_ID"
        gGridFrmScheta(i).MappingName = "RESIDENT_ID"
        ' Width 0 together with Enabled False, used for RESIDENT_ID, SCHET_ID and BANK_ID, keeps
        ' the key fields bound to the grid but not visible or editable.
        gGridFrmScheta(i).Width = 0
        gGridFrmScheta(i).Width_User = 0
        gGridFrmScheta(i).Alignment = HorizontalAlignment.Left
        gGridFrmScheta(i).Format = ""
        gGridFrmScheta(i).Enabled = False

        ReDim Preserve gGridFrmScheta(UBound(gGridFrmScheta) + 1)
        i = UBound(gGridFrmScheta) - 1

        gGridFrmScheta(i).NPP = 1
        gGridFrmScheta(i).NPP_User = 1
        gGridFrmScheta(i).HeaderText = "SCHET_ID"
        gGridFrmScheta(i).HeaderText_User = "SCHET_ID"
        gGridFrmScheta(i).MappingName = "SCHET_ID"
        gGridFrmScheta(i).Width = 0
        gGridFrmScheta(i).Width_User = 0
        gGridFrmScheta(i).Alignment = HorizontalAlignment.Left
        gGridFrmScheta(i).Format = ""
        gGridFrmScheta(i).Enabled = False

        ReDim Preserve gGridFrmScheta(UBound(gGridFrmScheta) + 1)
        i = UBound(gGridFrmScheta) - 1

        gGridFrmScheta(i).NPP = 2
        gGridFrmScheta(i).NPP_User = 2
        gGridFrmScheta(i).HeaderText = "BANK_ID"
        gGridFrmScheta(i).HeaderText_User = "BANK_ID"
        gGridFrmScheta(i).MappingName = "BANK_ID"
        gGridFrmScheta(i).Width = 0
        gGridFrmScheta(i).Width_User = 0
        gGridFrmScheta(i).Alignment = HorizontalAlignment.Left
        gGridFrmScheta(i).Format = ""
        gGridFrmScheta(i).Enabled = False

        ReDim Preserve gGridFrmScheta(UBound(gGridFrmScheta) + 1)
        i = UBound(gGridFrmScheta) - 1

        gGridFrmScheta(i).NPP = 3
        gGridFrmScheta(i).NPP_User = 3
        ' HeaderText uses vbCrLf to split the caption over two lines in the grid header.
        ' HeaderText_User holds the same words on one line, and every column in this file keeps
        ' that pairing.
        gGridFrmScheta(i).HeaderText = "Наименование" & vbCrLf & "Уполномоченного Банка"
        gGridFrmScheta(i).HeaderText_User = "Наименование Уполномоченного Банка"
        gGridFrmScheta(i).MappingName = "NAMEB"
        ' Width and Width_User start at the same value. Width_User is the field that can later
        ' differ from the built-in default.
        gGridFrmScheta(i).Width = 190
        gGridFrmScheta(i).Width_User = 190
        gGridFrmScheta(i).Alignment = HorizontalAlignment.Left
        gGridFrmScheta(i).Format = ""
        gGridFrmScheta(i).Enabled = True

        ReDim Preserve gGridFrmScheta(UBound(gGridFrmScheta) + 1)
        i = UBound(gGridFrmScheta) - 1

        gGridFrmScheta(i).NPP = 4
        gGridFrmScheta(i).NPP_User = 4
        ' The widest caption here runs to three lines. At 190 it keeps the same width as the bank
        ' name column beside it.
        gGridFrmScheta(i).HeaderText = "Регистрационный номер /" & vbCrLf & "порядковый номер" & vbCrLf & "Уполномоченного Банка"
        gGridFrmScheta(i).HeaderText_User = "Регистрационный номер / порядковый номер Уполномоченного Банка"
        gGridFrmScheta(i).MappingName = "REGNB"
        gGridFrmScheta(i).Width = 190
        gGridFrmScheta(i).Width_User = 190
        gGridFrmScheta(i).Alignment = HorizontalAlignment.Left
        gGridFrmScheta(i).Format = ""
        gGridFrmScheta(i).Enabled = True


        ReDim Preserve gGridFrmScheta(UBound(gGridFrmScheta) + 1)
        i = UBound(gGridFrmScheta) - 1

        gGridFrmScheta(i).NPP = 5
        gGridFrmScheta(i).NPP_User = 5
        ' Account number column, bound to N_SCHET. Left alignment keeps long numbers readable from
        ' their start.
        gGridFrmScheta(i).HeaderText = "Номер Счёта"
        gGridFrmScheta(i).HeaderText_User = "Номер Счёта"
        gGridFrmScheta(i).MappingName = "N_SCHET"
        gGridFrmScheta(i).Width = 190
        gGridFrmScheta(i).Width_User = 190
        gGridFrmScheta(i).Alignment = HorizontalAlignment.Left
        gGridFrmScheta(i).Format = ""
        gGridFrmScheta(i).Enabled = True


        ReDim Preserve gGridFrmScheta(UBound(gGridFrmScheta) + 1)
        i = UBound(gGridFrmScheta) - 1

        gGridFrmScheta(i).NPP = 6
        gGridFrmScheta(i).NPP_User = 6
        ' Currency code column. Its width is 80 and it is centred, the same layout that the
        ' country code columns use in the other two grids.
        gGridFrmScheta(i).HeaderText = "Код валюты"
        gGridFrmScheta(i).HeaderText_User = "Код валюты"
        gGridFrmScheta(i).MappingName = "KODV"
        gGridFrmScheta(i).Width = 80
        gGridFrmScheta(i).Width_User = 80
        gGridFrmScheta(i).Alignment = HorizontalAlignment.Center
        gGridFrmScheta(i).Format = ""
        gGridFrmScheta(i).Enabled = True


        ReDim Preserve gGridFrmScheta(UBound(gGridFrmScheta) + 1)
        i = UBound(gGridFrmScheta) - 1

        gGridFrmScheta(i).NPP = 7
        gGridFrmScheta(i).NPP_User = 7
        gGridFrmScheta(i).HeaderText = "Дата открытия Счёта"
        gGridFrmScheta(i).HeaderText_User = "Дата открытия Счёта"
        gGridFrmScheta(i).MappingName = "D_OPEN"
        gGridFrmScheta(i).Width = 150
        gGridFrmScheta(i).Width_User = 150
        gGridFrmScheta(i).Alignment = HorizontalAlignment.Center
        ' The format dd.MM.yyyy shows the opening date as a two-digit day, a two-digit month and a
        ' four-digit year, separated by dots. Only this column in the file sets a non-empty
        ' Format.
        gGridFrmScheta(i).Format = "dd.MM.yyyy"
        gGridFrmScheta(i).Enabled = True

        ReDim Preserve gGridFrmScheta(UBound(gGridFrmScheta) + 1)
        i = UBound(gGridFrmScheta) - 1

        gGridFrmScheta(i).NPP = 8
        gGridFrmScheta(i).NPP_User = 8
        gGridFrmScheta(i).HeaderText = "Вид Счёта"
        gGridFrmScheta(i).HeaderText_User = "Вид Счёта"
        gGridFrmScheta(i).MappingName = "NAME_TYPE"
        gGridFrmScheta(i).Width = 100
        gGridFrmScheta(i).Width_User = 100
        gGridFrmScheta(i).Alignment = HorizontalAlignment.Left
        gGridFrmScheta(i).Format = ""
        gGridFrmScheta(i).Enabled = True

        ReDim Preserve gGridFrmScheta(UBound(gGridFrmScheta) + 1)
        i = UBound(gGridFrmScheta) - 1

        ' Last column of the account grid. After this block the array has indexes 0 through 10,
        ' with columns 0 to 9 filled and index 10 left with default values.
        gGridFrmScheta(i).NPP = 9
        gGridFrmScheta(i).NPP_User = 9
        gGridFrmScheta(i).HeaderText = "Примечание"
        gGridFrmScheta(i).HeaderText_User = "Примечание"
        gGridFrmScheta(i).MappingName = "PRIM"
        gGridFrmScheta(i).Width = 300
        gGridFrmScheta(i).Width_User = 300
        gGridFrmScheta(i).Alignment = HorizontalAlignment.Left
        gGridFrmScheta(i).Format = ""
        gGridFrmScheta(i).Enabled = True


        ' Called only after every column is written, so GetIniValuesTSForGrids receives the
        ' complete default set under the key "FrmScheta".
        Call GetIniValuesTSForGrids("FrmScheta", gGridFrmScheta)
    End Sub


    ''' <summary>
    ''' Same build pattern as MakeTSForGridFrmScheta, here for seven partner columns: one hidden key
    ''' and six visible fields.
    ''' </summary>
    Public Sub MakeTSForGridFrmIn_Partner()
        ' Resets the array to a single element, so a repeated call rebuilds the partner columns
        ' instead of appending to them.
        ReDim Preserve gGridFrmIn_Partner(0)

        Dim i As Integer = 0

        ReDim Preserve gGridFrmIn_Partner(UBound(gGridFrmIn_Partner) + 1)
        i = UBound(gGridFrmIn_Partner) - 1

        gGridFrmIn_Partner(i).NPP = 0
        gGridFrmIn_Partner(i).NPP_User = 0
        gGridFrmIn_Partner(i).HeaderText = "PARTNER_ID"
        gGridFrmIn_Partner(i).HeaderText_User = "PARTNER_ID"
        gGridFrmIn_Partner(i).MappingName = "PARTNER_ID"
        ' PARTNER_ID is hidden in the same way as the account grid's keys. The partner bank grid
        ' also binds a hidden field with this name.
        gGridFrmIn_Partner(i).Width = 0
        gGridFrmIn_Partner(i).Width_User = 0
        gGridFrmIn_Partner(i).Alignment = HorizontalAlignment.Left
        gGridFrmIn_Partner(i).Format = ""
        gGridFrmIn_Partner(i).Enabled = False

        ReDim Preserve gGridFrmIn_Partner(UBound(gGridFrmIn_Partner) + 1)
        i = UBound(gGridFrmIn_Partner) - 1

        gGridFrmIn_Partner(i).NPP = 1
        gGridFrmIn_Partner(i).NPP_User = 1
        gGridFrmIn_Partner(i).HeaderText = "Наименование контрагента"
        gGridFrmIn_Partner(i).HeaderText_User = "Наименование контрагента"
        gGridFrmIn_Partner(i).MappingName = "NAMEP"
        ' The partner name is the widest visible column here, at 200. Address is given only 100
        ' even though its values may be long.
        gGridFrmIn_Partner(i).Width = 200
        gGridFrmIn_Partner(i).Width_User = 200
        gGridFrmIn_Partner(i).Alignment = HorizontalAlignment.Left
        gGridFrmIn_Partner(i).Format = ""
        gGridFrmIn_Partner(i).Enabled = True

        ReDim Preserve gGridFrmIn_Partner(UBound(gGridFrmIn_Partner) + 1)
        i = UBound(gGridFrmIn_Partner) - 1

        gGridFrmIn_Partner(i).NPP = 2
        gGridFrmIn_Partner(i).NPP_User = 2
        gGridFrmIn_Partner(i).HeaderText = "Код страны"
        gGridFrmIn_Partner(i).HeaderText_User = "Код страны"
        ' The country code is shown as a narrow centred column (80). The country name follows at
        ' index 3 as a wider left-aligned column.
        gGridFrmIn_Partner(i).MappingName = "KODS"
        gGridFrmIn_Partner(i).Width = 80
        gGridFrmIn_Partner(i).Width_User = 80
        gGridFrmIn_Partner(i).Alignment = HorizontalAlignment.Center
        gGridFrmIn_Partner(i).Format = ""
        gGridFrmIn_Partner(i).Enabled = True

        ReDim Preserve gGridFrmIn_Partner(UBound(gGridFrmIn_Partner) + 1)
        i = UBound(gGridFrmIn_Partner) - 1

        gGridFrmIn_Partner(i).NPP = 3
        gGridFrmIn_Partner(i).NPP_User = 3
        gGridFrmIn_Partner(i).HeaderText = "Наименование страны"
        gGridFrmIn_Partner(i).HeaderText_User = "Наименование страны"
        gGridFrmIn_Partner(i).MappingName = "NAMES"
        gGridFrmIn_Partner(i).Width = 150
        gGridFrmIn_Partner(i).Width_User = 150
        gGridFrmIn_Partner(i).Alignment = HorizontalAlignment.Left
        gGridFrmIn_Partner(i).Format = ""
        gGridFrmIn_Partner(i).Enabled = True

        ReDim Preserve gGridFrmIn_Partner(UBound(gGridFrmIn_Partner) + 1)
        i = UBound(gGridFrmIn_Partner) - 1

        gGridFrmIn_Partner(i).NPP = 4
        gGridFrmIn_Partner(i).NPP_User = 4
        gGridFrmIn_Partner(i).HeaderText = "ИНН"
        gGridFrmIn_Partner(i).HeaderText_User = "ИНН"
        gGridFrmIn_Partner(i).MappingName = "INN"
        gGridFrmIn_Partner(i).Width = 80
        gGridFrmIn_Partner(i).Width_User = 80
        gGridFrmIn_Partner(i).Alignment = HorizontalAlignment.Left
        gGridFrmIn_Partner(i).Format = ""
        gGridFrmIn_Partner(i).Enabled = True


        ReDim Preserve gGridFrmIn_Partner(UBound(gGridFrmIn_Partner) + 1)
        i = UBound(gGridFrmIn_Partner) - 1

        gGridFrmIn_Partner(i).NPP = 5
        gGridFrmIn_Partner(i).NPP_User = 5
        gGridFrmIn_Partner(i).HeaderText = "Адрес"
        gGridFrmIn_Partner(i).HeaderText_User = "Адрес"
        gGridFrmIn_Partner(i).MappingName = "ADRES"
        gGridFrmIn_Partner(i).Width = 100
        gGridFrmIn_Partner(i).Width_User = 100
        gGridFrmIn_Partner(i).Alignment = HorizontalAlignment.Left
        gGridFrmIn_Partner(i).Format = ""
        gGridFrmIn_Partner(i).Enabled = True

        ReDim Preserve gGridFrmIn_Partner(UBound(gGridFrmIn_Partner) + 1)
        i = UBound(gGridFrmIn_Partner) - 1

        gGridFrmIn_Partner(i).NPP = 6
        gGridFrmIn_Partner(i).NPP_User = 6
        ' The header reads "Individual" while the bound field is TYPE. The column is centred, like
        ' the other short code-style columns.
        gGridFrmIn_Partner(i).HeaderText = "Физическое лицо"
        gGridFrmIn_Partner(i).HeaderText_User = "Физическое лицо"
        gGridFrmIn_Partner(i).MappingName = "TYPE"
        gGridFrmIn_Partner(i).Width = 120
        gGridFrmIn_Partner(i).Width_User = 120
        gGridFrmIn_Partner(i).Alignment = HorizontalAlignment.Center
        gGridFrmIn_Partner(i).Format = ""
        gGridFrmIn_Partner(i).Enabled = True

        ' Passes the finished seven-column array, whose top index 7 is left unfilled, together
        ' with the key "FrmIn_Partner".
        Call GetIniValuesTSForGrids("FrmIn_Partner", gGridFrmIn_Partner)
    End Sub


    ''' <summary>
    ''' Builds eight columns for partner banks. The first three (RESIDENT_ID, PARTNER_ID and
    ''' IN_PART_BANK_ID) are hidden keys, and the last five are visible bank identifiers and the
    ''' country code.
    ''' </summary>
    Public Sub MakeTSForGridFrmIn_Part_Banks()
        ' Same reset as the other two routines, so NPP values 0 to 7 line up with array indexes 0
        ' to 7 on every call.
        ReDim Preserve gGridFrmIn_Part_Banks(0)

        Dim i As Integer = 0

        ReDim Preserve gGridFrmIn_Part_Banks(UBound(gGridFrmIn_Part_Banks) + 1)
        i = UBound(gGridFrmIn_Part_Banks) - 1

        gGridFrmIn_Part_Banks(i).NPP = 0
        gGridFrmIn_Part_Banks(i).NPP_User = 0
        gGridFrmIn_Part_Banks(i).HeaderText = "RESIDENT_ID"
        gGridFrmIn_Part_Banks(i).HeaderText_User = "RESIDENT_ID"
        gGridFrmIn_Part_Banks(i).MappingName = "RESIDENT_ID"
        gGridFrmIn_Part_Banks(i).Width = 0
        gGridFrmIn_Part_Banks(i).Width_User = 0
        gGridFrmIn_Part_Banks(i).Alignment = HorizontalAlignment.Left
        gGridFrmIn_Part_Banks(i).Format = ""
        gGridFrmIn_Part_Banks(i).Enabled = False

        ReDim Preserve gGridFrmIn_Part_Banks(UBound(gGridFrmIn_Part_Banks) + 1)
        i = UBound(gGridFrmIn_Part_Banks) - 1

        gGridFrmIn_Part_Banks(i).NPP = 1
        gGridFrmIn_Part_Banks(i).NPP_User = 1
        ' This grid binds a hidden PARTNER_ID field, the same field name as the first column of
        ' the partner grid.
        gGridFrmIn_Part_Banks(i).HeaderText = "PARTNER_ID"
        gGridFrmIn_Part_Banks(i).HeaderText_User = "PARTNER_ID"
        gGridFrmIn_Part_Banks(i).MappingName = "PARTNER_ID"
        gGridFrmIn_Part_Banks(i).Width = 0
        gGridFrmIn_Part_Banks(i).Width_User = 0
        gGridFrmIn_Part_Banks(i).Alignment = HorizontalAlignment.Left
        gGridFrmIn_Part_Banks(i).Format = ""
        gGridFrmIn_Part_Banks(i).Enabled = False

        ReDim Preserve gGridFrmIn_Part_Banks(UBound(gGridFrmIn_Part_Banks) + 1)
        i = UBound(gGridFrmIn_Part_Banks) - 1

        gGridFrmIn_Part_Banks(i).NPP = 2
        gGridFrmIn_Part_Banks(i).NPP_User = 2
        ' The third hidden key. Because all three key columns sit before the visible ones, the NPP
        ' values of the visible columns start at 3.
        gGridFrmIn_Part_Banks(i).HeaderText = "IN_PART_BANK_ID"
        gGridFrmIn_Part_Banks(i).HeaderText_User = "IN_PART_BANK_ID"
        gGridFrmIn_Part_Banks(i).MappingName = "IN_PART_BANK_ID"
        gGridFrmIn_Part_Banks(i).Width = 0
        gGridFrmIn_Part_Banks(i).Width_User = 0
        gGridFrmIn_Part_Banks(i).Alignment = HorizontalAlignment.Left
        gGridFrmIn_Part_Banks(i).Format = ""
        gGridFrmIn_Part_Banks(i).Enabled = False

        ReDim Preserve gGridFrmIn_Part_Banks(UBound(gGridFrmIn_Part_Banks) + 1)
        i = UBound(gGridFrmIn_Part_Banks) - 1

        gGridFrmIn_Part_Banks(i).NPP = 3
        gGridFrmIn_Part_Banks(i).NPP_User = 3
        gGridFrmIn_Part_Banks(i).HeaderText = "Наименование Банка"
        gGridFrmIn_Part_Banks(i).HeaderText_User = "Наименование Банка"
        gGridFrmIn_Part_Banks(i).MappingName = "NAMEB"
        gGridFrmIn_Part_Banks(i).Width = 200
        gGridFrmIn_Part_Banks(i).Width_User = 200
        gGridFrmIn_Part_Banks(i).Alignment = HorizontalAlignment.Left
        gGridFrmIn_Part_Banks(i).Format = ""
        gGridFrmIn_Part_Banks(i).Enabled = True

        ReDim Preserve gGridFrmIn_Part_Banks(UBound(gGridFrmIn_Part_Banks) + 1)
        i = UBound(gGridFrmIn_Part_Banks) - 1

        gGridFrmIn_Part_Banks(i).NPP = 4
        gGridFrmIn_Part_Banks(i).NPP_User = 4
        ' The BIK header is split over three lines so the 130-wide column can hold it.
        ' HeaderText_User joins the same words with single spaces.
        gGridFrmIn_Part_Banks(i).HeaderText = "БИК, для" & vbCrLf & "уполномоченных" & vbCrLf & "банков"
        gGridFrmIn_Part_Banks(i).HeaderText_User = "БИК, для уполномоченных банков"
        gGridFrmIn_Part_Banks(i).MappingName = "BIK"
        gGridFrmIn_Part_Banks(i).Width = 130
        gGridFrmIn_Part_Banks(i).Width_User = 130
        gGridFrmIn_Part_Banks(i).Alignment = HorizontalAlignment.Center
        gGridFrmIn_Part_Banks(i).Format = ""
        gGridFrmIn_Part_Banks(i).Enabled = True


        ReDim Preserve gGridFrmIn_Part_Banks(UBound(gGridFrmIn_Part_Banks) + 1)
        i = UBound(gGridFrmIn_Part_Banks) - 1

        gGridFrmIn_Part_Banks(i).NPP = 5
        gGridFrmIn_Part_Banks(i).NPP_User = 5
        ' Doubled quotes inside the literal produce real quote characters around the word in the
        ' caption. The four-line header is why this column is given 190.
        gGridFrmIn_Part_Banks(i).HeaderText = "Код Банка" & vbCrLf & "по справочнику ""СВИФТ""" & vbCrLf & "для банков-нерезидентов," & vbCrLf & "участников системы ""СВИФТ"""
        gGridFrmIn_Part_Banks(i).HeaderText_User = "Код Банка по справочнику ""СВИФТ"" для банков-нерезидентов, участников системы ""СВИФТ"""
        gGridFrmIn_Part_Banks(i).MappingName = "SWIFT"
        gGridFrmIn_Part_Banks(i).Width = 190
        gGridFrmIn_Part_Banks(i).Width_User = 190
        gGridFrmIn_Part_Banks(i).Alignment = HorizontalAlignment.Center
        gGridFrmIn_Part_Banks(i).Format = ""
        gGridFrmIn_Part_Banks(i).Enabled = True


        ReDim Preserve gGridFrmIn_Part_Banks(UBound(gGridFrmIn_Part_Banks) + 1)
        i = UBound(gGridFrmIn_Part_Banks) - 1

        gGridFrmIn_Part_Banks(i).NPP = 6
        gGridFrmIn_Part_Banks(i).NPP_User = 6
        ' Uses the same doubled-quote escaping. The code "HP" appears quoted in both the
        ' multi-line and the single-line header.
        gGridFrmIn_Part_Banks(i).HeaderText = "Код ""HP"" -" & vbCrLf & "для других" & vbCrLf & "банков-нерезидентов"
        gGridFrmIn_Part_Banks(i).HeaderText_User = "Код ""HP"" - для других банков-нерезидентов"
        gGridFrmIn_Part_Banks(i).MappingName = "HP"
        gGridFrmIn_Part_Banks(i).Width = 130
        gGridFrmIn_Part_Banks(i).Width_User = 130
        gGridFrmIn_Part_Banks(i).Alignment = HorizontalAlignment.Center
        gGridFrmIn_Part_Banks(i).Format = ""
        gGridFrmIn_Part_Banks(i).Enabled = True

        ReDim Preserve gGridFrmIn_Part_Banks(UBound(gGridFrmIn_Part_Banks) + 1)
        i = UBound(gGridFrmIn_Part_Banks) - 1

        gGridFrmIn_Part_Banks(i).NPP = 7
        gGridFrmIn_Part_Banks(i).NPP_User = 7
        ' The country code column repeats the partner grid's settings: header, KODS binding, width
        ' 80 and centred alignment.
        gGridFrmIn_Part_Banks(i).HeaderText = "Код страны"
        gGridFrmIn_Part_Banks(i).HeaderText_User = "Код страны"
        gGridFrmIn_Part_Banks(i).MappingName = "KODS"
        gGridFrmIn_Part_Banks(i).Width = 80
        gGridFrmIn_Part_Banks(i).Width_User = 80
        gGridFrmIn_Part_Banks(i).Alignment = HorizontalAlignment.Center
        gGridFrmIn_Part_Banks(i).Format = ""
        gGridFrmIn_Part_Banks(i).Enabled = True

        ' Passes the eight-column array with the key "FrmIn_Part_Banks", after all defaults have
        ' been set.
        Call GetIniValuesTSForGrids("FrmIn_Part_Banks", gGridFrmIn_Part_Banks)
    End Sub

End Module
End Namespace
