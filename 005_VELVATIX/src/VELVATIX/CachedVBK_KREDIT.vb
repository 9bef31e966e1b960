' Supplies cached instances of the VBK_KREDIT report through Crystal's ICachedReport contract. The
' cache reads the fixed policy properties and calls CreateReport whenever it needs a fresh report
' object. Every policy value is hard-coded, and every setter discards what it is given.
Option Strict Off
Option Explicit On
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System
Imports System.ComponentModel

Namespace VELVATIX
<System.Drawing.ToolboxBitmapAttribute(GetType(ExportOptions), "report.bmp")>  _
Public Class CachedVBK_KREDIT
    Inherits Component
    Implements ICachedReport
    
    Public Sub New()
        MyBase.New
    End Sub
    
    Public Overridable Property IsCacheable() As Boolean Implements ICachedReport.IsCacheable
        Get
            Return true
        End Get
        Set
            'Do nothing
        End Set
    End Property
    
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements ICachedReport.ShareDBLogonInfo
        Get
            Return false
        End Get
        Set
            'Do nothing
        End Set
    End Property
    
    Public Overridable Property CacheTimeOut() As TimeSpan Implements ICachedReport.CacheTimeOut
        Get
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set
            'Do nothing
        End Set
    End Property
    
    ''' <summary>
    ''' Builds a new report on each call and passes along this component's Site, so the report is
    ''' sited in the same container as this component.
    ''' </summary>
    Public Overridable Function CreateReport() As ReportDocument Implements ICachedReport.CreateReport
        Dim TRep As VBK_KREDIT = new VBK_KREDIT
        TRep.Site = Site
        Return TRep
    End Function
    
    ''' <summary>
    ''' Returns Nothing for every request, so no request-specific key is supplied.
    ''' </summary>
    Public Overridable Function GetCustomizedCacheKey(ByVal request As RequestContext) As String Implements ICachedReport.GetCustomizedCacheKey
        Dim key As String = Nothing
        Return key
    End Function
End Class
End Namespace
