' Builds the default column tables for two grids: one lists bank accounts (bank names,
' registration number, account number, currency code, opening date, account type, note), and the
' other lists foreign partners. Each routine resets its module-level array and appends one entry
' per column. Every entry sets an ordinal, a header, a bound field name, a width, an alignment, a
' format and an enabled flag. The routine then passes the finished array, with a form key, to
' GetIniValuesTSForGrids. The two routines share no state, and each rewrites every entry of its
' array whenever it runs.
Option Strict Off
Option Explicit On 

Imports System.Windows.Forms
Imports System.Drawing

Namespace VELVATIX
Partial Module TSGrids

    ''' <summary>
    ''' Fills gGridFrmScheta with eleven column entries, NPP 0 through 10. Entries are written in
    ''' the order appended, so each NPP value equals the array index it lands in.
    ''' </summary>
    Public Sub MakeTSForGridFrmScheta()
        ' Makes the array a single slot at index 0. Preserve keeps only that slot's old contents,
        ' and the first block then overwrites them, so entries left by an earlier call are
        ' dropped.
        ReDim Preserve gGridFrmScheta(-1 + 1)
        Dim i As Integer = 0

        ' Every block grows the array by one and then writes to the second-last slot, so one spare
        ' element always sits above the last filled entry. For example, after this step the bounds
        ' are 0 to 1 and i is 0. After the eleventh block the bounds are 0 to 11, entries fill 0
        ' to 10, and index 11 keeps default values.
        ReDim Preserve gGridFrmScheta(UBound(gGridFrmScheta) + 1)
        i = UBound(gGridFrmScheta) - 1
        gGridFrmScheta(i).NPP = 0
        gGridFrmScheta(i).NPP_User = 0
        ' The two key columns, RESIDENT_ID and SCHET_ID, plus BANK_ID, use the raw field name as
        ' their caption. They get zero width and Enabled False, unlike the data columns that
        ' follow.
        gGridFrmScheta(i).HeaderText = "RESIDENT_ID"
        gGridFrmScheta(i).HeaderText_User = "RESIDENT_ID"
        gGridFrmScheta(i).MappingName = "RESIDENT_ID"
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
        ' HeaderText splits the caption over three lines with vbNewLine, while HeaderText_User
        ' holds the same words on one line. Every _User field starts equal to its default
        ' counterpart in this routine.
        gGridFrmScheta(i).HeaderText = "Полное" & vbNewLine & "наименование" & vbNewLine & "Уполномоченного Банка"
        gGridFrmScheta(i).HeaderText_User = "Полное наименование Уполномоченного Банка"
        ' MappingName differs from the caption and names the field the column is tied to, here the
        ' full bank name. The next column uses the short name field NAMEB_S.
        gGridFrmScheta(i).MappingName = "NAMEB"
        gGridFrmScheta(i).Width = 190
        gGridFrmScheta(i).Width_User = 190
        gGridFrmScheta(i).Alignment = HorizontalAlignment.Left
        gGridFrmScheta(i).Format = ""
        gGridFrmScheta(i).Enabled = True

        ReDim Preserve gGridFrmScheta(UBound(gGridFrmScheta) + 1)
        i = UBound(gGridFrmScheta) - 1
        gGridFrmScheta(i).NPP = 4
        gGridFrmScheta(i).NPP_User = 4
        gGridFrmScheta(i).HeaderText = "Краткое" & vbNewLine & "наименование" & vbNewLine & "Уполномоченного Банка"
        gGridFrmScheta(i).HeaderText_User = "Краткое наименование Уполномоченного Банка"
        gGridFrmScheta(i).MappingName = "NAMEB_S"
        gGridFrmScheta(i).Width = 190
        gGridFrmScheta(i).Width_User = 190
        gGridFrmScheta(i).Alignment = HorizontalAlignment.Left
        gGridFrmScheta(i).Format = ""
        gGridFrmScheta(i).Enabled = True

        ReDim Preserve gGridFrmScheta(UBound(gGridFrmScheta) + 1)
        i = UBound(gGridFrmScheta) - 1
        gGridFrmScheta(i).NPP = 5
        gGridFrmScheta(i).NPP_User = 5
        gGridFrmScheta(i).HeaderText = "Регистрационный номер /" & vbNewLine & "порядковый номер" & vbNewLine & "Уполномоченного Банка"
        gGridFrmScheta(i).HeaderText_User = "Регистрационный номер / порядковый номер Уполномоченного Банка"
        gGridFrmScheta(i).MappingName = "REGNB"
        gGridFrmScheta(i).Width = 190
        gGridFrmScheta(i).Width_User = 190
        gGridFrmScheta(i).Alignment = HorizontalAlignment.Left
        gGridFrmScheta(i).Format = ""
        gGridFrmScheta(i).Enabled = True

        ReDim Preserve gGridFrmScheta(UBound(gGridFrmScheta) + 1)
        i = UBound(gGridFrmScheta) - 1
        gGridFrmScheta(i).NPP = 6
        gGridFrmScheta(i).NPP_User = 6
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
        gGridFrmScheta(i).NPP = 7
        gGridFrmScheta(i).NPP_User = 7
        gGridFrmScheta(i).HeaderText = "Код валюты" & vbNewLine & "Счёта"
        gGridFrmScheta(i).HeaderText_User = "Код валюты Счёта"
        gGridFrmScheta(i).MappingName = "KODV"
        ' The currency code column is narrower than the text columns at 80 and is centred. The
        ' opening date column below is also centred.
        gGridFrmScheta(i).Width = 80
        gGridFrmScheta(i).Width_User = 80
        gGridFrmScheta(i).Alignment = HorizontalAlignment.Center
        gGridFrmScheta(i).Format = ""
        gGridFrmScheta(i).Enabled = True

        ReDim Preserve gGridFrmScheta(UBound(gGridFrmScheta) + 1)
        i = UBound(gGridFrmScheta) - 1
        gGridFrmScheta(i).NPP = 8
        gGridFrmScheta(i).NPP_User = 8
        gGridFrmScheta(i).HeaderText = "Дата открытия" & vbNewLine & "Счёта"
        gGridFrmScheta(i).HeaderText_User = "Дата открытия Счёта"
        gGridFrmScheta(i).MappingName = "D_OPEN"
        gGridFrmScheta(i).Width = 150
        gGridFrmScheta(i).Width_User = 150
        gGridFrmScheta(i).Alignment = HorizontalAlignment.Center
        ' Format uses the .NET custom date pattern: two-digit day, two-digit month and four-digit
        ' year, separated by dots. All other columns in both routines leave Format empty.
        gGridFrmScheta(i).Format = "dd.MM.yyyy"
        gGridFrmScheta(i).Enabled = True

        ReDim Preserve gGridFrmScheta(UBound(gGridFrmScheta) + 1)
        i = UBound(gGridFrmScheta) - 1
        gGridFrmScheta(i).NPP = 9
        gGridFrmScheta(i).NPP_User = 9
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
        gGridFrmScheta(i).NPP = 10
        gGridFrmScheta(i).NPP_User = 10
        gGridFrmScheta(i).HeaderText = "Примечание"
        gGridFrmScheta(i).HeaderText_User = "Примечание"
        gGridFrmScheta(i).MappingName = "PRIM"
        ' The note column is the widest at 300, and it is the last filled entry. The spare slot
        ' above it stays untouched.
        gGridFrmScheta(i).Width = 300
        gGridFrmScheta(i).Width_User = 300
        gGridFrmScheta(i).Alignment = HorizontalAlignment.Left
        gGridFrmScheta(i).Format = ""
        gGridFrmScheta(i).Enabled = True

        ' Called only after every default entry is in place, with "FrmScheta" as the key for this
        ' grid. The partner routine ends the same way with its own key.
        GetIniValuesTSForGrids("FrmScheta", gGridFrmScheta)
    End Sub


