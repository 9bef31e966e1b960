' Declares a typed Crystal Reports document for the embedded layout Contr_D_OZHID_SPR_CONFIRM.rpt,
' along with a cache-facing component that creates it. Named section and parameter properties on
' the report return entries from the engine's collections at fixed positions. The cached component
' supplies constant ICachedReport settings and returns a newly built report from CreateReport,
' sharing its Site with it. The member layout, indexes and settings match the Contr_D_OZHID_OPLATA
' pair, so both depend on their .rpt files keeping that section and parameter order.
Imports System.Data.DataTable
Imports System.Data.SqlClient

Namespace VELVATIX
    ''' <summary>
    ''' Typed report whose layout comes from the resource named below; the rest of the class maps
    ''' sections and parameters to positions in that layout.
    ''' </summary>
    Public Class Contr_D_OZHID_SPR_CONFIRM
        Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' This name must match the embedded .rpt resource for the engine to load the layout;
        ''' assignments go nowhere, so the value stays fixed.
        ''' </summary>
        Public Overrides Property ResourceName() As String
            Get
                Return "Contr_D_OZHID_SPR_CONFIRM.rpt"
            End Get
            Set(ByVal value As String)
                ' Do nothing
            End Set
        End Property

#Region " Section declarations "
        ''' <summary>
        ''' Hidden from designers and from generated serialization code, as are all the section and
        ''' parameter properties below. Names and indexes differ: Section6 is position 2, Section10
        ''' is 3, Section18 is 4, Section3 is 5, and so on up to Section5 at 9.
        ''' </summary>
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Section1() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                ' Positional access means a change to the section count or order in the .rpt
                ' silently shifts what each property returns, or raises an out-of-range error.
                Return Me.ReportDefinition.Sections(0)
            End Get
        End Property
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Section2() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                Return Me.ReportDefinition.Sections(1)
            End Get
        End Property
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Section6() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                Return Me.ReportDefinition.Sections(2)
            End Get
        End Property
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Section10() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                Return Me.ReportDefinition.Sections(3)
            End Get
        End Property
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Section18() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                Return Me.ReportDefinition.Sections(4)
            End Get
        End Property
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Section3() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                ' Position 5, although named Section3.
                Return Me.ReportDefinition.Sections(5)
            End Get
        End Property
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Section11() As CrystalDecisions.CrystalReports.Engine.Section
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
        Public ReadOnly Property Section5() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                ' Ten sections are assumed; position 9 is the last one any property reads.
                Return Me.ReportDefinition.Sections(9)
            End Get
        End Property
#End Region

#Region " ParameterField declarations "
        ''' <summary>
        ''' Positions 0 to 7 of ParameterFields map to the properties below in order. A caller
        ''' setting D_OZHID_BEG, for example, really writes position 5, whatever that parameter is
        ''' called in the layout.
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
        Public ReadOnly Property Parameter_DOG_ID() As CrystalDecisions.Shared.IParameterField
            Get
                Return Me.DataDefinition.ParameterFields(2)
            End Get
        End Property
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
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Parameter_D_OZHID_BEG() As CrystalDecisions.Shared.IParameterField
            Get
                Return Me.DataDefinition.ParameterFields(5)
            End Get
        End Property
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Parameter_D_OZHID_END() As CrystalDecisions.Shared.IParameterField
            Get
                Return Me.DataDefinition.ParameterFields(6)
            End Get
        End Property
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Parameter_PRIZ_NARUSH() As CrystalDecisions.Shared.IParameterField
            Get
                ' Reads position 7, so the layout must define at least eight parameters.
                Return Me.DataDefinition.ParameterFields(7)
            End Get
        End Property
#End Region

    End Class

    ''' <summary>
    ''' The toolbox image is the report.bmp resource taken from the assembly holding ExportOptions.
    ''' Its cache settings are constants, and the property setters discard input.
    ''' </summary>
    <System.Drawing.ToolboxBitmapAttribute(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")> _
    Public Class CachedContr_D_OZHID_SPR_CONFIRM
        Inherits System.ComponentModel.Component
        Implements CrystalDecisions.ReportSource.ICachedReport

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' True for every caller, which marks the report as cacheable; setting it does nothing.
        ''' </summary>
        Public Overridable Property IsCacheable() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
            Get
                Return True
            End Get
            Set(ByVal Value As Boolean)
                ' Do nothing
            End Set
        End Property

        ''' <summary>
        ''' Reports produced here never share database logon information, whatever value is
        ''' assigned.
        ''' </summary>
        Public Overridable Property ShareDBLogonInfo() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
            Get
                Return False
            End Get
            Set(ByVal Value As Boolean)
                ' Do nothing
            End Set
        End Property

        ''' <summary>
        ''' Hands back the library default timeout constant; a custom timeout cannot be set through
        ''' this property.
        ''' </summary>
        Public Overridable Property CacheTimeOut() As TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
            Get
                Return CrystalDecisions.ReportSource.CachedReportConstants.DEFAULT_TIMEOUT
            End Get
            Set(ByVal Value As TimeSpan)
                ' Do nothing
            End Set
        End Property

        ''' <summary>
        ''' Each call constructs a separate report object; nothing is cached or reused inside this
        ''' component.
        ''' </summary>
        Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
            Dim rpt As Contr_D_OZHID_SPR_CONFIRM = New Contr_D_OZHID_SPR_CONFIRM()

            ' The report takes this component's Site, so it shares the same container; when the
            ' component has no Site, the report gets Nothing.
            rpt.Site = Me.Site

            Return rpt
        End Function

        ''' <summary>
        ''' The key is Nothing for every request, and the request argument is never read.
        ''' </summary>
        Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.Shared.RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
            Dim key As String = Nothing

            Return key
        End Function
    End Class
End Namespace
