' Builds the column layout table for a journal grid of uploads to the Bank, with one entry per
' data field in display order. The single method resets the shared module-level array
' gGridFrmUnload_Jour and appends 22 entries. Each entry maps a data field name to a header
' caption, a width, an alignment, a display format and an enabled flag. Each entry carries paired
' plain and _User values, and this code sets each pair to the same value. Once the array is
' complete, it is handed with the key "FrmUnload_Jour" to GetIniValuesTSForGrids, so code that
' reads the array should run after this method.
Namespace VELVATIX
Partial Module TSGrids

    ''' <summary>
    ''' Rebuilds the whole layout from scratch on every call. The resulting column order, and the
    ''' NPP of each entry, is the order of the blocks below.
    ''' </summary>
    Public Sub MakeTSForGridFrmUnload_Jour()

        ' ReDim Preserve to upper bound 0 cuts an already filled array down to its first element,
        ' or creates a one-element array if the variable is Nothing. A repeated call therefore
        ' starts over instead of appending another 22 entries. The old content of element 0
        ' survives only until the first block overwrites it.
        ReDim Preserve gGridFrmUnload_Jour(0)
        ' Holds the slot being filled. Each block recomputes it from UBound rather than counting,
        ' so deleting or moving a block needs no change to this index. The literal NPP values
        ' still have to be renumbered by hand.
        Dim N_Element As Integer = 0


        ' Each block grows the array by one and then fills the second-to-last slot. In the first
        ' block, UBound goes from 0 to 1 and N_Element is 0. In the second, UBound goes to 2 and
        ' N_Element is 1. After the 22nd block, UBound is 22, slots 0 to 21 are filled, and slot
        ' 22 keeps the default value created by the last ReDim.
        ReDim Preserve gGridFrmUnload_Jour(UBound(gGridFrmUnload_Jour) + 1)
        N_Element = UBound(gGridFrmUnload_Jour) - 1
        With gGridFrmUnload_Jour(N_Element)
            ' NPP and NPP_User equal the slot index in every block. Inserting a column in the
            ' middle means shifting both numbers in all the blocks that follow, or they stop
            ' matching their positions.
            .NPP = 0
            .NPP_User = 0
            ' RESIDENT_ID and BANK_ID are the only entries with width 0 and Enabled False, and
            ' their captions are just the field names. They still occupy slots 0 and 1, so the
            ' first column with a nonzero width is at index 2.
            .HeaderText = "RESIDENT_ID"
            .HeaderText_User = "RESIDENT_ID"
            .MappingName = "RESIDENT_ID"
            .Width = 0
            .Width_User = 0
            .Alignment = HorizontalAlignment.Left
            .Format = ""
            .Enabled = False
        End With

        ReDim Preserve gGridFrmUnload_Jour(UBound(gGridFrmUnload_Jour) + 1)
        N_Element = UBound(gGridFrmUnload_Jour) - 1
        With gGridFrmUnload_Jour(N_Element)
            .NPP = 1
            .NPP_User = 1
            .HeaderText = "BANK_ID"
            .HeaderText_User = "BANK_ID"
            .MappingName = "BANK_ID"
            .Width = 0
            .Width_User = 0
            .Alignment = HorizontalAlignment.Left
            .Format = ""
            .Enabled = False
        End With

        ReDim Preserve gGridFrmUnload_Jour(UBound(gGridFrmUnload_Jour) + 1)
        N_Element = UBound(gGridFrmUnload_Jour) - 1
        With gGridFrmUnload_Jour(N_Element)
            .NPP = 2
            .NPP_User = 2
            ' The captions mean "date of transfer to the Bank". vbCrLf breaks HeaderText into up
            ' to three lines for the header cell, while HeaderText_User holds the same words on
            ' one line joined by spaces. Every later block follows this pairing.
            .HeaderText = "Дата" & vbCrLf & "передачи" & vbCrLf & "в Банк"
            .HeaderText_User = "Дата передачи в Банк"
            .MappingName = "D_UNLOAD"
            .Width = 100
            .Width_User = 100
            .Alignment = HorizontalAlignment.Center
            ' D_UNLOAD is the only entry with a non-empty Format. The .NET custom pattern gives a
            ' two-digit day, a two-digit month and a four-digit year separated by dots, then a
            ' 24-hour hour and minute.
            .Format = "dd.MM.yyyy HH:mm"
            .Enabled = True
        End With

        ReDim Preserve gGridFrmUnload_Jour(UBound(gGridFrmUnload_Jour) + 1)
        N_Element = UBound(gGridFrmUnload_Jour) - 1
        With gGridFrmUnload_Jour(N_Element)
            .NPP = 3
            .NPP_User = 3
            ' FILE_UNLOAD, the XML file sent to the Bank, gets width 250, the widest column in
            ' this table.
            .HeaderText = "XML-файл" & vbCrLf & "для передачи" & vbCrLf & "в Банк"
            .HeaderText_User = "XML-файл для передачи в Банк"
            .MappingName = "FILE_UNLOAD"
            .Width = 250
            .Width_User = 250
            .Alignment = HorizontalAlignment.Center
            .Format = ""
            .Enabled = True
        End With

        ReDim Preserve gGridFrmUnload_Jour(UBound(gGridFrmUnload_Jour) + 1)
        N_Element = UBound(gGridFrmUnload_Jour) - 1
        With gGridFrmUnload_Jour(N_Element)
            .NPP = 4
            .NPP_User = 4
            ' The two folder columns (FILE_UNLOAD_PATH here and PROTOCOL_PATH below) are
            ' left-aligned, while the file-name columns next to them are centered.
            .HeaderText = "Каталог" & vbCrLf & "для XML-файла"
            .HeaderText_User = "Каталог для XML-файла"
            .MappingName = "FILE_UNLOAD_PATH"
            .Width = 150
            .Width_User = 150
            .Alignment = HorizontalAlignment.Left
            .Format = ""
            .Enabled = True
        End With

        ReDim Preserve gGridFrmUnload_Jour(UBound(gGridFrmUnload_Jour) + 1)
        N_Element = UBound(gGridFrmUnload_Jour) - 1
        With gGridFrmUnload_Jour(N_Element)
            .NPP = 5
            .NPP_User = 5
            ' PROTOCOL_FILE_NAME holds the file name of the transfer protocol. It sits right after
            ' the XML file's folder, and its own folder follows it.
            .HeaderText = "Файл" & vbCrLf & "протокола передачи"
            .HeaderText_User = "Файл протокола передачи"
            .MappingName = "PROTOCOL_FILE_NAME"
            .Width = 230
            .Width_User = 230
            .Alignment = HorizontalAlignment.Center
            .Format = ""
            .Enabled = True
        End With

        ReDim Preserve gGridFrmUnload_Jour(UBound(gGridFrmUnload_Jour) + 1)
        N_Element = UBound(gGridFrmUnload_Jour) - 1
        With gGridFrmUnload_Jour(N_Element)
            .NPP = 6
            .NPP_User = 6
            .HeaderText = "Каталог" & vbCrLf & "для протокола передачи"
            .HeaderText_User = "Каталог для протокола передачи"
            .MappingName = "PROTOCOL_PATH"
            .Width = 150
            .Width_User = 150
            .Alignment = HorizontalAlignment.Left
            .Format = ""
            .Enabled = True
        End With

        ReDim Preserve gGridFrmUnload_Jour(UBound(gGridFrmUnload_Jour) + 1)
        N_Element = UBound(gGridFrmUnload_Jour) - 1
        With gGridFrmUnload_Jour(N_Element)
            .NPP = 7
            .NPP_User = 7
            ' NPP 7 to 13 are count columns, all centered. After PS_COUNT, each of the kinds ПД,
            ' ВО and ПВРФ gets a pair: a count of Справок, then a count of rows in them (the field
            ' with the _NPP suffix).
            .HeaderText = "Количество" & vbCrLf & "ПС"
            .HeaderText_User = "Количество ПС"
            .MappingName = "PS_COUNT"
            .Width = 70
            .Width_User = 70
            .Alignment = HorizontalAlignment.Center
            .Format = ""
            .Enabled = True
        End With

        ReDim Preserve gGridFrmUnload_Jour(UBound(gGridFrmUnload_Jour) + 1)
        N_Element = UBound(gGridFrmUnload_Jour) - 1
        With gGridFrmUnload_Jour(N_Element)
            .NPP = 8
            .NPP_User = 8
            ' The SPR_CONFIRM columns carry the ПД kind. The ВО kind uses SPR_VAL_OPR and the ПВРФ
            ' kind uses SPR_RUB, and the same three kinds reappear in the flag columns at NPP 14
            ' to 16.
            .HeaderText = "Количество" & vbCrLf & "Справок о ПД"
            .HeaderText_User = "Количество Справок о ПД"
            .MappingName = "SPR_CONFIRM_COUNT"
            .Width = 100
            .Width_User = 100
            .Alignment = HorizontalAlignment.Center
            .Format = ""
            .Enabled = True
        End With

        ReDim Preserve gGridFrmUnload_Jour(UBound(gGridFrmUnload_Jour) + 1)
        N_Element = UBound(gGridFrmUnload_Jour) - 1
        With gGridFrmUnload_Jour(N_Element)
            .NPP = 9
            .NPP_User = 9
            ' The row-count column has a three-line caption but keeps width 100, the same width as
            ' the document-count column before it.
            .HeaderText = "Количество" & vbCrLf & "строк" & vbCrLf & "в Справках о ПД"
            .HeaderText_User = "Количество строк в Справках о ПД"
            .MappingName = "SPR_CONFIRM_COUNT_NPP"
            .Width = 100
            .Width_User = 100
            .Alignment = HorizontalAlignment.Center
            .Format = ""
            .Enabled = True
        End With

        ReDim Preserve gGridFrmUnload_Jour(UBound(gGridFrmUnload_Jour) + 1)
        N_Element = UBound(gGridFrmUnload_Jour) - 1
        With gGridFrmUnload_Jour(N_Element)
            .NPP = 10
            .NPP_User = 10
            .HeaderText = "Количество" & vbCrLf & "Справок о ВО"
            .HeaderText_User = "Количество Справок о ВО"
            .MappingName = "SPR_VAL_OPR_COUNT"
            .Width = 100
            .Width_User = 100
            .Alignment = HorizontalAlignment.Center
            .Format = ""
            .Enabled = True
        End With

        ReDim Preserve gGridFrmUnload_Jour(UBound(gGridFrmUnload_Jour) + 1)
        N_Element = UBound(gGridFrmUnload_Jour) - 1
        With gGridFrmUnload_Jour(N_Element)
            .NPP = 11
            .NPP_User = 11
            .HeaderText = "Количество" & vbCrLf & "строк" & vbCrLf & "в Справках о ВО"
            .HeaderText_User = "Количество строк в Справках о ВО"
            .MappingName = "SPR_VAL_OPR_COUNT_NPP"
            .Width = 100
            .Width_User = 100
            .Alignment = HorizontalAlignment.Center
            .Format = ""
            .Enabled = True
        End With

        ReDim Preserve gGridFrmUnload_Jour(UBound(gGridFrmUnload_Jour) + 1)
        N_Element = UBound(gGridFrmUnload_Jour) - 1
        With gGridFrmUnload_Jour(N_Element)
            .NPP = 12
            .NPP_User = 12
            .HeaderText = "Количество" & vbCrLf & "Справок о ПВРФ"
            .HeaderText_User = "Количество Справок о ПВРФ"
            .MappingName = "SPR_RUB_COUNT"
            .Width = 100
            .Width_User = 100
            .Alignment = HorizontalAlignment.Center
            .Format = ""
            .Enabled = True
        End With

        ReDim Preserve gGridFrmUnload_Jour(UBound(gGridFrmUnload_Jour) + 1)
        N_Element = UBound(gGridFrmUnload_Jour) - 1
        With gGridFrmUnload_Jour(N_Element)
            .NPP = 13
            .NPP_User = 13
            .HeaderText = "Количество" & vbCrLf & "строк" & vbCrLf & "в Справках о ПВРФ"
            .HeaderText_User = "Количество строк в Справках о ПВРФ"
            .MappingName = "SPR_RUB_COUNT_NPP"
            .Width = 100
            .Width_User = 100
            .Alignment = HorizontalAlignment.Center
            .Format = ""
            .Enabled = True
        End With

        ReDim Preserve gGridFrmUnload_Jour(UBound(gGridFrmUnload_Jour) + 1)
        N_Element = UBound(gGridFrmUnload_Jour) - 1
        With gGridFrmUnload_Jour(N_Element)
            .NPP = 14
            .NPP_User = 14
            ' One flag column per kind, in the same ПД, ВО, ПВРФ order as the counts. The caption
            ' speaks of automatically filling in the date the Справка was presented to the Bank.
            .HeaderText = "Автоматическое заполнение" & vbCrLf & "Даты представления справки в Банк" & vbCrLf & "в Справках о ПД"
            .HeaderText_User = "Автоматическое заполнение Даты представления справки в Банк в Справках о ПД"
            .MappingName = "FLAG_D_PRED_BANK_SPR_CONFIRM"
            .Width = 100
            .Width_User = 100
            .Alignment = HorizontalAlignment.Center
            .Format = ""
            .Enabled = True
        End With

        ReDim Preserve gGridFrmUnload_Jour(UBound(gGridFrmUnload_Jour) + 1)
        N_Element = UBound(gGridFrmUnload_Jour) - 1
        With gGridFrmUnload_Jour(N_Element)
            .NPP = 15
            .NPP_User = 15
            .HeaderText = "Автоматическое заполнение" & vbCrLf & "Даты представления справки в Банк" & vbCrLf & "в Справках о ВО"
            .HeaderText_User = "Автоматическое заполнение Даты представления справки в Банк в Справках о ВО"
            .MappingName = "FLAG_D_PRED_BANK_SPR_VAL_OPR"
            .Width = 100
            .Width_User = 100
            .Alignment = HorizontalAlignment.Center
            .Format = ""
            .Enabled = True
        End With

        ReDim Preserve gGridFrmUnload_Jour(UBound(gGridFrmUnload_Jour) + 1)
        N_Element = UBound(gGridFrmUnload_Jour) - 1
        With gGridFrmUnload_Jour(N_Element)
            .NPP = 16
            .NPP_User = 16
            .HeaderText = "Автоматическое заполнение" & vbCrLf & "Даты представления справки в Банк" & vbCrLf & "в Справках о ПВРФ"
            .HeaderText_User = "Автоматическое заполнение Даты представления справки в Банк в Справках о ПВРФ"
            .MappingName = "FLAG_D_PRED_BANK_SPR_RUB"
            .Width = 100
            .Width_User = 100
            .Alignment = HorizontalAlignment.Center
            .Format = ""
            .Enabled = True
        End With

        ReDim Preserve gGridFrmUnload_Jour(UBound(gGridFrmUnload_Jour) + 1)
        N_Element = UBound(gGridFrmUnload_Jour) - 1
        With gGridFrmUnload_Jour(N_Element)
            .NPP = 17
            .NPP_User = 17
            ' FLAG_REPEAT marks that information was prepared for a repeated transfer to the Bank.
            ' Its width of 200 is set to fit a long three-line caption.
            .HeaderText = "Признак выполнения" & vbCrLf & "подготовки информации" & vbCrLf & "для повторной передачи в Банк"
            .HeaderText_User = "Признак выполнения подготовки информации для повторной передачи в Банк"
            .MappingName = "FLAG_REPEAT"
            .Width = 200
            .Width_User = 200
            .Alignment = HorizontalAlignment.Center
            .Format = ""
            .Enabled = True
        End With

        ReDim Preserve gGridFrmUnload_Jour(UBound(gGridFrmUnload_Jour) + 1)
        N_Element = UBound(gGridFrmUnload_Jour) - 1
        With gGridFrmUnload_Jour(N_Element)
            .NPP = 18
            .NPP_User = 18
            .HeaderText = "Пользователь"
            .HeaderText_User = "Пользователь"
            ' USER_ID shows the user, and its caption is the same single word in both header
            ' variants, so no line break is used.
            .MappingName = "USER_ID"
            .Width = 90
            .Width_User = 90
            .Alignment = HorizontalAlignment.Center
            .Format = ""
            .Enabled = True
        End With


        ' The last three entries are the name of the Участник ВЭД and the full and short names of
        ' the authorized Bank. They are left-aligned text columns of width 180.
        ReDim Preserve gGridFrmUnload_Jour(UBound(gGridFrmUnload_Jour) + 1)
        N_Element = UBound(gGridFrmUnload_Jour) - 1
        With gGridFrmUnload_Jour(N_Element)
            .NPP = 19
            .NPP_User = 19
            .HeaderText = "Наименование" & vbCrLf & "Участника ВЭД"
            .HeaderText_User = "Наименование Участника ВЭД"
            .MappingName = "NAMER"
            .Width = 180
            .Width_User = 180
            .Alignment = HorizontalAlignment.Left
            .Format = ""
            .Enabled = True
        End With

        ReDim Preserve gGridFrmUnload_Jour(UBound(gGridFrmUnload_Jour) + 1)
        N_Element = UBound(gGridFrmUnload_Jour) - 1
        With gGridFrmUnload_Jour(N_Element)
            .NPP = 20
            .NPP_User = 20
            ' NAMEB and NAMEB_S differ only in the first word of the caption, "Полное" (full)
            ' versus "Краткое" (short), and share identical layout values.
            .HeaderText = "Полное" & vbCrLf & "наименование" & vbCrLf & "Уполномоченного Банка"
            .HeaderText_User = "Полное наименование Уполномоченного Банка"
            .MappingName = "NAMEB"
            .Width = 180
            .Width_User = 180
            .Alignment = HorizontalAlignment.Left
            .Format = ""
            .Enabled = True
        End With

        ReDim Preserve gGridFrmUnload_Jour(UBound(gGridFrmUnload_Jour) + 1)
        N_Element = UBound(gGridFrmUnload_Jour) - 1
        With gGridFrmUnload_Jour(N_Element)
            .NPP = 21
            .NPP_User = 21
            .HeaderText = "Краткое" & vbCrLf & "наименование" & vbCrLf & "Уполномоченного Банка"
            .HeaderText_User = "Краткое наименование Уполномоченного Банка"
            .MappingName = "NAMEB_S"
            .Width = 180
            .Width_User = 180
            .Alignment = HorizontalAlignment.Left
            .Format = ""
            .Enabled = True
        End With

        ' Runs only after slot 21 is filled, so the called routine receives the complete 23-slot
        ' array under this grid's key. Moving this call above any block would pass it a partial
        ' layout.
        GetIniValuesTSForGrids("FrmUnload_Jour", gGridFrmUnload_Jour)

    End Sub

End Module
End Namespace
