' Wraps an embedded Crystal Reports layout in a typed report class and pairs it with a factory for
' hosts that use ICachedReport. PS_OTCHET loads its layout by resource name and exposes ten
' sections and three parameter fields, each fetched by fixed position from the loaded definition.
' CachedPS_OTCHET creates a new PS_OTCHET on every CreateReport call, passes it the component's
' Site, and answers the caching questions with constants. Callers fill parameters through the
' typed properties after creating the report; property names do not follow section order, so the
' index inside each getter is what decides which section is returned.
Option Strict Off
Option Explicit On

Namespace VELVATIX
''' <summary>
''' All section and parameter properties read from ReportDefinition and DataDefinition, which come
''' from the layout named by ResourceName.
''' </summary>
Public Class PS_OTCHET
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Sub New()
        MyBase.New
    End Sub

    ''' <summary>
    ''' Assignments are ignored, so the layout always comes from "PS_OTCHET.rpt"; renaming the
    ''' embedded file means changing this getter.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "PS_OTCHET.rpt"
        End Get
        Set
            'Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Section9 is the first section at index 0; every section property indexes Sections by
    ''' position, and the attributes keep these properties out of property grids and designer
    ''' serialization.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.BrowsableAttribute(false)> _
    Public ReadOnly Property Section9() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property

    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.BrowsableAttribute(false)> _
    Public ReadOnly Property Section2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(1)
        End Get
    End Property

    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.BrowsableAttribute(false)> _
    Public ReadOnly Property Section12() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section12 is at index 2 and Section1 at index 3, so reading Section1 expecting the
            ' first band returns the fourth.
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property

    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.BrowsableAttribute(false)> _
    Public ReadOnly Property Section1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property

    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.BrowsableAttribute(false)> _
    Public ReadOnly Property Section10() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section10 sits at index 4, between Section1 and Section3; inserting or moving a
            ' section in the layout shifts every later index by one, so these getters must be kept
            ' in step with the layout.
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property

    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.BrowsableAttribute(false)> _
    Public ReadOnly Property Section3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(5)
        End Get
    End Property

    <System.ComponentModel.BrowsableAttribute(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section8() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(6)
        End Get
    End Property

    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.BrowsableAttribute(false)> _
    Public ReadOnly Property Section13() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section13 is at index 7, so the last four bands in order are Section8, Section13,
            ' Section4 and Section5 at indexes 6 to 9.
            Return Me.ReportDefinition.Sections(7)
        End Get
    End Property

    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.BrowsableAttribute(false)> _
    Public ReadOnly Property Section4() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(8)
        End Get
    End Property

    <System.ComponentModel.BrowsableAttribute(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section5() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(9)
        End Get
    End Property

    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.BrowsableAttribute(false)> _
    Public ReadOnly Property Parameter_USER_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Parameter properties are positional too: USER_ID must remain the first parameter
            ' field defined in the layout.
            Return Me.DataDefinition.ParameterFields(0)
        End Get
    End Property

    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.BrowsableAttribute(false)> _
    Public ReadOnly Property Parameter_RESIDENT_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' RESIDENT_ID is expected as the second parameter field; swapping it with another in
            ' the layout silently swaps the values callers set.
            Return Me.DataDefinition.ParameterFields(1)
        End Get
    End Property

    <System.ComponentModel.BrowsableAttribute(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_BANK_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' BANK_ID uses index 2, so the layout must define at least three parameter fields for
            ' this getter to find one.
            Return Me.DataDefinition.ParameterFields(2)
        End Get
    End Property
End Class

''' <summary>
''' Holds no report of its own; each CreateReport call gives the caller an independent PS_OTCHET.
''' </summary>
<System.Drawing.ToolboxBitmapAttribute(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")> _
Public Class CachedPS_OTCHET
    Inherits System.ComponentModel.Component
    Implements CrystalDecisions.ReportSource.ICachedReport

    Public Sub New()
        MyBase.New
    End Sub

    Public Overridable Property IsCacheable() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
        Get
            ' Caching is always reported as allowed, and the setter discards values, so it cannot
            ' be turned off through this property.
            Return true
        End Get
        Set
            'Do nothing
        End Set
    End Property

    Public Overridable Property ShareDBLogonInfo() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
        Get
            ' Always false, so cached reports do not share database logon information.
            Return false
        End Get
        Set
            'Do nothing
        End Set
    End Property

    Public Overridable Property CacheTimeOut() As TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
        Get
            ' Uses the library's default timeout constant rather than a span chosen for this
            ' report.
            Return CrystalDecisions.ReportSource.CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set
            'Do nothing
        End Set
    End Property

    Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
        Dim oRpt As PS_OTCHET
        oRpt = New PS_OTCHET()
        ' Passing the Site on lets the report reach the same container services as this factory.
        oRpt.Site = Me.Site
        Return oRpt
    End Function

    Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.Shared.RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
        Dim key As String
        ' Returning Nothing supplies no customized key, so nothing in the request changes how this
        ' report is cached.
        key = Nothing
        Return key
    End Function
End Class
End Namespace
