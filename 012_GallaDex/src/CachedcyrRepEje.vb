' Hands the Crystal Reports cache new cyrRepEje documents, along with fixed caching settings for
' them. Each property setter is empty, so a subclass must override a property to change its
' setting.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.[Shared]
Imports System
Imports System.ComponentModel

''' <summary>
''' A custom caching object for the 'cyrRepEje' report
''' </summary>
<Global.System.Drawing.ToolboxBitmap(GetType(Global.CrystalDecisions.[Shared].ExportOptions), "report.bmp")>  _
Public Class CachedcyrRepEje
    Inherits System.ComponentModel.Component
    Implements CrystalDecisions.ReportSource.ICachedReport
    
    ''' <summary>
    ''' Any assigned value is discarded, and the getter always answers true.
    ''' </summary>
    Public Overridable Property IsCacheable() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
        Get
            Return true
        End Get
        Set
        End Set
    End Property
    
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
        Get
            Return false
        End Get
        Set
        End Set
    End Property
    
    Public Overridable Property CacheTimeOut() As System.TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
        Get
            ' Returns the library's default timeout constant rather than a timeout chosen for this
            ' report.
            Return CrystalDecisions.ReportSource.CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set
        End Set
    End Property
    
    Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
        Dim rptDoc As cyrRepEje = New cyrRepEje()
        ' Copies this component's site onto the new report so it shares the same container. If
        ' this component is unsited, Nothing is copied.
        rptDoc.Site = Me.Site
        Return rptDoc
    End Function
    
    Public Overridable Function GetCustomizedCacheKey(ByVal request As RequestContext) As System.String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
        ' The request argument is never read, so every request gets Nothing back instead of a
        ' custom key.
        Dim key As String = Nothing
        Return key
    End Function
End Class
