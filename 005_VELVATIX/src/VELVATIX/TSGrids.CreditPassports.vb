Namespace VELVATIX
Partial Module TSGrids
    ''' <summary>
    ''' Fills the global column table for the credit deal-passport grid, one block per column, in
    ''' default display order. Each block follows the same pattern: grow the array by one, point
    ''' Count at the slot just below the new top, then set the ten fields of that element. The
    ''' finished table goes to GetIniValuesTSForGrids at the end.
    ''' </summary>
    Public Sub MakeTSForGridFrmDOGOVOR_Credit_PS()
        ' This shrinks the array to a single element, or creates it if it is Nothing. Calling the
        ' method again therefore starts over instead of appending a second copy of every column.
        ' ReDim Preserve keeps element 0 as it was, and the first block below overwrites its
        ' fields.
        ReDim Preserve gGridFrmDOGOVOR_Credit_PS(0)
        ' Count is a local Integer that holds the index of the element being filled in the current
        ' block. Each block recomputes it from UBound before writing any field, so this starting
        ' value of 0 does not decide where any column lands.
        Dim Count As Integer = 0
        ' After this first growth the upper bound is 1 and Count becomes 0, so the first column
        ' lands in element 0. Every later block repeats the same two lines: bound 2 gives Count 1,
        ' bound 3 gives Count 2, and so on. The index comes from UBound rather than a literal, so
        ' a block can be inserted, removed or moved without renumbering the others.
        ReDim Preserve gGridFrmDOGOVOR_Credit_PS(UBound(gGridFrmDOGOVOR_Credit_PS) + 1)
        ' The minus one leaves the top element unfilled after every block. With the 43 columns
        ' here, the final upper bound is 43 and the columns occupy elements 0 to 42. Element 43
        ' stays as ReDim created it, so any loop that runs up to UBound of this array also reaches
        ' that extra element.
        Count = UBound(gGridFrmDOGOVOR_Credit_PS) - 1
        ' NPP is the column's position and always equals its array index here. NPP_User starts
        ' with the same value, so the default order and the user order agree when this method sets
        ' them.
        gGridFrmDOGOVOR_Credit_PS(Count).NPP = Count
        gGridFrmDOGOVOR_Credit_PS(Count).NPP_User = Count
        ' The first three columns show the field name as caption, have width zero and have Enabled
        ' False. Every column after them has a real caption, a nonzero width and Enabled True.
        ' They stay in the table so their fields are still listed by MappingName.
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText = "RESIDENT_ID"
        ' For these three columns the user caption is the same bare field name as the default
        ' caption, with no line break. Element 0 gets RESIDENT_ID, element 1 gets PS_ID and
        ' element 2 gets PRIZ_138.
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText_User = "RESIDENT_ID"
        ' MappingName ties the element to a data field by name. All 43 MappingName values in this
        ' method are distinct, so each field has exactly one element. A block copied without
        ' changing this line would give two elements for the same field.
        gGridFrmDOGOVOR_Credit_PS(Count).MappingName = "RESIDENT_ID"
        ' Width 0 appears only in these first three blocks. Every later column gets a width
        ' between 51 and 250.
        gGridFrmDOGOVOR_Credit_PS(Count).Width = 0
        ' Width_User is zeroed as well, so the user-side width of these columns also starts at
        ' zero.
        gGridFrmDOGOVOR_Credit_PS(Count).Width_User = 0
        gGridFrmDOGOVOR_Credit_PS(Count).Alignment = HorizontalAlignment.Left
        ' 30 of the 43 columns have an empty Format, this one included. The other 13 use one of
        ' three patterns: 7 use N2, 4 use dd.MM.yyyy and 2 use dd.MM.yyyy HH:mm.
        gGridFrmDOGOVOR_Credit_PS(Count).Format = ""
        gGridFrmDOGOVOR_Credit_PS(Count).Enabled = False
        ReDim Preserve gGridFrmDOGOVOR_Credit_PS(UBound(gGridFrmDOGOVOR_Credit_PS) + 1)
        Count = UBound(gGridFrmDOGOVOR_Credit_PS) - 1
        gGridFrmDOGOVOR_Credit_PS(Count).NPP = Count
        gGridFrmDOGOVOR_Credit_PS(Count).NPP_User = Count
        ' PS_ID is element 1, so both its NPP and its NPP_User are 1. Like its two neighbours it
        ' keeps its field name as the caption in both the default and the user form.
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText = "PS_ID"
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText_User = "PS_ID"
        gGridFrmDOGOVOR_Credit_PS(Count).MappingName = "PS_ID"
        gGridFrmDOGOVOR_Credit_PS(Count).Width = 0
        gGridFrmDOGOVOR_Credit_PS(Count).Width_User = 0
        gGridFrmDOGOVOR_Credit_PS(Count).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR_Credit_PS(Count).Format = ""
        gGridFrmDOGOVOR_Credit_PS(Count).Enabled = False
        ReDim Preserve gGridFrmDOGOVOR_Credit_PS(UBound(gGridFrmDOGOVOR_Credit_PS) + 1)
        Count = UBound(gGridFrmDOGOVOR_Credit_PS) - 1
        gGridFrmDOGOVOR_Credit_PS(Count).NPP = Count
        gGridFrmDOGOVOR_Credit_PS(Count).NPP_User = Count
        ' PRIZ_138 is element 2, the last of the zero-width columns. The first visible column
        ' therefore starts at index 3, and the NPP values of the visible columns run from 3 to 42.
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText = "PRIZ_138"
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText_User = "PRIZ_138"
        gGridFrmDOGOVOR_Credit_PS(Count).MappingName = "PRIZ_138"
        gGridFrmDOGOVOR_Credit_PS(Count).Width = 0
        gGridFrmDOGOVOR_Credit_PS(Count).Width_User = 0
        gGridFrmDOGOVOR_Credit_PS(Count).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR_Credit_PS(Count).Format = ""
        gGridFrmDOGOVOR_Credit_PS(Count).Enabled = False
        ReDim Preserve gGridFrmDOGOVOR_Credit_PS(UBound(gGridFrmDOGOVOR_Credit_PS) + 1)
        Count = UBound(gGridFrmDOGOVOR_Credit_PS) - 1
        gGridFrmDOGOVOR_Credit_PS(Count).NPP = Count
        gGridFrmDOGOVOR_Credit_PS(Count).NPP_User = Count
        ' HeaderText uses ControlChars.CrLf to break the caption over two or three lines to fit a
        ' narrow column. HeaderText_User holds the same words on one line, joined by spaces. When
        ' a caption is edited, both strings need the same change or the two forms drift apart.
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText = "Номер" & ControlChars.CrLf & "Паспорта сделки"
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText_User = "Номер Паспорта сделки"
        ' N_PS is element 3, the first column with a nonzero width. It is also the only
        ' right-aligned column whose Format is empty.
        gGridFrmDOGOVOR_Credit_PS(Count).MappingName = "N_PS"
        ' Width and Width_User always start equal in these blocks. They are the default and the
        ' user-side copy of the same setting.
        gGridFrmDOGOVOR_Credit_PS(Count).Width = 130
        gGridFrmDOGOVOR_Credit_PS(Count).Width_User = 130
        ' Amount and rate columns are right-aligned with Format "N2", dates and codes are
        ' centered, and free text is left-aligned. This column is right-aligned but has an empty
        ' Format, so its value gets no format string.
        gGridFrmDOGOVOR_Credit_PS(Count).Alignment = HorizontalAlignment.Right
        gGridFrmDOGOVOR_Credit_PS(Count).Format = ""
        ' From this column on, Enabled is True everywhere. Only the three zero-width columns above
        ' have False.
        gGridFrmDOGOVOR_Credit_PS(Count).Enabled = True
        ReDim Preserve gGridFrmDOGOVOR_Credit_PS(UBound(gGridFrmDOGOVOR_Credit_PS) + 1)
        Count = UBound(gGridFrmDOGOVOR_Credit_PS) - 1
        gGridFrmDOGOVOR_Credit_PS(Count).NPP = Count
        gGridFrmDOGOVOR_Credit_PS(Count).NPP_User = Count
        ' Two CrLf separators split this caption into three header lines inside an 80-wide column.
        ' In HeaderText_User each separator becomes a single space, giving a one-line caption.
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText = "Дата" & ControlChars.CrLf & "подписания" & ControlChars.CrLf & "ПС"
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText_User = "Дата подписания ПС"
        gGridFrmDOGOVOR_Credit_PS(Count).MappingName = "D_PS"
        gGridFrmDOGOVOR_Credit_PS(Count).Width = 80
        gGridFrmDOGOVOR_Credit_PS(Count).Width_User = 80
        ' Center alignment together with the dd.MM.yyyy pattern is the pairing shared by the four
        ' date-only columns: D_PS at element 4, D_KONTR__DOG at 6, D_END__DOG at 9 and D_CLOSE at
        ' 15.
        gGridFrmDOGOVOR_Credit_PS(Count).Alignment = HorizontalAlignment.Center
        ' "dd.MM.yyyy" gives a two-digit day and month and a four-digit year, separated by dots.
        ' The capital MM is the month; a lowercase mm would be minutes.
        gGridFrmDOGOVOR_Credit_PS(Count).Format = "dd.MM.yyyy"
        gGridFrmDOGOVOR_Credit_PS(Count).Enabled = True
        ReDim Preserve gGridFrmDOGOVOR_Credit_PS(UBound(gGridFrmDOGOVOR_Credit_PS) + 1)
        Count = UBound(gGridFrmDOGOVOR_Credit_PS) - 1
        gGridFrmDOGOVOR_Credit_PS(Count).NPP = Count
        gGridFrmDOGOVOR_Credit_PS(Count).NPP_User = Count
        ' Element 5. This caption has one CrLf, so it spans two header lines. The value is free
        ' text, so it is left-aligned and gets no format.
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText = "Номер" & ControlChars.CrLf & "договора"
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText_User = "Номер договора"
        ' The __DOG suffix is part of the field name exactly as written. Elements 5 through 14 all
        ' carry it, ten consecutive columns from N_KONTR__DOG to VID_USLUG__DOG.
        gGridFrmDOGOVOR_Credit_PS(Count).MappingName = "N_KONTR__DOG"
        gGridFrmDOGOVOR_Credit_PS(Count).Width = 80
        gGridFrmDOGOVOR_Credit_PS(Count).Width_User = 80
        gGridFrmDOGOVOR_Credit_PS(Count).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR_Credit_PS(Count).Format = ""
        gGridFrmDOGOVOR_Credit_PS(Count).Enabled = True
        ReDim Preserve gGridFrmDOGOVOR_Credit_PS(UBound(gGridFrmDOGOVOR_Credit_PS) + 1)
        Count = UBound(gGridFrmDOGOVOR_Credit_PS) - 1
        gGridFrmDOGOVOR_Credit_PS(Count).NPP = Count
        gGridFrmDOGOVOR_Credit_PS(Count).NPP_User = Count
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText = "Дата" & ControlChars.CrLf & "подписания" & ControlChars.CrLf & "договора"
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText_User = "Дата подписания договора"
        gGridFrmDOGOVOR_Credit_PS(Count).MappingName = "D_KONTR__DOG"
        ' D_KONTR__DOG, element 6, has the same width, alignment and date pattern as D_PS two
        ' places earlier. Both date columns are 80 wide.
        gGridFrmDOGOVOR_Credit_PS(Count).Width = 80
        gGridFrmDOGOVOR_Credit_PS(Count).Width_User = 80
        gGridFrmDOGOVOR_Credit_PS(Count).Alignment = HorizontalAlignment.Center
        gGridFrmDOGOVOR_Credit_PS(Count).Format = "dd.MM.yyyy"
        gGridFrmDOGOVOR_Credit_PS(Count).Enabled = True
        ReDim Preserve gGridFrmDOGOVOR_Credit_PS(UBound(gGridFrmDOGOVOR_Credit_PS) + 1)
        Count = UBound(gGridFrmDOGOVOR_Credit_PS) - 1
        gGridFrmDOGOVOR_Credit_PS(Count).NPP = Count
        gGridFrmDOGOVOR_Credit_PS(Count).NPP_User = Count
        ' KVALK__DOG, element 7, is a code column. It is centered with an empty Format and is one
        ' of the narrower visible columns at 60.
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText = "Код" & ControlChars.CrLf & "валюты" & ControlChars.CrLf & "договора"
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText_User = "Код валюты договора"
        gGridFrmDOGOVOR_Credit_PS(Count).MappingName = "KVALK__DOG"
        gGridFrmDOGOVOR_Credit_PS(Count).Width = 60
        gGridFrmDOGOVOR_Credit_PS(Count).Width_User = 60
        gGridFrmDOGOVOR_Credit_PS(Count).Alignment = HorizontalAlignment.Center
        gGridFrmDOGOVOR_Credit_PS(Count).Format = ""
        gGridFrmDOGOVOR_Credit_PS(Count).Enabled = True
        ReDim Preserve gGridFrmDOGOVOR_Credit_PS(UBound(gGridFrmDOGOVOR_Credit_PS) + 1)
        Count = UBound(gGridFrmDOGOVOR_Credit_PS) - 1
        gGridFrmDOGOVOR_Credit_PS(Count).NPP = Count
        gGridFrmDOGOVOR_Credit_PS(Count).NPP_User = Count
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText = "Сумма" & ControlChars.CrLf & "договора"
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText_User = "Сумма договора"
        ' SUMK__DOG, element 8, is the first of seven N2 columns. The others are R3_G7__DOG,
        ' F2_R3_G8__DOG, F2_R61_G1, F2_R61_G4, F2_R62_G2 and F2_R67_SUM, and all seven are
        ' right-aligned.
        gGridFrmDOGOVOR_Credit_PS(Count).MappingName = "SUMK__DOG"
        gGridFrmDOGOVOR_Credit_PS(Count).Width = 80
        gGridFrmDOGOVOR_Credit_PS(Count).Width_User = 80
        gGridFrmDOGOVOR_Credit_PS(Count).Alignment = HorizontalAlignment.Right
        ' "N2" is the standard .NET numeric format with group separators and exactly two decimals.
        ' 1234.5 shows as 1,234.50 under an English culture. The separators follow the current
        ' culture, giving a space-like group separator and a comma decimal under a Russian one.
        gGridFrmDOGOVOR_Credit_PS(Count).Format = "N2"
        gGridFrmDOGOVOR_Credit_PS(Count).Enabled = True
        ReDim Preserve gGridFrmDOGOVOR_Credit_PS(UBound(gGridFrmDOGOVOR_Credit_PS) + 1)
        Count = UBound(gGridFrmDOGOVOR_Credit_PS) - 1
        gGridFrmDOGOVOR_Credit_PS(Count).NPP = Count
        gGridFrmDOGOVOR_Credit_PS(Count).NPP_User = Count
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText = "Дата завершения" & ControlChars.CrLf & "исполнения обязательств" & ControlChars.CrLf & "по договору"
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText_User = "Дата завершения исполнения обязательств по договору"
        gGridFrmDOGOVOR_Credit_PS(Count).MappingName = "D_END__DOG"
        ' D_END__DOG, element 9, gets width 146. The other date-only columns are narrower: 80 for
        ' D_PS and D_KONTR__DOG, and 65 for D_CLOSE. Its three caption lines are also longer than
        ' theirs.
        gGridFrmDOGOVOR_Credit_PS(Count).Width = 146
        gGridFrmDOGOVOR_Credit_PS(Count).Width_User = 146
        gGridFrmDOGOVOR_Credit_PS(Count).Alignment = HorizontalAlignment.Center
        gGridFrmDOGOVOR_Credit_PS(Count).Format = "dd.MM.yyyy"
        gGridFrmDOGOVOR_Credit_PS(Count).Enabled = True
        ReDim Preserve gGridFrmDOGOVOR_Credit_PS(UBound(gGridFrmDOGOVOR_Credit_PS) + 1)
        Count = UBound(gGridFrmDOGOVOR_Credit_PS) - 1
        gGridFrmDOGOVOR_Credit_PS(Count).NPP = Count
        gGridFrmDOGOVOR_Credit_PS(Count).NPP_User = Count
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText = "Зачисление" & ControlChars.CrLf & "на счета" & ControlChars.CrLf & "за рубежом"
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText_User = "Зачисление на счета за рубежом"
        ' R3_G7__DOG is element 10. At 76 it is the narrowest of the seven N2 columns; the others
        ' range from 80 to 130.
        gGridFrmDOGOVOR_Credit_PS(Count).MappingName = "R3_G7__DOG"
        gGridFrmDOGOVOR_Credit_PS(Count).Width = 76
        gGridFrmDOGOVOR_Credit_PS(Count).Width_User = 76
        gGridFrmDOGOVOR_Credit_PS(Count).Alignment = HorizontalAlignment.Right
        gGridFrmDOGOVOR_Credit_PS(Count).Format = "N2"
        gGridFrmDOGOVOR_Credit_PS(Count).Enabled = True
        ReDim Preserve gGridFrmDOGOVOR_Credit_PS(UBound(gGridFrmDOGOVOR_Credit_PS) + 1)
        Count = UBound(gGridFrmDOGOVOR_Credit_PS) - 1
        gGridFrmDOGOVOR_Credit_PS(Count).NPP = Count
        gGridFrmDOGOVOR_Credit_PS(Count).NPP_User = Count
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText = "Погашение" & ControlChars.CrLf & "за счёт" & ControlChars.CrLf & "валютной выручки"
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText_User = "Погашение за счёт валютной выручки"
        ' F2_R3_G8__DOG is element 11 and uses N2. The next two columns come from the same F2_R3
        ' group but have no format at all.
        gGridFrmDOGOVOR_Credit_PS(Count).MappingName = "F2_R3_G8__DOG"
        gGridFrmDOGOVOR_Credit_PS(Count).Width = 80
        gGridFrmDOGOVOR_Credit_PS(Count).Width_User = 80
        gGridFrmDOGOVOR_Credit_PS(Count).Alignment = HorizontalAlignment.Right
        gGridFrmDOGOVOR_Credit_PS(Count).Format = "N2"
        gGridFrmDOGOVOR_Credit_PS(Count).Enabled = True
        ReDim Preserve gGridFrmDOGOVOR_Credit_PS(UBound(gGridFrmDOGOVOR_Credit_PS) + 1)
        Count = UBound(gGridFrmDOGOVOR_Credit_PS) - 1
        gGridFrmDOGOVOR_Credit_PS(Count).NPP = Count
        gGridFrmDOGOVOR_Credit_PS(Count).NPP_User = Count
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText = "Валютная" & ControlChars.CrLf & "оговорка"
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText_User = "Валютная оговорка"
        ' F2_R3_G9__DOG, element 12, is left-aligned with an empty Format, unlike its N2 neighbour
        ' at element 11. Changing one column of this group leaves the others as they are.
        gGridFrmDOGOVOR_Credit_PS(Count).MappingName = "F2_R3_G9__DOG"
        gGridFrmDOGOVOR_Credit_PS(Count).Width = 80
        gGridFrmDOGOVOR_Credit_PS(Count).Width_User = 80
        gGridFrmDOGOVOR_Credit_PS(Count).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR_Credit_PS(Count).Format = ""
        gGridFrmDOGOVOR_Credit_PS(Count).Enabled = True
        ReDim Preserve gGridFrmDOGOVOR_Credit_PS(UBound(gGridFrmDOGOVOR_Credit_PS) + 1)
        Count = UBound(gGridFrmDOGOVOR_Credit_PS) - 1
        gGridFrmDOGOVOR_Credit_PS(Count).NPP = Count
        gGridFrmDOGOVOR_Credit_PS(Count).NPP_User = Count
        ' F2_R3_G10__DOG, element 13, is a code column. It is left-aligned and 70 wide, while
        ' KVALK__DOG and KODS, also codes, are centered.
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText = "Код срока" & ControlChars.CrLf & "погашения" & ControlChars.CrLf & "по кредитному договору"
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText_User = "Код срока погашения по кредитному договору"
        gGridFrmDOGOVOR_Credit_PS(Count).MappingName = "F2_R3_G10__DOG"
        gGridFrmDOGOVOR_Credit_PS(Count).Width = 70
        gGridFrmDOGOVOR_Credit_PS(Count).Width_User = 70
        gGridFrmDOGOVOR_Credit_PS(Count).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR_Credit_PS(Count).Format = ""
        gGridFrmDOGOVOR_Credit_PS(Count).Enabled = True
        ReDim Preserve gGridFrmDOGOVOR_Credit_PS(UBound(gGridFrmDOGOVOR_Credit_PS) + 1)
        Count = UBound(gGridFrmDOGOVOR_Credit_PS) - 1
        gGridFrmDOGOVOR_Credit_PS(Count).NPP = Count
        gGridFrmDOGOVOR_Credit_PS(Count).NPP_User = Count
        ' VID_USLUG__DOG is element 14, the last __DOG column. The two CrLf breaks split off only
        ' the first two short phrases, so the long remainder stays on one header line in an
        ' 80-wide column.
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText = "Код вида работ," & ControlChars.CrLf & "услуг, передачи информации," & ControlChars.CrLf & "результатов интеллектуальной деятельности, операций неторгового характера"
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText_User = "Код вида работ, услуг, передачи информации, результатов интеллектуальной деятельности, операций неторгового характера"
        gGridFrmDOGOVOR_Credit_PS(Count).MappingName = "VID_USLUG__DOG"
        gGridFrmDOGOVOR_Credit_PS(Count).Width = 80
        gGridFrmDOGOVOR_Credit_PS(Count).Width_User = 80
        gGridFrmDOGOVOR_Credit_PS(Count).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR_Credit_PS(Count).Format = ""
        gGridFrmDOGOVOR_Credit_PS(Count).Enabled = True
        ReDim Preserve gGridFrmDOGOVOR_Credit_PS(UBound(gGridFrmDOGOVOR_Credit_PS) + 1)
        Count = UBound(gGridFrmDOGOVOR_Credit_PS) - 1
        gGridFrmDOGOVOR_Credit_PS(Count).NPP = Count
        gGridFrmDOGOVOR_Credit_PS(Count).NPP_User = Count
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText = "Дата" & ControlChars.CrLf & "закрытия" & ControlChars.CrLf & "ПС"
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText_User = "Дата закрытия ПС"
        ' D_CLOSE, element 15, is the narrowest date-only column at 65. It uses the same
        ' dd.MM.yyyy pattern as the other three date-only columns.
        gGridFrmDOGOVOR_Credit_PS(Count).MappingName = "D_CLOSE"
        gGridFrmDOGOVOR_Credit_PS(Count).Width = 65
        gGridFrmDOGOVOR_Credit_PS(Count).Width_User = 65
        gGridFrmDOGOVOR_Credit_PS(Count).Alignment = HorizontalAlignment.Center
        gGridFrmDOGOVOR_Credit_PS(Count).Format = "dd.MM.yyyy"
        gGridFrmDOGOVOR_Credit_PS(Count).Enabled = True
        ReDim Preserve gGridFrmDOGOVOR_Credit_PS(UBound(gGridFrmDOGOVOR_Credit_PS) + 1)
        Count = UBound(gGridFrmDOGOVOR_Credit_PS) - 1
        gGridFrmDOGOVOR_Credit_PS(Count).NPP = Count
        gGridFrmDOGOVOR_Credit_PS(Count).NPP_User = Count
        ' O_CLOSE, element 16, holds text and is therefore left-aligned with no format. Its
        ' caption breaks after every word, giving three short lines in a 100-wide column.
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText = "Основание" & ControlChars.CrLf & "для" & ControlChars.CrLf & "закрытия"
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText_User = "Основание для закрытия"
        gGridFrmDOGOVOR_Credit_PS(Count).MappingName = "O_CLOSE"
        gGridFrmDOGOVOR_Credit_PS(Count).Width = 100
        gGridFrmDOGOVOR_Credit_PS(Count).Width_User = 100
        gGridFrmDOGOVOR_Credit_PS(Count).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR_Credit_PS(Count).Format = ""
        gGridFrmDOGOVOR_Credit_PS(Count).Enabled = True
        ReDim Preserve gGridFrmDOGOVOR_Credit_PS(UBound(gGridFrmDOGOVOR_Credit_PS) + 1)
        Count = UBound(gGridFrmDOGOVOR_Credit_PS) - 1
        gGridFrmDOGOVOR_Credit_PS(Count).NPP = Count
        gGridFrmDOGOVOR_Credit_PS(Count).NPP_User = Count
        ' N_PS_DR, element 17, has a caption that starts with the same words as the one-line
        ' caption of N_PS. The two columns still map to different fields, N_PS at element 3 and
        ' N_PS_DR here.
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText = "Номер Паспорта сделки," & ControlChars.CrLf & "ранее оформленного" & ControlChars.CrLf & "в другом банке"
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText_User = "Номер Паспорта сделки, ранее оформленного в другом банке"
        gGridFrmDOGOVOR_Credit_PS(Count).MappingName = "N_PS_DR"
        gGridFrmDOGOVOR_Credit_PS(Count).Width = 150
        gGridFrmDOGOVOR_Credit_PS(Count).Width_User = 150
        gGridFrmDOGOVOR_Credit_PS(Count).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR_Credit_PS(Count).Format = ""
        gGridFrmDOGOVOR_Credit_PS(Count).Enabled = True
        ReDim Preserve gGridFrmDOGOVOR_Credit_PS(UBound(gGridFrmDOGOVOR_Credit_PS) + 1)
        Count = UBound(gGridFrmDOGOVOR_Credit_PS) - 1
        gGridFrmDOGOVOR_Credit_PS(Count).NPP = Count
        gGridFrmDOGOVOR_Credit_PS(Count).NPP_User = Count
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText = "Код" & ControlChars.CrLf & "страны"
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText_User = "Код страны"
        gGridFrmDOGOVOR_Credit_PS(Count).MappingName = "KODS"
        ' KODS, element 18, is 52 wide, which is 1 more than the narrowest visible column,
        ' F2_R61_G2 at 51. It is centered like the other short codes.
        gGridFrmDOGOVOR_Credit_PS(Count).Width = 52
        gGridFrmDOGOVOR_Credit_PS(Count).Width_User = 52
        gGridFrmDOGOVOR_Credit_PS(Count).Alignment = HorizontalAlignment.Center
        gGridFrmDOGOVOR_Credit_PS(Count).Format = ""
        gGridFrmDOGOVOR_Credit_PS(Count).Enabled = True
        ReDim Preserve gGridFrmDOGOVOR_Credit_PS(UBound(gGridFrmDOGOVOR_Credit_PS) + 1)
        Count = UBound(gGridFrmDOGOVOR_Credit_PS) - 1
        gGridFrmDOGOVOR_Credit_PS(Count).NPP = Count
        gGridFrmDOGOVOR_Credit_PS(Count).NPP_User = Count
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText = "Наименование" & ControlChars.CrLf & "иностранного" & ControlChars.CrLf & "контрагента"
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText_User = "Наименование иностранного контрагента"
        ' NAMEP, element 19, holds a name and is left-aligned. At 160 it is the widest column so
        ' far.
        gGridFrmDOGOVOR_Credit_PS(Count).MappingName = "NAMEP"
        gGridFrmDOGOVOR_Credit_PS(Count).Width = 160
        gGridFrmDOGOVOR_Credit_PS(Count).Width_User = 160
        gGridFrmDOGOVOR_Credit_PS(Count).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR_Credit_PS(Count).Format = ""
        gGridFrmDOGOVOR_Credit_PS(Count).Enabled = True
        ReDim Preserve gGridFrmDOGOVOR_Credit_PS(UBound(gGridFrmDOGOVOR_Credit_PS) + 1)
        Count = UBound(gGridFrmDOGOVOR_Credit_PS) - 1
        gGridFrmDOGOVOR_Credit_PS(Count).NPP = Count
        gGridFrmDOGOVOR_Credit_PS(Count).NPP_User = Count
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText = "Фиксированный" & ControlChars.CrLf & "размер" & ControlChars.CrLf & "процентной ставки"
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText_User = "Фиксированный размер процентной ставки"
        ' F2_R61_G1 to F2_R61_G4 occupy elements 20 to 23. Within this group only G1 and G4 use
        ' N2; G2 and G3 are left-aligned with no format.
        gGridFrmDOGOVOR_Credit_PS(Count).MappingName = "F2_R61_G1"
        gGridFrmDOGOVOR_Credit_PS(Count).Width = 115
        gGridFrmDOGOVOR_Credit_PS(Count).Width_User = 115
        gGridFrmDOGOVOR_Credit_PS(Count).Alignment = HorizontalAlignment.Right
        ' This rate uses "N2" too, so values with more than two decimals are rounded for display
        ' only. For example, 7.1875 shows as 7.19.
        gGridFrmDOGOVOR_Credit_PS(Count).Format = "N2"
        gGridFrmDOGOVOR_Credit_PS(Count).Enabled = True
        ReDim Preserve gGridFrmDOGOVOR_Credit_PS(UBound(gGridFrmDOGOVOR_Credit_PS) + 1)
        Count = UBound(gGridFrmDOGOVOR_Credit_PS) - 1
        gGridFrmDOGOVOR_Credit_PS(Count).NPP = Count
        gGridFrmDOGOVOR_Credit_PS(Count).NPP_User = Count
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText = "Код" & ControlChars.CrLf & "ставки" & ControlChars.CrLf & "ЛИБОР"
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText_User = "Код ставки ЛИБОР"
        gGridFrmDOGOVOR_Credit_PS(Count).MappingName = "F2_R61_G2"
        ' F2_R61_G2, element 21, is the narrowest visible column in the table at 51. Its caption
        ' still has three CrLf-separated lines.
        gGridFrmDOGOVOR_Credit_PS(Count).Width = 51
        gGridFrmDOGOVOR_Credit_PS(Count).Width_User = 51
        gGridFrmDOGOVOR_Credit_PS(Count).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR_Credit_PS(Count).Format = ""
        gGridFrmDOGOVOR_Credit_PS(Count).Enabled = True
        ReDim Preserve gGridFrmDOGOVOR_Credit_PS(UBound(gGridFrmDOGOVOR_Credit_PS) + 1)
        Count = UBound(gGridFrmDOGOVOR_Credit_PS) - 1
        gGridFrmDOGOVOR_Credit_PS(Count).NPP = Count
        gGridFrmDOGOVOR_Credit_PS(Count).NPP_User = Count
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText = "Другие методы" & ControlChars.CrLf & "определения" & ControlChars.CrLf & "процентной ставки"
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText_User = "Другие методы определения процентной ставки"
        ' F2_R61_G3, element 22, repeats the 115 width of F2_R61_G1 two places before. It is
        ' left-aligned text with no format.
        gGridFrmDOGOVOR_Credit_PS(Count).MappingName = "F2_R61_G3"
        gGridFrmDOGOVOR_Credit_PS(Count).Width = 115
        gGridFrmDOGOVOR_Credit_PS(Count).Width_User = 115
        gGridFrmDOGOVOR_Credit_PS(Count).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR_Credit_PS(Count).Format = ""
        gGridFrmDOGOVOR_Credit_PS(Count).Enabled = True
        ReDim Preserve gGridFrmDOGOVOR_Credit_PS(UBound(gGridFrmDOGOVOR_Credit_PS) + 1)
        Count = UBound(gGridFrmDOGOVOR_Credit_PS) - 1
        gGridFrmDOGOVOR_Credit_PS(Count).NPP = Count
        gGridFrmDOGOVOR_Credit_PS(Count).NPP_User = Count
        ' F2_R61_G4, element 23, closes the F2_R61 group. It returns to right alignment with N2
        ' for a numeric value.
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText = "Размер" & ControlChars.CrLf & "процентной" & ControlChars.CrLf & "надбавки"
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText_User = "Размер процентной надбавки"
        gGridFrmDOGOVOR_Credit_PS(Count).MappingName = "F2_R61_G4"
        gGridFrmDOGOVOR_Credit_PS(Count).Width = 80
        gGridFrmDOGOVOR_Credit_PS(Count).Width_User = 80
        gGridFrmDOGOVOR_Credit_PS(Count).Alignment = HorizontalAlignment.Right
        gGridFrmDOGOVOR_Credit_PS(Count).Format = "N2"
        gGridFrmDOGOVOR_Credit_PS(Count).Enabled = True
        ReDim Preserve gGridFrmDOGOVOR_Credit_PS(UBound(gGridFrmDOGOVOR_Credit_PS) + 1)
        Count = UBound(gGridFrmDOGOVOR_Credit_PS) - 1
        gGridFrmDOGOVOR_Credit_PS(Count).NPP = Count
        gGridFrmDOGOVOR_Credit_PS(Count).NPP_User = Count
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText = "Сумма" & ControlChars.CrLf & "задолженности" & ControlChars.CrLf & "по основному долгу"
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText_User = "Сумма задолженности по основному долгу"
        ' F2_R62_G2, element 24, is an amount column with N2 and width 130. That ties it with N_PS
        ' as the widest right-aligned column.
        gGridFrmDOGOVOR_Credit_PS(Count).MappingName = "F2_R62_G2"
        gGridFrmDOGOVOR_Credit_PS(Count).Width = 130
        gGridFrmDOGOVOR_Credit_PS(Count).Width_User = 130
        gGridFrmDOGOVOR_Credit_PS(Count).Alignment = HorizontalAlignment.Right
        gGridFrmDOGOVOR_Credit_PS(Count).Format = "N2"
        gGridFrmDOGOVOR_Credit_PS(Count).Enabled = True
        ReDim Preserve gGridFrmDOGOVOR_Credit_PS(UBound(gGridFrmDOGOVOR_Credit_PS) + 1)
        Count = UBound(gGridFrmDOGOVOR_Credit_PS) - 1
        gGridFrmDOGOVOR_Credit_PS(Count).NPP = Count
        gGridFrmDOGOVOR_Credit_PS(Count).NPP_User = Count
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText = "Описание" & ControlChars.CrLf & "особых условий" & ControlChars.CrLf & "для графика платежей"
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText_User = "Описание особых условий для графика платежей"
        ' F2_R63_USL and F2_R64_USL, elements 25 and 26, have captions that differ only in their
        ' last word. Their widths also differ, 132 and 140, so each block carries its own size.
        gGridFrmDOGOVOR_Credit_PS(Count).MappingName = "F2_R63_USL"
        gGridFrmDOGOVOR_Credit_PS(Count).Width = 132
        gGridFrmDOGOVOR_Credit_PS(Count).Width_User = 132
        gGridFrmDOGOVOR_Credit_PS(Count).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR_Credit_PS(Count).Format = ""
        gGridFrmDOGOVOR_Credit_PS(Count).Enabled = True
        ReDim Preserve gGridFrmDOGOVOR_Credit_PS(UBound(gGridFrmDOGOVOR_Credit_PS) + 1)
        Count = UBound(gGridFrmDOGOVOR_Credit_PS) - 1
        gGridFrmDOGOVOR_Credit_PS(Count).NPP = Count
        gGridFrmDOGOVOR_Credit_PS(Count).NPP_User = Count
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText = "Описание" & ControlChars.CrLf & "особых условий" & ControlChars.CrLf & "для графика возвратов"
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText_User = "Описание особых условий для графика возвратов"
        ' The user caption here matches the default caption with its two CrLf breaks replaced by
        ' spaces. Editing one of the two strings leaves the other unchanged.
        gGridFrmDOGOVOR_Credit_PS(Count).MappingName = "F2_R64_USL"
        gGridFrmDOGOVOR_Credit_PS(Count).Width = 140
        gGridFrmDOGOVOR_Credit_PS(Count).Width_User = 140
        gGridFrmDOGOVOR_Credit_PS(Count).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR_Credit_PS(Count).Format = ""
        gGridFrmDOGOVOR_Credit_PS(Count).Enabled = True
        ReDim Preserve gGridFrmDOGOVOR_Credit_PS(UBound(gGridFrmDOGOVOR_Credit_PS) + 1)
        Count = UBound(gGridFrmDOGOVOR_Credit_PS) - 1
        gGridFrmDOGOVOR_Credit_PS(Count).NPP = Count
        gGridFrmDOGOVOR_Credit_PS(Count).NPP_User = Count
        ' Elements 27 to 31 are five F2_R65 columns whose captions share the same two leading
        ' lines. Only the third line tells them apart, so the header text must keep that line to
        ' distinguish them.
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText = "Отметка" & ControlChars.CrLf & "о принадлежности" & ControlChars.CrLf & "к Международной валютной организации"
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText_User = "Отметка о принадлежности к Международной валютной организации"
        gGridFrmDOGOVOR_Credit_PS(Count).MappingName = "F2_R65_MFK"
        gGridFrmDOGOVOR_Credit_PS(Count).Width = 150
        gGridFrmDOGOVOR_Credit_PS(Count).Width_User = 150
        gGridFrmDOGOVOR_Credit_PS(Count).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR_Credit_PS(Count).Format = ""
        gGridFrmDOGOVOR_Credit_PS(Count).Enabled = True
        ReDim Preserve gGridFrmDOGOVOR_Credit_PS(UBound(gGridFrmDOGOVOR_Credit_PS) + 1)
        Count = UBound(gGridFrmDOGOVOR_Credit_PS) - 1
        gGridFrmDOGOVOR_Credit_PS(Count).NPP = Count
        gGridFrmDOGOVOR_Credit_PS(Count).NPP_User = Count
        ' F2_R65_EBRR, element 28, and F2_R65_MB, element 29, are both 111 wide. The wider members
        ' of the group are F2_R65_MFK and F2_R65_DMFO at 150.
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText = "Отметка" & ControlChars.CrLf & "о принадлежности" & ControlChars.CrLf & "к ЕБРР"
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText_User = "Отметка о принадлежности к ЕБРР"
        gGridFrmDOGOVOR_Credit_PS(Count).MappingName = "F2_R65_EBRR"
        gGridFrmDOGOVOR_Credit_PS(Count).Width = 111
        gGridFrmDOGOVOR_Credit_PS(Count).Width_User = 111
        gGridFrmDOGOVOR_Credit_PS(Count).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR_Credit_PS(Count).Format = ""
        gGridFrmDOGOVOR_Credit_PS(Count).Enabled = True
        ReDim Preserve gGridFrmDOGOVOR_Credit_PS(UBound(gGridFrmDOGOVOR_Credit_PS) + 1)
        Count = UBound(gGridFrmDOGOVOR_Credit_PS) - 1
        gGridFrmDOGOVOR_Credit_PS(Count).NPP = Count
        gGridFrmDOGOVOR_Credit_PS(Count).NPP_User = Count
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText = "Отметка" & ControlChars.CrLf & "о принадлежности" & ControlChars.CrLf & "к Мировому банку"
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText_User = "Отметка о принадлежности к Мировому банку"
        gGridFrmDOGOVOR_Credit_PS(Count).MappingName = "F2_R65_MB"
        gGridFrmDOGOVOR_Credit_PS(Count).Width = 111
        gGridFrmDOGOVOR_Credit_PS(Count).Width_User = 111
        gGridFrmDOGOVOR_Credit_PS(Count).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR_Credit_PS(Count).Format = ""
        gGridFrmDOGOVOR_Credit_PS(Count).Enabled = True
        ReDim Preserve gGridFrmDOGOVOR_Credit_PS(UBound(gGridFrmDOGOVOR_Credit_PS) + 1)
        Count = UBound(gGridFrmDOGOVOR_Credit_PS) - 1
        gGridFrmDOGOVOR_Credit_PS(Count).NPP = Count
        gGridFrmDOGOVOR_Credit_PS(Count).NPP_User = Count
        ' F2_R65_DMFO, element 30, has the longest third caption line in the F2_R65 group, and it
        ' gets the group's maximum width of 150.
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText = "Отметка" & ControlChars.CrLf & "о принадлежности" & ControlChars.CrLf & "к другим международным финансовым организациям"
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText_User = "Отметка о принадлежности к другим международным финансовым организациям"
        gGridFrmDOGOVOR_Credit_PS(Count).MappingName = "F2_R65_DMFO"
        gGridFrmDOGOVOR_Credit_PS(Count).Width = 150
        gGridFrmDOGOVOR_Credit_PS(Count).Width_User = 150
        gGridFrmDOGOVOR_Credit_PS(Count).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR_Credit_PS(Count).Format = ""
        gGridFrmDOGOVOR_Credit_PS(Count).Enabled = True
        ReDim Preserve gGridFrmDOGOVOR_Credit_PS(UBound(gGridFrmDOGOVOR_Credit_PS) + 1)
        Count = UBound(gGridFrmDOGOVOR_Credit_PS) - 1
        gGridFrmDOGOVOR_Credit_PS(Count).NPP = Count
        gGridFrmDOGOVOR_Credit_PS(Count).NPP_User = Count
        ' F2_R65_KRED, element 31, is the last F2_R65 column and the narrowest of the group at
        ' 110.
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText = "Отметка" & ControlChars.CrLf & "о принадлежности" & ControlChars.CrLf & "к кредиторам"
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText_User = "Отметка о принадлежности к кредиторам"
        gGridFrmDOGOVOR_Credit_PS(Count).MappingName = "F2_R65_KRED"
        gGridFrmDOGOVOR_Credit_PS(Count).Width = 110
        gGridFrmDOGOVOR_Credit_PS(Count).Width_User = 110
        gGridFrmDOGOVOR_Credit_PS(Count).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR_Credit_PS(Count).Format = ""
        gGridFrmDOGOVOR_Credit_PS(Count).Enabled = True
        ReDim Preserve gGridFrmDOGOVOR_Credit_PS(UBound(gGridFrmDOGOVOR_Credit_PS) + 1)
        Count = UBound(gGridFrmDOGOVOR_Credit_PS) - 1
        gGridFrmDOGOVOR_Credit_PS(Count).NPP = Count
        gGridFrmDOGOVOR_Credit_PS(Count).NPP_User = Count
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText = "Отметка" & ControlChars.CrLf & "о наличии" & ControlChars.CrLf & "отношений прямого инвестирования"
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText_User = "Отметка о наличии отношений прямого инвестирования"
        ' F2_R66_INVEST, element 32, is left-aligned text with no format. It is 150 wide, the same
        ' as MFK and DMFO.
        gGridFrmDOGOVOR_Credit_PS(Count).MappingName = "F2_R66_INVEST"
        gGridFrmDOGOVOR_Credit_PS(Count).Width = 150
        gGridFrmDOGOVOR_Credit_PS(Count).Width_User = 150
        gGridFrmDOGOVOR_Credit_PS(Count).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR_Credit_PS(Count).Format = ""
        gGridFrmDOGOVOR_Credit_PS(Count).Enabled = True
        ReDim Preserve gGridFrmDOGOVOR_Credit_PS(UBound(gGridFrmDOGOVOR_Credit_PS) + 1)
        Count = UBound(gGridFrmDOGOVOR_Credit_PS) - 1
        gGridFrmDOGOVOR_Credit_PS(Count).NPP = Count
        gGridFrmDOGOVOR_Credit_PS(Count).NPP_User = Count
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText = "Сумма залогового" & ControlChars.CrLf & "или другого" & ControlChars.CrLf & "обеспечения"
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText_User = "Сумма залогового или другого обеспечения"
        ' F2_R67_SUM, element 33, is the last of the seven N2 columns. Every column after it is
        ' either text, a code or a date with time.
        gGridFrmDOGOVOR_Credit_PS(Count).MappingName = "F2_R67_SUM"
        gGridFrmDOGOVOR_Credit_PS(Count).Width = 105
        gGridFrmDOGOVOR_Credit_PS(Count).Width_User = 105
        gGridFrmDOGOVOR_Credit_PS(Count).Alignment = HorizontalAlignment.Right
        gGridFrmDOGOVOR_Credit_PS(Count).Format = "N2"
        gGridFrmDOGOVOR_Credit_PS(Count).Enabled = True
        ReDim Preserve gGridFrmDOGOVOR_Credit_PS(UBound(gGridFrmDOGOVOR_Credit_PS) + 1)
        Count = UBound(gGridFrmDOGOVOR_Credit_PS) - 1
        gGridFrmDOGOVOR_Credit_PS(Count).NPP = Count
        gGridFrmDOGOVOR_Credit_PS(Count).NPP_User = Count
        ' PRIM, element 34, is the only visible column whose caption has no CrLf. Its HeaderText
        ' and HeaderText_User are therefore identical strings.
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText = "Примечания по ПС"
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText_User = "Примечания по ПС"
        gGridFrmDOGOVOR_Credit_PS(Count).MappingName = "PRIM"
        gGridFrmDOGOVOR_Credit_PS(Count).Width = 117
        gGridFrmDOGOVOR_Credit_PS(Count).Width_User = 117
        gGridFrmDOGOVOR_Credit_PS(Count).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR_Credit_PS(Count).Format = ""
        gGridFrmDOGOVOR_Credit_PS(Count).Enabled = True
        ReDim Preserve gGridFrmDOGOVOR_Credit_PS(UBound(gGridFrmDOGOVOR_Credit_PS) + 1)
        Count = UBound(gGridFrmDOGOVOR_Credit_PS) - 1
        gGridFrmDOGOVOR_Credit_PS(Count).NPP = Count
        gGridFrmDOGOVOR_Credit_PS(Count).NPP_User = Count
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText = "Признак" & ControlChars.CrLf & "проекта" & ControlChars.CrLf & "ПС"
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText_User = "Признак проекта ПС"
        ' PRIZ_PROJECT, element 35, is one of three PRIZ_ fields. PRIZ_138 is hidden at element 2,
        ' while PRIZ_PROJECT and PRIZ_NOT_USE, at element 42, are both centered and 70 wide.
        gGridFrmDOGOVOR_Credit_PS(Count).MappingName = "PRIZ_PROJECT"
        gGridFrmDOGOVOR_Credit_PS(Count).Width = 70
        gGridFrmDOGOVOR_Credit_PS(Count).Width_User = 70
        gGridFrmDOGOVOR_Credit_PS(Count).Alignment = HorizontalAlignment.Center
        gGridFrmDOGOVOR_Credit_PS(Count).Format = ""
        gGridFrmDOGOVOR_Credit_PS(Count).Enabled = True
        ReDim Preserve gGridFrmDOGOVOR_Credit_PS(UBound(gGridFrmDOGOVOR_Credit_PS) + 1)
        Count = UBound(gGridFrmDOGOVOR_Credit_PS) - 1
        gGridFrmDOGOVOR_Credit_PS(Count).NPP = Count
        gGridFrmDOGOVOR_Credit_PS(Count).NPP_User = Count
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText = "Полное" & ControlChars.CrLf & "наименование" & ControlChars.CrLf & "Уполномоченного Банка"
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText_User = "Полное наименование Уполномоченного Банка"
        ' NAMEB and NAMEB_S, elements 36 and 37, are both 180 wide. Only FILE_UNLOAD at 250 is
        ' wider.
        gGridFrmDOGOVOR_Credit_PS(Count).MappingName = "NAMEB"
        gGridFrmDOGOVOR_Credit_PS(Count).Width = 180
        gGridFrmDOGOVOR_Credit_PS(Count).Width_User = 180
        gGridFrmDOGOVOR_Credit_PS(Count).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR_Credit_PS(Count).Format = ""
        gGridFrmDOGOVOR_Credit_PS(Count).Enabled = True
        ReDim Preserve gGridFrmDOGOVOR_Credit_PS(UBound(gGridFrmDOGOVOR_Credit_PS) + 1)
        Count = UBound(gGridFrmDOGOVOR_Credit_PS) - 1
        gGridFrmDOGOVOR_Credit_PS(Count).NPP = Count
        gGridFrmDOGOVOR_Credit_PS(Count).NPP_User = Count
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText = "Краткое" & ControlChars.CrLf & "наименование" & ControlChars.CrLf & "Уполномоченного Банка"
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText_User = "Краткое наименование Уполномоченного Банка"
        gGridFrmDOGOVOR_Credit_PS(Count).MappingName = "NAMEB_S"
        gGridFrmDOGOVOR_Credit_PS(Count).Width = 180
        gGridFrmDOGOVOR_Credit_PS(Count).Width_User = 180
        gGridFrmDOGOVOR_Credit_PS(Count).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR_Credit_PS(Count).Format = ""
        gGridFrmDOGOVOR_Credit_PS(Count).Enabled = True
        ReDim Preserve gGridFrmDOGOVOR_Credit_PS(UBound(gGridFrmDOGOVOR_Credit_PS) + 1)
        Count = UBound(gGridFrmDOGOVOR_Credit_PS) - 1
        gGridFrmDOGOVOR_Credit_PS(Count).NPP = Count
        gGridFrmDOGOVOR_Credit_PS(Count).NPP_User = Count
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText = "Дата" & ControlChars.CrLf & "приёма/загрузки" & ControlChars.CrLf & "из XML-файла"
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText_User = "Дата приёма/загрузки из XML-файла"
        gGridFrmDOGOVOR_Credit_PS(Count).MappingName = "D_LOAD"
        ' D_LOAD, element 38, is 100 wide, 20 more than the 80 used by D_PS and D_KONTR__DOG. The
        ' longer pattern adds six characters: a space, two hour digits, a colon and two minute
        ' digits.
        gGridFrmDOGOVOR_Credit_PS(Count).Width = 100
        gGridFrmDOGOVOR_Credit_PS(Count).Width_User = 100
        gGridFrmDOGOVOR_Credit_PS(Count).Alignment = HorizontalAlignment.Center
        ' "dd.MM.yyyy HH:mm" adds the hour and minute. HH is the 24-hour clock; hh would give a
        ' 12-hour value with no AM or PM marker. D_LOAD and D_UNLOAD are the only columns here
        ' that show a time.
        gGridFrmDOGOVOR_Credit_PS(Count).Format = "dd.MM.yyyy HH:mm"
        gGridFrmDOGOVOR_Credit_PS(Count).Enabled = True
        ReDim Preserve gGridFrmDOGOVOR_Credit_PS(UBound(gGridFrmDOGOVOR_Credit_PS) + 1)
        Count = UBound(gGridFrmDOGOVOR_Credit_PS) - 1
        gGridFrmDOGOVOR_Credit_PS(Count).NPP = Count
        gGridFrmDOGOVOR_Credit_PS(Count).NPP_User = Count
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText = "Источник" & ControlChars.CrLf & "XML-файла"
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText_User = "Источник XML-файла"
        ' SRC_LOAD, element 39, sits between the two date-with-time columns. It is centered, has
        ' no format and is 90 wide.
        gGridFrmDOGOVOR_Credit_PS(Count).MappingName = "SRC_LOAD"
        gGridFrmDOGOVOR_Credit_PS(Count).Width = 90
        gGridFrmDOGOVOR_Credit_PS(Count).Width_User = 90
        gGridFrmDOGOVOR_Credit_PS(Count).Alignment = HorizontalAlignment.Center
        gGridFrmDOGOVOR_Credit_PS(Count).Format = ""
        gGridFrmDOGOVOR_Credit_PS(Count).Enabled = True
        ReDim Preserve gGridFrmDOGOVOR_Credit_PS(UBound(gGridFrmDOGOVOR_Credit_PS) + 1)
        Count = UBound(gGridFrmDOGOVOR_Credit_PS) - 1
        gGridFrmDOGOVOR_Credit_PS(Count).NPP = Count
        gGridFrmDOGOVOR_Credit_PS(Count).NPP_User = Count
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText = "Дата" & ControlChars.CrLf & "передачи" & ControlChars.CrLf & "в Банк"
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText_User = "Дата передачи в Банк"
        gGridFrmDOGOVOR_Credit_PS(Count).MappingName = "D_UNLOAD"
        gGridFrmDOGOVOR_Credit_PS(Count).Width = 100
        gGridFrmDOGOVOR_Credit_PS(Count).Width_User = 100
        gGridFrmDOGOVOR_Credit_PS(Count).Alignment = HorizontalAlignment.Center
        ' D_UNLOAD, element 40, repeats the width, alignment and pattern of D_LOAD, so both
        ' timestamps appear side by side in the same form.
        gGridFrmDOGOVOR_Credit_PS(Count).Format = "dd.MM.yyyy HH:mm"
        gGridFrmDOGOVOR_Credit_PS(Count).Enabled = True
        ReDim Preserve gGridFrmDOGOVOR_Credit_PS(UBound(gGridFrmDOGOVOR_Credit_PS) + 1)
        Count = UBound(gGridFrmDOGOVOR_Credit_PS) - 1
        gGridFrmDOGOVOR_Credit_PS(Count).NPP = Count
        gGridFrmDOGOVOR_Credit_PS(Count).NPP_User = Count
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText = "XML-файл" & ControlChars.CrLf & "для передачи" & ControlChars.CrLf & "в Банк"
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText_User = "XML-файл для передачи в Банк"
        gGridFrmDOGOVOR_Credit_PS(Count).MappingName = "FILE_UNLOAD"
        ' FILE_UNLOAD, element 41, is the widest column at 250. Unlike most text columns it is
        ' centered.
        gGridFrmDOGOVOR_Credit_PS(Count).Width = 250
        gGridFrmDOGOVOR_Credit_PS(Count).Width_User = 250
        gGridFrmDOGOVOR_Credit_PS(Count).Alignment = HorizontalAlignment.Center
        gGridFrmDOGOVOR_Credit_PS(Count).Format = ""
        gGridFrmDOGOVOR_Credit_PS(Count).Enabled = True
        ReDim Preserve gGridFrmDOGOVOR_Credit_PS(UBound(gGridFrmDOGOVOR_Credit_PS) + 1)
        Count = UBound(gGridFrmDOGOVOR_Credit_PS) - 1
        gGridFrmDOGOVOR_Credit_PS(Count).NPP = Count
        gGridFrmDOGOVOR_Credit_PS(Count).NPP_User = Count
        ' This is the last column block. After it the array's upper bound is 43, with columns in
        ' elements 0 to 42.
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText = "ПС" & ControlChars.CrLf & "не" & ControlChars.CrLf & "используется"
        gGridFrmDOGOVOR_Credit_PS(Count).HeaderText_User = "ПС не используется"
        gGridFrmDOGOVOR_Credit_PS(Count).MappingName = "PRIZ_NOT_USE"
        ' The widths of the 40 visible columns add up to 4376 with this final 70. The three hidden
        ' columns add nothing to that total.
        gGridFrmDOGOVOR_Credit_PS(Count).Width = 70
        gGridFrmDOGOVOR_Credit_PS(Count).Width_User = 70
        gGridFrmDOGOVOR_Credit_PS(Count).Alignment = HorizontalAlignment.Center
        gGridFrmDOGOVOR_Credit_PS(Count).Format = ""
        ' With this line every one of elements 0 to 42 has had all its fields assigned, in the
        ' same order in each block. The first and last of these columns are the only ones with
        ' Enabled False and True at the two ends of the table.
        gGridFrmDOGOVOR_Credit_PS(Count).Enabled = True
        ' This call comes only after all 43 blocks. Whatever it writes into the array is therefore
        ' never overwritten by the defaults above. An array is a reference type, so changes the
        ' call makes to the elements are visible through gGridFrmDOGOVOR_Credit_PS after it
        ' returns. The first argument is the array's name without the gGrid prefix.
        GetIniValuesTSForGrids("FrmDOGOVOR_Credit_PS", gGridFrmDOGOVOR_Credit_PS)
    End Sub
End Module
End Namespace
