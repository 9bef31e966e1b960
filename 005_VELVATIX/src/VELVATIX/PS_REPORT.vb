' Exposes a Crystal Reports layout as a typed class. The layout comes from the embedded
' PS_REPORT.rpt resource, and read-only properties return its 15 sections and 21 parameter fields
' by position in the loaded definition. A companion component implements ICachedReport, so a
' report viewer or cache can ask it for fresh PS_REPORT instances; it passes its own Site to each
' one. Every accessor uses a numeric index and never a name, so the .rpt file and these indexes
' must change together. The caching settings are fixed values, and their setters discard anything
' assigned to them.
Namespace VELVATIX
''' <summary>
''' Summary description for PS_REPORT.
''' </summary>
'''

Public Class PS_REPORT
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    ''' <summary>
    ''' Takes no arguments and does no report-specific work. The instance is tied to its layout only
    ''' through the ResourceName override below, not through anything set here.
    ''' </summary>
    Public Sub New()
        ' VB requires the base constructor call to be the first statement. ReportClass receives no
        ' arguments, so all setup that belongs to this report depends on the overrides that
        ' follow.
        MyBase.New()
    End Sub
#Region " Crystal Reports Designer Generated Code "

    ''' <summary>
    ''' Tells the base ReportClass which embedded report resource backs this class. The setter
    ''' throws its value away, so assigning another name at runtime changes nothing. To point the
    ''' class at a different .rpt, change this returned string and the embedded resource together.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            ' The string must match the embedded resource name exactly, including the .rpt
            ' extension. A mismatch does not show at compile time; it only appears when the base
            ' class tries to load the layout.
            Return "PS_REPORT.rpt"
        End Get
        Set(ByVal Value As String)
            'do nothing
        End Set
    End Property

#End Region

#Region "Report Sections "
    ''' <summary>
    ''' Section Section1
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Sections are read by their position in ReportDefinition.Sections, never by name. The
            ' numbers in the property names do not follow index order: Section1 is at 0, but
            ' Section7 is at 1 and Section4 is at 2. The order is whatever the .rpt file stores.
            ' The attributes on each accessor hide it from the property grid and stop the designer
            ' from serialising it.
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property

    ''' <summary>
    ''' Section Section7
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section7() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section7 is at index 1, directly after Section1. If a section is added to or removed
            ' from the layout, every later index shifts by one. These properties would then
            ' quietly return a different section instead of failing.
            Return Me.ReportDefinition.Sections(1)
        End Get
    End Property

    ''' <summary>
    ''' Section Section4
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section4() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section4 is at index 2. For example, the section named 4 is not Sections(4); that
            ' position holds Section11, further down.
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property

    ''' <summary>
    ''' Section Section9
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section9() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section9 is at index 3. Any code that changes formatting or suppression through
            ' these properties depends on this mapping matching the layout.
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property

    ''' <summary>
    ''' Section Section11
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section11() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section11 is at index 4, which is the fifth entry because the collection counts from
            ' zero.
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property

    ''' <summary>
    ''' Section Section6
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section6() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section6 is at index 5. No field in this class stores a section, so every read goes
            ' back to ReportDefinition.Sections.
            Return Me.ReportDefinition.Sections(5)
        End Get
    End Property

    ''' <summary>
    ''' Section Section2
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section2 is at index 6 even though its number is low. The index alone decides which
            ' band of the layout is returned.
            Return Me.ReportDefinition.Sections(6)
        End Get
    End Property

    ''' <summary>
    ''' Section Section3
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section3 is at index 7, directly after Section2. This is one of the few places where
            ' name order and index order agree.
            Return Me.ReportDefinition.Sections(7)
        End Get
    End Property

    ''' <summary>
    ''' Section Section12
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section12() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section12 is at index 8, between Section3 and Section8 in the stored order.
            Return Me.ReportDefinition.Sections(8)
        End Get
    End Property

    ''' <summary>
    ''' Section Section8
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section8() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section8 is at index 9, so it is the tenth section counted from one.
            Return Me.ReportDefinition.Sections(9)
        End Get
    End Property

    ''' <summary>
    ''' Section Section13
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section13() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section13 is at index 10. As with every entry, the position counted from one is the
            ' index plus one, so this is the eleventh section.
            Return Me.ReportDefinition.Sections(10)
        End Get
    End Property

    ''' <summary>
    ''' Section Section16
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section16() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section16 is at index 11, even though no section numbered 10 appears anywhere in
            ' this class.
            Return Me.ReportDefinition.Sections(11)
        End Get
    End Property

    ''' <summary>
    ''' Section Section5
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section5() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section5 is at index 12, near the end despite its low number.
            Return Me.ReportDefinition.Sections(12)
        End Get
    End Property

    ''' <summary>
    ''' Section Section14
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section14() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section14 is at index 13, second to last.
            Return Me.ReportDefinition.Sections(13)
        End Get
    End Property

    ''' <summary>
    ''' Section Section15
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section15() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section15 at index 14 is the last accessor, so the layout must hold at least 15
            ' sections for every property here to find its band.
            Return Me.ReportDefinition.Sections(14)
        End Get
    End Property
