''' <summary>
''' Boolean grid column that adds a CantResize flag, which DataGridExtended checks to ignore resize
''' drags on its border.
''' </summary>
Public Class DataGridBoolExtendedColumn
    Inherits System.Windows.Forms.DataGridBoolColumn
    Private _CantResize As Boolean = False
	Public Property CantResize() As Boolean
        Get
            Return _CantResize
        End Get
        Set(ByVal value As Boolean)
            _CantResize = value
        End Set
    End Property
End Class
