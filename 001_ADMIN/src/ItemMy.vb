' Pairs a display name with an integer id that cannot change after construction. ToString returns
' the name, so list and combo controls show the name while the id stays on the item.
Imports Microsoft.VisualBasic
Public Class ItemMy
    Private _name As String
    Private _id As Integer

    Public Sub New(ByVal Name As String, ByVal Id As Integer)

        Me._name = Name
        Me._id = Id
    End Sub


    Public Property Name() As String
        Get
            Return _name
        End Get
        Set(ByVal Value As String)
            _name = Value
        End Set
    End Property


    ReadOnly Property Id() As Integer
        Get
            Return _id
        End Get

    End Property
    Public Overrides Function ToString() As String

        Return Me._name
    End Function
End Class
