' Wraps the VBK_1_138I report as a cacheable Crystal Reports source. Callers read its fixed
' caching policy through the ICachedReport properties and call CreateReport to obtain report
' instances. The component keeps no state of its own besides its Site.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.ComponentModel

Namespace VELVATIX
<ToolboxBitmapAttribute(GetType(ExportOptions), "report.bmp")> _
Public Class CachedVBK_1_138I
    Inherits Component
    Implements ICachedReport

    Public Sub New()
        MyBase.New
    End Sub

    ''' <summary>
    ''' Every getter here returns a constant and every setter discards the value, so assigning these
    ''' properties never changes the caching policy.
    ''' </summary>
    Public Overridable Property IsCacheable() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
        Get
            Return True
        End Get
        Set
        End Set
    End Property

    Public Overridable Property ShareDBLogonInfo() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
        Get
            Return False
        End Get
        Set
        End Set
    End Property

    Public Overridable Property CacheTimeOut() As TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
        Get
            ' The timeout is the shared default from CachedReportConstants, not a value specific
            ' to this report.
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set
        End Set
    End Property

    Public Overridable Function CreateReport() As ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
        Dim rpt As New VBK_1_138I
        ' Passing on this component's Site gives the new report the same container services.
        rpt.Site = Me.Site
        Return rpt
    End Function

    Public Overridable Function GetCustomizedCacheKey(ByVal request As RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
        ' Returning Nothing supplies no customized cache key for any request.
        Return CType(Nothing, String)
    End Function

End Class
End Namespace
