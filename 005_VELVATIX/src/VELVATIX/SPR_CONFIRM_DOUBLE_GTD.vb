Imports CrystalDecisions.CrystalReports.Engine
Imports System.ComponentModel


Namespace VELVATIX
''' <summary>
''' Typed report class for SPR_CONFIRM_DOUBLE_GTD.rpt: the parameters and sections Print_SPR_CONFIRM_DOUBLE_GTD sets.
''' </summary>
Public Class SPR_CONFIRM_DOUBLE_GTD
    Inherits ReportClass

    ''' <summary>
    ''' Empty constructor. The base ReportClass constructor runs implicitly, and ResourceName is the
    ''' only link to the report file.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' The base class resolves the embedded report under this fixed name. The empty setter throws
    ''' away assignments, so renaming the .rpt means editing this string.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "SPR_CONFIRM_DOUBLE_GTD.rpt"
        End Get
        Set(ByVal value As String)
            ' do nothing
        End Set
    End Property

    ''' <summary>
    ''' Hidden from the property grid and from designer serialization. The property looks up a
    ''' report parameter by position.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public ReadOnly Property Parameter_USER_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Zero-based index 0, the first parameter, which has to stay USER_ID in the .rpt.
            Return Me.DataDefinition.ParameterFields(0)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public ReadOnly Property Parameter_RESIDENT_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 1, the second parameter.
            Return Me.DataDefinition.ParameterFields(1)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public ReadOnly Property Parameter_PS_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 2, the third parameter.
            Return Me.DataDefinition.ParameterFields(2)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public ReadOnly Property Parameter_FLAG_KODD() As CrystalDecisions.Shared.IParameterField
        Get
            ' The four FLAG_ properties occupy indexes 3 through 6 in the order they appear here.
            ' Reordering them in the .rpt makes each property return a different flag.
            Return Me.DataDefinition.ParameterFields(3)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public ReadOnly Property Parameter_FLAG_SUMK() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(4)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public ReadOnly Property Parameter_FLAG_D_DOC() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 5, the sixth parameter.
            Return Me.DataDefinition.ParameterFields(5)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public ReadOnly Property Parameter_FLAG_DIF_PS() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 6 is the highest used, so the report must declare at least seven parameter
            ' fields for every accessor to resolve.
            Return Me.DataDefinition.ParameterFields(6)
        End Get
    End Property
End Class
End Namespace