#End Region

#Region "Report Parameters"

    ''' <summary>
    ''' Parameter Parameter_RESIDENT_ID
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_RESIDENT_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Parameter fields are also read by position, from DataDefinition.ParameterFields.
            ' They come in RESIDENT_ID/PS_ID pairs: pair k sits at indexes 2k and 2k+1. The
            ' unprefixed pair is pair 0, at indexes 0 and 1, and each later pair adds a prefix to
            ' the same two names. Callers set values through these objects, so the parameter order
            ' in the .rpt must stay fixed.
            Return Me.DataDefinition.ParameterFields(0)
        End Get
    End Property

    ''' <summary>
    ''' Parameter Parameter_PS_ID
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_PS_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' PS_ID at index 1 completes pair 0. The same two base names repeat in every later
            ' pair, so the prefix is the only thing that separates the fields when they are
            ' matched by name.
            Return Me.DataDefinition.ParameterFields(1)
        End Get
    End Property

    ''' <summary>
    ''' Parameter Parameter_Информация_о_зачислениях_RESIDENT_ID
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Информация_о_зачислениях_RESIDENT_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Pair 1 starts here: RESIDENT_ID at 2 × 1 = 2.
            Return Me.DataDefinition.ParameterFields(2)
        End Get
    End Property

    ''' <summary>
    ''' Parameter Parameter_Информация_о_зачислениях_PS_ID
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Информация_о_зачислениях_PS_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' PS_ID of pair 1 is at 2 × 1 + 1 = 3. Whether this pair needs the same values as pair
            ' 0 is decided by the report; this class only returns the field objects.
            Return Me.DataDefinition.ParameterFields(3)
        End Get
    End Property

    ''' <summary>
    ''' Parameter Parameter_Зачисления_RESIDENT_ID
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Зачисления_RESIDENT_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Pair 2, RESIDENT_ID, at 2 × 2 = 4.
            Return Me.DataDefinition.ParameterFields(4)
        End Get
    End Property

    ''' <summary>
    ''' Parameter Parameter_Зачисления_PS_ID
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Зачисления_PS_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Pair 2, PS_ID, at 5.
            Return Me.DataDefinition.ParameterFields(5)
        End Get
    End Property

    ''' <summary>
    ''' Parameter Parameter_Списания_RESIDENT_ID
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Списания_RESIDENT_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Pair 3, RESIDENT_ID, at 6.
            Return Me.DataDefinition.ParameterFields(6)
        End Get
    End Property

    ''' <summary>
    ''' Parameter Parameter_Списания_PS_ID
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Списания_PS_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Pair 3, PS_ID, at 7.
            Return Me.DataDefinition.ParameterFields(7)
        End Get
    End Property

    ''' <summary>
    ''' Parameter Parameter_Информация_о_списаниях_RESIDENT_ID
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Информация_о_списаниях_RESIDENT_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Pair 4, RESIDENT_ID, at 2 × 4 = 8.
            Return Me.DataDefinition.ParameterFields(8)
        End Get
    End Property

    ''' <summary>
    ''' Parameter Parameter_Информация_о_списаниях_PS_ID
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Информация_о_списаниях_PS_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Pair 4, PS_ID, at 9.
            Return Me.DataDefinition.ParameterFields(9)
        End Get
    End Property

    ''' <summary>
    ''' Parameter Parameter_Сальдо_расчетов_RESIDENT_ID
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Сальдо_расчетов_RESIDENT_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Pair 5, RESIDENT_ID, at 2 × 5 = 10.
            Return Me.DataDefinition.ParameterFields(10)
        End Get
    End Property

    ''' <summary>
    ''' Parameter Parameter_Сальдо_расчетов_PS_ID
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Сальдо_расчетов_PS_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Pair 5, PS_ID, at 11.
            Return Me.DataDefinition.ParameterFields(11)
        End Get
    End Property

    ''' <summary>
    ''' Parameter Parameter_Подтверждающие_документы_с_кодами_01_05101114_RESIDENT_ID
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Подтверждающие_документы_с_кодами_01_05101114_RESIDENT_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Pair 6, RESIDENT_ID, at 12. The digits in this prefix are part of the field name and
            ' must be copied exactly wherever the field is matched by name.
            Return Me.DataDefinition.ParameterFields(12)
        End Get
    End Property

    ''' <summary>
    ''' Parameter Parameter_Подтверждающие_документы_с_кодами_01_05101114_PS_ID
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Подтверждающие_документы_с_кодами_01_05101114_PS_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Pair 6, PS_ID, at 13.
            Return Me.DataDefinition.ParameterFields(13)
        End Get
    End Property

    ''' <summary>
    ''' Parameter Parameter_Подтверждающие_документы_с_кодами_01020412_14_RESIDENT_ID
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Подтверждающие_документы_с_кодами_01020412_14_RESIDENT_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Pair 7, RESIDENT_ID, at 14. Its prefix differs from pair 6 only in the digit group
            ' and a trailing _14, so the two pairs are easy to mix up when matching by name.
            Return Me.DataDefinition.ParameterFields(14)
        End Get
    End Property

    ''' <summary>
    ''' Parameter Parameter_Подтверждающие_документы_с_кодами_01020412_14_PS_ID
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Подтверждающие_документы_с_кодами_01020412_14_PS_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Pair 7, PS_ID, at 15.
            Return Me.DataDefinition.ParameterFields(15)
        End Get
    End Property

    ''' <summary>
    ''' Parameter Parameter_Информация_о_подтверждающих_документах_с_кодами_01020412_14__RESIDENT_ID
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Информация_о_подтверждающих_документах_с_кодами_01020412_14__RESIDENT_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Pair 8, RESIDENT_ID, at 16. This name has a double underscore before RESIDENT_ID,
            ' and it must be kept when the field is matched by name.
            Return Me.DataDefinition.ParameterFields(16)
        End Get
    End Property

    ''' <summary>
    ''' Parameter Parameter_Информация_о_подтверждающих_документах_с_кодами_01020412_14__PS_ID
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Информация_о_подтверждающих_документах_с_кодами_01020412_14__PS_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Pair 8, PS_ID, at 17, also with the double underscore.
            Return Me.DataDefinition.ParameterFields(17)
        End Get
    End Property

    ''' <summary>
    ''' Parameter Parameter_Информация_о_подтверждающих_документах_с_кодами_01_05101114_RESIDENT_ID
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Информация_о_подтверждающих_документах_с_кодами_01_05101114_RESIDENT_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Pair 9, the last pair, at 2 × 9 = 18. Its prefix uses the same digit group as pair
            ' 6, not pair 8.
            Return Me.DataDefinition.ParameterFields(18)
        End Get
    End Property

    ''' <summary>
    ''' Parameter Parameter_Информация_о_подтверждающих_документах_с_кодами_01_05101114_PS_ID
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Информация_о_подтверждающих_документах_с_кодами_01_05101114_PS_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 19 is the last pair's PS_ID; USER_ID follows at 20. A value must
            ' be supplied for each one wherever the report requires it.
            Return Me.DataDefinition.ParameterFields(19)
        End Get
    End Property

    ''' <summary>
    ''' Parameter Parameter_USER_ID
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_USER_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' USER_ID is the only field here without a partner, so the list holds 21 entries. The
            ' credit report puts its USER_ID at index 21 instead, so the indexes of the two
            ' classes cannot be used interchangeably.
            Return Me.DataDefinition.ParameterFields(20)
        End Get
    End Property

