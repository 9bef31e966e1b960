' Wraps the Check_258_2_4_USLUGI report as a designer component that a Crystal Reports cached
' report source can ask about caching. The cache reads IsCacheable, ShareDBLogonInfo and
' CacheTimeOut, builds the report through CreateReport, and asks GetCustomizedCacheKey for a key.
' Every setter discards the value it is given, so the answers stay fixed: caching on, no shared
' database logon, and the default timeout.
Option Strict On
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.ComponentModel

Namespace VELVATIX
<ToolboxBitmapAttribute(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")>
Public Class CachedCheck_258_2_4_USLUGI
    Inherits Component
    Implements ICachedReport

    Public Sub New()
        MyBase.New()
    End Sub

    Public Overridable Property IsCacheable() As Boolean Implements ICachedReport.IsCacheable
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    Public Overridable Property ShareDBLogonInfo() As Boolean Implements ICachedReport.ShareDBLogonInfo
        Get
            Return False
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    Public Overridable Property CacheTimeOut() As TimeSpan Implements ICachedReport.CacheTimeOut
        Get
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(ByVal value As TimeSpan)
        End Set
    End Property

    ''' <summary>
    ''' Each call returns a new, independent report instance; the cache decides when to call it and
    ''' when to reuse an earlier result.
    ''' </summary>
    Public Overridable Function CreateReport() As ReportDocument Implements ICachedReport.CreateReport
        Dim rpt As Check_258_2_4_USLUGI = New Check_258_2_4_USLUGI
        ' Copying this component's Site puts the new report in the same container, with the same
        ' design-time services.
        rpt.Site = Me.Site
        Return rpt
    End Function

    Public Overridable Function GetCustomizedCacheKey(ByVal request As RequestContext) As String Implements ICachedReport.GetCustomizedCacheKey
        ' The default cache key is generated internally by determining
        ' what is unique about this request (e.g. report name,  
        ' parameters, ...etc).  You can override the generated
        ' key here by returning your own key.
        Dim key As String = Nothing

        ' The request argument is never read, so the cache can tell two requests apart only by
        ' what its built-in key captures.
        Return key

    End Function
End Class
End Namespace
