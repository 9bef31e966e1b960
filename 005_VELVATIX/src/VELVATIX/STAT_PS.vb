Imports CrystalDecisions.CrystalReports.Engine
Imports System.ComponentModel


Namespace VELVATIX
''' <summary>
''' Typed report class for STAT_PS.rpt: the parameters and sections Print_STAT_PS sets.
''' </summary>
Public Class STAT_PS
    Inherits ReportClass

    ''' <summary>
    ''' There is no setup beyond ReportClass, which loads the report through ResourceName.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' An assigned value is dropped; the getter always gives the same name.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "STAT_PS.rpt"
        End Get
        Set(ByVal value As String)
            ' do nothing
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public ReadOnly Property Parameter_RESIDENT_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' It has the same first two positions as STAT_ALL, RESIDENT_ID at 0 and BANK_ID at 1,
            ' so both reports take those two values the same way.
            Return Me.DataDefinition.ParameterFields(0)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public ReadOnly Property Parameter_BANK_ID() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(1)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public ReadOnly Property Parameter_FLAG_DIFF() As CrystalDecisions.Shared.IParameterField
        Get
            ' FLAG_DIFF is the third field, index 2, which STAT_ALL does not have; the report must
            ' declare it after the other two.
            Return Me.DataDefinition.ParameterFields(2)
        End Get
    End Property
End Class
End Namespace