#End Region


End Class

''' <summary>
''' This is a ICachedReport implementation for the report 'PS_REPORT'.
''' </summary>
<System.Drawing.ToolboxBitmapAttribute(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")> _
Public Class CachedPS_REPORT
    Inherits System.ComponentModel.Component
    Implements CrystalDecisions.ReportSource.ICachedReport

    ''' <summary>
    ''' IsCacheable is fixed for every instance, and the setter drops any value assigned to it.
    ''' Because the property is Overridable, a subclass is the only way to change it.
    ''' </summary>
    Public Overridable Property IsCacheable() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
        Get
            ' Always True, which marks every instance of this report as eligible for caching by
            ' whatever consumes this ICachedReport.
            Return True
        End Get
        Set(ByVal Value As Boolean)

        End Set
    End Property

    ''' <summary>
    ''' Gets or sets a value indicating how the report should determine whether to share DB logon
    ''' info at runtime.
    ''' </summary>
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
        Get
            ' Always False, so logon information is not shared across report instances. As with
            ' the other setters here, assigning a value has no effect.
            Return False
        End Get
        Set(ByVal Value As Boolean)

        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the cache timeout.
    ''' </summary>
    Public Overridable Property CacheTimeOut() As TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
        Get
            ' Uses the library's default timeout constant instead of a value of its own. The
            ' setter ignores assignments, so a different timeout requires overriding this
            ' property.
            Return CrystalDecisions.ReportSource.CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(ByVal Value As TimeSpan)
            'do nothing
        End Set
    End Property

    ''' <summary>
    ''' Create an instance of the report.
    ''' </summary>
    Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
        ' Builds a brand-new PS_REPORT on every call. The component keeps no reference to it, so
        ' each caller owns its own instance.
        Dim report As CrystalDecisions.CrystalReports.Engine.ReportDocument = New PS_REPORT()
        ' Gives the report this component's Site so both share the same container context. If the
        ' component is not sited, Site is Nothing and the report receives Nothing too.
        report.Site = Me.Site
        ' Returned as ReportDocument, the type the interface requires. Callers that want the
        ' section and parameter properties must cast it back to PS_REPORT.
        Return report
    End Function

    ''' <summary>
    ''' Invoked when the cache is being accessed and the key to be used for the output cache
    ''' needs to be generated.
    ''' </summary>
    Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.Shared.RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
        ' The key starts as Nothing and is never assigned, so the request argument is never read.
        Dim key As String = Nothing

        ' Returns Nothing for every request, so this method adds no request-specific part to the
        ' cache key. Two requests that differ only in parameter values are not told apart here.
        Return key
    End Function

End Class
End Namespace
