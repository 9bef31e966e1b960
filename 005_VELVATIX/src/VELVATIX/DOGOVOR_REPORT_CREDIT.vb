Imports CrystalDecisions.CrystalReports.Engine
Imports System.ComponentModel


Namespace VELVATIX
''' <summary>
''' Typed report class for DOGOVOR_REPORT_CREDIT.rpt: the parameters and sections Print_DOGOVOR_Credit_General_Info sets.
''' </summary>
Public Class DOGOVOR_REPORT_CREDIT
    Inherits ReportClass

    ''' <summary>
    ''' Adds nothing to the ReportClass base constructor.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' The name is always DOGOVOR_REPORT_CREDIT.rpt; the setter ignores its value.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "DOGOVOR_REPORT_CREDIT.rpt"
        End Get
        Set(ByVal value As String)
            ' do nothing
        End Set
    End Property

    ''' <summary>
    ''' This report has no USER_ID, so RESIDENT_ID takes position 0 and each later parameter is one
    ''' lower than in DOGOVOR_REPORT. The attributes hide these properties from the designer.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public ReadOnly Property Parameter_RESIDENT_ID() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(0)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public ReadOnly Property Parameter_DOG_ID() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(1)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public ReadOnly Property Parameter_DOG_NPP() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(2)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public ReadOnly Property Parameter_VID_KONTR() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(3)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public ReadOnly Property Parameter_D_CALC() As CrystalDecisions.Shared.IParameterField
        Get
            ' D_CALC is the last of five parameters, at 4.
            Return Me.DataDefinition.ParameterFields(4)
        End Get
    End Property
End Class
End Namespace
