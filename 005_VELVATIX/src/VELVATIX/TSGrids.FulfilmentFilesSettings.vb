' Builds the default column layouts for two data grids: one of debt-change entries loaded from XML
' files, and one of document files with their database counterparts. It then overlays per-user
' column order and widths that are read through GetPrivateIni. Each Make routine resets its
' module-level array, adds one GridFrm entry per column with matching base and _User values, and
' ends by calling GetIniValuesTSForGrids with its form key, so stored settings are applied only
' after every default is in place. The stored settings change only NPP_User and Width_User; NPP,
' Width and the header texts keep their coded values.
Option Strict Off
Option Explicit On 
Namespace VELVATIX
Partial Module TSGrids

    ''' <summary>
    ''' Fills gGridFrmISPOLNEN with ten columns: three zero-width, disabled ID columns and seven
    ''' visible ones. It then applies any stored order and widths under the key prefix
    ''' "FrmISPOLNEN".
    ''' </summary>
    Public Sub MakeTSForGridFrmISPOLNEN()
        ' Shrinks any array left by an earlier call to a single element, so calling this again
        ' rebuilds the layout instead of appending to it. Element 0 keeps its old values only
        ' until the first block below overwrites it.
        ReDim Preserve gGridFrmISPOLNEN(0)


        Dim NV As Integer
        'Set the properties

        NV = 0
        ' Each block grows the array by one and then writes to index UBound - 1, which leaves the
        ' top slot empty. Here UBound goes from 0 to 1 and NV becomes 0. Before the last block
        ' UBound is 10 and NV is 9, so columns fill indexes 0 to 9 and index 10 stays unfilled,
        ' which is the slot the reader's loop bound leaves out.
        ReDim Preserve gGridFrmISPOLNEN(UBound(gGridFrmISPOLNEN) + 1)

        NV = UBound(gGridFrmISPOLNEN) - 1
        gGridFrmISPOLNEN(NV).NPP = 0
        gGridFrmISPOLNEN(NV).NPP_User = 0
        gGridFrmISPOLNEN(NV).HeaderText = "RESIDENT_ID"
        gGridFrmISPOLNEN(NV).HeaderText_User = "RESIDENT_ID"
        gGridFrmISPOLNEN(NV).MappingName = "RESIDENT_ID"
        ' Hidden columns pair Width 0 with Enabled False. Because GetIniValuesTSForGrids reads
        ' widths only for enabled columns, these stay zero-width whatever the settings file holds,
        ' though their order can still be overridden.
        gGridFrmISPOLNEN(NV).Width = 0
        gGridFrmISPOLNEN(NV).Width_User = 0
        gGridFrmISPOLNEN(NV).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmISPOLNEN(NV).Format = ""
        gGridFrmISPOLNEN(NV).Enabled = False
        ReDim Preserve gGridFrmISPOLNEN(UBound(gGridFrmISPOLNEN) + 1)

        NV = UBound(gGridFrmISPOLNEN) - 1
        gGridFrmISPOLNEN(NV).NPP = 1
        gGridFrmISPOLNEN(NV).NPP_User = 1
        gGridFrmISPOLNEN(NV).HeaderText = "PS_ID"
        gGridFrmISPOLNEN(NV).HeaderText_User = "PS_ID"
        gGridFrmISPOLNEN(NV).MappingName = "PS_ID"
        gGridFrmISPOLNEN(NV).Width = 0
        gGridFrmISPOLNEN(NV).Width_User = 0
        gGridFrmISPOLNEN(NV).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmISPOLNEN(NV).Format = ""
        gGridFrmISPOLNEN(NV).Enabled = False
        ReDim Preserve gGridFrmISPOLNEN(UBound(gGridFrmISPOLNEN) + 1)

        NV = UBound(gGridFrmISPOLNEN) - 1
        gGridFrmISPOLNEN(NV).NPP = 2
        gGridFrmISPOLNEN(NV).NPP_User = 2
        gGridFrmISPOLNEN(NV).HeaderText = "IS_ID"
        gGridFrmISPOLNEN(NV).HeaderText_User = "IS_ID"
        gGridFrmISPOLNEN(NV).MappingName = "IS_ID"
        gGridFrmISPOLNEN(NV).Width = 0
        gGridFrmISPOLNEN(NV).Width_User = 0
        gGridFrmISPOLNEN(NV).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmISPOLNEN(NV).Format = ""
        gGridFrmISPOLNEN(NV).Enabled = False
        ReDim Preserve gGridFrmISPOLNEN(UBound(gGridFrmISPOLNEN) + 1)

        NV = UBound(gGridFrmISPOLNEN) - 1
        gGridFrmISPOLNEN(NV).NPP = 3
        gGridFrmISPOLNEN(NV).NPP_User = 3
        gGridFrmISPOLNEN(NV).HeaderText = "Дата"
        gGridFrmISPOLNEN(NV).HeaderText_User = "Дата"
        gGridFrmISPOLNEN(NV).MappingName = "D_DOC"
        gGridFrmISPOLNEN(NV).Width = 80
        gGridFrmISPOLNEN(NV).Width_User = 80
        gGridFrmISPOLNEN(NV).Alignment = System.Windows.Forms.HorizontalAlignment.Center
        ' The date is shown as day.month.year, so a value of 5 March 2021 appears as 05.03.2021.
        gGridFrmISPOLNEN(NV).Format = "dd.MM.yyyy"
        gGridFrmISPOLNEN(NV).Enabled = True
        ReDim Preserve gGridFrmISPOLNEN(UBound(gGridFrmISPOLNEN) + 1)

        NV = UBound(gGridFrmISPOLNEN) - 1
        gGridFrmISPOLNEN(NV).NPP = 4
        gGridFrmISPOLNEN(NV).NPP_User = 4
        ' HeaderText breaks the caption over two lines with vbCrLf, while HeaderText_User holds
        ' the same words on one line.
        gGridFrmISPOLNEN(NV).HeaderText = "Код основания" & vbCrLf & "изменения задолженности"
        gGridFrmISPOLNEN(NV).HeaderText_User = "Код основания изменения задолженности"
        gGridFrmISPOLNEN(NV).MappingName = "KODZ"
        gGridFrmISPOLNEN(NV).Width = 160
        gGridFrmISPOLNEN(NV).Width_User = 160
        gGridFrmISPOLNEN(NV).Alignment = System.Windows.Forms.HorizontalAlignment.Center
        gGridFrmISPOLNEN(NV).Format = ""
        gGridFrmISPOLNEN(NV).Enabled = True
        ReDim Preserve gGridFrmISPOLNEN(UBound(gGridFrmISPOLNEN) + 1)

        NV = UBound(gGridFrmISPOLNEN) - 1
        gGridFrmISPOLNEN(NV).NPP = 5
        gGridFrmISPOLNEN(NV).NPP_User = 5
        ' The leading space before the second line is kept in HeaderText_User as well, which gives
        ' that text a double space where the two parts are joined.
        gGridFrmISPOLNEN(NV).HeaderText = "Код валюты" & vbCrLf & " цены контракта"
        gGridFrmISPOLNEN(NV).HeaderText_User = "Код валюты  цены контракта"
        gGridFrmISPOLNEN(NV).MappingName = "VALK"
        gGridFrmISPOLNEN(NV).Width = 86
        gGridFrmISPOLNEN(NV).Width_User = 86
        gGridFrmISPOLNEN(NV).Alignment = System.Windows.Forms.HorizontalAlignment.Center
        gGridFrmISPOLNEN(NV).Format = ""
        gGridFrmISPOLNEN(NV).Enabled = True
        ReDim Preserve gGridFrmISPOLNEN(UBound(gGridFrmISPOLNEN) + 1)

        NV = UBound(gGridFrmISPOLNEN) - 1
        gGridFrmISPOLNEN(NV).NPP = 6
        gGridFrmISPOLNEN(NV).NPP_User = 6
        gGridFrmISPOLNEN(NV).HeaderText = "Cумма изменения"
        gGridFrmISPOLNEN(NV).HeaderText_User = "Cумма изменения"
        gGridFrmISPOLNEN(NV).MappingName = "SUMK"
        gGridFrmISPOLNEN(NV).Width = 120
        gGridFrmISPOLNEN(NV).Width_User = 120
        ' The amount column is right-aligned, and "N2" formats it with group separators and two
        ' decimals, so 1234.5 is shown as 1,234.50 in an invariant-style culture.
        gGridFrmISPOLNEN(NV).Alignment = System.Windows.Forms.HorizontalAlignment.Right
        gGridFrmISPOLNEN(NV).Format = "N2"
        gGridFrmISPOLNEN(NV).Enabled = True
        ReDim Preserve gGridFrmISPOLNEN(UBound(gGridFrmISPOLNEN) + 1)

        NV = UBound(gGridFrmISPOLNEN) - 1
        gGridFrmISPOLNEN(NV).NPP = 7
        gGridFrmISPOLNEN(NV).NPP_User = 7
        gGridFrmISPOLNEN(NV).HeaderText = "Примечание"
        gGridFrmISPOLNEN(NV).HeaderText_User = "Примечание"
        gGridFrmISPOLNEN(NV).MappingName = "PRIM"
        gGridFrmISPOLNEN(NV).Width = 100
        gGridFrmISPOLNEN(NV).Width_User = 100
        gGridFrmISPOLNEN(NV).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmISPOLNEN(NV).Format = ""
        gGridFrmISPOLNEN(NV).Enabled = True
        ReDim Preserve gGridFrmISPOLNEN(UBound(gGridFrmISPOLNEN) + 1)

        NV = UBound(gGridFrmISPOLNEN) - 1
        gGridFrmISPOLNEN(NV).NPP = 8
        gGridFrmISPOLNEN(NV).NPP_User = 8
        gGridFrmISPOLNEN(NV).HeaderText = "Дата приёма/загрузки" & vbCrLf & "из XML-файла"
        gGridFrmISPOLNEN(NV).HeaderText_User = "Дата приёма/загрузки из XML-файла"
        gGridFrmISPOLNEN(NV).MappingName = "D_LOAD"
        gGridFrmISPOLNEN(NV).Width = 100
        gGridFrmISPOLNEN(NV).Width_User = 100
        gGridFrmISPOLNEN(NV).Alignment = System.Windows.Forms.HorizontalAlignment.Center
        ' HH is the 24-hour clock, so a load at 3:07 pm on 5 March 2021 is shown as 05.03.2021
        ' 15:07.
        gGridFrmISPOLNEN(NV).Format = "dd.MM.yyyy HH:mm"
        gGridFrmISPOLNEN(NV).Enabled = True
        ReDim Preserve gGridFrmISPOLNEN(UBound(gGridFrmISPOLNEN) + 1)

        NV = UBound(gGridFrmISPOLNEN) - 1
        gGridFrmISPOLNEN(NV).NPP = 9
        gGridFrmISPOLNEN(NV).NPP_User = 9
        gGridFrmISPOLNEN(NV).HeaderText = "Источник" & vbCrLf & "XML-файла"
        gGridFrmISPOLNEN(NV).HeaderText_User = "Источник XML-файла"
        gGridFrmISPOLNEN(NV).MappingName = "SRC_LOAD"
        gGridFrmISPOLNEN(NV).Width = 90
        gGridFrmISPOLNEN(NV).Width_User = 90
        gGridFrmISPOLNEN(NV).Alignment = System.Windows.Forms.HorizontalAlignment.Center
        gGridFrmISPOLNEN(NV).Format = ""
        gGridFrmISPOLNEN(NV).Enabled = True

        ' Must come after every column is filled, because the reader looks up keys by MappingName
        ' and clamps orders against the final array size. For example, the amount column reads
        ' "FrmISPOLNENSUMK.N" and "FrmISPOLNENSUMK.W".
        GetIniValuesTSForGrids("FrmISPOLNEN", gGridFrmISPOLNEN)
    End Sub

    ''' <summary>
    ''' Fills gGridFrmFiles with thirteen columns, using the same grow-then-fill pattern as the
    ''' routine above. Seven leading ID-style columns and the trailing FILE_NOT_FOUND column are
    ''' hidden with empty headers, and only five are visible: path, document name, document date,
    ''' database document and note.
    ''' </summary>
    Public Sub MakeTSForGridFrmFiles()
        ' Resets the array to one element so that repeated calls rebuild the thirteen entries
        ' instead of adding to them.
        ReDim Preserve gGridFrmFiles(0)


        Dim NV As Integer
        'Set the properties

        NV = 0
        ReDim Preserve gGridFrmFiles(UBound(gGridFrmFiles) + 1)

        NV = UBound(gGridFrmFiles) - 1
        gGridFrmFiles(NV).NPP = 0
        gGridFrmFiles(NV).NPP_User = 0
        ' Hidden columns here have empty headers. Their MappingName still matters, because its
        ' trimmed upper-case form becomes part of the settings key.
        gGridFrmFiles(NV).HeaderText = ""
        gGridFrmFiles(NV).HeaderText_User = ""
        gGridFrmFiles(NV).MappingName = "TYPE_DOC"
        gGridFrmFiles(NV).Width = 0
        gGridFrmFiles(NV).Width_User = 0
        gGridFrmFiles(NV).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmFiles(NV).Format = ""
        gGridFrmFiles(NV).Enabled = False
        ReDim Preserve gGridFrmFiles(UBound(gGridFrmFiles) + 1)

        NV = UBound(gGridFrmFiles) - 1
        gGridFrmFiles(NV).NPP = 1
        gGridFrmFiles(NV).NPP_User = 1
        gGridFrmFiles(NV).HeaderText = ""
        gGridFrmFiles(NV).HeaderText_User = ""
        gGridFrmFiles(NV).MappingName = "RESIDENT_ID"
        gGridFrmFiles(NV).Width = 0
        gGridFrmFiles(NV).Width_User = 0
        gGridFrmFiles(NV).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmFiles(NV).Format = ""
        gGridFrmFiles(NV).Enabled = False
        ReDim Preserve gGridFrmFiles(UBound(gGridFrmFiles) + 1)

        NV = UBound(gGridFrmFiles) - 1
        gGridFrmFiles(NV).NPP = 2
        gGridFrmFiles(NV).NPP_User = 2
        gGridFrmFiles(NV).HeaderText = ""
        gGridFrmFiles(NV).HeaderText_User = ""
        gGridFrmFiles(NV).MappingName = "FILES_ID"
        gGridFrmFiles(NV).Width = 0
        gGridFrmFiles(NV).Width_User = 0
        gGridFrmFiles(NV).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmFiles(NV).Format = ""
        gGridFrmFiles(NV).Enabled = False
        ReDim Preserve gGridFrmFiles(UBound(gGridFrmFiles) + 1)

        NV = UBound(gGridFrmFiles) - 1
        gGridFrmFiles(NV).NPP = 3
        gGridFrmFiles(NV).NPP_User = 3
        gGridFrmFiles(NV).HeaderText = ""
        gGridFrmFiles(NV).HeaderText_User = ""
        gGridFrmFiles(NV).MappingName = "PS_ID"
        gGridFrmFiles(NV).Width = 0
        gGridFrmFiles(NV).Width_User = 0
        gGridFrmFiles(NV).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmFiles(NV).Format = ""
        gGridFrmFiles(NV).Enabled = False
        ReDim Preserve gGridFrmFiles(UBound(gGridFrmFiles) + 1)

        NV = UBound(gGridFrmFiles) - 1
        gGridFrmFiles(NV).NPP = 4
        gGridFrmFiles(NV).NPP_User = 4
        gGridFrmFiles(NV).HeaderText = ""
        gGridFrmFiles(NV).HeaderText_User = ""
        gGridFrmFiles(NV).MappingName = "OPL_ID"
        gGridFrmFiles(NV).Width = 0
        gGridFrmFiles(NV).Width_User = 0
        gGridFrmFiles(NV).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmFiles(NV).Format = ""
        gGridFrmFiles(NV).Enabled = False
        ReDim Preserve gGridFrmFiles(UBound(gGridFrmFiles) + 1)

        NV = UBound(gGridFrmFiles) - 1
        gGridFrmFiles(NV).NPP = 5
        gGridFrmFiles(NV).NPP_User = 5
        gGridFrmFiles(NV).HeaderText = ""
        gGridFrmFiles(NV).HeaderText_User = ""
        gGridFrmFiles(NV).MappingName = "SPR_ID"
        gGridFrmFiles(NV).Width = 0
        gGridFrmFiles(NV).Width_User = 0
        gGridFrmFiles(NV).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmFiles(NV).Format = ""
        gGridFrmFiles(NV).Enabled = False
        ReDim Preserve gGridFrmFiles(UBound(gGridFrmFiles) + 1)

        NV = UBound(gGridFrmFiles) - 1
        gGridFrmFiles(NV).NPP = 6
        gGridFrmFiles(NV).NPP_User = 6
        gGridFrmFiles(NV).HeaderText = ""
        gGridFrmFiles(NV).HeaderText_User = ""
        ' This column's MappingName is "NPP", which forms the key "FrmFilesNPP.N". That is
        ' separate from the NPP order field of the GridFrm entry.
        gGridFrmFiles(NV).MappingName = "NPP"
        gGridFrmFiles(NV).Width = 0
        gGridFrmFiles(NV).Width_User = 0
        gGridFrmFiles(NV).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmFiles(NV).Format = ""
        gGridFrmFiles(NV).Enabled = False
        ReDim Preserve gGridFrmFiles(UBound(gGridFrmFiles) + 1)

        NV = UBound(gGridFrmFiles) - 1
        gGridFrmFiles(NV).NPP = 7
        gGridFrmFiles(NV).NPP_User = 7
        gGridFrmFiles(NV).HeaderText = "Путь и имя файла"
        gGridFrmFiles(NV).HeaderText_User = "Путь и имя файла"
        gGridFrmFiles(NV).MappingName = "PATH"
        gGridFrmFiles(NV).Width = 230
        gGridFrmFiles(NV).Width_User = 230
        gGridFrmFiles(NV).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmFiles(NV).Format = ""
        gGridFrmFiles(NV).Enabled = True
        ReDim Preserve gGridFrmFiles(UBound(gGridFrmFiles) + 1)

        NV = UBound(gGridFrmFiles) - 1
        gGridFrmFiles(NV).NPP = 8
        gGridFrmFiles(NV).NPP_User = 8
        gGridFrmFiles(NV).HeaderText = "Наименование" & vbCrLf & "документа"
        gGridFrmFiles(NV).HeaderText_User = "Наименование документа"
        gGridFrmFiles(NV).MappingName = "NAME_DOC"
        gGridFrmFiles(NV).Width = 120
        gGridFrmFiles(NV).Width_User = 120
        gGridFrmFiles(NV).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmFiles(NV).Format = ""
        gGridFrmFiles(NV).Enabled = True
        ReDim Preserve gGridFrmFiles(UBound(gGridFrmFiles) + 1)

        NV = UBound(gGridFrmFiles) - 1
        gGridFrmFiles(NV).NPP = 9
        gGridFrmFiles(NV).NPP_User = 9
        gGridFrmFiles(NV).HeaderText = "Дата" & vbCrLf & "документа"
        gGridFrmFiles(NV).HeaderText_User = "Дата документа"
        gGridFrmFiles(NV).MappingName = "D_DOC"
        gGridFrmFiles(NV).Width = 80
        gGridFrmFiles(NV).Width_User = 80
        gGridFrmFiles(NV).Alignment = System.Windows.Forms.HorizontalAlignment.Center
        gGridFrmFiles(NV).Format = "dd.MM.yyyy"
        gGridFrmFiles(NV).Enabled = True
        ReDim Preserve gGridFrmFiles(UBound(gGridFrmFiles) + 1)

        NV = UBound(gGridFrmFiles) - 1
        gGridFrmFiles(NV).NPP = 10
        gGridFrmFiles(NV).NPP_User = 10
        gGridFrmFiles(NV).HeaderText = "Документ в базе данных"
        gGridFrmFiles(NV).HeaderText_User = "Документ в базе данных"
        gGridFrmFiles(NV).MappingName = "DOP_INFO"
        ' At 430 this is the widest default column in either grid.
        gGridFrmFiles(NV).Width = 430
        gGridFrmFiles(NV).Width_User = 430
        gGridFrmFiles(NV).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmFiles(NV).Format = ""
        gGridFrmFiles(NV).Enabled = True
        ReDim Preserve gGridFrmFiles(UBound(gGridFrmFiles) + 1)

        NV = UBound(gGridFrmFiles) - 1
        gGridFrmFiles(NV).NPP = 11
        gGridFrmFiles(NV).NPP_User = 11
        gGridFrmFiles(NV).HeaderText = "Примечание"
        gGridFrmFiles(NV).HeaderText_User = "Примечание"
        gGridFrmFiles(NV).MappingName = "PRIM"
        gGridFrmFiles(NV).Width = 150
        gGridFrmFiles(NV).Width_User = 150
        gGridFrmFiles(NV).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmFiles(NV).Format = ""
        gGridFrmFiles(NV).Enabled = True
        ReDim Preserve gGridFrmFiles(UBound(gGridFrmFiles) + 1)

        NV = UBound(gGridFrmFiles) - 1
        gGridFrmFiles(NV).NPP = 12
        gGridFrmFiles(NV).NPP_User = 12
        gGridFrmFiles(NV).HeaderText = ""
        gGridFrmFiles(NV).HeaderText_User = ""
        ' As the last filled entry it has NPP 12. After this block UBound is 13, so the reader
        ' caps any stored order for this grid at 12.
        gGridFrmFiles(NV).MappingName = "FILE_NOT_FOUND"
        gGridFrmFiles(NV).Width = 0
        gGridFrmFiles(NV).Width_User = 0
        gGridFrmFiles(NV).Alignment = System.Windows.Forms.HorizontalAlignment.Left
        gGridFrmFiles(NV).Format = ""
        gGridFrmFiles(NV).Enabled = False

        ' Settings for this grid use keys such as "FrmFilesPATH.N" and "FrmFilesPATH.W". The
        ' "FrmFiles" prefix keeps them apart from the ISPOLNEN grid, even though both grids have
        ' D_DOC and PRIM columns.
        GetIniValuesTSForGrids("FrmFiles", gGridFrmFiles)
    End Sub

    ''' <summary>
    ''' For each filled entry, looks up an order key (suffix ".N") and, for enabled columns only, a
    ''' width key (suffix ".W") in section "GRID" of the file named by gCCFEASETFileName. Any
    ''' non-blank value it finds overwrites NPP_User or Width_User. It expects the layout the Make
    ''' routines leave behind, with filled entries from 0 to UBound - 1 and one spare slot at the
    ''' top.
    ''' </summary>
    Public Sub GetIniValuesTSForGrids(ByVal pFrm As String, ByRef pGridFrm() As GridFrm)
        Dim C_GRID As String
        Dim count As Integer
        C_GRID = ""

        count = 0
        ' The upper bound UBound - 1 stops before the unfilled top slot. For the ISPOLNEN grid
        ' that means indexes 0 to 9.
        For count = 0 To UBound(pGridFrm) - 1
            ' Only the MappingName part of the key is trimmed and upper-cased; pFrm is used as
            ' passed. D_DOC in the Files grid therefore reads "FrmFilesD_DOC.N".
            C_GRID = GetPrivateIni("GRID", pFrm & pGridFrm(count).MappingName.ToString.Trim.ToUpper & ".N", gCCFEASETFileName)
            ' A value that is empty or only spaces counts as not set, so the coded default stays.
            If C_GRID.Trim.Length <> 0 Then
                ' CInt throws on text it cannot convert to an integer, and nothing here catches
                ' that, so the remaining columns keep their defaults.
                pGridFrm(count).NPP_User = CInt(C_GRID.Trim)
                ' Caps the order at the highest filled index. With ten ISPOLNEN columns a stored
                ' 25 becomes 9. The value is not compared with other columns, so two columns can
                ' keep the same stored order.
                If pGridFrm(count).NPP_User > UBound(pGridFrm) - 1 Then
                    pGridFrm(count).NPP_User = UBound(pGridFrm) - 1
                End If
            End If
            ' Disabled columns never have their width read, which keeps hidden ID columns at
            ' Width_User 0 even if a width is stored for them.
            If pGridFrm(count).Enabled = True Then
                C_GRID = GetPrivateIni("GRID", pFrm & pGridFrm(count).MappingName.ToString.Trim.ToUpper & ".W", gCCFEASETFileName)
                If C_GRID.Trim.Length <> 0 Then
                    ' The stored width is taken as written, with no range limit, unlike the order
                    ' value above.
                    pGridFrm(count).Width_User = CInt(C_GRID.Trim)
                End If
            End If
        Next
    End Sub

End Module
End Namespace
