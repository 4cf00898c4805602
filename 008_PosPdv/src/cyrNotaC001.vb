' Wraps the embedded Crystal Reports layout cyrNotaC001.rpt in a typed report class, and adds a
' component that hands out instances of it to a caching report source. cyrNotaC001 derives from
' ReportClass and names the embedded resource that the engine loads its layout from. It exposes
' the layout's 23 sections and 44 parameter fields as read-only properties that look each one up
' by position in the loaded definition. CachedcyrNotaC001 implements ICachedReport. Its
' CreateReport builds a fresh cyrNotaC001, and fixed property values tell the caller to cache
' results for the library's default timeout without shared logon details.
Option Strict Off
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System
Imports System.ComponentModel

''' <summary>
''' Typed view over cyrNotaC001.rpt. Every property below reads from ReportDefinition or
''' DataDefinition by a hard-coded index. The layout file and this class must agree on the order of
''' sections and parameters, or each property silently returns a neighbouring item instead of
''' failing.
''' </summary>
Public Class cyrNotaC001
    Inherits ReportClass

    ''' <summary>
    ''' Does nothing beyond the implicit base constructor. The layout is found through the
    ''' resource-name properties below, not loaded here.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Short name of the embedded layout. Its setter ignores assignments, so a caller cannot point
    ''' an instance at a different .rpt by setting this property.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            ' Must match the file name of the layout embedded in the assembly. Renaming the .rpt
            ' without changing this string leaves the report unable to find its layout.
            Return "cyrNotaC001.rpt"
        End Get
        Set(ByVal value As String)
            ' Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Read-only in effect. The getter always answers True and the setter discards its value, so
    ''' the flag is fixed for every instance.
    ''' </summary>
    Public Overrides Property NewGenerator() As Boolean
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
            ' Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Manifest resource name of the layout, which the base class uses to locate the embedded .rpt.
    ''' The setter ignores assignments, just as ResourceName does.
    ''' </summary>
    Public Overrides Property FullResourceName() As String
        Get
            ' Built as the assembly's root namespace "PosPdv" plus the file name, the way embedded
            ' resources are named. Changing either the project's root namespace or the file name
            ' without updating this string breaks the lookup.
            Return "PosPdv.cyrNotaC001.rpt"
        End Get
        Set(ByVal value As String)
            ' Do nothing
        End Set
    End Property


    ''' <summary>
    ''' Both attributes hide the property from the property grid and keep the designer from writing
    ''' the section object into serialized form code. The same pair is repeated on every section and
    ''' parameter accessor below.
    ''' </summary>
    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property Section1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Sections are read by position in layout order, so index 0 is the first section of
            ' the .rpt. No name check is made, so reordering sections in the layout changes what
            ' this returns.
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property Section2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Index 1, the second section in layout order. Like every accessor here, an index
            ' beyond the layout's section count fails at this call rather than when the report
            ' loads.
            Return Me.ReportDefinition.Sections(1)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property Section3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Index 2. Section1 to Section4 map to consecutive indexes 0 to 3, the only place
            ' where a name's number tracks its position.
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property Section4() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Index 3, the last of the four leading sections. The eighteen ReportFooterSection
            ' accessors follow, at indexes 4 to 21.
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property ReportFooterSection11() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' The numeric suffix in these names does not give the position. ReportFooterSection11
            ' sits at index 4, while ReportFooterSection1 sits at index 9. Go by the index in each
            ' getter, not the name, when mapping a property to a place in the layout.
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property ReportFooterSection19() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' ReportFooterSection19 is index 5. The highest suffix is not the last position, which
            ' is a further reason not to infer order from the names.
            Return Me.ReportDefinition.Sections(5)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property ReportFooterSection13() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(6)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property ReportFooterSection12() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' ReportFooterSection12 is index 7, directly after ReportFooterSection13 at index 6.
            ' The suffixes run out of order throughout this block.
            Return Me.ReportDefinition.Sections(7)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property ReportFooterSection3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' ReportFooterSection3 is index 8.
            Return Me.ReportDefinition.Sections(8)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property ReportFooterSection1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' ReportFooterSection1 is index 9, about halfway through the footer block rather than
            ' at its start.
            Return Me.ReportDefinition.Sections(9)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property ReportFooterSection4() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(10)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property ReportFooterSection18() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' ReportFooterSection18 is index 11.
            Return Me.ReportDefinition.Sections(11)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property ReportFooterSection5() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(12)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property ReportFooterSection16() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' ReportFooterSection16 is index 13.
            Return Me.ReportDefinition.Sections(13)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property ReportFooterSection15() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(14)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property ReportFooterSection7() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' ReportFooterSection7 is index 15, just before ReportFooterSection6 at index 16.
            Return Me.ReportDefinition.Sections(15)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property ReportFooterSection6() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(16)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property ReportFooterSection8() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' ReportFooterSection8 is index 17.
            Return Me.ReportDefinition.Sections(17)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property ReportFooterSection9() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(18)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property ReportFooterSection14() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' ReportFooterSection14 is index 19.
            Return Me.ReportDefinition.Sections(19)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property ReportFooterSection10() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(20)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property ReportFooterSection17() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' ReportFooterSection17 is index 21, the last of the eighteen footer accessors.
            Return Me.ReportDefinition.Sections(21)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property Section5() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section5 is index 22, the final section in layout order, so the layout is expected
            ' to contain exactly 23 sections (indexes 0 to 22). Adding a section anywhere before
            ' it in the .rpt shifts this accessor onto the wrong section.
            Return Me.ReportDefinition.Sections(22)
        End Get
    End Property

    ''' <summary>
    ''' Parameter accessors return IParameterField objects from DataDefinition. As with sections,
    ''' they are located by position in the layout's parameter list, not by the name in the
    ''' property.
    ''' </summary>
    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property Parameter_NombreEmpresa() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 0, the first parameter defined in the layout. If a parameter is inserted or
            ' removed in the .rpt, this accessor and every one after it point at a different
            ' field. Looking a field up by name in the report is a way to avoid that order
            ' dependence.
            Return Me.DataDefinition.ParameterFields(0)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property Parameter_Domicilio() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 1. The parameters at indexes 0 to 4 form a block of five consecutive slots.
            Return Me.DataDefinition.ParameterFields(1)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property Parameter_Colonia() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(2)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property Parameter_Ciudad() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(3)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property Parameter_Rfc() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 4, the last of that block of five.
            Return Me.DataDefinition.ParameterFields(4)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property Parameter_ImporteEnTexto() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 5. The value comes from whatever the caller assigns to this parameter before
            ' the report is shown or printed.
            Return Me.DataDefinition.ParameterFields(5)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property Parameter_Cuenta() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(6)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property Parameter_Mesero() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 7, followed by NombreM at index 8. The two are separate fields in separate
            ' slots.
            Return Me.DataDefinition.ParameterFields(7)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property Parameter_NombreM() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(8)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property Parameter_Personas() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 9.
            Return Me.DataDefinition.ParameterFields(9)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property Parameter_Notas() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(10)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property Parameter_Pos() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 11, followed by Dlls at index 12.
            Return Me.DataDefinition.ParameterFields(11)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property Parameter_Dlls() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(12)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property Parameter_NombreComercial() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(13)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property Parameter_CambioMn() As CrystalDecisions.Shared.IParameterField
        Get
            ' CambioMn at index 14 and CambioDl at index 15 occupy adjacent slots.
            Return Me.DataDefinition.ParameterFields(14)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property Parameter_CambioDl() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(15)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property Parameter_Folio() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 16.
            Return Me.DataDefinition.ParameterFields(16)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property Parameter_Plus() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(17)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property Parameter_Subtotal() As CrystalDecisions.Shared.IParameterField
        Get
            ' Subtotal, Iva and Total occupy consecutive indexes 18, 19 and 20. Reordering them in
            ' the layout would swap which amount each accessor returns without any error.
            Return Me.DataDefinition.ParameterFields(18)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property Parameter_Iva() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(19)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property Parameter_Total() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 20. For example, Parameter_Total resolves to
            ' DataDefinition.ParameterFields(20), the twenty-first parameter in the layout.
            Return Me.DataDefinition.ParameterFields(20)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property Parameter_NomCta() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(21)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property Parameter_Propina() As CrystalDecisions.Shared.IParameterField
        Get
            ' Propina is at index 22, TitProp at index 23 and PropinaInc at index 26. They are not
            ' contiguous, because Duplicado and CopiaCliente sit at indexes 24 and 25.
            Return Me.DataDefinition.ParameterFields(22)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property Parameter_TitProp() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(23)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property Parameter_Duplicado() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 24, directly followed by CopiaCliente at index 25.
            Return Me.DataDefinition.ParameterFields(24)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property Parameter_CopiaCliente() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(25)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property Parameter_PropinaInc() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(26)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property Parameter_Telefono() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(27)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property Parameter_TipVta() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 28.
            Return Me.DataDefinition.ParameterFields(28)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property Parameter_MsgDlls() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(29)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property Parameter_Tca() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 30, directly before the Td series.
            Return Me.DataDefinition.ParameterFields(30)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property Parameter_Td01() As CrystalDecisions.Shared.IParameterField
        Get
            ' Td01 to Td10 map to ten consecutive indexes, 31 to 40. For example, Td05 is 31 + 4 =
            ' 35.
            Return Me.DataDefinition.ParameterFields(31)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property Parameter_Td02() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(32)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property Parameter_Td03() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(33)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property Parameter_Td04() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(34)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property Parameter_Td05() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(35)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property Parameter_Td06() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(36)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property Parameter_Td07() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(37)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property Parameter_Td08() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(38)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property Parameter_Td09() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(39)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property Parameter_Td10() As CrystalDecisions.Shared.IParameterField
        Get
            ' Td10 at index 40 closes the series. A new Td field inserted in the layout before
            ' index 41 would shift the three accessors that follow.
            Return Me.DataDefinition.ParameterFields(40)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property Parameter_CodBar_CodBar() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 41. This and the next two accessors have two-part names, and they are the last
            ' three slots in the list.
            Return Me.DataDefinition.ParameterFields(41)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property Parameter_SaldoCertificado_Certificado() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 42.
            Return Me.DataDefinition.ParameterFields(42)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
            Public ReadOnly Property Parameter_SaldoPuntos_Puntos() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 43, the final parameter, so the layout is expected to define 44 parameters
            ' (indexes 0 to 43). Asking for any beyond that count fails when the accessor is read.
            Return Me.DataDefinition.ParameterFields(43)
        End Get
    End Property

