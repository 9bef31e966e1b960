' Builds step 1 of a three-step query wizard. It lists the database's views and their columns,
' lets the user move one view's columns into a selection list, and then generates a SELECT
' statement before switching to the conditions panel. FillTreeView puts each view under a root
' node with its columns as children, in column order. ClickRight fixes the source view in Node_id
' when the first column is moved, and every later move checks against it. ClickNextPanel1 rebuilds
' ListColumnsPanel2 and keeps the per-column lists Arrays, Types and help aligned with it by
' column name. ListColumnsPanel2 is owner-drawn to show which columns are selected and which have
' conditions.
Option Strict Off
Option Explicit On 

Imports System.Drawing.Drawing2D
Imports System.Data.SqlClient

Partial Public Class frmQuery
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens on the source panel and titles the window by whether this is a new query or a saved
    ''' file. It disables every transfer button until a column is clicked, then fills the tree.
    ''' </summary>
    Private Sub frmQuery_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.PanelQuery.Visible = True
        Me.PanelUsl.Visible = False
        Me.PanelOrd.Visible = False
        ' A new query clears gQueryFileName, so the title shows a placeholder name instead of a
        ' file name.
        If blnFlagNewQuery Then
            gQueryFileName = ""
            Me.Text = "[Безымянный]" + "   " + "Шаг 1 из 3 - Выбор источника информации"
        Else

            Me.Text = "[" + gQueryFileName + "]" + "   " + "Шаг 1 из 3 - Выбор источника информации"

        End If

        Prev.index = -2
        Prev2.index = -2

        Me.btnLookData.Enabled = False
        Me.btnNextPanel1.Enabled = False
        Me.btnLeftAll.Enabled = False
        Me.btnRight.Enabled = False
        Me.btnRightAll.Enabled = False
        Me.btnLeft.Enabled = False
        Me.btnUp.Enabled = False
        Me.btnDown.Enabled = False
        Me.BtnTop.Enabled = False
        Me.BtnBot.Enabled = False
        ' The tree and the Excel column names are filled first, and RestoreQuery runs last, only
        ' for an existing query.
        FillTreeView()
        FillNameColumnsExcel()

        If Not blnFlagNewQuery Then

            RestoreQuery()
        End If


    End Sub
    ''' <summary>
    ''' Loads the view list and, for each view, its columns in syscolumns.colorder order, while a
    ''' progress dialog counts the views processed.
    ''' </summary>
    Private Sub FillTreeView()

        Dim dataset As New DataSet, n As Integer, i As Integer, msg As FrmMsg
        Dim dataSet1 As New DataSet()
        msg = New FrmMsg

        Dim cSQL As String, cRez As String, dataAdapter As SqlDataAdapter
        Try
            msg.Show()
            gConString.Open()
            ' Only views (xtype 'V') with category 0 are read, sorted by name, so root nodes
            ' appear alphabetically.
            cSQL = "SELECT * FROM sysobjects WHERE (xtype = 'V') AND (category = '0') ORDER BY name"
            dataAdapter = New SqlDataAdapter(cSQL, gConString)
            dataset.Clear()
            dataAdapter.SelectCommand.CommandTimeout = gCommandTimeout
            dataAdapter.Fill(dataset)
            msg.ProgressBar1.Minimum = 0
            msg.ProgressBar1.Maximum = dataset.Tables(0).Rows.Count()
            msg.gbGauge.Text = "0 из " & dataset.Tables(0).Rows.Count().ToString

            ' Root node n is added in step with row n, so Nodes.Item(n) below refers to the view
            ' just added, provided the tree started empty.
            For n = 0 To dataset.Tables(0).Rows.Count() - 1

                cRez = dataset.Tables(0).Rows(n)("name").ToString().Trim()
                Me.TWTables.Nodes.Add(cRez)

                ' DoEvents keeps the progress dialog repainting during the per-view queries.
                Application.DoEvents()

                msg.ProgressBar1.Value = n
                msg.gbGauge.Text = n.ToString & " из " & dataset.Tables(0).Rows.Count().ToString
                msg.ProgressBar1.Refresh()
                msg.gbGauge.Refresh()

                cSQL = "SELECT  syscolumns.name " & _
                         "FROM sysobjects INNER	JOIN syscolumns ON sysobjects.id = syscolumns.id " & _
                         "WHERE	sysobjects.xtype = 'V' AND         sysobjects.name  = @name ORDER BY  colorder "

                dataAdapter = New SqlDataAdapter(cSQL, gConString)
                ' The view name is passed as a parameter, so names with quotes or brackets need no
                ' escaping here.
                dataAdapter.SelectCommand.Parameters.AddWithValue("@name", dataset.Tables(0).Rows(n)("name").ToString().Trim())
                ' Reset drops the previous view's table schema, so Tables(0) always holds only
                ' this view's columns.
                dataSet1.Reset()
                dataSet1.Clear()

                Try

                    dataAdapter.SelectCommand.CommandTimeout = gCommandTimeout
                    dataAdapter.Fill(dataSet1)
                Catch
                    ' If a view's column query fails, that view keeps its root node with no
                    ' children, and the loop continues with the next view.
                    GoTo NextRow

                End Try

                For i = 0 To dataSet1.Tables(0).Rows.Count() - 1
                    Me.TWTables.Nodes.Item(n).Nodes.Add(dataSet1.Tables(0).Rows(i)("name").ToString.Trim)
                Next

