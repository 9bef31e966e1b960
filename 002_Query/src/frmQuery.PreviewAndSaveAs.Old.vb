' Supports a query-building form: rearranging the chosen output columns, previewing distinct
' values of one view column, appending the sort clause, locating an installed Excel, building
' column letters for export, and saving the query under a chosen file name. Column and view names
' come from the TWTables tree, where a column node sits under its view node. The preview reads
' shared settings (gMaxCount, gConString, gAppUserName, gDefaultCommandTimeout) and fills
' ListData, which is cleared again whenever ListColumnsPanel1 takes focus. MakeQuery3 builds on
' Query2, so Query2 must be ready before it runs. Option Strict Off lets registry values typed as
' Object be joined and assigned to strings without casts.
Option Strict Off
Option Explicit On 
Imports System.Data.SqlClient

Partial Public Class frmQuery
	Inherits System.Windows.Forms.Form
	
  ''' <summary>
  ''' Swaps the selected item with the one above it, using Son as the temporary, then moves the
  ''' selection up so the same entry stays highlighted. Expects a selected item at index 1 or
  ''' higher.
  ''' </summary>
  Private Sub btnUp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnUp.Click
    Dim Son As String
    Son = ListColumnsPanel1.Items.Item(ListColumnsPanel1.SelectedIndex)
    ListColumnsPanel1.Items.Item(ListColumnsPanel1.SelectedIndex) = ListColumnsPanel1.Items.Item(ListColumnsPanel1.SelectedIndex - 1)
    ListColumnsPanel1.Items.Item(ListColumnsPanel1.SelectedIndex - 1) = Son
    ListColumnsPanel1.SelectedIndex = ListColumnsPanel1.SelectedIndex - 1
  End Sub

  ''' <summary>
  ''' Mirror of btnUp_Click: swaps the selected item with the one below it and follows it with the
  ''' selection. Expects a selected item that is not the last.
  ''' </summary>
  Private Sub btnDown_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnDown.Click
    Dim Son As String
    Son = ListColumnsPanel1.Items.Item(ListColumnsPanel1.SelectedIndex)
    ListColumnsPanel1.Items.Item(ListColumnsPanel1.SelectedIndex) = ListColumnsPanel1.Items.Item(ListColumnsPanel1.SelectedIndex + 1)
    ListColumnsPanel1.Items.Item(ListColumnsPanel1.SelectedIndex + 1) = Son
    ListColumnsPanel1.SelectedIndex = ListColumnsPanel1.SelectedIndex + 1
  End Sub

  Private Sub BtnCancelPanel1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtnCancelPanel1.Click
    Close()
  End Sub

  ''' <summary>
  ''' A double-click on the tree counts as pressing btnRight, but only while that button is enabled,
  ''' so it cannot bypass whatever disables it.
  ''' </summary>
  Private Sub TWTables_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TWTables.DoubleClick
    If btnRight.Enabled Then btnRight.PerformClick()
  End Sub

	''' <summary>
	''' The selected node must be a column node with a parent; the parent's index is looked up among
	''' the top-level nodes to get the view name. Focus returns to the tree so the user can keep
	''' browsing columns.
	''' </summary>
	Private Sub btnLookData_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnLookData.Click
		Preview_TOP_N(TWTables.Nodes(TWTables.SelectedNode.Parent.Index).Text, TWTables.SelectedNode.Text, 10)
		TWTables.Focus()
	End Sub
	
	''' <summary>
	''' Lists the distinct non-null values of one view column in ListData, sorted by that column.
	''' Column and view names are placed inside square brackets in the SQL text, and only the user
	''' name is passed as a parameter.
	''' </summary>
	Private Sub Preview_TOP_N(ByVal strViewName As String, ByVal strColumnName As String, ByVal intTOPCount As Integer)
		
		Dim NumberTable As Integer
		Dim arFields() As String
		Dim viAutor As Boolean = False
		Dim SelectQuery As String
		Dim SqlDataAdapter1 As SqlDataAdapter
		Dim DataSet1 As DataSet = New DataSet
		Dim i As Integer
		Dim s As String
		
		' Index of the view node that owns the selected column; used below to read the view's own
		' columns.
		NumberTable = TWTables.SelectedNode.Parent.Index
		
		ListData.Items.Clear()
		' arFields starts with one empty slot. Each add grows the array by one and writes to
		' UBound - 1, so the last slot always stays empty. For example, two names give UBound 2,
		' filled at 0 and 1.
		ReDim arFields(0)
		' A gMaxCount of 0 means no row limit; any other value adds TOP gMaxCount to the DISTINCT
		' select.
		If gMaxCount = 0 Then
            SelectQuery = "SELECT DISTINCT [" & strColumnName & "] FROM [" & strViewName & "] (NOLOCK) " & "WHERE [" & strColumnName & "] IS NOT NULL "
        Else
            SelectQuery = "SELECT DISTINCT TOP " & gMaxCount.ToString & " [" & strColumnName & "] FROM [" & strViewName & "] (NOLOCK) " & "WHERE [" & strColumnName & "] IS NOT NULL "
        End If
        
		' Collects the trimmed names from the output column list so the user-column check below
		' can see them.
		For i = 0 To ListColumnsPanel1.Items.Count - 1
			s = CStr(ListColumnsPanel1.Items.Item(i))
			s = s.Trim()
			ReDim Preserve arFields(UBound(arFields) + 1)
			arFields(UBound(arFields) - 1) = s
		Next i
		
		' Adds the view's own column names from the tree. The loop bound comes from
		' GetNodeCount(True), which counts all descendants, while the body reads direct children
		' by index.
		For i = 0 To TWTables.Nodes(NumberTable).GetNodeCount(True) - 1
			s = TWTables.Nodes(NumberTable).Nodes(i).Text
			s = s.Trim()
			ReDim Preserve arFields(UBound(arFields) + 1)
			arFields(UBound(arFields) - 1) = s
		Next i
		
        viAutor = False
		
		' Turns the user filter on when any collected name equals the literal Пользователь, unless
		' the view is the one whose name matches the literal in the inner test. That comparison
		' ignores case and surrounding spaces.
		For i = 0 To UBound(arFields) - 1
			If (arFields(i) = "Пользователь") Then
				If strViewName.Trim.ToUpper <> "ЖУРНАЛ СОБЫТИЙ".Trim.ToUpper Then
                    viAutor = True
                End If
			End If
		Next i
		
		If viAutor Then
			' The filter value goes in as a parameter, not as text, and is bound in the Try block
			' only when this clause was added.
			SelectQuery = SelectQuery & " AND [Пользователь] = @UserName "
        End If
        
		SelectQuery = SelectQuery & " ORDER BY [" & strColumnName & "]"
		
		Try
			SqlDataAdapter1 = New SqlDataAdapter(SelectQuery, gConString)
			If viAutor Then
				' A Nothing gAppUserName becomes an empty string, so the filter then matches only
				' rows whose user column is empty.
				SqlDataAdapter1.SelectCommand.Parameters.AddWithValue("@UserName", If(gAppUserName, String.Empty))
			End If
			DataSet1.Clear()
			' The shared command timeout applies to this one select.
			SqlDataAdapter1.SelectCommand.CommandTimeout = gDefaultCommandTimeout
			SqlDataAdapter1.Fill(DataSet1)
			
			ListData.Items.Clear()
			' Each first-column value is turned into a string and trimmed before it is shown.
			For i = 0 To DataSet1.Tables(0).Rows.Count - 1
				ListData.Items.Add(DataSet1.Tables(0).Rows(i).Item(0).ToString.Trim)
			Next 
			
		Catch exp As Exception
			' On any failure the full exception text goes to MsgError under the form's title, and
			' ListData stays empty because it was cleared before the query ran.
			MsgError("Ошибка при чтении информации из представления пользователя (View)." & vbCrLf & exp.ToString, Me.Text)
			
		Finally
		End Try
		
	End Sub
	
    ''' <summary>
    ''' Entering the output column list drops the preview and disables btnLookData, so the preview
    ''' never stands next to a column choice it was not built for.
    ''' </summary>
    Private Sub ListColumnsPanel1_GotFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ListColumnsPanel1.GotFocus
		ListData.Items.Clear()
		btnLookData.Enabled = False
	End Sub
	
	''' <summary>
	''' Builds Query3 from Query2 plus an ORDER BY of up to three keys, each qualified with
	''' TableName. A key counts only if every key before it is set. For example, cmbOrder1 = A
	''' ascending, cmbOrder2 = B descending and cmbOrder3 empty give Query2 &amp; " ORDER BY [T].[A]
	''' ASC, [T].[B] DESC" when TableName is T.
	''' </summary>
	Private Sub MakeQuery3()
		Query3 = Query2
		
		' With an empty first key, Query3 equals Query2 and the second and third keys are ignored
		' even if filled.
		If cmbOrder1.Text.Trim.Length > 0 Then
            Query3 = Query3 & " ORDER BY [" & TableName.Trim & "].[" & cmbOrder1.Text.Trim & "]"
            If rbASC1.Checked Then
                Query3 = Query3 & " ASC"
            Else
                Query3 = Query3 & " DESC"
            End If
			
			If cmbOrder2.Text.Trim.Length > 0 Then
                Query3 = Query3 & ", [" & TableName.Trim & "].[" & cmbOrder2.Text.Trim & "]"
                If rbASC2.Checked Then
                    Query3 = Query3 & " ASC"
                Else
                    Query3 = Query3 & " DESC"
                End If
				
				If cmbOrder3.Text.Trim.Length > 0 Then
                    Query3 = Query3 & ", [" & TableName.Trim & "].[" & cmbOrder3.Text.Trim & "]"
                    If rbASC3.Checked Then
                        Query3 = Query3 & " ASC"
                    Else
                        Query3 = Query3 & " DESC"
                    End If
                End If
			End If
		End If
	End Sub

    ''' <summary>
    ''' Sets ExcelPath, ExcelVer and ExcelExt from the registry. Defaults are the xls extension with
    ''' an empty path and version, and they stay that way when no key matches.
    ''' </summary>
    Private Sub DefExcel()
        ExcelExt = "xls"
        ExcelPath = ""
        ExcelVer = ""

        ' Keys are probed from 8.0 up to 12.0, and each match overwrites the previous one, so the
        ' highest matching key wins. A key counts only when EXCEL.EXE exists under its Path value.
        If Not Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\\Microsoft\\Office\\8.0\\Excel\\InstallRoot") Is Nothing Then
            If System.IO.File.Exists(Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\\Microsoft\\Office\\8.0\\Excel\\InstallRoot").GetValue("Path") & "EXCEL.EXE") Then
                ExcelPath = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\\Microsoft\\Office\\8.0\\Excel\\InstallRoot").GetValue("Path")
                ExcelVer = "Office 98"
            End If
        End If
        If Not Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\\Microsoft\\Office\\9.0\\Excel\\InstallRoot") Is Nothing Then
            If System.IO.File.Exists(Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\\Microsoft\\Office\\9.0\\Excel\\InstallRoot").GetValue("Path") & "EXCEL.EXE") Then
                ExcelPath = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\\Microsoft\\Office\\9.0\\Excel\\InstallRoot").GetValue("Path")
                ExcelVer = "Office 2000"
            End If
        End If
        If Not Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\\Microsoft\\Office\\10.0\\Excel\\InstallRoot") Is Nothing Then
            If System.IO.File.Exists(Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\\Microsoft\\Office\\10.0\\Excel\\InstallRoot").GetValue("Path") & "EXCEL.EXE") Then
                ExcelPath = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\\Microsoft\\Office\\10.0\\Excel\\InstallRoot").GetValue("Path")
                ExcelVer = "Office XP"
            End If
        End If
        If Not Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\\Microsoft\\Office\\11.0\\Excel\\InstallRoot") Is Nothing Then
            If System.IO.File.Exists(Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\\Microsoft\\Office\\11.0\\Excel\\InstallRoot").GetValue("Path") & "EXCEL.EXE") Then
                ExcelPath = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\\Microsoft\\Office\\11.0\\Excel\\InstallRoot").GetValue("Path")
                ExcelVer = "Office 2003"
            End If
        End If
        If Not Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\\Microsoft\\Office\\12.0\\Excel\\InstallRoot") Is Nothing Then
            If System.IO.File.Exists(Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\\Microsoft\\Office\\12.0\\Excel\\InstallRoot").GetValue("Path") & "EXCEL.EXE") Then
                ExcelPath = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\\Microsoft\\Office\\12.0\\Excel\\InstallRoot").GetValue("Path")
                ExcelVer = "Office 2007"
                ' Only the 12.0 key switches the extension to xlsx; every lower match leaves xls.
                ExcelExt = "xlsx"
            End If
        End If
        ' Ensures a non-empty ExcelPath ends in a backslash, so a file name can be appended
        ' directly.
        If ExcelPath.Trim().Length > 0 Then
            If ExcelPath.Trim().Substring(ExcelPath.Trim().Length - 1, 1) <> "\" Then
                ExcelPath = ExcelPath + "\"
            End If
        End If

    End Sub

    ''' <summary>
    ''' Fills the zero-based lookup from column index to spreadsheet column letters: 0 is A, 25 is
    ''' Z, 26 is AA and 27 is AB. The table runs up to IV at index 255.
    ''' </summary>
    Private Sub FillNameColumnsExcel()
        ' Runs only while the array's upper bound is 0. After the ReDim the bound is 256, so later
        ' calls leave the table alone.
        If UBound(aNameColumnsExcel) = 0 Then
            ' ReDim(256) creates slots 0 to 256. Only 0 to 255 are assigned below, so slot 256
            ' stays Nothing.
            ReDim aNameColumnsExcel(256)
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
            aNameColumnsExcel(255) = "IV"
        End If
    End Sub

    ''' <summary>
    ''' Asks for a file name and then saves. gQueryFileName is set before SaveQuery runs, and a
    ''' cancelled dialog leaves both the name and the saved file unchanged.
    ''' </summary>
    Private Sub SaveAsQuery()
        Dim strSourceFileName As String
        Dim strExt As String

        strSourceFileName = ""
        strExt = ""

        SaveFileDialog1.Filter = "Сохраненные запросы (*.QDF)|*QDF"
        SaveFileDialog1.Title = "Сохранить запрос"
        ' With no current file name, the dialog offers the literal default name; otherwise it
        ' offers the current name.
        If gQueryFileName.Trim.Length = 0 Then
            SaveFileDialog1.FileName = "Безымянный.QDF"
        Else
            SaveFileDialog1.FileName = gQueryFileName
        End If

        If SaveFileDialog1.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            strSourceFileName = SaveFileDialog1.FileName.Trim
            If strSourceFileName.Length > 0 Then
                ' The trimmed name's last four characters are compared with ".QDF", ignoring case.
                ' Any other ending gets .QDF appended, so "report" becomes "report.QDF" while
                ' "a.qdf" is kept as it is.
                strExt = strSourceFileName.Substring(strSourceFileName.Length - 4, 4)
                If UCase(strExt) = ".QDF" Then
                    gQueryFileName = SaveFileDialog1.FileName
                Else
                    gQueryFileName = SaveFileDialog1.FileName & ".QDF"
                End If
                SaveQuery()
            End If
        End If

    End Sub

End Class
