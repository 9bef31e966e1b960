' Builds the default column settings for the partner-banks grid into the shared array
' gGridFrmIn_Part_Banks, then passes that array, keyed by "FrmIn_Part_Banks", to
' GetIniValuesTSForGrids. Each column is added the same way: grow the array by one, then fill the
' slot just before the new last one. Three identifier columns come first, followed by five visible
' data columns. The order of the blocks sets each column's position, and NPP and NPP_User repeat
' that same position.
Namespace VELVATIX
Partial Module TSGrids

#Region "Первичные настройки грида Part_Banks на форме frmIn_Part_Banks"

    Public Sub MakeTSForGridFrmIn_Part_Banks()

        ' Resizing to a single element throws away any columns left from an earlier call and keeps
        ' only slot 0, which the first block then overwrites. Calling the routine again therefore
        ' rebuilds the same eight columns and does not append duplicates.
        ReDim Preserve gGridFrmIn_Part_Banks(0)

        'Объявляем индекс текущего столбца грида
        Dim curIndex_Grid As Integer = 0

        ' The pattern grows the array first and then writes to UBound - 1. For example, after the
        ' reset UBound is 0, so this line makes it 1 and the column goes to index 0. Because of
        ' this, the array always ends with one extra slot that stays at its default value. After
        ' all eight blocks, UBound is 8, indices 0 to 7 hold columns, and index 8 is untouched.
        ReDim Preserve gGridFrmIn_Part_Banks(UBound(gGridFrmIn_Part_Banks) + 1)
        ' Deriving the index from UBound, rather than counting by hand, lets a block be inserted
        ' or moved without renumbering the other slots. NPP must still be edited by hand to match
        ' the new position.
        curIndex_Grid = UBound(gGridFrmIn_Part_Banks) - 1

        'поле для хранение первичного ключа 
        'Объявляем объект настройки текущего столбца грида.

        gGridFrmIn_Part_Banks(curIndex_Grid).NPP = 0
        ' NPP and NPP_User start out equal. The _User copies of position, header and width look
        ' like values that may later be replaced per user, while the plain fields keep the
        ' defaults.
        gGridFrmIn_Part_Banks(curIndex_Grid).NPP_User = 0
        gGridFrmIn_Part_Banks(curIndex_Grid).HeaderText = "RESIDENT_ID"
        gGridFrmIn_Part_Banks(curIndex_Grid).HeaderText_User = "RESIDENT_ID"
        gGridFrmIn_Part_Banks(curIndex_Grid).MappingName = "RESIDENT_ID"
        ' The identifier columns get zero width and Enabled = False, unlike the data columns that
        ' follow. They carry keys for the rows rather than values meant to be edited.
        gGridFrmIn_Part_Banks(curIndex_Grid).Width = 0
        gGridFrmIn_Part_Banks(curIndex_Grid).Width_User = 0
        gGridFrmIn_Part_Banks(curIndex_Grid).Alignment = 0
        gGridFrmIn_Part_Banks(curIndex_Grid).Format = ""
        gGridFrmIn_Part_Banks(curIndex_Grid).Enabled = False

        ReDim Preserve gGridFrmIn_Part_Banks(UBound(gGridFrmIn_Part_Banks) + 1)
        curIndex_Grid = UBound(gGridFrmIn_Part_Banks) - 1

        'поле для хранение первичного ключа 
        'Объявляем объект настройки текущего столбца грида.

        gGridFrmIn_Part_Banks(curIndex_Grid).NPP = 1
        gGridFrmIn_Part_Banks(curIndex_Grid).NPP_User = 1
        gGridFrmIn_Part_Banks(curIndex_Grid).HeaderText = "PARTNER_ID"
        gGridFrmIn_Part_Banks(curIndex_Grid).HeaderText_User = "PARTNER_ID"
        gGridFrmIn_Part_Banks(curIndex_Grid).MappingName = "PARTNER_ID"
        gGridFrmIn_Part_Banks(curIndex_Grid).Width = 0
        gGridFrmIn_Part_Banks(curIndex_Grid).Width_User = 0
        gGridFrmIn_Part_Banks(curIndex_Grid).Alignment = 0
        gGridFrmIn_Part_Banks(curIndex_Grid).Format = ""
        gGridFrmIn_Part_Banks(curIndex_Grid).Enabled = False

        ReDim Preserve gGridFrmIn_Part_Banks(UBound(gGridFrmIn_Part_Banks) + 1)
        curIndex_Grid = UBound(gGridFrmIn_Part_Banks) - 1

        'поле для хранение первичного ключа 
        'Объявляем объект настройки текущего столбца грида.

        gGridFrmIn_Part_Banks(curIndex_Grid).NPP = 2
        gGridFrmIn_Part_Banks(curIndex_Grid).NPP_User = 2
        gGridFrmIn_Part_Banks(curIndex_Grid).HeaderText = "IN_PART_BANK_ID"
        gGridFrmIn_Part_Banks(curIndex_Grid).HeaderText_User = "IN_PART_BANK_ID"
        gGridFrmIn_Part_Banks(curIndex_Grid).MappingName = "IN_PART_BANK_ID"
        gGridFrmIn_Part_Banks(curIndex_Grid).Width = 0
        gGridFrmIn_Part_Banks(curIndex_Grid).Width_User = 0
        gGridFrmIn_Part_Banks(curIndex_Grid).Alignment = 0
        gGridFrmIn_Part_Banks(curIndex_Grid).Format = ""
        gGridFrmIn_Part_Banks(curIndex_Grid).Enabled = False

        ReDim Preserve gGridFrmIn_Part_Banks(UBound(gGridFrmIn_Part_Banks) + 1)
        curIndex_Grid = UBound(gGridFrmIn_Part_Banks) - 1


        'Объявляем объект настройки текущего столбца грида.
        gGridFrmIn_Part_Banks(curIndex_Grid).NPP = 3
        gGridFrmIn_Part_Banks(curIndex_Grid).NPP_User = 3
        ' MappingName is the bound field name the column reads from. HeaderText is only the
        ' caption, so renaming a header does not affect data binding.
        gGridFrmIn_Part_Banks(curIndex_Grid).HeaderText = "Наименование Банка"
        gGridFrmIn_Part_Banks(curIndex_Grid).HeaderText_User = "Наименование Банка"
        gGridFrmIn_Part_Banks(curIndex_Grid).MappingName = "NAMEB"
        gGridFrmIn_Part_Banks(curIndex_Grid).Width = 200
        gGridFrmIn_Part_Banks(curIndex_Grid).Width_User = 200
        gGridFrmIn_Part_Banks(curIndex_Grid).Alignment = 0  'Выравнивание выполняется автоматически для числового формата
        gGridFrmIn_Part_Banks(curIndex_Grid).Format = ""
        gGridFrmIn_Part_Banks(curIndex_Grid).Enabled = True

        ReDim Preserve gGridFrmIn_Part_Banks(UBound(gGridFrmIn_Part_Banks) + 1)


        curIndex_Grid = UBound(gGridFrmIn_Part_Banks) - 1


        'Объявляем объект настройки текущего столбца грида.
        gGridFrmIn_Part_Banks(curIndex_Grid).NPP = 4
        gGridFrmIn_Part_Banks(curIndex_Grid).NPP_User = 4
        ' The grid header uses vbCrLf to split a long caption over several lines so it fits the
        ' 130 width. The _User header on the next line holds the same text on one line.
        gGridFrmIn_Part_Banks(curIndex_Grid).HeaderText = "БИК, для" & vbCrLf & "уполномоченных" & vbCrLf & "банков"
        gGridFrmIn_Part_Banks(curIndex_Grid).HeaderText_User = "БИК, для уполномоченных банков"
        gGridFrmIn_Part_Banks(curIndex_Grid).MappingName = "BIK"
        gGridFrmIn_Part_Banks(curIndex_Grid).Width = 130
        gGridFrmIn_Part_Banks(curIndex_Grid).Width_User = 130
        gGridFrmIn_Part_Banks(curIndex_Grid).Alignment = HorizontalAlignment.Center
        gGridFrmIn_Part_Banks(curIndex_Grid).Format = ""
        gGridFrmIn_Part_Banks(curIndex_Grid).Enabled = True

        ReDim Preserve gGridFrmIn_Part_Banks(UBound(gGridFrmIn_Part_Banks) + 1)


        curIndex_Grid = UBound(gGridFrmIn_Part_Banks) - 1

        'Объявляем объект настройки текущего столбца грида.
        gGridFrmIn_Part_Banks(curIndex_Grid).NPP = 5
        gGridFrmIn_Part_Banks(curIndex_Grid).NPP_User = 5
        ' Doubled quotes inside the literal produce literal quote marks around the code-system
        ' name in the caption. This caption is split over four lines, and its column gets the 190
        ' width.
        gGridFrmIn_Part_Banks(curIndex_Grid).HeaderText = "Код Банка" & vbCrLf & "по справочнику ""СВИФТ""" & vbCrLf & "для банков-нерезидентов," & vbCrLf & "участников системы ""СВИФТ"""
        gGridFrmIn_Part_Banks(curIndex_Grid).HeaderText_User = "Код Банка по справочнику ""СВИФТ"" для банков-нерезидентов, участников системы ""СВИФТ"""
        gGridFrmIn_Part_Banks(curIndex_Grid).MappingName = "SWIFT"
        gGridFrmIn_Part_Banks(curIndex_Grid).Width = 190
        gGridFrmIn_Part_Banks(curIndex_Grid).Width_User = 190
        gGridFrmIn_Part_Banks(curIndex_Grid).Alignment = HorizontalAlignment.Center
        gGridFrmIn_Part_Banks(curIndex_Grid).Format = ""
        gGridFrmIn_Part_Banks(curIndex_Grid).Enabled = True

        ReDim Preserve gGridFrmIn_Part_Banks(UBound(gGridFrmIn_Part_Banks) + 1)

        curIndex_Grid = UBound(gGridFrmIn_Part_Banks) - 1

        'Объявляем объект настройки текущего столбца грида.
        gGridFrmIn_Part_Banks(curIndex_Grid).NPP = 6
        gGridFrmIn_Part_Banks(curIndex_Grid).NPP_User = 6
        gGridFrmIn_Part_Banks(curIndex_Grid).HeaderText = "Код ""HP"" -" & vbCrLf & "для других" & vbCrLf & "банков-нерезидентов"
        gGridFrmIn_Part_Banks(curIndex_Grid).HeaderText_User = "Код ""HP"" - для других банков-нерезидентов"
        gGridFrmIn_Part_Banks(curIndex_Grid).MappingName = "HP"
        gGridFrmIn_Part_Banks(curIndex_Grid).Width = 130
        gGridFrmIn_Part_Banks(curIndex_Grid).Width_User = 130
        gGridFrmIn_Part_Banks(curIndex_Grid).Alignment = HorizontalAlignment.Center
        gGridFrmIn_Part_Banks(curIndex_Grid).Format = ""
        gGridFrmIn_Part_Banks(curIndex_Grid).Enabled = True


        ReDim Preserve gGridFrmIn_Part_Banks(UBound(gGridFrmIn_Part_Banks) + 1)

        curIndex_Grid = UBound(gGridFrmIn_Part_Banks) - 1

        'Объявляем объект настройки текущего столбца грида.
        gGridFrmIn_Part_Banks(curIndex_Grid).NPP = 7
        gGridFrmIn_Part_Banks(curIndex_Grid).NPP_User = 7
        gGridFrmIn_Part_Banks(curIndex_Grid).HeaderText = "Код страны"
        gGridFrmIn_Part_Banks(curIndex_Grid).HeaderText_User = "Код страны"
        ' The country-code column is the last one, at index 7, and has the narrowest width of the
        ' visible columns, 80.
        gGridFrmIn_Part_Banks(curIndex_Grid).MappingName = "KODS"
        gGridFrmIn_Part_Banks(curIndex_Grid).Width = 80
        gGridFrmIn_Part_Banks(curIndex_Grid).Width_User = 80
        gGridFrmIn_Part_Banks(curIndex_Grid).Alignment = HorizontalAlignment.Center
        gGridFrmIn_Part_Banks(curIndex_Grid).Format = ""
        gGridFrmIn_Part_Banks(curIndex_Grid).Enabled = True

        ' This call comes only after all eight columns have their defaults, so it gets the
        ' complete array, including the trailing empty slot, together with the section name for
        ' this form.
        GetIniValuesTSForGrids("FrmIn_Part_Banks", gGridFrmIn_Part_Banks)

    End Sub
#End Region

End Module

End Namespace
