' Gives typed access to a Crystal Reports layout loaded from the embedded resource
' OPLATA_OTCHET.rpt, the report that CachedOPLATA_OTCHET creates. Every accessor reads straight
' from the base class's ReportDefinition or DataDefinition by fixed position. No field holds any
' of these results, so each call reflects the definition currently loaded. Thirteen section
' accessors cover indices 0 to 12, and thirty-seven parameter accessors cover indices 0 to 36.
' Because lookup is by position, the accessors stay correct only while the .rpt keeps its sections
' and parameters in the same order and count.
Option Strict Off
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System
Imports System.ComponentModel

Namespace VELVATIX
''' <summary>
''' Derives from ReportClass, which does the loading and rendering; this subclass adds only the
''' resource name and the positional shortcuts.
''' </summary>
Public Class OPLATA_OTCHET
    Inherits ReportClass

    ''' <summary>
    ''' Calls only the base constructor; the report content is identified through ResourceName
    ''' rather than by anything set here.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The base class uses this name to find the .rpt stored as an embedded resource, so it must
    ''' match that resource's name in the built assembly. The setter discards the assigned value, so
    ''' the name cannot be redirected at run time.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "OPLATA_OTCHET.rpt"
        End Get
        Set(ByVal value As String)
            ' Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Both attributes keep these shortcut properties out of the property grid and stop the
    ''' designer from writing them into generated code, since they only read the loaded definition
    ''' and hold no state of their own. Section1 returns index 0.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property

    ''' <summary>
    ''' Index 1; Section1 and Section2 are the only section accessors whose number is one more than
    ''' the index they read.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(1)
        End Get
    End Property

    ''' <summary>
    ''' The numbers in the section names do not follow position: Section6 is the third section,
    ''' index 2, so a name cannot be used to work out which index an accessor reads.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section6() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property

    ''' <summary>
    ''' Index 3, the fourth section; going by the name, Section8 would point at index 7, which
    ''' Section3 actually reads.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section8() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property

    ''' <summary>
    ''' Index 4. Each section accessor goes through ReportDefinition.Sections on every call, so it
    ''' returns whatever the loaded layout holds at that position.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section14() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property

    ''' <summary>
    ''' Index 5; Section14, Section16 and Section17 read the three consecutive positions 4 to 6
    ''' despite the gaps in their numbering.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section16() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(5)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section17() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(6)
        End Get
    End Property

    ''' <summary>
    ''' Index 7, the eighth section, although its name carries the lowest number after Section1 and
    ''' Section2.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(7)
        End Get
    End Property

    ''' <summary>
    ''' Index 8, between Section3 and Section9.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section15() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(8)
        End Get
    End Property

    ''' <summary>
    ''' Index 9, the one section accessor whose name number equals its index.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section9() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(9)
        End Get
    End Property

    ''' <summary>
    ''' Index 10; Section7, Section4 and Section5 take the last three positions, 10 to 12, in that
    ''' order.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section7() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(10)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section4() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(11)
        End Get
    End Property

    ''' <summary>
    ''' Index 12, the last section accessor, so the loaded layout must hold at least 13 sections for
    ''' all of them to resolve; with fewer, reading the higher accessors fails.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section5() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(12)
        End Get
    End Property

    ''' <summary>
    ''' Parameters 0 to 16 carry the unprefixed names. The same 17 names repeat at 17 to 33 with the
    ''' Итоги_по_списку_платежей_ prefix. TYPE_DOG, DOG_ID and BANK_ID follow unprefixed at 34 to 36.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_USER_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Reads position 0 of DataDefinition.ParameterFields, so it yields whichever parameter
            ' the .rpt lists first. If the layout's parameters are renamed or reordered without
            ' these indices being updated, callers receive a different field under this name.
            Return Me.DataDefinition.ParameterFields(0)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_RESIDENT_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 1, directly after USER_ID.
            Return Me.DataDefinition.ParameterFields(1)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_PS_ID() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(2)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_DIRECTION() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(3)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_VALP() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 4; its prefixed counterpart sits 17 positions later, at 4 + 17 = 21.
            Return Me.DataDefinition.ParameterFields(4)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_KODOP_S() As CrystalDecisions.Shared.IParameterField
        Get
            ' KODOP_S at 5 and KODOP_PO at 6 form an adjacent pair; the same _S then _PO order
            ' repeats for NPP at 9 and 10 and for D_REFER at 11 and 12.
            Return Me.DataDefinition.ParameterFields(5)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_KODOP_PO() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(6)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_TYPE_35() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 7, with TYPE_99010 immediately after at 8.
            Return Me.DataDefinition.ParameterFields(7)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_TYPE_99010() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(8)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_NPP_S() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(9)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_NPP_PO() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(10)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_D_REFER_S() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(11)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_D_REFER_PO() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(12)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_KODS() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 13; KODS and KODS_IN_BANK sit next to each other at 13 and 14.
            Return Me.DataDefinition.ParameterFields(13)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_KODS_IN_BANK() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(14)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_FLAG_BANK() As CrystalDecisions.Shared.IParameterField
        Get
            ' FLAG_BANK at 15 and FLAG_PS at 16 close the unprefixed block, whose last position is
            ' 16.
            Return Me.DataDefinition.ParameterFields(15)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_FLAG_PS() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(16)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Итоги_по_списку_платежей_USER_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 17, the first prefixed parameter. Each prefixed accessor's index is its
            ' unprefixed twin's index plus 17, so USER_ID at 0 maps to 0 + 17 = 17 here.
            Return Me.DataDefinition.ParameterFields(17)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Итоги_по_списку_платежей_RESIDENT_ID() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(18)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Итоги_по_списку_платежей_PS_ID() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(19)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Итоги_по_списку_платежей_DIRECTION() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(20)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Итоги_по_списку_платежей_VALP() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(21)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Итоги_по_списку_платежей_KODOP_S() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(22)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Итоги_по_списку_платежей_KODOP_PO() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 23, which is KODOP_PO's 6 plus 17.
            Return Me.DataDefinition.ParameterFields(23)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Итоги_по_списку_платежей_TYPE_35() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(24)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Итоги_по_списку_платежей_TYPE_99010() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(25)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Итоги_по_списку_платежей_NPP_S() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 26, which is NPP_S's 9 plus 17.
            Return Me.DataDefinition.ParameterFields(26)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Итоги_по_списку_платежей_NPP_PO() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(27)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Итоги_по_списку_платежей_D_REFER_S() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(28)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Итоги_по_списку_платежей_D_REFER_PO() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(29)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Итоги_по_списку_платежей_KODS() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 30, the twin of KODS at 13.
            Return Me.DataDefinition.ParameterFields(30)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Итоги_по_списку_платежей_KODS_IN_BANK() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(31)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Итоги_по_списку_платежей_FLAG_BANK() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 32, the prefixed twin of FLAG_BANK at 15.
            Return Me.DataDefinition.ParameterFields(32)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Итоги_по_списку_платежей_FLAG_PS() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 33 is the last of the prefixed block.
            Return Me.DataDefinition.ParameterFields(33)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_TYPE_DOG() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 34, directly after the prefixed block ends at 33. TYPE_DOG, DOG_ID and BANK_ID
            ' have no prefixed twins among these accessors, so the plus-17 pairing does not apply
            ' to them.
            Return Me.DataDefinition.ParameterFields(34)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_DOG_ID() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(35)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_BANK_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 36, the last parameter accessor, so the layout must define at least 37
            ' parameters for every accessor here to resolve.
            Return Me.DataDefinition.ParameterFields(36)
        End Get
    End Property
End Class
End Namespace
