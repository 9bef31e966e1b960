Imports CrystalDecisions.CrystalReports.Engine
Imports System.ComponentModel


Namespace VELVATIX
''' <summary>
''' Typed report class for SPR_CONFIRM_STREAM_PORT.rpt: the parameters and sections Print_SPR_CONFIRM_STREAM sets.
''' </summary>
Public Class SPR_CONFIRM_STREAM_PORT
    Inherits ReportClass

    ''' <summary>
    ''' Empty constructor. The base ReportClass constructor runs implicitly, and the report file is
    ''' identified only by ResourceName.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' The base class resolves the embedded report by this fixed name. Assignments go to the empty
    ''' setter and are lost, so renaming the .rpt means changing this literal.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "SPR_CONFIRM_STREAM_PORT.rpt"
        End Get
        Set(ByVal value As String)
            ' do nothing
        End Set
    End Property

    ''' <summary>
    ''' Hidden from the property grid and from designer-generated code. The property returns a
    ''' report parameter by its zero-based position.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public ReadOnly Property Parameter_RESIDENT_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 0, the first parameter. RESIDENT_ID must stay first in this .rpt.
            Return Me.DataDefinition.ParameterFields(0)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public ReadOnly Property Parameter_BANK_ID() As CrystalDecisions.Shared.IParameterField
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

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public ReadOnly Property Parameter_D_PRED_C() As CrystalDecisions.Shared.IParameterField
        Get
            ' D_PRED_C and D_PRED_PO sit at indexes 3 and 4. Swapping them in the report would
            ' swap what these two properties return.
            Return Me.DataDefinition.ParameterFields(3)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public ReadOnly Property Parameter_D_PRED_PO() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(4)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public ReadOnly Property Parameter_D_DOC_C() As CrystalDecisions.Shared.IParameterField
        Get
            ' D_DOC_C and D_DOC_PO take indexes 5 and 6, following the same C-then-PO order as the
            ' D_PRED_ pair.
            Return Me.DataDefinition.ParameterFields(5)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public ReadOnly Property Parameter_D_DOC_PO() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(6)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public ReadOnly Property Parameter_FLAG_PROJECT() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 7, the eighth parameter.
            Return Me.DataDefinition.ParameterFields(7)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public ReadOnly Property Parameter_PRIZ_138() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 8 is the highest parameter index used, so the report must declare nine or more
            ' parameter fields for all accessors here to resolve.
            Return Me.DataDefinition.ParameterFields(8)
        End Get
    End Property

    ''' <summary>
    ''' This property returns a layout section of the report rather than a parameter field.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public ReadOnly Property Section20() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Sections is zero-based, so Section20 maps to index 19. The layout needs at least
            ' twenty sections, and adding one earlier in the report shifts what this returns.
            Return Me.ReportDefinition.Sections(19)
        End Get
    End Property
End Class
End Namespace
