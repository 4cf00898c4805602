' Binds the embedded report cyrVtaPlu.rpt to a typed Crystal Reports class and supplies a
' companion component that produces it for the report caching layer. cyrVtaPlu reaches five
' sections and ten parameter fields strictly by position in the loaded definition, so each
' accessor is correct only while the .rpt keeps its current order. CachedcyrVtaPlu answers
' ICachedReport with fixed settings and discards any assignment to them. Each CreateReport call
' returns a newly built cyrVtaPlu carrying the component's own Site.
Option Strict Off
Option Explicit On

''' <summary>
''' Loading, data binding and export come from ReportClass; this subclass only names the .rpt to
''' load and adds indexed shortcuts into its definition.
''' </summary>
Public Class cyrVtaPlu
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    ''' <summary>
    ''' The setter discards its value, so the short name read back is always "cyrVtaPlu.rpt"
    ''' whatever a caller assigns.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "cyrVtaPlu.rpt"
        End Get
        Set(ByVal value As String)
            ' Do nothing
        End Set
    End Property

    Public Overrides Property NewGenerator() As Boolean
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
            ' Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Manifest name of the embedded report: the PosPdv prefix plus the file name. Renaming the
    ''' file or the project's root namespace without updating this string leaves the engine looking
    ''' for a resource that no longer exists.
    ''' </summary>
    Public Overrides Property FullResourceName() As String
        Get
            Return "PosPdv.cyrVtaPlu.rpt"
        End Get
        Set(ByVal value As String)
            ' Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Each SectionN accessor reads Sections(N-1), here 0 to 4. The attributes hide it from the
    ''' property grid and stop the designer serializing it, because the value is read live from the
    ''' report. Adding or removing a section in the .rpt shifts every later index.
    ''' </summary>
    <System.ComponentModel.Browsable(False), _
    System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property

    <System.ComponentModel.Browsable(False), _
    System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(1)
        End Get
    End Property

    <System.ComponentModel.Browsable(False), _
    System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property

    <System.ComponentModel.Browsable(False), _
    System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section4() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property

    <System.ComponentModel.Browsable(False), _
    System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section5() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property

    ''' <summary>
    ''' Parameters are fetched by position, not by name: Parameter_NombreEmpresa is whatever entry 0
    ''' of ParameterFields holds. If the report's parameter list is reordered, these names point at
    ''' the wrong fields without any error.
    ''' </summary>
    <System.ComponentModel.Browsable(False), _
    System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_NombreEmpresa() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(0)
        End Get
    End Property

    <System.ComponentModel.Browsable(False), _
    System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Titulo() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(1)
        End Get
    End Property

    <System.ComponentModel.Browsable(False), _
    System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_FechaVenta() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(2)
        End Get
    End Property

    <System.ComponentModel.Browsable(False), _
    System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Tarjeta() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(3)
        End Get
    End Property

    <System.ComponentModel.Browsable(False), _
    System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Hora() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(4)
        End Get
    End Property

    <System.ComponentModel.Browsable(False), _
    System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Terminal() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(5)
        End Get
    End Property

    <System.ComponentModel.Browsable(False), _
    System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Mensaje() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(6)
        End Get
    End Property

    <System.ComponentModel.Browsable(False), _
    System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Cobrado() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(7)
        End Get
    End Property

    <System.ComponentModel.Browsable(False), _
    System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Abierto() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(8)
        End Get
    End Property

    <System.ComponentModel.Browsable(False), _
    System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Sucursal() As CrystalDecisions.Shared.IParameterField
        Get
            ' Sucursal is entry 9 in this report. The GallaDex classes that add Parameter_Empleado
            ' read their Sucursal from entry 10, so the same accessor name does not mean the same
            ' index across these classes.
            Return Me.DataDefinition.ParameterFields(9)
        End Get
    End Property
End Class

''' <summary>
''' Component implementing ICachedReport for cyrVtaPlu; the toolbox icon comes from the "report.bmp"
''' resource in the assembly that defines ExportOptions.
''' </summary>
<Global.System.Drawing.ToolboxBitmapAttribute(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")> _
Public Class CachedcyrVtaPlu
    Inherits System.ComponentModel.Component
    Implements CrystalDecisions.ReportSource.ICachedReport

    ''' <summary>
    ''' NoInlining keeps the JIT from merging this constructor into its callers; the body only runs
    ''' the Component constructor.
    ''' </summary>
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Fixed at True with an empty setter, so after assigning False the report is still reported as
    ''' cacheable.
    ''' </summary>
    Public Overridable Property IsCacheable() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' Returns False, so database logon details are not declared shareable among cached copies;
    ''' writes are dropped.
    ''' </summary>
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
        Get
            Return False
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' Takes the library's default timeout constant; a TimeSpan assigned here is ignored and never
    ''' read back.
    ''' </summary>
    Public Overridable Property CacheTimeOut() As TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
        Get
            Return CrystalDecisions.ReportSource.CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(ByVal value As TimeSpan)
        End Set
    End Property

    ''' <summary>
    ''' Each call constructs a separate cyrVtaPlu, so parameter values set on one returned report do
    ''' not appear on another.
    ''' </summary>
    Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
        Dim rpt As cyrVtaPlu = New cyrVtaPlu()
        ' Shares this component's Site with the new report; an unsited component passes Nothing.
        rpt.Site = Me.Site
        Return rpt
    End Function

    ''' <summary>
    ''' The request is not inspected and Nothing is returned, so no request detail, such as a
    ''' parameter value, shapes the cache key from this method.
    ''' </summary>
    Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.Shared.RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
        Dim key As String = Nothing
        Return key
    End Function
End Class
