''' <summary>
''' Lets the Crystal Reports engine create and cache a second report, cyrComandaLocal000, with the
''' same shape as cyrComandaC000: seven sections and twenty-three parameters at the same indices.
''' CachedcyrComandaLocal000 creates a new report object on each CreateReport call and passes along
''' its Site. It answers the engine's cache questions with constants whose setters do nothing. The
''' report class loads its layout from the embedded resource it names and maps each named accessor
''' to a fixed position in the section and parameter collections, so the accessors stay valid only
''' while the .rpt keeps that order.
''' </summary>
<Global.System.Drawing.ToolboxBitmapAttribute(GetType(Global.CrystalDecisions.Shared.ExportOptions), "report.bmp")> _
Public Class CachedcyrComandaLocal000
        Inherits Global.System.ComponentModel.Component
        Implements Global.CrystalDecisions.ReportSource.ICachedReport

#Region " Report Definition "
        ''' <summary>
        ''' No instance is reused: each call constructs a new cyrComandaLocal000, so separate
        ''' callers can set parameters without affecting one another. Site is copied before the
        ''' object is returned, so the report shares this component's container, or has none when
        ''' the component was never sited.
        ''' </summary>
        Public Overridable Function CreateReport() As Global.CrystalDecisions.CrystalReports.Engine.ReportDocument Implements Global.CrystalDecisions.ReportSource.ICachedReport.CreateReport
            Dim rpt As cyrComandaLocal000 = New cyrComandaLocal000()
            rpt.Site = Me.Site
            CreateReport = rpt
        End Function
#End Region

#Region " ICachedReport Members "
        ''' <summary>
        ''' Ignores the request and returns Nothing, so this class supplies no cache key of its own
        ''' for any request.
        ''' </summary>
        Public Overridable Function GetCustomizedCacheKey(ByVal request As Global.CrystalDecisions.Shared.RequestContext) As String Implements Global.CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
            Dim key As String = Nothing
            GetCustomizedCacheKey = key
        End Function
        ''' <summary>
        ''' Reads always return True, and the empty setter makes any assignment a no-op, so caching
        ''' cannot be disabled from outside this class.
        ''' </summary>
        Public Overridable Property IsCacheable() As Boolean Implements Global.CrystalDecisions.ReportSource.ICachedReport.IsCacheable
            Get
                IsCacheable = True
            End Get
            Set(ByVal Value As Boolean)
            End Set
        End Property
        ''' <summary>
        ''' Always False; values written to it are discarded, so logon details are not declared
        ''' shareable between cached copies of this report.
        ''' </summary>
        Public Overridable Property ShareDBLogonInfo() As Boolean Implements Global.CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
            Get
                ShareDBLogonInfo = False
            End Get
            Set(ByVal Value As Boolean)
            End Set
        End Property
        ''' <summary>
        ''' Reads yield the library's default timeout each time. Because the setter does nothing, a
        ''' different TimeSpan cannot be applied without editing this getter.
        ''' </summary>
        Public Overridable Property CacheTimeOut() As Global.System.TimeSpan Implements Global.CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
            Get
                CacheTimeOut = Global.CrystalDecisions.ReportSource.CachedReportConstants.DEFAULT_TIMEOUT
            End Get
            Set(ByVal Value As Global.System.TimeSpan)
            End Set
        End Property
#End Region
End Class
''' <summary>
''' Layout loaded by the ReportClass base from the resource named below. The accessors that follow
''' hold no state; each one resolves its section or parameter by position on every read.
''' </summary>
Public Class cyrComandaLocal000
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    ''' <summary>
    ''' File name of the report definition. The empty setter fixes it for the lifetime of the class.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "cyrComandaLocal000.rpt"
        End Get
        Set(ByVal value As String)
            'Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Constant True with a setter that ignores its argument, matching the other comanda report
    ''' class.
    ''' </summary>
    Public Overrides Property NewGenerator() As Boolean
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)

        End Set
    End Property

    ''' <summary>
    ''' Embedded resource path made of the root namespace and the .rpt file name. A rename of the
    ''' file or a root-namespace change must be mirrored here, or the layout lookup fails when the
    ''' report loads.
    ''' </summary>
    Public Overrides Property FullResourceName() As String
        Get
            Return "PosPdv.cyrComandaLocal000.rpt"
        End Get
        Set(ByVal value As String)
            'Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Hidden from the property grid and excluded from designer serialization, as every accessor
    ''' below is. Position 0 is the first stored section.
    ''' </summary>
    <Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(1)
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section4() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section1 to Section4 correspond to positions 0 to 3; the footer-named sections that
            ' follow break the link between name and position.
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property ReportFooterSection1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Reads position 4, so the first footer-named section sits after Section4 and before
            ' Section5.
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property ReportFooterSection2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(5)
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section5() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' The final section, position 6 of seven; this getter relies on the .rpt keeping at
            ' least seven sections in this order.
            Return Me.ReportDefinition.Sections(6)
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Cuenta() As CrystalDecisions.Shared.IParameterField
        Get
            ' Position 0 in the stored parameter order, which is the .rpt's own list order. Each
            ' read asks DataDefinition afresh rather than returning a cached field.
            Return Me.DataDefinition.ParameterFields(0)
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Mesero() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(1)
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_NombreM() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(2)
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Envio() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(3)
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Personas() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(4)
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Notas() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(5)
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Pos() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(6)
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Impresor() As CrystalDecisions.Shared.IParameterField
        Get
            ' Thirteen parameters, Cuenta through NomCta at positions 0 to 12, run in one unbroken
            ' sequence, and this accessor keeps its place in it.
            Return Me.DataDefinition.ParameterFields(7)
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Duplicado() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(8)
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_MsgKon() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(9)
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Telefono() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(10)
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_TipVta() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(11)
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_NomCta() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(12)
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Td01() As CrystalDecisions.Shared.IParameterField
        Get
            ' Positions 13 to 17 hold Td01 to Td05 in ascending order, so the index is N + 12; for
            ' example Td04 is 4 + 12 = 16.
            Return Me.DataDefinition.ParameterFields(13)
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Td02() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(14)
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Td03() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(15)
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Td04() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(16)
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Td05() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(17)
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Td10() As CrystalDecisions.Shared.IParameterField
        Get
            ' The order reverses here: Td10 is at 18 and Td06 at 22, so the index equals 28 minus
            ' N; for example Td09 is 28 - 9 = 19.
            Return Me.DataDefinition.ParameterFields(18)
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Td09() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(19)
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Td08() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(20)
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Td07() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(21)
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Td06() As CrystalDecisions.Shared.IParameterField
        Get
            ' Position 22 closes the list of twenty-three parameters. Any change to the parameter
            ' order in the .rpt moves later positions, and these getters would then hand back
            ' fields that no longer match their names.
            Return Me.DataDefinition.ParameterFields(22)
        End Get
    End Property

End Class
