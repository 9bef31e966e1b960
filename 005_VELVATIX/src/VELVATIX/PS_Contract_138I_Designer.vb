' Exposes the report resource PS_Contract_138I.rpt as a typed ReportClass and pairs it with a
' component that builds instances of it for report caching. PS_Contract_138I names twenty sections
' and nine parameter fields. Each of those properties returns the entry at a fixed position in
' ReportDefinition.Sections or DataDefinition.ParameterFields, so it stays correct only while the
' order inside the .rpt file is unchanged. CachedPS_Contract_138I implements ICachedReport. Its
' CreateReport makes a new PS_Contract_138I that carries this component's Site. The other members
' return fixed caching settings and discard anything assigned to them. Neither class declares a
' field, so nothing is kept between calls.
Option Strict Off
Option Explicit On

Imports CrystalDecisions
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine
Imports System
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace VELVATIX
 
Public Class PS_Contract_138I
Inherits ReportClass
     
    ''' <summary>
    ''' The returned name identifies the embedded .rpt that ReportClass loads. The setter is empty,
    ''' so assigning another name is silently ignored and reading the property still gives
    ''' PS_Contract_138I.rpt.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "PS_Contract_138I.rpt"
        End Get
        Set
            'Do nothing
        End Set
    End Property
     
    ''' <summary>
    ''' Browsable(False) keeps these properties out of the designer property grid, and the Hidden
    ''' serialization setting stops the designer from writing them into form code. Both fit here
    ''' because each value is read from the loaded report on every call rather than set by a user.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section14() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Property names carry no order. Section14 is the first section, at position 0, and
            ' Section21 comes next, at 1. Map a name to its section only through the index in its
            ' getter, never through the number in the name.
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section21() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(1)
        End Get
    End Property
     
    <Browsable(False), DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section13() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section8() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property
     
    <Browsable(False), DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section10() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property
     
    <Browsable(False), DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section16() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(5)
        End Get
    End Property
     
    <Browsable(False), DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section18() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(6)
        End Get
    End Property
     
    <Browsable(False), DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section15() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(7)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(8)
        End Get
    End Property
     
    <Browsable(False), DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section11() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(9)
        End Get
    End Property
     
    <Browsable(False), DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section9() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(10)
        End Get
    End Property
     
    <Browsable(False), DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section23() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(11)
        End Get
    End Property
     
    <Browsable(False), DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section25() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(12)
        End Get
    End Property
     
    <Browsable(False), DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section20() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(13)
        End Get
    End Property
     
    <Browsable(False), DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(14)
        End Get
    End Property
     
    <Browsable(False), DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section4() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(15)
        End Get
    End Property
     
    <Browsable(False), DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section26() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(16)
        End Get
    End Property
     
    <Browsable(False), DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(17)
        End Get
    End Property
     
    <Browsable(False), DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section19() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(18)
        End Get
    End Property
     
    <Browsable(False), DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section5() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section5 reads position 19, the last of the twenty positions 0 to 19 covered here. A
            ' section added to the report gets no typed property and must be reached through
            ' ReportDefinition.Sections directly.
            Return Me.ReportDefinition.Sections(19)
        End Get
    End Property


    ''' <summary>
    ''' The nine parameter properties cover positions 0 to 8 of DataDefinition.ParameterFields with
    ''' no gaps. The link from a property name to a field rests entirely on that position.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_PRINT_GR31_N_DOPSOGL() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(0)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_RESIDENT_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' RESIDENT_ID and PS_ID at positions 1 and 2 are fields separate from the prefixed
            ' RESIDENT_ID and PS_ID pairs at 3 to 8. Nothing in this class passes a value between
            ' them.
            Return Me.DataDefinition.ParameterFields(1)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_PS_ID() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(2)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_2_Реквизиты_нерезидента_нерезидентов_RESIDENT_ID() As CrystalDecisions.Shared.IParameterField
        Get
            ' The prefixed properties come in RESIDENT_ID then PS_ID pairs at consecutive
            ' positions: 3 and 4, 5 and 6, 7 and 8. Each pair's PS_ID therefore sits one position
            ' after its RESIDENT_ID.
            Return Me.DataDefinition.ParameterFields(3)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_2_Реквизиты_нерезидента_нерезидентов_PS_ID() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(4)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_4_Сведения_об_оформлении_переводе_и_закрытии_паспорта_сделки_RESIDENT_ID() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(5)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_4_Сведения_об_оформлении_переводе_и_закрытии_паспорта_сделки_PS_ID() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(6)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_5_Сведения_о_переоформлении_паспорта_сделки_RESIDENT_ID() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(7)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_5_Сведения_о_переоформлении_паспорта_сделки_PS_ID() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(8)
        End Get
    End Property

End Class


''' <summary>
''' The toolbox image comes from the resource named report.bmp in the assembly that holds
''' ExportOptions. Inheriting Component supplies the Site that CreateReport passes on.
''' </summary>
<System.Drawing.ToolboxBitmapAttribute(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")> _
Public Class CachedPS_Contract_138I
    Inherits Component
    Implements ICachedReport

    Public Overridable Property IsCacheable() As Boolean _
        Implements ICachedReport.IsCacheable
        Get
            ' Caching is always reported as allowed. Assigning False has no effect because the
            ' setter discards the value.
            Return True
        End Get
        Set(ByVal Value As Boolean)
            ' Do nothing
        End Set
    End Property

    Public Overridable Property ShareDBLogonInfo() As Boolean _
        Implements ICachedReport.ShareDBLogonInfo
        Get
            ' The report always declares that it does not share database logon information,
            ' whatever a caller assigns.
            Return False
        End Get
        Set(ByVal Value As Boolean)
            ' Do nothing
        End Set
    End Property

    Public Overridable Property CacheTimeOut() As TimeSpan _
        Implements ICachedReport.CacheTimeOut
        Get
            ' The timeout is always the library's DEFAULT_TIMEOUT. For example, assigning a
            ' five-minute TimeSpan and reading the property back still yields DEFAULT_TIMEOUT,
            ' because the setter stores nothing.
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(ByVal Value As TimeSpan)
            ' Do nothing
        End Set
    End Property

    Public Overridable Function CreateReport() As ReportDocument _
        Implements ICachedReport.CreateReport
        Dim rpt As PS_Contract_138I
        rpt = New PS_Contract_138I
        ' Each call constructs a new report, and copying Site gives it the same container and
        ' designer services as this component. An unsited component has a Site of Nothing, which
        ' leaves the report unsited too.
        rpt.Site = Me.Site
        CreateReport = rpt
    End Function

    Public Overridable Function GetCustomizedCacheKey(ByVal request As RequestContext) As String _
      Implements ICachedReport.GetCustomizedCacheKey
        Dim key As String
        ' The key is set to Nothing and returned through the function name. No request gets a
        ' customized cache key from this class, which leaves key selection to the caching engine.
        key = Nothing
        GetCustomizedCacheKey = key
    End Function
End Class
End Namespace
