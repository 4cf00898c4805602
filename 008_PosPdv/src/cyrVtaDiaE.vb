' Binds the embedded Crystal Reports layout PosPdv.cyrVtaDiaE.rpt to a typed ReportClass and
' exposes its eight sections and fifty parameter fields as named read-only properties. ReportClass
' uses ResourceName and FullResourceName to locate the layout. Every other property reaches into
' the loaded ReportDefinition or DataDefinition by a fixed zero-based position.
' CachedcyrVtaDiaE.CreateReport builds its reports from this class, so cached and direct use share
' the same layout. Only these hard-coded positions link a property name to what it returns, so
' reordering sections or parameters in the .rpt changes what each property gives back without any
' compile-time error.
Imports System.ComponentModel
Imports CrystalDecisions.CrystalReports.Engine

'''<summary>
'''The Report Class.
'''</summary>
Public Class cyrVtaDiaE
    Inherits ReportClass

    ''' <summary>
    ''' Adds nothing to the ReportClass constructor, so a new instance carries only what the base
    ''' class and the embedded layout supply. CachedcyrVtaDiaE.CreateReport calls this constructor
    ''' and then copies its own Site onto the result.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The setter discards its value, so assigning ResourceName can never point the report at a
    ''' different .rpt. Reading it always yields the short file name below.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            ' Must match the .rpt file name in the project, because FullResourceName below is this
            ' same name with the PosPdv prefix.
            Return "cyrVtaDiaE.rpt"
        End Get
        Set(ByVal value As String)
            ' Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Replaces the base flag with a constant True. The empty setter keeps any assignment,
    ''' including one made by a designer, from changing it.
    ''' </summary>
    Public Overrides Property NewGenerator() As Boolean
        Get
            Return True
        End Get
        Set
            ' Do nothing
        End Set
    End Property

    ''' <summary>
    ''' The setter is a no-op like the other resource properties, so this fixed string is the only
    ''' value the base class ever sees.
    ''' </summary>
    Public Overrides Property FullResourceName() As String
        Get
            ' Follows the usual VB embedded-resource naming of root namespace plus file name. If
            ' either the project namespace or the .rpt file name changes, this string must change
            ' with it or the resource lookup fails.
            Return "PosPdv.cyrVtaDiaE.rpt"
        End Get
        Set(ByVal value As String)
            ' Do nothing
        End Set
    End Property

    '''<summary>
    '''Gets a reference to the "Section1" report section.
    '''</summary>
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Sections are addressed by zero-based position, not by name. Section1 is item 0, so
            ' for Section1 through Section4 the name's number is one more than the index.
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property

    '''<summary>
    '''Gets a reference to the "Section2" report section.
    '''</summary>
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Index 1. The getter holds no field, so each read indexes ReportDefinition.Sections
            ' again.
            Return Me.ReportDefinition.Sections(1)
        End Get
    End Property

    '''<summary>
    '''Gets a reference to the "Section3" report section.
    '''</summary>
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property

    '''<summary>
    '''Gets a reference to the "Section4" report section.
    '''</summary>
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section4() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section4 at index 3 is the last section whose number follows the position pattern.
            ' The next three take positions 4, 5 and 6 under footer names.
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property

    '''<summary>
    '''Gets a reference to the "ReportFooterSection3" report section.
    '''</summary>
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property ReportFooterSection3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Position 4 holds ReportFooterSection3, position 5 holds ReportFooterSection4 and
            ' position 6 holds ReportFooterSection2. The suffix numbers therefore do not follow
            ' layout order: go by the index, not the name.
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property

    '''<summary>
    '''Gets a reference to the "ReportFooterSection4" report section.
    '''</summary>
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property ReportFooterSection4() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(5)
        End Get
    End Property

    '''<summary>
    '''Gets a reference to the "ReportFooterSection2" report section.
    '''</summary>
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property ReportFooterSection2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' ReportFooterSection2 comes after ReportFooterSection4 in the collection, at index 6.
            ' Swapping these indexes would hand callers the wrong footer.
            Return Me.ReportDefinition.Sections(6)
        End Get
    End Property

    '''<summary>
    '''Gets a reference to the "Section5" report section.
    '''</summary>
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section5() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section5 is the last of the eight sections, at index 7, even though its name number
            ' is 5. The footer sections sit between it and Section4.
            Return Me.ReportDefinition.Sections(7)
        End Get
    End Property

    ''' <summary>
    ''' Every parameter property below carries Browsable(False) and
    ''' DesignerSerializationVisibility.Hidden. These keep the properties out of the property grid
    ''' and out of designer-generated code, so they are reached only from code.
    ''' </summary>
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_NombreEmpresa() As CrystalDecisions.Shared.IParameterField
        Get
            ' Parameter fields use the same positional scheme as the sections. NombreEmpresa is
            ' index 0, and the list runs without gaps up to Pagos_cProp at index 49, fifty fields
            ' in all.
            Return Me.DataDefinition.ParameterFields(0)
        End Get
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Titulo() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(1)
        End Get
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_FechaVenta() As CrystalDecisions.Shared.IParameterField
        Get
            ' FechaVenta is the third field, at index 2. Like every accessor here, it returns the
            ' IParameterField taken from DataDefinition.ParameterFields on each call rather than a
            ' stored copy.
            Return Me.DataDefinition.ParameterFields(2)
        End Get
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Tarjeta() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(3)
        End Get
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Hora() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(4)
        End Get
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Terminal() As CrystalDecisions.Shared.IParameterField
        Get
            ' Terminal sits at index 5. Its position, not its name, decides which layout parameter
            ' it reaches.
            Return Me.DataDefinition.ParameterFields(5)
        End Get
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Mensaje() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(6)
        End Get
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Cobrado() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(7)
        End Get
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Abierto() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(8)
        End Get
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_c91() As CrystalDecisions.Shared.IParameterField
        Get
            ' c91 through c99 occupy indexes 9 through 17 consecutively, so each c9k is found at
            ' index k plus 8. For example, c95 is 5 + 8 = 13.
            Return Me.DataDefinition.ParameterFields(9)
        End Get
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_c92() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(10)
        End Get
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_c93() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(11)
        End Get
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_c94() As CrystalDecisions.Shared.IParameterField
        Get
            ' c94 is index 12. Keep it apart from c94n at index 28, which is a separate field
            ' despite the similar name.
            Return Me.DataDefinition.ParameterFields(12)
        End Get
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_c95() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(13)
        End Get
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_c96() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(14)
        End Get
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_c97() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(15)
        End Get
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_c98() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(16)
        End Get
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_c99() As CrystalDecisions.Shared.IParameterField
        Get
            ' c99 at index 17 closes the c9 run. Cajero follows directly at index 18.
            Return Me.DataDefinition.ParameterFields(17)
        End Get
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Cajero() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(18)
        End Get
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_cProp() As CrystalDecisions.Shared.IParameterField
        Get
            ' cProp at index 19 and Pagos at index 20 are distinct from the combined Pagos_cProp
            ' at index 49. Each name maps to its own slot.
            Return Me.DataDefinition.ParameterFields(19)
        End Get
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Pagos() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(20)
        End Get
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Mesero() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(21)
        End Get
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_NombreM() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(22)
        End Get
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_FecSal() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(23)
        End Get
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Ctas() As CrystalDecisions.Shared.IParameterField
        Get
            ' Ctas is index 24, while mCtas at index 44 is a different field. Prefixed and
            ' unprefixed names here never share a position.
            Return Me.DataDefinition.ParameterFields(24)
        End Get
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_VtaTot() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(25)
        End Get
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Cambio() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(26)
        End Get
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Efectivo() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(27)
        End Get
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_c94n() As CrystalDecisions.Shared.IParameterField
        Get
            ' c94n sits at index 28, between Efectivo (27) and Iva (29), and is separate from c94
            ' at index 12.
            Return Me.DataDefinition.ParameterFields(28)
        End Get
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Iva() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(29)
        End Get
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_CorteEmp() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(30)
        End Get
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Empleado() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(31)
        End Get
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Sucursal() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(32)
        End Get
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Comision() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(33)
        End Get
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_EntEfe() As CrystalDecisions.Shared.IParameterField
        Get
            ' EntEfe, SalEfe, Antici and VtaCer fill indexes 34 to 37. Their n-prefixed
            ' counterparts fill 38 to 41 in the same order, so each pair is exactly 4 apart. For
            ' example, SalEfe is 35 and nSalEfe is 35 + 4 = 39.
            Return Me.DataDefinition.ParameterFields(34)
        End Get
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_SalEfe() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(35)
        End Get
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Antici() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(36)
        End Get
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_VtaCer() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(37)
        End Get
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_nEntEfe() As CrystalDecisions.Shared.IParameterField
        Get
            ' nEntEfe is index 38, four past EntEfe at 34. Reordering either block in the layout
            ' breaks this offset.
            Return Me.DataDefinition.ParameterFields(38)
        End Get
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_nSalEfe() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(39)
        End Get
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_nAntici() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(40)
        End Get
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_nVtaCer() As CrystalDecisions.Shared.IParameterField
        Get
            ' nVtaCer at index 41 ends the n-prefixed block that mirrors indexes 34 to 37.
            Return Me.DataDefinition.ParameterFields(41)
        End Get
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_mTc() As CrystalDecisions.Shared.IParameterField
        Get
            ' mTc begins a run of m-prefixed fields at indexes 42 to 46, in the order mTc, mPers,
            ' mCtas, mPromPer and mPromCta.
            Return Me.DataDefinition.ParameterFields(42)
        End Get
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_mPers() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(43)
        End Get
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_mCtas() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(44)
        End Get
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_mPromPer() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(45)
        End Get
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_mPromCta() As CrystalDecisions.Shared.IParameterField
        Get
            ' mPromCta at index 46 ends the m-prefixed run. cTarCre follows at index 47.
            Return Me.DataDefinition.ParameterFields(46)
        End Get
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_cTarCre() As CrystalDecisions.Shared.IParameterField
        Get
            ' cTarCre and cTarDeb take adjacent indexes 47 and 48.
            Return Me.DataDefinition.ParameterFields(47)
        End Get
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_cTarDeb() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(48)
        End Get
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Pagos_cProp() As CrystalDecisions.Shared.IParameterField
        Get
            ' Pagos_cProp is the last field, at index 49. A parameter added at the end of the
            ' layout would take index 50 and would need a new accessor here to be reached by name.
            Return Me.DataDefinition.ParameterFields(49)
        End Get
    End Property

End Class
