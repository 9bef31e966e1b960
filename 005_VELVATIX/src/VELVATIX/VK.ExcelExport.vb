' Exports the first table of a DataSet to a new Excel workbook through late-bound COM automation,
' and reads one field of an operation type through a stored procedure. ExportToExcel calls
' FillNameColumnsExcel first, so the shared aNameColumnsExcel table can map column indexes to
' sheet column letters. It then copies the rows into a two-dimensional array, formats each column
' range by its .NET data type, writes the array in one assignment, saves the file, and then either
' opens it with EXCEL.EXE or reports success. The thread culture is switched during the export and
' restored in Finally, and the passed DataSet is emptied both when the row limit is exceeded and
' after any export attempt. Read_VIDOP_BY_KOD fills a DataSet from U_VIDOP_SELECT_BY_KOD and
' returns PR_USLUG of the first row as a string.
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.Data.OleDb
Imports System.Threading
Imports System.IO.File
Imports System.IO.Directory
Imports System.IO.Path
Imports System.IO.StreamWriter
Imports System.Globalization
Imports System.Runtime.InteropServices
Imports System.Xml.XPath
Imports System.Exception
Imports VB = Microsoft.VisualBasic
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Namespace VELVATIX
Partial Module VK

#Region " Обмен с MS Excel "


    ''' <summary>
    ''' Writes DS.Tables(0) to PathToFile. With ChkIncludeHader the column names form sheet row 1
    ''' and the data starts at row 2. ExcelPath is joined directly to "EXCEL.EXE", so it must end
    ''' with a path separator when OpenExcel is True. Errors are shown to the user rather than
    ''' thrown, and once the row check is reached the caller gets DS back reset and cleared.
    ''' </summary>
    Public Sub ExportToExcel(ByVal DS As DataSet, _
                        ByVal ChkIncludeHader As Boolean, _
                        ByVal ExcelPath As String, _
                        ByVal PathToFile As String, _
                        ByVal OpenExcel As Boolean)

        ' Holds every cell value indexed as (sheet row - 1, column index), so the whole block can
        ' be put on the sheet with a single Value assignment.
        Dim objs_To_Excel(,) As Object

        Dim i As Integer

        ' Either 0 or 1. It is the array row of the first data row, and it also shifts the sheet
        ' row numbers of the formatted column ranges.
        Dim rowStartValue As Integer
        ' Late-bound Excel instance. Finally checks it so that Excel is quit when the export fails
        ' after the instance was created.
        Dim appMSExcel
        Dim objFirstStButton As Object

        Dim wbMSE
        ' intMaxTempLeng tracks the most digits after the decimal symbol seen in one Decimal
        ' column. IntPosit serves as both a column counter and a row counter in different loops.
        Dim intTempLeng, intMaxTempLeng, IntPosit As Integer
        Dim myCultureInfo As CultureInfo
        ' The caller's culture, put back in Finally.
        Dim culture As CultureInfo = CultureInfo.CurrentCulture

        ' The user's date and number formats, captured before the culture switch so they can be
        ' copied onto the en-US culture.
        Dim dtfi As DateTimeFormatInfo = Thread.CurrentThread.CurrentCulture.DateTimeFormat
        Dim nfi As NumberFormatInfo = Thread.CurrentThread.CurrentCulture.NumberFormat

        ' i counts the sheet rows needed. For example, 65,536 data rows plus a header give 65,537,
        ' which is refused. i is reused later as a loop counter.
        i = DS.Tables(0).Rows.Count + IIf(ChkIncludeHader = True, 1, 0)
        If i > 65536 Then
            ' The DataSet is emptied on this early exit too, so the caller gets it back empty here
            ' as well.
            DS.Reset()
            DS.Clear()
            MsgBox("Количество строк, возвращенных запросом, превышает 65 536." _
                    & vbCrLf & "MS Excel имеет ограчение - не более 65 536 строк." _
                    & vbCrLf & "Укажите дополнительные условия для уменьшения количества строк," _
                    & vbCrLf & "возвращаемых запросом.", MsgBoxStyle.Information, "Сообщение")
            Exit Sub
        End If

        ' Must run before the formatting loop, which looks up each column's letter in
        ' aNameColumnsExcel by column index.
        FillNameColumnsExcel()

        ' Now the culture is "en-US" for the current thread. 
        myCultureInfo = New System.Globalization.CultureInfo("en-US")
        Try
        ' en-US becomes the base culture, while the next two assignments put back the user's date
        ' and number formats. Conversions during the export therefore still follow the user's own
        ' patterns and separators.
        Thread.CurrentThread.CurrentCulture = myCultureInfo
        Thread.CurrentThread.CurrentCulture.DateTimeFormat = dtfi
        Thread.CurrentThread.CurrentCulture.NumberFormat = nfi

        ' Starts a new Excel instance through COM. Every member call on it and on the workbook is
        ' resolved at run time.
        appMSExcel = CreateObject("Excel.Application")
        wbMSE = appMSExcel.Workbooks.Add

        ' The first worksheet of the new workbook receives all data and formatting.
        objFirstStButton = wbMSE _
                                 .Worksheets(1)

        ' ReDim takes upper bounds. For 3 rows with a header and 2 columns the array is (0..4,
        ' 0..2). Only the block that Resize selects below is written to the sheet.
        ReDim objs_To_Excel(DS.Tables(0).Rows.Count + IIf(ChkIncludeHader = True, 1, 0), _
          DS.Tables(0).Columns.Count)

        If ChkIncludeHader = True Then
            For IntPosit = 0 To DS.Tables(0).Columns.Count - 1
                ' Header names go into array row 0, which becomes sheet row 1.
                objs_To_Excel(0, IntPosit) = DS.Tables(0).Columns(IntPosit).ColumnName
            Next IntPosit
            rowStartValue = 1
        Else
            rowStartValue = 0
        End If

        Dim TypeName As String
        Dim TempValue As String
        Dim ctrDecima As Integer
        Dim maxctrDecima As Integer
        Dim mypos As Integer

        ' заполнение массива
        For i = 0 To DS.Tables(0).Rows.Count - 1
            For IntPosit = 0 To DS.Tables(0).Columns.Count - 1
                ' Nulls are copied as DBNull without a type conversion, since the casts below
                ' would fail on them.
                If Convert.IsDBNull(DS.Tables(0).Rows(i).Item(IntPosit)) = True Then
                    objs_To_Excel(i + rowStartValue, IntPosit) = DS.Tables(0).Rows(i).Item(IntPosit)
                Else
                    ' The conversion is chosen by the column's declared type name, not by the
                    ' runtime type of each value.
                    TypeName = DS.Tables(0).Columns(IntPosit).DataType.Name
                    Select Case TypeName
                        Case "String"
                            objs_To_Excel(i + rowStartValue, IntPosit) = DS.Tables(0).Rows(i).Item(IntPosit).ToString().Trim ' String
                        Case "Decimal"
                            objs_To_Excel(i + rowStartValue, IntPosit) = CType(DS.Tables(0).Rows(i).Item(IntPosit), Decimal) ' Decimal
                        Case "Int32"
                            objs_To_Excel(i + rowStartValue, IntPosit) = CType(DS.Tables(0).Rows(i).Item(IntPosit), Int32)
                        Case "DateTime"
                            ' Dates are written as date values. The column's NumberFormat below
                            ' shows them in the short date pattern of the user's format kept
                            ' above.
                            objs_To_Excel(i + rowStartValue, IntPosit) = CType(DS.Tables(0).Rows(i).Item(IntPosit), DateTime)
                        ' Any other column type, such as Boolean or Int64, is passed through
                        ' unchanged for Excel to interpret.
                        Case Else
                            objs_To_Excel(i + rowStartValue, IntPosit) = DS.Tables(0).Rows(i).Item(IntPosit)
                    End Select
                End If
            Next IntPosit
        Next i



        ' Second pass over the columns. It formats each column's data range before the values are
        ' written, so text columns receive their values into cells already formatted as text.
        For i = 0 To DS.Tables(0).Columns.Count - 1
            TypeName = DS.Tables(0).Columns(i).DataType.Name

            ' The range runs from sheet row 1+rowStartValue to Rows.Count+rowStartValue in the
            ' column's letter. For example, with a header, 10 rows and column index 2, it is
            ' C2:C11.
            With objFirstStButton.Range((aNameColumnsExcel(i) + (1 + rowStartValue).ToString()), (aNameColumnsExcel(i) + (DS.Tables(0).Rows.Count + rowStartValue).ToString()))
                Select Case TypeName
                    Case "String"
                        ' The text format keeps values such as codes with leading zeros from being
                        ' turned into numbers by Excel.
                        .NumberFormat = "@" ' String
                        .HorizontalAlignment = 2
                    Case "Decimal"
                        .HorizontalAlignment = 4
                        intTempLeng = 0
                        intMaxTempLeng = 0

                        ' Scans every non-null value of the column to find the largest number of
                        ' fractional digits, so one format fits the whole column.
                        For IntPosit = 0 To DS.Tables(0).Rows.Count - 1
                            If Convert.IsDBNull(DS.Tables(0).Rows(IntPosit).Item(i)) = False Then
                                ' The conversion uses the thread culture, whose number format is
                                ' the user's one set above. strDecimalSymbol is then searched for
                                ' in that text.
                                TempValue = CType(DS.Tables(0).Rows(IntPosit).Item(i), String)
                                mypos = InStr(1, TempValue, strDecimalSymbol)
                                If mypos <> 0 Then
                                    ' InStr is 1-based. For "123.45" with "." at position 4, the
                                    ' digits after it are 6 - 4 = 2.
                                    ctrDecima = TempValue.Trim.Length - mypos
                                    If ctrDecima > intMaxTempLeng Then
                                        intMaxTempLeng = ctrDecima
                                    End If
                                End If
                            End If
                        Next
                        intTempLeng = intMaxTempLeng

                        If intTempLeng = 0 Then
                            ' No value contained the decimal symbol, so the column is shown as
                            ' whole numbers.
                            .NumberFormat = "#0"
                        Else
                            ' PadRight pads to 3 + decimals characters. With 2 decimals, "#0."
                            ' becomes "#0.00".
                            .NumberFormat = "#0.".PadRight(3 + intTempLeng, CChar("0"))

                        End If


                    Case "Int32"
                        ' Integer columns get a plain whole-number format.
                        .NumberFormat = "0"
                    Case "DateTime"
                        .HorizontalAlignment = 3
                        ' The date values are shown in the user's short date pattern.
                        .NumberFormat = System.Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern
                    ' Other types keep Excel's default cell format.
                    Case Else

                End Select
            End With

        Next

        ' заполнение строчек с данными
        With objFirstStButton.Range("A1").Resize(DS.Tables(0).Rows.Count + IIf(ChkIncludeHader = True, 1, 0), DS.Tables(0).Columns.Count)
            ' The whole array is assigned at once to the block starting at A1, sized as rows (plus
            ' header) by columns. This avoids one COM call per cell.
            .Value = objs_To_Excel
        End With


        ' The header cells are formatted after the values are in place.
        If ChkIncludeHader = True Then
            For IntPosit = 1 To DS.Tables(0).Columns.Count
                'Сделать жирным и по центру
                With objFirstStButton.Rows(1).Cells(IntPosit)
                    .NumberFormat = "@"
                    .Font.Bold = True
                    .HorizontalAlignment = 3
                    ' Columns are auto-fitted only when a header row exists. Because this runs
                    ' after the data was written, the widths take the data into account.
                    .EntireColumn.AutoFit()
                End With
            Next
        End If

        ' Suppresses Excel prompts, so SaveAs replaces an existing file at PathToFile without
        ' asking.
        appMSExcel.DisplayAlerts = False
            wbMSE.SaveAs(PathToFile.Trim)
            appMSExcel.Quit()
            ' Cleared so that Finally does not quit this already closed instance a second time.
            appMSExcel = Nothing
            If OpenExcel Then
                ' Starts Excel as a separate process on the saved file. Both the program path and
                ' the file path are quoted, so paths containing spaces work.
                i = Shell("""" & ExcelPath + "EXCEL.EXE" & """" & " " & """" & PathToFile.Trim & """", AppWinStyle.MaximizedFocus)
            Else
                MsgBox("Экспорт данных успешно произведен.", MsgBoxStyle.Information, "Сообщение")
            End If

        Catch Exc As Exception
            ' Every failure from the culture switch through saving, quitting or opening lands here
            ' and is reported as a locked or busy file.
            MsgBox("Ошибка записи в файл: " + PathToFile.Trim + vbCrLf + _
                                          "Возможно файл открыт или используется другим пользователем." _
                      , MsgBoxStyle.Exclamation, "Сообщение")
        Finally
            ' Restores the caller's culture whether the export succeeded or failed.
            Thread.CurrentThread.CurrentCulture = culture
            ' The passed DataSet is emptied after every export attempt, successful or not.
            DS.Reset()
            DS.Clear()
            ' Still set only when the try block failed before the instance was released, so Excel
            ' is not left running after an error.
            If appMSExcel IsNot Nothing Then
                appMSExcel.DisplayAlerts = False
                appMSExcel.Quit()
            End If

        End Try
    End Sub

    ''' <summary>
    ''' Fills the shared aNameColumnsExcel table with sheet column letters for indexes 0 to 255.
    ''' ExportToExcel uses it to build range addresses such as "C2".
    ''' </summary>
    Private Sub FillNameColumnsExcel()
        ' The upper bound is 0 only before the first fill and 256 afterwards, so the letters are
        ' built once and reused on later calls.
        If UBound(aNameColumnsExcel) = 0 Then
            ' The upper bound 256 gives 257 slots. Indexes 0 to 255 get letters, and index 256
            ' stays unset.
            ReDim aNameColumnsExcel(256)

            ' Index n holds the name of sheet column n + 1, so index 0 is A.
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
            ' After Z the names take two letters, and the first letter advances after each run of
            ' 26. For example, index 52 is BA.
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
            ' IV, the 256th column, is the last name filled.
            aNameColumnsExcel(255) = "IV"


        End If


    End Sub





#End Region

#Region " Видоперации "


    ''' <summary>
    ''' Returns PR_USLUG of the first row from U_VIDOP_SELECT_BY_KOD for the given code. pD_DOC is
    ''' an optional date; when it is blank, NULL is passed instead. The result is "" when there are
    ''' no rows, when the value is null, or when the call fails.
    ''' </summary>
    Public Function Read_VIDOP_BY_KOD(ByVal pKOD As String, ByVal pD_DOC As String) As String
        Dim adapt As SqlDataAdapter
        Dim ds As New DataSet
        Dim i As Integer

        Try
            ' Default result, left in place when there are no rows or an error occurs.
            Read_VIDOP_BY_KOD = ""

            ' The date is spliced into the command text as produced by Common.FormatDateForSQL, or
            ' as the literal NULL when blank. The code is bound separately as the @KOD parameter.
            ' The adapter uses the shared connection gConString.
            adapt = New SqlDataAdapter("EXECUTE U_VIDOP_SELECT_BY_KOD @D_DOC    = " & IIf(pD_DOC.Trim.Length = 0, "NULL", Common.FormatDateForSQL(pD_DOC.Trim)) _
                                    & ", " _
                                    & " @KOD      = @KOD" _
                                    , gConString)
            adapt.SelectCommand.Parameters.AddWithValue("@KOD", pKOD.Trim)
            adapt.Fill(ds)


            If ds.Tables(0).Rows.Count > 0 Then
                ' i is never assigned, so it stays 0 and only the first row is read.
                If Convert.IsDBNull(ds.Tables(0).Rows(i).Item("PR_USLUG")) Then
                    Read_VIDOP_BY_KOD = ""
                Else
                    Read_VIDOP_BY_KOD = ds.Tables(0).Rows(i).Item("PR_USLUG").ToString()
                End If
            End If

        Catch Exc As Exception
            ' The error is shown to the user, not rethrown, so the caller receives "".
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_VIDOP_SELECT_BY_KOD: " & vbCrLf & Exc.Message.ToString, "Сообщение об ошибке")
        Finally
            ' Closes the shared connection after every call, whether the query succeeded or
            ' failed.
            gConString.Close()
        End Try

    End Function


#End Region

End Module
End Namespace
