Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System
Imports System.ComponentModel


Namespace VELVATIX
''' <summary>
''' Typed wrapper over the report stored as the embedded resource VBK_1_138I.rpt. Every section and
''' parameter property below reads from the loaded definition by position, so the order of items
''' inside the .rpt is part of this class's contract.
''' </summary>
Public Class VBK_1_138I
    Inherits ReportClass

    ''' <summary>
    ''' Only calls the base constructor; the layout is located through ResourceName below.
    ''' </summary>
    Public Sub New()
        ' Exposes an embedded Crystal Reports layout as a ReportClass subclass whose sections and
        ' parameter fields can be reached through named, typed properties. The overridden
        ' ResourceName gives the base class the fixed name it uses to find the layout, and the
        ' constructor adds nothing to the base one. Every other member is a read-only getter that
        ' indexes into ReportDefinition.Sections or DataDefinition.ParameterFields when it is
        ' read. The class holds no fields of its own, so each result depends only on what sits at
        ' that position in the loaded definition. Section getters cover slots 0 to 37 and
        ' parameter getters cover slots 0 to 24.
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The setter is empty, so assigning a different name has no effect and the report always
    ''' resolves to VBK_1_138I.rpt.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            ' The resource name must match the .rpt embedded in this assembly, or the report
            ' cannot be loaded.
            Return "VBK_1_138I.rpt"
        End Get
        Set
        End Set
    End Property

    ''' <summary>
    ''' Section names do not follow their positions: Section14 is index 0 and Section5 is index 37,
    ''' so the layout has 38 sections. Adding, removing or reordering sections in the .rpt shifts
    ''' these indices. Each property then returns a different section, or throws when its index is
    ''' past the end.
    ''' </summary>
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section14() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Index 0 is the first section in the definition's own order, whatever the number in
            ' the property name.
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property

    ''' <summary>
    ''' Like every section property here, this is hidden from the property grid and from designer
    ''' serialization, because its value is read live from the loaded report and is not stored
    ''' state.
    ''' </summary>
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section21() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' The lookup runs each time the property is read, and this class keeps no reference to
            ' the result, so it reports slot 1 as the definition holds it at that moment.
            Return Me.ReportDefinition.Sections(1)
        End Get
    End Property

    ''' <summary>
    ''' Section13 maps to index 2, while Section14 is at index 0. If a section were inserted at the
    ''' front of the .rpt, Section13 would return what Section21 returns today, because the old slot
    ''' 1 moves to 2.
    ''' </summary>
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section13() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property

    ''' <summary>
    ''' The Browsable and DesignerSerializationVisibility attributes only change how designers and
    ''' serializers treat the property. They play no part in the lookup, so the section returned
    ''' does not depend on them.
    ''' </summary>
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section37() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section37 is index 3 and Section38 is index 5, so names that differ by one are not
            ' neighbours in the layout. Code that walks these properties in name order visits
            ' sections out of sequence.
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section8() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' The numbers in the section names run from 1 to 28 and from 37 to 46, and 29 to 36
            ' are absent. The largest name, Section46, is therefore no guide to the 38 sections
            ' actually present.
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section38() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Worked example: removing the section at index 3 from the .rpt would make Section38,
            ' at index 5, return what Section10 returns now. Section5 at index 37 would then run
            ' past the last of the 37 remaining sections.
            Return Me.ReportDefinition.Sections(5)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section10() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section10 reads slot 6 and Section16 reads slot 7. Their names share no order with
            ' their positions, so always match a property to its section by the index in its
            ' getter.
            Return Me.ReportDefinition.Sections(6)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section16() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(7)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section18() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(8)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section15() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(9)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section6() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(10)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section1 maps to index 11 and Section2 to index 29, so even the lowest names are far
            ' apart. Finding the property for a given slot means reading the indices, not counting
            ' names.
            Return Me.ReportDefinition.Sections(11)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section11() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(12)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section9() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(13)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section40() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Indices are zero-based in every getter here, so index 14 is the fifteenth section of
            ' the definition.
            Return Me.ReportDefinition.Sections(14)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section23() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(15)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section41() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(16)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section25() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(17)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section20() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(18)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section3 is index 19; the digits in a name never give its position.
            Return Me.ReportDefinition.Sections(19)
        End Get
    End Property

    ''' <summary>
    ''' Section3 and Section4 are one of the few name pairs that are also adjacent in position, at
    ''' 19 and 20.
    ''' </summary>
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section4() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(20)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section12() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(21)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section24() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section24 at 22 is followed by Section27 and Section28 at 23 and 24. Section25 and
            ' Section26 sit far away, at 17 and 33.
            Return Me.ReportDefinition.Sections(22)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section27() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(23)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section28() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(24)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section39() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section39 at 25 is followed by Section42 at 26. The names 37 to 46 are therefore
            ' spread across indices 3, 5, 14, 16, 25 to 28, and 34 to 35.
            Return Me.ReportDefinition.Sections(25)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section42() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(26)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section43() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section42, Section43 and Section44 hold 26, 27 and 28 in name order. Section27 and
            ' Section28 at 23 and 24, and Section45 and Section46 at 34 and 35, are the other runs
            ' where name and position agree.
            Return Me.ReportDefinition.Sections(27)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section44() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(28)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section2 at 29 follows the 26-to-28 run and comes before Section7 at 30. Inserting a
            ' section anywhere before index 29 moves this getter onto a different section.
            Return Me.ReportDefinition.Sections(29)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section7() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(30)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section17() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(31)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section22() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(32)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section26() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(33)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section45() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(34)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section46() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(35)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section19() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section19 at 36 is the second-to-last slot read here. A section appended to the .rpt
            ' would take index 38, which no property in this class reads, so it stays reachable
            ' only through the Sections collection itself.
            Return Me.ReportDefinition.Sections(36)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section5() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Index 37 is the last section this class exposes. A layout with fewer sections makes
            ' this getter throw.
            Return Me.ReportDefinition.Sections(37)
        End Get
    End Property

    ''' <summary>
    ''' Parameter properties are also positional: indices 0 to 24 expect exactly 25 parameter fields
    ''' in this order. Renaming a field in the .rpt keeps these getters working, but inserting or
    ''' removing one shifts every later index.
    ''' </summary>
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_PRINT_GR31_N_DOPSOGL() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 0 is the only parameter outside the RESIDENT_ID and PS_ID pattern.
            Return Me.DataDefinition.ParameterFields(0)
        End Get
    End Property

    ''' <summary>
    ''' Each parameter getter returns the field object from the data definition, not its current
    ''' value. The property type is the IParameterField interface from CrystalDecisions.Shared.
    ''' </summary>
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_RESIDENT_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Indices 1 and 2 are the main report's RESIDENT_ID and PS_ID. The same two names
            ' recur at later indices under each subreport prefix, so a field cannot be told apart
            ' by its bare name alone.
            Return Me.DataDefinition.ParameterFields(1)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_PS_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Every PS_ID in this class sits exactly one slot after its group's RESIDENT_ID: 1 and
            ' 2 here, then 3 and 4, 14 and 15, and 18 and 19. Keeping that adjacency is what lets
            ' each pair be located from its RESIDENT_ID slot.
            Return Me.DataDefinition.ParameterFields(2)
        End Get
    End Property

    ''' <summary>
    ''' From index 3 on, parameters come in RESIDENT_ID and PS_ID pairs, one pair for each prefixed
    ''' group. Each pair is a separate slot, so a value meant for every group has to be set on each
    ''' slot.
    ''' </summary>
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_2_Реквизиты_нерезидента_нерезидентов_RESIDENT_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' The 2_ group begins at index 3 because the print flag at 0 and the main pair at 1
            ' and 2 come first.
            Return Me.DataDefinition.ParameterFields(3)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_2_Реквизиты_нерезидента_нерезидентов_PS_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' This PS_ID is at slot 4. Setting Parameter_PS_ID at slot 2 does nothing to this slot
            ' through this class, since each getter reads only its own index.
            Return Me.DataDefinition.ParameterFields(4)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_4_Сведения_об_оформлении_о_переводе_и_закрытии_паспорта_сделки_RESIDENT_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' The numeric prefixes on the groups run 2, 4, 5 with no 3_ group. The digit does not
            ' give a slot: the 4_ pair at 5 and 6 follows the 2_ pair directly.
            Return Me.DataDefinition.ParameterFields(5)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_4_Сведения_об_оформлении_о_переводе_и_закрытии_паспорта_сделки_PS_ID() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(6)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_5_Сведения_о_переоформлении_паспорта_сделки_RESIDENT_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Before Раздел_V, a group's RESIDENT_ID slot is 1 + 2k, counting the main pair as k =
            ' 0. For the 5_ group k = 3, giving 7, which matches this getter.
            Return Me.DataDefinition.ParameterFields(7)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_5_Сведения_о_переоформлении_паспорта_сделки_PS_ID() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(8)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Раздел_II_RESIDENT_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Worked check of the 1 + 2k rule: Раздел_II is the fifth pair, so k = 4 and 1 + 8 =
            ' 9, the index read here. Its PS_ID is then 10.
            Return Me.DataDefinition.ParameterFields(9)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Раздел_II_PS_ID() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(10)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Раздел_III_RESIDENT_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Раздел_III is the last group laid out as a plain pair. Its PS_ID at 12 is followed
            ' directly by Раздел_V_USER_ID at 13.
            Return Me.DataDefinition.ParameterFields(11)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Раздел_III_PS_ID() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(12)
        End Get
    End Property

    ''' <summary>
    ''' USER_ID appears only in the Раздел_V group. It sits before that group's RESIDENT_ID, so this
    ''' group takes three slots (13 to 15) instead of two.
    ''' </summary>
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Раздел_V_USER_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Worked example: if USER_ID were removed from the .rpt, index 13 would hold
            ' Раздел_V's RESIDENT_ID, and Parameter_Раздел_V_PS_ID at 15 would return
            ' Подраздел_IVI__RESIDENT_ID. Parameter_PRINT_NPAGE at 24 would then be past the end
            ' of the 24 remaining fields.
            Return Me.DataDefinition.ParameterFields(13)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Раздел_V_RESIDENT_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Before this group, RESIDENT_ID slots are odd (1, 3, 5, 7, 9, 11) and PS_ID slots
            ' even. The extra USER_ID flips that, putting RESIDENT_ID at 14, 16 and 18, so a rule
            ' based on parity picks the wrong field from index 13 on.
            Return Me.DataDefinition.ParameterFields(14)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Раздел_V_PS_ID() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(15)
        End Get
    End Property

    ''' <summary>
    ''' The double underscore in the Подраздел_ names is part of the name and must stay as written.
    ''' </summary>
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Подраздел_IVI__RESIDENT_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' The 1 + 2k rule no longer holds here. Подраздел_IVI_ is k = 7, which would give 15,
            ' but the USER_ID slot pushes it to 16.
            Return Me.DataDefinition.ParameterFields(16)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Подраздел_IVI__PS_ID() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(17)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Подраздел_IVII__RESIDENT_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Подраздел_IVII_ is k = 8, which the plain rule puts at 17. With the USER_ID offset
            ' it is 18, and its PS_ID at 19 is the last group slot.
            Return Me.DataDefinition.ParameterFields(18)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Подраздел_IVII__PS_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 19 is the last pair's PS_ID. FIO, DOL, DATE, PRINT_NPS and PRINT_NPAGE follow at
            ' 20 to 24.
            Return Me.DataDefinition.ParameterFields(19)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_FIO() As CrystalDecisions.Shared.IParameterField
        Get
            ' FIO opens the five trailing fields at 20 to 24, none of which belongs to a prefixed
            ' group. Each is a single slot with no pair partner.
            Return Me.DataDefinition.ParameterFields(20)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_DOL() As CrystalDecisions.Shared.IParameterField
        Get
            ' Worked example: if another RESIDENT_ID and PS_ID pair were inserted ahead of FIO,
            ' Parameter_FIO at 20 would return the new RESIDENT_ID, and Parameter_PRINT_NPAGE at
            ' 24 would return the field DATE holds now.
            Return Me.DataDefinition.ParameterFields(21)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_DATE() As CrystalDecisions.Shared.IParameterField
        Get
            ' DATE is read from slot 22. The getter puts no type or range on the field; whatever
            ' the .rpt declares for that slot is what callers receive.
            Return Me.DataDefinition.ParameterFields(22)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_PRINT_NPS() As CrystalDecisions.Shared.IParameterField
        Get
            ' PRINT_NPS at 23 and PRINT_NPAGE at 24 close the list, in the same order as they are
            ' declared in the definition.
            Return Me.DataDefinition.ParameterFields(23)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_PRINT_NPAGE() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 24 is the last slot, which equals the field count minus one when the
            ' definition has the expected 25 fields. With fewer fields this lookup fails, and with
            ' more, the extra fields are reachable only through ParameterFields.
            Return Me.DataDefinition.ParameterFields(24)
        End Get
    End Property


End Class
End Namespace
