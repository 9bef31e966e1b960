Imports CrystalDecisions.CrystalReports.Engine
Imports System.ComponentModel


Namespace VELVATIX
''' <summary>
''' Typed report class for TEST.rpt, which FrmMain's MenuItem4 fills through SetDataSource.
''' </summary>
Public Class TEST
    Inherits ReportClass

    Public Sub New()
    End Sub

    Public Overrides Property ResourceName() As String
        Get
            Return "TEST.rpt"
        End Get
        Set(ByVal value As String)
            ' do nothing
        End Set
    End Property
End Class
End Namespace
