Imports CrystalDecisions.CrystalReports.Engine
Imports System.ComponentModel


Namespace VELVATIX
''' <summary>
''' Typed report class for PS_TO_CLOSE.rpt: the parameters and sections Print_PS_TO_CLOSE sets.
''' </summary>
Public Class PS_TO_CLOSE
    Inherits ReportClass

    ''' <summary>
    ''' Only the base ReportClass constructor runs; the report is chosen through ResourceName.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Returns the embedded report name. The setter drops any value, so the name stays fixed.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "PS_TO_CLOSE.rpt"
        End Get
        Set(ByVal value As String)
            ' do nothing
        End Set
    End Property

    ''' <summary>
    ''' USER_ID is the only parameter exposed here. It is read from index 0, so it must stay first
    ''' in the report's parameter list.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public ReadOnly Property Parameter_USER_ID() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(0)
        End Get
    End Property
End Class
End Namespace
