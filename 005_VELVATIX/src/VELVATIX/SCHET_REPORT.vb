Imports CrystalDecisions.CrystalReports.Engine
Imports System.ComponentModel


Namespace VELVATIX
''' <summary>
''' Typed report class for SCHET_REPORT.rpt: the parameters and sections Print_SCHET_REPORT sets.
''' </summary>
Public Class SCHET_REPORT
    Inherits ReportClass

    Public Sub New()
    End Sub

    ''' <summary>
    ''' The base class loads the embedded report under this name. The setter discards assignments,
    ''' so the name cannot be changed at run time.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "SCHET_REPORT.rpt"
        End Get
        Set(ByVal value As String)
            ' do nothing
        End Set
    End Property

    ''' <summary>
    ''' Hidden from the property grid and from designer serialization.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public ReadOnly Property Parameter_USER_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' The first entry of ParameterFields. This type assumes the report has at least one
            ' parameter and that USER_ID is first.
            Return Me.DataDefinition.ParameterFields(0)
        End Get
    End Property
End Class
End Namespace
