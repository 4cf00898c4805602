' Wraps an embedded Crystal Reports definition as a typed report class, with named accessors for
' its eight sections and forty-one parameter fields. The engine finds the report through the fixed
' ResourceName and FullResourceName strings, and NewGenerator is pinned to True. Each accessor is
' a read-only property that goes through the base class's ReportDefinition or DataDefinition and
' picks one item by a fixed index. The class declares no fields and caches nothing between reads.
' Option Strict Off permits implicit narrowing, so any conversion from a collection item to an
' accessor's declared type is checked at run time, not at compile time.
Option Strict Off
Option Explicit On

Imports System.ComponentModel

''' <summary>
''' Typed access to cyrEntSalEfe000.rpt, covering eight sections and forty-one parameters. Every one
''' is reached by position, so these accessors stay correct only while the .rpt keeps the same
''' order.
''' </summary>
Public Class cyrEntSalEfe000
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    ''' <summary>
    ''' Only chains to the ReportClass constructor. Nothing here selects the report, because the
    ''' resource names come from the overridden properties below.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Assignments are discarded, so the resource name always stays tied to this file name whatever
    ''' a designer writes.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            ' The bare file name with no namespace prefix. The qualified form that adds PosPdv is
            ' returned separately by FullResourceName.
            Return "cyrEntSalEfe000.rpt"
        End Get
        Set(ByVal value As String)
            ' Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Fixed at True, and assignments are discarded, so the report always follows the same loading
    ''' path.
    ''' </summary>
    Public Overrides Property NewGenerator() As Boolean
        Get
            ' Returned as a literal with no backing field, so a read never reflects a value a
            ' caller tried to assign.
            Return True
        End Get
        Set(ByVal Value As Boolean)
            'Do Nothing
        End Set
    End Property

    ''' <summary>
    ''' Kept as namespace plus file name. If the .rpt is renamed or moved out of the PosPdv
    ''' namespace, this string and ResourceName have to change together.
    ''' </summary>
    Public Overrides Property FullResourceName() As String
        Get
            ' Built from the namespace, a dot and exactly the string ResourceName returns:
            ' "PosPdv" + "." + "cyrEntSalEfe000.rpt" gives this value. A change to one side that
            ' is not mirrored on the other breaks that match.
            Return "PosPdv.cyrEntSalEfe000.rpt"
        End Get
        Set(ByVal value As String)
            ' Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Browsable(False) keeps these out of the property grid, and Hidden stops the designer from
    ''' serializing them. Every read therefore goes back to the live report definition.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section1 through Section4 map to indexes 0 to 3 and match their names minus one.
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property

    ''' <summary>
    ''' Each accessor carries its own copy of the Browsable and DesignerSerializationVisibility
    ''' pair. A new accessor added by hand needs both attributes to behave like these.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Each read calls ReportDefinition.Sections again, so two reads of Section2 go through
            ' the engine's collection twice rather than through a stored reference.
            Return Me.ReportDefinition.Sections(1)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' No bounds check guards this lookup, so the report must hold at least three sections
            ' for index 2 to exist.
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section4() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' The last section whose index equals its name's number minus one. The three footer
            ' sections come next, at indexes 4 to 6.
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property

    ''' <summary>
    ''' Declaration order in this class follows index order, 0 through 7. Reading this list top to
    ''' bottom against the .rpt's section order shows at once where an index has drifted.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property ReportFooterSection3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' The footer names do not follow their positions. ReportFooterSection3 is index 4,
            ' ReportFooterSection10 is index 5 and ReportFooterSection17 is index 6, so locate
            ' these sections by index and not by the number in the name.
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property ReportFooterSection10() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Index 5 sits between the other two footers. The numbers 3, 10 and 17 in the names
            ' rise in the same order as their indexes, but that shared order is their only link to
            ' the positions.
            Return Me.ReportDefinition.Sections(5)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property ReportFooterSection17() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Index 6 is the final footer, and the only section after it is the one Section5
            ' reads.
            Return Me.ReportDefinition.Sections(6)
        End Get
    End Property

    ''' <summary>
    ''' Declared last because it reads the highest section index, 7. The report must therefore keep
    ''' at least eight sections, or this read fails.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section5() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section5 is index 7, the last of the eight sections, and not index 4 as its name
            ' might suggest. Inserting a section before it in the .rpt would point this accessor
            ' at whatever then sits at index 7.
            Return Me.ReportDefinition.Sections(7)
        End Get
    End Property

    ''' <summary>
    ''' Parameters come from DataDefinition.ParameterFields, a collection separate from
    ''' ReportDefinition.Sections. Adding or moving a report section does not shift these parameter
    ''' indexes, and a parameter change does not shift the section indexes.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_NombreEmpresa() As CrystalDecisions.Shared.IParameterField
        Get
            ' Indexes 0 to 40 follow the order of the .rpt's parameter list. Inserting or
            ' reordering a parameter in the report moves every accessor after that point onto a
            ' different field. A value set through the old name then reaches the wrong parameter.
            Return Me.DataDefinition.ParameterFields(0)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Domicilio() As CrystalDecisions.Shared.IParameterField
        Get
            ' NombreEmpresa at 0, Domicilio at 1, Colonia at 2, Ciudad at 3 and Rfc at 4 read
            ' consecutive indexes with no gaps.
            Return Me.DataDefinition.ParameterFields(1)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Colonia() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(2)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Ciudad() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(3)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Rfc() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(4)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_ImporteEnTexto() As CrystalDecisions.Shared.IParameterField
        Get
            ' Nothing in this class writes a value to ImporteEnTexto or to any other parameter.
            ' Callers set values through the returned IParameterField.
            Return Me.DataDefinition.ParameterFields(5)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Cuenta() As CrystalDecisions.Shared.IParameterField
        Get
            ' Cuenta at 6 is followed by Mesero at 7, NombreM at 8 and Personas at 9, again in
            ' unbroken sequence.
            Return Me.DataDefinition.ParameterFields(6)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Mesero() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(7)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_NombreM() As CrystalDecisions.Shared.IParameterField
        Get
            ' Mesero and NombreM are separate parameters at indexes 7 and 8. Setting a value on
            ' one leaves the other untouched.
            Return Me.DataDefinition.ParameterFields(8)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Personas() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(9)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Notas() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(10)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Pos() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(11)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Dlls() As CrystalDecisions.Shared.IParameterField
        Get
            ' Dlls at 12 and MsgDlls at 29 are far apart in the list. A parameter inserted between
            ' them moves MsgDlls but leaves Dlls where it is.
            Return Me.DataDefinition.ParameterFields(12)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_NombreComercial() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(13)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_CambioMn() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(14)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_CambioDl() As CrystalDecisions.Shared.IParameterField
        Get
            ' CambioMn at 14 and CambioDl at 15 are adjacent and share the same declared type. If
            ' their order in the report were swapped, each name would reach the other's field, and
            ' nothing at compile time or run time here would flag it.
            Return Me.DataDefinition.ParameterFields(15)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Folio() As CrystalDecisions.Shared.IParameterField
        Get
            ' Folio at 16 and Plus at 17 sit directly before the Subtotal group.
            Return Me.DataDefinition.ParameterFields(16)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Plus() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(17)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Subtotal() As CrystalDecisions.Shared.IParameterField
        Get
            ' Subtotal, Iva and Total take indexes 18, 19 and 20, in that order.
            Return Me.DataDefinition.ParameterFields(18)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Iva() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(19)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Total() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(20)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_NomCta() As CrystalDecisions.Shared.IParameterField
        Get
            ' NomCta at 21 sits between Total at 20 and Propina at 22.
            Return Me.DataDefinition.ParameterFields(21)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Propina() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(22)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_TitProp() As CrystalDecisions.Shared.IParameterField
        Get
            ' TitProp at 23 directly follows Propina at 22. PropinaInc comes three places later,
            ' at 26, with Duplicado and CopiaCliente between them.
            Return Me.DataDefinition.ParameterFields(23)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Duplicado() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(24)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_CopiaCliente() As CrystalDecisions.Shared.IParameterField
        Get
            ' Duplicado at 24 and CopiaCliente at 25 are two distinct fields.
            Return Me.DataDefinition.ParameterFields(25)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_PropinaInc() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(26)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Telefono() As CrystalDecisions.Shared.IParameterField
        Get
            ' Telefono sits at 27, well apart from the first five accessors. The index follows the
            ' report's own list, not the grouping the names might suggest.
            Return Me.DataDefinition.ParameterFields(27)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_TipVta() As CrystalDecisions.Shared.IParameterField
        Get
            ' TipVta at 28 precedes MsgDlls at 29 and Tca at 30.
            Return Me.DataDefinition.ParameterFields(28)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_MsgDlls() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(29)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Tca() As CrystalDecisions.Shared.IParameterField
        Get
            ' Tca at 30 is the last accessor before the ten Td fields. A parameter inserted just
            ' ahead of it moves Tca and all ten Td accessors by one.
            Return Me.DataDefinition.ParameterFields(30)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Td01() As CrystalDecisions.Shared.IParameterField
        Get
            ' Td01 to Td10 occupy indexes 31 to 40, so each index is the suffix plus 30: Td01
            ' reads 31, Td05 reads 35 and Td10 reads 40. Any parameter inserted ahead of them in
            ' the report shifts all ten.
            Return Me.DataDefinition.ParameterFields(31)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Td02() As CrystalDecisions.Shared.IParameterField
        Get
            ' Td02 reads the index right after Td01.
            Return Me.DataDefinition.ParameterFields(32)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Td03() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(33)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Td04() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(34)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Td05() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(35)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Td06() As CrystalDecisions.Shared.IParameterField
        Get
            ' Td06 through Td09 continue the unbroken run, at 36 to 39.
            Return Me.DataDefinition.ParameterFields(36)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Td07() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(37)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Td08() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(38)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Td09() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(39)
        End Get
    End Property

    ''' <summary>
    ''' Td10 is declared last and reads the last index used. A parameter appended at index 41 would
    ''' need its own accessor, since nothing here enumerates ParameterFields.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Td10() As CrystalDecisions.Shared.IParameterField
        Get
            ' Td10 at index 40 is the highest index read here, so the report must keep at least
            ' forty-one parameters or this accessor fails when read.
            Return Me.DataDefinition.ParameterFields(40)
        End Get
    End Property

End Class
