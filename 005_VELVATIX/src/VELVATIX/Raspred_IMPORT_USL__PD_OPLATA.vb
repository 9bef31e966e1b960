Imports CrystalDecisions.CrystalReports.Engine
Imports System.ComponentModel


Namespace VELVATIX
''' <summary>
''' Typed report class for Raspred_IMPORT_USL__PD_OPLATA.rpt: the parameters and sections Print_Raspred_IMPORT_USL sets.
''' </summary>
Public Class Raspred_IMPORT_USL__PD_OPLATA
    Inherits ReportClass

    ''' <summary>
    ''' Empty constructor. The base ReportClass constructor is still called implicitly, and
    ''' ResourceName is the only link to the report file.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' The base class resolves the embedded report resource from this fixed name. Assignments reach
    ''' the empty setter and are discarded, so only this literal decides the file.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "Raspred_IMPORT_USL__PD_OPLATA.rpt"
        End Get
        Set(ByVal value As String)
            ' do nothing
        End Set
    End Property

    ''' <summary>
    ''' Kept out of the property grid and out of designer-generated code. The property is a
    ''' positional lookup into the report's parameters.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public ReadOnly Property Parameter_USER_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Zero-based index 0, the first parameter in the .rpt. It matches USER_ID only while
            ' that parameter keeps the first position.
            Return Me.DataDefinition.ParameterFields(0)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public ReadOnly Property Parameter_RESIDENT_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 1, the second parameter defined in the report.
            Return Me.DataDefinition.ParameterFields(1)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public ReadOnly Property Parameter_DOG_ID() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(2)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public ReadOnly Property Parameter_D_END_BEG() As CrystalDecisions.Shared.IParameterField
        Get
            ' Indexes 3 and 4 belong to D_END_BEG and D_END_END. Reordering them in the report
            ' swaps the fields these properties return.
            Return Me.DataDefinition.ParameterFields(3)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public ReadOnly Property Parameter_D_END_END() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(4)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public ReadOnly Property Parameter_OST_NOTRASPRED() As CrystalDecisions.Shared.IParameterField
        Get
            ' Because index 5 is the highest used, the report must define six or more parameter
            ' fields.
            Return Me.DataDefinition.ParameterFields(5)
        End Get
    End Property
End Class
End Namespace
