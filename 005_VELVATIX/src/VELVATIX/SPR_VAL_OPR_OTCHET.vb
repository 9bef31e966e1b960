Imports CrystalDecisions.CrystalReports.Engine
Imports System.ComponentModel


Namespace VELVATIX
''' <summary>
''' Typed report class for SPR_VAL_OPR_OTCHET.rpt: the parameters and sections Print_SPR_VAL_OPR_OTCHET sets.
''' </summary>
Public Class SPR_VAL_OPR_OTCHET
    Inherits ReportClass

    ''' <summary>
    ''' The constructor is empty; loading is left to ReportClass, which uses ResourceName.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Writes are swallowed by the empty setter, so the name is fixed.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "SPR_VAL_OPR_OTCHET.rpt"
        End Get
        Set(ByVal value As String)
            ' do nothing
        End Set
    End Property

    ''' <summary>
    ''' Here USER_ID sits at index 0 and RESIDENT_ID at 1, the same order as SPR_RUB_OTCHET; fields
    ''' are looked up by position, so the .rpt's parameter order must match.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public ReadOnly Property Parameter_USER_ID() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(0)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public ReadOnly Property Parameter_RESIDENT_ID() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(1)
        End Get
    End Property
End Class
End Namespace
