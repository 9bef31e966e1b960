' Builds the column layouts for two data grids and stores them in the module-wide arrays
' gGridFrmISPOLNEN and gGridFrmFiles, then overlays the column order and widths saved in an INI
' file. Each Make routine first resets its array. It then appends one GridFrm entry per column,
' giving the default position, captions, data field, width, alignment, format and visibility flag,
' and ends by calling GetIniValuesTSForGrids with its form key. Defaults go into both the plain
' and the _User fields, so the INI pass only overwrites the _User values it finds. Both arrays
' keep one blank element at the end, and the INI pass skips it.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Namespace LANMERIA
Partial Module TSGrids

    Public Sub MakeTSForGridFrmISPOLNEN()
        ' Shrinking to a single element drops every column from an earlier call, so running this
        ' again rebuilds the list and discards user values read before. Element 0 keeps its old
        ' contents, but the first block below overwrites them.
        ReDim Preserve gGridFrmISPOLNEN(0)
        Dim tDim As Integer = 0


        ' Each block grows the array by one and fills the element just before the new last one, so
        ' the last element always stays blank. After the first grow UBound is 1 and tDim is 0;
        ' after the ninth, UBound is 9 and elements 0 to 8 hold columns. GetIniValuesTSForGrids
        ' relies on this spare by looping only to UBound - 1.
        ReDim Preserve gGridFrmISPOLNEN(UBound(gGridFrmISPOLNEN) + 1)
        tDim = UBound(gGridFrmISPOLNEN) - 1
        ' NPP is the default column position and matches the order of the blocks. NPP_User starts
        ' equal to it and may be replaced from the INI file.
        gGridFrmISPOLNEN(tDim).NPP = 0
        gGridFrmISPOLNEN(tDim).NPP_User = 0
        gGridFrmISPOLNEN(tDim).HeaderText = "RESIDENT_ID"
        gGridFrmISPOLNEN(tDim).HeaderText_User = "RESIDENT_ID"
        gGridFrmISPOLNEN(tDim).MappingName = "RESIDENT_ID"
        ' A width of zero together with Enabled False keeps this key column bound but unseen.
        ' Because it is not enabled, the INI pass never reads a width for it, so it stays at zero.
        gGridFrmISPOLNEN(tDim).Width = 0
        gGridFrmISPOLNEN(tDim).Width_User = 0
        gGridFrmISPOLNEN(tDim).Alignment = HorizontalAlignment.Left
        gGridFrmISPOLNEN(tDim).Format = ""
        gGridFrmISPOLNEN(tDim).Enabled = False

        ReDim Preserve gGridFrmISPOLNEN(UBound(gGridFrmISPOLNEN) + 1)
        tDim = UBound(gGridFrmISPOLNEN) - 1
        gGridFrmISPOLNEN(tDim).NPP = 1
        gGridFrmISPOLNEN(tDim).NPP_User = 1
        gGridFrmISPOLNEN(tDim).HeaderText = "PS_ID"
        gGridFrmISPOLNEN(tDim).HeaderText_User = "PS_ID"
        gGridFrmISPOLNEN(tDim).MappingName = "PS_ID"
        gGridFrmISPOLNEN(tDim).Width = 0
        gGridFrmISPOLNEN(tDim).Width_User = 0
        gGridFrmISPOLNEN(tDim).Alignment = HorizontalAlignment.Left
        gGridFrmISPOLNEN(tDim).Format = ""
        gGridFrmISPOLNEN(tDim).Enabled = False

        ReDim Preserve gGridFrmISPOLNEN(UBound(gGridFrmISPOLNEN) + 1)
        tDim = UBound(gGridFrmISPOLNEN) - 1
        gGridFrmISPOLNEN(tDim).NPP = 2
        gGridFrmISPOLNEN(tDim).NPP_User = 2
        gGridFrmISPOLNEN(tDim).HeaderText = "IS_ID"
        gGridFrmISPOLNEN(tDim).HeaderText_User = "IS_ID"
        gGridFrmISPOLNEN(tDim).MappingName = "IS_ID"
        gGridFrmISPOLNEN(tDim).Width = 0
        gGridFrmISPOLNEN(tDim).Width_User = 0
        gGridFrmISPOLNEN(tDim).Alignment = HorizontalAlignment.Left
        gGridFrmISPOLNEN(tDim).Format = ""
        gGridFrmISPOLNEN(tDim).Enabled = False

        ReDim Preserve gGridFrmISPOLNEN(UBound(gGridFrmISPOLNEN) + 1)
        tDim = UBound(gGridFrmISPOLNEN) - 1
        gGridFrmISPOLNEN(tDim).NPP = 3
        gGridFrmISPOLNEN(tDim).NPP_User = 3
        gGridFrmISPOLNEN(tDim).HeaderText = "Дата"
        gGridFrmISPOLNEN(tDim).HeaderText_User = "Дата"
        ' The caption and the data field differ here, and INI keys for this column are built from
        ' the field name D_DOC, not from the caption.
        gGridFrmISPOLNEN(tDim).MappingName = "D_DOC"
        gGridFrmISPOLNEN(tDim).Width = 80
        gGridFrmISPOLNEN(tDim).Width_User = 80
        gGridFrmISPOLNEN(tDim).Alignment = HorizontalAlignment.Center
        ' A .NET custom date format giving a two-digit day, two-digit month and four-digit year,
        ' separated by dots.
        gGridFrmISPOLNEN(tDim).Format = "dd.MM.yyyy"
        gGridFrmISPOLNEN(tDim).Enabled = True

        ReDim Preserve gGridFrmISPOLNEN(UBound(gGridFrmISPOLNEN) + 1)
        tDim = UBound(gGridFrmISPOLNEN) - 1
        gGridFrmISPOLNEN(tDim).NPP = 4
        gGridFrmISPOLNEN(tDim).NPP_User = 4
        ' HeaderText splits the caption over two lines with vbCrLf, while HeaderText_User holds
        ' the same words on one line.
        gGridFrmISPOLNEN(tDim).HeaderText = "Код основания" & vbCrLf & "изменения задолженности"
        gGridFrmISPOLNEN(tDim).HeaderText_User = "Код основания изменения задолженности"
        gGridFrmISPOLNEN(tDim).MappingName = "KODZ"
        gGridFrmISPOLNEN(tDim).Width = 160
        gGridFrmISPOLNEN(tDim).Width_User = 160
        gGridFrmISPOLNEN(tDim).Alignment = HorizontalAlignment.Center
        gGridFrmISPOLNEN(tDim).Format = ""
        gGridFrmISPOLNEN(tDim).Enabled = True

        ReDim Preserve gGridFrmISPOLNEN(UBound(gGridFrmISPOLNEN) + 1)
        tDim = UBound(gGridFrmISPOLNEN) - 1
        gGridFrmISPOLNEN(tDim).NPP = 5
        gGridFrmISPOLNEN(tDim).NPP_User = 5
        gGridFrmISPOLNEN(tDim).HeaderText = "Код валюты" & vbCrLf & " цены контракта"
        gGridFrmISPOLNEN(tDim).HeaderText_User = "Код валюты  цены контракта"
        gGridFrmISPOLNEN(tDim).MappingName = "VALK"
        gGridFrmISPOLNEN(tDim).Width = 86
        gGridFrmISPOLNEN(tDim).Width_User = 86
        gGridFrmISPOLNEN(tDim).Alignment = HorizontalAlignment.Center
        gGridFrmISPOLNEN(tDim).Format = ""
        gGridFrmISPOLNEN(tDim).Enabled = True

        ReDim Preserve gGridFrmISPOLNEN(UBound(gGridFrmISPOLNEN) + 1)
        tDim = UBound(gGridFrmISPOLNEN) - 1
        gGridFrmISPOLNEN(tDim).NPP = 6
        gGridFrmISPOLNEN(tDim).NPP_User = 6
        gGridFrmISPOLNEN(tDim).HeaderText = "Cумма изменения"
        gGridFrmISPOLNEN(tDim).HeaderText_User = "Cумма изменения"
        gGridFrmISPOLNEN(tDim).MappingName = "SUMK"
        gGridFrmISPOLNEN(tDim).Width = 120
        gGridFrmISPOLNEN(tDim).Width_User = 120
        gGridFrmISPOLNEN(tDim).Alignment = HorizontalAlignment.Right
        ' N2 is the standard numeric format, with group separators and two decimal places taken
        ' from the current culture, so 1234.5 is shown with two decimals as 1234.50 plus a group
        ' separator.
        gGridFrmISPOLNEN(tDim).Format = "N2"
        gGridFrmISPOLNEN(tDim).Enabled = True

        ReDim Preserve gGridFrmISPOLNEN(UBound(gGridFrmISPOLNEN) + 1)
        tDim = UBound(gGridFrmISPOLNEN) - 1
        gGridFrmISPOLNEN(tDim).NPP = 7
        gGridFrmISPOLNEN(tDim).NPP_User = 7
        gGridFrmISPOLNEN(tDim).HeaderText = "Примечание"
        gGridFrmISPOLNEN(tDim).HeaderText_User = "Примечание"
        gGridFrmISPOLNEN(tDim).MappingName = "PRIM"
        gGridFrmISPOLNEN(tDim).Width = 100
        gGridFrmISPOLNEN(tDim).Width_User = 100
        gGridFrmISPOLNEN(tDim).Alignment = HorizontalAlignment.Left
        gGridFrmISPOLNEN(tDim).Format = ""
        gGridFrmISPOLNEN(tDim).Enabled = True

        ReDim Preserve gGridFrmISPOLNEN(UBound(gGridFrmISPOLNEN) + 1)
        tDim = UBound(gGridFrmISPOLNEN) - 1
        gGridFrmISPOLNEN(tDim).NPP = 8
        gGridFrmISPOLNEN(tDim).NPP_User = 8
        gGridFrmISPOLNEN(tDim).HeaderText = "Дата приёма" & vbCrLf & "из XML-файла"
        gGridFrmISPOLNEN(tDim).HeaderText_User = "Дата приёма из XML-файла"
        gGridFrmISPOLNEN(tDim).MappingName = "D_LOAD"
        gGridFrmISPOLNEN(tDim).Width = 100
        gGridFrmISPOLNEN(tDim).Width_User = 100
        gGridFrmISPOLNEN(tDim).Alignment = HorizontalAlignment.Center
        ' Adds hours and minutes to the date, in 24-hour form because of HH.
        gGridFrmISPOLNEN(tDim).Format = "dd.MM.yyyy HH:mm"
        gGridFrmISPOLNEN(tDim).Enabled = True

        ' This call must come after every column is appended, because it walks the finished array
        ' and clamps positions against its final size. The form key FrmISPOLNEN prefixes each INI
        ' key, for example FrmISPOLNENKODZ.N.
        Call GetIniValuesTSForGrids("FrmISPOLNEN", gGridFrmISPOLNEN)

    End Sub

    Public Sub MakeTSForGridFrmFiles()
        ' Uses the same reset-and-append pattern as MakeTSForGridFrmISPOLNEN. Twelve columns end
        ' up in elements 0 to 11, and element 12 is left blank.
        ReDim Preserve gGridFrmFiles(0)
        Dim tDim As Integer = 0

        ' The first seven columns hold identifiers and a row number. They have empty captions,
        ' zero width and Enabled False, so they stay in the bound data without being shown and
        ' never get a stored width.
        ReDim Preserve gGridFrmFiles(UBound(gGridFrmFiles) + 1)
        tDim = UBound(gGridFrmFiles) - 1
        gGridFrmFiles(tDim).NPP = 0
        gGridFrmFiles(tDim).NPP_User = 0
        gGridFrmFiles(tDim).HeaderText = ""
        gGridFrmFiles(tDim).HeaderText_User = ""
        gGridFrmFiles(tDim).MappingName = "TYPE_DOC"
        gGridFrmFiles(tDim).Width = 0
        gGridFrmFiles(tDim).Width_User = 0
        gGridFrmFiles(tDim).Alignment = HorizontalAlignment.Left
        gGridFrmFiles(tDim).Format = ""
        gGridFrmFiles(tDim).Enabled = False

        ReDim Preserve gGridFrmFiles(UBound(gGridFrmFiles) + 1)
        tDim = UBound(gGridFrmFiles) - 1
        gGridFrmFiles(tDim).NPP = 1
        gGridFrmFiles(tDim).NPP_User = 1
        gGridFrmFiles(tDim).HeaderText = ""
        gGridFrmFiles(tDim).HeaderText_User = ""
        gGridFrmFiles(tDim).MappingName = "RESIDENT_ID"
        gGridFrmFiles(tDim).Width = 0
        gGridFrmFiles(tDim).Width_User = 0
        gGridFrmFiles(tDim).Alignment = HorizontalAlignment.Left
        gGridFrmFiles(tDim).Format = ""
        gGridFrmFiles(tDim).Enabled = False

        ReDim Preserve gGridFrmFiles(UBound(gGridFrmFiles) + 1)
        tDim = UBound(gGridFrmFiles) - 1
        gGridFrmFiles(tDim).NPP = 2
        gGridFrmFiles(tDim).NPP_User = 2
        gGridFrmFiles(tDim).HeaderText = ""
        gGridFrmFiles(tDim).HeaderText_User = ""
        gGridFrmFiles(tDim).MappingName = "FILES_ID"
        gGridFrmFiles(tDim).Width = 0
        gGridFrmFiles(tDim).Width_User = 0
        gGridFrmFiles(tDim).Alignment = HorizontalAlignment.Left
        gGridFrmFiles(tDim).Format = ""
        gGridFrmFiles(tDim).Enabled = False

        ReDim Preserve gGridFrmFiles(UBound(gGridFrmFiles) + 1)
        tDim = UBound(gGridFrmFiles) - 1
        gGridFrmFiles(tDim).NPP = 3
        gGridFrmFiles(tDim).NPP_User = 3
        gGridFrmFiles(tDim).HeaderText = ""
        gGridFrmFiles(tDim).HeaderText_User = ""
        gGridFrmFiles(tDim).MappingName = "PS_ID"
        gGridFrmFiles(tDim).Width = 0
        gGridFrmFiles(tDim).Width_User = 0
        gGridFrmFiles(tDim).Alignment = HorizontalAlignment.Left
        gGridFrmFiles(tDim).Format = ""
        gGridFrmFiles(tDim).Enabled = False

        ReDim Preserve gGridFrmFiles(UBound(gGridFrmFiles) + 1)
        tDim = UBound(gGridFrmFiles) - 1
        gGridFrmFiles(tDim).NPP = 4
        gGridFrmFiles(tDim).NPP_User = 4
        gGridFrmFiles(tDim).HeaderText = ""
        gGridFrmFiles(tDim).HeaderText_User = ""
        gGridFrmFiles(tDim).MappingName = "OPL_ID"
        gGridFrmFiles(tDim).Width = 0
        gGridFrmFiles(tDim).Width_User = 0
        gGridFrmFiles(tDim).Alignment = HorizontalAlignment.Left
        gGridFrmFiles(tDim).Format = ""
        gGridFrmFiles(tDim).Enabled = False

        ReDim Preserve gGridFrmFiles(UBound(gGridFrmFiles) + 1)
        tDim = UBound(gGridFrmFiles) - 1
        gGridFrmFiles(tDim).NPP = 5
        gGridFrmFiles(tDim).NPP_User = 5
        gGridFrmFiles(tDim).HeaderText = ""
        gGridFrmFiles(tDim).HeaderText_User = ""
        gGridFrmFiles(tDim).MappingName = "SPR_ID"
        gGridFrmFiles(tDim).Width = 0
        gGridFrmFiles(tDim).Width_User = 0
        gGridFrmFiles(tDim).Alignment = HorizontalAlignment.Left
        gGridFrmFiles(tDim).Format = ""
        gGridFrmFiles(tDim).Enabled = False

        ReDim Preserve gGridFrmFiles(UBound(gGridFrmFiles) + 1)
        tDim = UBound(gGridFrmFiles) - 1
        gGridFrmFiles(tDim).NPP = 6
        gGridFrmFiles(tDim).NPP_User = 6
        gGridFrmFiles(tDim).HeaderText = ""
        gGridFrmFiles(tDim).HeaderText_User = ""
        ' This data field happens to be called NPP, like the position property, but it is a column
        ' of the bound data and has no effect on grid order.
        gGridFrmFiles(tDim).MappingName = "NPP"
        gGridFrmFiles(tDim).Width = 0
        gGridFrmFiles(tDim).Width_User = 0
        gGridFrmFiles(tDim).Alignment = HorizontalAlignment.Left
        gGridFrmFiles(tDim).Format = ""
        gGridFrmFiles(tDim).Enabled = False

        ReDim Preserve gGridFrmFiles(UBound(gGridFrmFiles) + 1)
        tDim = UBound(gGridFrmFiles) - 1
        gGridFrmFiles(tDim).NPP = 7
        gGridFrmFiles(tDim).NPP_User = 7
        gGridFrmFiles(tDim).HeaderText = "Путь и имя файла"
        gGridFrmFiles(tDim).HeaderText_User = "Путь и имя файла"
        gGridFrmFiles(tDim).MappingName = "PATH"
        gGridFrmFiles(tDim).Width = 230
        gGridFrmFiles(tDim).Width_User = 230
        gGridFrmFiles(tDim).Alignment = HorizontalAlignment.Left
        gGridFrmFiles(tDim).Format = ""
        gGridFrmFiles(tDim).Enabled = True

        ReDim Preserve gGridFrmFiles(UBound(gGridFrmFiles) + 1)
        tDim = UBound(gGridFrmFiles) - 1
        gGridFrmFiles(tDim).NPP = 8
        gGridFrmFiles(tDim).NPP_User = 8
        gGridFrmFiles(tDim).HeaderText = "Наименование" & vbCrLf & "документа"
        gGridFrmFiles(tDim).HeaderText_User = "Наименование документа"
        gGridFrmFiles(tDim).MappingName = "NAME_DOC"
        gGridFrmFiles(tDim).Width = 120
        gGridFrmFiles(tDim).Width_User = 120
        gGridFrmFiles(tDim).Alignment = HorizontalAlignment.Left
        gGridFrmFiles(tDim).Format = ""
        gGridFrmFiles(tDim).Enabled = True

        ReDim Preserve gGridFrmFiles(UBound(gGridFrmFiles) + 1)
        tDim = UBound(gGridFrmFiles) - 1
        gGridFrmFiles(tDim).NPP = 9
        gGridFrmFiles(tDim).NPP_User = 9
        gGridFrmFiles(tDim).HeaderText = "Дата" & vbCrLf & "документа"
        gGridFrmFiles(tDim).HeaderText_User = "Дата документа"
        gGridFrmFiles(tDim).MappingName = "D_DOC"
        gGridFrmFiles(tDim).Width = 80
        gGridFrmFiles(tDim).Width_User = 80
        gGridFrmFiles(tDim).Alignment = HorizontalAlignment.Center
        gGridFrmFiles(tDim).Format = "dd.MM.yyyy"
        gGridFrmFiles(tDim).Enabled = True


        ReDim Preserve gGridFrmFiles(UBound(gGridFrmFiles) + 1)
        tDim = UBound(gGridFrmFiles) - 1
        gGridFrmFiles(tDim).NPP = 10
        gGridFrmFiles(tDim).NPP_User = 10
        gGridFrmFiles(tDim).HeaderText = "Документ в базе данных"
        gGridFrmFiles(tDim).HeaderText_User = "Документ в базе данных"
        gGridFrmFiles(tDim).MappingName = "DOP_INFO"
        ' This is the widest default column. A saved width, if any, replaces only Width_User.
        gGridFrmFiles(tDim).Width = 430
        gGridFrmFiles(tDim).Width_User = 430
        gGridFrmFiles(tDim).Alignment = HorizontalAlignment.Left
        gGridFrmFiles(tDim).Format = ""
        gGridFrmFiles(tDim).Enabled = True

        ReDim Preserve gGridFrmFiles(UBound(gGridFrmFiles) + 1)
        tDim = UBound(gGridFrmFiles) - 1
        gGridFrmFiles(tDim).NPP = 11
        gGridFrmFiles(tDim).NPP_User = 11
        gGridFrmFiles(tDim).HeaderText = "Примечание"
        gGridFrmFiles(tDim).HeaderText_User = "Примечание"
        gGridFrmFiles(tDim).MappingName = "PRIM"
        gGridFrmFiles(tDim).Width = 150
        gGridFrmFiles(tDim).Width_User = 150
        gGridFrmFiles(tDim).Alignment = HorizontalAlignment.Left
        gGridFrmFiles(tDim).Format = ""
        gGridFrmFiles(tDim).Enabled = True

        ' The form key is FrmFiles, so the INI keys look like FrmFilesPATH.N and FrmFilesPATH.W.
        Call GetIniValuesTSForGrids("FrmFiles", gGridFrmFiles)

    End Sub


    ''' <summary>
    ''' Overlays saved settings on a grid definition built by one of the Make routines. The array is
    ''' passed ByRef, so the changes land in the caller's module-level array. A blank or empty INI
    ''' value leaves the default in place.
    ''' </summary>
    Public Sub GetIniValuesTSForGrids(ByVal pFrm As String, ByRef pGridFrm() As GridFrm)
        Dim K1 As String = "" 'K1 - будем считывать сюда то, что было в INI-файлах
        Dim i As Integer = 0

        ' The upper bound stops one short of UBound so the blank trailing element is skipped.
        For i = 0 To UBound(pGridFrm, 1) - 1
            ' The key is the form key followed by the trimmed, upper-cased MappingName and .N,
            ' read from section GRID of gCCFEAINIFileName through GetPrivateIni. Only the mapping
            ' name is upper-cased, not the form key: the KODZ column gives FrmISPOLNENKODZ.N.
            K1 = GetPrivateIni("GRID", pFrm & pGridFrm(i).MappingName.ToString.Trim.ToUpper & ".N", gCCFEAINIFileName)
            If K1.Trim.Length <> 0 Then
                ' The trimmed text is converted with CInt, so the stored value has to be numeric.
                pGridFrm(i).NPP_User = CInt(K1.Trim)
                ' A position above the last filled index is pulled down to that index. With nine
                ' columns UBound is 9, so a stored 15 becomes 8.
                If pGridFrm(i).NPP_User > UBound(pGridFrm) - 1 Then
                    pGridFrm(i).NPP_User = UBound(pGridFrm) - 1
                End If
            End If
            ' Widths are read only for enabled columns, so hidden columns keep a width of zero
            ' whatever the file holds.
            If pGridFrm(i).Enabled = True Then
                K1 = GetPrivateIni("GRID", pFrm & pGridFrm(i).MappingName.ToString.Trim.ToUpper & ".W", gCCFEAINIFileName)
                If K1.Trim.Length <> 0 Then
                    ' The stored width replaces Width_User as it is, and Width keeps the default
                    ' set by the Make routine.
                    pGridFrm(i).Width_User = CInt(K1.Trim)
                End If
            End If
        Next i
    End Sub

End Module
End Namespace
