' Restores a saved query from an INI-style file into this form's step-by-step panels, and holds
' the helpers those panels use for column lists, tooltips, layout and condition lookup.
' RestoreQuery does what a user would do. It selects the source node in TWTables, moves each saved
' column with ClickRight, calls ClickNextPanel1, fills the per-column condition lists in Arrays,
' calls ClickNextPanel2, sets the three sort slots, then calls ClickBackPanel3 and
' ClickBackPanel2. Arrays holds one ArrayList of Info for each entry of ListColumnsPanel2, matched
' by position, and IsUsl and GetFirstUsl read it.
Option Explicit On 

Imports System.Data.OleDb
Imports System.Windows.Forms.TreeNode
Imports WindowsApplication1 = Query.frmQuery

Partial Public Class frmQuery
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Массив для получения условий отбора всех столбцов

#End Region


    ''' <summary>
    ''' Returns True when every read succeeds. Missing columns or conditions only produce a warning
    ''' and are skipped. The result is False only when a read throws, SourceName is blank, the
    ''' source is not in the tree, or none of the saved columns are found.
    ''' </summary>
    Private Function RestoreQuery() As Boolean
        Dim g As TreeNode
        Dim ValueQueryName As String = ""
        Dim ValueFind As Boolean = False
        Dim BufText As String
        Dim ColumnFind As Boolean = False
        Dim CountFind As Integer = 0
        Dim CurColumnName As String = ""
        Dim ConditionLink As String = ""
        Dim ConditionType As String = ""
        Dim ConditionValue As String = ""
        Dim CurColumn As Integer = 0
        Dim CurIndex As Integer = 0
        Dim CurCondition As Integer = 0
        Dim OrderName1 As String = ""
        Dim OrderName2 As String = ""
        Dim OrderName3 As String = ""
        Dim OrderType1 As String = ""
        Dim OrderType2 As String = ""
        Dim OrderType3 As String = ""
        ' Starts as True, and only the error blocks at the end set it to False.
        Dim ReadFile As Boolean = True

        Try
            ' Any exception from the INI reader goes to the generic read-error block, which names
            ' the file in Common.gQueryFileName.
            ValueQueryName = INIFILES.GetPrivateIni("Common", "SourceName", Common.gQueryFileName)
        Catch ex As Exception
            GoTo ErrLbl
        End Try
        ValueQueryName = ValueQueryName.Trim
        If ValueQueryName.Length = 0 Then
            GoTo ErrLbl2
        End If
        ' Top-level tree nodes are the data sources, matched on their exact text. After Exit For,
        ' g keeps pointing at the matched source, and the column search below runs inside it.
        For Each g In Me.TWTables.Nodes
            If g.Text = ValueQueryName Then
                Me.TWTables.SelectedNode = g
                g.Expand()
                ValueFind = True
                Exit For
            End If
        Next
        If Not ValueFind Then
            GoTo ErrLbl3
        End If
        CountFind = 0
        ' Reads ColumnName1, ColumnName2 and so on, up to 256, from Selected Columns. The first
        ' blank value ends the list, so the numbers must be contiguous: with ColumnName1,
        ' ColumnName2 and ColumnName4, only the first two are restored.
        For CurColumn = 1 To 256
            Try
                BufText = INIFILES.GetPrivateIni("Selected Columns", _
                            "ColumnName" & CurColumn.ToString.Trim, Common.gQueryFileName)
            Catch ex As Exception
                GoTo ErrLbl
            End Try
            BufText = BufText.Trim()
            If BufText.Length = 0 Then Exit For
            ColumnFind = False
            ' Every child whose trimmed text equals the saved name is selected and passed to
            ' ClickRight, so a name that appears twice under the source is moved and counted
            ' twice.
            For Each node As TreeNode In g.Nodes
                If node.Text.Trim = BufText Then
                    ColumnFind = True
                    'Элемент найден
                    CountFind += 1
                    Me.TWTables.SelectedNode = node
                    node.Expand()
                    'Делаем щелчок по кнопке перемещения столбца в Панель2
                    ClickRight()
                End If
            Next
            ' A column the source no longer has is reported and left out, and the loop goes on to
            ' the next saved column.
            If Not ColumnFind Then
                'Столбец не найден
                Beep()
                MsgBox("Столбец с именем " & Chr(34) & BufText & Chr(34) & " не найден в источнике информации." & vbNewLine & _
                        "Столбец исключен из запроса.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Предупреждение")
            End If

        Next
        ' Fails only when none of the saved columns matched; a single match is enough to continue
        ' to the conditions panel.
        If CountFind = 0 Then GoTo ErrLbl4
        ClickNextPanel1()
        'Пошли условия на выборку
        For CurColumn = 1 To 999
            Try
                BufText = INIFILES.GetPrivateIni("Logical Condition", _
                            "ColumnName" & CurColumn.ToString.Trim, Common.gQueryFileName)
            Catch ex As Exception
                GoTo ErrLbl
            End Try
            BufText = BufText.Trim()
            If BufText.Length = 0 Then Exit For
            'Ищем столбец во Второй Панельной форме
            ColumnFind = False
            ' Linear exact-match search. When a match is found, CurIndex is left at its position,
            ' and that position indexes Arrays and sets SelectedIndex later.
            For CurIndex = 0 To Me.ListColumnsPanel2.Items.Count - 1
                If Me.ListColumnsPanel2.Items.Item(CurIndex) = BufText Then
                    ColumnFind = True
                    Exit For
                End If
            Next
            ' Without a match, Continue For skips the condition loop, so no conditions are added
            ' for this block.
            If Not ColumnFind Then
                'Столбец не найден
                Beep()
                MsgBox("Столбец с именем " & Chr(34) & BufText & Chr(34) & " не найден в источнике информации." & vbNewLine & _
                        "Логические условия для этого столбца исключены из запроса.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Предупреждение")
                Continue For
            End If
            'Ищем условия для этого столбца
            For CurCondition = 1 To 999
                ' A new Info value is made for each condition, so fields from the previous
                ' condition do not carry over.
                Dim infArr As New WindowsApplication1.Info()
                Try
                    If CurCondition > 1 Then
                        ConditionLink = INIFILES.GetPrivateIni("Logical Condition", _
                            "ConditionLink" & CurColumn.ToString.Trim & "_" & CurCondition.ToString.Trim, Common.gQueryFileName)
                    Else
                        ConditionLink = ""
                    End If
                    ConditionType = INIFILES.GetPrivateIni("Logical Condition", _
                        "ConditionType" & CurColumn.ToString.Trim & "_" & CurCondition.ToString.Trim, Common.gQueryFileName)
                    ConditionValue = INIFILES.GetPrivateIni("Logical Condition", _
                        "ConditionValue" & CurColumn.ToString.Trim & "_" & CurCondition.ToString.Trim, Common.gQueryFileName)
                Catch ex As Exception
                    GoTo ErrLbl
                End Try
                ConditionLink = ConditionLink.Trim
                ConditionType = ConditionType.Trim
                ConditionValue = ConditionValue.Trim
                If ConditionType.Length = 0 Then Exit For

                With infArr
                    .cmbConditionForColumn = ConditionType
                    .cmbDataColumn = ConditionValue
                    ' Any link text other than OR or AND leaves rbAnd at False, the same as OR.
                    ' The first condition, which has an empty link, also ends up False.
                    Select Case ConditionLink
                        Case "OR"
                            .rbAnd = False
                        Case "AND"
                            .rbAnd = True
                    End Select
                End With
                ' Arrays(CurIndex) must already hold an ArrayList for each item of
                ' ListColumnsPanel2; restored conditions are appended after any entries already
                ' there.
                CType(Arrays(CurIndex), ArrayList).Add(infArr)
            Next
            ' Selects the column after all of its conditions have been appended.
            Me.ListColumnsPanel2.SelectedIndex = CurIndex
        Next
        ClickNextPanel2()
        'пошли сортировки
        Try
            ' Sorting has three fixed slots. Each slot has a name and a direction read from Order
            ' Columns, and a blank value leaves that slot untouched.
            OrderName1 = INIFILES.GetPrivateIni("Order Columns", _
                            "OrderName1", Common.gQueryFileName)

            OrderName2 = INIFILES.GetPrivateIni("Order Columns", _
                            "OrderName2", Common.gQueryFileName)

            OrderName3 = INIFILES.GetPrivateIni("Order Columns", _
                            "OrderName3", Common.gQueryFileName)

            OrderType1 = INIFILES.GetPrivateIni("Order Columns", _
                            "OrderType1", Common.gQueryFileName)

            OrderType2 = INIFILES.GetPrivateIni("Order Columns", _
                            "OrderType2", Common.gQueryFileName)

            OrderType3 = INIFILES.GetPrivateIni("Order Columns", _
                            "OrderType3", Common.gQueryFileName)
        Catch ex As Exception
            GoTo ErrLbl
        End Try
        OrderName1 = OrderName1.Trim
        OrderName2 = OrderName2.Trim
        OrderName3 = OrderName3.Trim
        OrderType1 = OrderType1.Trim
        OrderType2 = OrderType2.Trim
        OrderType3 = OrderType3.Trim
        ' The name must equal an item in cmbOrder1 exactly. If no item matches, the slot is
        ' silently left as it was. A direction other than ASC or DESC selects the column but
        ' leaves both radio buttons unchanged.
        If OrderName1.Length > 0 Then
            For CurColumn = 0 To Me.cmbOrder1.Items.Count - 1
                If Me.cmbOrder1.Items(CurColumn) = OrderName1 Then
                    Me.cmbOrder1.SelectedIndex = CurColumn
                    If OrderType1.Length > 0 Then
                        Select Case OrderType1
                            Case "ASC"
                                Me.rbASC1.Checked = True
                                Me.rbDESC1.Checked = False
                            Case "DESC"
                                Me.rbASC1.Checked = False
                                Me.rbDESC1.Checked = True
                        End Select
                    End If
                    Exit For
                End If
            Next
        End If
        ' Same rules as the first slot, applied to cmbOrder2 and its radio buttons.
        If OrderName2.Length > 0 Then
            For CurColumn = 0 To Me.cmbOrder2.Items.Count - 1
                If Me.cmbOrder2.Items(CurColumn) = OrderName2 Then
                    Me.cmbOrder2.SelectedIndex = CurColumn
                    If OrderType2.Length > 0 Then
                        Select Case OrderType2
                            Case "ASC"
                                Me.rbASC2.Checked = True
                                Me.rbDESC2.Checked = False
                            Case "DESC"
                                Me.rbASC2.Checked = False
                                Me.rbDESC2.Checked = True
                        End Select
                    End If
                    Exit For
                End If
            Next
        End If
        ' Same rules as the first slot, applied to cmbOrder3 and its radio buttons.
        If OrderName3.Length > 0 Then
            For CurColumn = 0 To Me.cmbOrder3.Items.Count - 1
                If Me.cmbOrder3.Items(CurColumn) = OrderName3 Then
                    Me.cmbOrder3.SelectedIndex = CurColumn
                    If OrderType3.Length > 0 Then
                        Select Case OrderType3
                            Case "ASC"
                                Me.rbASC3.Checked = True
                                Me.rbDESC3.Checked = False
                            Case "DESC"
                                Me.rbASC3.Checked = False
                                Me.rbDESC3.Checked = True
                        End Select
                    End If
                    Exit For
                End If
            Next
        End If
        ' Runs only when every read succeeded. It calls the two back steps in this order and then
        ' jumps past the error blocks.
        ClickBackPanel3()
        ClickBackPanel2()
        GoTo ExitLbl

' Reached from every Catch above, so any failed read ends the restore at the point where it
' failed.
ErrLbl:
        ReadFile = False
        Beep()
        MsgBox("Ошибка чтения информации из файла " & vbNewLine & Common.gQueryFileName, _
                MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Сообщение об ошибке")
        GoTo ExitLbl
' Reached only when SourceName in section Common is missing or blank.
ErrLbl2:
        ReadFile = False
        Beep()
        MsgBox("Файл с описанием запроса не содержит параметр SourceName в секции Common." & vbNewLine & _
            "Сохраненный запрос не может быть открыт.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Сообщение об ошибке")
        GoTo ExitLbl
' Reached when no top-level node text equals the saved source name.
ErrLbl3:
        ReadFile = False
        Beep()
        MsgBox("Источник информации, указанный в файле с описанием запроса, не найден в базе данных." & vbNewLine & _
            "Сохраненный запрос не может быть открыт.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Сообщение об ошибке")
        GoTo ExitLbl
' Last error block; it falls through to ExitLbl without a GoTo.
ErrLbl4:
        ReadFile = False
        Beep()
        MsgBox("Столбцы, указанные в файле с описанием запроса, не найдены в источнике информации." & vbNewLine & _
            "Сохраненный запрос не может быть открыт.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Сообщение об ошибке")
ExitLbl:
        Return ReadFile
    End Function


    'Данные процедуры были написаны для отладки и могут быть использованы 
    ' только если в программе заведен список элементов TreeView
    Private Sub PrintRecursive(ByVal n As TreeNode)
        'Выводим само дерево
        MessageBox.Show(n.Text)
        ' Walks the subtree depth-first, showing each node before its children.
        Dim tn As TreeNode
        For Each tn In n.Nodes
            PrintRecursive(tn)
        Next tn
    End Sub

    ''' <summary>
    ''' Starts the depth-first walk once for each root node, so the whole tree is shown in display
    ''' order.
    ''' </summary>
    Private Sub CallRecursive(ByVal aTreeView As TreeView)
        'Рекурсивное использование
        Dim n As TreeNode
        For Each n In aTreeView.Nodes
            PrintRecursive(n)
        Next n
    End Sub

    ''' <summary>
    ''' Saving is handled entirely by SaveAsQuery.
    ''' </summary>
    Private Sub btnSaveQueryAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveQueryAs.Click
        'Сохраняем запрос в файле
        Me.SaveAsQuery()
    End Sub

    ''' <summary>
    ''' Acts only when a column node (one with a parent) is selected. The selected node's parent is
    ''' the source, and all of that source's columns are moved.
    ''' </summary>
    Private Sub btnRightAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRightAll.Click
        Dim node As TreeNode
        If Not (Me.TWTables.SelectedNode.Parent Is Nothing) Then
            ' Records the index of the source node whose columns are being moved.
            Node_id = Me.TWTables.SelectedNode.Parent.Index
            'вставляем все
            For Each node In Me.TWTables.SelectedNode.Parent.Nodes
                ' Copies every column name of the source into ListColumnsPanel1. The next step
                ' clears them from the tree, so each column is listed in only one place.
                ListColumnsPanel1.Items.Add(node.Text)
            Next node
            Me.TWTables.SelectedNode.Parent.Nodes.Clear()
            btnNextPanel1.Enabled = True
            btnLeftAll.Enabled = True
            btnRightAll.Enabled = False
            ' Clearing the children can remove the selected node, so the single-column buttons are
            ' disabled when no column node remains selected.
            If TWTables.SelectedNode Is Nothing OrElse TWTables.SelectedNode.Parent Is Nothing Then
                btnRight.Enabled = False
                btnLookData.Enabled = False
            End If
            ' Index 0 exists, because the selected node was a child of this source, so at least
            ' one name was added.
            ListColumnsPanel1.SelectedIndex = 0
            ListColumnsPanel1.Focus()
            Me.ListData.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Makes the expanded node the selected one and focuses the tree, so the button states set in
    ''' AfterSelect follow the expanded node.
    ''' </summary>
    Private Sub TWTables_AfterExpand(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TWTables.AfterExpand
        Me.TWTables.SelectedNode = e.Node
        Me.TWTables.Select()
    End Sub

    ''' <summary>
    ''' Splits PanelQuery into two group boxes with the button column between them. For example,
    ''' with a PanelQuery width of 800, GroupBox1 becomes 390 wide. If GroupBox1.Left is 8 and
    ''' btnRight is 40 wide, the buttons sit at 408, and GroupBox2 starts at 458 with a width of 322
    ''' minus btnUp's width.
    ''' </summary>
    Private Sub frmQuery_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Me.GroupBox1.Width = CInt(Me.PanelQuery.Width / 2 - 10)
        Me.btnRight.Left = CInt(Me.GroupBox1.Left + Me.GroupBox1.Width + 10)
        Me.btnRightAll.Left = Me.btnRight.Left
        Me.btnLeft.Left = Me.btnRight.Left
        Me.btnLeftAll.Left = Me.btnRight.Left
        Me.GroupBox2.Left = CInt(Me.btnRight.Left + Me.btnRight.Width + 10)
        Me.GroupBox2.Width = CInt(Me.PanelQuery.Width - Me.GroupBox2.Left - 20 - Me.btnUp.Width)
        Me.GroupBox3.Width = Me.GroupBox1.Width
    End Sub

    ''' <summary>
    ''' Moves the selected item to the top and shifts the items above it down by one, so A B C D E
    ''' with D selected becomes D A B C E. An item must be selected.
    ''' </summary>
    Private Sub BtnTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTop.Click
        Dim i As Integer
        Dim inx As Integer = ListColumnsPanel1.SelectedIndex
        Dim ss As String = CStr(ListColumnsPanel1.Items(inx))
        For i = inx To 1 Step -1
            ListColumnsPanel1.Items(i) = ListColumnsPanel1.Items(i - 1)
        Next
        ListColumnsPanel1.Items(0) = ss
        ListColumnsPanel1.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Moves the selected item to the end and shifts the items after it up by one, so A B C D E
    ''' with B selected becomes A C D E B.
    ''' </summary>
    Private Sub BtnBot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBot.Click
        Dim inx As Integer = ListColumnsPanel1.SelectedIndex
        Dim i As Integer
        Dim ss As String = CStr(ListColumnsPanel1.Items(inx))
        For i = inx To ListColumnsPanel1.Items.Count - 1
            If i = ListColumnsPanel1.Items.Count - 1 Then
                ListColumnsPanel1.Items(i) = ss
            Else
                ListColumnsPanel1.Items(i) = ListColumnsPanel1.Items(i + 1)
            End If
        Next
        ListColumnsPanel1.SelectedIndex = ListColumnsPanel1.Items.Count - 1
    End Sub

    Private Sub btnRightAll_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnRightAll.MouseMove
        TTBtn.SetToolTip(btnRightAll, "Выбрать все столбцы")
    End Sub

    Private Sub btnLeftAll_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnLeftAll.MouseMove
        TTBtn.SetToolTip(btnLeftAll, "Убрать все столбцы")
    End Sub

    Private Sub btnRight_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnRight.MouseMove
        TTBtn.SetToolTip(btnRight, "Выбрать текущий столбец")
    End Sub

    Private Sub btnLeft_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnLeft.MouseMove
        TTBtn.SetToolTip(btnLeft, "Убрать текущий столбец")
    End Sub

    Private Sub btnDown_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnDown.MouseMove
        TTBtn.SetToolTip(btnDown, "Вниз на одну позицию")
    End Sub

    Private Sub btnUp_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnUp.MouseMove
        TTBtn.SetToolTip(btnUp, "Вверх на одну позицию")
    End Sub

    Private Sub BtnTop_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles BtnTop.MouseMove
        TTBtn.SetToolTip(BtnTop, "В начало списка")
    End Sub

    Private Sub BtnBot_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles BtnBot.MouseMove
        TTBtn.SetToolTip(BtnBot, "В конец списка")
    End Sub

    ''' <summary>
    ''' True when the ArrayList in Arrays at intIndex holds at least one condition. When Arrays is
    ''' not empty, intIndex must be a valid position in it.
    ''' </summary>
    Private Function IsUsl(ByVal intIndex As Integer) As Boolean
        Dim Flag As Boolean = False
        If Arrays.Count > 0 Then
            If CType(Arrays.Item(intIndex), ArrayList).Count > 0 Then
                Flag = True
            End If
        Else
            Flag = False
        End If
        Return Flag
    End Function

    ''' <summary>
    ''' Returns the position of the first column that has at least one condition, or -1 when Arrays
    ''' is empty or no column has any.
    ''' </summary>
    Private Function GetFirstUsl() As Integer
        Dim Result As Integer = -1
        If Arrays.Count > 0 Then
            For CurUsl As Integer = 0 To Arrays.Count - 1
                If CType(Arrays.Item(CurUsl), ArrayList).Count > 0 Then
                    Result = CurUsl
                    Exit For
                End If
            Next
        End If
        Return Result
    End Function

    ''' <summary>
    ''' Repaints the list on every click.
    ''' </summary>
    Private Sub ListColumnsPanel2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListColumnsPanel2.Click
        ListColumnsPanel2.Refresh()
    End Sub

    ''' <summary>
    ''' Repaints the list whenever it gets focus.
    ''' </summary>
    Private Sub ListColumnsPanel2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListColumnsPanel2.GotFocus
        ListColumnsPanel2.Refresh()
    End Sub

    ''' <summary>
    ''' The column-level buttons are enabled only for child nodes (columns). A root node (a source)
    ''' or no selection disables them.
    ''' </summary>
    Private Sub TWTables_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TWTables.AfterSelect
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

    Public Structure PrevValue
        Dim Value As Object
        Dim index As Integer
    End Structure

    ''' <summary>
    ''' Holds one selection condition: the condition type text, the value text, and whether it joins
    ''' the previous condition with AND (True) or OR (False).
    ''' </summary>
    Public Structure Info
        Dim cmbConditionForColumn As String
        Dim cmbDataColumn As String
        Dim rbAnd As Boolean
    End Structure
End Class
