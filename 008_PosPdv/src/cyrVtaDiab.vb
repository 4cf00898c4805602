' Exposes one embedded Crystal Reports layout as a strongly typed report object. The resource-name
' overrides tell the ReportClass base which embedded report file to load. Every other member is a
' read-only shortcut into the loaded definition by position: eight sections through
' ReportDefinition.Sections (indexes 0 to 7) and forty-eight parameters through
' DataDefinition.ParameterFields (indexes 0 to 47). The class keeps no fields of its own, and each
' getter reads the base class's collections again on every call. Because every lookup is by index,
' the order of sections and parameters inside the report file must stay in step with these
' properties, or a property returns a different item than its name suggests or fails with an
' out-of-range error.
Option Strict Off
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System


''' <summary>
''' Inherits ReportClass, so loading the report, its data definition and its parameter collections
''' all come from the base class. This class only adds fixed resource names and named, positional
''' accessors on top of it.
''' </summary>
Public Class cyrVtaDiab
    Inherits ReportClass

    ''' <summary>
    ''' Adds no setup beyond the base constructor. Which report an instance represents is decided
    ''' solely by the resource-name overrides below, which the base class reads.
    ''' </summary>
    Public Sub New()
        MyBase.New
    End Sub

    ''' <summary>
    ''' Short file name of the embedded report. The setter is empty, so any assignment is silently
    ''' discarded and the getter keeps returning the same literal. To point the class at a different
    ''' report, change the returned string rather than setting the property.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "cyrVtaDiab.rpt"
        End Get
        Set
        End Set
    End Property

    ''' <summary>
    ''' The base class consults this flag when deciding how to locate the embedded report. As with
    ''' the other overrides, the empty setter discards assignments, so every instance reports True.
    ''' </summary>
    Public Overrides Property NewGenerator() As Boolean
        Get
            Return true
        End Get
        Set
        End Set
    End Property

    ''' <summary>
    ''' Manifest resource name of the report: the project's root namespace, a dot, then the file
    ''' name, giving PosPdv.cyrVtaDiab.rpt. It must equal the name under which the .rpt file is
    ''' embedded in the assembly. Renaming the file, moving it into a project folder (which adds the
    ''' folder to the resource name) or changing the root namespace alters that name, and the report
    ''' can then no longer be found.
    ''' </summary>
    Public Overrides Property FullResourceName() As String
        Get
            Return "PosPdv.cyrVtaDiab.rpt"
        End Get
        Set
        End Set
    End Property
    
    ''' <summary>
    ''' Browsable(False) keeps this property out of the designer's property grid. The Hidden
    ''' serialization setting stops the designer writing it into code, because the value comes from
    ''' the loaded report at run time and not from stored state. Sections are counted from zero in
    ''' the order the report file stores them, so Section1 is index 0.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    <System.ComponentModel.Browsable(false)>  _
    Public ReadOnly Property Section1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property
    
    ''' <summary>
    ''' The same attribute pair appears on every accessor, in either order; attribute order carries
    ''' no meaning here. Section2 maps to index 1. Inserting a section ahead of it in the report
    ''' layout would shift this and every later section property onto the wrong section.
    ''' </summary>
    <System.ComponentModel.Browsable(false)>  _
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Section2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(1)
        End Get
    End Property
    
    ''' <summary>
    ''' Section3 is index 2. The property is rebuilt from the collection on each read, so a caller
    ''' holding the returned Section object and this property refer to the same report section only
    ''' while the layout stays loaded.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    <System.ComponentModel.Browsable(false)>  _
    Public ReadOnly Property Section3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property
    
    ''' <summary>
    ''' Section4 is index 3. No accessor checks how many sections exist; a layout with fewer than
    ''' four sections makes this getter raise an error from the collection rather than return
    ''' Nothing.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    <System.ComponentModel.Browsable(false)>  _
    Public ReadOnly Property Section4() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property
    
    ''' <summary>
    ''' The numbers in the footer names do not follow position: ReportFooterSection3 is index 4,
    ''' ReportFooterSection4 is index 5 and ReportFooterSection2 is index 6. Callers must pick the
    ''' footer by property name and not assume that footer 2 comes first.
    ''' </summary>
    <System.ComponentModel.Browsable(false)>  _
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property ReportFooterSection3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property
    
    ''' <summary>
    ''' ReportFooterSection4 is index 5, directly after ReportFooterSection3 and before
    ''' ReportFooterSection2.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    <System.ComponentModel.Browsable(false)>  _
    Public ReadOnly Property ReportFooterSection4() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(5)
        End Get
    End Property
    
    ''' <summary>
    ''' ReportFooterSection2 is index 6, the last of the three footer sections despite its lower
    ''' number.
    ''' </summary>
    <System.ComponentModel.Browsable(false)>  _
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property ReportFooterSection2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(6)
        End Get
    End Property
    
    ''' <summary>
    ''' Section5 comes after all three footer sections, at index 7. It is the eighth and last
    ''' section these properties reach, so the layout must keep at least eight sections for every
    ''' accessor to work.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    <System.ComponentModel.Browsable(false)>  _
    Public ReadOnly Property Section5() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(7)
        End Get
    End Property
    
    ''' <summary>
    ''' Parameters are fetched like sections, by zero-based position in
    ''' DataDefinition.ParameterFields. Nothing compares a field's own name with the property name,
    ''' so the report's parameter list must keep exactly this order. Parameter_NombreEmpresa is
    ''' position 0.
    ''' </summary>
    <System.ComponentModel.Browsable(false)>  _
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_NombreEmpresa() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(0)
        End Get
    End Property
    
    ''' <summary>
    ''' Each parameter accessor returns the IParameterField object itself, not its current value.
    ''' Callers read or fill the value through that object or through the base class's parameter
    ''' methods. Parameter_Titulo is position 1.
    ''' </summary>
    <System.ComponentModel.Browsable(false)>  _
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Titulo() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(1)
        End Get
    End Property
    
    ''' <summary>
    ''' Parameter_FechaVenta is position 2 and Parameter_Tarjeta follows at 3. Swapping their order
    ''' in the report would make each property hand back the other's field without any error.
    ''' </summary>
    <System.ComponentModel.Browsable(false)>  _
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_FechaVenta() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(2)
        End Get
    End Property
    
    <System.ComponentModel.Browsable(false)>  _
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Tarjeta() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(3)
        End Get
    End Property
    
    ''' <summary>
    ''' Parameter_Hora (4), Parameter_Terminal (5) and Parameter_Mensaje (6) continue the list one
    ''' position apart.
    ''' </summary>
    <System.ComponentModel.Browsable(false)>  _
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Hora() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(4)
        End Get
    End Property
    
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    <System.ComponentModel.Browsable(false)>  _
    Public ReadOnly Property Parameter_Terminal() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(5)
        End Get
    End Property
    
    <System.ComponentModel.Browsable(false)>  _
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Mensaje() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(6)
        End Get
    End Property
    
    ''' <summary>
    ''' Parameter_Cobrado (7) and Parameter_Abierto (8) close the first run of named parameters
    ''' before the c9 series begins at position 9.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    <System.ComponentModel.Browsable(false)>  _
    Public ReadOnly Property Parameter_Cobrado() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(7)
        End Get
    End Property
    
    <System.ComponentModel.Browsable(false)>  _
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Abierto() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(8)
        End Get
    End Property
    
    ''' <summary>
    ''' Parameter_c91 through Parameter_c99 occupy nine consecutive positions, 9 to 17, so each
    ''' position is the final digit plus 8. For example, c91 is 9, c95 is 13 and c99 is 17.
    ''' </summary>
    <System.ComponentModel.Browsable(false)>  _
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_c91() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(9)
        End Get
    End Property
    
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    <System.ComponentModel.Browsable(false)>  _
    Public ReadOnly Property Parameter_c92() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(10)
        End Get
    End Property
    
    ''' <summary>
    ''' Parameter_c93 is position 11, two after c91, consistent with the final-digit-plus-8 rule.
    ''' </summary>
    <System.ComponentModel.Browsable(false)>  _
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_c93() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(11)
        End Get
    End Property
    
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    <System.ComponentModel.Browsable(false)>  _
    Public ReadOnly Property Parameter_c94() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(12)
        End Get
    End Property
    
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    <System.ComponentModel.Browsable(false)>  _
    Public ReadOnly Property Parameter_c95() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(13)
        End Get
    End Property
    
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    <System.ComponentModel.Browsable(false)>  _
    Public ReadOnly Property Parameter_c96() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(14)
        End Get
    End Property
    
    <System.ComponentModel.Browsable(false)>  _
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_c97() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(15)
        End Get
    End Property
    
    <System.ComponentModel.Browsable(false)>  _
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_c98() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(16)
        End Get
    End Property
    
    ''' <summary>
    ''' Parameter_c99 at position 17 ends the c9 series; the named parameters resume at 18 with
    ''' Parameter_Cajero.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    <System.ComponentModel.Browsable(false)>  _
    Public ReadOnly Property Parameter_c99() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(17)
        End Get
    End Property
    
    <System.ComponentModel.Browsable(false)>  _
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Cajero() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(18)
        End Get
    End Property
    
    ''' <summary>
    ''' Parameter_cProp (19) and Parameter_Pagos (20) are distinct entries from
    ''' Parameter_Pagos_cProp, which sits at the end of the list at position 47. A value given to
    ''' one is not a value given to the others.
    ''' </summary>
    <System.ComponentModel.Browsable(false)>  _
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_cProp() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(19)
        End Get
    End Property
    
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    <System.ComponentModel.Browsable(false)>  _
    Public ReadOnly Property Parameter_Pagos() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(20)
        End Get
    End Property
    
    ''' <summary>
    ''' Parameter_Mesero (21) and Parameter_NombreM (22) are adjacent positions. Adding a parameter
    ''' between them in the report would move NombreM and everything after it by one place.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    <System.ComponentModel.Browsable(false)>  _
    Public ReadOnly Property Parameter_Mesero() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(21)
        End Get
    End Property
    
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    <System.ComponentModel.Browsable(false)>  _
    Public ReadOnly Property Parameter_NombreM() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(22)
        End Get
    End Property
    
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    <System.ComponentModel.Browsable(false)>  _
    Public ReadOnly Property Parameter_FecSal() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(23)
        End Get
    End Property
    
    ''' <summary>
    ''' Parameter_Ctas at position 24 and Parameter_mCtas at position 44 are separate fields despite
    ''' the shared stem.
    ''' </summary>
    <System.ComponentModel.Browsable(false)>  _
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Ctas() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(24)
        End Get
    End Property
    
    ''' <summary>
    ''' Parameter_VtaTot (25), Parameter_Cambio (26) and Parameter_Efectivo (27) run consecutively
    ''' before the out-of-sequence c94n entry.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    <System.ComponentModel.Browsable(false)>  _
    Public ReadOnly Property Parameter_VtaTot() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(25)
        End Get
    End Property
    
    <System.ComponentModel.Browsable(false)>  _
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Cambio() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(26)
        End Get
    End Property
    
    <System.ComponentModel.Browsable(false)>  _
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Efectivo() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(27)
        End Get
    End Property
    
    ''' <summary>
    ''' Parameter_c94n is position 28, a different field from Parameter_c94 at position 12. It lies
    ''' outside the 9-to-17 run, so the final-digit-plus-8 rule does not apply to it.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    <System.ComponentModel.Browsable(false)>  _
    Public ReadOnly Property Parameter_c94n() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(28)
        End Get
    End Property
    
    ''' <summary>
    ''' Parameter_Iva is position 29. Parameter_CorteEmp (30), Parameter_Empleado (31),
    ''' Parameter_Sucursal (32) and Parameter_Comision (33) follow in order.
    ''' </summary>
    <System.ComponentModel.Browsable(false)>  _
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Iva() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(29)
        End Get
    End Property
    
    <System.ComponentModel.Browsable(false)>  _
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_CorteEmp() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(30)
        End Get
    End Property
    
    <System.ComponentModel.Browsable(false)>  _
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Empleado() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(31)
        End Get
    End Property
    
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    <System.ComponentModel.Browsable(false)>  _
    Public ReadOnly Property Parameter_Sucursal() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(32)
        End Get
    End Property
    
    <System.ComponentModel.Browsable(false)>  _
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Comision() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(33)
        End Get
    End Property
    
    ''' <summary>
    ''' Positions 34 to 37 (EntEfe, SalEfe, Antici, VtaCer) are mirrored by the n-prefixed accessors
    ''' at 38 to 41, each exactly four places later. For example, EntEfe at 34 pairs with nEntEfe at
    ''' 38, and VtaCer at 37 with nVtaCer at 41.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    <System.ComponentModel.Browsable(false)>  _
    Public ReadOnly Property Parameter_EntEfe() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(34)
        End Get
    End Property
    
    <System.ComponentModel.Browsable(false)>  _
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_SalEfe() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(35)
        End Get
    End Property
    
    <System.ComponentModel.Browsable(false)>  _
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Antici() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(36)
        End Get
    End Property
    
    <System.ComponentModel.Browsable(false)>  _
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_VtaCer() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(37)
        End Get
    End Property
    
    ''' <summary>
    ''' Parameter_nEntEfe is position 38, the first of the n-prefixed group. A parameter inserted in
    ''' the report between the two groups would break the four-place spacing and shift this group.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    <System.ComponentModel.Browsable(false)>  _
    Public ReadOnly Property Parameter_nEntEfe() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(38)
        End Get
    End Property
    
    <System.ComponentModel.Browsable(false)>  _
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_nSalEfe() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(39)
        End Get
    End Property
    
    <System.ComponentModel.Browsable(false)>  _
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_nAntici() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(40)
        End Get
    End Property
    
    ''' <summary>
    ''' Parameter_nVtaCer at position 41 closes the n-prefixed group, four places after
    ''' Parameter_VtaCer at 37.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    <System.ComponentModel.Browsable(false)>  _
    Public ReadOnly Property Parameter_nVtaCer() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(41)
        End Get
    End Property
    
    ''' <summary>
    ''' Positions 42 to 46 hold the m-prefixed group in this order: mTc, mPers, mCtas, mPromPer,
    ''' mPromCta.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    <System.ComponentModel.Browsable(false)>  _
    Public ReadOnly Property Parameter_mTc() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(42)
        End Get
    End Property
    
    <System.ComponentModel.Browsable(false)>  _
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_mPers() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(43)
        End Get
    End Property
    
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    <System.ComponentModel.Browsable(false)>  _
    Public ReadOnly Property Parameter_mCtas() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(44)
        End Get
    End Property
    
    <System.ComponentModel.Browsable(false)>  _
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_mPromPer() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(45)
        End Get
    End Property
    
    ''' <summary>
    ''' Parameter_mPromCta is position 46, the last of the m-prefixed group, directly after
    ''' Parameter_mPromPer at 45.
    ''' </summary>
    <System.ComponentModel.Browsable(false)>  _
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_mPromCta() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(46)
        End Get
    End Property
    
    ''' <summary>
    ''' Position 47 is the highest index any accessor reads, so the report must define at least 48
    ''' parameters. With fewer, this getter fails while lower positions still work. A parameter
    ''' appended to the end of the report would need a new accessor returning index 48.
    ''' </summary>
    <System.ComponentModel.Browsable(false)>  _
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Pagos_cProp() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(47)
        End Get
    End Property
End Class
