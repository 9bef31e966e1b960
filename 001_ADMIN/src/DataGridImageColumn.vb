''' <summary>
''' Grid column built on DataGridTextBoxExtendedColumn that draws an image from an ImageList instead
''' of text, using the cell value as the image index; it keeps the parent's CantResize flag and edit
''' behaviour.
''' </summary>
Public Class DataGridImageColumn
    Inherits DataGridTextBoxExtendedColumn

    Private m_oImageList As ImageList

    Public Property ImageList() As ImageList
        Get
            Return m_oImageList
        End Get
        Set(ByVal NewPic As ImageList)
            m_oImageList = NewPic
        End Set
    End Property

	Private m_bCenterImage As Boolean = True
    Private SelectedRow As Integer = -1

    Public Property CenterImage() As Boolean
        Get
            Return m_bCenterImage
        End Get
        Set(ByVal Center As Boolean)
            m_bCenterImage = Center
        End Set
    End Property

    ''' <summary>
    ''' Calls the base Paint, covers the cell with the back brush, then draws the image at the index
    ''' given by CInt of the cell value; an empty value leaves the cell blank. With centering, the
    ''' image is offset by half the spare space: a 40x20 cell with 16x16 images gives offsets 12 and
    ''' 2.
    ''' </summary>
    Protected Overrides Sub Paint(ByVal g As Graphics, ByVal bounds As Rectangle, ByVal source As System.Windows.Forms.CurrencyManager, ByVal rowNum As Integer, ByVal backBrush As System.Drawing.Brush, ByVal foreBrush As System.Drawing.Brush, ByVal alignToRight As Boolean)
        MyBase.Paint(g, bounds, source, rowNum)
        Dim oValue As Object = Me.GetColumnValueAtRow(source, rowNum)
        Dim strValue As String = oValue.ToString()

		g.FillRectangle(backBrush, bounds.X, bounds.Y, bounds.Width, bounds.Height)

        If m_bCenterImage AndAlso strValue <> "" Then
            bounds.X += Int((bounds.Width - m_oImageList.ImageSize.Width) / 2)
            bounds.Y += Int((bounds.Height - m_oImageList.ImageSize.Height) / 2)
        End If

        If strValue <> "" Then
            Using oImage As Image = m_oImageList.Images(CInt(strValue))
                g.DrawImage(oImage, bounds.X, bounds.Y)
            End Using
        End If
    End Sub

End Class