End Class


''' <summary>
''' Component that a caching report source uses to obtain cyrNotaC001 instances. The attribute takes
''' the toolbox icon from the "report.bmp" resource in the assembly that holds ExportOptions.
''' </summary>
<ToolboxBitmapAttribute(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")> _
Public Class CachedcyrNotaC001
    Inherits Component
    Implements ICachedReport

    ''' <summary>
    ''' Only runs the Component base constructor. The class keeps no fields, so every answer below
    ''' is either a constant or a new object.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub


    ''' <summary>
    ''' Each call returns a new, separate cyrNotaC001. Nothing is reused here, so any sharing of
    ''' instances is left to the caller, based on IsCacheable and CacheTimeOut.
    ''' </summary>
    Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
        Dim tmpReport As cyrNotaC001 = New cyrNotaC001()
        ' Gives the report the same Site as this component, so both see the same container and
        ' designer services. When the component is not sited, the report gets Nothing as well.
        tmpReport.Site = Me.Site
        Return tmpReport
    End Function


    ''' <summary>
    ''' The request argument is never read. Every request produces the same result from this method.
    ''' </summary>
    Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.Shared.RequestContext) As String _
     Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
        ' The key stays Nothing on every path, so no request-specific key is ever produced.
        Dim key As String = Nothing

        'The default cache Key is returned.  If you wish to customize the key, then
        'replace the Nothing in this function with the customized key
        Return key
    End Function

    ''' <summary>
    ''' Always answers True, so instances from CreateReport are always eligible for caching by the
    ''' report source.
    ''' </summary>
    Public Overridable Property IsCacheable() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
        Get
            ' Constant. An assignment through the setter has no effect, so caching cannot be
            ' turned off per instance.
            Return True
        End Get
        Set(ByVal value As Boolean)
            ' Do nothing - this sub exists so that the IsCacheable property can be
            ' data-bound in the Component Designer
        End Set
    End Property

    ''' <summary>
    ''' Always answers False, and assignments are discarded, so this component never asks for
    ''' database logon details to be shared.
    ''' </summary>
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
        Get
            Return False
        End Get
        Set(ByVal Value As Boolean)
            ' Do Nothing - this sub exists so that the ShareDBLogonInfo property can
            ' be data-bound in the Component Designer 
        End Set
    End Property

    ''' <summary>
    ''' The cache lifetime is the library's own default constant. A TimeSpan assigned to the
    ''' property is ignored.
    ''' </summary>
    Public Overridable Property CacheTimeOut() As System.TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
        Get
            ' Read from CachedReportConstants each time, so this class neither stores nor alters
            ' the timeout.
            Return CrystalDecisions.ReportSource.CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(ByVal Value As System.TimeSpan)
            ' Do Nothing - This sub exists so that the CacheTimeOut Key can be
            ' data-bound in the Component Designer
        End Set
    End Property
End Class