NextRow:

            Next

        Catch exp As Exception

            MsgError("Ошибка при чтении информации о представлениях пользователя (Views)." & vbCrLf & _
                                      exp.Message.ToString & "", Me.Text)
            Exit Sub

        Finally
            ' Runs on success, on error and on the early Exit Sub, so the shared connection is
            ' closed and the progress dialog dismissed each time.
            gConString.Close()
            msg.Close()
            msg.ProgressBar1.Value = 0
        End Try

    End Sub


    ''' <summary>
    ''' Selects the node under the mouse before checking it, so the buttons reflect the node
    ''' actually clicked.
    ''' </summary>
    Private Sub TWTables_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TWTables.Click

        Dim target As System.Windows.Forms.TreeView
        Dim tp As System.Windows.Forms.TreeNode
        Dim pt As System.Drawing.Point

        target = CType(sender, System.Windows.Forms.TreeView)
        pt = target.PointToClient(System.Windows.Forms.Cursor.Position)
        tp = target.GetNodeAt(pt)
        target.SelectedNode = tp

        ' Transfer is allowed only for a leaf column node whose view is the locked source
        ' (Node_id), or for any view's column when nothing has been moved yet. Clicking a view
        ' node disables transfer.
        If Me.TWTables.SelectedNode Is Nothing OrElse Me.TWTables.SelectedNode.Parent Is Nothing Then
            Me.btnLookData.Enabled = False
            Me.btnRight.Enabled = False
            Me.btnRightAll.Enabled = False

        ElseIf Me.TWTables.SelectedNode.GetNodeCount(True) = 0 And _
                    ((Me.TWTables.SelectedNode.Parent.Index = Node_id) Or (Me.ListColumnsPanel1.Items.Count = 0)) Then
            Me.btnRight.Enabled = True
            Me.btnRightAll.Enabled = True
            Me.btnLookData.Enabled = True
            ' The preview button is enabled only when gPreviewEnabled is 1, which overrides the
            ' True set just above.
            If gPreviewEnabled = 1 Then
                Me.btnLookData.Enabled = True
            Else
                Me.btnLookData.Enabled = False
            End If
        Else
            Me.btnRight.Enabled = False
            Me.btnRightAll.Enabled = False
            Me.btnLookData.Enabled = False

        End If
        ' Any previously shown distinct values are cleared, because they belonged to the earlier
        ' column.
        Me.ListData.Items.Clear()

    End Sub


    Private Sub btnRight_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRight.Click

        ClickRight()

    End Sub
    ''' <summary>
    ''' Moves the selected column node into ListColumnsPanel1, but only if it belongs to the view
    ''' recorded in Node_id.
    ''' </summary>
    Private Sub ClickRight()

        ' The first moved column locks the source view: Node_id takes its parent's index, and
        ' columns from other views are ignored after that.
        If Me.ListColumnsPanel1.Items.Count = 0 Then
            Node_id = TWTables.SelectedNode.Parent.Index
        End If

        If Node_id = Me.TWTables.SelectedNode.Parent.Index Then

            Me.btnNextPanel1.Enabled = True
            Me.ListColumnsPanel1.Items.Add(TWTables.SelectedNode.Text)
            ' Removing the node makes the TreeView select another node, which may be a view node
            ' or none at all; the check below handles both cases.
            Me.TWTables.Nodes.Remove(TWTables.SelectedNode)

            Me.btnLeftAll.Enabled = True

        End If


        ' If the new selection is not a column, the transfer buttons are turned off so a view node
        ' cannot be moved.
        If (Me.TWTables.SelectedNode Is Nothing) OrElse (Me.TWTables.SelectedNode.Parent Is Nothing) Then
            Me.btnRight.Enabled = False
            Me.btnRightAll.Enabled = False
            Me.btnLookData.Enabled = False
        End If

        Me.TWTables.Focus()
        Me.ListData.Items.Clear()

    End Sub


    ''' <summary>
    ''' Returns the selected list item to the end of the source view's child list, not to its
    ''' original position, and moves the list selection to a nearby item.
    ''' </summary>
    Private Sub bLeft_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLeft.Click
        Dim t As Integer
        If Not Me.ListColumnsPanel1.SelectedItem Is Nothing Then
            t = Me.ListColumnsPanel1.SelectedIndex
            TWTables.Nodes(Node_id).Nodes.Add(ListColumnsPanel1.SelectedItem)
            Me.TWTables.Select()
            Me.ListColumnsPanel1.Items.Remove(ListColumnsPanel1.SelectedItem)

            ' After removing index t, the item above it is selected (t - 1), or index 0 when the
            ' first item was removed. For example, removing index 3 of 5 selects index 2.
            If Me.ListColumnsPanel1.Items.Count > 0 Then
                If t = 0 Then
                    Me.ListColumnsPanel1.SelectedIndex = 0
                Else
                    Me.ListColumnsPanel1.SelectedIndex = t - 1
                End If
            End If

            ' When the list becomes empty, all list buttons are disabled and focus goes back to
            ' the tree, which unlocks the source view for the next ClickRight.
            If Me.ListColumnsPanel1.Items.Count = 0 Then
                Me.btnNextPanel1.Enabled = False
                Me.btnLeft.Enabled = False
                Me.btnLeftAll.Enabled = False
                Me.btnUp.Enabled = False
                Me.btnDown.Enabled = False
                Me.BtnTop.Enabled = False
                Me.BtnBot.Enabled = False
                ' The tree selection moves down to the first child of the current node.
                Me.TWTables.SelectedNode = Me.TWTables.SelectedNode.FirstNode
                Me.TWTables.Focus()
            Else
                ' With a single item left there is nothing to reorder, so the move buttons are
                ' disabled.
                If (Me.ListColumnsPanel1.Items.Count < 2) Then
                    Me.btnUp.Enabled = False
                    Me.btnDown.Enabled = False
                    Me.BtnTop.Enabled = False
                    Me.BtnBot.Enabled = False
                End If
                Me.ListColumnsPanel1.Focus()
            End If

        End If

        Me.ListData.Items.Clear()
    End Sub
    ''' <summary>
    ''' Enables the move buttons from the selected position. The first item can only move down, the
    ''' last only up, and a middle item both ways. For example, with 3 items, index 2 enables Up/Top
    ''' and disables Down/Bottom.
    ''' </summary>
    Private Sub ListColumnsPanel1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListColumnsPanel1.SelectedIndexChanged
        Dim t As Integer

        If Me.ListColumnsPanel1.Items.Count > 0 Then
            If Me.ListColumnsPanel1.Items.Count > 1 Then
                t = Me.ListColumnsPanel1.SelectedIndex
                If t = 0 Then
                    btnUp.Enabled = False
                    Me.BtnTop.Enabled = False
                    btnDown.Enabled = True
                    Me.BtnBot.Enabled = True
                ElseIf t = ListColumnsPanel1.Items.Count - 1 Then
                    btnUp.Enabled = True
                    Me.BtnTop.Enabled = True
                    btnDown.Enabled = False
                    Me.BtnBot.Enabled = False
                Else
                    btnUp.Enabled = True
                    Me.BtnTop.Enabled = True
                    btnDown.Enabled = True
                    Me.BtnBot.Enabled = True
                End If
            Else
                ' A single-item list cannot be reordered.
                btnUp.Enabled = False
                Me.BtnTop.Enabled = False
                btnDown.Enabled = False
                Me.BtnBot.Enabled = False
            End If

            btnLeft.Enabled = True
            btnLeftAll.Enabled = True
            Me.ListColumnsPanel1.Focus()
        Else
            btnUp.Enabled = False
            Me.BtnTop.Enabled = False
            btnDown.Enabled = False
            Me.BtnBot.Enabled = False
            btnLeft.Enabled = False
            btnLeftAll.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Returns every selected column to the source view's children in list order, then empties the
    ''' list.
    ''' </summary>
    Private Sub btnLeftAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLeftAll.Click
        Dim n As Integer
        For n = 0 To ListColumnsPanel1.Items.Count - 1

            TWTables.Nodes(Node_id).Nodes.Add(ListColumnsPanel1.Items.Item(n))
            If ListColumnsPanel1.SelectedItem Is Nothing Then Me.btnLeft.Enabled = False


        Next
        ' The upper bound is evaluated once, so removing item 0 Count times empties the list even
        ' though the items shift after each removal.
        For n = 0 To ListColumnsPanel1.Items.Count - 1

            Me.ListColumnsPanel1.Items.Remove(ListColumnsPanel1.Items.Item(0))

        Next

        Me.btnRightAll.Enabled = False
        Me.btnRight.Enabled = False
        Me.btnLeft.Enabled = False
        Me.btnLeftAll.Enabled = False
        Me.btnUp.Enabled = False
        Me.btnDown.Enabled = False
        Me.btnNextPanel1.Enabled = False

        Me.ListData.Items.Clear()

        ' After the list is emptied, the tree selection moves to the first child of the current
        ' node and the tree gets focus.
        Me.TWTables.SelectedNode = Me.TWTables.SelectedNode.FirstNode
        Me.TWTables.Select()
        Me.TWTables.Focus()


    End Sub


    Private Sub btnNextPanel1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNextPanel1.Click
        ClickNextPanel1()
    End Sub

    ''' <summary>
    ''' Builds Query1 from the chosen view and columns and rebuilds the step-2 column list, then
    ''' shows the conditions panel. Selected columns come first in list order, followed by the
    ''' unselected columns still in the tree.
    ''' </summary>
    Private Sub ClickNextPanel1()

        Dim s As String
        Dim n As Integer

        ' Comparing the view with the one from the previous visit decides whether the per-column
        ' condition data is discarded or kept.
        PrevTableName = TableName
        TableName = TWTables.Nodes(Node_id).Text

        Query1 = "SELECT "
        ' A different view invalidates all stored conditions, so the three parallel lists are
        ' cleared and refilled further down.
        If TableName <> PrevTableName Then
            Arrays.Clear()
            Types.Clear()
            help.Clear()
        Else
            ' For the same view, the parallel lists are reordered to match the new column order.
            ' Each name is looked up in the old ListColumnsPanel2, so this must run before that
            ' list is cleared.
            Try

                Me.tmpArrays.Clear()
                Me.tmpTypes.Clear()
                Me.tmpHelp.Clear()

                ' Selected columns are copied first, then unselected ones, matching the order
                ' ListColumnsPanel2 is given below. For example, with old order A,B,C and new
                ' selection C,A, the result is C,A,B.
                For n = 0 To Me.ListColumnsPanel1.Items.Count - 1
                    tmpArrays.Add(Arrays(ListColumnsPanel2.Items.IndexOf(Me.ListColumnsPanel1.Items.Item(n))))
                    tmpTypes.Add(Types(ListColumnsPanel2.Items.IndexOf(Me.ListColumnsPanel1.Items.Item(n))))
                    tmpHelp.Add(help(ListColumnsPanel2.Items.IndexOf(Me.ListColumnsPanel1.Items.Item(n))))
                Next
                For n = 0 To TWTables.Nodes(Node_id).GetNodeCount(True) - 1
                    tmpArrays.Add(Arrays(ListColumnsPanel2.Items.IndexOf(TWTables.Nodes(Node_id).Nodes.Item(n).Text)))
                    tmpTypes.Add(Types(ListColumnsPanel2.Items.IndexOf(TWTables.Nodes(Node_id).Nodes.Item(n).Text)))
                    tmpHelp.Add(help(ListColumnsPanel2.Items.IndexOf(TWTables.Nodes(Node_id).Nodes.Item(n).Text)))

                Next

                Arrays.Clear()
                Types.Clear()
                help.Clear()

                For n = 0 To tmpArrays.Count - 1
                    Arrays.Add(tmpArrays.Item(n))
                    Types.Add(tmpTypes.Item(n))
                    help.Add(tmpHelp.Item(n))
                Next

            Catch e1 As Exception

                ' A column name not found in the old list makes IndexOf return -1. The index
                ' lookup then throws, and the message reports the loop counter n.
                MsgError("Ошибка ! Неверное название колонки с номером " & n.ToString() & vbCrLf & e1.ToString, "Сообщение для программиста")

            End Try
        End If


        ' The three helper lists track all, selected and unselected names separately, and the
        ' drawing code uses SelectedItemsInListColumnsPanel2 to bold selected columns.
        Me.ListColumnsPanel2.Items.Clear()
        Me.AllItemsInListColumnsPanel2.Clear()
        Me.SelectedItemsInListColumnsPanel2.Clear()
        Me.NotSelectedItemsInListColumnsPanel2.Clear()

        For n = 0 To Me.ListColumnsPanel1.Items.Count - 1
            s = CStr(Me.ListColumnsPanel1.Items.Item(n))
            s = s.Trim
            Me.ListColumnsPanel2.Items.Add(s)
            Me.AllItemsInListColumnsPanel2.Add(s)
            Me.SelectedItemsInListColumnsPanel2.Add(s)
            ' Each selected column is written as [view].[column] followed by a comma and space.
            Query1 = Query1 + "[" + Me.TWTables.Nodes(Node_id).Text.Trim() + "].[" + s + "], "
        Next


        ' Unselected columns are added to the panel list but not to the SELECT list.
        For n = 0 To TWTables.Nodes(Node_id).GetNodeCount(True) - 1
            s = TWTables.Nodes(Node_id).Nodes.Item(n).Text
            s = s.Trim
            Me.ListColumnsPanel2.Items.Add(s)
            Me.AllItemsInListColumnsPanel2.Add(s)
            Me.NotSelectedItemsInListColumnsPanel2.Add(TWTables.Nodes(Node_id).Nodes.Item(n).Text)
        Next

        ' Removes the final ", ". For view V with columns A and B, the result is "SELECT [V].[A],
        ' [V].[B] FROM [V] (NOLOCK)".
        Query1 = Query1.Substring(0, Query1.Length - 2)
        Query1 = Query1 + " FROM [" + TWTables.Nodes(Node_id).Text.Trim() + "] (NOLOCK)"

        Me.PanelQuery.Visible = False
        Me.PanelOrd.Visible = False
        Me.PanelUsl.Visible = True
        Me.PanelUsl.Location = Me.PanelQuery.Location
        If blnFlagNewQuery Then
            Me.Text = "[Безымянный]" + "   " + "Шаг 2 из 3 - Выбор условий отбора информации"
        Else

            Me.Text = "[" + gQueryFileName + "]" + "   " + "Шаг 2 из 3 - Выбор условий отбора информации"

        End If
        ' For a new view, each column gets a "0" type, a "0" help entry and an empty ArrayList, so
        ' the three lists stay index-aligned with ListColumnsPanel2.
        If TableName <> PrevTableName Then
            For n = 0 To ListColumnsPanel2.Items.Count - 1
                Types.Add("0")
                help.Add("0")
                Dim tp As New ArrayList
                Arrays.Add(tp)
            Next
        End If

        Me.ListColumnsPanel2.HorizontalScrollbar = True
        Me.ChkAllColumns.Checked = True
        Dim pos As Integer
        ' Selects the position returned by GetFirstUsl when it is not negative, and clears the
        ' selection otherwise. CurrentIndexInListColumnsPanel2 records the result.
        pos = GetFirstUsl()
        If pos >= 0 Then Me.ListColumnsPanel2.SelectedIndex = pos Else Me.ListColumnsPanel2.SelectedIndex = -1
        Me.CurrentIndexInListColumnsPanel2 = Me.ListColumnsPanel2.SelectedIndex

    End Sub


    ''' <summary>
    ''' Shows the distinct non-null values of the clicked tree column, read directly from its view.
    ''' </summary>
    Private Sub ListData_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListData.Click

        Dim n As Integer
        Dim dataAdapter As SqlDataAdapter
        Dim dataset1 As New DataSet

        Me.ListData.Items.Clear()

        Try

            gConString.Open()

            ' Each identifier is bracketed, and any ] inside it is doubled, so names containing
            ' brackets still form valid SQL Server identifiers.
            dataAdapter = New SqlDataAdapter( _
                "SELECT DISTINCT [" + Me.TWTables.SelectedNode.Parent.Text.Trim().Replace("]", "]]") + "].[" + Me.TWTables.SelectedNode.Text.Trim().Replace("]", "]]") + "] FROM [" + _
                Me.TWTables.SelectedNode.Parent.Text.Trim.Replace("]", "]]") + "] WHERE [" + _
                Me.TWTables.SelectedNode.Parent.Text.Trim.Replace("]", "]]") + "].[" + _
                Me.TWTables.SelectedNode.Text.Trim.Replace("]", "]]") + "] IS NOT NULL", gConString)

            ' This query uses gDefaultCommandTimeout, whereas the tree loading uses
            ' gCommandTimeout.
            dataAdapter.SelectCommand.CommandTimeout = gDefaultCommandTimeout
            dataAdapter.Fill(dataset1)


            ' Values are converted to strings and trimmed for display.
            For n = 0 To dataset1.Tables(0).Rows.Count() - 1
                Me.ListData.Items.Add(dataset1.Tables(0).Rows(n).Item(0).ToString.Trim())
            Next

        Catch exp As Exception
            MsgError("Ошибка при чтении информации выбранного столбца." & vbCrLf & _
                                                  exp.ToString & "", Me.Text)

        Finally
            gConString.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Owner-draws each column name in ListColumnsPanel2. Selected columns are drawn bold and
    ''' others regular, and columns for which IsUsl returns True get a ScrollBar-colored background
    ''' unless highlighted.
    ''' </summary>
    Private Sub ListColumnsPanel2_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) _
                Handles ListColumnsPanel2.DrawItem


        Dim color As System.Drawing.Color

        Dim lb As ListBox = CType(sender, ListBox)

        Dim s As String
        s = ""
        Dim flagUsl As Boolean = False

        ' The list can raise DrawItem with index -1, for example when it is empty, so nothing is
        ' drawn then.
        If e.Index < 0 Then Exit Sub

        s = lb.Items(e.Index).ToString()

        ' Membership in SelectedItemsInListColumnsPanel2 decides bold text below, while IsUsl by
        ' position decides the background.
        Dim pos As Integer = Me.SelectedItemsInListColumnsPanel2.IndexOf(s)
        Dim CurrIndex As Integer = e.Index

        If CurrIndex >= 0 Then flagUsl = IsUsl(CurrIndex)

        ' A highlighted item gets the system highlight background and white text. Otherwise the
        ' background is gray or white depending on flagUsl, and the text is black.
        If (e.State And DrawItemState.Selected) <> 0 Then
            e.Graphics.FillRectangle(SystemBrushes.Highlight, e.Bounds)
            color = Drawing.Color.White
        Else
            If flagUsl Then
                e.Graphics.FillRectangle(SystemBrushes.ScrollBar, e.Bounds)
            Else
                e.Graphics.FillRectangle(System.Drawing.Brushes.White, e.Bounds)
            End If

            color = Drawing.Color.Black
        End If
        ' Bottom minus Height equals Top, so the text fills the item's own bounds.
        Dim drwRect As New RectangleF(e.Bounds.Left, e.Bounds.Bottom - e.Bounds.Height, e.Bounds.Width, e.Bounds.Height)

        ' Fonts and brushes are created per item and disposed right after drawing.
        If pos >= 0 Then

            Dim f1 As New Font("Microsoft Sans Serif", CSng(8.25), FontStyle.Bold, GraphicsUnit.Point, CByte(204))
            Dim br As New SolidBrush(color)
            e.Graphics.DrawString(s, f1, br, drwRect)
            br.Dispose()
            f1.Dispose()


            Dim ddp As Pen = New Pen(color)
            ddp.DashStyle = DashStyle.Solid
            ddp.Dispose()

        Else

            Dim f1 As New Font("Microsoft Sans Serif", CSng(8.25), FontStyle.Regular, GraphicsUnit.Point, CByte(204))
            Dim br As New SolidBrush(color)
            e.Graphics.DrawString(s, f1, br, drwRect)
            br.Dispose()
            f1.Dispose()


            Dim ddp As Pen = New Pen(color)
            ddp.DashStyle = DashStyle.Solid
            ddp.Dispose()

        End If
        Me.ListColumnsPanel2.HorizontalScrollbar = True
    End Sub


End Class
