' Builds the column table for the contract passport grid in the global array
' gGridFrmDOGOVOR_Contract_PS, with one entry per bound field in display order. A single procedure
' resets the array and then appends the entries one at a time, all with the same grow-then-fill
' pattern. Each entry gets a header, field name, width, alignment, display format and editable
' flag, and each default is copied into its matching _User member. When all 33 entries exist, the
' whole array goes to GetIniValuesTSForGrids under the key "FrmDOGOVOR_Contract_PS".
Option Strict Off
Option Explicit On
Imports System
Imports System.Data.OleDb
Imports System.Math
Imports System.Security.Cryptography
Imports VELVATIX.GlobalModule
Imports VELVATIX.BegModule
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports VELVATIX.GlobalVars

Namespace VELVATIX
Partial Module TSGrids

    ''' <summary>
    ''' Calling this again rebuilds the table rather than adding a second set of 33 columns, because
    ''' the first statement shrinks the array before anything is appended.
    ''' </summary>
    Sub MakeTSForGridFrmDOGOVOR_Contract_PS()

        ' Bound 0 leaves exactly one element. It either cuts an earlier table down to slot 0 or
        ' creates the array if it was Nothing. The first block then overwrites slot 0, so the old
        ' column values left there are replaced by the fresh ones.
        ReDim Preserve gGridFrmDOGOVOR_Contract_PS(0)
        ' i is the slot being filled; each block sets it again from the current upper bound
        ' instead of counting up.
        Dim i As Integer = 0

        ' Each block grows the array by one and fills the slot just below the new upper bound, so
        ' the top slot is a default spare that no block touches. Here the bound goes from 0 to 1
        ' and i becomes 0. After all 33 blocks the bound is 33, the columns occupy 0 to 32 and
        ' slot 33 stays empty.
        ReDim Preserve gGridFrmDOGOVOR_Contract_PS(UBound(gGridFrmDOGOVOR_Contract_PS) + 1)
        i = UBound(gGridFrmDOGOVOR_Contract_PS) - 1
        With gGridFrmDOGOVOR_Contract_PS(i)
            ' NPP always equals the array index because both come from i. Moving or inserting a
            ' block therefore renumbers every entry after it, with no literal positions to edit.
            .NPP = i
            ' Every _User member starts as a copy of its default counterpart, so the two sets
            ' agree until something changes the _User side.
            .NPP_User = i
            .HeaderText = "RESIDENT_ID"
            .HeaderText_User = "RESIDENT_ID"

            .MappingName = "RESIDENT_ID"
            ' Width 0 with Enabled False appears only in the first three entries. Every later
            ' entry has a positive width and Enabled True.
            .Width = 0
            .Width_User = 0
            .Alignment = 0
            .Format = ""
            .Enabled = False
        End With

        ReDim Preserve gGridFrmDOGOVOR_Contract_PS(UBound(gGridFrmDOGOVOR_Contract_PS) + 1)
        i = UBound(gGridFrmDOGOVOR_Contract_PS) - 1
        With gGridFrmDOGOVOR_Contract_PS(i)
            .NPP = i
            .NPP_User = i
            .HeaderText = "PS_ID"
            .HeaderText_User = "PS_ID"

            ' The zero width still keeps PS_ID in the table with its field name, so the entry
            ' count and the index of every later column include it.
            .MappingName = "PS_ID"
            .Width = 0
            .Width_User = 0
            .Alignment = 0
            .Format = ""
            .Enabled = False
        End With

        ReDim Preserve gGridFrmDOGOVOR_Contract_PS(UBound(gGridFrmDOGOVOR_Contract_PS) + 1)
        i = UBound(gGridFrmDOGOVOR_Contract_PS) - 1
        With gGridFrmDOGOVOR_Contract_PS(i)
            .NPP = i
            .NPP_User = i
            .HeaderText = "PRIZ_138"
            .HeaderText_User = "PRIZ_138"

            ' PRIZ_138 is the last zero-width entry; the first visible column therefore sits at
            ' index 3.
            .MappingName = "PRIZ_138"
            .Width = 0
            .Width_User = 0
            .Alignment = 0
            .Format = ""
            .Enabled = False
        End With

        ReDim Preserve gGridFrmDOGOVOR_Contract_PS(UBound(gGridFrmDOGOVOR_Contract_PS) + 1)
        i = UBound(gGridFrmDOGOVOR_Contract_PS) - 1
        With gGridFrmDOGOVOR_Contract_PS(i)
            .NPP = i
            .NPP_User = i
            ' HeaderText breaks the caption over lines with vbNewLine, while HeaderText_User holds
            ' the same words on one line joined by spaces. Every visible block keeps this pairing,
            ' so a caption change has to be made in both members.
            .HeaderText = "Номер" & vbNewLine & "Паспорта сделки"
            .HeaderText_User = "Номер Паспорта сделки"

            .MappingName = "N_PS"
            .Width = 130
            .Width_User = 130
            ' Alignment is a plain integer code. N_PS shares code 1 with the two N2 amount
            ' columns, every date column uses 2, and most free-text columns use 0.
            .Alignment = 1
            .Format = ""
            .Enabled = True
        End With

        ReDim Preserve gGridFrmDOGOVOR_Contract_PS(UBound(gGridFrmDOGOVOR_Contract_PS) + 1)
        i = UBound(gGridFrmDOGOVOR_Contract_PS) - 1
        With gGridFrmDOGOVOR_Contract_PS(i)
            .NPP = i
            .NPP_User = i
            .HeaderText = "Дата" & vbNewLine & "подписания" & vbNewLine & "ПС"
            .HeaderText_User = "Дата подписания ПС"

            .MappingName = "D_PS"
            .Width = 80
            .Width_User = 80
            .Alignment = 2
            ' "dd.MM.yyyy" is a .NET custom pattern: two-digit day and month, four-digit year, dot
            ' separators and no time part. Four more date columns below reuse it.
            .Format = "dd.MM.yyyy"
            .Enabled = True
        End With

        ReDim Preserve gGridFrmDOGOVOR_Contract_PS(UBound(gGridFrmDOGOVOR_Contract_PS) + 1)
        i = UBound(gGridFrmDOGOVOR_Contract_PS) - 1
        With gGridFrmDOGOVOR_Contract_PS(i)
            .NPP = i
            .NPP_User = i
            .HeaderText = "Номер" & vbNewLine & "контракта"
            .HeaderText_User = "Номер контракта"

            ' The double underscore suffix marks this and the following __DOG fields; the names
            ' must match the bound data exactly, since MappingName is the only link to the field.
            .MappingName = "N_KONTR__DOG"
            .Width = 80
            .Width_User = 80
            .Alignment = 0
            .Format = ""
            .Enabled = True
        End With

        ReDim Preserve gGridFrmDOGOVOR_Contract_PS(UBound(gGridFrmDOGOVOR_Contract_PS) + 1)
        i = UBound(gGridFrmDOGOVOR_Contract_PS) - 1
        With gGridFrmDOGOVOR_Contract_PS(i)
            .NPP = i
            .NPP_User = i
            .HeaderText = "Дата" & vbNewLine & "подписания" & vbNewLine & "контракта"
            .HeaderText_User = "Дата подписания контракта"

            .MappingName = "D_KONTR__DOG"
            .Width = 80
            .Width_User = 80
            .Alignment = 2
            .Format = "dd.MM.yyyy"
            .Enabled = True
        End With

        ReDim Preserve gGridFrmDOGOVOR_Contract_PS(UBound(gGridFrmDOGOVOR_Contract_PS) + 1)
        i = UBound(gGridFrmDOGOVOR_Contract_PS) - 1
        With gGridFrmDOGOVOR_Contract_PS(i)
            .NPP = i
            .NPP_User = i
            .HeaderText = "Код" & vbNewLine & "валюты" & vbNewLine & "контракта"
            .HeaderText_User = "Код валюты контракта"

            ' The currency code column is centred like the other code columns, at width 60.
            .MappingName = "KVALK__DOG"
            .Width = 60
            .Width_User = 60
            .Alignment = 2
            .Format = ""
            .Enabled = True
        End With

        ReDim Preserve gGridFrmDOGOVOR_Contract_PS(UBound(gGridFrmDOGOVOR_Contract_PS) + 1)
        i = UBound(gGridFrmDOGOVOR_Contract_PS) - 1
        With gGridFrmDOGOVOR_Contract_PS(i)
            .NPP = i
            .NPP_User = i
            .HeaderText = "Сумма" & vbNewLine & "контракта"
            .HeaderText_User = "Сумма контракта"

            .MappingName = "SUMK__DOG"
            .Width = 80
            .Width_User = 80
            .Alignment = 1
            ' "N2" is the standard .NET numeric format with two decimals and group separators. For
            ' example, 1234.5 is shown with the digits 1234 and 50, using the separator characters
            ' of the current culture.
            .Format = "N2"
            .Enabled = True
        End With

        ReDim Preserve gGridFrmDOGOVOR_Contract_PS(UBound(gGridFrmDOGOVOR_Contract_PS) + 1)
        i = UBound(gGridFrmDOGOVOR_Contract_PS) - 1
        With gGridFrmDOGOVOR_Contract_PS(i)
            .NPP = i
            .NPP_User = i
            .HeaderText = "Дата завершения" & vbNewLine & "исполнения обязательств" & vbNewLine & "по контракту"
            .HeaderText_User = "Дата завершения исполнения обязательств по контракту"

            .MappingName = "D_END__DOG"
            ' At 146 this is the widest date column, sized for its long three-line caption; the
            ' other date columns range from 65 to 100.
            .Width = 146
            .Width_User = 146
            .Alignment = 2
            .Format = "dd.MM.yyyy"
            .Enabled = True
        End With

        ReDim Preserve gGridFrmDOGOVOR_Contract_PS(UBound(gGridFrmDOGOVOR_Contract_PS) + 1)
        i = UBound(gGridFrmDOGOVOR_Contract_PS) - 1
        With gGridFrmDOGOVOR_Contract_PS(i)
            .NPP = i
            .NPP_User = i
            .HeaderText = "Зачисление" & vbNewLine & "на счета" & vbNewLine & "за рубежом"
            .HeaderText_User = "Зачисление на счета за рубежом"

            .MappingName = "R3_G7__DOG"
            .Width = 76
            .Width_User = 76
            .Alignment = 1
            ' Uses the same N2 format and right-hand code 1 as SUMK__DOG, so the two amount
            ' columns line up alike.
            .Format = "N2"
            .Enabled = True
        End With

        ReDim Preserve gGridFrmDOGOVOR_Contract_PS(UBound(gGridFrmDOGOVOR_Contract_PS) + 1)
        i = UBound(gGridFrmDOGOVOR_Contract_PS) - 1
        With gGridFrmDOGOVOR_Contract_PS(i)
            .NPP = i
            .NPP_User = i
            .HeaderText = "Валютная" & vbNewLine & "оговорка"
            .HeaderText_User = "Валютная оговорка"

            ' This entry and the next two F1_R3_G fields share width 80, code 0 and no format.
            ' Only their captions and field names differ.
            .MappingName = "F1_R3_G8__DOG"
            .Width = 80
            .Width_User = 80
            .Alignment = 0
            .Format = ""
            .Enabled = True
        End With

        ReDim Preserve gGridFrmDOGOVOR_Contract_PS(UBound(gGridFrmDOGOVOR_Contract_PS) + 1)
        i = UBound(gGridFrmDOGOVOR_Contract_PS) - 1
        With gGridFrmDOGOVOR_Contract_PS(i)
            .NPP = i
            .NPP_User = i
            ' The backslash is an ordinary character in a VB string literal, so the caption shows
            ' it as typed.
            .HeaderText = "Ввоз\вывоз" & vbNewLine & "товаров 16,17,19" & vbNewLine & "разделов Товарной номенклатуры ВЭД"
            .HeaderText_User = "Ввоз\вывоз товаров 16,17,19 разделов Товарной номенклатуры ВЭД"

            .MappingName = "F1_R3_G9__DOG"
            .Width = 80
            .Width_User = 80
            .Alignment = 0
            .Format = ""
            .Enabled = True
        End With

        ReDim Preserve gGridFrmDOGOVOR_Contract_PS(UBound(gGridFrmDOGOVOR_Contract_PS) + 1)
        i = UBound(gGridFrmDOGOVOR_Contract_PS) - 1
        With gGridFrmDOGOVOR_Contract_PS(i)
            .NPP = i
            .NPP_User = i
            .HeaderText = "Проведение" & vbNewLine & "строительных работ и" & vbNewLine & "подрядных работ за пределами РФ"
            .HeaderText_User = "Проведение строительных работ и подрядных работ за пределами РФ"

            .MappingName = "F1_R3_G10__DOG"
            .Width = 80
            .Width_User = 80
            .Alignment = 0
            .Format = ""
            .Enabled = True
        End With

        ReDim Preserve gGridFrmDOGOVOR_Contract_PS(UBound(gGridFrmDOGOVOR_Contract_PS) + 1)
        i = UBound(gGridFrmDOGOVOR_Contract_PS) - 1
        With gGridFrmDOGOVOR_Contract_PS(i)
            .NPP = i
            .NPP_User = i
            ' The HeaderText has three lines, but the last one is long. The width of 80 does not
            ' grow with the caption length.
            .HeaderText = "Код вида работ," & vbNewLine & "услуг, передачи информации," & vbNewLine & "результатов интеллектуальной деятельности, операций неторгового характера"
            .HeaderText_User = "Код вида работ, услуг, передачи информации, результатов интеллектуальной деятельности, операций неторгового характера"

            .MappingName = "VID_USLUG__DOG"
            .Width = 80
            .Width_User = 80
            .Alignment = 0
            .Format = ""
            .Enabled = True
        End With

        ReDim Preserve gGridFrmDOGOVOR_Contract_PS(UBound(gGridFrmDOGOVOR_Contract_PS) + 1)
        i = UBound(gGridFrmDOGOVOR_Contract_PS) - 1
        With gGridFrmDOGOVOR_Contract_PS(i)
            .NPP = i
            .NPP_User = i
            .HeaderText = "Дата" & vbNewLine & "закрытия" & vbNewLine & "ПС"
            .HeaderText_User = "Дата закрытия ПС"

            .MappingName = "D_CLOSE"
            ' At 65 this date column is narrower than the other day-only date columns, which use
            ' 80 or 90, while keeping the same pattern.
            .Width = 65
            .Width_User = 65
            .Alignment = 2
            .Format = "dd.MM.yyyy"
            .Enabled = True
        End With

        ReDim Preserve gGridFrmDOGOVOR_Contract_PS(UBound(gGridFrmDOGOVOR_Contract_PS) + 1)
        i = UBound(gGridFrmDOGOVOR_Contract_PS) - 1
        With gGridFrmDOGOVOR_Contract_PS(i)
            .NPP = i
            .NPP_User = i
            .HeaderText = "Основание" & vbNewLine & "для" & vbNewLine & "закрытия"
            .HeaderText_User = "Основание для закрытия"

            ' The reason for closing is free text at width 100 with code 0, unlike the centred
            ' date beside it.
            .MappingName = "O_CLOSE"
            .Width = 100
            .Width_User = 100
            .Alignment = 0
            .Format = ""
            .Enabled = True
        End With

        ReDim Preserve gGridFrmDOGOVOR_Contract_PS(UBound(gGridFrmDOGOVOR_Contract_PS) + 1)
        i = UBound(gGridFrmDOGOVOR_Contract_PS) - 1
        With gGridFrmDOGOVOR_Contract_PS(i)
            .NPP = i
            .NPP_User = i
            .HeaderText = "Номер Паспорта сделки," & vbNewLine & "оформленного до" & vbNewLine & "18 июня 2004 года"
            .HeaderText_User = "Номер Паспорта сделки, оформленного до 18 июня 2004 года"

            ' The two earlier-passport number columns that follow each other here share width 150
            ' and left code 0.
            .MappingName = "N_PS_OLD"
            .Width = 150
            .Width_User = 150
            .Alignment = 0
            .Format = ""
            .Enabled = True
        End With

        ReDim Preserve gGridFrmDOGOVOR_Contract_PS(UBound(gGridFrmDOGOVOR_Contract_PS) + 1)
        i = UBound(gGridFrmDOGOVOR_Contract_PS) - 1
        With gGridFrmDOGOVOR_Contract_PS(i)
            .NPP = i
            .NPP_User = i
            .HeaderText = "Номер Паспорта сделки," & vbNewLine & "ранее оформленного" & vbNewLine & "в другом банке"
            .HeaderText_User = "Номер Паспорта сделки, ранее оформленного в другом банке"

            .MappingName = "N_PS_DR"
            .Width = 150
            .Width_User = 150
            .Alignment = 0
            .Format = ""
            .Enabled = True
        End With

        ReDim Preserve gGridFrmDOGOVOR_Contract_PS(UBound(gGridFrmDOGOVOR_Contract_PS) + 1)
        i = UBound(gGridFrmDOGOVOR_Contract_PS) - 1
        With gGridFrmDOGOVOR_Contract_PS(i)
            .NPP = i
            .NPP_User = i
            .HeaderText = "Код" & vbNewLine & "страны"
            .HeaderText_User = "Код страны"

            .MappingName = "KODS"
            ' At 52 this is the narrowest visible column in the table.
            .Width = 52
            .Width_User = 52
            .Alignment = 2
            .Format = ""
            .Enabled = True
        End With

        ReDim Preserve gGridFrmDOGOVOR_Contract_PS(UBound(gGridFrmDOGOVOR_Contract_PS) + 1)
        i = UBound(gGridFrmDOGOVOR_Contract_PS) - 1
        With gGridFrmDOGOVOR_Contract_PS(i)
            .NPP = i
            .NPP_User = i
            .HeaderText = "Наименование" & vbNewLine & "иностранного" & vbNewLine & "контрагента"
            .HeaderText_User = "Наименование иностранного контрагента"

            .MappingName = "NAMEP"
            .Width = 160
            .Width_User = 160
            .Alignment = 0
            .Format = ""
            .Enabled = True
        End With

        ReDim Preserve gGridFrmDOGOVOR_Contract_PS(UBound(gGridFrmDOGOVOR_Contract_PS) + 1)
        i = UBound(gGridFrmDOGOVOR_Contract_PS) - 1
        With gGridFrmDOGOVOR_Contract_PS(i)
            .NPP = i
            .NPP_User = i
            .HeaderText = "Условия о сроках" & vbNewLine & "и порядке расчётов" & vbNewLine & "по контракту"
            .HeaderText_User = "Условия о сроках и порядке расчётов по контракту"

            .MappingName = "F1_R61_USL"
            .Width = 150
            .Width_User = 150
            .Alignment = 0
            .Format = ""
            .Enabled = True
        End With

        ReDim Preserve gGridFrmDOGOVOR_Contract_PS(UBound(gGridFrmDOGOVOR_Contract_PS) + 1)
        i = UBound(gGridFrmDOGOVOR_Contract_PS) - 1
        With gGridFrmDOGOVOR_Contract_PS(i)
            .NPP = i
            .NPP_User = i
            .HeaderText = "Срок" & vbNewLine & "(П.6.2.)"
            .HeaderText_User = "Срок (П.6.2.)"

            ' The term field is treated as text with no format string, although its caption refers
            ' to a term.
            .MappingName = "F1_R62_SROK"
            .Width = 80
            .Width_User = 80
            .Alignment = 0
            .Format = ""
            .Enabled = True
        End With

        ReDim Preserve gGridFrmDOGOVOR_Contract_PS(UBound(gGridFrmDOGOVOR_Contract_PS) + 1)
        i = UBound(gGridFrmDOGOVOR_Contract_PS) - 1
        With gGridFrmDOGOVOR_Contract_PS(i)
            .NPP = i
            .NPP_User = i
            .HeaderText = "Дата" & vbNewLine & "оформления" & vbNewLine & "листа 2"
            .HeaderText_User = "Дата оформления листа 2"

            ' Uses the day-only date pattern but is 90 wide, slightly wider than most date
            ' columns.
            .MappingName = "F1_R63_D_LIST2"
            .Width = 90
            .Width_User = 90
            .Alignment = 2
            .Format = "dd.MM.yyyy"
            .Enabled = True
        End With

        ReDim Preserve gGridFrmDOGOVOR_Contract_PS(UBound(gGridFrmDOGOVOR_Contract_PS) + 1)
        i = UBound(gGridFrmDOGOVOR_Contract_PS) - 1
        With gGridFrmDOGOVOR_Contract_PS(i)
            .NPP = i
            .NPP_User = i
            ' This caption has no vbNewLine, so HeaderText and HeaderText_User are identical,
            ' unlike every other visible entry.
            .HeaderText = "Примечания по ПС"
            .HeaderText_User = "Примечания по ПС"

            .MappingName = "PRIM"
            .Width = 117
            .Width_User = 117
            .Alignment = 0
            .Format = ""
            .Enabled = True
        End With



        ReDim Preserve gGridFrmDOGOVOR_Contract_PS(UBound(gGridFrmDOGOVOR_Contract_PS) + 1)
        i = UBound(gGridFrmDOGOVOR_Contract_PS) - 1
        With gGridFrmDOGOVOR_Contract_PS(i)
            .NPP = i
            .NPP_User = i
            .HeaderText = "Признак" & vbNewLine & "проекта" & vbNewLine & "ПС"
            .HeaderText_User = "Признак проекта ПС"

            ' The project flag is centred at width 70, the same size and code as the not-in-use
            ' flag at the end.
            .MappingName = "PRIZ_PROJECT"
            .Width = 70
            .Width_User = 70
            .Alignment = 2
            .Format = ""
            .Enabled = True
        End With


        ReDim Preserve gGridFrmDOGOVOR_Contract_PS(UBound(gGridFrmDOGOVOR_Contract_PS) + 1)
        i = UBound(gGridFrmDOGOVOR_Contract_PS) - 1
        With gGridFrmDOGOVOR_Contract_PS(i)
            .NPP = i
            .NPP_User = i
            .HeaderText = "Полное" & vbNewLine & "наименование" & vbNewLine & "Уполномоченного Банка"
            .HeaderText_User = "Полное наименование Уполномоченного Банка"

            ' Full and short bank names both get width 180. Only the wider file-name column
            ' exceeds them.
            .MappingName = "NAMEB"
            .Width = 180
            .Width_User = 180
            .Alignment = 0
            .Format = ""
            .Enabled = True
        End With


        ReDim Preserve gGridFrmDOGOVOR_Contract_PS(UBound(gGridFrmDOGOVOR_Contract_PS) + 1)
        i = UBound(gGridFrmDOGOVOR_Contract_PS) - 1
        With gGridFrmDOGOVOR_Contract_PS(i)
            .NPP = i
            .NPP_User = i
            .HeaderText = "Краткое" & vbNewLine & "наименование" & vbNewLine & "Уполномоченного Банка"
            .HeaderText_User = "Краткое наименование Уполномоченного Банка"

            .MappingName = "NAMEB_S"
            .Width = 180
            .Width_User = 180
            .Alignment = 0
            .Format = ""
            .Enabled = True
        End With



        ReDim Preserve gGridFrmDOGOVOR_Contract_PS(UBound(gGridFrmDOGOVOR_Contract_PS) + 1)
        i = UBound(gGridFrmDOGOVOR_Contract_PS) - 1
        With gGridFrmDOGOVOR_Contract_PS(i)
            .NPP = i
            .NPP_User = i
            .HeaderText = "Дата" & vbNewLine & "приёма/загрузки" & vbNewLine & "из XML-файла"
            .HeaderText_User = "Дата приёма/загрузки из XML-файла"

            .MappingName = "D_LOAD"
            .Width = 100
            .Width_User = 100
            .Alignment = 2
            ' Unlike the day-only dates, this pattern appends hours and minutes on a 24-hour clock
            ' (HH); D_UNLOAD below uses the same pattern.
            .Format = "dd.MM.yyyy HH:mm"
            .Enabled = True
        End With

        ReDim Preserve gGridFrmDOGOVOR_Contract_PS(UBound(gGridFrmDOGOVOR_Contract_PS) + 1)
        i = UBound(gGridFrmDOGOVOR_Contract_PS) - 1
        With gGridFrmDOGOVOR_Contract_PS(i)
            .NPP = i
            .NPP_User = i
            .HeaderText = "Источник" & vbNewLine & "XML-файла"
            .HeaderText_User = "Источник XML-файла"

            ' The source column is centred text with no format.
            .MappingName = "SRC_LOAD"
            .Width = 90
            .Width_User = 90
            .Alignment = 2
            .Format = ""
            .Enabled = True
        End With

        ReDim Preserve gGridFrmDOGOVOR_Contract_PS(UBound(gGridFrmDOGOVOR_Contract_PS) + 1)
        i = UBound(gGridFrmDOGOVOR_Contract_PS) - 1
        With gGridFrmDOGOVOR_Contract_PS(i)
            .NPP = i
            .NPP_User = i
            .HeaderText = "Дата" & vbNewLine & "передачи" & vbNewLine & "в Банк"
            .HeaderText_User = "Дата передачи в Банк"

            .MappingName = "D_UNLOAD"
            .Width = 100
            .Width_User = 100
            .Alignment = 2
            .Format = "dd.MM.yyyy HH:mm"
            .Enabled = True
        End With

        ReDim Preserve gGridFrmDOGOVOR_Contract_PS(UBound(gGridFrmDOGOVOR_Contract_PS) + 1)
        i = UBound(gGridFrmDOGOVOR_Contract_PS) - 1
        With gGridFrmDOGOVOR_Contract_PS(i)
            .NPP = i
            .NPP_User = i
            .HeaderText = "XML-файл" & vbNewLine & "для передачи" & vbNewLine & "в Банк"
            .HeaderText_User = "XML-файл для передачи в Банк"

            .MappingName = "FILE_UNLOAD"
            ' At 250 this is the widest column in the table.
            .Width = 250
            .Width_User = 250
            .Alignment = 2
            .Format = ""
            .Enabled = True
        End With

        ReDim Preserve gGridFrmDOGOVOR_Contract_PS(UBound(gGridFrmDOGOVOR_Contract_PS) + 1)
        i = UBound(gGridFrmDOGOVOR_Contract_PS) - 1
        With gGridFrmDOGOVOR_Contract_PS(i)
            .NPP = i
            .NPP_User = i
            .HeaderText = "ПС" & vbNewLine & "не" & vbNewLine & "используется"
            .HeaderText_User = "ПС не используется"

            ' PRIZ_NOT_USE is the last entry, at index 32. A column added after this block lands
            ' at index 33, and the spare slot moves to 34.
            .MappingName = "PRIZ_NOT_USE"
            .Width = 70
            .Width_User = 70
            .Alignment = 2
            .Format = ""
            .Enabled = True
        End With

        ' Runs only after every entry exists, so it receives the full array. Any block placed
        ' after this call would add an entry that this call never sees. The string key ties the
        ' stored values to this table, so it must stay unchanged.
        GetIniValuesTSForGrids("FrmDOGOVOR_Contract_PS", gGridFrmDOGOVOR_Contract_PS)

    End Sub

End Module
End Namespace