#Region "BLOK_P_FRMIN  --- НАСТРОЙКА ГРИД : Уполномоченные банки-контрагенты"


    ''' <summary>
    ''' Builds gGridFrmIn_Partner with the same reset, append and spare-slot pattern, using seven
    ''' entries with NPP 0 through 6. After the last block the bounds are 0 to 7, and index 7 is
    ''' left at defaults.
    ''' </summary>
    Public Sub MakeTSForGridFrmIn_Partner()

        ' Makes the array a single slot, so repeated calls do not keep appending to entries from a
        ' previous run.
        ReDim Preserve gGridFrmIn_Partner(-1 + 1)

        Dim i As Integer = 0

        ReDim Preserve gGridFrmIn_Partner(UBound(gGridFrmIn_Partner) + 1)
        i = UBound(gGridFrmIn_Partner) - 1
        gGridFrmIn_Partner(i).NPP = 0
        gGridFrmIn_Partner(i).NPP_User = 0
        ' PARTNER_ID is the only key column in this grid. Like the account grid's IDs, it has zero
        ' width and is disabled.
        gGridFrmIn_Partner(i).HeaderText = "PARTNER_ID"
        gGridFrmIn_Partner(i).HeaderText_User = "PARTNER_ID"
        gGridFrmIn_Partner(i).MappingName = "PARTNER_ID"
        gGridFrmIn_Partner(i).Width = 0
        gGridFrmIn_Partner(i).Width_User = 0
        gGridFrmIn_Partner(i).Alignment = HorizontalAlignment.Left
        gGridFrmIn_Partner(i).Format = ""
        gGridFrmIn_Partner(i).Enabled = False

        ReDim Preserve gGridFrmIn_Partner(UBound(gGridFrmIn_Partner) + 1)
        i = UBound(gGridFrmIn_Partner) - 1
        gGridFrmIn_Partner(i).NPP = 1
        gGridFrmIn_Partner(i).NPP_User = 1
        ' This caption stays on one line, so HeaderText and HeaderText_User are identical. The
        ' account grid's bank captions are split with vbNewLine instead.
        gGridFrmIn_Partner(i).HeaderText = "Наименование иностранного контрагента"
        gGridFrmIn_Partner(i).HeaderText_User = "Наименование иностранного контрагента"
        gGridFrmIn_Partner(i).MappingName = "NAMEP"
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
        gGridFrmIn_Partner(i).MappingName = "KODS"
        gGridFrmIn_Partner(i).Width = 80
        gGridFrmIn_Partner(i).Width_User = 80
        ' The country code column is centred at width 80. The INN column below has the same width
        ' but is left-aligned.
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
        gGridFrmIn_Partner(i).HeaderText = "Физическое лицо"
        gGridFrmIn_Partner(i).HeaderText_User = "Физическое лицо"
        ' The column captioned as natural person is tied to the TYPE field and is centred. No
        ' Format string is set for it.
        gGridFrmIn_Partner(i).MappingName = "TYPE"
        gGridFrmIn_Partner(i).Width = 120
        gGridFrmIn_Partner(i).Width_User = 120
        gGridFrmIn_Partner(i).Alignment = HorizontalAlignment.Center
        gGridFrmIn_Partner(i).Format = ""
        gGridFrmIn_Partner(i).Enabled = True

        ' Passes "FrmIn_Partner", which matches the suffix of the array and routine names, as this
        ' grid's key. The call comes only after all seven entries are filled.
        GetIniValuesTSForGrids("FrmIn_Partner", gGridFrmIn_Partner)
    End Sub


#End Region


End Module
End Namespace
