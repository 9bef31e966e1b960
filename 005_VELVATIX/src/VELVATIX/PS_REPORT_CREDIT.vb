' Wraps the embedded PS_REPORT_CREDIT.rpt layout in a typed Crystal Reports class whose properties
' return sections and parameter fields by position in the loaded definition. It exposes 18
' sections and ten RESIDENT_ID/PS_ID parameter pairs, followed by two unpaired fields, D_CALC and
' USER_ID. A companion ICachedReport component creates a new report instance on each call and
' gives it the component's Site. Its caching settings are fixed, and their setters ignore
' assignments. All indexes must be kept in step with the .rpt file by hand, because nothing checks
' names or counts when a field is read.
Namespace VELVATIX
''' <summary>
''' Summary description for PS_REPORT_CREDIT.
''' </summary>
Public Class PS_REPORT_CREDIT
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    ''' <summary>
    ''' Takes no arguments. The link to the layout comes only from the ResourceName override, so
    ''' this constructor only passes control to the base class.
    ''' </summary>
    Public Sub New()
        ' VB requires the base constructor call first. ReportClass receives nothing specific to
        ' this report here.
        MyBase.New()
    End Sub
#Region " Crystal Reports Designer Generated Code "

    ''' <summary>
    ''' Names the embedded resource the base ReportClass loads for this class. The setter discards
    ''' its value, so the class cannot be redirected to another layout at runtime; the string and
    ''' the embedded file must be changed together.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            ' Must match the embedded resource name exactly, extension included. A wrong name is
            ' only noticed when the base class tries to load the layout.
            Return "PS_REPORT_CREDIT.rpt"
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
            ' Sections are returned by index in ReportDefinition.Sections, and the name numbers
            ' are out of order. Section11 through Section15 take indexes 1 to 5, all before
            ' Section2. Adding, deleting or moving a band in the layout shifts every later index,
            ' and these properties would then return the wrong band without any error. The
            ' attributes keep each accessor out of the property grid and out of designer
            ' serialisation.
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property

    ''' <summary>
    ''' Section Section11
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section11() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section11 is at index 1, directly after Section1. For example, Sections(11) is not
            ' this band; it holds Section19.
            Return Me.ReportDefinition.Sections(1)
        End Get
    End Property

    ''' <summary>
    ''' Section Section12
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section12() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section12 is at index 2, the second of five consecutively numbered sections stored
            ' together.
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property

    ''' <summary>
    ''' Section Section13
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section13() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section13 is at index 3.
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property

    ''' <summary>
    ''' Section Section14
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section14() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section14 is at index 4.
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property

    ''' <summary>
    ''' Section Section15
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section15() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section15 is at index 5 and closes the run of Section11 to Section15.
            Return Me.ReportDefinition.Sections(5)
        End Get
    End Property

    ''' <summary>
    ''' Section Section2
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section2 is at index 6. A low section number does not mean an early position in this
            ' collection.
            Return Me.ReportDefinition.Sections(6)
        End Get
    End Property

    ''' <summary>
    ''' Section Section3
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section3 is at index 7, after Section2, where name order and index order briefly
            ' agree.
            Return Me.ReportDefinition.Sections(7)
        End Get
    End Property

    ''' <summary>
    ''' Section Section10
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section10() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section10 is at index 8. The other class has no Section10 accessor, so these section
            ' properties do not line up between the two reports.
            Return Me.ReportDefinition.Sections(8)
        End Get
    End Property

    ''' <summary>
    ''' Section Section4
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section4() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section4 is at index 9, so it is the tenth band counted from one.
            Return Me.ReportDefinition.Sections(9)
        End Get
    End Property

    ''' <summary>
    ''' Section Section17
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section17() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section17 is at index 10.
            Return Me.ReportDefinition.Sections(10)
        End Get
    End Property

    ''' <summary>
    ''' Section Section19
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section19() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section19 is at index 11, even though no Section18 appears in this class.
            Return Me.ReportDefinition.Sections(11)
        End Get
    End Property

    ''' <summary>
    ''' Section Section7
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section7() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section7 is at index 12, whereas the other report class keeps a Section7 at index 1.
            ' The same name does not mean the same position across the two layouts.
            Return Me.ReportDefinition.Sections(12)
        End Get
    End Property

    ''' <summary>
    ''' Section Section16
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section16() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section16 is at index 13.
            Return Me.ReportDefinition.Sections(13)
        End Get
    End Property

    ''' <summary>
    ''' Section Section20
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section20() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section20 is at index 14, the highest number in the names but not the last index.
            Return Me.ReportDefinition.Sections(14)
        End Get
    End Property

    ''' <summary>
    ''' Section Section9
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section9() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section9 is at index 15.
            Return Me.ReportDefinition.Sections(15)
        End Get
    End Property

    ''' <summary>
    ''' Section Section8
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section8() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section8 is at index 16.
            Return Me.ReportDefinition.Sections(16)
        End Get
    End Property

    ''' <summary>
    ''' Section Section5
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section5() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section5 at index 17 is the last accessor, so the layout must contain at least 18
            ' sections for every property here to find its band.
            Return Me.ReportDefinition.Sections(17)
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
            ' Parameter fields are read by position from DataDefinition.ParameterFields. Pairs of
            ' RESIDENT_ID and PS_ID fill indexes 0 to 19, with pair k at 2k and 2k+1. This
            ' unprefixed pair is pair 0.
            Return Me.DataDefinition.ParameterFields(0)
        End Get
    End Property

    ''' <summary>
    ''' Parameter Parameter_PS_ID
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_PS_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' PS_ID of pair 0 at index 1. Every later pair repeats these two base names behind a
            ' prefix, so the prefix is what identifies a field when it is matched by name.
            Return Me.DataDefinition.ParameterFields(1)
        End Get
    End Property

    ''' <summary>
    ''' Parameter Parameter_SUM_IZM_VALK_PLUS_RESIDENT_ID
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_SUM_IZM_VALK_PLUS_RESIDENT_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Pair 1, the SUM_IZM_VALK_PLUS prefix, starts at 2 × 1 = 2.
            Return Me.DataDefinition.ParameterFields(2)
        End Get
    End Property

    ''' <summary>
    ''' Parameter Parameter_SUM_IZM_VALK_PLUS_PS_ID
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_SUM_IZM_VALK_PLUS_PS_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Pair 1 PS_ID at 3.
            Return Me.DataDefinition.ParameterFields(3)
        End Get
    End Property

    ''' <summary>
    ''' Parameter Parameter_SUM_IZM_VALK_MINUS_RESIDENT_ID
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_SUM_IZM_VALK_MINUS_RESIDENT_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Pair 2, SUM_IZM_VALK_MINUS, at 4. PLUS comes before MINUS here, but the next two
            ' pairs reverse that order, so an index cannot be worked out from the name alone.
            Return Me.DataDefinition.ParameterFields(4)
        End Get
    End Property

    ''' <summary>
    ''' Parameter Parameter_SUM_IZM_VALK_MINUS_PS_ID
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_SUM_IZM_VALK_MINUS_PS_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Pair 2 PS_ID at 5.
            Return Me.DataDefinition.ParameterFields(5)
        End Get
    End Property

    ''' <summary>
    ''' Parameter Parameter_SUM_PLUS_RESIDENT_ID
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_SUM_PLUS_RESIDENT_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Pair 3, SUM_PLUS, at 6.
            Return Me.DataDefinition.ParameterFields(6)
        End Get
    End Property

    ''' <summary>
    ''' Parameter Parameter_SUM_PLUS_PS_ID
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_SUM_PLUS_PS_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Pair 3 PS_ID at 7.
            Return Me.DataDefinition.ParameterFields(7)
        End Get
    End Property

    ''' <summary>
    ''' Parameter Parameter_SUM_MINUS_RESIDENT_ID
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_SUM_MINUS_RESIDENT_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Pair 4, SUM_MINUS, at 8.
            Return Me.DataDefinition.ParameterFields(8)
        End Get
    End Property

    ''' <summary>
    ''' Parameter Parameter_SUM_MINUS_PS_ID
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_SUM_MINUS_PS_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Pair 4 PS_ID at 9.
            Return Me.DataDefinition.ParameterFields(9)
        End Get
    End Property

    ''' <summary>
    ''' Parameter Parameter_SUM_MINUS_99010_RESIDENT_ID
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_SUM_MINUS_99010_RESIDENT_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Pair 5, SUM_MINUS_99010, at 2 × 5 = 10. Here MINUS comes before PLUS, the reverse of
            ' the order used by pairs 3 and 4.
            Return Me.DataDefinition.ParameterFields(10)
        End Get
    End Property

    ''' <summary>
    ''' Parameter Parameter_SUM_MINUS_99010_PS_ID
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_SUM_MINUS_99010_PS_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Pair 5 PS_ID at 11.
            Return Me.DataDefinition.ParameterFields(11)
        End Get
    End Property

    ''' <summary>
    ''' Parameter Parameter_SUM_PLUS_99010_RESIDENT_ID
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_SUM_PLUS_99010_RESIDENT_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Pair 6, SUM_PLUS_99010, at 12.
            Return Me.DataDefinition.ParameterFields(12)
        End Get
    End Property

    ''' <summary>
    ''' Parameter Parameter_SUM_PLUS_99010_PS_ID
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_SUM_PLUS_99010_PS_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Pair 6 PS_ID at 13.
            Return Me.DataDefinition.ParameterFields(13)
        End Get
    End Property

    ''' <summary>
    ''' Parameter Parameter_SUM_IZM_MINUS_RESIDENT_ID
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_SUM_IZM_MINUS_RESIDENT_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Pair 7, SUM_IZM_MINUS, at 14. Its name differs from pair 2 only by the missing VALK
            ' part, so the two are easy to confuse when matching by name.
            Return Me.DataDefinition.ParameterFields(14)
        End Get
    End Property

    ''' <summary>
    ''' Parameter Parameter_SUM_IZM_MINUS_PS_ID
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_SUM_IZM_MINUS_PS_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Pair 7 PS_ID at 15.
            Return Me.DataDefinition.ParameterFields(15)
        End Get
    End Property

    ''' <summary>
    ''' Parameter Parameter_SUM_IZM_PLUS_RESIDENT_ID
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_SUM_IZM_PLUS_RESIDENT_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Pair 8, SUM_IZM_PLUS, at 16.
            Return Me.DataDefinition.ParameterFields(16)
        End Get
    End Property

    ''' <summary>
    ''' Parameter Parameter_SUM_IZM_PLUS_PS_ID
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_SUM_IZM_PLUS_PS_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Pair 8 PS_ID at 17.
            Return Me.DataDefinition.ParameterFields(17)
        End Get
    End Property

    ''' <summary>
    ''' Parameter Parameter_PS_ZADOL_RESIDENT_ID
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_PS_ZADOL_RESIDENT_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Pair 9, PS_ZADOL, at 2 × 9 = 18. This is the last pair, and the same prefix is used
            ' by the unpaired D_CALC field after it.
            Return Me.DataDefinition.ParameterFields(18)
        End Get
    End Property

    ''' <summary>
    ''' Parameter Parameter_PS_ZADOL_PS_ID
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_PS_ZADOL_PS_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Pair 9 PS_ID at 19, which ends the paired block.
            Return Me.DataDefinition.ParameterFields(19)
        End Get
    End Property

    ''' <summary>
    ''' Parameter Parameter_PS_ZADOL_D_CALC
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_PS_ZADOL_D_CALC() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 20 is the only parameter here not in a RESIDENT_ID/PS_ID pair, and it breaks
            ' the even and odd pattern. The report expects 22 parameter fields, one more than
            ' PS_REPORT.
            Return Me.DataDefinition.ParameterFields(20)
        End Get
    End Property

    ''' <summary>
    ''' Parameter Parameter_USER_ID
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_USER_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' USER_ID is at index 21 here but at 20 in PS_REPORT, because D_CALC sits between the
            ' last pair and USER_ID. Code shared by both report classes must not assume one fixed
            ' USER_ID index.
            Return Me.DataDefinition.ParameterFields(21)
        End Get
    End Property

#End Region

End Class

''' <summary>
''' This is a ICachedReport implementation for the report 'PS_REPORT_CREDIT'.
''' </summary>
<System.Drawing.ToolboxBitmapAttribute(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")> _
Public Class CachedPS_REPORT_CREDIT
    Inherits System.ComponentModel.Component
    Implements CrystalDecisions.ReportSource.ICachedReport

    ''' <summary>
    ''' IsCacheable always reports the same value, and its setter discards assignments. Only a
    ''' subclass override can change it.
    ''' </summary>
    Public Overridable Property IsCacheable() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
        Get
            ' True marks every instance of this report as eligible for caching by whatever
            ' consumes this ICachedReport.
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
            ' False, so logon information is not shared between report instances. Assigning
            ' through the setter changes nothing.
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
            ' Relies on the library's default timeout constant. The setter ignores assignments, so
            ' a different timeout needs an overriding property.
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
        ' Creates a new PS_REPORT_CREDIT on every call. The component keeps no reference, so each
        ' caller gets an instance of its own.
        Dim report As CrystalDecisions.CrystalReports.Engine.ReportDocument = New PS_REPORT_CREDIT()
        ' Copies this component's Site onto the report so both share one container context. An
        ' unsited component passes Nothing.
        report.Site = Me.Site
        ' Returned as ReportDocument, the type the interface requires. Cast back to
        ' PS_REPORT_CREDIT to reach the typed section and parameter properties.
        Return report
    End Function

    ''' <summary>
    ''' Invoked when the cache is being accessed and the key to be used for the output cache
    ''' needs to be generated.
    ''' </summary>
    Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.Shared.RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
        ' The key is set to Nothing and never assigned afterwards, so nothing in the request is
        ' read.
        Dim key As String = Nothing

        ' Every request yields Nothing, so no request-specific part is added to the cache key
        ' here, even for requests whose parameter values differ.
        Return key
    End Function
End Class
End Namespace
