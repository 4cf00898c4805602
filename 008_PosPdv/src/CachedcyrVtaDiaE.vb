Imports System.ComponentModel
Imports CrystalDecisions.ReportSource

''' <summary>
''' The toolbox icon is the "report.bmp" bitmap resource from the assembly that holds ExportOptions.
''' </summary>
<ToolboxBitmapAttribute(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")> _
Public Class CachedcyrVtaDiaE
    Inherits Component
    Implements ICachedReport

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' This is always True, and the setter keeps nothing, so every copy made by CreateReport is
    ''' offered to the cache.
    ''' </summary>
    Public Overridable Property IsCacheable() As Boolean Implements ICachedReport.IsCacheable
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
            ' used for setting Is Cacheable property in Cache Report Expert
        End Set
    End Property
    ''' <summary>
    ''' This is always False, and the setter discards its value, so logon sharing cannot be turned
    ''' on for this report.
    ''' </summary>
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements ICachedReport.ShareDBLogonInfo
        Get
            Return False
        End Get
        Set(ByVal value As Boolean)
            ' used for setting Share DB Logon Info property in Cache Report Expert
        End Set
    End Property
    ''' <summary>
    ''' The timeout is fixed to the library default, and values passed to the setter have no effect.
    ''' </summary>
    Public Overridable Property CacheTimeOut() As TimeSpan Implements ICachedReport.CacheTimeOut
        Get
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(ByVal value As TimeSpan)
            ' used for setting Cache Timeout property in Cache Report Expert
        End Set
    End Property
    ''' <summary>
    ''' A new cyrVtaDiaE is built on each call and gets this component's Site. Site is Nothing when
    ''' the component is not sited in a container.
    ''' </summary>
    Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements ICachedReport.CreateReport
        Dim report As CrystalDecisions.CrystalReports.Engine.ReportDocument = Nothing
        report = New cyrVtaDiaE()
        report.Site = Site
        Return report
    End Function
    ''' <summary>
    ''' This always returns Nothing, so no part of the request contributes to the key.
    ''' </summary>
    Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.Shared.RequestContext) As String Implements ICachedReport.GetCustomizedCacheKey
        Dim key As String = Nothing
        ' The key is used to match a report with a cached copy of the report.
        Return key
    End Function
End Class
