' Handles going back through the three-step query wizard on frmQuery, previewing column data,
' building the sort clause and locating Excel. Going back from step 2 first saves the condition
' rows of the current column into Arrays, then shows an earlier panel and sets the form title.
' Going back from step 3 picks the first column that has conditions. Preview_TOP_N runs a DISTINCT
' query on one view column and fills ListData. MakeQuery3 adds up to three ORDER BY keys to
' Query2, and DefExcel reads the registry for an Excel path, version label and file extension.
Imports System.Data.SqlClient
Imports Microsoft.Win32

Partial Public Class frmQuery
    Inherits System.Windows.Forms.Form

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    Private Sub ClickBackPanel2()

        Dim Arg1 As Info
        Dim Cnt1 As Integer

        ' An index of -1 means no column was selected, so there is nothing to save. Otherwise the
        ' column's ArrayList in Arrays is cleared and rebuilt from the rows now on screen.
        ' PanelPanel2 holds three controls per row: a container whose first child is the And radio
        ' button, then the condition combo, then the value combo.
        If CurrentIndexInListColumnsPanel2 <> -1 Then
            CType(Arrays(CurrentIndexInListColumnsPanel2), ArrayList).Clear()
            ' Count / 3 is the number of rows. With 6 controls the loop runs for Cnt1 = 0 and 1,
            ' reading controls 0-2 and then 3-5.
            For Cnt1 = 0 To (PanelPanel2.Controls.Count / 3) - 1
                Arg1 = New Info
                Arg1.cmbConditionForColumn = PanelPanel2.Controls(Cnt1 * 3 + 1).Text
                Arg1.cmbDataColumn = PanelPanel2.Controls(Cnt1 * 3 + 2).Text
                If CType(PanelPanel2.Controls(Cnt1 * 3).Controls(0), System.Windows.Forms.RadioButton).Checked Then
                    Arg1.rbAnd = True
                Else
                    Arg1.rbAnd = False
                End If
                ' A row is kept only when it has a condition. If its value box is enabled, it must
                ' also have a non-empty value. A row whose value box is disabled is saved without
                ' a value.
                If Not Trim(Arg1.cmbConditionForColumn) = "" And Not (PanelPanel2.Controls(Cnt1 * 3 + 2).Enabled = True And Trim(Arg1.cmbDataColumn) = "") Then
                    CType(Arrays(CurrentIndexInListColumnsPanel2), ArrayList).Add(Arg1)
                End If
            Next Cnt1
        End If

        ' This records the column now selected, so the next save from step 2 writes into that
        ' column's list.
        CurrentIndexInListColumnsPanel2 = ListColumnsPanel2.SelectedIndex

        PanelQuery.Visible = True
        PanelUsl.Visible = False
        PanelOrd.Visible = False

        ' A new query has no file name yet, so the title uses the untitled label.
        If blnFlagNewQuery Then
            Me.Text = "[Безымянный]   Шаг 1 из 3 - Выбор источника информации"
        Else
            Me.Text = "[" & gQueryFileName & "]   Шаг 1 из 3 - Выбор источника информации"
        End If

        ' Disposing a control takes it out of the collection, so index 0 is disposed on every
        ' pass. The loop bound is read once at the start, so every row control is released and
        ' step 2 is empty when next rebuilt.
        For Cnt1 = 0 To PanelPanel2.Controls.Count - 1
            PanelPanel2.Controls(0).Dispose()
        Next
    End Sub


    Private Sub BtnBackPanel3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnBackPanel3.Click
        ClickBackPanel3()
    End Sub

    ''' <summary>
    ''' Returns from step 3 to step 2. If GetFirstUsl gives a negative index, the list selection
    ''' stays as it was. The selection is then recorded as current, so a later ClickBackPanel2 saves
    ''' into the right list.
    ''' </summary>
    Private Sub ClickBackPanel3()

        PanelUsl.Visible = True
        PanelOrd.Visible = False
        PanelQuery.Visible = False

        If blnFlagNewQuery Then
            Me.Text = "[Безымянный]   Шаг 2 из 3 - Выбор условий отбора информации"
        Else
            Me.Text = "[" & gQueryFileName & "]   Шаг 2 из 3 - Выбор условий отбора информации"
        End If

        Dim i As Integer = GetFirstUsl()
        If i >= 0 Then
            ListColumnsPanel2.SelectedIndex = i
        End If

        CurrentIndexInListColumnsPanel2 = ListColumnsPanel2.SelectedIndex

    End Sub

    Private Sub btnSaveOtchet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveOtchet.Click

        ' A query not yet saved to a file goes through SaveAsQuery to get a name. Otherwise it is
        ' written back to its existing file.
        If blnFlagNewQuery Then
            SaveAsQuery()
        Else
            SaveQuery()
        End If

    End Sub

    ''' <summary>
    ''' Swaps the selected column with the one above it and moves the selection with it, so repeated
    ''' clicks move one item upward. It needs a SelectedIndex of at least 1.
    ''' </summary>
    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        Dim tmp As String
        tmp = CType(ListColumnsPanel1.Items(ListColumnsPanel1.SelectedIndex), String)
        ListColumnsPanel1.Items(ListColumnsPanel1.SelectedIndex) = ListColumnsPanel1.Items(ListColumnsPanel1.SelectedIndex - 1)
        ListColumnsPanel1.Items(ListColumnsPanel1.SelectedIndex - 1) = tmp
        ListColumnsPanel1.SelectedIndex = ListColumnsPanel1.SelectedIndex - 1
    End Sub

    ''' <summary>
    ''' Same as btnUp but moves the item down. It needs the selection to be above the last item.
    ''' </summary>
    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        Dim tmp As String
        tmp = CType(ListColumnsPanel1.Items(ListColumnsPanel1.SelectedIndex), String)
        ListColumnsPanel1.Items(ListColumnsPanel1.SelectedIndex) = ListColumnsPanel1.Items(ListColumnsPanel1.SelectedIndex + 1)
        ListColumnsPanel1.Items(ListColumnsPanel1.SelectedIndex + 1) = tmp
        ListColumnsPanel1.SelectedIndex = ListColumnsPanel1.SelectedIndex + 1
    End Sub

    Private Sub BtnCancelPanel1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnCancelPanel1.Click
        Me.Close()
    End Sub

    Private Sub TWTables_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TWTables.DoubleClick
        ' A double-click adds the node only when the add button is enabled, so both paths follow
        ' the same rule.
        If btnRight.Enabled = True Then
            btnRight.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' The selected node is a column, and its parent node's text gives the view name. Focus goes
    ''' back to the tree so browsing can continue.
    ''' </summary>
    Private Sub btnLookData_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLookData.Click
        ''''///View data 
        Preview_TOP_N(TWTables.Nodes(TWTables.SelectedNode.Parent.Index).Text, TWTables.SelectedNode.Text, 10)
        TWTables.Focus()
    End Sub
    ''' <summary>
    ''' Fills ListData with the distinct non-null values of one view column, sorted by that column.
    ''' The row limit comes from gMaxCount: 0 leaves out TOP, and 50 gives SELECT DISTINCT TOP 50.
    ''' </summary>
    Private Sub Preview_TOP_N(ByVal strViewName As String, ByVal strColumnName As String, ByVal intTOPCount As Integer)

        Dim DAConnection As SqlClient.SqlDataAdapter

        Dim Cnt1 As Integer
        Dim lstColumns() As String
        Dim SelectedColumns As String
        Dim strColumn As String
        Dim blnFilterByUser As Boolean = False

        Dim ds As DataSet = New DataSet

        Dim CurrentIndexNode As Integer
        CurrentIndexNode = TWTables.SelectedNode.Parent.Index
        ListData.Items.Clear()
        ReDim lstColumns(0)
        If gMaxCount = 0 Then
            ' Each closing bracket in a name is doubled so the name stays inside its [ ] quotes.
            ' For example, a]b becomes [a]]b].
            SelectedColumns = "SELECT DISTINCT [" & strColumnName.Replace("]", "]]") & "] FROM [" & strViewName.Replace("]", "]]") & "] (NOLOCK) WHERE [" & strColumnName.Replace("]", "]]") & "] IS NOT NULL "
        Else
            SelectedColumns = "SELECT DISTINCT TOP " & gMaxCount.ToString & " [" & strColumnName.Replace("]", "]]") & "] FROM [" & strViewName.Replace("]", "]]") & "] (NOLOCK) WHERE [" & strColumnName.Replace("]", "]]") & "] IS NOT NULL "
        End If

        ' lstColumns grows by one slot for each name, and its last slot always stays empty, so the
        ' names sit at 0 to UBound-1. It collects the wizard's column list and every child of the
        ' selected view's node.
        For Cnt11 As Integer = 0 To ListColumnsPanel1.Items.Count - 1
            strColumn = CType(ListColumnsPanel1.Items(Cnt11), String)
            strColumn = strColumn.Trim
            ReDim Preserve lstColumns(UBound(lstColumns) + 1)
            lstColumns(UBound(lstColumns) - 1) = strColumn
        Next
        For Cnt11 As Integer = 0 To TWTables.Nodes(CurrentIndexNode).GetNodeCount(True) - 1
            strColumn = TWTables.Nodes(CurrentIndexNode).Nodes.Item(Cnt11).Text
            strColumn = strColumn.Trim
            ReDim Preserve lstColumns(UBound(lstColumns) + 1)
            lstColumns(UBound(lstColumns) - 1) = strColumn
        Next

        blnFilterByUser = False
        ' The user filter applies when any gathered name is exactly Пользователь, unless the view
        ' itself is the one named ЖУРНАЛ СОБЫТИЙ (compared after trimming and upper-casing).
        For Cnt11 As Integer = 0 To UBound(lstColumns) - 1
            If lstColumns(Cnt11) = "Пользователь" Then
                If strViewName.Trim.ToUpper <> "ЖУРНАЛ СОБЫТИЙ".Trim.ToUpper Then
                    blnFilterByUser = True
                End If
            End If
        Next

        If blnFilterByUser Then
            SelectedColumns = SelectedColumns & " AND [Пользователь] = @UserName "
        End If
        SelectedColumns = SelectedColumns & " ORDER BY " _
            & "[" & strColumnName.Replace("]", "]]") & "]"

        Try

            DAConnection = New SqlClient.SqlDataAdapter(SelectedColumns, gConString)
            ' The user name is passed as the @UserName parameter, not placed in the SQL text. A
            ' Nothing name is sent as an empty string.
            If blnFilterByUser Then
                DAConnection.SelectCommand.Parameters.AddWithValue("@UserName", If(gAppUserName, ""))
            End If
            ds.Clear()
            DAConnection.SelectCommand.CommandTimeout = gDefaultCommandTimeout
            ' Fill opens and closes the connection itself. The values are read from column 0 of
            ' the first result table.
            DAConnection.Fill(ds)
            ListData.Items.Clear()

            For Cnt1 = 0 To ds.Tables(0).Rows.Count - 1
                ListData.Items.Add(ds.Tables(0).Rows(Cnt1).Item(0).ToString.Trim)
            Next

            Exit Sub
        Catch ex As Exception
            ' Any failure, including connection or timeout errors, is shown to the user, and
            ' ListData is left empty.
            MsgError("Ошибка при чтении информации из представления пользователя (View)." & Chr(13) & Chr(10) & ex.ToString, Me.Text)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Moving to the column list clears the preview and turns off the preview button until a tree
    ''' column is selected again.
    ''' </summary>
    Private Sub ListColumnsPanel1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListColumnsPanel1.GotFocus
        ListData.Items.Clear()
        btnLookData.Enabled = False
    End Sub
    ''' <summary>
    ''' Builds Query3 as Query2 plus an ORDER BY on TableName's columns. Key 2 is used only if key 1
    ''' is set, and key 3 only if key 2 is set. For example, Order1 = Name with DESC, Order2 empty
    ''' and Order3 = Id gives just ORDER BY [T].[Name] DESC.
    ''' </summary>
    Private Sub MakeQuery3()
        Query3 = Query2
        If cmbOrder1.Text.Trim.Length > 0 Then
            Query3 = Query3 & " ORDER BY [" & TableName.Trim.Replace("]", "]]") & "].[" & cmbOrder1.Text.Trim.Replace("]", "]]") & "]"
            If rbASC1.Checked = True Then
                Query3 = Query3 & " ASC"
            Else
                Query3 = Query3 & " DESC"
            End If
            If cmbOrder2.Text.Trim.Length > 0 Then
                Query3 = Query3 & ", [" & TableName.Trim.Replace("]", "]]") & "].[" & cmbOrder2.Text.Trim.Replace("]", "]]") & "]"
                If rbASC2.Checked = True Then
                    Query3 = Query3 & " ASC"
                Else
                    Query3 = Query3 & " DESC"
                End If
                If cmbOrder3.Text.Trim.Length > 0 Then
                    Query3 = Query3 & ", [" & TableName.Trim.Replace("]", "]]") & "].[" & cmbOrder3.Text.Trim.Replace("]", "]]") & "]"
                    If rbASC3.Checked = True Then
                        Query3 = Query3 & " ASC"
                    Else
                        Query3 = Query3 & " DESC"
                    End If
                End If
            End If
        End If
    End Sub



    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ''''Get Microsoft Office Excel path
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub DefExcel()
        ' These defaults stay if no key is found. An empty ExcelPath means no install was
        ' detected.
        ExcelExt = "xls"
        ExcelPath = ""
        ExcelVer = ""
        ' The keys are checked in ascending version order, and each match overwrites the earlier
        ' one. So the last key whose folder really contains EXCEL.EXE wins, and only the last key
        ' switches the extension to xlsx.
        Using rk As RegistryKey = Registry.LocalMachine.OpenSubKey("Software\\Microsoft\\Office\\8.0\\Excel\\InstallRoot")
            If Not rk Is Nothing Then
                If System.IO.File.Exists(CStr(rk.GetValue("Path") & "EXCEL.EXE")) Then
                    ExcelPath = rk.GetValue("Path")
                    ExcelVer = "Office 98"
                End If
            End If
        End Using

        Using rk As RegistryKey = Registry.LocalMachine.OpenSubKey("Software\\Microsoft\\Office\\9.0\\Excel\\InstallRoot")
            If Not rk Is Nothing Then
                If System.IO.File.Exists(CStr(rk.GetValue("Path") & "EXCEL.EXE")) Then
                    ExcelPath = rk.GetValue("Path")
                    ExcelVer = "Office 2000"
                End If
            End If
        End Using

        Using rk As RegistryKey = Registry.LocalMachine.OpenSubKey("Software\\Microsoft\\Office\\10.0\\Excel\\InstallRoot")
            If Not rk Is Nothing Then
                If System.IO.File.Exists(CStr(rk.GetValue("Path") & "EXCEL.EXE")) Then
                    ExcelPath = rk.GetValue("Path")
                    ExcelVer = "Office XP"
                End If
            End If
        End Using

        Using rk As RegistryKey = Registry.LocalMachine.OpenSubKey("Software\\Microsoft\\Office\\11.0\\Excel\\InstallRoot")
            If Not rk Is Nothing Then
                If System.IO.File.Exists(CStr(rk.GetValue("Path") & "EXCEL.EXE")) Then
                    ExcelPath = rk.GetValue("Path")
                    ExcelVer = "Office 2003"
                End If
            End If
        End Using

        Using rk As RegistryKey = Registry.LocalMachine.OpenSubKey("Software\\Microsoft\\Office\\12.0\\Excel\\InstallRoot")
            If Not rk Is Nothing Then
                If System.IO.File.Exists(CStr(rk.GetValue("Path") & "EXCEL.EXE")) Then
                    ExcelPath = rk.GetValue("Path")
                    ExcelVer = "Office 2007"
                    ExcelExt = "xlsx"
                End If
            End If
        End Using
        ' Adds a trailing backslash so callers can append a file name directly.
        If ExcelPath.Trim.Length > 0 Then
            If ExcelPath.Trim.Substring(ExcelPath.Trim.Length - 1, 1) <> "\" Then
                ExcelPath = ExcelPath & "\"
            End If
        End If
    End Sub

End Class
