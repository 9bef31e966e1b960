Option Strict Off
Option Explicit On

Namespace VELVATIX
''' <summary>
''' Typed wrapper over the report embedded as PS_Credit_138I.rpt. Every section and parameter
''' property below finds its target by position, so the indexes must be kept in step with the layout
''' of that .rpt file whenever it is edited.
''' </summary>
Public Class PS_Credit_138I
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    ''' <summary>
    ''' Constructs the wrapper with no setup of its own. Sections and parameters are resolved later,
    ''' on each property read, from whatever layout the base class loads through ResourceName.
    ''' </summary>
    Public Sub New()
        ' The parameterless base constructor is the only initialization. Nothing here reads
        ' ReportDefinition or DataDefinition, so no section or parameter index is checked when the
        ' object is created.
        MyBase.New
    End Sub

    ''' <summary>
    ''' Assignments are ignored, so this wrapper always loads the same embedded layout whatever a
    ''' caller sets.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            ' The engine loads the layout by this resource name. It has to match the embedded .rpt
            ' file name exactly, so renaming the file without changing this string breaks loading.
            Return "PS_Credit_138I.rpt"
        End Get
        Set
            'Do nothing
        End Set
    End Property

    ''' <summary>
    ''' These two attributes keep each property out of the property grid and out of
    ''' designer-generated code. No section or parameter reference is ever serialized into a form.
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section14() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' The property names do not follow index order. Section14 is the first section (index
            ' 0) and Section21 the second, so look sections up by index, not by the number in the
            ' name.
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property

    ''' <summary>
    ''' The attribute order differs from property to property but has no effect. Every pair hides
    ''' the property in the same way as on Section14.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.BrowsableAttribute(false)> _
    Public ReadOnly Property Section21() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Index 1 is the second section. If a section were inserted at the front of the
            ' layout, this property would return the one Section14 returns today, and every later
            ' property would shift by one in the same way.
            Return Me.ReportDefinition.Sections(1)
        End Get
    End Property

    ''' <summary>
    ''' Section13 is the third section, not the thirteenth.
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section13() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' The collection is read again on every call, so the result reflects the layout loaded
            ' at that moment rather than a value captured at construction.
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property

    ''' <summary>
    ''' Section8 comes fourth in the layout despite its lower number.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.BrowsableAttribute(false)> _
    Public ReadOnly Property Section8() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Index 3. Counting from zero, the property at index n addresses the section at
            ' position n+1.
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property

    ''' <summary>
    ''' Section10 follows Section8 directly, at index 4.
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section10() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Index 4, the fifth section.
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property

    ''' <summary>
    ''' Section16 sits at index 5, so its name is eleven above its index.
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section16() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Index 5. There is no bounds check here, so a layout with too few sections only shows
            ' up when this getter runs.
            Return Me.ReportDefinition.Sections(5)
        End Get
    End Property

    ''' <summary>
    ''' Section18 is the seventh section.
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section18() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Index 6.
            Return Me.ReportDefinition.Sections(6)
        End Get
    End Property

    ''' <summary>
    ''' Section15 is placed after Section18 in the layout even though its number is lower.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.BrowsableAttribute(false)> _
    Public ReadOnly Property Section15() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Index 7, the eighth section.
            Return Me.ReportDefinition.Sections(7)
        End Get
    End Property

    ''' <summary>
    ''' Section6 is the ninth section.
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section6() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Index 8.
            Return Me.ReportDefinition.Sections(8)
        End Get
    End Property

    ''' <summary>
    ''' Section1 is the tenth entry, so searching the layout for its first section by this name
    ''' gives the wrong one. Use Section14 for index 0.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.BrowsableAttribute(false)> _
    Public ReadOnly Property Section1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section1 sits at index 9, so its number says nothing about its place in the report.
            Return Me.ReportDefinition.Sections(9)
        End Get
    End Property

    ''' <summary>
    ''' Section11 follows Section1, at index 10.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.BrowsableAttribute(false)> _
    Public ReadOnly Property Section11() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Index 10, the eleventh section.
            Return Me.ReportDefinition.Sections(10)
        End Get
    End Property

    ''' <summary>
    ''' Section9 is the twelfth section.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.BrowsableAttribute(false)> _
    Public ReadOnly Property Section9() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Index 11.
            Return Me.ReportDefinition.Sections(11)
        End Get
    End Property

    ''' <summary>
    ''' Section17 is the thirteenth section.
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section17() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Index 12.
            Return Me.ReportDefinition.Sections(12)
        End Get
    End Property

    ''' <summary>
    ''' Section23 is the fourteenth section.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.BrowsableAttribute(false)> _
    Public ReadOnly Property Section23() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Index 13. Like every section getter, it takes no argument and keeps no state, so
            ' repeated reads give the same result until the loaded layout changes.
            Return Me.ReportDefinition.Sections(13)
        End Get
    End Property

    ''' <summary>
    ''' Section25 is the fifteenth section.
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section25() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Index 14.
            Return Me.ReportDefinition.Sections(14)
        End Get
    End Property

    ''' <summary>
    ''' Section20 is the sixteenth section, placed after Section25.
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section20() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Index 15.
            Return Me.ReportDefinition.Sections(15)
        End Get
    End Property

    ''' <summary>
    ''' Section3 is the seventeenth section.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.BrowsableAttribute(false)> _
    Public ReadOnly Property Section3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Index 16.
            Return Me.ReportDefinition.Sections(16)
        End Get
    End Property

    ''' <summary>
    ''' Section4 follows Section3 at index 17. This is one of the few places where adjacent names
    ''' are also adjacent indexes.
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section4() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Index 17, the eighteenth section.
            Return Me.ReportDefinition.Sections(17)
        End Get
    End Property

    ''' <summary>
    ''' Section26 is the nineteenth section.
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section26() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Index 18.
            Return Me.ReportDefinition.Sections(18)
        End Get
    End Property

    ''' <summary>
    ''' Section2 is the twentieth section.
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Index 19.
            Return Me.ReportDefinition.Sections(19)
        End Get
    End Property

    ''' <summary>
    ''' Section7 is the twenty-first section.
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section7() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Index 20.
            Return Me.ReportDefinition.Sections(20)
        End Get
    End Property

    ''' <summary>
    ''' Section12 is the twenty-second section.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.BrowsableAttribute(false)> _
    Public ReadOnly Property Section12() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Index 21.
            Return Me.ReportDefinition.Sections(21)
        End Get
    End Property

    ''' <summary>
    ''' Section24 is the twenty-third section.
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section24() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Index 22.
            Return Me.ReportDefinition.Sections(22)
        End Get
    End Property

    ''' <summary>
    ''' Section22 is the twenty-fourth section, placed after Section24.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.BrowsableAttribute(false)> _
    Public ReadOnly Property Section22() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Index 23.
            Return Me.ReportDefinition.Sections(23)
        End Get
    End Property

    ''' <summary>
    ''' From here through Section32, each name is its index plus three: Section27 is at 24,
    ''' Section28 at 25, and so on up to Section32 at 29.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.BrowsableAttribute(false)> _
    Public ReadOnly Property Section27() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Index 24. 24 plus 3 gives the 27 in the name.
            Return Me.ReportDefinition.Sections(24)
        End Get
    End Property

    ''' <summary>
    ''' Section28 continues the plus-three run at index 25.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.BrowsableAttribute(false)> _
    Public ReadOnly Property Section28() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Index 25.
            Return Me.ReportDefinition.Sections(25)
        End Get
    End Property

    ''' <summary>
    ''' Section29 continues the plus-three run at index 26.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.BrowsableAttribute(false)> _
    Public ReadOnly Property Section29() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Index 26.
            Return Me.ReportDefinition.Sections(26)
        End Get
    End Property

    ''' <summary>
    ''' Section30 continues the plus-three run at index 27.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.BrowsableAttribute(false)> _
    Public ReadOnly Property Section30() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Index 27.
            Return Me.ReportDefinition.Sections(27)
        End Get
    End Property

    ''' <summary>
    ''' Section31 continues the plus-three run at index 28.
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section31() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Index 28.
            Return Me.ReportDefinition.Sections(28)
        End Get
    End Property

    ''' <summary>
    ''' Section32 ends the plus-three run at index 29.
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section32() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Index 29.
            Return Me.ReportDefinition.Sections(29)
        End Get
    End Property

    ''' <summary>
    ''' Section34 comes before Section33. The pair is swapped, so index 30 belongs to the higher
    ''' number.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.BrowsableAttribute(false)> _
    Public ReadOnly Property Section34() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Index 30. The plus-three rule would give 33 here, but the name is Section34.
            Return Me.ReportDefinition.Sections(30)
        End Get
    End Property

    ''' <summary>
    ''' Section33 takes index 31, the other half of the swapped pair.
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section33() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Index 31.
            Return Me.ReportDefinition.Sections(31)
        End Get
    End Property

    ''' <summary>
    ''' Section35 resumes the plus-three pattern at index 32.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.BrowsableAttribute(false)> _
    Public ReadOnly Property Section35() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Index 32.
            Return Me.ReportDefinition.Sections(32)
        End Get
    End Property

    ''' <summary>
    ''' Section36 is at index 33, still plus three.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.BrowsableAttribute(false)> _
    Public ReadOnly Property Section36() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Index 33.
            Return Me.ReportDefinition.Sections(33)
        End Get
    End Property

    ''' <summary>
    ''' Section19 breaks the pattern again and is the thirty-fifth section.
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section19() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Index 34.
            Return Me.ReportDefinition.Sections(34)
        End Get
    End Property

    ''' <summary>
    ''' The names Section1 through Section36 are each used exactly once across the 36 section
    ''' properties. A name missing or repeated after an edit means an index was dropped or doubled.
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section5() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Index 35 is the highest used here. The layout must have at least 36 sections for
            ' every section property in this class to resolve.
            Return Me.ReportDefinition.Sections(35)
        End Get
    End Property

    ''' <summary>
    ''' Parameter properties also resolve by position in DataDefinition.ParameterFields. Adding,
    ''' removing or reordering parameters in the .rpt shifts what each of these properties returns.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.BrowsableAttribute(false)> _
    Public ReadOnly Property Parameter_PRINT_GR31_N_DOPSOGL() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 0, the first parameter field. It is the only parameter here whose name ends in
            ' none of RESIDENT_ID, PS_ID or PR_FORM2.
            Return Me.DataDefinition.ParameterFields(0)
        End Get
    End Property

    <System.ComponentModel.BrowsableAttribute(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_RESIDENT_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' RESIDENT_ID and PS_ID without a prefix are indexes 1 and 2. The prefixed variants
            ' further down are distinct entries at their own indexes, and writing through this
            ' property touches only index 1.
            Return Me.DataDefinition.ParameterFields(1)
        End Get
    End Property

    ''' <summary>
    ''' Pairs with Parameter_RESIDENT_ID. The two fields are adjacent at indexes 1 and 2.
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_PS_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 2. Setting this field leaves the prefixed PS_ID fields at indexes 4, 6, 8, 10,
            ' 12 and 15 untouched.
            Return Me.DataDefinition.ParameterFields(2)
        End Get
    End Property

    <System.ComponentModel.BrowsableAttribute(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_2_Реквизиты_нерезидента_нерезидентов_RESIDENT_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Indexes 3 through 16 repeat RESIDENT_ID and PS_ID under different prefixes. Each is
            ' a separate field, so every pair has to be filled through its own property.
            Return Me.DataDefinition.ParameterFields(3)
        End Get
    End Property

    ''' <summary>
    ''' The second half of the 2_ pair. PS_ID directly follows RESIDENT_ID, the order used by every
    ''' prefix in this class.
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_2_Реквизиты_нерезидента_нерезидентов_PS_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 4, one after its RESIDENT_ID partner at index 3.
            Return Me.DataDefinition.ParameterFields(4)
        End Get
    End Property

    ''' <summary>
    ''' The prefix blocks start at indexes 3, 5, 7, 9, 11 and 14. The jump from 11 to 14 comes from
    ''' the extra PR_FORM2 entry in the 92 block.
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_4_Сведения_об_оформлении_переводе_и_закрытии_паспорта_сделки_RESIDENT_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 5.
            Return Me.DataDefinition.ParameterFields(5)
        End Get
    End Property

    ''' <summary>
    ''' PS_ID for the 4_ prefix, right after its RESIDENT_ID.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.BrowsableAttribute(false)> _
    Public ReadOnly Property Parameter_4_Сведения_об_оформлении_переводе_и_закрытии_паспорта_сделки_PS_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 6.
            Return Me.DataDefinition.ParameterFields(6)
        End Get
    End Property

    ''' <summary>
    ''' The 5_ block starts at index 7.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.BrowsableAttribute(false)> _
    Public ReadOnly Property Parameter_5_Сведения_о_переоформлении_паспорта_сделки_RESIDENT_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 7.
            Return Me.DataDefinition.ParameterFields(7)
        End Get
    End Property

    ''' <summary>
    ''' PS_ID for the 5_ prefix.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.BrowsableAttribute(false)> _
    Public ReadOnly Property Parameter_5_Сведения_о_переоформлении_паспорта_сделки_PS_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 8.
            Return Me.DataDefinition.ParameterFields(8)
        End Get
    End Property

    ''' <summary>
    ''' The 32_ block starts at index 9. The double underscore before RESIDENT_ID is part of the
    ''' name as written.
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_32_Сведения_о_сумме_и_сроках_привлечения_предоставления_траншей_по_кредитному_договору__RESIDENT_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 9.
            Return Me.DataDefinition.ParameterFields(9)
        End Get
    End Property

    ''' <summary>
    ''' PS_ID for the 32_ prefix, also with the double underscore.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.BrowsableAttribute(false)> _
    Public ReadOnly Property Parameter_32_Сведения_о_сумме_и_сроках_привлечения_предоставления_траншей_по_кредитному_договору__PS_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 10.
            Return Me.DataDefinition.ParameterFields(10)
        End Get
    End Property

    ''' <summary>
    ''' The 92_ block starts at index 11 and is the first block with three entries.
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_92_Описание_графика_платежей_по_возврату_основного_долга_и_процентных_платежей_RESIDENT_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 11.
            Return Me.DataDefinition.ParameterFields(11)
        End Get
    End Property

    ''' <summary>
    ''' PS_ID for the 92_ prefix.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.BrowsableAttribute(false)> _
    Public ReadOnly Property Parameter_92_Описание_графика_платежей_по_возврату_основного_долга_и_процентных_платежей_PS_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 12.
            Return Me.DataDefinition.ParameterFields(12)
        End Get
    End Property

    ''' <summary>
    ''' This third entry of the 92_ block at index 13 pushes the 95_ block one place further than a
    ''' two-entry pattern would give.
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_92_Описание_графика_платежей_по_возврату_основного_долга_и_процентных_платежей_PR_FORM2() As CrystalDecisions.Shared.IParameterField
        Get
            ' PR_FORM2 appears only under the 92 and 95 prefixes, at indexes 13 and 16. There is
            ' no unprefixed PR_FORM2 entry.
            Return Me.DataDefinition.ParameterFields(13)
        End Get
    End Property

    ''' <summary>
    ''' The 95_ block starts at index 14 because index 13 is taken. Like 92_, it holds RESIDENT_ID,
    ''' PS_ID and PR_FORM2 at 14, 15 and 16.
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_95_Информация_о_привлечении_резидентом_кредита_займа_RESIDENT_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 14.
            Return Me.DataDefinition.ParameterFields(14)
        End Get
    End Property

    ''' <summary>
    ''' PS_ID for the 95_ prefix.
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_95_Информация_о_привлечении_резидентом_кредита_займа_PS_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 15.
            Return Me.DataDefinition.ParameterFields(15)
        End Get
    End Property

    ''' <summary>
    ''' Counting gives 3 unprefixed, 2 each for 2_, 4_, 5_ and 32_, and 3 each for 92_ and 95_,
    ''' which totals 17 fields.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.BrowsableAttribute(false)> _
    Public ReadOnly Property Parameter_95_Информация_о_привлечении_резидентом_кредита_займа_PR_FORM2() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 16 is the last parameter, so the layout is expected to define 17 parameter
            ' fields in exactly this order.
            Return Me.DataDefinition.ParameterFields(16)
        End Get
    End Property
End Class

''' <summary>
''' Cached counterpart for report viewers. It creates a fresh PS_Credit_138I on each request instead
''' of holding one. The toolbox icon is the report.bmp resource looked up next to ExportOptions in
''' the CrystalDecisions.Shared assembly.
''' </summary>
<System.Drawing.ToolboxBitmapAttribute(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")> _
Public Class CachedPS_Credit_138I
    Inherits System.ComponentModel.Component
    Implements CrystalDecisions.ReportSource.ICachedReport

    ''' <summary>
    ''' Creates the component without a report. No PS_Credit_138I exists until CreateReport is
    ''' called.
    ''' </summary>
    Public Sub New()
        ' Only the Component base constructor runs. The class keeps no fields, so all its
        ' behaviour comes from the property getters and the two functions.
        MyBase.New
    End Sub

    ''' <summary>
    ''' Always true. The setter ignores assignments, so caching can only be turned off by overriding
    ''' this property.
    ''' </summary>
    Public Overridable Property IsCacheable() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
        Get
            ' A constant result. A viewer that asks whether this source may be cached always gets
            ' True unless a subclass overrides the getter.
            Return true
        End Get
        Set
            'Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Always false, so database logon info is not shared. Assignments are ignored, and changing
    ''' this needs an override.
    ''' </summary>
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
        Get
            ' A constant False, returned regardless of any earlier Set.
            Return false
        End Get
        Set
            'Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Returns the library's default timeout. Assignments are ignored, so a different timeout needs
    ''' an override.
    ''' </summary>
    Public Overridable Property CacheTimeOut() As TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
        Get
            ' The timeout comes from the library constant rather than a stored field, so it is the
            ' same for every instance and every call.
            Return CrystalDecisions.ReportSource.CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set
            'Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Returns a new instance on every call. Parameter values set on one instance do not carry over
    ''' to the next.
    ''' </summary>
    Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
        ' A typed local, so Site can be set through the concrete class before the report is
        ' returned as the base type.
        Dim oRpt As PS_Credit_138I
        ' Each call builds a new report, and each one loads the same embedded layout through its
        ' overridden ResourceName.
        oRpt = New PS_Credit_138I()
        ' Hands this component's site to the report. When the component is not sited, Me.Site is
        ' Nothing and the report gets no site either.
        oRpt.Site = Me.Site
        ' Widened to ReportDocument, which ReportClass derives from, to match the ICachedReport
        ' signature.
        Return oRpt
    End Function

    ''' <summary>
    ''' The request is never read, so every request gets the same result: Nothing, with no custom
    ''' key built from its contents.
    ''' </summary>
    Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.Shared.RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
        ' Declared and then set separately. No branch ever gives this variable another value.
        Dim key As String
        ' Nothing is the only value key ever holds.
        key = Nothing
        ' Returns Nothing for every request, including a request that is itself Nothing, because
        ' request is never dereferenced.
        Return key
    End Function
End Class
End Namespace
