Imports CrystalDecisions.CrystalReports.Engine
Imports System.ComponentModel


Namespace VELVATIX
''' <summary>
''' Typed report class for Viol_117_3_14.rpt: the parameters and sections Print_Viol_117_3_14 sets.
''' </summary>
Public Class Viol_117_3_14
    Inherits ReportClass

    ''' <summary>
    ''' Empty: the base class does the setup, with the layout chosen by ResourceName.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Overrides Property ResourceName() As String
        Get
            ' Fixed layout name: the empty setter ignores assignments. ReportClass reports it as
            ' ListingName, so the listing begins "Report: Viol_117_3_14.rpt".
            Return "Viol_117_3_14.rpt"
        End Get
        Set(ByVal value As String)
            ' do nothing
        End Set
    End Property

    ''' <summary>
    ''' Parameters are reached by position in DataDefinition.ParameterFields. If the layout's
    ''' parameter order changes, these indexes must change with it, or values go to the wrong
    ''' parameter.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public ReadOnly Property Parameter_USER_ID() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(0)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public ReadOnly Property Parameter_D_BEGIN() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(1)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public ReadOnly Property Parameter_D_END() As CrystalDecisions.Shared.IParameterField
        Get
            ' D_END is the third of five. The two D_ parameters come before RESIDENT_ID here,
            ' while the Warn_ reports put RESIDENT_ID at index 1 and have no D_ pair.
            Return Me.DataDefinition.ParameterFields(2)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public ReadOnly Property Parameter_RESIDENT_ID() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(3)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public ReadOnly Property Parameter_PS_ID() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(4)
        End Get
    End Property
End Class
End Namespace
