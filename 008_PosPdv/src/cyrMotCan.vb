' Wraps a Crystal Reports layout embedded in the assembly as a strongly typed ReportClass. The
' fixed resource names locate the layout, and read-only accessors reach its five sections and ten
' parameter fields by position. A companion Component implements ICachedReport so that a report
' cache can ask CreateReport for a fresh cyrMotCan instance, which is handed this component's
' Site. Every accessor indexes by position, so they stay correct only while the order of sections
' and parameters in cyrMotCan.rpt matches the indices used here.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System
Imports System.ComponentModel

''' <summary>
''' All behaviour comes from ReportClass. This subclass only pins the resource names and adds typed
''' shortcuts into ReportDefinition and DataDefinition, so an instance is usable as soon as the
''' parameterless constructor returns.
''' </summary>
Public Class cyrMotCan
    Inherits ReportClass

    Public Sub New()
    End Sub

    ''' <summary>
    ''' The short name of the embedded layout. The setter discards its value, so this literal is
    ''' what callers always read back.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "cyrMotCan.rpt"
        End Get
        Set(ByVal value As String)
            ' Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Always reports True. The empty setter ignores assignments, so callers cannot switch the
    ''' value off at runtime.
    ''' </summary>
    Public Overrides Property NewGenerator() As Boolean
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)

        End Set
    End Property

    ''' <summary>
    ''' The namespace-qualified resource name, PosPdv plus the file name. If the assembly's root
    ''' namespace or the .rpt file is renamed, this literal must change with it, because the setter
    ''' ignores any assignment.
    ''' </summary>
    Public Overrides Property FullResourceName() As String
        Get
            Return "PosPdv.cyrMotCan.rpt"
        End Get
        Set(ByVal value As String)
            ' Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Section1 through Section5 return Sections(0) through Sections(4) in the layout's own order.
    ''' The attributes keep them out of the property grid and out of designer serialization, so they
    ''' exist only for code access.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public ReadOnly Property Section1() As Section
        Get
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public ReadOnly Property Section2() As Section
        Get
            Return Me.ReportDefinition.Sections(1)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public ReadOnly Property Section3() As Section
        Get
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public ReadOnly Property Section4() As Section
        Get
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public ReadOnly Property Section5() As Section
        Get
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property

    ''' <summary>
    ''' Parameter accessors map one-to-one onto ParameterFields(0) through ParameterFields(9). For
    ''' example, Parameter_Hora is index 4. If a parameter is inserted before it in the .rpt,
    ''' Parameter_Hora silently returns the neighbouring field instead, so each index must be
    ''' rechecked after any edit to the layout's parameter list.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public ReadOnly Property Parameter_NombreEmpresa() As IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(0)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public ReadOnly Property Parameter_Titulo() As IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(1)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public ReadOnly Property Parameter_FechaVenta() As IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(2)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public ReadOnly Property Parameter_Tarjeta() As IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(3)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public ReadOnly Property Parameter_Hora() As IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(4)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public ReadOnly Property Parameter_Terminal() As IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(5)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public ReadOnly Property Parameter_Mensaje() As IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(6)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public ReadOnly Property Parameter_Cobrado() As IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(7)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public ReadOnly Property Parameter_Abierto() As IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(8)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public ReadOnly Property Parameter_Sucursal() As IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(9)
        End Get
    End Property

End Class

''' <summary>
''' A cache-facing factory for cyrMotCan. It returns constant policy values, and its setters drop
''' whatever is assigned, so the policy cannot be tuned per instance.
''' </summary>
<ToolboxBitmapAttribute(GetType(ExportOptions), "report.bmp")> Public Class CachedcyrMotCan
    Inherits Component
    Implements ICachedReport


    Public Sub New()
    End Sub

    ''' <summary>
    ''' Always True, which allows the report cache to hold instances produced by CreateReport.
    ''' </summary>
    <Browsable(False)> Public Overridable Property IsCacheable() As Boolean Implements ICachedReport.IsCacheable
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)

        End Set
    End Property

    ''' <summary>
    ''' Always False, so database logon information is not shared among cached instances of this
    ''' report.
    ''' </summary>
    <Browsable(False)> Public Overridable Property ShareDBLogonInfo() As Boolean Implements ICachedReport.ShareDBLogonInfo
        Get
            Return False
        End Get
        Set(ByVal value As Boolean)

        End Set
    End Property

    ''' <summary>
    ''' Uses the library's DEFAULT_TIMEOUT constant. The empty setter means a custom timeout cannot
    ''' be applied here.
    ''' </summary>
    <Browsable(False)> Public Overridable Property CacheTimeOut() As TimeSpan Implements ICachedReport.CacheTimeOut
        Get
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(ByVal value As TimeSpan)
        End Set
    End Property

    ''' <summary>
    ''' Builds a new cyrMotCan on every call, with no reuse inside this class. Caching is left
    ''' entirely to whatever consumes ICachedReport.
    ''' </summary>
    Public Overridable Function CreateReport() As ReportDocument Implements ICachedReport.CreateReport
        Dim rpt As cyrMotCan = New cyrMotCan
        ' Gives the report the same container site as this component, so it sees the same host
        ' services. If the component is unsited, the report's Site is Nothing.
        rpt.Site = Me.Site
        Return rpt
    End Function

    ''' <summary>
    ''' Returns Nothing for every request, so no custom cache key is supplied and the request
    ''' context plays no part in the result.
    ''' </summary>
    Public Overridable Function GetCustomizedCacheKey(ByVal request As RequestContext) As String Implements ICachedReport.GetCustomizedCacheKey
        Dim key As String = Nothing
        Return key
    End Function
End Class
