''' <summary>
''' A DataGrid bound to a DataTable that adds a check-style selection column, row lookup by a
''' unique-value column, painted row numbers and per-column resize locks. Every row index here is an
''' index into the table's DefaultView, so indexes follow the current filter and sort. Key and mouse
''' overrides toggle the selection column, keep an optional mass-select CheckBox in step and show a
''' row context menu on right clicks. OnMouseDown records the unique value of the pressed row and
''' OnMouseUp flags a header sort, so the next OnPaint can make that row current again once the view
''' has reordered. RefreshDataSource swaps in a new table while keeping the filter, and optionally
''' the sort, current row and checked rows.
''' </summary>
Public Class DataGridExtended
    Inherits System.Windows.Forms.DataGrid
	''' <summary>
	''' Set by OnMouseUp after a header click on any column but the selection column while rows
	''' exist; OnPaint clears it after reselecting CurrentROW_ID.
	''' </summary>
	Private IsSorted As Boolean = False
	''' <summary>
	''' Button of the last accepted mouse press; OnClick needs it because its EventArgs carries no
	''' button.
	''' </summary>
	Private MouseBtnClicked As Windows.Forms.MouseButtons
	''' <summary>
	''' Unique-column value of the row under the last accepted press, or of the current row when the
	''' press hit no row; OnPaint reselects it after a sort.
	''' </summary>
	Private CurrentROW_ID As String
	Private DrawRowsNumbers As Boolean = False
	Private cbMassSelect As CheckBox
	Private ctRowsMnu As ContextMenu
	Private UniqColumn As Integer
	''' <summary>
	''' -1 means no selection column, which turns off counting, toggling and carrying checked rows
	''' across refreshes.
	''' </summary>
	Private SelectColumn As Integer = -1
	''' <summary>
	''' Current row as it was just before the base OnMouseDown moved it; OnClick toggles only when
	''' the clicked row equals it, so the first click on another row only makes it current.
	''' </summary>
	Private RowBeforeMouseDown As Integer = -1

    Public Property ShowRowsNumbers() As Boolean
        Get
            Return DrawRowsNumbers
        End Get
        Set(ByVal value As Boolean)
            DrawRowsNumbers = value
        End Set
    End Property

    Public Property CheckBoxMassSelect() As CheckBox
        Get
            Return cbMassSelect
        End Get
        Set(ByVal value As CheckBox)
            cbMassSelect = value
        End Set
    End Property

    Public Property ContextMenuRows() As ContextMenu
        Get
            Return ctRowsMnu
        End Get
        Set(ByVal value As ContextMenu)
            ctRowsMnu = value
        End Set
    End Property

    Public Property UniqColumnNumber() As Integer
        Get
            Return UniqColumn
        End Get
        Set(ByVal value As Integer)
            UniqColumn = value
        End Set
    End Property

    Public Property SelectColumnNumber() As Integer
        Get
            Return SelectColumn
        End Get
        Set(ByVal value As Integer)
            SelectColumn = value
        End Set
    End Property

    ''' <summary>
    ''' Counts view rows whose selection cell is true; the function has no declared return type, so
    ''' callers receive an Object.
    ''' </summary>
    Public Function GetSelectedCount()

        If SelectColumnNumber < 0 Then Return 0
        If Me.DataSource Is Nothing Then Return 0

        Dim Res As Integer = 0
        For I As Integer = 0 To RowsCount() - 1
            If Me.Item(I, SelectColumnNumber) Then Res += 1
        Next
        Return Res

    End Function

    ''' <summary>
    ''' Returns view indexes, not DataTable row indexes; with no data RowsCount is 0, so the list
    ''' comes back empty.
    ''' </summary>
    Public Function GetSelectedRows() As ArrayList
        Dim arrRows As New ArrayList

        If SelectColumnNumber < 0 Then Return arrRows

        For I As Integer = 0 To RowsCount() - 1
            If Me.Item(I, SelectColumnNumber) Then arrRows.Add(I)
        Next
        Return arrRows

    End Function

    ''' <summary>
    ''' Clears only the row highlight, not the selection column, then writes back the current row
    ''' index saved beforehand.
    ''' </summary>
    Public Sub UnselectRows()

        If Me.DataSource Is Nothing Then Exit Sub

        Dim Row As Integer = Me.CurrentRowIndex

        For I As Integer = 0 To RowsCount() - 1
            Me.UnSelect(I)
        Next

        Me.CurrentRowIndex = Row
    End Sub

    ''' <summary>
    ''' Makes the first view row whose unique cell equals UniqValue current. When none matches, the
    ''' fallback index is used, clamped to the last row: with 5 rows a fallback of 7 gives row 4.
    ''' The default -2 means fall back to the current row.
    ''' </summary>
    Public Sub SelectRow(ByVal UniqValue As String, Optional ByVal RowIndexOnError As Integer = -2)
        If Me.DataSource Is Nothing Then Exit Sub

        RowIndexOnError = IIf(RowIndexOnError = -2, Me.CurrentRowIndex, RowIndexOnError)

        For I As Integer = 0 To RowsCount() - 1
            If Me.Item(I, UniqColumnNumber) = UniqValue Then
                Me.CurrentRowIndex = I
                Exit Sub
            End If
        Next
        If RowsCount() > 0 Then Me.CurrentRowIndex = Math.Min(RowIndexOnError, RowsCount() - 1)
    End Sub


    ''' <summary>
    ''' The code treats the Value of the grid's child vertical scrollbar as the index of the top
    ''' visible row; 0 when no such bar is found.
    ''' </summary>
    Public Function GetVSBarPos() As Integer
        For Each Ctrl As Control In Me.Controls
            If TypeOf Ctrl Is VScrollBar Then
                Return CType(Ctrl, ScrollBar).Value
            End If
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Drives the protected scroll handler as if the scrollbar had moved to Row; does nothing
    ''' without data.
    ''' </summary>
    Public Sub ScrollToRow(ByVal Row As Integer)
        If Not Me.DataSource Is Nothing Then
            GridVScrolled(Me, New ScrollEventArgs(ScrollEventType.LargeIncrement, Row))
        End If
    End Sub


    ''' <summary>
    ''' The first call only binds DT. Later calls assume the bound source is a DataTable: they save
    ''' its view filter, sort, current index and unique value, carry checked rows over to DT, then
    ''' bind DT. The filter is always restored; with RezetSortAndRowIndex the sort is dropped, the
    ''' first row becomes current and the mass-select box is cleared.
    ''' </summary>
    Public Sub RefreshDataSource(ByVal DT As DataTable, ByVal RezetSortAndRowIndex As Boolean)


        If Me.DataSource Is Nothing Then
            Me.DataSource = DT
        Else

            Dim DW As DataView = CType(Me.DataSource, DataTable).DefaultView
            Dim CurrFilter As String = DW.RowFilter
            Dim CurrSort As String = DW.Sort
            Dim CurrPos As Integer = Me.CurrentRowIndex
            Dim CurrROWUNIQVAL As String
            ' CurrROWUNIQVAL stays Nothing when there is no current row.
            If Me.CurrentRowIndex >= 0 Then CurrROWUNIQVAL = Me.Item(Me.CurrentRowIndex, Me.UniqColumnNumber)
            If Me.SelectColumnNumber > -1 AndAlso Not RezetSortAndRowIndex Then
                Dim arrSelItems As New ArrayList
                ' Columns are addressed by their table-style mapping names because the loops below
                ' walk DataTable rows in table order, not grid view rows.
                Dim UniqColIndex As Object = Me.GetNameByColNumber(Me.UniqColumnNumber)
                Dim SelectColumnIndex As Object = Me.GetNameByColNumber(Me.SelectColumnNumber)
                With CType(Me.DataSource, DataTable)
                    For I As Integer = 0 To .Rows.Count - 1
                        If .Rows(I).Item(SelectColumnIndex) Then arrSelItems.Add(.Rows(I).Item(UniqColIndex))
                    Next
                End With
                For I As Integer = 0 To DT.Rows.Count - 1
                    ' ArrayList.IndexOf compares with Equals, so a row is matched only when the
                    ' old and new unique values are equal and of the same type.
                    If arrSelItems.IndexOf(DT.Rows(I).Item(UniqColIndex)) >= 0 Then
                        DT.Rows(I).Item(SelectColumnIndex) = True
                    End If
                Next
            End If

            Me.DataSource = DT
            DW = CType(Me.DataSource, DataTable).DefaultView

            ' Applied on the new table's DefaultView so the user's filter survives both refresh
            ' modes.
            DW.RowFilter = CurrFilter

            If Not RezetSortAndRowIndex Then
                DW.Sort = CurrSort
                ' Reselects by unique value, falling back to the old index if that row no longer
                ' exists.
                SelectRow(CurrROWUNIQVAL, CurrPos)
            Else
                Me.CurrentRowIndex = IIf(Me.CurrentRowIndex >= 0, 0, -1)
                Me.CheckBoxMassSelect.Checked = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes Check into grid column 0 of every view row and clears each row highlight, then
    ''' restores the saved current row and top visible row and mirrors Check in the mass-select box.
    ''' </summary>
    Public Sub CheckAll(ByVal Check As Boolean)

        If Me.DataSource Is Nothing Then Exit Sub

        Dim CurrPosOfVSBar As Integer = GetVSBarPos()

        Dim CurrUniqValue As String
        ' Saved before the loop so SelectRow can find the same record afterwards.
        If Me.CurrentRowIndex >= 0 Then CurrUniqValue = Me.Item(Me.CurrentRowIndex, Me.UniqColumnNumber).ToString

        For I As Integer = 0 To RowsCount() - 1
            Me.Item(I, 0) = Check
            Me.UnSelect(I)
        Next
        SelectRow(CurrUniqValue)
        ScrollToRow(CurrPosOfVSBar)
        If Not CheckBoxMassSelect Is Nothing Then CheckBoxMassSelect.Checked = Check
    End Sub

    ''' <summary>
    ''' Compares against the column styles of the first table style while looping up to the
    ''' DataTable's column count; -1 when there is no data or no match.
    ''' </summary>
    Public Function GetColNumberByName(ByVal MappingName As String) As Integer
        If Me.DataSource Is Nothing Then Return -1
        For I As Integer = 0 To CType(Me.DataSource, DataTable).Columns.Count - 1
            If Me.TableStyles(0).GridColumnStyles(I).MappingName = MappingName Then
                Return I
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Any failure, such as a missing table style or an out-of-range number, yields an empty
    ''' string.
    ''' </summary>
    Public Function GetNameByColNumber(ByVal ColumnNumber As Integer) As String
        Try
            Return Me.TableStyles(0).GridColumnStyles(ColumnNumber).MappingName
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Uses DefaultView.Count, so filtered-out rows are not counted and every loop bound in this
    ''' class covers visible rows only.
    ''' </summary>
    Public Function RowsCount() As Integer
        If Me.DataSource Is Nothing Then
            Return 0
        Else
            Return CType(Me.DataSource, DataTable).DefaultView.Count
        End If
    End Function

    ''' <summary>
    ''' Toggles the selection cell of the first view row whose unique cell equals UniqValue.
    ''' </summary>
    Private Sub ChangeRowSelectByUniqValue(ByVal UniqValue As Integer)
        For I As Integer = 0 To RowsCount() - 1
            If Me.Item(I, UniqColumnNumber) = UniqValue Then
                ChangeRowSelectValue(I)
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Inverts the selection cell, then syncs the mass-select box: unchecking any row clears it,
    ''' and checking a row ticks it only once all rows are checked. With 3 rows and 2 already
    ''' checked, checking the third gives a count of 3 equal to RowsCount, so the box is ticked. Any
    ''' exception is swallowed.
    ''' </summary>
    Private Sub ChangeRowSelectValue(ByVal Row As Integer)
        Try
            Dim Val As Object = Not (Me.Item(Row, SelectColumnNumber))
            Me.Item(Row, SelectColumnNumber) = Val
            If Not CheckBoxMassSelect Is Nothing Then
                If Val Then
                    If GetSelectedCount() = RowsCount() Then
                        CheckBoxMassSelect.Checked = True
                    End If
                Else
                    CheckBoxMassSelect.Checked = False
                End If
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Space toggles the current row when a selection column exists; the key still goes to the base
    ''' handler.
    ''' </summary>
    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = " " Then
            If SelectColumnNumber >= 0 Then
                If CurrentRowIndex >= 0 Then
                    ChangeRowSelectValue(CurrentRowIndex)
                End If
            End If
        End If
        MyBase.OnKeyPress(e)
    End Sub

    ''' <summary>
    ''' Mouse position is read from Control.MousePosition because EventArgs has no coordinates. A
    ''' left click in the selection column toggles the row only if that row was already current at
    ''' mouse-down. Without data the base OnClick is not called.
    ''' </summary>
    Protected Overrides Sub OnClick(ByVal e As System.EventArgs)
        If Me.DataSource Is Nothing Then Exit Sub
        Dim Curr As Point = Me.PointToClient(Control.MousePosition)
        Dim HitTest As System.Windows.Forms.DataGrid.HitTestInfo = Me.HitTest(Curr)
        If HitTest.Type = DataGrid.HitTestType.Cell Then
            If HitTest.Column = SelectColumnNumber Then
                If MouseBtnClicked = MouseButtons.Left Then
                    If RowBeforeMouseDown = HitTest.Row Then
                        ChangeRowSelectValue(HitTest.Row)
                    End If
                End If
            End If
        End If
        MyBase.OnClick(e)
    End Sub

    ''' <summary>
    ''' A header click on any other column marks a pending sort for OnPaint. A right click on a cell
    ''' with a context menu set unhighlights the current row, makes the clicked row current and
    ''' shows the menu at the click point, except in the selection column.
    ''' </summary>
    Protected Overrides Sub OnMouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim hdTest As System.Windows.Forms.DataGrid.HitTestInfo = HitTest(e.X, e.Y)

        If hdTest.Type = DataGrid.HitTestType.ColumnHeader AndAlso hdTest.Column <> SelectColumnNumber AndAlso RowsCount() > 0 Then IsSorted = True

        MyBase.OnMouseUp(e)
        If hdTest.Type = System.Windows.Forms.DataGrid.HitTestType.Cell Then
            If MouseBtnClicked = MouseButtons.Right Then
                If Not ContextMenuRows Is Nothing Then
                    UnSelect(CurrentRowIndex)
                    CurrentRowIndex = hdTest.Row
                    If hdTest.Column <> SelectColumnNumber Then
                        ContextMenuRows.Show(Me, New Point(e.X, e.Y))
                    End If
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Moves over row-resize borders, or over the resize border of a column whose style has
    ''' CantResize set, are kept from the base handler so no resize starts there. The Try covers a
    ''' missing table style or a column index past the styles.
    ''' </summary>
    Protected Overrides Sub OnMouseMove(ByVal e As System.Windows.Forms.MouseEventArgs)

		Dim Curr As System.Windows.Forms.DataGrid.HitTestInfo = HitTest(New Point(e.X, e.Y))
		Dim CurrentColumn = Curr.Column
		If Curr.Type = DataGrid.HitTestType.RowResize Then Exit Sub
		Try
			If (Curr.Type = DataGrid.HitTestType.ColumnResize) And (CurrentColumn >= 0) AndAlso ((TypeOf TableStyles(0).GridColumnStyles(CurrentColumn) Is DataGridTextBoxExtendedColumn AndAlso CType(TableStyles(0).GridColumnStyles(CurrentColumn), DataGridTextBoxExtendedColumn).CantResize) OrElse (TypeOf TableStyles(0).GridColumnStyles(CurrentColumn) Is DataGridBoolExtendedColumn AndAlso CType(TableStyles(0).GridColumnStyles(CurrentColumn), DataGridBoolExtendedColumn).CantResize)) Then
			Exit Sub
			End If
		Catch
		End Try
		MyBase.OnMouseMove(e)

    End Sub

    ''' <summary>
    ''' Presses on row-resize borders, on the selection column header, which blocks sorting by it,
    ''' or on a locked column border are dropped before MouseBtnClicked and RowBeforeMouseDown are
    ''' updated. Other presses record the unique value of the target row before the base handler
    ''' moves the current row.
    ''' </summary>
    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
		Dim Curr As System.Windows.Forms.DataGrid.HitTestInfo = HitTest(New Point(e.X, e.Y))
		Dim CurrentColumn = Curr.Column
		If (Curr.Type = DataGrid.HitTestType.RowResize) Or _
		   ((Curr.Type = DataGrid.HitTestType.ColumnHeader) AndAlso (CurrentColumn = SelectColumnNumber)) Then Exit Sub
		Try
			If (Curr.Type = DataGrid.HitTestType.ColumnResize) And (CurrentColumn >= 0) AndAlso _
			((TypeOf TableStyles(0).GridColumnStyles(CurrentColumn) Is DataGridTextBoxExtendedColumn AndAlso CType(TableStyles(0).GridColumnStyles(CurrentColumn), DataGridTextBoxExtendedColumn).CantResize) OrElse (TypeOf TableStyles(0).GridColumnStyles(CurrentColumn) Is DataGridBoolExtendedColumn AndAlso CType(TableStyles(0).GridColumnStyles(CurrentColumn), DataGridBoolExtendedColumn).CantResize)) Then
				Exit Sub
			Else
                If Not Me.DataSource Is Nothing Then
                    If Curr.Row >= 0 Then
                        CurrentROW_ID = Me.Item(Curr.Row, UniqColumnNumber)
                    Else
                        ' A press outside the rows, such as on a header, keeps the current row's
                        ' value, so a header sort reselects the row that was current.
                        CurrentROW_ID = Me.Item(CurrentRowIndex, UniqColumnNumber)
                    End If
                End If
			End If
		Catch
		End Try

		MouseBtnClicked = e.Button
		' Taken before MyBase.OnMouseDown, which may change the current row.
		RowBeforeMouseDown = CurrentRowIndex
		MyBase.OnMouseDown(e)
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)

        ' Runs after the base paint, by which time the sort flagged in OnMouseUp has reordered the
        ' view.
        If IsSorted Then
            SelectRow(CurrentROW_ID)
            IsSorted = False
        End If

        ' Only when not selected yet: Select repaints the row (under Mono every time), so a paint would follow a paint.
        If Me.CurrentRowIndex >= 0 AndAlso Not Me.IsSelected(CurrentRowIndex) Then
            Me.Select(CurrentRowIndex)
        End If

        ' Row numbers are drawn at x = 12 from the top visible row downward, one per cell height
        ' plus 1, until past the control height or out of rows. They are 1-based and left-padded:
        ' index 0 prints "   1", 41 prints " 42", 141 prints "142".
        If Me.ShowRowsNumbers Then
            If RowsCount() > 0 Then
				Dim RowNumber As Integer = GetVSBarPos()
				' Bounds of the top visible row give the starting y, shifted down 2 pixels.
				Dim Cbl As Rectangle = Me.GetCellBounds(RowNumber, 0)
                Dim H As Integer = Cbl.Height + 1
				Dim H1 As Integer = Cbl.Top + 2
                ' The CurrencyManager count bounds the loop so no number is drawn past the last
                ' row.
                Dim cm As CurrencyManager = CType(Me.BindingContext.Item(Me.DataSource, Me.DataMember), CurrencyManager)
                Dim strIndex As String
                While H1 < Me.Height AndAlso RowNumber < cm.Count
                    RowNumber += 1
                    If RowNumber < 10 Then
                        strIndex = String.Format("   {0}", RowNumber)
                    ElseIf RowNumber < 100 Then
                        strIndex = String.Format(" {0}", RowNumber)
                    Else
                        strIndex = RowNumber.ToString()
                    End If
                    e.Graphics.DrawString(strIndex, Me.Font, Brushes.Black, 12, H1)
                    H1 += H
                End While
            End If
        End If
    End Sub

End Class
