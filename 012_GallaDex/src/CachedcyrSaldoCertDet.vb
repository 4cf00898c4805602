' Supplies the Crystal Reports cache with new cyrSaldoCertDet documents and with fixed caching
' settings. The cache reads the properties and calls CreateReport to get each new instance. Since
' every setter is empty, a subclass override is the only way to change a setting.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.[Shared]
Imports System
Imports System.ComponentModel

''' <summary>
''' A custom caching object for the 'cyrSaldoCertDet' report
''' </summary>
<Global.System.Drawing.ToolboxBitmap(GetType(Global.CrystalDecisions.[Shared].ExportOptions), "report.bmp")>  _
Public Class CachedcyrSaldoCertDet
    Inherits System.ComponentModel.Component
    Implements CrystalDecisions.ReportSource.ICachedReport
    
    Public Overridable Property IsCacheable() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
        Get
            ' The setter does nothing, so the getter always answers true.
            Return true
        End Get
        Set
        End Set
    End Property
    
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
        Get
            ' False keeps database logon information from being offered for sharing between cached
            ' instances of this report.
            Return false
        End Get
        Set
        End Set
    End Property
    
    Public Overridable Property CacheTimeOut() As System.TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
        Get
            Return CrystalDecisions.ReportSource.CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set
        End Set
    End Property
    
    Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
        Dim rptDoc As cyrSaldoCertDet = New cyrSaldoCertDet()
        ' Copies this component's Site onto the report, which is Nothing when the component is
        ' unsited.
        rptDoc.Site = Me.Site
        Return rptDoc
    End Function
    
    Public Overridable Function GetCustomizedCacheKey(ByVal request As RequestContext) As System.String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
        ' Nothing is returned for any request, and the request argument is never read.
        Dim key As String = Nothing
        Return key
    End Function
End Class
