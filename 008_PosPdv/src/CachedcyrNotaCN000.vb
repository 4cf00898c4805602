' Wraps the cyrNotaCN000 report for the Crystal report cache. The cache calls CreateReport to get
' a new report that carries this component's Site. The fixed property values make the report
' cacheable with the default timeout, keep database logon info unshared, and supply no custom
' cache key.
Option Strict Off
Option Explicit On

Imports CrystalDecisions
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.ComponentModel


<Global.System.Drawing.ToolboxBitmapAttribute(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")>  _
Public Class CachedcyrNotaCN000
    Inherits Component
    Implements ICachedReport

    Public Sub New()
        MyBase.New
    End Sub

    ''' <summary>
    ''' Every setter in this class throws its value away, so the cache always sees the getter
    ''' results.
    ''' </summary>
    Public Overridable Property IsCacheable() As Boolean Implements ICachedReport.IsCacheable
        Get
            Return true
        End Get
        Set 
        End Set
    End Property

    Public Overridable Property ShareDBLogonInfo() As Boolean Implements ICachedReport.ShareDBLogonInfo
        Get
            Return False
        End Get
        Set 
        End Set
    End Property

    Public Overridable Property CacheTimeOut() As TimeSpan Implements ICachedReport.CacheTimeOut
        Get
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set 
        End Set
    End Property

    Public Overridable Function CreateReport() As ReportDocument Implements ICachedReport.CreateReport
        Dim rptDoc As cyrNotaCN000
        rptDoc = New cyrNotaCN000()
        ' The new report gets this component's Site, so it shares the same container as the
        ' wrapper that built it.
        rptDoc.Site = Me.Site
        
        Return rptDoc
    End Function

    Public Overridable Function GetCustomizedCacheKey(ByVal request As RequestContext) As String Implements ICachedReport.GetCustomizedCacheKey
        ' The key stays Nothing for every request, so the request's contents never change which
        ' cache key is supplied.
        Dim key As String = Nothing

        Return key
    End Function
End Class
