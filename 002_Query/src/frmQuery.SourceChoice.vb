' Drives step one of a three-step query builder: on load it lists the database's user views as
' tree nodes with their columns as children, and lets the user move columns of a single view into
' ListColumnsPanel1, reorder them and preview a column's distinct values. Node_id records which
' view the chosen list belongs to; it is set whenever the list goes from empty to non-empty, and
' both move-left handlers put columns back under that view. ClickNextPanel1 turns the choice into
' the SELECT text in Query1, rebuilds ListColumnsPanel2 for step two and keeps the per-column
' Arrays, Types and help lists aligned with it. ListColumnsPanel2 is owner-drawn to mark chosen
' columns and columns that have conditions.
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices.Marshal
Imports System.Runtime.InteropServices

Partial Public Class frmQuery
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Resets the form to step one; for a saved query RestoreQuery runs only after FillTreeView and
    ''' FillNameColumnsExcel have populated the form.
    ''' </summary>
    Private Sub frmQuery_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        PanelQuery.Visible = True
        PanelUsl.Visible = False
        PanelOrd.Visible = False

        ' A new query gets an empty file name and the placeholder title; a saved one shows its
        ' file name in brackets.
        If blnFlagNewQuery Then
            gQueryFileName = ""
            Me.Text = "[Безымянный]   Шаг 1 из 3 - Выбор источника информации"
        Else
            Me.Text = "[" & gQueryFileName & "]   Шаг 1 из 3 - Выбор источника информации"
        End If

        Prev.index = -2
        Prev2.index = -2

        ' Move, reorder and preview buttons start disabled; the tree click and list selection
        ' handlers enable them once there is something to act on.
        btnLookData.Enabled = False
        btnNextPanel1.Enabled = False

        btnLeftAll.Enabled = False

        btnRight.Enabled = False
        btnRightAll.Enabled = False
        btnLeft.Enabled = False
        btnUp.Enabled = False
        btnDown.Enabled = False
        BtnTop.Enabled = False
        BtnBot.Enabled = False

        FillTreeView()
        FillNameColumnsExcel()

        If Not blnFlagNewQuery Then
            RestoreQuery()
        End If

    End Sub

    ''' <summary>
    ''' Opens the shared gConString connection, shows a progress form while loading, and always
    ''' closes both in Finally, whether loading succeeds or fails.
    ''' </summary>
    Private Sub FillTreeView()
        Dim adapt As SqlDataAdapter
        Dim ds As New System.Data.DataSet
        Dim ds2 As New System.Data.DataSet
        Dim j As Integer
        Dim i As Integer
        Dim sql As String
        Dim frmMessage As New FrmMsg

        Try
            frmMessage.Show()
            gConString.Open()

            ' Only user views are read (xtype 'V', category 0), ordered by name; root nodes are
            ' added in row order, so root node j matches row j, which the Nodes(j) lookup below
            ' depends on.
            sql = "SELECT * FROM sysobjects WHERE (xtype = 'V') AND (category = '0') ORDER BY name"
            adapt = New SqlDataAdapter(sql, gConString)
            ds.Clear()
            adapt.SelectCommand.CommandTimeout = gCommandTimeout
            adapt.Fill(ds)

            Dim CurTable As String

            frmMessage.ProgressBar1.Minimum = 0
            frmMessage.ProgressBar1.Maximum = ds.Tables(0).Rows.Count
            frmMessage.gbGauge.Text = "0" & " из " & ds.Tables(0).Rows.Count.ToString

            For j = 0 To ds.Tables(0).Rows.Count - 1
                CurTable = ds.Tables(0).Rows(j).Item("name").ToString.Trim
                TWTables.Nodes.Add(CurTable)
                ' DoEvents lets the progress form repaint during a long load.
                Application.DoEvents()
                frmMessage.ProgressBar1.Value = j
                frmMessage.gbGauge.Text = j.ToString & " из " & ds.Tables(0).Rows.Count.ToString
                frmMessage.ProgressBar1.Refresh()
                frmMessage.gbGauge.Refresh()

                ' Reads the current view's column names in their defined order (colorder), passing
                ' the view name as the @name parameter.
                sql = "SELECT  syscolumns.name " & _
                 "FROM sysobjects INNER	JOIN syscolumns " & _
                    "ON sysobjects.id = syscolumns.id " & _
                "WHERE	sysobjects.xtype = 'V' AND         sysobjects.name  = @name " & _
                "ORDER BY  colorder "

                adapt = New SqlDataAdapter(sql, gConString)
                adapt.SelectCommand.Parameters.Add("@name", SqlDbType.NVarChar, 128).Value = ds.Tables(0).Rows(j).Item("name").ToString.Trim
                ' Reset drops the previous view's table schema so Tables(0) is rebuilt for each
                ' view.
                ds2.Reset()
                ds2.Clear()

                Try
                    adapt.SelectCommand.CommandTimeout = gCommandTimeout
                    adapt.Fill(ds2)
                Catch
                    Continue For
                End Try

                For i = 0 To ds2.Tables(0).Rows.Count - 1
                    TWTables.Nodes(j).Nodes.Add(ds2.Tables(0).Rows(i).Item("name").ToString.Trim)
                Next
            Next

        Catch ex As Exception
            MsgError("Ошибка при чтении информации о представлениях пользователя (Views)." & vbNewLine & ex.Message.ToString, Me.Text)
        Finally
            gConString.Close()
            frmMessage.Close()
            frmMessage.ProgressBar1.Value = 0
        End Try

    End Sub

    ''' <summary>
    ''' The node is resolved from the cursor position and made selected, so the button states below
    ''' reflect the node actually clicked.
    ''' </summary>
    Private Sub TWTables_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TWTables.Click
        Dim CursorLocation As Point
        Dim tv As TreeView
        Dim tNode As TreeNode
        tv = DirectCast(sender, TreeView)
        CursorLocation = tv.PointToClient(Cursor.Position)
        tNode = tv.GetNodeAt(CursorLocation)
        tv.SelectedNode = tNode

        ' A view (root) node or empty space allows neither moving nor previewing.
        If TWTables.SelectedNode Is Nothing OrElse TWTables.SelectedNode.Parent Is Nothing Then
            btnLookData.Enabled = False
            btnRight.Enabled = False
            btnRightAll.Enabled = False
        ElseIf (TWTables.SelectedNode.GetNodeCount(True) = 0) And ((TWTables.SelectedNode.Parent.Index = Node_id) Or (ListColumnsPanel1.Items.Count = 0)) Then
            btnRight.Enabled = True
            btnRightAll.Enabled = True
            btnLookData.Enabled = True
            ' The preview button finally depends on gPreviewEnabled being 1, overriding the
            ' assignment just above.
            If gPreviewEnabled = 1 Then
                btnLookData.Enabled = True
            Else
                btnLookData.Enabled = False
            End If
        Else
            btnRight.Enabled = False
            btnRightAll.Enabled = False
            btnLookData.Enabled = False
        End If
        ' Clears any preview left from a previously clicked column.
        ListData.Items.Clear()
    End Sub

    Private Sub btnRight_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRight.Click
        ClickRight()
    End Sub

    ''' <summary>
    ''' The first chosen column fixes Node_id to its view; later moves are accepted only from that
    ''' same view.
    ''' </summary>
    Private Sub ClickRight()
        If ListColumnsPanel1.Items.Count = 0 Then
            Node_id = TWTables.SelectedNode.Parent.Index
        End If

        If Node_id = TWTables.SelectedNode.Parent.Index Then
            btnNextPanel1.Enabled = True

            ListColumnsPanel1.Items.Add(TWTables.SelectedNode.Text)
            ' Removing the node makes the TreeView select another node, possibly a view node or
            ' nothing, which the check below handles.
            TWTables.SelectedNode.Remove()
            btnLeftAll.Enabled = True
        End If
        If (TWTables.SelectedNode Is Nothing) OrElse (TWTables.SelectedNode.Parent Is Nothing) Then
            btnRight.Enabled = False
            btnRightAll.Enabled = False
            btnLookData.Enabled = False
        End If
        TWTables.Focus()
        ListData.Items.Clear()
    End Sub

    ''' <summary>
    ''' Returns the selected column to the end of view Node_id's children rather than its old
    ''' position, then selects the previous item, or the first if index 0 was removed. Example:
    ''' removing index 2 of 4 selects index 1.
    ''' </summary>
    Private Sub bLeft_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLeft.Click
        If Not ListColumnsPanel1.SelectedItem Is Nothing Then
            Dim index As Integer = ListColumnsPanel1.SelectedIndex
            TWTables.Nodes(Node_id).Nodes.Add(ListColumnsPanel1.SelectedItem)
            TWTables.Select()
            ListColumnsPanel1.Items.Remove(ListColumnsPanel1.SelectedItem)

            If ListColumnsPanel1.Items.Count > 0 Then
                If index = 0 Then
                    ListColumnsPanel1.SelectedIndex = 0
                Else
                    ListColumnsPanel1.SelectedIndex = index - 1
                End If

            End If

            ' With the list empty nothing can be moved, reordered or carried to step two, and tree
            ' selection shifts to the first child of the selected node.
            If ListColumnsPanel1.Items.Count = 0 Then
                btnNextPanel1.Enabled = False
                btnLeft.Enabled = False
                btnLeftAll.Enabled = False
                btnUp.Enabled = False
                btnDown.Enabled = False
                BtnTop.Enabled = False
                BtnBot.Enabled = False

                If TWTables.SelectedNode IsNot Nothing Then TWTables.SelectedNode = TWTables.SelectedNode.FirstNode
                TWTables.Focus()
            Else
                ' A single remaining item cannot be reordered.
                If ListColumnsPanel1.Items.Count < 2 Then
                    btnUp.Enabled = False
                    btnDown.Enabled = False
                    BtnTop.Enabled = False
                    BtnBot.Enabled = False
                End If
                ListColumnsPanel1.Focus()
            End If
        End If
        ListData.Items.Clear()
    End Sub

    ''' <summary>
    ''' Reorder buttons follow the selected position: with 3 items, index 0 enables only down and
    ''' bottom, index 2 only up and top, index 1 all four; a single item disables all four.
    ''' </summary>
    Private Sub ListColumnsPanel1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ListColumnsPanel1.SelectedIndexChanged
        If ListColumnsPanel1.Items.Count > 0 Then
            If ListColumnsPanel1.Items.Count > 1 Then
                Dim index As Integer = ListColumnsPanel1.SelectedIndex
                If index = 0 Then
                    btnUp.Enabled = False
                    BtnTop.Enabled = False
                    btnDown.Enabled = True
                    BtnBot.Enabled = True
                ElseIf index = ListColumnsPanel1.Items.Count - 1 Then
                    btnUp.Enabled = True
                    BtnTop.Enabled = True
                    btnDown.Enabled = False
                    BtnBot.Enabled = False
                Else
                    btnUp.Enabled = True
                    BtnTop.Enabled = True
                    btnDown.Enabled = True
                    BtnBot.Enabled = True
                End If
            Else
                btnUp.Enabled = False
                BtnTop.Enabled = False
                btnDown.Enabled = False
                BtnBot.Enabled = False
            End If

            btnLeft.Enabled = True
            btnLeftAll.Enabled = True
            ListColumnsPanel1.Focus()
        Else
            btnUp.Enabled = False
            BtnTop.Enabled = False
            btnDown.Enabled = False
            BtnBot.Enabled = False
            btnLeft.Enabled = False
            btnLeftAll.Enabled = False
        End If
    End Sub


    ''' <summary>
    ''' Appends every chosen column back under view Node_id, then empties the list.
    ''' </summary>
    Private Sub btnLeftAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLeftAll.Click
        Dim i As Integer
        For i = 0 To ListColumnsPanel1.Items.Count - 1
            TWTables.Nodes(Node_id).Nodes.Add(ListColumnsPanel1.Items.Item(i))
            If ListColumnsPanel1.SelectedItem Is Nothing Then
                btnLeft.Enabled = False
            End If
        Next

        ' The For end value is evaluated once, so removing item 0 that many times empties the list
        ' even as Count shrinks.
        For i = 0 To ListColumnsPanel1.Items.Count - 1
            ListColumnsPanel1.Items.Remove(ListColumnsPanel1.Items.Item(0))
        Next

        btnRightAll.Enabled = False
        btnRight.Enabled = False
        btnLeft.Enabled = False
        btnLeftAll.Enabled = False
        btnUp.Enabled = False
        btnDown.Enabled = False
        btnNextPanel1.Enabled = False
        ListData.Items.Clear()
        If TWTables.SelectedNode IsNot Nothing Then TWTables.SelectedNode = TWTables.SelectedNode.FirstNode
        TWTables.Select()
        TWTables.Focus()

    End Sub
    Private Sub btnNextPanel1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNextPanel1.Click
        ClickNextPanel1()
    End Sub

    ''' <summary>
    ''' PrevTableName and TableName track the view across repeated visits to step two; staying on
    ''' the same view keeps its per-column data.
    ''' </summary>
    Private Sub ClickNextPanel1()
        PrevTableName = TableName
        TableName = TWTables.Nodes(Node_id).Text

        Query1 = "SELECT "

        Dim i As Integer

        ' A different view discards all per-column data; defaults are re-created below once
        ' ListColumnsPanel2 is refilled.
        If TableName <> PrevTableName Then
            Arrays.Clear()
            Types.Clear()
            help.Clear()
        Else
            ' Arrays, Types and help are parallel lists indexed by ListColumnsPanel2 positions,
            ' which still hold the previous order here. Each entry is looked up by column name in
            ' the old list and copied into the new order, chosen columns first and then those
            ' still in the tree, matching how ListColumnsPanel2 is rebuilt below.
            Try
                tmpArrays.Clear()
                tmpTypes.Clear()
                tmpHelp.Clear()

                For i = 0 To ListColumnsPanel1.Items.Count - 1
                    tmpArrays.Add(Arrays(ListColumnsPanel2.Items.IndexOf(ListColumnsPanel1.Items(i))))
                    tmpTypes.Add(Types(ListColumnsPanel2.Items.IndexOf(ListColumnsPanel1.Items(i))))
                    tmpHelp.Add(help(ListColumnsPanel2.Items.IndexOf(ListColumnsPanel1.Items(i))))
                Next

                For i = 0 To TWTables.Nodes(Node_id).GetNodeCount(True) - 1
                    tmpArrays.Add(Arrays(ListColumnsPanel2.Items.IndexOf(TWTables.Nodes(Node_id).Nodes(i).Text)))
                    tmpTypes.Add(Types(ListColumnsPanel2.Items.IndexOf(TWTables.Nodes(Node_id).Nodes(i).Text)))
                    tmpHelp.Add(help(ListColumnsPanel2.Items.IndexOf(TWTables.Nodes(Node_id).Nodes(i).Text)))
                Next


                Arrays.Clear()
                Types.Clear()
                help.Clear()
                For i = 0 To tmpArrays.Count - 1
                    Arrays.Add(tmpArrays(i))
                    Types.Add(tmpTypes(i))
                    help.Add(tmpHelp(i))
                Next
            Catch ex As Exception
                ' A name absent from the old list gives IndexOf -1, the indexing throws, and the
                ' message reports the loop counter i.
                MsgError("Ошибка! Неверное название колонки с номером " + i.ToString + vbNewLine + ex.ToString, "Сообщение для программиста")
            End Try

        End If

        ' ListColumnsPanel2 is rebuilt with the chosen columns first (also kept in SelectedItems),
        ' then the view's remaining columns (NotSelectedItems); AllItems holds both.
        ListColumnsPanel2.Items.Clear()
        AllItemsInListColumnsPanel2.Clear()
        SelectedItemsInListColumnsPanel2.Clear()
        NotSelectedItemsInListColumnsPanel2.Clear()

        Dim str As String
        For i = 0 To ListColumnsPanel1.Items.Count - 1
            str = ListColumnsPanel1.Items.Item(i)
            str = str.Trim
            ListColumnsPanel2.Items.Add(str)
            AllItemsInListColumnsPanel2.Add(str)
            SelectedItemsInListColumnsPanel2.Add(str)
            ' Each chosen column appends "[view].[column], " to the select list.
            Query1 &= "[" & TWTables.Nodes(Node_id).Text.Trim & "].[" & str & "], "
        Next

        For i = 0 To TWTables.Nodes(Node_id).GetNodeCount(True) - 1
            str = TWTables.Nodes(Node_id).Nodes(i).Text
            str = str.Trim
            ListColumnsPanel2.Items.Add(str)
            AllItemsInListColumnsPanel2.Add(str)
            NotSelectedItemsInListColumnsPanel2.Add(TWTables.Nodes(Node_id).Nodes(i).Text)
        Next

        ' Drops the trailing ", ". Example: columns A and B of view V give "SELECT [V].[A],
        ' [V].[B] FROM [V] (NOLOCK)". This expects at least one chosen column, the state in which
        ' ClickRight enables the Next button.
        Query1 = Query1.Substring(0, Query1.Length - 2)
        Query1 &= " FROM [" & TWTables.Nodes(Node_id).Text.Trim & "] (NOLOCK)"

        ' Step two's panel replaces step one's at the same location.
        PanelQuery.Visible = False
        PanelOrd.Visible = False
        PanelUsl.Visible = True
        PanelUsl.Location = PanelQuery.Location

        If blnFlagNewQuery Then
            Me.Text = "[Безымянный]   Шаг 2 из 3 - Выбор условий отбора информации"
        Else
            Me.Text = "[" & gQueryFileName & "]   Шаг 2 из 3 - Выбор условий отбора информации"
        End If

        ' For a new view every column gets default entries, "0" in Types and help and an empty
        ' ArrayList in Arrays, keeping all three lists the same length as ListColumnsPanel2.
        If TableName <> PrevTableName Then
            For i = 0 To ListColumnsPanel2.Items.Count - 1
                Types.Add("0")
                help.Add("0")
                Dim tmpArr As New ArrayList()
                Arrays.Add(tmpArr)
            Next
        End If

        ListColumnsPanel2.HorizontalScrollbar = True
        ChkAllColumns.Checked = True
        ' GetFirstUsl's index is selected when it is zero or more, otherwise nothing is selected;
        ' CurrentIndexInListColumnsPanel2 records the result.
        Dim indx As Integer = GetFirstUsl()
        If indx >= 0 Then
            ListColumnsPanel2.SelectedIndex = indx
        Else
            ListColumnsPanel2.SelectedIndex = -1
        End If
        CurrentIndexInListColumnsPanel2 = ListColumnsPanel2.SelectedIndex

    End Sub

    ''' <summary>
    ''' Fills ListData with the distinct non-null values of the selected column, each trimmed.
    ''' </summary>
    Private Sub ListData_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ListData.Click
        Dim adapt As SqlDataAdapter
        Dim ds As New System.Data.DataSet

        ListData.Items.Clear()

        Try

            gConString.Open()

            Dim sql As String
            Dim i As Integer
            ' Identifiers are bracket-quoted with any ']' doubled so a name containing ']' stays
            ' one identifier; this query uses gDefaultCommandTimeout rather than gCommandTimeout.
            sql = "SELECT DISTINCT [" & TWTables.SelectedNode.Parent.Text.Trim().Replace("]", "]]") & "].[" & TWTables.SelectedNode.Text.Trim().Replace("]", "]]") & "] FROM [" & TWTables.SelectedNode.Parent.Text.Trim().Replace("]", "]]") & "]" & _
                        " WHERE [" & TWTables.SelectedNode.Parent.Text.Trim().Replace("]", "]]") & "].[" & TWTables.SelectedNode.Text.Trim().Replace("]", "]]") & "]" & _
                            " IS NOT NULL"
            adapt = New SqlDataAdapter(sql, gConString)

            adapt.SelectCommand.CommandTimeout = gDefaultCommandTimeout
            adapt.Fill(ds)
            For i = 0 To ds.Tables(0).Rows.Count - 1
                ListData.Items.Add(ds.Tables(0).Rows(i).Item(0).ToString.Trim)
            Next
        Catch ex As Exception
            MsgError("Ошибка при чтении информации выбранного столбца." & vbNewLine & ex.ToString, Me.Text)
        Finally
            gConString.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Owner-draw handler: the background shows selection or an existing condition, and the font
    ''' weight shows whether the column was chosen in step one.
    ''' </summary>
    Private Sub ListColumnsPanel2_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles ListColumnsPanel2.DrawItem
        Dim lb As ListBox
        Dim FontColor As Color
        lb = DirectCast(sender, ListBox)
        Dim strUsl As String = ""
        Dim blnFlagUsl As Boolean = False

        ' For index -1 (an empty list) the text stays empty and IsUsl is not called.
        If e.Index >= 0 Then strUsl = lb.Items.Item(e.Index).ToString

        Dim indx As Integer = SelectedItemsInListColumnsPanel2.IndexOf(strUsl)
        Dim CurrentIndex As Integer = e.Index
        If CurrentIndex >= 0 Then
            blnFlagUsl = IsUsl(CurrentIndex)
        End If


        ' Selected items get the highlight color with white text; otherwise gray (ScrollBar brush)
        ' when IsUsl reports a condition, else white.
        If (e.State And DrawItemState.Selected) <> 0 Then
            e.Graphics.FillRectangle(SystemBrushes.Highlight, e.Bounds)
            FontColor = Color.White
        Else
            If blnFlagUsl Then
                e.Graphics.FillRectangle(SystemBrushes.ScrollBar, e.Bounds)
                FontColor = Color.Black
            Else
                e.Graphics.FillRectangle(System.Drawing.Brushes.White, e.Bounds)
                FontColor = Color.Black
            End If

        End If

        ' Bottom minus Height is the item's top edge, so the text rectangle equals the item
        ' bounds.
        Dim StringF As New System.Drawing.RectangleF(CType(e.Bounds.Left, Single), CType(e.Bounds.Bottom - e.Bounds.Height, Single), CType(e.Bounds.Width, Single), CType(e.Bounds.Height, Single))

        ' Columns chosen in step one (found in SelectedItems) are drawn bold, all others regular.
        If indx >= 0 Then
            Using aFont As New System.Drawing.Font("Microsoft Sans Serif", 8.25, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte)), aBrush As New SolidBrush(FontColor)
                e.Graphics.DrawString(strUsl, aFont, aBrush, StringF)
            End Using

            Using pn As Pen = New Pen(FontColor)
                pn.DashStyle = Drawing2D.DashStyle.Solid
            End Using
        Else
            Using aFont As New System.Drawing.Font("Microsoft Sans Serif", 8.25, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte)), aBrush As New SolidBrush(FontColor)
                e.Graphics.DrawString(strUsl, aFont, aBrush, StringF)
            End Using

            Using pn As Pen = New Pen(FontColor)
                pn.DashStyle = Drawing2D.DashStyle.Solid
            End Using
        End If

        ListColumnsPanel2.HorizontalScrollbar = True
    End Sub


End Class
