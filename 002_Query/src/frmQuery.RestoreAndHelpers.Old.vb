' Saves a query description to an INI-style file with SetPrivateIni, reads it back with
' GetPrivateIni, and handles list editing, layout and tree-selection events for the query wizard
' form. Saving writes the source, the selected columns, each column's conditions and up to three
' sort keys. Restoring replays these through the form's own wizard steps: it selects columns with
' ClickRight, advances with ClickNextPanel1 and ClickNextPanel2, then steps back, so the controls
' end in the state the user would have built. Conditions live in Arrays, an ArrayList of
' ArrayLists of Info, indexed in step with the second panel's column list; SaveQuery,
' RestoreQuery, IsUsl and GetFirstUsl all read or fill it. TWTables holds sources as root nodes
' and their columns as children, and the selected level decides which buttons are enabled.
Option Strict Off
Option Explicit On
Partial Public Class frmQuery
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' One condition on a column: operator text, value text, and whether it joins the previous
	''' condition with AND (True) or OR (False). SaveQuery ignores the link flag of the first
	''' condition and writes an empty link for it.
	''' </summary>
	Structure Info
		Dim cmbConditionForColumn As String
		Dim cmbDataColumn As String
		Dim rbAnd As Boolean
	End Structure
	
	''' <summary>
	''' Pairs an arbitrary value with an integer position.
	''' </summary>
	Structure PrevValue
		Dim Value As Object
		Dim index As Integer
	End Structure
	
	''' <summary>
	''' Rewrites the whole query file from the current controls and Arrays. A successful save clears
	''' the new-query flag and puts the file name in the title.
	''' </summary>
	Private Sub SaveQuery()
		
		' The old file is deleted first because the reader stops at the first missing numbered
		' key. Stale keys, such as ColumnName5 from an earlier five-column query, would otherwise
		' be read back after a three-column save. Errors are ignored, so a file that does not
		' exist yet is fine.
		Try
			Kill(gQueryFileName)
		Catch 
		End Try
		
		Try
			Call SetPrivateIni("Common", "SourceName", TableName, gQueryFileName)
			Call SetPrivateIni("Common", "SourceType", "View", gQueryFileName)
			
			Dim I As Integer
			Dim J As Integer
			' Selected columns are numbered from 1 in list order, with no gaps, matching the
			' reader's stop-at-first-empty loop.
			For I = 0 To SelectedItemsInListColumnsPanel2.Count - 1
				Call SetPrivateIni("Selected Columns", "ColumnName" & CStr(I + 1).ToString.Trim, CStr(SelectedItemsInListColumnsPanel2.Item(I)), gQueryFileName)
			Next 
			
			' Each sort key is written only when its combo has non-blank text. If only the second
			' combo is set, only OrderName2 and OrderType2 appear.
			If cmbOrder1.Text.Trim.Length > 0 Then
				Call SetPrivateIni("Order Columns", "OrderName1", cmbOrder1.Text.Trim, gQueryFileName)
				If rbASC1.Checked Then
					Call SetPrivateIni("Order Columns", "OrderType1", "ASC", gQueryFileName)
				Else
					Call SetPrivateIni("Order Columns", "OrderType1", "DESC", gQueryFileName)
				End If
			End If
			
			If cmbOrder2.Text.Trim.Length > 0 Then
				Call SetPrivateIni("Order Columns", "OrderName2", cmbOrder2.Text.Trim, gQueryFileName)
				If rbASC2.Checked Then
					Call SetPrivateIni("Order Columns", "OrderType2", "ASC", gQueryFileName)
				Else
					Call SetPrivateIni("Order Columns", "OrderType2", "DESC", gQueryFileName)
				End If
			End If
			
			If cmbOrder3.Text.Trim.Length > 0 Then
				Call SetPrivateIni("Order Columns", "OrderName3", cmbOrder3.Text.Trim, gQueryFileName)
				If rbASC3.Checked Then
					Call SetPrivateIni("Order Columns", "OrderType3", "ASC", gQueryFileName)
				Else
					Call SetPrivateIni("Order Columns", "OrderType3", "DESC", gQueryFileName)
				End If
			End If
			
			' Y numbers only the columns that have conditions, so the file has no gaps. If
			' Arrays(0) is empty and Arrays(1) holds two conditions, the result is ColumnName1 =
			' AllItemsInListColumnsPanel2(1), ConditionLink1_1 = "", ConditionLink1_2 = AND or OR,
			' plus ConditionType1_1/1_2 and ConditionValue1_1/1_2.
			If Arrays.Count > 0 Then
				Dim Y As Integer = 0
				For I = 0 To Arrays.Count - 1
					If CType(Arrays.Item(I), ArrayList).Count > 0 Then
						Y = Y + 1
						For J = 0 To CType(Arrays.Item(I), ArrayList).Count - 1
							' The same ColumnName key is rewritten with the same value for every
							' condition of the column.
							Call SetPrivateIni("Logical Condition", "ColumnName" & Y.ToString.Trim, CStr(AllItemsInListColumnsPanel2.Item(I)), gQueryFileName)
							' Only conditions after the first carry a link. The first one always
							' gets an empty ConditionLink.
							If J <> 0 Then
								Dim IInfo As Info = CType(CType(Arrays.Item(I), ArrayList).Item(J), Info)
								If IInfo.rbAnd Then
									Call SetPrivateIni("Logical Condition", "ConditionLink" & Y.ToString.Trim & "_" & CStr(J + 1).ToString.Trim, "AND", gQueryFileName)
								Else
									Call SetPrivateIni("Logical Condition", "ConditionLink" & Y.ToString.Trim & "_" & CStr(J + 1).ToString.Trim, "OR", gQueryFileName)
								End If
							Else
								Call SetPrivateIni("Logical Condition", "ConditionLink" & Y.ToString.Trim & "_" & CStr(J + 1).ToString.Trim, "", gQueryFileName)
							End If
							Call SetPrivateIni("Logical Condition", "ConditionType" & Y.ToString.Trim & "_" & CStr(J + 1).ToString.Trim, CType(CType(Arrays.Item(I), ArrayList).Item(J), Info).cmbConditionForColumn, gQueryFileName)
							Call SetPrivateIni("Logical Condition", "ConditionValue" & Y.ToString.Trim & "_" & CStr(J + 1).ToString.Trim, CType(CType(Arrays.Item(I), ArrayList).Item(J), Info).cmbDataColumn, gQueryFileName)
						Next 
					End If
				Next 
			End If
			
			
		Catch e As Exception 
			' On a write failure the flag and title stay unchanged, and the keys written before
			' the error remain in the file.
			Beep()
			MsgBox("Описание запроса не сохранено." & vbCrLf & "Ошибка записи в файл: " & gQueryFileName & vbCrLf & e.ToString, MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, "Сообщение об ошибке")
			Exit Sub
		End Try
		
		blnFlagNewQuery = False
		Me.Text = "[" & gQueryFileName & "]" & "   " & "Шаг 3 " & "из 3 - " & "Выбор порядка сортировки информации"
		MsgBox("Описание запроса сохранено в файле " & vbCrLf & gQueryFileName, MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Сообщение")
	End Sub
	
	''' <summary>
	''' Loads the file named by gQueryFileName into the wizard. It returns False after showing a
	''' message at the first fatal problem, which can leave the controls partly filled. Missing
	''' individual columns only produce warnings.
	''' </summary>
	Private Function RestoreQuery() As Boolean
		Dim sSourceName As String = ""
		Dim bSourceName As Boolean = False
		Dim sColumnName As String = ""
		Dim Flag As Boolean = False
		Dim IColumn As Integer = 0
		Dim sConditionLink As String = ""
		Dim sConditionType As String = ""
		Dim sConditionValue As String = ""
		Dim I As Integer = 0
		Dim J As Integer = 0
		Dim K As Integer = 0
		Dim sOrderColumn1 As String = ""
		Dim sOrderColumn2 As String = ""
		Dim sOrderColumn3 As String = ""
		Dim sTypeOrder1 As String = ""
		Dim sTypeOrder2 As String = ""
		Dim sTypeOrder3 As String = ""
		Dim lResult As Boolean = True
		
		Try
			sSourceName = GetPrivateIni("Common", "SourceName", gQueryFileName)
		Catch 
			lResult = False
			Beep()
			MsgBox("Ошибка чтения информации из файла " & vbCrLf & gQueryFileName, MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, "Сообщение об ошибке")
			Return lResult
		End Try
		
		sSourceName = sSourceName.Trim
		
		' A missing key and a blank value are treated alike here.
		If sSourceName.Length = 0 Then
			lResult = False
			Beep()
			MsgBox("Файл с описанием запроса не содержит параметр SourceName в секции Common." & vbCrLf & "Сохраненный запрос не может быть открыт.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, "Сообщение об ошибке")
			Return lResult
		End If
		
		' Only root nodes are searched, and the match on the source name is exact. Nd stays on the
		' matched node for the column search below.
		Dim Nd As TreeNode = Nothing
		For Each Nd In TWTables.Nodes
			If Nd.Text = sSourceName Then
				TWTables.SelectedNode = Nd
				Nd.Expand()
				bSourceName = True
				Exit For
			End If
		Next 
		If Not bSourceName Then
			lResult = False
			Beep()
			MsgBox("Источник информации, указанный в файле с описанием запроса, не найден в базе данных." & vbCrLf & "Сохраненный запрос не может быть открыт.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, "Сообщение об ошибке")
			Return lResult
		End If
		
		Dim CntSelectedColumn As Integer = 0
		' At most 256 selected columns are read. The first empty or missing ColumnNameN ends the
		' list.
		For IColumn = 1 To 256
			Try
				sColumnName = GetPrivateIni("Selected Columns", "ColumnName" & CStr(IColumn).ToString.Trim, gQueryFileName)
			Catch 
				lResult = False
				Beep()
				MsgBox("Ошибка чтения информации из файла " & vbCrLf & gQueryFileName, MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, "Сообщение об ошибке")
				Return lResult
			End Try
			sColumnName = sColumnName.Trim
			If sColumnName.Length = 0 Then
				Exit For
			Else
				Flag = False
				' Node text is trimmed before comparing. Every matching child is selected and
				' moved with ClickRight, and each match adds to the count.
				For Each mNode As TreeNode In Nd.Nodes
					If mNode.Text.Trim = sColumnName Then
						Flag = True
						CntSelectedColumn = CntSelectedColumn + 1
						TWTables.SelectedNode = mNode
						mNode.Expand()
						Call ClickRight()
					End If
				Next 
				If Not Flag Then
					Beep()
					MsgBox("Столбец с именем " & """" & sColumnName & """" & " не найден в источнике информации." & vbCrLf & "Столбец исключен из запроса.", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Предупреждение")
				End If
			End If
		Next 
		
		' The query is rejected only when none of the saved columns exist any more.
		If CntSelectedColumn = 0 Then
			lResult = False
			Beep()
			MsgBox("Столбцы, указанные в файле с описанием запроса, не найдены в источнике информации." & vbCrLf & "Сохраненный запрос не может быть открыт.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, "Сообщение об ошибке")
			Return lResult
		End If
		
		' Conditions are matched against ListColumnsPanel2.Items, so the wizard is advanced to the
		' second panel before they are read.
		Call ClickNextPanel1()
		
		' Up to 999 condition columns are read, stopping at the first empty ColumnNameN.
		For IColumn = 1 To 999
			Try
				sColumnName = GetPrivateIni("Logical Condition", "ColumnName" & CStr(IColumn).ToString.Trim, gQueryFileName)
			Catch 
				lResult = False
				Beep()
				MsgBox("Ошибка чтения информации из файла " & vbCrLf & gQueryFileName, MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, "Сообщение об ошибке")
				Return lResult
			End Try
			
			sColumnName = sColumnName.Trim
			
			If sColumnName.Length = 0 Then
				Exit For
			End If
			
			Flag = False
			
			' When a match is found, J is left at the matching row. That row is used as the index
			' into Arrays, so Arrays must line up with ListColumnsPanel2.Items.
			For J = 0 To ListColumnsPanel2.Items.Count - 1
				If ListColumnsPanel2.Items(J) = sColumnName Then
					Flag = True
					Exit For
				End If
			Next 
			If Not Flag Then
				Beep()
				MsgBox("Столбец с именем " & """" & sColumnName & """" & " не найден в источнике информации." & vbCrLf & "Логические условия для этого столбца исключены из запроса.", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Предупреждение")
				Continue For
			End If
			
			' Condition numbers start at 1. A link is read only from K = 2 on, mirroring
			' SaveQuery's empty link for the first condition.
			K = 1
			Do 
				If K > 1 Then
					Try
						sConditionLink = GetPrivateIni("Logical Condition", "ConditionLink" & CStr(IColumn).ToString.Trim & "_" & CStr(K).ToString.Trim, gQueryFileName)
					Catch 
						lResult = False
						Beep()
						MsgBox("Ошибка чтения информации из файла " & vbCrLf & gQueryFileName, MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, "Сообщение об ошибке")
						Return lResult
					End Try
				Else
					sConditionLink = ""
				End If
				
				Try
					sConditionType = GetPrivateIni("Logical Condition", "ConditionType" & CStr(IColumn).ToString.Trim & "_" & CStr(K).ToString.Trim, gQueryFileName)
					sConditionValue = GetPrivateIni("Logical Condition", "ConditionValue" & CStr(IColumn).ToString.Trim & "_" & CStr(K).ToString.Trim, gQueryFileName)
				Catch 
					lResult = False
					Beep()
					MsgBox("Ошибка чтения информации из файла " & vbCrLf & gQueryFileName, MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, "Сообщение об ошибке")
					Return lResult
				End Try
				sConditionLink = sConditionLink.Trim
				sConditionType = sConditionType.Trim
				sConditionValue = sConditionValue.Trim
				
				' An empty ConditionType ends this column's conditions, with a limit of 999 per
				' column.
				If sConditionType.Length = 0 Then
					Exit Do
				Else
					Dim InputInfo As Info = Nothing
					InputInfo.cmbConditionForColumn = sConditionType
					InputInfo.cmbDataColumn = sConditionValue
					' Any link text other than OR or AND leaves rbAnd at False, the same value OR
					' sets. This includes the empty link of the first condition.
					Select Case sConditionLink
						Case "OR"
							InputInfo.rbAnd = False
						Case "AND"
							InputInfo.rbAnd = True
					End Select
					' Conditions are appended, not replaced, so whatever Arrays(J) already holds
					' stays in front of them.
					CType(Arrays.Item(J), ArrayList).Add(InputInfo)
				End If
				K = K + 1
			Loop While K <= 999
			
			' Leaves the column just restored as the list's selected row.
			ListColumnsPanel2.SelectedIndex = J
		Next 
		
		' The sort combos are matched only after advancing to step three.
		Call ClickNextPanel2()
		
		Try
			sOrderColumn1 = GetPrivateIni("Order Columns", "OrderName1", gQueryFileName)
			sOrderColumn2 = GetPrivateIni("Order Columns", "OrderName2", gQueryFileName)
			sOrderColumn3 = GetPrivateIni("Order Columns", "OrderName3", gQueryFileName)
			sTypeOrder1 = GetPrivateIni("Order Columns", "OrderType1", gQueryFileName)
			sTypeOrder2 = GetPrivateIni("Order Columns", "OrderType2", gQueryFileName)
			sTypeOrder3 = GetPrivateIni("Order Columns", "OrderType3", gQueryFileName)
		Catch 
			lResult = False
			Beep()
			MsgBox("Ошибка чтения информации из файла " & vbCrLf & gQueryFileName, MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, "Сообщение об ошибке")
			Return lResult
		End Try
		
		sOrderColumn1 = sOrderColumn1.Trim
		sOrderColumn2 = sOrderColumn2.Trim
		sOrderColumn3 = sOrderColumn3.Trim
		sTypeOrder1 = sTypeOrder1.Trim
		sTypeOrder2 = sTypeOrder2.Trim
		sTypeOrder3 = sTypeOrder3.Trim
		
		' A sort column is applied only when a combo item equals the saved name exactly. An
		' unknown OrderType leaves the radio buttons as they were.
		If sOrderColumn1.Length > 0 Then
			For J = 0 To cmbOrder1.Items.Count - 1
				If cmbOrder1.Items(J) = sOrderColumn1 Then
					cmbOrder1.SelectedIndex = J
					If sTypeOrder1.Length > 0 Then
						Select Case sTypeOrder1
							Case "ASC"
								rbASC1.Checked = True
								rbDESC1.Checked = False
							Case "DESC"
								rbASC1.Checked = False
								rbDESC1.Checked = True
						End Select
					End If
					Exit For
				End If
			Next 
		End If
		
		If sOrderColumn2.Length > 0 Then
			For J = 0 To cmbOrder2.Items.Count - 1
				If cmbOrder2.Items(J) = sOrderColumn2 Then
					cmbOrder2.SelectedIndex = J
					If sTypeOrder2.Length > 0 Then
						Select Case sTypeOrder2
							Case "ASC"
								rbASC2.Checked = True
								rbDESC2.Checked = False
							Case "DESC"
								rbASC2.Checked = False
								rbDESC2.Checked = True
						End Select
					End If
					Exit For
				End If
			Next 
		End If
		
		If sOrderColumn3.Length > 0 Then
			For J = 0 To cmbOrder3.Items.Count - 1
				If cmbOrder3.Items(J) = sOrderColumn3 Then
					cmbOrder3.SelectedIndex = J
					If sTypeOrder3.Length > 0 Then
						Select Case sTypeOrder3
							Case "ASC"
								rbASC3.Checked = True
								rbDESC3.Checked = False
							Case "DESC"
								rbASC3.Checked = False
								rbDESC3.Checked = True
						End Select
					End If
					Exit For
				End If
			Next 
		End If
		
		' Steps back twice, so the wizard leaves step three after the sort keys have been set.
		Call ClickBackPanel3()
		Call ClickBackPanel2()
		
		Return lResult
	End Function
	
	''' <summary>
	''' Shows a message box for the node, then for each descendant in depth-first pre-order.
	''' </summary>
	Private Sub PrintRecursive(ByVal n As TreeNode)
		MessageBox.Show(n.Text)
		
		Dim aTn As TreeNode
		For Each aTn In n.Nodes
			PrintRecursive(aTn)
		Next 
	End Sub
	
	''' <summary>
	''' Runs PrintRecursive on every root node, one message box per node in the tree.
	''' </summary>
	Private Sub CallRecursive(ByVal aTreeView As TreeView)
		Dim aTn As TreeNode
		For Each aTn In aTreeView.Nodes
			PrintRecursive(aTn)
		Next 
	End Sub
	
	Private Sub btnSaveQueryAs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveQueryAs.Click
		Call SaveAsQuery()
	End Sub
	
	''' <summary>
	''' Works only when a column node (a node with a parent) is selected. It copies all of that
	''' source's columns to ListColumnsPanel1 and removes them from the tree, and Node_id records
	''' which source they came from.
	''' </summary>
	Private Sub btnRightAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRightAll.Click
		If Not TWTables.SelectedNode.Parent Is Nothing Then
			Node_id = TWTables.SelectedNode.Parent.Index
			
			For Each Node As TreeNode In TWTables.SelectedNode.Parent.Nodes
				ListColumnsPanel1.Items.Add(Node.Text)
			Next 
			
			TWTables.SelectedNode.Parent.Nodes.Clear()
			btnNextPanel1.Enabled = True
			btnLeftAll.Enabled = True
			btnRightAll.Enabled = False
			
			' The selection is checked again after the source's children are cleared, because the
			' selected column node was among them.
			If TWTables.SelectedNode Is Nothing OrElse TWTables.SelectedNode.Parent Is Nothing Then
				btnRight.Enabled = False
				btnLookData.Enabled = False
			End If
			
			' The list has at least one item here, since the selected column itself was copied.
			ListColumnsPanel1.SelectedIndex = 0
			ListColumnsPanel1.Focus()
			ListData.Items.Clear()
		End If
	End Sub
	
	''' <summary>
	''' Expanding a node also selects it and gives the tree focus.
	''' </summary>
	Private Sub TWTables_AfterExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TWTables.AfterExpand
		TWTables.SelectedNode = e.Node
		TWTables.Select()
	End Sub
	
	''' <summary>
	''' The left group takes half the panel less 10 pixels, the arrow buttons sit 10 pixels to its
	''' right, and the right group fills the rest less 20 pixels and the up button's width. For a
	''' PanelQuery.Width of 801, 801 / 2 - 10 = 390.5, which CInt rounds to even, giving 390.
	''' </summary>
	Private Sub frmQuery_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
		GroupBox1.Width = CInt(PanelQuery.Width / 2 - 10)
		btnRight.Left = GroupBox1.Left + GroupBox1.Width + 10
		btnRightAll.Left = btnRight.Left
		btnLeft.Left = btnRight.Left
		btnLeftAll.Left = btnRight.Left
		GroupBox2.Left = btnRight.Left + btnRight.Width + 10
		GroupBox2.Width = PanelQuery.Width - GroupBox2.Left - 20 - btnUp.Width
		GroupBox3.Width = GroupBox1.Width
	End Sub
	
	''' <summary>
	''' Moves the selected item to the top by shifting the items above it down one place. For
	''' [A,B,C,D] with C selected, the list becomes [C,A,B,D] and index 0 is selected.
	''' </summary>
	Private Sub BtnTop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnTop.Click
		Dim i As Integer
		Dim selIndex As Integer = ListColumnsPanel1.SelectedIndex
		Dim tmp As String = CStr(ListColumnsPanel1.Items(selIndex))
		For i = selIndex To 1 Step -1
			ListColumnsPanel1.Items(i) = ListColumnsPanel1.Items(i - 1)
		Next 
		ListColumnsPanel1.Items(0) = tmp
		ListColumnsPanel1.SelectedIndex = 0
	End Sub
	
	''' <summary>
	''' Moves the selected item to the bottom by shifting the items after it up one place. For
	''' [A,B,C,D] with B selected, the list becomes [A,C,D,B] and the last row is selected.
	''' </summary>
	Private Sub BtnBot_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnBot.Click
		Dim i As Integer
		Dim selIndex As Integer = ListColumnsPanel1.SelectedIndex
		Dim tmp As String = CStr(ListColumnsPanel1.Items(selIndex))
		For i = selIndex To ListColumnsPanel1.Items.Count - 1
			If i = ListColumnsPanel1.Items.Count - 1 Then
				ListColumnsPanel1.Items(i) = tmp
			Else
				ListColumnsPanel1.Items(i) = ListColumnsPanel1.Items(i + 1)
			End If
		Next 
		
		ListColumnsPanel1.SelectedIndex = ListColumnsPanel1.Items.Count - 1
	End Sub
	
	''' <summary>
	''' Each arrow button sets its own tooltip text whenever the mouse moves over it.
	''' </summary>
	Private Sub btnRightAll_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnRightAll.MouseMove
		TTBtn.SetToolTip(btnRightAll, "Выбрать все столбцы")
	End Sub
	
	Private Sub btnLeftAll_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnLeftAll.MouseMove
		TTBtn.SetToolTip(btnLeftAll, "Убрать все столбцы")
	End Sub
	
	Private Sub btnRight_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnRight.MouseMove
		TTBtn.SetToolTip(btnRight, "Выбрать текущий столбец")
	End Sub
	
	Private Sub btnLeft_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnLeft.MouseMove
		TTBtn.SetToolTip(btnLeft, "Убрать текущий столбец")
	End Sub
	
	Private Sub btnDown_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnDown.MouseMove
		TTBtn.SetToolTip(btnDown, "Вниз на одну позицию")
	End Sub
	
	Private Sub btnUp_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnUp.MouseMove
		TTBtn.SetToolTip(btnUp, "Вверх на одну позицию")
	End Sub
	
	Private Sub BtnTop_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles BtnTop.MouseMove
		TTBtn.SetToolTip(BtnTop, "В начало списка")
	End Sub
	
	Private Sub BtnBot_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles BtnBot.MouseMove
		TTBtn.SetToolTip(BtnBot, "В конец списка")
	End Sub
	
	''' <summary>
	''' True when the column at intIndex has at least one condition in Arrays. When Arrays is empty
	''' it returns False without indexing.
	''' </summary>
	Private Function IsUsl(ByVal intIndex As Integer) As Boolean
		Dim lResult As Boolean = False
		If Arrays.Count > 0 Then
			If CType(Arrays.Item(intIndex), ArrayList).Count > 0 Then
				lResult = True
			End If
		Else
			lResult = False
		End If
		Return lResult
	End Function
	
	''' <summary>
	''' Returns the index of the first column in Arrays with at least one condition, or -1 when
	''' there is none or Arrays is empty.
	''' </summary>
	Private Function GetFirstUsl() As Integer
		Dim Index As Integer = -1
		If Arrays.Count > 0 Then
			Dim I As Integer
			For I = 0 To Arrays.Count - 1
				If CType(Arrays.Item(I), ArrayList).Count > 0 Then
					Index = I
					Exit For
				End If
			Next 
		End If
		Return Index
	End Function
	
	''' <summary>
	''' Forces the second panel's column list to repaint on a click and when it gains focus.
	''' </summary>
	Private Sub ListColumnsPanel2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListColumnsPanel2.Click
		ListColumnsPanel2.Refresh()
	End Sub
	
	Private Sub ListColumnsPanel2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListColumnsPanel2.GotFocus
		ListColumnsPanel2.Refresh()
	End Sub
	
	''' <summary>
	''' Root nodes are sources and child nodes are columns. The column-moving and data-viewing
	''' buttons are enabled only while a column node is selected.
	''' </summary>
	Private Sub TWTables_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TWTables.AfterSelect
		If TWTables.SelectedNode Is Nothing OrElse TWTables.SelectedNode.Parent Is Nothing Then
			btnRight.Enabled = False
			btnRightAll.Enabled = False
			btnLookData.Enabled = False
		Else
			btnRight.Enabled = True
			btnRightAll.Enabled = True
			btnLookData.Enabled = True
		End If
	End Sub
End Class
