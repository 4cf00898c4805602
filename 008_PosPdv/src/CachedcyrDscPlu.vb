' Supplies cyrDscPlu report instances to Crystal Reports through ICachedReport: CreateReport
' builds a new report object on every call. Every other member returns a fixed value and silently
' discards assignments, so caching stays enabled, database logon info is reported as not shared,
' and the library's default timeout applies.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports CrystalDecisions.ReportSource

<ToolboxBitmapAttribute(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")> _
Public Class CachedcyrDscPlu
    Inherits Component
    Implements CrystalDecisions.ReportSource.ICachedReport

    Public Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.Shared.RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
        ' The request is never inspected; Nothing is returned for every request, so no
        ' request-specific cache key is supplied.
        Dim key As String = Nothing
        Return key
    End Function

    Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
        Dim rpt As cyrDscPlu = New cyrDscPlu
        ' Hands the new report this component's Site, so the report is associated with the same
        ' container as the component that created it.
        rpt.Site = Site
        Return rpt
    End Function


    <Browsable(False)> _
    Public Overridable Property IsCacheable() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
        Get
            ' Fixed at True; the empty setter means assignments cannot turn caching off.
            Return True
        End Get
        Set(ByVal value As Boolean)

        End Set
    End Property

    <Browsable(False)> _
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
        Get
            Return False
        End Get
        Set(ByVal value As Boolean)

        End Set
    End Property

    <Browsable(False)> _
    Public Overridable Property CacheTimeOut() As TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
        Get
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(ByVal value As TimeSpan)

        End Set
    End Property
End Class
