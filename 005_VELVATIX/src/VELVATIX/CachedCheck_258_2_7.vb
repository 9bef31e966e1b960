' Exposes the Check_258_2_7 report to a Crystal Reports cached report source as a toolbox
' component. The cache queries the three properties, calls CreateReport for a fresh instance, and
' calls GetCustomizedCacheKey for an optional key. The getters return constants and the setters
' ignore their input, so assigning these properties has no effect.
Option Strict On
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.ComponentModel

Namespace VELVATIX
<ToolboxBitmapAttribute(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")>
Public Class CachedCheck_258_2_7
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
            ' The timeout comes from the shared CachedReportConstants value, so changing that
            ' constant changes it for every report that reads it.
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(ByVal value As TimeSpan)
        End Set
    End Property

    Public Overridable Function CreateReport() As ReportDocument Implements ICachedReport.CreateReport
        ' A new report object is built on every call; nothing is kept in this component between
        ' calls.
        Dim rpt As Check_258_2_7 = New Check_258_2_7
        rpt.Site = Me.Site
        Return rpt
    End Function

    Public Overridable Function GetCustomizedCacheKey(ByVal request As RequestContext) As String Implements ICachedReport.GetCustomizedCacheKey
        ' The default cache key is generated internally by determining
        ' what is unique about this request (e.g. report name,  
        ' parameters, ...etc).  You can override the generated
        ' key here by returning your own key.
        Dim key As String = Nothing

        ' Nothing is returned whatever request holds, so no per-request detail is added to the
        ' cache key here.
        Return key

    End Function
End Class
End Namespace
