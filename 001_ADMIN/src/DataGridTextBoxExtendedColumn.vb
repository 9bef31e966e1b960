' Text grid column with a resize lock, a chosen horizontal alignment and its own painting. Edit
' highlights the edited row, clears the highlight of the row edited before, and switches the edit
' TextBox to upper case. Paint draws the cell text with the StringFormat kept in step with
' DataAlignment.
Imports System.ComponentModel

Public Class DataGridTextBoxExtendedColumn
    Inherits System.Windows.Forms.DataGridTextBoxColumn
    ''' <summary>
    ''' Row highlighted by the last Edit; -1 before any edit.
    ''' </summary>
    Private SelectedRow As Integer = -1
    Private _CantResize As Boolean = False

	Public Property CantResize() As Boolean
		Get
			Return _CantResize
		End Get
		Set(ByVal value As Boolean)
			_CantResize = value
		End Set
	End Property

	''' <summary>
	''' The default StringFormat alignment is near, matching the left alignment default below.
	''' </summary>
	Private mDrawTxt As New StringFormat()
	Private mTxtAlign As HorizontalAlignment = HorizontalAlignment.Left
	Public Property DataAlignment() As HorizontalAlignment
		Get
			Return mTxtAlign
		End Get
		Set(ByVal value As HorizontalAlignment)
			mTxtAlign = value
			If mTxtAlign = HorizontalAlignment.Center Then
				mDrawTxt.Alignment = StringAlignment.Center
			ElseIf mTxtAlign = HorizontalAlignment.Right Then
				mDrawTxt.Alignment = StringAlignment.Far
			Else
				mDrawTxt.Alignment = StringAlignment.Near
			End If
		End Set
	End Property

    ''' <summary>
    ''' Unhighlights the previously edited row if its index is below the list count plus one,
    ''' highlights rowNum, and applies the alignment and upper casing to the column's TextBox.
    ''' </summary>
    Protected Overrides Sub Edit(ByVal source As CurrencyManager, ByVal rowNum As Integer, _
            ByVal bounds As Rectangle, ByVal [readOnly] As Boolean, ByVal instantText As String, _
            ByVal cellIsVisible As Boolean)


        If (SelectedRow > -1 And SelectedRow < source.List.Count + 1) Then
            Me.DataGridTableStyle.DataGrid.UnSelect(SelectedRow)
        End If

        SelectedRow = rowNum

        Me.DataGridTableStyle.DataGrid.Select(SelectedRow)
        Me.TextBox.TextAlign = mTxtAlign

		Me.TextBox.CharacterCasing = CharacterCasing.Upper

    End Sub

    Protected Overrides Sub Paint(ByVal g As System.Drawing.Graphics, _
            ByVal bounds As System.Drawing.Rectangle, ByVal source As CurrencyManager, _
            ByVal rowNum As Integer, ByVal backBrush As System.Drawing.Brush, _
            ByVal foreBrush As System.Drawing.Brush, ByVal alignToRight As Boolean)

		' Fills the cell, then draws the text in bounds cut by 1 pixel and then inflated by -1: a
		' 20-pixel-high cell gives text bounds starting 1 pixel lower and 17 pixels high.
		g.FillRectangle(backBrush, bounds)
		Dim txt As String = Me.GetColumnValueAtRow(source, rowNum).ToString()
		Dim newBounds As Rectangle = bounds
		newBounds.Height -= 1
		newBounds.Inflate(0, -1)
		g.DrawString(txt, Me.TextBox.Font, foreBrush, newBounds, mDrawTxt)
    End Sub

End Class
