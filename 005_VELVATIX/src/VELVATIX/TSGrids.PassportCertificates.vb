' Builds the default column layout for one data grid, keyed "FrmPS_SPR_CONFIRM". Each column
' becomes one record holding a display caption, a one-line caption, the data field name, width,
' alignment, display format and an enabled flag. The only sub first resets the module-level array
' gGridFrmPS_SPR_CONFIRM. It then appends 25 column records in a fixed order, numbering each by
' its position. Last, it hands the finished array and the key to GetIniValuesTSForGrids. Because
' the array is shared module state, code that reads the layout depends on this sub having run
' first.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Namespace VELVATIX
Partial Module TSGrids

    ''' <summary>
    ''' Calling this again gives the same 25 columns, not 50, because the first ReDim cuts the array
    ''' back before anything is appended. Column order, captions and widths are all fixed here, and
    ''' only the final GetIniValuesTSForGrids call receives the array after the defaults are in
    ''' place.
    ''' </summary>
    Public Sub MakeTSForGridFrmPS_SPR_CONFIRM()
        Dim I As Integer
        ' ReDim Preserve to upper bound 0 keeps at most element 0 and drops everything after it;
        ' if the array was Nothing, it creates a one-element array. The first block then
        ' overwrites element 0. Without this step, a repeat call would append the new columns
        ' after the old ones.
        ReDim Preserve gGridFrmPS_SPR_CONFIRM(0)

        I = 0

        ' Each block grows the array by one and then fills UBound - 1, so the newest element
        ' always stays an unfilled spare at the end. First pass: UBound goes from 0 to 1 and I =
        ' 0. After the 25th block the length is 26: slots 0 to 24 hold columns and slot 25 keeps
        ' default values. Code walking the array up to UBound meets that blank entry.
        ReDim Preserve gGridFrmPS_SPR_CONFIRM(UBound(gGridFrmPS_SPR_CONFIRM) + 1)
        I = UBound(gGridFrmPS_SPR_CONFIRM) - 1
        ' NPP and NPP_User both start as the slot index, so the default column order is exactly
        ' the order of these blocks. Inserting or moving a block renumbers every column after it.
        gGridFrmPS_SPR_CONFIRM(I).NPP = I
        gGridFrmPS_SPR_CONFIRM(I).NPP_User = I
        ' Here the caption, the one-line caption and the field name are all the same key name;
        ' only the visible columns further down carry real captions.
        gGridFrmPS_SPR_CONFIRM(I).HeaderText = "RESIDENT_ID"
        gGridFrmPS_SPR_CONFIRM(I).HeaderText_User = "RESIDENT_ID"
        gGridFrmPS_SPR_CONFIRM(I).MappingName = "RESIDENT_ID"
        ' The first four columns (RESIDENT_ID, PS_ID, PD_VBK_ID, PRIZ_138) get width 0 and Enabled
        ' FALSE, while every later column is wider than zero and enabled. These key fields stay in
        ' the layout but take up no width.
        gGridFrmPS_SPR_CONFIRM(I).Width = 0
        gGridFrmPS_SPR_CONFIRM(I).Width_User = 0
        gGridFrmPS_SPR_CONFIRM(I).Alignment = HorizontalAlignment.Left
        gGridFrmPS_SPR_CONFIRM(I).Format = ""
        ' FALSE and TRUE are the ordinary Boolean literals; Visual Basic keywords ignore letter
        ' case.
        gGridFrmPS_SPR_CONFIRM(I).Enabled = FALSE

        ReDim Preserve gGridFrmPS_SPR_CONFIRM(UBound(gGridFrmPS_SPR_CONFIRM) + 1)
        I = UBound(gGridFrmPS_SPR_CONFIRM) - 1
        gGridFrmPS_SPR_CONFIRM(I).NPP = I
        gGridFrmPS_SPR_CONFIRM(I).NPP_User = I
        gGridFrmPS_SPR_CONFIRM(I).HeaderText = "PS_ID"
        gGridFrmPS_SPR_CONFIRM(I).HeaderText_User = "PS_ID"
        gGridFrmPS_SPR_CONFIRM(I).MappingName = "PS_ID"
        gGridFrmPS_SPR_CONFIRM(I).Width = 0
        gGridFrmPS_SPR_CONFIRM(I).Width_User = 0
        gGridFrmPS_SPR_CONFIRM(I).Alignment = HorizontalAlignment.Left
        gGridFrmPS_SPR_CONFIRM(I).Format = ""
        gGridFrmPS_SPR_CONFIRM(I).Enabled = FALSE

        ReDim Preserve gGridFrmPS_SPR_CONFIRM(UBound(gGridFrmPS_SPR_CONFIRM) + 1)
        I = UBound(gGridFrmPS_SPR_CONFIRM) - 1
        gGridFrmPS_SPR_CONFIRM(I).NPP = I
        gGridFrmPS_SPR_CONFIRM(I).NPP_User = I
        gGridFrmPS_SPR_CONFIRM(I).HeaderText = "PD_VBK_ID"
        gGridFrmPS_SPR_CONFIRM(I).HeaderText_User = "PD_VBK_ID"
        gGridFrmPS_SPR_CONFIRM(I).MappingName = "PD_VBK_ID"
        gGridFrmPS_SPR_CONFIRM(I).Width = 0
        gGridFrmPS_SPR_CONFIRM(I).Width_User = 0
        gGridFrmPS_SPR_CONFIRM(I).Alignment = HorizontalAlignment.Left
        gGridFrmPS_SPR_CONFIRM(I).Format = ""
        gGridFrmPS_SPR_CONFIRM(I).Enabled = FALSE

        ReDim Preserve gGridFrmPS_SPR_CONFIRM(UBound(gGridFrmPS_SPR_CONFIRM) + 1)
        I = UBound(gGridFrmPS_SPR_CONFIRM) - 1
        gGridFrmPS_SPR_CONFIRM(I).NPP = I
        gGridFrmPS_SPR_CONFIRM(I).NPP_User = I
        gGridFrmPS_SPR_CONFIRM(I).HeaderText = "PRIZ_138"
        gGridFrmPS_SPR_CONFIRM(I).HeaderText_User = "PRIZ_138"
        gGridFrmPS_SPR_CONFIRM(I).MappingName = "PRIZ_138"
        gGridFrmPS_SPR_CONFIRM(I).Width = 0
        gGridFrmPS_SPR_CONFIRM(I).Width_User = 0
        gGridFrmPS_SPR_CONFIRM(I).Alignment = HorizontalAlignment.Left
        gGridFrmPS_SPR_CONFIRM(I).Format = ""
        gGridFrmPS_SPR_CONFIRM(I).Enabled = FALSE

        ReDim Preserve gGridFrmPS_SPR_CONFIRM(UBound(gGridFrmPS_SPR_CONFIRM) + 1)
        I = UBound(gGridFrmPS_SPR_CONFIRM) - 1
        gGridFrmPS_SPR_CONFIRM(I).NPP = I
        gGridFrmPS_SPR_CONFIRM(I).NPP_User = I
        ' HeaderText puts vbCrLf between words to split the caption over several lines, while
        ' HeaderText_User holds the same words on one line. When a caption is renamed, both
        ' strings have to be changed together.
        gGridFrmPS_SPR_CONFIRM(I).HeaderText = "№" & vbCrLf & "п/п"
        gGridFrmPS_SPR_CONFIRM(I).HeaderText_User = "№ п/п"
        ' MappingName names the data field behind this column. NPP_VBK is a field of the data and
        ' has nothing to do with the NPP index set above, which is 4 for this slot.
        gGridFrmPS_SPR_CONFIRM(I).MappingName = "NPP_VBK"
        ' This is the first visible column, and it is the narrowest apart from the KOR column (30)
        ' further down.
        gGridFrmPS_SPR_CONFIRM(I).Width = 50
        gGridFrmPS_SPR_CONFIRM(I).Width_User = 50
        gGridFrmPS_SPR_CONFIRM(I).Alignment = HorizontalAlignment.Left
        gGridFrmPS_SPR_CONFIRM(I).Format = ""
        gGridFrmPS_SPR_CONFIRM(I).Enabled = TRUE

        ReDim Preserve gGridFrmPS_SPR_CONFIRM(UBound(gGridFrmPS_SPR_CONFIRM) + 1)
        I = UBound(gGridFrmPS_SPR_CONFIRM) - 1
        gGridFrmPS_SPR_CONFIRM(I).NPP = I
        gGridFrmPS_SPR_CONFIRM(I).NPP_User = I
        ' Width and Width_User always start equal. The value here, 170, is the widest of any
        ' column because this caption is the longest three-line one.
        gGridFrmPS_SPR_CONFIRM(I).HeaderText = "Номер" & vbCrLf & "подтверждающего" & vbCrLf & "документа"
        gGridFrmPS_SPR_CONFIRM(I).HeaderText_User = "Номер подтверждающего документа"
        gGridFrmPS_SPR_CONFIRM(I).MappingName = "N_GTD"
        gGridFrmPS_SPR_CONFIRM(I).Width = 170
        gGridFrmPS_SPR_CONFIRM(I).Width_User = 170
        gGridFrmPS_SPR_CONFIRM(I).Alignment = HorizontalAlignment.Left
        gGridFrmPS_SPR_CONFIRM(I).Format = ""
        gGridFrmPS_SPR_CONFIRM(I).Enabled = TRUE

        ReDim Preserve gGridFrmPS_SPR_CONFIRM(UBound(gGridFrmPS_SPR_CONFIRM) + 1)
        I = UBound(gGridFrmPS_SPR_CONFIRM) - 1
        gGridFrmPS_SPR_CONFIRM(I).NPP = I
        gGridFrmPS_SPR_CONFIRM(I).NPP_User = I
        gGridFrmPS_SPR_CONFIRM(I).HeaderText = "Дата" & vbCrLf & "документа"
        gGridFrmPS_SPR_CONFIRM(I).HeaderText_User = "Дата документа"
        gGridFrmPS_SPR_CONFIRM(I).MappingName = "D_DOC"
        gGridFrmPS_SPR_CONFIRM(I).Width = 80
        gGridFrmPS_SPR_CONFIRM(I).Width_User = 80
        ' The alignments follow a pattern: Center for dates and codes, Left for free text and
        ' identifiers, Right for the two amount columns SUMP and SUMK.
        gGridFrmPS_SPR_CONFIRM(I).Alignment = HorizontalAlignment.Center
        ' "dd.MM.yyyy" is a .NET custom date format with a two-digit day and month and a
        ' four-digit year, separated by dots. For example, day 7 of month 9 shows as 07.09
        ' followed by the year.
        gGridFrmPS_SPR_CONFIRM(I).Format = "dd.MM.yyyy"
        gGridFrmPS_SPR_CONFIRM(I).Enabled = TRUE

        ReDim Preserve gGridFrmPS_SPR_CONFIRM(UBound(gGridFrmPS_SPR_CONFIRM) + 1)
        I = UBound(gGridFrmPS_SPR_CONFIRM) - 1
        gGridFrmPS_SPR_CONFIRM(I).NPP = I
        gGridFrmPS_SPR_CONFIRM(I).NPP_User = I
        gGridFrmPS_SPR_CONFIRM(I).HeaderText = "Код" & vbCrLf & "вида" & vbCrLf & "документа"
        gGridFrmPS_SPR_CONFIRM(I).HeaderText_User = "Код вида документа"
        ' The code columns (KODD, VALP, VALK, KODS) all use an empty Format, so their values are
        ' shown as they come, with no conversion.
        gGridFrmPS_SPR_CONFIRM(I).MappingName = "KODD"
        gGridFrmPS_SPR_CONFIRM(I).Width = 80
        gGridFrmPS_SPR_CONFIRM(I).Width_User = 80
        gGridFrmPS_SPR_CONFIRM(I).Alignment = HorizontalAlignment.Center
        gGridFrmPS_SPR_CONFIRM(I).Format = ""
        gGridFrmPS_SPR_CONFIRM(I).Enabled = TRUE

        ReDim Preserve gGridFrmPS_SPR_CONFIRM(UBound(gGridFrmPS_SPR_CONFIRM) + 1)
        I = UBound(gGridFrmPS_SPR_CONFIRM) - 1
        gGridFrmPS_SPR_CONFIRM(I).NPP = I
        gGridFrmPS_SPR_CONFIRM(I).NPP_User = I
        gGridFrmPS_SPR_CONFIRM(I).HeaderText = "Детализация" & vbCrLf & "кода вида" & vbCrLf & "документа"
        gGridFrmPS_SPR_CONFIRM(I).HeaderText_User = "Детализация кода вида документа"
        ' The field name DIRECTION differs from its caption; the caption here is the one that
        ' appears in the grid header.
        gGridFrmPS_SPR_CONFIRM(I).MappingName = "DIRECTION"
        gGridFrmPS_SPR_CONFIRM(I).Width = 90
        gGridFrmPS_SPR_CONFIRM(I).Width_User = 90
        gGridFrmPS_SPR_CONFIRM(I).Alignment = HorizontalAlignment.Left
        gGridFrmPS_SPR_CONFIRM(I).Format = ""
        gGridFrmPS_SPR_CONFIRM(I).Enabled = TRUE

        ReDim Preserve gGridFrmPS_SPR_CONFIRM(UBound(gGridFrmPS_SPR_CONFIRM) + 1)
        I = UBound(gGridFrmPS_SPR_CONFIRM) - 1
        gGridFrmPS_SPR_CONFIRM(I).NPP = I
        gGridFrmPS_SPR_CONFIRM(I).NPP_User = I
        gGridFrmPS_SPR_CONFIRM(I).HeaderText = "Валюта" & vbCrLf & "документа"
        gGridFrmPS_SPR_CONFIRM(I).HeaderText_User = "Валюта документа"
        gGridFrmPS_SPR_CONFIRM(I).MappingName = "VALP"
        gGridFrmPS_SPR_CONFIRM(I).Width = 80
        gGridFrmPS_SPR_CONFIRM(I).Width_User = 80
        gGridFrmPS_SPR_CONFIRM(I).Alignment = HorizontalAlignment.Center
        gGridFrmPS_SPR_CONFIRM(I).Format = ""
        gGridFrmPS_SPR_CONFIRM(I).Enabled = TRUE

        ReDim Preserve gGridFrmPS_SPR_CONFIRM(UBound(gGridFrmPS_SPR_CONFIRM) + 1)
        I = UBound(gGridFrmPS_SPR_CONFIRM) - 1
        gGridFrmPS_SPR_CONFIRM(I).NPP = I
        gGridFrmPS_SPR_CONFIRM(I).NPP_User = I
        ' This column pairs with VALP before it: the amount sits next to its currency, and the
        ' same pattern repeats for VALK and SUMK below.
        gGridFrmPS_SPR_CONFIRM(I).HeaderText = "Сумма" & vbCrLf & "документа"
        gGridFrmPS_SPR_CONFIRM(I).HeaderText_User = "Сумма документа"
        gGridFrmPS_SPR_CONFIRM(I).MappingName = "SUMP"
        gGridFrmPS_SPR_CONFIRM(I).Width = 80
        gGridFrmPS_SPR_CONFIRM(I).Width_User = 80
        gGridFrmPS_SPR_CONFIRM(I).Alignment = HorizontalAlignment.Right
        ' "N2" is the standard numeric format with group separators and exactly two decimals,
        ' rounded. For example, 1234.567 becomes 1,234.57 under the invariant culture; the actual
        ' separators come from the current culture.
        gGridFrmPS_SPR_CONFIRM(I).Format = "N2"
        gGridFrmPS_SPR_CONFIRM(I).Enabled = TRUE

        ReDim Preserve gGridFrmPS_SPR_CONFIRM(UBound(gGridFrmPS_SPR_CONFIRM) + 1)
        I = UBound(gGridFrmPS_SPR_CONFIRM) - 1
        gGridFrmPS_SPR_CONFIRM(I).NPP = I
        gGridFrmPS_SPR_CONFIRM(I).NPP_User = I
        gGridFrmPS_SPR_CONFIRM(I).HeaderText = "Код" & vbCrLf & "валюты" & vbCrLf & "цены контракта"
        gGridFrmPS_SPR_CONFIRM(I).HeaderText_User = "Код валюты цены контракта"
        gGridFrmPS_SPR_CONFIRM(I).MappingName = "VALK"
        gGridFrmPS_SPR_CONFIRM(I).Width = 100
        gGridFrmPS_SPR_CONFIRM(I).Width_User = 100
        gGridFrmPS_SPR_CONFIRM(I).Alignment = HorizontalAlignment.Center
        gGridFrmPS_SPR_CONFIRM(I).Format = ""
        gGridFrmPS_SPR_CONFIRM(I).Enabled = TRUE

        ReDim Preserve gGridFrmPS_SPR_CONFIRM(UBound(gGridFrmPS_SPR_CONFIRM) + 1)
        I = UBound(gGridFrmPS_SPR_CONFIRM) - 1
        gGridFrmPS_SPR_CONFIRM(I).NPP = I
        gGridFrmPS_SPR_CONFIRM(I).NPP_User = I
        gGridFrmPS_SPR_CONFIRM(I).HeaderText = "Сумма" & vbCrLf & "в валюте " & vbCrLf & "цены контракта"
        gGridFrmPS_SPR_CONFIRM(I).HeaderText_User = "Сумма в валюте цены контракта"
        gGridFrmPS_SPR_CONFIRM(I).MappingName = "SUMK"
        gGridFrmPS_SPR_CONFIRM(I).Width = 80
        gGridFrmPS_SPR_CONFIRM(I).Width_User = 80
        gGridFrmPS_SPR_CONFIRM(I).Alignment = HorizontalAlignment.Right
        ' Same format as SUMP, so both amount columns show the same precision.
        gGridFrmPS_SPR_CONFIRM(I).Format = "N2"
        gGridFrmPS_SPR_CONFIRM(I).Enabled = TRUE

        ReDim Preserve gGridFrmPS_SPR_CONFIRM(UBound(gGridFrmPS_SPR_CONFIRM) + 1)
        I = UBound(gGridFrmPS_SPR_CONFIRM) - 1
        gGridFrmPS_SPR_CONFIRM(I).NPP = I
        gGridFrmPS_SPR_CONFIRM(I).NPP_User = I
        gGridFrmPS_SPR_CONFIRM(I).HeaderText = "Признак" & vbCrLf & "поставки"
        gGridFrmPS_SPR_CONFIRM(I).HeaderText_User = "Признак поставки"
        gGridFrmPS_SPR_CONFIRM(I).MappingName = "PRIZ_POST"
        gGridFrmPS_SPR_CONFIRM(I).Width = 70
        gGridFrmPS_SPR_CONFIRM(I).Width_User = 70
        gGridFrmPS_SPR_CONFIRM(I).Alignment = HorizontalAlignment.Center
        gGridFrmPS_SPR_CONFIRM(I).Format = ""
        gGridFrmPS_SPR_CONFIRM(I).Enabled = TRUE

        ReDim Preserve gGridFrmPS_SPR_CONFIRM(UBound(gGridFrmPS_SPR_CONFIRM) + 1)
        I = UBound(gGridFrmPS_SPR_CONFIRM) - 1
        gGridFrmPS_SPR_CONFIRM(I).NPP = I
        gGridFrmPS_SPR_CONFIRM(I).NPP_User = I
        gGridFrmPS_SPR_CONFIRM(I).HeaderText = "Ожидаемый" & vbCrLf & "срок"
        gGridFrmPS_SPR_CONFIRM(I).HeaderText_User = "Ожидаемый срок"
        gGridFrmPS_SPR_CONFIRM(I).MappingName = "D_OZHID"
        gGridFrmPS_SPR_CONFIRM(I).Width = 80
        gGridFrmPS_SPR_CONFIRM(I).Width_User = 80
        gGridFrmPS_SPR_CONFIRM(I).Alignment = HorizontalAlignment.Center
        ' D_OZHID uses the same date-only format as D_DOC, without a time part.
        gGridFrmPS_SPR_CONFIRM(I).Format = "dd.MM.yyyy"
        gGridFrmPS_SPR_CONFIRM(I).Enabled = TRUE

        ReDim Preserve gGridFrmPS_SPR_CONFIRM(UBound(gGridFrmPS_SPR_CONFIRM) + 1)
        I = UBound(gGridFrmPS_SPR_CONFIRM) - 1
        gGridFrmPS_SPR_CONFIRM(I).NPP = I
        gGridFrmPS_SPR_CONFIRM(I).NPP_User = I
        gGridFrmPS_SPR_CONFIRM(I).HeaderText = "Признак" & vbCrLf & "корректировки"
        gGridFrmPS_SPR_CONFIRM(I).HeaderText_User = "Признак корректировки"
        gGridFrmPS_SPR_CONFIRM(I).MappingName = "KOR"
        ' This is the narrowest column (30) even though its caption has two lines.
        gGridFrmPS_SPR_CONFIRM(I).Width = 30
        gGridFrmPS_SPR_CONFIRM(I).Width_User = 30
        gGridFrmPS_SPR_CONFIRM(I).Alignment = HorizontalAlignment.Center
        gGridFrmPS_SPR_CONFIRM(I).Format = ""
        gGridFrmPS_SPR_CONFIRM(I).Enabled = TRUE

        ReDim Preserve gGridFrmPS_SPR_CONFIRM(UBound(gGridFrmPS_SPR_CONFIRM) + 1)
        I = UBound(gGridFrmPS_SPR_CONFIRM) - 1
        gGridFrmPS_SPR_CONFIRM(I).NPP = I
        gGridFrmPS_SPR_CONFIRM(I).NPP_User = I
        gGridFrmPS_SPR_CONFIRM(I).HeaderText = "Код страны" & vbCrLf & "грузоотправителя" & vbCrLf & "(грузополучателя)"
        gGridFrmPS_SPR_CONFIRM(I).HeaderText_User = "Код страны грузоотправителя (грузополучателя)"
        ' The caption spans three lines, but the width stays at the common value of 80.
        gGridFrmPS_SPR_CONFIRM(I).MappingName = "KODS"
        gGridFrmPS_SPR_CONFIRM(I).Width = 80
        gGridFrmPS_SPR_CONFIRM(I).Width_User = 80
        gGridFrmPS_SPR_CONFIRM(I).Alignment = HorizontalAlignment.Center
        gGridFrmPS_SPR_CONFIRM(I).Format = ""
        gGridFrmPS_SPR_CONFIRM(I).Enabled = TRUE

        ReDim Preserve gGridFrmPS_SPR_CONFIRM(UBound(gGridFrmPS_SPR_CONFIRM) + 1)
        I = UBound(gGridFrmPS_SPR_CONFIRM) - 1
        gGridFrmPS_SPR_CONFIRM(I).NPP = I
        gGridFrmPS_SPR_CONFIRM(I).NPP_User = I
        gGridFrmPS_SPR_CONFIRM(I).HeaderText = "Примечание"
        gGridFrmPS_SPR_CONFIRM(I).HeaderText_User = "Примечание"
        gGridFrmPS_SPR_CONFIRM(I).MappingName = "PRIM_VBK"
        gGridFrmPS_SPR_CONFIRM(I).Width = 100
        gGridFrmPS_SPR_CONFIRM(I).Width_User = 100
        gGridFrmPS_SPR_CONFIRM(I).Alignment = HorizontalAlignment.Left
        gGridFrmPS_SPR_CONFIRM(I).Format = ""
        gGridFrmPS_SPR_CONFIRM(I).Enabled = TRUE

        ReDim Preserve gGridFrmPS_SPR_CONFIRM(UBound(gGridFrmPS_SPR_CONFIRM) + 1)
        I = UBound(gGridFrmPS_SPR_CONFIRM) - 1
        gGridFrmPS_SPR_CONFIRM(I).NPP = I
        gGridFrmPS_SPR_CONFIRM(I).NPP_User = I
        gGridFrmPS_SPR_CONFIRM(I).HeaderText = "Регистрационный" & vbCrLf & "номер банка," & vbCrLf & "отразившего данные сведения в ВБК"
        gGridFrmPS_SPR_CONFIRM(I).HeaderText_User = "Регистрационный номер банка, отразившего данные сведения в ВБК"
        ' REGNB and REGNB_KOR share the same width, alignment and format and differ only in
        ' caption and field name.
        gGridFrmPS_SPR_CONFIRM(I).MappingName = "REGNB"
        gGridFrmPS_SPR_CONFIRM(I).Width = 80
        gGridFrmPS_SPR_CONFIRM(I).Width_User = 80
        gGridFrmPS_SPR_CONFIRM(I).Alignment = HorizontalAlignment.Center
        gGridFrmPS_SPR_CONFIRM(I).Format = ""
        gGridFrmPS_SPR_CONFIRM(I).Enabled = TRUE

        ReDim Preserve gGridFrmPS_SPR_CONFIRM(UBound(gGridFrmPS_SPR_CONFIRM) + 1)
        I = UBound(gGridFrmPS_SPR_CONFIRM) - 1
        gGridFrmPS_SPR_CONFIRM(I).NPP = I
        gGridFrmPS_SPR_CONFIRM(I).NPP_User = I
        gGridFrmPS_SPR_CONFIRM(I).HeaderText = "Регистрационный" & vbCrLf & "номер банка," & vbCrLf & "корректировавшего данные сведения в ВБК"
        gGridFrmPS_SPR_CONFIRM(I).HeaderText_User = "Регистрационный номер банка, корректировавшего данные сведения в ВБК"
        gGridFrmPS_SPR_CONFIRM(I).MappingName = "REGNB_KOR"
        gGridFrmPS_SPR_CONFIRM(I).Width = 80
        gGridFrmPS_SPR_CONFIRM(I).Width_User = 80
        gGridFrmPS_SPR_CONFIRM(I).Alignment = HorizontalAlignment.Center
        gGridFrmPS_SPR_CONFIRM(I).Format = ""
        gGridFrmPS_SPR_CONFIRM(I).Enabled = TRUE

        ReDim Preserve gGridFrmPS_SPR_CONFIRM(UBound(gGridFrmPS_SPR_CONFIRM) + 1)
        I = UBound(gGridFrmPS_SPR_CONFIRM) - 1
        gGridFrmPS_SPR_CONFIRM(I).NPP = I
        gGridFrmPS_SPR_CONFIRM(I).NPP_User = I
        gGridFrmPS_SPR_CONFIRM(I).HeaderText = "Не учитывать" & vbCrLf & "в расчёте сальдо/задолженности, оборотов" & vbCrLf & "и не показывать в ВБК"
        gGridFrmPS_SPR_CONFIRM(I).HeaderText_User = "Не учитывать в расчёте сальдо/задолженности, оборотов и не показывать в ВБК"
        ' This column has the longest caption and gets width 130 so the three caption lines have
        ' room.
        gGridFrmPS_SPR_CONFIRM(I).MappingName = "PR_NOT_CALC"
        gGridFrmPS_SPR_CONFIRM(I).Width = 130
        gGridFrmPS_SPR_CONFIRM(I).Width_User = 130
        gGridFrmPS_SPR_CONFIRM(I).Alignment = HorizontalAlignment.Center
        gGridFrmPS_SPR_CONFIRM(I).Format = ""
        gGridFrmPS_SPR_CONFIRM(I).Enabled = TRUE

        ReDim Preserve gGridFrmPS_SPR_CONFIRM(UBound(gGridFrmPS_SPR_CONFIRM) + 1)
        I = UBound(gGridFrmPS_SPR_CONFIRM) - 1
        gGridFrmPS_SPR_CONFIRM(I).NPP = I
        gGridFrmPS_SPR_CONFIRM(I).NPP_User = I
        gGridFrmPS_SPR_CONFIRM(I).HeaderText = "Дата создания" & vbCrLf & "или последней" & vbCrLf & "корректировки записи"
        gGridFrmPS_SPR_CONFIRM(I).HeaderText_User = "Дата создания или последней корректировки записи"
        gGridFrmPS_SPR_CONFIRM(I).MappingName = "DKOR"
        gGridFrmPS_SPR_CONFIRM(I).Width = 100
        gGridFrmPS_SPR_CONFIRM(I).Width_User = 100
        gGridFrmPS_SPR_CONFIRM(I).Alignment = HorizontalAlignment.Center
        ' "dd.MM.yyyy HH:mm" adds the time in 24-hour form to the date, so DKOR and D_LOAD show
        ' hours and minutes. For example, an afternoon time shows as 14:05, not 2:05.
        gGridFrmPS_SPR_CONFIRM(I).Format = "dd.MM.yyyy HH:mm"
        gGridFrmPS_SPR_CONFIRM(I).Enabled = TRUE

        ReDim Preserve gGridFrmPS_SPR_CONFIRM(UBound(gGridFrmPS_SPR_CONFIRM) + 1)
        I = UBound(gGridFrmPS_SPR_CONFIRM) - 1
        gGridFrmPS_SPR_CONFIRM(I).NPP = I
        gGridFrmPS_SPR_CONFIRM(I).NPP_User = I
        gGridFrmPS_SPR_CONFIRM(I).HeaderText = "Дата" & vbCrLf & "приёма/загрузки" & vbCrLf & "из XML-файла"
        gGridFrmPS_SPR_CONFIRM(I).HeaderText_User = "Дата приёма/загрузки из XML-файла"
        gGridFrmPS_SPR_CONFIRM(I).MappingName = "D_LOAD"
        gGridFrmPS_SPR_CONFIRM(I).Width = 100
        gGridFrmPS_SPR_CONFIRM(I).Width_User = 100
        gGridFrmPS_SPR_CONFIRM(I).Alignment = HorizontalAlignment.Center
        gGridFrmPS_SPR_CONFIRM(I).Format = "dd.MM.yyyy HH:mm"
        gGridFrmPS_SPR_CONFIRM(I).Enabled = TRUE

        ReDim Preserve gGridFrmPS_SPR_CONFIRM(UBound(gGridFrmPS_SPR_CONFIRM) + 1)
        I = UBound(gGridFrmPS_SPR_CONFIRM) - 1
        gGridFrmPS_SPR_CONFIRM(I).NPP = I
        gGridFrmPS_SPR_CONFIRM(I).NPP_User = I
        gGridFrmPS_SPR_CONFIRM(I).HeaderText = "Источник" & vbCrLf & "XML-файла"
        gGridFrmPS_SPR_CONFIRM(I).HeaderText_User = "Источник XML-файла"
        ' SRC_LOAD is the only text column among the load-related fields and has no format.
        gGridFrmPS_SPR_CONFIRM(I).MappingName = "SRC_LOAD"
        gGridFrmPS_SPR_CONFIRM(I).Width = 90
        gGridFrmPS_SPR_CONFIRM(I).Width_User = 90
        gGridFrmPS_SPR_CONFIRM(I).Alignment = HorizontalAlignment.Center
        gGridFrmPS_SPR_CONFIRM(I).Format = ""
        gGridFrmPS_SPR_CONFIRM(I).Enabled = TRUE

        ReDim Preserve gGridFrmPS_SPR_CONFIRM(UBound(gGridFrmPS_SPR_CONFIRM) + 1)
        I = UBound(gGridFrmPS_SPR_CONFIRM) - 1
        gGridFrmPS_SPR_CONFIRM(I).NPP = I
        gGridFrmPS_SPR_CONFIRM(I).NPP_User = I
        gGridFrmPS_SPR_CONFIRM(I).HeaderText = "Использовать" & vbCrLf & "в расчётах" & vbCrLf & "по Договору"
        gGridFrmPS_SPR_CONFIRM(I).HeaderText_User = "Использовать в расчётах по Договору"
        ' This is the last column, at slot 24. After it the array has length 26, with the trailing
        ' spare at slot 25.
        gGridFrmPS_SPR_CONFIRM(I).MappingName = "PRIZ_USE_CALC_FOR_DOG"
        gGridFrmPS_SPR_CONFIRM(I).Width = 60
        gGridFrmPS_SPR_CONFIRM(I).Width_User = 60
        gGridFrmPS_SPR_CONFIRM(I).Alignment = HorizontalAlignment.Center
        gGridFrmPS_SPR_CONFIRM(I).Format = ""
        gGridFrmPS_SPR_CONFIRM(I).Enabled = TRUE

        ' Runs only after every default column has been written, so it receives the full layout.
        ' It gets the grid key without the gGrid prefix, together with the array itself.
        GetIniValuesTSForGrids("FrmPS_SPR_CONFIRM", gGridFrmPS_SPR_CONFIRM)
    End Sub

End Module
End Namespace
