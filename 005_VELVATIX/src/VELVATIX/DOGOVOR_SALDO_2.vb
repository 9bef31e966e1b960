' Wraps the embedded DOGOVOR_SALDO_2.rpt report definition as a strongly typed report object. The
' base ReportClass loads the layout from the resource named by ResourceName. Every property here
' just indexes into that loaded definition: thirteen section accessors read
' ReportDefinition.Sections by position, and eight parameter accessors read
' DataDefinition.ParameterFields by position. Nothing is looked up by name or checked, so each
' accessor is only as correct as the order of sections and parameters inside the .rpt file.
' CachedDOGOVOR_SALDO_2 creates instances of this class.
Namespace VELVATIX

    ''' <summary>
    ''' The class declares no fields, so all state lives in the base ReportClass. Callers fill
    ''' report parameters through the Parameter_ properties and reach layout sections through the
    ''' Section properties.
    ''' </summary>
    Public Class DOGOVOR_SALDO_2
        Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

        ''' <summary>
        ''' Adds nothing to the base constructor; which report is used is decided solely by
        ''' ResourceName.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' The base class uses this name to locate the .rpt embedded in the assembly, so renaming
        ''' the report file or its resource without changing this string breaks loading. The setter
        ''' ignores its value, so the name cannot be redirected at run time.
        ''' </summary>
        Public Overrides Property ResourceName() As String
            Get
                Return "DOGOVOR_SALDO_2.rpt"
            End Get
            Set(ByVal value As String)
                ' Do nothing
            End Set
        End Property

#Region "Section Controls"

        ''' <summary>
        ''' Sections are addressed by zero-based position, not by name, and Section1 is simply the
        ''' first section in the report's own order. The Browsable and hidden serialization
        ''' attributes keep these accessors out of the property grid and out of designer-generated
        ''' code.
        ''' </summary>
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Section1() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                Return Me.ReportDefinition.Sections(0)
            End Get
        End Property

        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Section2() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                Return Me.ReportDefinition.Sections(1)
            End Get
        End Property

        ''' <summary>
        ''' The numbers in the property names do not follow positions: Section8 is the third
        ''' section, at index 2, and Section3 sits at index 6. Adding, deleting or reordering
        ''' sections in the .rpt shifts which Section object each property returns, and no error
        ''' signals the change.
        ''' </summary>
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Section8() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                Return Me.ReportDefinition.Sections(2)
            End Get
        End Property

        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Section11() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                Return Me.ReportDefinition.Sections(3)
            End Get
        End Property

        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Section6() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                Return Me.ReportDefinition.Sections(4)
            End Get
        End Property

        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Section12() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                Return Me.ReportDefinition.Sections(5)
            End Get
        End Property

        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Section3() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                Return Me.ReportDefinition.Sections(6)
            End Get
        End Property

        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Section13() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                Return Me.ReportDefinition.Sections(7)
            End Get
        End Property

        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Section7() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                Return Me.ReportDefinition.Sections(8)
            End Get
        End Property

        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Section14() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                Return Me.ReportDefinition.Sections(9)
            End Get
        End Property

        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Section9() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                Return Me.ReportDefinition.Sections(10)
            End Get
        End Property


        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Section4() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                Return Me.ReportDefinition.Sections(11)
            End Get
        End Property


        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Section5() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                ' Index 12 is the last of the thirteen positions used here, so this accessor
                ' depends on the report holding at least thirteen sections.
                Return Me.ReportDefinition.Sections(12)
            End Get
        End Property

#End Region

        ''' <summary>
        ''' Parameters are likewise read by position in DataDefinition.ParameterFields, in the order
        ''' USER_ID, RESIDENT_ID, PARTNER_ID, VID_KONTR, DOG_ID, D_END_BEG, D_END_END, D_CALC
        ''' (indices 0 to 7). A value assigned through the wrong index lands on a different report
        ''' parameter, so this order must match the .rpt file.
        ''' </summary>
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Parameter_USER_ID() As CrystalDecisions.Shared.IParameterField
            Get
                Return Me.DataDefinition.ParameterFields(0)
            End Get
        End Property

        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Parameter_RESIDENT_ID() As CrystalDecisions.Shared.IParameterField
            Get
                Return Me.DataDefinition.ParameterFields(1)
            End Get
        End Property

        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Parameter_PARTNER_ID() As CrystalDecisions.Shared.IParameterField
            Get
                Return Me.DataDefinition.ParameterFields(2)
            End Get
        End Property

        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Parameter_VID_KONTR() As CrystalDecisions.Shared.IParameterField
            Get
                ' VID_KONTR comes fourth here, before DOG_ID. In DOGOVOR_ZADOL it is the last
                ' parameter, at index 6, so code that fills both reports cannot share index
                ' numbers.
                Return Me.DataDefinition.ParameterFields(3)
            End Get
        End Property

        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Parameter_DOG_ID() As CrystalDecisions.Shared.IParameterField
            Get
                Return Me.DataDefinition.ParameterFields(4)
            End Get
        End Property

        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Parameter_D_END_BEG() As CrystalDecisions.Shared.IParameterField
            Get
                ' D_END_BEG at index 5 and D_END_END at index 6 are separate parameters read
                ' independently, and nothing here relates their values.
                Return Me.DataDefinition.ParameterFields(5)
            End Get
        End Property
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Parameter_D_END_END() As CrystalDecisions.Shared.IParameterField
            Get
                Return Me.DataDefinition.ParameterFields(6)
            End Get
        End Property
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Parameter_D_CALC() As CrystalDecisions.Shared.IParameterField
            Get
                ' D_CALC is the final parameter, at index 7. Code that sets it on both reports
                ' must use ParameterFields(7) here but ParameterFields(5) in DOGOVOR_ZADOL, and
                ' this named property hides that difference from callers.
                Return Me.DataDefinition.ParameterFields(7)
            End Get
        End Property


    End Class

End Namespace
