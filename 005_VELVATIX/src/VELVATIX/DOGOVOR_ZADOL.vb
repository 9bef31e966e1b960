' Gives typed access to the embedded DOGOVOR_ZADOL.rpt report. The base ReportClass loads the
' definition from the resource named by ResourceName, and each property returns a section or
' parameter field of that loaded definition by fixed position. Eleven section accessors cover
' Sections indices 0 to 10. No lookup is by name and nothing is validated, so every index must
' agree with the order stored in the .rpt file. CachedDOGOVOR_ZADOL constructs this class when a
' cached report is requested.
Namespace VELVATIX

    ''' <summary>
    ''' Shares its shape with DOGOVOR_SALDO_2 but not its indices, so a property with the same name
    ''' can point at a different position in each report.
    ''' </summary>
    Public Class DOGOVOR_ZADOL
        Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

        ''' <summary>
        ''' Nothing beyond the base constructor runs; the report used is fixed entirely by
        ''' ResourceName.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' ReportClass looks up this resource name to load the report layout, so the string has to
        ''' match the embedded .rpt exactly. The empty setter discards any assignment.
        ''' </summary>
        Public Overrides Property ResourceName() As String
            Get
                Return "DOGOVOR_ZADOL.rpt"
            End Get
            Set(ByVal value As String)
                ' Do nothing
            End Set
        End Property

#Region "Section Controls"
        ''' <summary>
        ''' Each section accessor is a live lookup by zero-based position into
        ''' ReportDefinition.Sections. The attributes hide it from the property grid and stop the
        ''' designer from serializing it, so it is reached only from code.
        ''' </summary>
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Section1() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                Return Me.ReportDefinition.Sections(0)
            End Get
        End Property


        ''' <summary>
        ''' Section11 is the second section here (index 1), whereas in DOGOVOR_SALDO_2 Section11 is
        ''' at index 3, so the same property name does not imply the same section.
        ''' </summary>
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Section11() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                Return Me.ReportDefinition.Sections(1)
            End Get
        End Property


        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Section2() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                Return Me.ReportDefinition.Sections(2)
            End Get
        End Property


        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Section6() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                Return Me.ReportDefinition.Sections(3)
            End Get
        End Property


        ''' <summary>
        ''' Section8 is at index 4 in this report but at index 2 in DOGOVOR_SALDO_2. Inserting or
        ''' removing a section in the .rpt silently moves every later accessor onto a different
        ''' section.
        ''' </summary>
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Section8() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                Return Me.ReportDefinition.Sections(4)
            End Get
        End Property


        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Section3() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                Return Me.ReportDefinition.Sections(5)
            End Get
        End Property


        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Section9() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                Return Me.ReportDefinition.Sections(6)
            End Get
        End Property


        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Section7() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                Return Me.ReportDefinition.Sections(7)
            End Get
        End Property


        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Section4() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                Return Me.ReportDefinition.Sections(8)
            End Get
        End Property


        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Section12() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                Return Me.ReportDefinition.Sections(9)
            End Get
        End Property


        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Section5() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                ' Index 10 is the highest used, so the report must contain at least eleven
                ' sections for every accessor here to resolve.
                Return Me.ReportDefinition.Sections(10)
            End Get
        End Property


#End Region

        ''' <summary>
        ''' Seven parameters, USER_ID at 0 through VID_KONTR at 6. There is no PARTNER_ID and VID_KONTR
        ''' comes last, so DOG_ID is index 2 here but 4 in DOGOVOR_SALDO_2.
        ''' </summary>
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Parameter_USER_ID() As CrystalDecisions.Shared.IParameterField
            Get
                Return Me.DataDefinition.ParameterFields(0)
            End Get
        End Property

        ''' <summary>
        ''' USER_ID and RESIDENT_ID are the only parameters at the same positions, 0 and 1, in both
        ''' reports.
        ''' </summary>
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Parameter_RESIDENT_ID() As CrystalDecisions.Shared.IParameterField
            Get
                Return Me.DataDefinition.ParameterFields(1)
            End Get
        End Property

        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Parameter_DOG_ID() As CrystalDecisions.Shared.IParameterField
            Get
                Return Me.DataDefinition.ParameterFields(2)
            End Get
        End Property

        ''' <summary>
        ''' D_END_BEG at 3 and D_END_END at 4 sit two positions lower than in DOGOVOR_SALDO_2, where
        ''' they are 5 and 6. This is because PARTNER_ID is absent here and VID_KONTR has moved to
        ''' the end.
        ''' </summary>
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Parameter_D_END_BEG() As CrystalDecisions.Shared.IParameterField
            Get
                Return Me.DataDefinition.ParameterFields(3)
            End Get
        End Property
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Parameter_D_END_END() As CrystalDecisions.Shared.IParameterField
            Get
                Return Me.DataDefinition.ParameterFields(4)
            End Get
        End Property
        ''' <summary>
        ''' D_CALC is at index 5; VID_KONTR, which Print_DOGOVOR_ZADOL sets, follows it at index
        ''' 6.
        ''' </summary>
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Parameter_D_CALC() As CrystalDecisions.Shared.IParameterField
            Get
                Return Me.DataDefinition.ParameterFields(5)
            End Get
        End Property

        ''' <summary>
        ''' ParameterFields(6) is VID_KONTR here but D_END_END in DOGOVOR_SALDO_2, so going through
        ''' this named property avoids setting the wrong parameter.
        ''' </summary>
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Parameter_VID_KONTR() As CrystalDecisions.Shared.IParameterField
            Get
                Return Me.DataDefinition.ParameterFields(6)
            End Get
        End Property


    End Class

End Namespace
