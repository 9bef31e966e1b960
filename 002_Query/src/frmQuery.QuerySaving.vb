' Builds a lookup of Excel column letters and writes the current query definition to a .QDF file
' as INI-style sections. FillNameColumnsExcel fills aNameColumnsExcel only once, using an upper
' bound of 0 to mean "not filled yet". SaveAsQuery asks for a file name, makes sure it ends in
' .QDF, stores it in gQueryFileName and then calls SaveQuery. SaveQuery deletes that file and
' writes the sections "Common", "Selected Columns", "Order Columns" and "Logical Condition"
' through SetPrivateIni, reading TableName, the selected and all-column lists, the three sort
' combos and the per-column condition lists in Arrays. Only a save that completes clears
' blnFlagNewQuery and puts the file name in the caption.
Option Strict Off
Option Explicit On
Partial Public Class frmQuery
    Inherits System.Windows.Forms.Form

    'Переменная для хранения имени таблицы

#Region "Формирование запроса"
    '************************************************************************
    '* Заполнение имен столбцов таблиц Excel
    '************************************************************************

    Private Sub FillNameColumnsExcel()

        ' UBound needs an already allocated array, so aNameColumnsExcel must exist, for example
        ' with a single element, before this runs. Its upper bound is the only sign of whether the
        ' letters are loaded.
        Dim index As Int32 = UBound(aNameColumnsExcel)

        ' An upper bound of 0 means the table is still empty. After the ReDim below the bound is
        ' 256, so later calls skip the whole block and keep the existing letters.
        If index = 0 Then
            ' ReDim with 256 allocates indices 0 to 256, which is 257 slots. Only 0 to 255 get
            ' letters, so index 256 stays Nothing. The index is zero-based: index n holds the name
            ' of worksheet column n + 1.
            ReDim aNameColumnsExcel(256)

            ' Indices 0 to 25 hold the single letters A to Z, so index 0 is column A and index 25
            ' is column Z.
            aNameColumnsExcel(0) = "A"
            aNameColumnsExcel(1) = "B"
            aNameColumnsExcel(2) = "C"
            aNameColumnsExcel(3) = "D"
            aNameColumnsExcel(4) = "E"
            aNameColumnsExcel(5) = "F"
            aNameColumnsExcel(6) = "G"
            aNameColumnsExcel(7) = "H"
            aNameColumnsExcel(8) = "I"
            aNameColumnsExcel(9) = "J"
            aNameColumnsExcel(10) = "K"
            aNameColumnsExcel(11) = "L"
            aNameColumnsExcel(12) = "M"
            aNameColumnsExcel(13) = "N"
            aNameColumnsExcel(14) = "O"
            aNameColumnsExcel(15) = "P"
            aNameColumnsExcel(16) = "Q"
            aNameColumnsExcel(17) = "R"
            aNameColumnsExcel(18) = "S"
            aNameColumnsExcel(19) = "T"
            aNameColumnsExcel(20) = "U"
            aNameColumnsExcel(21) = "V"
            aNameColumnsExcel(22) = "W"
            aNameColumnsExcel(23) = "X"
            aNameColumnsExcel(24) = "Y"
            aNameColumnsExcel(25) = "Z"
            ' From index 26 on, names have two letters. The first letter advances every 26 entries
            ' and the second cycles A to Z. For index i, the first letter is letter number (i -
            ' 26) \ 26 of the alphabet counted from A as 0, and the second is letter number (i -
            ' 26) Mod 26. For example, index 26 gives 0 and 0, which is "AA".
            aNameColumnsExcel(26) = "AA"
            aNameColumnsExcel(27) = "AB"
            aNameColumnsExcel(28) = "AC"
            aNameColumnsExcel(29) = "AD"
            aNameColumnsExcel(30) = "AE"
            aNameColumnsExcel(31) = "AF"
            aNameColumnsExcel(32) = "AG"
            aNameColumnsExcel(33) = "AH"
            aNameColumnsExcel(34) = "AI"
            aNameColumnsExcel(35) = "AJ"
            aNameColumnsExcel(36) = "AK"
            aNameColumnsExcel(37) = "AL"
            aNameColumnsExcel(38) = "AM"
            aNameColumnsExcel(39) = "AN"
            aNameColumnsExcel(40) = "AO"
            aNameColumnsExcel(41) = "AP"
            aNameColumnsExcel(42) = "AQ"
            aNameColumnsExcel(43) = "AR"
            aNameColumnsExcel(44) = "AS"
            aNameColumnsExcel(45) = "AT"
            aNameColumnsExcel(46) = "AU"
            aNameColumnsExcel(47) = "AV"
            aNameColumnsExcel(48) = "AW"
            aNameColumnsExcel(49) = "AX"
            aNameColumnsExcel(50) = "AY"
            aNameColumnsExcel(51) = "AZ"
            aNameColumnsExcel(52) = "BA"
            aNameColumnsExcel(53) = "BB"
            aNameColumnsExcel(54) = "BC"
            aNameColumnsExcel(55) = "BD"
            aNameColumnsExcel(56) = "BE"
            aNameColumnsExcel(57) = "BF"
            aNameColumnsExcel(58) = "BG"
            aNameColumnsExcel(59) = "BH"
            aNameColumnsExcel(60) = "BI"
            aNameColumnsExcel(61) = "BJ"
            aNameColumnsExcel(62) = "BK"
            aNameColumnsExcel(63) = "BL"
            aNameColumnsExcel(64) = "BM"
            aNameColumnsExcel(65) = "BN"
            aNameColumnsExcel(66) = "BO"
            aNameColumnsExcel(67) = "BP"
            aNameColumnsExcel(68) = "BQ"
            aNameColumnsExcel(69) = "BR"
            aNameColumnsExcel(70) = "BS"
            aNameColumnsExcel(71) = "BT"
            aNameColumnsExcel(72) = "BU"
            aNameColumnsExcel(73) = "BV"
            aNameColumnsExcel(74) = "BW"
            aNameColumnsExcel(75) = "BX"
            aNameColumnsExcel(76) = "BY"
            aNameColumnsExcel(77) = "BZ"
            aNameColumnsExcel(78) = "CA"
            aNameColumnsExcel(79) = "CB"
            aNameColumnsExcel(80) = "CC"
            aNameColumnsExcel(81) = "CD"
            aNameColumnsExcel(82) = "CE"
            aNameColumnsExcel(83) = "CF"
            aNameColumnsExcel(84) = "CG"
            aNameColumnsExcel(85) = "CH"
            aNameColumnsExcel(86) = "CI"
            aNameColumnsExcel(87) = "CJ"
            aNameColumnsExcel(88) = "CK"
            aNameColumnsExcel(89) = "CL"
            aNameColumnsExcel(90) = "CM"
            aNameColumnsExcel(91) = "CN"
            aNameColumnsExcel(92) = "CO"
            aNameColumnsExcel(93) = "CP"
            aNameColumnsExcel(94) = "CQ"
            aNameColumnsExcel(95) = "CR"
            aNameColumnsExcel(96) = "CS"
            aNameColumnsExcel(97) = "CT"
            aNameColumnsExcel(98) = "CU"
            aNameColumnsExcel(99) = "CV"
            aNameColumnsExcel(100) = "CW"
            aNameColumnsExcel(101) = "CX"
            aNameColumnsExcel(102) = "CY"
            aNameColumnsExcel(103) = "CZ"
            aNameColumnsExcel(104) = "DA"
            aNameColumnsExcel(105) = "DB"
            aNameColumnsExcel(106) = "DC"
            aNameColumnsExcel(107) = "DD"
            aNameColumnsExcel(108) = "DE"
            aNameColumnsExcel(109) = "DF"
            aNameColumnsExcel(110) = "DG"
            aNameColumnsExcel(111) = "DH"
            aNameColumnsExcel(112) = "DI"
            aNameColumnsExcel(113) = "DJ"
            aNameColumnsExcel(114) = "DK"
            aNameColumnsExcel(115) = "DL"
            aNameColumnsExcel(116) = "DM"
            aNameColumnsExcel(117) = "DN"
            aNameColumnsExcel(118) = "DO"
            aNameColumnsExcel(119) = "DP"
            aNameColumnsExcel(120) = "DQ"
            aNameColumnsExcel(121) = "DR"
            aNameColumnsExcel(122) = "DS"
            aNameColumnsExcel(123) = "DT"
            aNameColumnsExcel(124) = "DU"
            aNameColumnsExcel(125) = "DV"
            aNameColumnsExcel(126) = "DW"
            aNameColumnsExcel(127) = "DX"
            aNameColumnsExcel(128) = "DY"
            aNameColumnsExcel(129) = "DZ"
            aNameColumnsExcel(130) = "EA"
            aNameColumnsExcel(131) = "EB"
            aNameColumnsExcel(132) = "EC"
            aNameColumnsExcel(133) = "ED"
            aNameColumnsExcel(134) = "EE"
            aNameColumnsExcel(135) = "EF"
            aNameColumnsExcel(136) = "EG"
            aNameColumnsExcel(137) = "EH"
            aNameColumnsExcel(138) = "EI"
            aNameColumnsExcel(139) = "EJ"
            aNameColumnsExcel(140) = "EK"
            aNameColumnsExcel(141) = "EL"
            aNameColumnsExcel(142) = "EM"
            aNameColumnsExcel(143) = "EN"
            aNameColumnsExcel(144) = "EO"
            aNameColumnsExcel(145) = "EP"
            aNameColumnsExcel(146) = "EQ"
            aNameColumnsExcel(147) = "ER"
            aNameColumnsExcel(148) = "ES"
            aNameColumnsExcel(149) = "ET"
            aNameColumnsExcel(150) = "EU"
            aNameColumnsExcel(151) = "EV"
            aNameColumnsExcel(152) = "EW"
            aNameColumnsExcel(153) = "EX"
            aNameColumnsExcel(154) = "EY"
            aNameColumnsExcel(155) = "EZ"
            aNameColumnsExcel(156) = "FA"
            aNameColumnsExcel(157) = "FB"
            aNameColumnsExcel(158) = "FC"
            aNameColumnsExcel(159) = "FD"
            aNameColumnsExcel(160) = "FE"
            aNameColumnsExcel(161) = "FF"
            aNameColumnsExcel(162) = "FG"
            aNameColumnsExcel(163) = "FH"
            aNameColumnsExcel(164) = "FI"
            aNameColumnsExcel(165) = "FJ"
            aNameColumnsExcel(166) = "FK"
            aNameColumnsExcel(167) = "FL"
            aNameColumnsExcel(168) = "FM"
            aNameColumnsExcel(169) = "FN"
            aNameColumnsExcel(170) = "FO"
            aNameColumnsExcel(171) = "FP"
            aNameColumnsExcel(172) = "FQ"
            aNameColumnsExcel(173) = "FR"
            aNameColumnsExcel(174) = "FS"
            aNameColumnsExcel(175) = "FT"
            aNameColumnsExcel(176) = "FU"
            aNameColumnsExcel(177) = "FV"
            aNameColumnsExcel(178) = "FW"
            aNameColumnsExcel(179) = "FX"
            aNameColumnsExcel(180) = "FY"
            aNameColumnsExcel(181) = "FZ"
            aNameColumnsExcel(182) = "GA"
            aNameColumnsExcel(183) = "GB"
            aNameColumnsExcel(184) = "GC"
            aNameColumnsExcel(185) = "GD"
            aNameColumnsExcel(186) = "GE"
            aNameColumnsExcel(187) = "GF"
            aNameColumnsExcel(188) = "GG"
            aNameColumnsExcel(189) = "GH"
            aNameColumnsExcel(190) = "GI"
            aNameColumnsExcel(191) = "GJ"
            aNameColumnsExcel(192) = "GK"
            aNameColumnsExcel(193) = "GL"
            aNameColumnsExcel(194) = "GM"
            aNameColumnsExcel(195) = "GN"
            aNameColumnsExcel(196) = "GO"
            aNameColumnsExcel(197) = "GP"
            aNameColumnsExcel(198) = "GQ"
            aNameColumnsExcel(199) = "GR"
            aNameColumnsExcel(200) = "GS"
            aNameColumnsExcel(201) = "GT"
            aNameColumnsExcel(202) = "GU"
            aNameColumnsExcel(203) = "GV"
            aNameColumnsExcel(204) = "GW"
            aNameColumnsExcel(205) = "GX"
            aNameColumnsExcel(206) = "GY"
            aNameColumnsExcel(207) = "GZ"
            aNameColumnsExcel(208) = "HA"
            aNameColumnsExcel(209) = "HB"
            aNameColumnsExcel(210) = "HC"
            aNameColumnsExcel(211) = "HD"
            aNameColumnsExcel(212) = "HE"
            aNameColumnsExcel(213) = "HF"
            aNameColumnsExcel(214) = "HG"
            aNameColumnsExcel(215) = "HH"
            aNameColumnsExcel(216) = "HI"
            aNameColumnsExcel(217) = "HJ"
            aNameColumnsExcel(218) = "HK"
            aNameColumnsExcel(219) = "HL"
            aNameColumnsExcel(220) = "HM"
            aNameColumnsExcel(221) = "HN"
            aNameColumnsExcel(222) = "HO"
            aNameColumnsExcel(223) = "HP"
            aNameColumnsExcel(224) = "HQ"
            aNameColumnsExcel(225) = "HR"
            aNameColumnsExcel(226) = "HS"
            aNameColumnsExcel(227) = "HT"
            aNameColumnsExcel(228) = "HU"
            aNameColumnsExcel(229) = "HV"
            aNameColumnsExcel(230) = "HW"
            aNameColumnsExcel(231) = "HX"
            aNameColumnsExcel(232) = "HY"
            aNameColumnsExcel(233) = "HZ"
            aNameColumnsExcel(234) = "IA"
            aNameColumnsExcel(235) = "IB"
            aNameColumnsExcel(236) = "IC"
            aNameColumnsExcel(237) = "ID"
            aNameColumnsExcel(238) = "IE"
            aNameColumnsExcel(239) = "IF"
            aNameColumnsExcel(240) = "IG"
            aNameColumnsExcel(241) = "IH"
            aNameColumnsExcel(242) = "II"
            aNameColumnsExcel(243) = "IJ"
            aNameColumnsExcel(244) = "IK"
            aNameColumnsExcel(245) = "IL"
            aNameColumnsExcel(246) = "IM"
            aNameColumnsExcel(247) = "IN"
            aNameColumnsExcel(248) = "IO"
            aNameColumnsExcel(249) = "IP"
            aNameColumnsExcel(250) = "IQ"
            aNameColumnsExcel(251) = "IR"
            aNameColumnsExcel(252) = "IS"
            aNameColumnsExcel(253) = "IT"
            aNameColumnsExcel(254) = "IU"
            ' Check of the last entry: i = 255 gives (255 - 26) = 229, then 229 \ 26 = 8 and 229
            ' Mod 26 = 21, which is "I" and "V", so "IV". Any column index above 255 has no name
            ' in this table.
            aNameColumnsExcel(255) = "IV"
        End If
    End Sub
    '**********************************************************************
    '* Процедура сохранения в файле запроса с новым именем
    '**********************************************************************
    Private Sub SaveAsQuery()
        'Имя сохраняемого запроса
        Dim sFileName As String = ""

        'Расширение имени файла
        Dim sExtension As String = ""

        ' The dialog offers only saved-query files, and the title marks it as a save dialog. The
        ' extension is checked again after the dialog closes, so the filter does not decide the
        ' final name.
        SaveFileDialog1.Filter = "Сохраненные запросы (*.QDF)|*QDF"
        SaveFileDialog1.Title = "Сохранить запрос"

        ' With no current query file the dialog suggests a default untitled .QDF name. Otherwise
        ' it starts from the file last used, so Save As defaults to overwriting the same query.
        If gQueryFileName.Trim.Length = 0 Then
            SaveFileDialog1.FileName = "Безымянный.QDF"
        Else
            SaveFileDialog1.FileName = gQueryFileName
        End If

        ' If the user cancels, nothing is written and gQueryFileName keeps its previous value.
        If SaveFileDialog1.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            'Имя файла запроса
            sFileName = SaveFileDialog1.FileName.Trim
            ' A name that is empty after trimming is ignored, with no save and no message.
            If sFileName.Length > 0 Then
                'Проверка расширения
                'Расширение
                sExtension = sFileName.Substring(sFileName.Length - 4, 4)
                ' The extension check ignores case. For example, "report.qdf" is kept as is, while
                ' "report" or "report.txt" has ".QDF" appended, giving "report.QDF" or
                ' "report.txt.QDF". The result becomes the global file name that SaveQuery writes
                ' to.
                If UCase(sExtension) = ".QDF" Then
                    'Присоединям имя расширения
                    gQueryFileName = SaveFileDialog1.FileName
                Else
                    'Присоединям имя расширения
                    gQueryFileName = SaveFileDialog1.FileName + ".QDF"
                End If
                'Сохраняем описание запроса в файле
                SaveQuery()
            End If
        End If
    End Sub
    '**********************************************************************
    '* Процедура сохранения в файле описания запроса
    '* по запросу
    '**********************************************************************

    Private Sub SaveQuery()

        'Удаляем файл
        Try
            ' The old file is deleted first so the new file holds only the keys written below.
            ' Without this, keys from an earlier save with more columns, sort slots or conditions
            ' could remain and be read back later. Any error here is swallowed, not just "file not
            ' found", and saving continues.
            Kill(gQueryFileName)
        Catch ex As Exception
            'Ошибки нет, если файла такого не существует
        End Try

        ' Every write below shares one handler. On the first exception the rest is skipped, so the
        ' file can be left partly written, and the method returns before the new-query flag and
        ' caption are updated.
        Try

            ' The "Common" section records the source object name from TableName. The source type
            ' is always written as "View", whatever the source actually is.
            SetPrivateIni("Common", "SourceName", TableName, gQueryFileName)
            SetPrivateIni("Common", "SourceType", "View", gQueryFileName)

            'Запись в файл выбранных столбцов таблиц
            Dim X As Integer
            ' X walks columns and Y walks the conditions of one column in the condition section
            ' below.
            Dim Y As Integer

            ' Selected columns are written as 1-based keys: X = 0 becomes ColumnName1, X = 1
            ' becomes ColumnName2, and so on. An empty selection writes no keys in this section.
            For X = 0 To SelectedItemsInListColumnsPanel2.Count - 1

                SetPrivateIni("Selected Columns", _
                                                "ColumnName" + (X + 1).ToString.Trim, _
                                                 SelectedItemsInListColumnsPanel2(X), _
                                                 gQueryFileName)
            Next X


            'Запись в файл столбцов сортировки
            If cmbOrder1.Text.Trim.Length > 0 Then
                ' Each of the three sort slots is written only when its combo has non-blank text,
                ' and its OrderTypeN only alongside its OrderNameN. Slots are independent: if only
                ' slot 2 is filled, the file has OrderName2 and OrderType2 and no OrderName1.
                SetPrivateIni("Order Columns", _
                           "OrderName1", _
                            cmbOrder1.Text.Trim(), _
                            gQueryFileName)

                ' The direction comes only from the ASC radio button. Any state other than rbASC1
                ' being checked, including neither button checked, is saved as "DESC".
                If rbASC1.Checked = True Then
                    SetPrivateIni("Order Columns", _
                           "OrderType1", _
                            "ASC", _
                            gQueryFileName)
                Else
                    SetPrivateIni("Order Columns", _
                           "OrderType1", _
                            "DESC", _
                            gQueryFileName)
                End If

            End If
            ' Second sort slot, with the same rules as the first: name and direction are written
            ' only when cmbOrder2 is not blank.
            If cmbOrder2.Text.Trim.Length > 0 Then
                SetPrivateIni("Order Columns", _
                           "OrderName2", _
                            cmbOrder2.Text.Trim(), _
                            gQueryFileName)

                ' Unless rbASC2 is checked, the second slot is saved as "DESC".
                If rbASC2.Checked = True Then
                    SetPrivateIni("Order Columns", _
                           "OrderType2", _
                            "ASC", _
                            gQueryFileName)
                Else
                    SetPrivateIni("Order Columns", _
                           "OrderType2", _
                            "DESC", _
                            gQueryFileName)
                End If

            End If
            ' Third sort slot, with the same rules: name and direction are written only when
            ' cmbOrder3 is not blank.
            If cmbOrder3.Text.Trim.Length > 0 Then
                SetPrivateIni("Order Columns", _
                           "OrderName3", _
                            cmbOrder3.Text.Trim(), _
                            gQueryFileName)

                ' Unless rbASC3 is checked, the third slot is saved as "DESC".
                If rbASC3.Checked = True Then
                    SetPrivateIni("Order Columns", _
                           "OrderType3", _
                            "ASC", _
                            gQueryFileName)
                Else
                    SetPrivateIni("Order Columns", _
                           "OrderType3", _
                            "DESC", _
                            gQueryFileName)
                End If

            End If

            'Запись в файл условий выбора данных из таблиц
            Dim TempColumn As Int32 = 0
            ' Arrays is indexed like AllItemsInListColumnsPanel2: Arrays(X) is an ArrayList of
            ' Info conditions for column X. TempColumn numbers only the columns that have
            ' conditions, so the keys stay consecutive. For example, conditions on columns 0 and 3
            ' give ColumnName1 = AllItemsInListColumnsPanel2(0) and ColumnName2 =
            ' AllItemsInListColumnsPanel2(3).
            If Arrays.Count > 0 Then
                'Количество столбцов
                TempColumn = 0
                For X = 0 To Arrays.Count - 1

                    ' A column with an empty condition list gets no keys and does not use up a
                    ' TempColumn number.
                    If CType(Arrays(X), ArrayList).Count > 0 Then
                        TempColumn = TempColumn + 1

                        ' Each condition Y gets keys with the suffix N_(Y+1), where N is
                        ' TempColumn. ColumnNameN is rewritten with the same value on every pass,
                        ' so one key remains per column. The first condition (Y = 0) is stored
                        ' with an empty ConditionLink because it has no earlier condition to join.
                        For Y = 0 To CType(Arrays(X), ArrayList).Count - 1

                            'Имя столбца
                            SetPrivateIni("Logical Condition", _
                                            "ColumnName" + TempColumn.ToString.Trim, _
                                            AllItemsInListColumnsPanel2(X), _
                                            gQueryFileName)

                            'Добавляем по 2 строчки (по внутреннему условию "И", "ИЛИ")
                            If Not (Y = 0) Then
                                ' For the second and later conditions, rbAnd on that condition's
                                ' Info decides whether it is joined to the previous one with "AND"
                                ' or "OR". For example, three conditions on the first counted
                                ' column give ConditionLink1_1 = "", then "AND" or "OR" for
                                ' ConditionLink1_2 and ConditionLink1_3.
                                Dim MyInfo As Info = CType(CType(Arrays(X), ArrayList)(Y), Info)
                                'Сохраняем в файле внутренне условие "И" или "ИЛИ"
                                If (MyInfo.rbAnd) Then
                                    'Сохраняем в файле внутреннее условие "И"
                                    SetPrivateIni("Logical Condition", _
                                            "ConditionLink" + TempColumn.ToString.Trim + "_" + (Y + 1).ToString.Trim, _
                                            "AND", _
                                            gQueryFileName)
                                Else
                                    'Сохраняем в файле внутреннее условие "ИЛИ"
                                    SetPrivateIni("Logical Condition", _
                                            "ConditionLink" + TempColumn.ToString.Trim + "_" + (Y + 1).ToString.Trim, _
                                            "OR", _
                                            gQueryFileName)
                                End If
                            Else
                                'Сохраняем условия отборов бех "И" и "ИЛИ"
                                SetPrivateIni("Logical Condition", _
                                           "ConditionLink" + TempColumn.ToString.Trim + "_" + (Y + 1).ToString.Trim, _
                                           "", _
                                           gQueryFileName)
                            End If

                            'Запись в файл типа условия
                            SetPrivateIni("Logical Condition", _
                                          "ConditionType" + TempColumn.ToString.Trim + "_" + (Y + 1).ToString.Trim, _
                                          CType(CType(Arrays(X), ArrayList)(Y), Info).cmbConditionForColumn, _
                                          gQueryFileName)

                            'Запись в файл значения фильтра
                            SetPrivateIni("Logical Condition", _
                                        "ConditionValue" + TempColumn.ToString.Trim + "_" + (Y + 1).ToString.Trim, _
                                        CType(CType(Arrays(X), ArrayList)(Y), Info).cmbDataColumn, _
                                        gQueryFileName)

                        Next Y
                    End If
                Next X
            End If
        Catch ex As Exception
            ' Any exception during writing ends here. The user gets a beep and a message with the
            ' target path and the full exception text.
            Beep()
            MsgBox("Описание запроса не сохранено." + Chr(13) + Chr(10) + _
                   "Ошибка записи в файл: " + gQueryFileName + Chr(13) + Chr(10) + _
                   ex.ToString, MsgBoxStyle.Exclamation, "Сообщение об ошибке")
            ' Returning here leaves blnFlagNewQuery and the caption unchanged, so a failed save
            ' still counts as unsaved, even though some keys may already be in the file.
            Exit Sub
        End Try

        ' Only a save that completes marks the query as no longer new. The caption then shows the
        ' saved path in brackets ahead of the step-3 text.
        blnFlagNewQuery = False
        Me.Text = "[" & gQueryFileName & "]   Шаг 3 из 3 - Выбор порядка сортировки информации"

        ' The confirmation message shows the full path, so the user can see where the .QDF file
        ' was written.
        MsgBox("Описание запроса сохранено в файле " + Chr(13) + Chr(10) + gQueryFileName, MsgBoxStyle.Information, "Сообщение")

    End Sub

#End Region
End Class
