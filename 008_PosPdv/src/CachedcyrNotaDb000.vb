' Exposes the cyrNotaDb000 Crystal report as a designer component that a report viewer can use as
' a cached report source. The viewer calls CreateReport to get a new report document tied to this
' component's Site. The three properties return fixed cache settings, and their setters discard
' any value assigned. GetCustomizedCacheKey returns Nothing, so no custom cache key is supplied.
Imports System.ComponentModel

<ToolboxBitmap(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")> _
Public Class CachedcyrNotaDb000
    Inherits Component
    Implements CrystalDecisions.ReportSource.ICachedReport

    <Browsable(False)> _
    Public Overridable Property IsCacheable() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
        Get
            ' Always reports the report as cacheable.
            Return True
        End Get
        Set(ByVal Value As Boolean)

        End Set
    End Property

    <Browsable(False)> _
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
        Get
            ' Database logon info is not shared between cached instances.
            Return False
        End Get
        Set(ByVal Value As Boolean)

        End Set
    End Property

    <Browsable(False)> _
    Public Overridable Property CacheTimeOut() As TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
        Get
            ' Uses the library's default timeout whatever value is assigned.
            Return CrystalDecisions.ReportSource.CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(ByVal Value As TimeSpan)

        End Set
    End Property

    Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
        Dim rpt As PosPdv.cyrNotaDb000 = New PosPdv.cyrNotaDb000()
        ' Passing this component's Site places the report in the same design-time container.
        CType(rpt, CrystalDecisions.CrystalReports.Engine.ReportDocument).Site = Me.Site
        Return rpt
    End Function

    Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.Shared.RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
        ' Left as Nothing, so the request context never changes the key.
        Dim key As String = Nothing

        Return key
    End Function

End Class
