' Builds the default column layout for the supporting-documents grid keyed "FrmPD" by filling the
' module-level array gGridFrmPD with one record per column. Each record holds a position (NPP and
' NPP_User), a multi-line caption for the grid and a single-line caption for user-facing lists,
' the data field it binds to, width, alignment, display format and an enabled flag. Records are
' appended in display order, so a block's place in the method is its array index and its column
' number. When every column is set, the finished array goes to GetIniValuesTSForGrids under the
' same key. That call comes last so it receives the whole list.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine

Namespace VELVATIX
Partial Module TSGrids


    ''' <summary>
    ''' Rebuilds gGridFrmPD from scratch on every call instead of adding to an existing layout. The
    ''' array is cut back to one slot, then grown by one slot per column. It takes no arguments and
    ''' returns nothing, so callers read the result from gGridFrmPD afterwards. When it finishes,
    ''' the array holds 61 configured entries at indices 0 to 60. A trailing slot at index 61 is
    ''' filled by no block and keeps its default values.
    ''' </summary>
    Public Sub MakeTSForGridFrmPD()
        'на входе Имена полей из pVBK Пустые ячейки не будем заливать память
        ' Дата документа			D_DOC
        ' Номер подтверждающего документа			N_GTD
        'добавляем / перезаписываем память
        Dim i As Integer = 0


        ' ReDim Preserve down to bounds 0 to 0 drops every element above index 0 left by an
        ' earlier call. If the array was never dimensioned, it creates a one-element array. Index
        ' 0 keeps its old contents, but the first block overwrites each field it sets, so calling
        ' this method twice gives the same layout both times.
        ReDim Preserve gGridFrmPD(0 To 0)

        ' Every block uses the same two steps: raise the upper bound by one, then write to UBound
        ' minus 1, which is the spare slot the previous step left empty. For the first block the
        ' bounds become 0 to 1 and i becomes 0. For the second block they become 0 to 2 and i
        ' becomes 1. The newest slot is therefore always one past the last configured column.
        ReDim Preserve gGridFrmPD(0 To UBound(gGridFrmPD) + 1)
        ' i is derived from the bound and never counted by hand. A block copied without its ReDim
        ' line would overwrite the previous column instead of adding a new one.
        i = UBound(gGridFrmPD) - 1
        ' NPP and NPP_User both start equal to the array index, so the first display order matches
        ' the order of the blocks here. Because i comes from UBound, inserting a block between
        ' existing ones shifts the NPP of every later column by one without editing their code.
        gGridFrmPD(i).NPP = i
        gGridFrmPD(i).NPP_User = i
        ' HeaderText uses vbCrLf to break the grid caption into lines, while HeaderText_User holds
        ' the same words on one line. When renaming a column, keep the two in step.
        gGridFrmPD(i).HeaderText = "Вид" & vbCrLf & "контракта"
        gGridFrmPD(i).HeaderText_User = "Вид контракта"
        ' MappingName is the data field this entry binds to. It is the one text that is distinct
        ' across all 61 entries, because several captions further down repeat.
        gGridFrmPD(i).MappingName = "VID_KONTR_DOG"

        ' Width and Width_User get the same number in every block, so the default width and the
        ' user-side width begin identical.
        gGridFrmPD(i).Width = 60
        gGridFrmPD(i).Width_User = 60
        gGridFrmPD(i).Alignment = HorizontalAlignment.Center
        ' An empty Format means this layout asks for no formatting. Only the date, date-time and
        ' N2 columns set one.
        gGridFrmPD(i).Format = ""
        ' Enabled is True for every column with a non-zero width. Only the zero-width entries
        ' further down set it to False.
        gGridFrmPD(i).Enabled = True
        ReDim Preserve gGridFrmPD(0 To UBound(gGridFrmPD) + 1)
        i = UBound(gGridFrmPD) - 1
        gGridFrmPD(i).NPP = i
        gGridFrmPD(i).NPP_User = i
        gGridFrmPD(i).HeaderText = "Номер" & vbCrLf & "контракта"
        gGridFrmPD(i).HeaderText_User = "Номер контракта"
        gGridFrmPD(i).MappingName = "N_KONTR_DOG"

        ' Contract number is free text, so it is left-aligned and given a wide 150 to fit long
        ' numbers.
        gGridFrmPD(i).Width = 150
        gGridFrmPD(i).Width_User = 150
        gGridFrmPD(i).Alignment = HorizontalAlignment.Left
        gGridFrmPD(i).Format = ""
        gGridFrmPD(i).Enabled = True
        ReDim Preserve gGridFrmPD(0 To UBound(gGridFrmPD) + 1)
        i = UBound(gGridFrmPD) - 1
        gGridFrmPD(i).NPP = i
        gGridFrmPD(i).NPP_User = i
        gGridFrmPD(i).HeaderText = "Дата" & vbCrLf & "контракта"
        gGridFrmPD(i).HeaderText_User = "Дата контракта"
        gGridFrmPD(i).MappingName = "D_KONTR_DOG"

        ' Dates in this layout use width 80 in most places. Wider date columns such as D_PRED_BANK
        ' and D_ACCEPT get 135 to fit their three-line captions.
        gGridFrmPD(i).Width = 80
        gGridFrmPD(i).Width_User = 80
        gGridFrmPD(i).Alignment = HorizontalAlignment.Center
        ' dd.MM.yyyy is a .NET custom date pattern: two-digit day, two-digit month and four-digit
        ' year separated by dots, with no time part. Any time stored in D_KONTR_DOG is not shown.
        gGridFrmPD(i).Format = "dd.MM.yyyy"
        gGridFrmPD(i).Enabled = True
        ReDim Preserve gGridFrmPD(0 To UBound(gGridFrmPD) + 1)
        i = UBound(gGridFrmPD) - 1
        gGridFrmPD(i).NPP = i
        gGridFrmPD(i).NPP_User = i
        ' Two vbCrLf breaks give a three-line caption. The single-line user text joins the same
        ' words with spaces.
        gGridFrmPD(i).HeaderText = "Наименование" & vbCrLf & "иностранного" & vbCrLf & "контрагента по контракту"
        gGridFrmPD(i).HeaderText_User = "Наименование иностранного контрагента по контракту"
        gGridFrmPD(i).MappingName = "NAMEP_DOG"

        gGridFrmPD(i).Width = 200
        gGridFrmPD(i).Width_User = 200
        gGridFrmPD(i).Alignment = HorizontalAlignment.Left
        gGridFrmPD(i).Format = ""
        gGridFrmPD(i).Enabled = True

        ReDim Preserve gGridFrmPD(0 To UBound(gGridFrmPD) + 1)
        i = UBound(gGridFrmPD) - 1
        gGridFrmPD(i).NPP = i
        gGridFrmPD(i).NPP_User = i
        gGridFrmPD(i).HeaderText = "Номер " & vbCrLf & "Паспорта сделки"
        gGridFrmPD(i).HeaderText_User = "Номер Паспорта сделки"
        gGridFrmPD(i).MappingName = "N_PS"

        gGridFrmPD(i).Width = 150
        gGridFrmPD(i).Width_User = 150
        ' N_PS holds a number as text, yet it is right-aligned, unlike N_KONTR_DOG and N_GTD,
        ' which are left-aligned.
        gGridFrmPD(i).Alignment = HorizontalAlignment.Right
        gGridFrmPD(i).Format = ""
        gGridFrmPD(i).Enabled = True

        ReDim Preserve gGridFrmPD(0 To UBound(gGridFrmPD) + 1)
        i = UBound(gGridFrmPD) - 1
        gGridFrmPD(i).NPP = i
        gGridFrmPD(i).NPP_User = i
        gGridFrmPD(i).HeaderText = "№ " & vbCrLf & "справки"
        gGridFrmPD(i).HeaderText_User = "№ справки"
        ' SPR_ID and its bank-side twin SPR_ID_BANK both use width 50 and centring, so the two
        ' certificate numbers line up alike.
        gGridFrmPD(i).MappingName = "SPR_ID"

        gGridFrmPD(i).Width = 50
        gGridFrmPD(i).Width_User = 50
        gGridFrmPD(i).Alignment = HorizontalAlignment.Center
        gGridFrmPD(i).Format = ""
        gGridFrmPD(i).Enabled = True


        ReDim Preserve gGridFrmPD(0 To UBound(gGridFrmPD) + 1)
        i = UBound(gGridFrmPD) - 1
        gGridFrmPD(i).NPP = i
        gGridFrmPD(i).NPP_User = i
        gGridFrmPD(i).HeaderText = "Дата" & vbCrLf & "справки"
        gGridFrmPD(i).HeaderText_User = "Дата справки"
        ' D_PRED is captioned as the certificate date. The date the certificate is presented to
        ' the bank is the separate D_PRED_BANK column further down.
        gGridFrmPD(i).MappingName = "D_PRED"

        gGridFrmPD(i).Width = 75
        gGridFrmPD(i).Width_User = 75
        gGridFrmPD(i).Alignment = HorizontalAlignment.Center
        gGridFrmPD(i).Format = "dd.MM.yyyy"
        gGridFrmPD(i).Enabled = True

        'Добавляем новое поле NPP
        ReDim Preserve gGridFrmPD(0 To UBound(gGridFrmPD) + 1)
        i = UBound(gGridFrmPD) - 1
        gGridFrmPD(i).NPP = i
        gGridFrmPD(i).NPP_User = i
        gGridFrmPD(i).HeaderText = "№ " & vbCrLf & "строки" & vbCrLf & "в справке"
        gGridFrmPD(i).HeaderText_User = "№ строки в справке"
        ' This grid column binds a data field that happens to be named NPP, the row number inside
        ' the certificate. It is unrelated to the NPP member of the layout record, which holds
        ' this column's position.
        gGridFrmPD(i).MappingName = "NPP"

        gGridFrmPD(i).Width = 50
        gGridFrmPD(i).Width_User = 50
        gGridFrmPD(i).Alignment = HorizontalAlignment.Center
        gGridFrmPD(i).Format = ""
        gGridFrmPD(i).Enabled = True
        'Добавляем новое поле KODD
        ReDim Preserve gGridFrmPD(0 To UBound(gGridFrmPD) + 1)
        i = UBound(gGridFrmPD) - 1
        gGridFrmPD(i).NPP = i
        gGridFrmPD(i).NPP_User = i
        gGridFrmPD(i).HeaderText = "Код" & vbCrLf & "вида" & vbCrLf & "документа"
        gGridFrmPD(i).HeaderText_User = "Код вида документа"
        ' KODD carries the document-kind code, and DIRECTION in the next block carries its detail.
        ' They are kept adjacent so the code and its detail sit side by side.
        gGridFrmPD(i).MappingName = "KODD"

        gGridFrmPD(i).Width = 80
        gGridFrmPD(i).Width_User = 80
        gGridFrmPD(i).Alignment = HorizontalAlignment.Center
        gGridFrmPD(i).Format = ""
        gGridFrmPD(i).Enabled = True
        'Добавляем новое поле DIRECTION
        ReDim Preserve gGridFrmPD(0 To UBound(gGridFrmPD) + 1)
        i = UBound(gGridFrmPD) - 1
        gGridFrmPD(i).NPP = i
        gGridFrmPD(i).NPP_User = i
        gGridFrmPD(i).HeaderText = "Детализация" & vbCrLf & "кода вида" & vbCrLf & "документа"
        gGridFrmPD(i).HeaderText_User = "Детализация кода вида документа"
        gGridFrmPD(i).MappingName = "DIRECTION"

        gGridFrmPD(i).Width = 90
        gGridFrmPD(i).Width_User = 90
        gGridFrmPD(i).Alignment = HorizontalAlignment.Left
        gGridFrmPD(i).Format = ""
        gGridFrmPD(i).Enabled = True

        'Добавляем новое поле D_DOC
        ReDim Preserve gGridFrmPD(0 To UBound(gGridFrmPD) + 1)
        i = UBound(gGridFrmPD) - 1
        gGridFrmPD(i).NPP = i
        gGridFrmPD(i).NPP_User = i
        gGridFrmPD(i).HeaderText = "Дата" & vbCrLf & "документа"
        gGridFrmPD(i).HeaderText_User = "Дата документа"
        gGridFrmPD(i).MappingName = "D_DOC"

        gGridFrmPD(i).Width = 80
        gGridFrmPD(i).Width_User = 80
        gGridFrmPD(i).Alignment = HorizontalAlignment.Center
        gGridFrmPD(i).Format = "dd.MM.yyyy"
        gGridFrmPD(i).Enabled = True
        'Добавляем новое поле N_GTD
        ReDim Preserve gGridFrmPD(0 To UBound(gGridFrmPD) + 1)
        i = UBound(gGridFrmPD) - 1
        gGridFrmPD(i).NPP = i
        gGridFrmPD(i).NPP_User = i
        gGridFrmPD(i).HeaderText = "Номер" & vbCrLf & "подтверждающего" & vbCrLf & "документа"
        gGridFrmPD(i).HeaderText_User = "Номер подтверждающего документа"
        ' N_GTD is one of the two fields the opening comment lists as input. It is left-aligned at
        ' width 170, wider than most text columns.
        gGridFrmPD(i).MappingName = "N_GTD"

        gGridFrmPD(i).Width = 170
        gGridFrmPD(i).Width_User = 170
        gGridFrmPD(i).Alignment = HorizontalAlignment.Left
        gGridFrmPD(i).Format = ""
        gGridFrmPD(i).Enabled = True
        'Добавляем новое поле VALP
        ReDim Preserve gGridFrmPD(0 To UBound(gGridFrmPD) + 1)
        i = UBound(gGridFrmPD) - 1
        gGridFrmPD(i).NPP = i
        gGridFrmPD(i).NPP_User = i
        gGridFrmPD(i).HeaderText = "Валюта" & vbCrLf & "документа"
        gGridFrmPD(i).HeaderText_User = "Валюта документа"
        gGridFrmPD(i).MappingName = "VALP"

        gGridFrmPD(i).Width = 80
        gGridFrmPD(i).Width_User = 80
        gGridFrmPD(i).Alignment = HorizontalAlignment.Center
        gGridFrmPD(i).Format = ""
        gGridFrmPD(i).Enabled = True
        'Добавляем новое поле SUMP
        ReDim Preserve gGridFrmPD(0 To UBound(gGridFrmPD) + 1)
        i = UBound(gGridFrmPD) - 1
        gGridFrmPD(i).NPP = i
        gGridFrmPD(i).NPP_User = i
        gGridFrmPD(i).HeaderText = "Сумма" & vbCrLf & "документа"
        gGridFrmPD(i).HeaderText_User = "Сумма документа"
        ' N2 shows a number with group separators and exactly two decimals, using the current
        ' culture's separators. For example, 1234.5 shows as 1,234.50 under an English culture,
        ' and with a space group separator and a comma decimal under a Russian culture.
        gGridFrmPD(i).MappingName = "SUMP"

        gGridFrmPD(i).Width = 80
        gGridFrmPD(i).Width_User = 80
        gGridFrmPD(i).Alignment = HorizontalAlignment.Right
        gGridFrmPD(i).Format = "N2"
        gGridFrmPD(i).Enabled = True
        'Добавляем новое поле SUMK
        ReDim Preserve gGridFrmPD(0 To UBound(gGridFrmPD) + 1)
        i = UBound(gGridFrmPD) - 1
        gGridFrmPD(i).NPP = i
        gGridFrmPD(i).NPP_User = i
        gGridFrmPD(i).HeaderText = "Сумма" & vbCrLf & "в валюте " & vbCrLf & "цены контракта"
        gGridFrmPD(i).HeaderText_User = "Сумма в валюте цены контракта"
        ' SUMK is the amount restated in the contract-price currency. It uses the same right
        ' alignment and N2 as SUMP, so the two amounts compare column to column.
        gGridFrmPD(i).MappingName = "SUMK"

        gGridFrmPD(i).Width = 80
        gGridFrmPD(i).Width_User = 80
        gGridFrmPD(i).Alignment = HorizontalAlignment.Right
        gGridFrmPD(i).Format = "N2"
        gGridFrmPD(i).Enabled = True
        'Добавляем новое поле KKURS
        ReDim Preserve gGridFrmPD(0 To UBound(gGridFrmPD) + 1)
        i = UBound(gGridFrmPD) - 1
        gGridFrmPD(i).NPP = i
        gGridFrmPD(i).NPP_User = i
        gGridFrmPD(i).HeaderText = "Кросс-курс"
        gGridFrmPD(i).HeaderText_User = "Кросс-курс"
        ' The cross-rate gets no N2 format. Unlike the amounts around it, its decimal places are
        ' not fixed at two by this layout.
        gGridFrmPD(i).MappingName = "KKURS"

        gGridFrmPD(i).Width = 80
        gGridFrmPD(i).Width_User = 80
        gGridFrmPD(i).Alignment = HorizontalAlignment.Right
        gGridFrmPD(i).Format = ""
        gGridFrmPD(i).Enabled = True

        'Добавляем новое поле KOR
        ReDim Preserve gGridFrmPD(0 To UBound(gGridFrmPD) + 1)
        i = UBound(gGridFrmPD) - 1
        gGridFrmPD(i).NPP = i
        gGridFrmPD(i).NPP_User = i
        gGridFrmPD(i).HeaderText = "Признак" & vbCrLf & "корректировки"
        gGridFrmPD(i).HeaderText_User = "Признак корректировки"
        gGridFrmPD(i).MappingName = "KOR"

        ' At 30, KOR is the narrowest column with a non-zero width, leaving room only for a short
        ' correction mark.
        gGridFrmPD(i).Width = 30
        gGridFrmPD(i).Width_User = 30
        gGridFrmPD(i).Alignment = HorizontalAlignment.Center
        gGridFrmPD(i).Format = ""
        gGridFrmPD(i).Enabled = True
        'Добавляем новое поле VALK
        ReDim Preserve gGridFrmPD(0 To UBound(gGridFrmPD) + 1)
        i = UBound(gGridFrmPD) - 1
        gGridFrmPD(i).NPP = i
        gGridFrmPD(i).NPP_User = i
        gGridFrmPD(i).HeaderText = "Код" & vbCrLf & "валюты" & vbCrLf & "цены контракта"
        gGridFrmPD(i).HeaderText_User = "Код валюты цены контракта"
        ' VALK, the contract-price currency code, comes after KOR rather than next to VALP.
        ' Because positions follow block order, it appears there in the default layout.
        gGridFrmPD(i).MappingName = "VALK"

        gGridFrmPD(i).Width = 100
        gGridFrmPD(i).Width_User = 100
        gGridFrmPD(i).Alignment = HorizontalAlignment.Center
        gGridFrmPD(i).Format = ""
        gGridFrmPD(i).Enabled = True
        'Добавляем новое поле TYPE
        ReDim Preserve gGridFrmPD(0 To UBound(gGridFrmPD) + 1)
        i = UBound(gGridFrmPD) - 1
        gGridFrmPD(i).NPP = i
        gGridFrmPD(i).NPP_User = i
        gGridFrmPD(i).HeaderText = "Детализация" & vbCrLf & "смешанного" & vbCrLf & "контракта"
        gGridFrmPD(i).HeaderText_User = "Детализация смешанного контракта"
        ' TYPE binds a field whose name is a common keyword. Only the MappingName text refers to
        ' it here, so nothing in this method depends on how it is quoted elsewhere.
        gGridFrmPD(i).MappingName = "TYPE"

        gGridFrmPD(i).Width = 90
        gGridFrmPD(i).Width_User = 90
        gGridFrmPD(i).Alignment = HorizontalAlignment.Left
        gGridFrmPD(i).Format = ""
        gGridFrmPD(i).Enabled = True
        'Добавляем новое поле PRIZ_POST
        ReDim Preserve gGridFrmPD(0 To UBound(gGridFrmPD) + 1)
        i = UBound(gGridFrmPD) - 1
        gGridFrmPD(i).NPP = i
        gGridFrmPD(i).NPP_User = i
        gGridFrmPD(i).HeaderText = "Признак" & vbCrLf & "поставки"
        gGridFrmPD(i).HeaderText_User = "Признак поставки"
        gGridFrmPD(i).MappingName = "PRIZ_POST"

        gGridFrmPD(i).Width = 70
        gGridFrmPD(i).Width_User = 70
        gGridFrmPD(i).Alignment = HorizontalAlignment.Center
        gGridFrmPD(i).Format = ""
        gGridFrmPD(i).Enabled = True
        'Добавляем новое поле D_OZHID
        ReDim Preserve gGridFrmPD(0 To UBound(gGridFrmPD) + 1)
        i = UBound(gGridFrmPD) - 1
        gGridFrmPD(i).NPP = i
        gGridFrmPD(i).NPP_User = i
        gGridFrmPD(i).HeaderText = "Ожидаемый" & vbCrLf & "срок"
        gGridFrmPD(i).HeaderText_User = "Ожидаемый срок"
        gGridFrmPD(i).MappingName = "D_OZHID"

        gGridFrmPD(i).Width = 80
        gGridFrmPD(i).Width_User = 80
        gGridFrmPD(i).Alignment = HorizontalAlignment.Center
        ' The expected-term date follows the same dd.MM.yyyy pattern as the other pure dates.
        gGridFrmPD(i).Format = "dd.MM.yyyy"
        gGridFrmPD(i).Enabled = True
        'Добавляем новое поле KODS
        ReDim Preserve gGridFrmPD(0 To UBound(gGridFrmPD) + 1)
        i = UBound(gGridFrmPD) - 1
        gGridFrmPD(i).NPP = i
        gGridFrmPD(i).NPP_User = i
        gGridFrmPD(i).HeaderText = "Код страны" & vbCrLf & "грузоотправителя" & vbCrLf & "(грузополучателя)"
        gGridFrmPD(i).HeaderText_User = "Код страны грузоотправителя (грузополучателя)"
        gGridFrmPD(i).MappingName = "KODS"

        gGridFrmPD(i).Width = 80
        gGridFrmPD(i).Width_User = 80
        gGridFrmPD(i).Alignment = HorizontalAlignment.Center
        gGridFrmPD(i).Format = ""
        gGridFrmPD(i).Enabled = True
        'Добавляем новое поле PRIM_VBK
        ReDim Preserve gGridFrmPD(0 To UBound(gGridFrmPD) + 1)
        i = UBound(gGridFrmPD) - 1
        gGridFrmPD(i).NPP = i
        gGridFrmPD(i).NPP_User = i
        gGridFrmPD(i).HeaderText = "Примечание" & vbCrLf & "(для ВБК и СПД)"
        gGridFrmPD(i).HeaderText_User = "Примечание (для ВБК и СПД)"
        ' Two note columns exist: PRIM_VBK, captioned as the note for VBK and SPD, and the general
        ' PRIM in the next block. They bind different fields and have equal width 100.
        gGridFrmPD(i).MappingName = "PRIM_VBK"

        gGridFrmPD(i).Width = 100
        gGridFrmPD(i).Width_User = 100
        gGridFrmPD(i).Alignment = HorizontalAlignment.Left
        gGridFrmPD(i).Format = ""
        gGridFrmPD(i).Enabled = True
        'Добавляем новое поле PRIM
        ReDim Preserve gGridFrmPD(0 To UBound(gGridFrmPD) + 1)
        i = UBound(gGridFrmPD) - 1
        gGridFrmPD(i).NPP = i
        gGridFrmPD(i).NPP_User = i
        gGridFrmPD(i).HeaderText = "Примечание"
        gGridFrmPD(i).HeaderText_User = "Примечание"
        gGridFrmPD(i).MappingName = "PRIM"

        gGridFrmPD(i).Width = 100
        gGridFrmPD(i).Width_User = 100
        gGridFrmPD(i).Alignment = HorizontalAlignment.Left
        gGridFrmPD(i).Format = ""
        gGridFrmPD(i).Enabled = True
        'Добавляем новое поле KONTR_SROK
        ReDim Preserve gGridFrmPD(0 To UBound(gGridFrmPD) + 1)
        i = UBound(gGridFrmPD) - 1
        gGridFrmPD(i).NPP = i
        gGridFrmPD(i).NPP_User = i
        gGridFrmPD(i).HeaderText = "Контрактный" & vbCrLf & "срок" & vbCrLf & "по ПД"
        gGridFrmPD(i).HeaderText_User = "Контрактный срок по ПД"
        gGridFrmPD(i).MappingName = "KONTR_SROK"

        gGridFrmPD(i).Width = 150
        gGridFrmPD(i).Width_User = 150
        gGridFrmPD(i).Alignment = HorizontalAlignment.Left
        gGridFrmPD(i).Format = ""
        gGridFrmPD(i).Enabled = True
        'Добавляем новое поле OT_UCH_NUMBER
        ReDim Preserve gGridFrmPD(0 To UBound(gGridFrmPD) + 1)
        i = UBound(gGridFrmPD) - 1
        gGridFrmPD(i).NPP = i
        gGridFrmPD(i).NPP_User = i
        gGridFrmPD(i).HeaderText = "Учётный" & vbCrLf & "номер" & vbCrLf & "(ОТ)"
        gGridFrmPD(i).HeaderText_User = "Учётный номер (ОТ)"
        ' The OT_ columns from here through OT_PRIM form one group, and each caption ends in (ОТ).
        ' All of them are visible and left-aligned except OT_VES, the quantity.
        gGridFrmPD(i).MappingName = "OT_UCH_NUMBER"

        gGridFrmPD(i).Width = 70
        gGridFrmPD(i).Width_User = 70
        gGridFrmPD(i).Alignment = HorizontalAlignment.Left
        gGridFrmPD(i).Format = ""
        gGridFrmPD(i).Enabled = True
        'Добавляем новое поле OT_NAME_TOV
        ReDim Preserve gGridFrmPD(0 To UBound(gGridFrmPD) + 1)
        i = UBound(gGridFrmPD) - 1
        gGridFrmPD(i).NPP = i
        gGridFrmPD(i).NPP_User = i
        gGridFrmPD(i).HeaderText = "Наименование" & vbCrLf & "товара" & vbCrLf & "(ОТ)"
        gGridFrmPD(i).HeaderText_User = "Наименование товара (ОТ)"
        gGridFrmPD(i).MappingName = "OT_NAME_TOV"

        gGridFrmPD(i).Width = 150
        gGridFrmPD(i).Width_User = 150
        gGridFrmPD(i).Alignment = HorizontalAlignment.Left
        gGridFrmPD(i).Format = ""
        gGridFrmPD(i).Enabled = True
        'Добавляем новое поле OT_VES
        ReDim Preserve gGridFrmPD(0 To UBound(gGridFrmPD) + 1)
        i = UBound(gGridFrmPD) - 1
        gGridFrmPD(i).NPP = i
        gGridFrmPD(i).NPP_User = i
        gGridFrmPD(i).HeaderText = "Количество" & vbCrLf & "(ОТ)"
        gGridFrmPD(i).HeaderText_User = "Количество (ОТ)"
        gGridFrmPD(i).MappingName = "OT_VES"

        gGridFrmPD(i).Width = 80
        gGridFrmPD(i).Width_User = 80
        gGridFrmPD(i).Alignment = HorizontalAlignment.Right
        ' OT_VES is the only entry of the OT_ group with N2 and right alignment, so quantities
        ' show two decimals like the amounts.
        gGridFrmPD(i).Format = "N2"
        gGridFrmPD(i).Enabled = True
        'Добавляем новое поле OT_ED_IZM
        ReDim Preserve gGridFrmPD(0 To UBound(gGridFrmPD) + 1)
        i = UBound(gGridFrmPD) - 1
        gGridFrmPD(i).NPP = i
        gGridFrmPD(i).NPP_User = i
        gGridFrmPD(i).HeaderText = "Единица" & vbCrLf & "измерения" & vbCrLf & "(ОТ)"
        gGridFrmPD(i).HeaderText_User = "Единица измерения (ОТ)"
        gGridFrmPD(i).MappingName = "OT_ED_IZM"

        gGridFrmPD(i).Width = 80
        gGridFrmPD(i).Width_User = 80
        gGridFrmPD(i).Alignment = HorizontalAlignment.Left
        gGridFrmPD(i).Format = ""
        gGridFrmPD(i).Enabled = True
        'Добавляем новое поле OT_KOD_TNVED
        ReDim Preserve gGridFrmPD(0 To UBound(gGridFrmPD) + 1)
        i = UBound(gGridFrmPD) - 1
        gGridFrmPD(i).NPP = i
        gGridFrmPD(i).NPP_User = i
        gGridFrmPD(i).HeaderText = "Код" & vbCrLf & "ТН ВЭД" & vbCrLf & "(ОТ)"
        gGridFrmPD(i).HeaderText_User = "Код ТН ВЭД (ОТ)"
        ' The commodity code is kept as left-aligned text with no Format, so leading zeros in the
        ' stored value are not stripped by this layout.
        gGridFrmPD(i).MappingName = "OT_KOD_TNVED"

        gGridFrmPD(i).Width = 100
        gGridFrmPD(i).Width_User = 100
        gGridFrmPD(i).Alignment = HorizontalAlignment.Left
        gGridFrmPD(i).Format = ""
        gGridFrmPD(i).Enabled = True
        'Добавляем новое поле OT_OS_OTM
        ReDim Preserve gGridFrmPD(0 To UBound(gGridFrmPD) + 1)
        i = UBound(gGridFrmPD) - 1
        gGridFrmPD(i).NPP = i
        gGridFrmPD(i).NPP_User = i
        gGridFrmPD(i).HeaderText = "Особые" & vbCrLf & "отметки" & vbCrLf & "(ОТ)"
        gGridFrmPD(i).HeaderText_User = "Особые отметки (ОТ)"
        gGridFrmPD(i).MappingName = "OT_OS_OTM"

        gGridFrmPD(i).Width = 160
        gGridFrmPD(i).Width_User = 160
        gGridFrmPD(i).Alignment = HorizontalAlignment.Left
        gGridFrmPD(i).Format = ""
        gGridFrmPD(i).Enabled = True
        'Добавляем новое поле OT_PRIM
        ReDim Preserve gGridFrmPD(0 To UBound(gGridFrmPD) + 1)
        i = UBound(gGridFrmPD) - 1
        gGridFrmPD(i).NPP = i
        gGridFrmPD(i).NPP_User = i
        gGridFrmPD(i).HeaderText = "Примечание" & vbCrLf & "(ОТ)"
        gGridFrmPD(i).HeaderText_User = "Примечание (ОТ)"
        gGridFrmPD(i).MappingName = "OT_PRIM"

        gGridFrmPD(i).Width = 160
        gGridFrmPD(i).Width_User = 160
        gGridFrmPD(i).Alignment = HorizontalAlignment.Left
        gGridFrmPD(i).Format = ""
        gGridFrmPD(i).Enabled = True
        'Добавляем новое поле D_PRED_BANK
        ReDim Preserve gGridFrmPD(0 To UBound(gGridFrmPD) + 1)
        i = UBound(gGridFrmPD) - 1
        gGridFrmPD(i).NPP = i
        gGridFrmPD(i).NPP_User = i
        gGridFrmPD(i).HeaderText = "Дата" & vbCrLf & "представления" & vbCrLf & "справки в Банк"
        gGridFrmPD(i).HeaderText_User = "Дата представления справки в Банк"
        ' D_PRED_BANK and D_ACCEPT, the next block, have three-line captions and the widest date
        ' width, 135.
        gGridFrmPD(i).MappingName = "D_PRED_BANK"

        gGridFrmPD(i).Width = 135
        gGridFrmPD(i).Width_User = 135
        gGridFrmPD(i).Alignment = HorizontalAlignment.Center
        gGridFrmPD(i).Format = "dd.MM.yyyy"
        gGridFrmPD(i).Enabled = True
        'Добавляем новое поле D_ACCEPT
        ReDim Preserve gGridFrmPD(0 To UBound(gGridFrmPD) + 1)
        i = UBound(gGridFrmPD) - 1
        gGridFrmPD(i).NPP = i
        gGridFrmPD(i).NPP_User = i
        gGridFrmPD(i).HeaderText = "Дата" & vbCrLf & "принятия" & vbCrLf & "справки"
        gGridFrmPD(i).HeaderText_User = "Дата принятия справки"
        gGridFrmPD(i).MappingName = "D_ACCEPT"

        gGridFrmPD(i).Width = 135
        gGridFrmPD(i).Width_User = 135
        gGridFrmPD(i).Alignment = HorizontalAlignment.Center
        gGridFrmPD(i).Format = "dd.MM.yyyy"
        gGridFrmPD(i).Enabled = True
        'Добавляем новое поле FIO_BANK
        ReDim Preserve gGridFrmPD(0 To UBound(gGridFrmPD) + 1)
        i = UBound(gGridFrmPD) - 1
        gGridFrmPD(i).NPP = i
        gGridFrmPD(i).NPP_User = i
        ' From here the signatory columns come in pairs that share one caption: FIO_BANK with
        ' DOL_BANK, FIO_RES_1 with DOL_RES_1, and FIO_RES_2 with DOL_RES_2. A lookup by HeaderText
        ' would find two entries, so use MappingName to tell them apart.
        gGridFrmPD(i).HeaderText = "Уполномоченное лицо банка"
        gGridFrmPD(i).HeaderText_User = "Уполномоченное лицо банка"
        gGridFrmPD(i).MappingName = "FIO_BANK"

        ' Width 0 together with Enabled False means the entry still binds its field and keeps its
        ' slot and NPP, but has no width in the default layout. The same pair of settings is used
        ' for the other five signatory fields and for RESIDENT_ID, PS_ID, PD_ID and PRIZ_138, ten
        ' entries in all.
        gGridFrmPD(i).Width = 0
        gGridFrmPD(i).Width_User = 0
        gGridFrmPD(i).Alignment = HorizontalAlignment.Left
        gGridFrmPD(i).Format = ""
        gGridFrmPD(i).Enabled = False
        'Добавляем новое поле DOL_BANK
        ReDim Preserve gGridFrmPD(0 To UBound(gGridFrmPD) + 1)
        i = UBound(gGridFrmPD) - 1
        gGridFrmPD(i).NPP = i
        gGridFrmPD(i).NPP_User = i
        gGridFrmPD(i).HeaderText = "Уполномоченное лицо банка"
        gGridFrmPD(i).HeaderText_User = "Уполномоченное лицо банка"
        gGridFrmPD(i).MappingName = "DOL_BANK"

        gGridFrmPD(i).Width = 0
        gGridFrmPD(i).Width_User = 0
        gGridFrmPD(i).Alignment = HorizontalAlignment.Left
        gGridFrmPD(i).Format = ""
        gGridFrmPD(i).Enabled = False
        'Добавляем новое поле FIO_RES_1
        ReDim Preserve gGridFrmPD(0 To UBound(gGridFrmPD) + 1)
        i = UBound(gGridFrmPD) - 1
        gGridFrmPD(i).NPP = i
        gGridFrmPD(i).NPP_User = i
        gGridFrmPD(i).HeaderText = "Уполномоченное лицо резидента, наделённое правом первой подписи"
        gGridFrmPD(i).HeaderText_User = "Уполномоченное лицо резидента, наделённое правом первой подписи"
        gGridFrmPD(i).MappingName = "FIO_RES_1"

        gGridFrmPD(i).Width = 0
        gGridFrmPD(i).Width_User = 0
        gGridFrmPD(i).Alignment = HorizontalAlignment.Left
        gGridFrmPD(i).Format = ""
        gGridFrmPD(i).Enabled = False
        'Добавляем новое поле DOL_RES_1
        ReDim Preserve gGridFrmPD(0 To UBound(gGridFrmPD) + 1)
        i = UBound(gGridFrmPD) - 1
        gGridFrmPD(i).NPP = i
        gGridFrmPD(i).NPP_User = i
        gGridFrmPD(i).HeaderText = "Уполномоченное лицо резидента, наделённое правом первой подписи"
        gGridFrmPD(i).HeaderText_User = "Уполномоченное лицо резидента, наделённое правом первой подписи"
        gGridFrmPD(i).MappingName = "DOL_RES_1"

        gGridFrmPD(i).Width = 0
        gGridFrmPD(i).Width_User = 0
        gGridFrmPD(i).Alignment = HorizontalAlignment.Left
        gGridFrmPD(i).Format = ""
        gGridFrmPD(i).Enabled = False
        'Добавляем новое поле FIO_RES_2
        ReDim Preserve gGridFrmPD(0 To UBound(gGridFrmPD) + 1)
        i = UBound(gGridFrmPD) - 1
        gGridFrmPD(i).NPP = i
        gGridFrmPD(i).NPP_User = i
        gGridFrmPD(i).HeaderText = "Уполномоченное лицо резидента, наделённое правом второй подписи"
        gGridFrmPD(i).HeaderText_User = "Уполномоченное лицо резидента, наделённое правом второй подписи"
        gGridFrmPD(i).MappingName = "FIO_RES_2"

        gGridFrmPD(i).Width = 0
        gGridFrmPD(i).Width_User = 0
        gGridFrmPD(i).Alignment = HorizontalAlignment.Left
        gGridFrmPD(i).Format = ""
        gGridFrmPD(i).Enabled = False
        'Добавляем новое поле DOL_RES_2
        ReDim Preserve gGridFrmPD(0 To UBound(gGridFrmPD) + 1)
        i = UBound(gGridFrmPD) - 1
        gGridFrmPD(i).NPP = i
        gGridFrmPD(i).NPP_User = i
        gGridFrmPD(i).HeaderText = "Уполномоченное лицо резидента, наделённое правом второй подписи"
        gGridFrmPD(i).HeaderText_User = "Уполномоченное лицо резидента, наделённое правом второй подписи"
        gGridFrmPD(i).MappingName = "DOL_RES_2"

        gGridFrmPD(i).Width = 0
        gGridFrmPD(i).Width_User = 0
        gGridFrmPD(i).Alignment = HorizontalAlignment.Left
        gGridFrmPD(i).Format = ""
        gGridFrmPD(i).Enabled = False
        'Добавляем новое поле RESIDENT_ID
        ReDim Preserve gGridFrmPD(0 To UBound(gGridFrmPD) + 1)
        i = UBound(gGridFrmPD) - 1
        gGridFrmPD(i).NPP = i
        gGridFrmPD(i).NPP_User = i
        gGridFrmPD(i).HeaderText = "RESIDENT_ID"
        gGridFrmPD(i).HeaderText_User = "RESIDENT_ID"
        ' Hidden identifier columns such as RESIDENT_ID reuse the field name as both captions,
        ' since they have no width to display one.
        gGridFrmPD(i).MappingName = "RESIDENT_ID"

        gGridFrmPD(i).Width = 0
        gGridFrmPD(i).Width_User = 0
        gGridFrmPD(i).Alignment = HorizontalAlignment.Left
        gGridFrmPD(i).Format = ""
        gGridFrmPD(i).Enabled = False
        'Добавляем новое поле NAMEB
        ReDim Preserve gGridFrmPD(0 To UBound(gGridFrmPD) + 1)
        i = UBound(gGridFrmPD) - 1
        gGridFrmPD(i).NPP = i
        gGridFrmPD(i).NPP_User = i
        gGridFrmPD(i).HeaderText = "Полное" & vbCrLf & "наименование" & vbCrLf & "Уполномоченного Банка"
        gGridFrmPD(i).HeaderText_User = "Полное наименование Уполномоченного Банка"
        ' The full and short bank names, NAMEB and NAMEB_S, are visible at width 180 each, so they
        ' sit after the hidden signatory block in position order.
        gGridFrmPD(i).MappingName = "NAMEB"

        gGridFrmPD(i).Width = 180
        gGridFrmPD(i).Width_User = 180
        gGridFrmPD(i).Alignment = HorizontalAlignment.Left
        gGridFrmPD(i).Format = ""
        gGridFrmPD(i).Enabled = True
        'Добавляем новое поле NAMEB_S
        ReDim Preserve gGridFrmPD(0 To UBound(gGridFrmPD) + 1)
        i = UBound(gGridFrmPD) - 1
        gGridFrmPD(i).NPP = i
        gGridFrmPD(i).NPP_User = i
        gGridFrmPD(i).HeaderText = "Краткое" & vbCrLf & "наименование" & vbCrLf & "Уполномоченного Банка"
        gGridFrmPD(i).HeaderText_User = "Краткое наименование Уполномоченного Банка"
        gGridFrmPD(i).MappingName = "NAMEB_S"

        gGridFrmPD(i).Width = 180
        gGridFrmPD(i).Width_User = 180
        gGridFrmPD(i).Alignment = HorizontalAlignment.Left
        gGridFrmPD(i).Format = ""
        gGridFrmPD(i).Enabled = True
        'Добавляем новое поле PS_ID
        ReDim Preserve gGridFrmPD(0 To UBound(gGridFrmPD) + 1)
        i = UBound(gGridFrmPD) - 1
        gGridFrmPD(i).NPP = i
        gGridFrmPD(i).NPP_User = i
        gGridFrmPD(i).HeaderText = "PS_ID"
        gGridFrmPD(i).HeaderText_User = "PS_ID"
        ' PS_ID stays bound but zero-width, so its value is in the grid's data while the readable
        ' N_PS column is what shows.
        gGridFrmPD(i).MappingName = "PS_ID"

        gGridFrmPD(i).Width = 0
        gGridFrmPD(i).Width_User = 0
        gGridFrmPD(i).Alignment = HorizontalAlignment.Left
        gGridFrmPD(i).Format = ""
        gGridFrmPD(i).Enabled = False
        'Добавляем новое поле SUMK_RASP
        ReDim Preserve gGridFrmPD(0 To UBound(gGridFrmPD) + 1)
        i = UBound(gGridFrmPD) - 1
        gGridFrmPD(i).NPP = i
        gGridFrmPD(i).NPP_User = i
        gGridFrmPD(i).HeaderText = "Распределено " & vbCrLf & "на платежи" & vbCrLf & "в валюте цены контракта"
        gGridFrmPD(i).HeaderText_User = "Распределено на платежи в валюте цены контракта"
        ' SUMK_RASP is the part of the amount distributed to payments in contract-price currency.
        ' It uses N2 and right alignment like SUMK, so the two can be compared directly.
        gGridFrmPD(i).MappingName = "SUMK_RASP"

        gGridFrmPD(i).Width = 80
        gGridFrmPD(i).Width_User = 80
        gGridFrmPD(i).Alignment = HorizontalAlignment.Right
        gGridFrmPD(i).Format = "N2"
        gGridFrmPD(i).Enabled = True
        'Добавляем новое поле DATE_CHECK
        ReDim Preserve gGridFrmPD(0 To UBound(gGridFrmPD) + 1)
        i = UBound(gGridFrmPD) - 1
        gGridFrmPD(i).NPP = i
        gGridFrmPD(i).NPP_User = i
        gGridFrmPD(i).HeaderText = "Дата окончания" & vbCrLf & "контрольного" & vbCrLf & "срока"
        gGridFrmPD(i).HeaderText_User = "Дата окончания контрольного срока"
        ' DATE_CHECK is the end of the control period. The two day-count columns that follow are
        ' bound beside it, and this layout performs no date arithmetic itself.
        gGridFrmPD(i).MappingName = "DATE_CHECK"

        gGridFrmPD(i).Width = 110
        gGridFrmPD(i).Width_User = 110
        gGridFrmPD(i).Alignment = HorizontalAlignment.Center
        gGridFrmPD(i).Format = "dd.MM.yyyy"
        gGridFrmPD(i).Enabled = True
        'Добавляем новое поле DAYS_BEFORE_DATE_CHECK
        ReDim Preserve gGridFrmPD(0 To UBound(gGridFrmPD) + 1)
        i = UBound(gGridFrmPD) - 1
        gGridFrmPD(i).NPP = i
        gGridFrmPD(i).NPP_User = i
        gGridFrmPD(i).HeaderText = "Количество" & vbCrLf & "календарных дней" & vbCrLf & "до окончания контрольного срока"
        gGridFrmPD(i).HeaderText_User = "Количество календарных дней до окончания контрольного срока"
        ' DAYS_BEFORE_DATE_CHECK and DAYS_AFTER_DATE_CHECK are centred, have no Format and have
        ' width 130 to fit their three-line captions. The values come from the bound data.
        gGridFrmPD(i).MappingName = "DAYS_BEFORE_DATE_CHECK"

        gGridFrmPD(i).Width = 130
        gGridFrmPD(i).Width_User = 130
        gGridFrmPD(i).Alignment = HorizontalAlignment.Center
        gGridFrmPD(i).Format = ""
        gGridFrmPD(i).Enabled = True
        'Добавляем новое поле DAYS_AFTER_DATE_CHECK
        ReDim Preserve gGridFrmPD(0 To UBound(gGridFrmPD) + 1)
        i = UBound(gGridFrmPD) - 1
        gGridFrmPD(i).NPP = i
        gGridFrmPD(i).NPP_User = i
        gGridFrmPD(i).HeaderText = "Количество" & vbCrLf & "календарных дней" & vbCrLf & "просрочки"
        gGridFrmPD(i).HeaderText_User = "Количество календарных дней просрочки"
        gGridFrmPD(i).MappingName = "DAYS_AFTER_DATE_CHECK"

        gGridFrmPD(i).Width = 130
        gGridFrmPD(i).Width_User = 130
        gGridFrmPD(i).Alignment = HorizontalAlignment.Center
        gGridFrmPD(i).Format = ""
        gGridFrmPD(i).Enabled = True
        'Добавляем новое поле D_LOAD
        ReDim Preserve gGridFrmPD(0 To UBound(gGridFrmPD) + 1)
        i = UBound(gGridFrmPD) - 1
        gGridFrmPD(i).NPP = i
        gGridFrmPD(i).NPP_User = i
        gGridFrmPD(i).HeaderText = "Дата" & vbCrLf & "приёма/загрузки" & vbCrLf & "из XML-файла"
        gGridFrmPD(i).HeaderText_User = "Дата приёма/загрузки из XML-файла"
        gGridFrmPD(i).MappingName = "D_LOAD"

        gGridFrmPD(i).Width = 100
        gGridFrmPD(i).Width_User = 100
        gGridFrmPD(i).Alignment = HorizontalAlignment.Center
        ' dd.MM.yyyy HH:mm adds hours and minutes on a 24-hour clock (HH, not hh), so loads in
        ' different minutes of one day can be told apart. Seconds are not shown.
        gGridFrmPD(i).Format = "dd.MM.yyyy HH:mm"
        gGridFrmPD(i).Enabled = True
        'Добавляем новое поле SRC_LOAD
        ReDim Preserve gGridFrmPD(0 To UBound(gGridFrmPD) + 1)
        i = UBound(gGridFrmPD) - 1
        gGridFrmPD(i).NPP = i
        gGridFrmPD(i).NPP_User = i
        gGridFrmPD(i).HeaderText = "Источник" & vbCrLf & "XML-файла"
        gGridFrmPD(i).HeaderText_User = "Источник XML-файла"
        ' SRC_LOAD names where the loaded XML file came from. It is centred text with no Format.
        gGridFrmPD(i).MappingName = "SRC_LOAD"

        gGridFrmPD(i).Width = 90
        gGridFrmPD(i).Width_User = 90
        gGridFrmPD(i).Alignment = HorizontalAlignment.Center
        gGridFrmPD(i).Format = ""
        gGridFrmPD(i).Enabled = True

        'Добавляем новое поле SPR_ID_BANK
        ReDim Preserve gGridFrmPD(0 To UBound(gGridFrmPD) + 1)
        i = UBound(gGridFrmPD) - 1
        gGridFrmPD(i).NPP = i
        gGridFrmPD(i).NPP_User = i
        gGridFrmPD(i).HeaderText = "№ " & vbCrLf & "справки" & vbCrLf & "в Банке"
        gGridFrmPD(i).HeaderText_User = "№ справки в Банке"
        ' SPR_ID_BANK and NPP_BANK mirror SPR_ID and NPP with the same width 50 and centring, but
        ' bind the numbering the bank assigned.
        gGridFrmPD(i).MappingName = "SPR_ID_BANK"

        gGridFrmPD(i).Width = 50
        gGridFrmPD(i).Width_User = 50
        gGridFrmPD(i).Alignment = HorizontalAlignment.Center
        gGridFrmPD(i).Format = ""
        gGridFrmPD(i).Enabled = True

        'Добавляем новое поле NPP_BANK
        ReDim Preserve gGridFrmPD(0 To UBound(gGridFrmPD) + 1)
        i = UBound(gGridFrmPD) - 1
        gGridFrmPD(i).NPP = i
        gGridFrmPD(i).NPP_User = i
        gGridFrmPD(i).HeaderText = "№ строки" & vbCrLf & "в справке" & vbCrLf & "в Банке"
        gGridFrmPD(i).HeaderText_User = "№ строки в справке в Банке"
        gGridFrmPD(i).MappingName = "NPP_BANK"

        gGridFrmPD(i).Width = 50
        gGridFrmPD(i).Width_User = 50
        gGridFrmPD(i).Alignment = HorizontalAlignment.Center
        gGridFrmPD(i).Format = ""
        gGridFrmPD(i).Enabled = True

        'Добавляем новое поле FLAG_READY_TO_BANK
        ReDim Preserve gGridFrmPD(0 To UBound(gGridFrmPD) + 1)
        i = UBound(gGridFrmPD) - 1
        gGridFrmPD(i).NPP = i
        gGridFrmPD(i).NPP_User = i
        gGridFrmPD(i).HeaderText = "Флаг" & vbCrLf & "Справка готова" & vbCrLf & "для передачи в Банк"
        gGridFrmPD(i).HeaderText_User = "Флаг Справка готова для передачи в Банк"
        ' The ready-for-bank flag gets width 50 and no Format. How its value is rendered is left
        ' to the grid.
        gGridFrmPD(i).MappingName = "FLAG_READY_TO_BANK"

        gGridFrmPD(i).Width = 50
        gGridFrmPD(i).Width_User = 50
        gGridFrmPD(i).Alignment = HorizontalAlignment.Center
        gGridFrmPD(i).Format = ""
        gGridFrmPD(i).Enabled = True

        'Добавляем новое поле D_UNLOAD
        ReDim Preserve gGridFrmPD(0 To UBound(gGridFrmPD) + 1)
        i = UBound(gGridFrmPD) - 1
        gGridFrmPD(i).NPP = i
        gGridFrmPD(i).NPP_User = i
        gGridFrmPD(i).HeaderText = "Дата" & vbCrLf & "передачи" & vbCrLf & "в Банк"
        gGridFrmPD(i).HeaderText_User = "Дата передачи в Банк"
        ' D_UNLOAD uses the same date-and-minute pattern as D_LOAD, so load time and transfer time
        ' read alike.
        gGridFrmPD(i).MappingName = "D_UNLOAD"

        gGridFrmPD(i).Width = 100
        gGridFrmPD(i).Width_User = 100
        gGridFrmPD(i).Alignment = HorizontalAlignment.Center
        gGridFrmPD(i).Format = "dd.MM.yyyy HH:mm"
        gGridFrmPD(i).Enabled = True
        'Добавляем новое поле FILE_UNLOAD
        ReDim Preserve gGridFrmPD(0 To UBound(gGridFrmPD) + 1)
        i = UBound(gGridFrmPD) - 1
        gGridFrmPD(i).NPP = i
        gGridFrmPD(i).NPP_User = i
        gGridFrmPD(i).HeaderText = "XML-файл" & vbCrLf & "для передачи" & vbCrLf & "в Банк"
        gGridFrmPD(i).HeaderText_User = "XML-файл для передачи в Банк"
        gGridFrmPD(i).MappingName = "FILE_UNLOAD"

        ' FILE_UNLOAD is the widest column at 250, which leaves room for a file name. It is
        ' centred, unlike the other long text columns.
        gGridFrmPD(i).Width = 250
        gGridFrmPD(i).Width_User = 250
        gGridFrmPD(i).Alignment = HorizontalAlignment.Center
        gGridFrmPD(i).Format = ""
        gGridFrmPD(i).Enabled = True

        'Добавляем новое поле PD_ID
        ReDim Preserve gGridFrmPD(0 To UBound(gGridFrmPD) + 1)
        i = UBound(gGridFrmPD) - 1
        gGridFrmPD(i).NPP = i
        gGridFrmPD(i).NPP_User = i
        gGridFrmPD(i).HeaderText = "PD_ID"
        gGridFrmPD(i).HeaderText_User = "PD_ID"
        ' PD_ID is hidden like PS_ID and RESIDENT_ID, so the record identifier travels with each
        ' row without taking width.
        gGridFrmPD(i).MappingName = "PD_ID"

        gGridFrmPD(i).Width = 0
        gGridFrmPD(i).Width_User = 0
        gGridFrmPD(i).Alignment = HorizontalAlignment.Left
        gGridFrmPD(i).Format = ""
        gGridFrmPD(i).Enabled = False

        'Добавляем новое поле PR_NOT_CALC
        ReDim Preserve gGridFrmPD(0 To UBound(gGridFrmPD) + 1)
        i = UBound(gGridFrmPD) - 1
        gGridFrmPD(i).NPP = i
        gGridFrmPD(i).NPP_User = i
        gGridFrmPD(i).HeaderText = "Не учитывать" & vbCrLf & "в расчёте сальдо, оборотов" & vbCrLf & "и не показывать в ВБК"
        gGridFrmPD(i).HeaderText_User = "Не учитывать в расчёте сальдо, оборотов и не показывать в ВБК"
        ' PR_NOT_CALC is captioned as excluding the row from balance and turnover calculation and
        ' from the VBK. This layout only shows the flag; the exclusion happens where the field is
        ' read.
        gGridFrmPD(i).MappingName = "PR_NOT_CALC"

        gGridFrmPD(i).Width = 130
        gGridFrmPD(i).Width_User = 130
        gGridFrmPD(i).Alignment = HorizontalAlignment.Center
        gGridFrmPD(i).Format = ""
        gGridFrmPD(i).Enabled = True

        'Добавляем новое поле GID
        ReDim Preserve gGridFrmPD(0 To UBound(gGridFrmPD) + 1)
        i = UBound(gGridFrmPD) - 1
        gGridFrmPD(i).NPP = i
        gGridFrmPD(i).NPP_User = i
        gGridFrmPD(i).HeaderText = "Уникальный" & vbCrLf & "идентификатор" & vbCrLf & "во внешней информационной системе"
        gGridFrmPD(i).HeaderText_User = "Уникальный идентификатор во внешней информационной системе"
        ' GID is captioned as the unique identifier in an external information system. It is
        ' left-aligned text with width 100.
        gGridFrmPD(i).MappingName = "GID"

        gGridFrmPD(i).Width = 100
        gGridFrmPD(i).Width_User = 100
        gGridFrmPD(i).Alignment = HorizontalAlignment.Left
        gGridFrmPD(i).Format = ""
        gGridFrmPD(i).Enabled = True

        'Добавляем новое поле NPP_VBK
        ReDim Preserve gGridFrmPD(0 To UBound(gGridFrmPD) + 1)
        i = UBound(gGridFrmPD) - 1
        gGridFrmPD(i).NPP = i
        gGridFrmPD(i).NPP_User = i
        gGridFrmPD(i).HeaderText = "Уникальный" & vbCrLf & "№ п/п в ВБК," & vbCrLf & "формируемой в Банке"
        gGridFrmPD(i).HeaderText_User = "Уникальный № п/п в ВБК, формируемой в Банке"
        ' NPP_VBK is captioned as the unique sequence number in the VBK formed at the bank. It is
        ' a third, separate numbering from NPP and NPP_BANK.
        gGridFrmPD(i).MappingName = "NPP_VBK"

        gGridFrmPD(i).Width = 100
        gGridFrmPD(i).Width_User = 100
        gGridFrmPD(i).Alignment = HorizontalAlignment.Left
        gGridFrmPD(i).Format = ""
        gGridFrmPD(i).Enabled = True

        'Добавляем новое поле PRIZ_138
        ReDim Preserve gGridFrmPD(0 To UBound(gGridFrmPD) + 1)
        i = UBound(gGridFrmPD) - 1
        gGridFrmPD(i).NPP = i
        gGridFrmPD(i).NPP_User = i
        gGridFrmPD(i).HeaderText = "PRIZ_138"
        gGridFrmPD(i).HeaderText_User = "PRIZ_138"
        ' PRIZ_138 is another zero-width, disabled entry whose captions repeat the field name.
        gGridFrmPD(i).MappingName = "PRIZ_138"

        gGridFrmPD(i).Width = 0
        gGridFrmPD(i).Width_User = 0
        gGridFrmPD(i).Alignment = HorizontalAlignment.Left
        gGridFrmPD(i).Format = ""
        gGridFrmPD(i).Enabled = False


        'Добавляем новое поле D_IZM_FOR_KOR
        ReDim Preserve gGridFrmPD(0 To UBound(gGridFrmPD) + 1)
        i = UBound(gGridFrmPD) - 1
        gGridFrmPD(i).NPP = i
        gGridFrmPD(i).NPP_User = i
        gGridFrmPD(i).HeaderText = "Дата" & vbCrLf & "документа-основания" & vbCrLf & "корректировки ПД"
        gGridFrmPD(i).HeaderText_User = "Дата документа-основания корректировки ПД"
        ' This is the last column block. A new column belongs after it and before the
        ' GetIniValuesTSForGrids call, copied with the full pattern including the ReDim, so that
        ' the spare-slot rule above still holds.
        gGridFrmPD(i).MappingName = "D_IZM_FOR_KOR"

        gGridFrmPD(i).Width = 80
        gGridFrmPD(i).Width_User = 80
        gGridFrmPD(i).Alignment = HorizontalAlignment.Center
        gGridFrmPD(i).Format = "dd.MM.yyyy"
        gGridFrmPD(i).Enabled = True

        ' Runs only after all 61 blocks and passes the key "FrmPD" with the finished array. Any
        ' column appended after this call would not be seen by it.
        GetIniValuesTSForGrids("FrmPD", gGridFrmPD)

    End Sub

End Module
End Namespace
