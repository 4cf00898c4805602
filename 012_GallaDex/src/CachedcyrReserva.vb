' Gives the Crystal Reports cache a fresh cyrReserva document whenever it calls CreateReport. The
' three properties report fixed caching settings. Their setters do nothing, so the values can only
' change through an override in a subclass.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.[Shared]
Imports System
Imports System.ComponentModel

''' <summary>
''' A custom caching object for the 'cyrReserva' report
''' </summary>
<Global.System.Drawing.ToolboxBitmap(GetType(Global.CrystalDecisions.[Shared].ExportOptions), "report.bmp")>  _
Public Class CachedcyrReserva
    Inherits System.ComponentModel.Component
    Implements CrystalDecisions.ReportSource.ICachedReport
    
    Public Overridable Property IsCacheable() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
        Get
            ' The getter always answers true, whatever was assigned.
            Return true
        End Get
        Set
        End Set
    End Property
    
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
        Get
            ' False means this object does not ask for database logon details to be shared between
            ' cached instances.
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
        Dim rptDoc As cyrReserva = New cyrReserva()
        ' Passes this component's Site on to the report, so both sit in one container. The Site is
        ' Nothing when this component is not sited.
        rptDoc.Site = Me.Site
        Return rptDoc
    End Function
    
    Public Overridable Function GetCustomizedCacheKey(ByVal request As RequestContext) As System.String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
        ' No key is built from the request, so the result is always Nothing.
        Dim key As String = Nothing
        Return key
    End Function
End Class
