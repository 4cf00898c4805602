' Binds a Crystal Reports layout, embedded in the assembly as a resource, to a ReportClass
' subclass and exposes its 26 sections and 44 parameter fields as named read-only properties. Each
' property reads straight through ReportDefinition or DataDefinition on every call and stores
' nothing in a field, so what it returns is whatever the loaded report holds at that moment. The
' resource-name overrides tell the base class which embedded file to use, and their empty setters
' keep that choice from changing at run time. A second component class implements ICachedReport:
' CreateReport hands out a new report instance, with caching on, database logon sharing off and
' the library's default timeout. Both classes depend on the section and parameter order inside the
' .rpt, so edits to the layout need matching edits to the indexes here.
Imports System.ComponentModel
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared

''' <summary>
''' Typed wrapper over cyrNotaC002.rpt. Each accessor below reaches into ReportDefinition or
''' DataDefinition by index, so this class and the .rpt have to change together.
''' </summary>
Public Class cyrNotaC002
    Inherits ReportClass

    ''' <summary>
    ''' Sets no fields of its own; which layout gets loaded is decided only by the resource-name
    ''' overrides that follow.
    ''' </summary>
    Public Sub New()
        ' Calls the ReportClass constructor with no arguments; no parameter value or data source
        ' is assigned anywhere in this class, so whoever holds the instance has to supply them.
        MyBase.New
    End Sub

    ''' <summary>
    ''' The setter drops any assignment, so callers can't point this class at another layout. To use
    ''' a different file, change the returned string.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            ' Names the same file as FullResourceName, so both strings have to change together.
            Return "cyrNotaC002.rpt"
        End Get
        Set
            'Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Reads back true even right after a caller assigns false, because the empty setter discards
    ''' the value and there is no backing field.
    ''' </summary>
    Public Overrides Property NewGenerator() As Boolean
        Get
            ' Fixed at true. As with the other overrides here, the setter ignores assignments.
            Return true
        End Get
        Set
            'Do nothing
        End Set
    End Property

    ''' <summary>
    ''' ResourceName gives the bare file name while this one adds the root namespace in front, so a
    ''' namespace change touches only this string but a file rename touches both.
    ''' </summary>
    Public Overrides Property FullResourceName() As String
        Get
            ' Must equal the embedded resource's manifest name, which is the root namespace plus
            ' the file name. If the .rpt is renamed or moved to another namespace, loading fails
            ' at run time, not at compile time.
            Return "PosPdv.cyrNotaC002.rpt"
        End Get
        Set
            'Do nothing
        End Set
    End Property

    ''' <summary>
    ''' These attributes hide each accessor from the Properties grid and keep the designer from
    ''' writing it into form code. The layout itself lives in the .rpt.
    ''' </summary>
    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Section1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Sections are looked up by position, not by name. Adding, deleting or reordering a
            ' section in the report designer shifts the later indexes. These properties then
            ' return the wrong section, or throw once an index passes the last one. The layout has
            ' 26 sections, indexed 0 to 25.
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property

    ''' <summary>
    ''' From Section1 to Section4 the number in the name runs one above the zero-based index, so
    ''' Section2 maps to index 1; this simple pattern ends after index 3.
    ''' </summary>
    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Section2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' No section is cached in a field, so every read goes back to ReportDefinition and
            ' reflects the layout as it is currently loaded.
            Return Me.ReportDefinition.Sections(1)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Section3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section3 reads index 2, keeping the name-minus-one rule of the first four accessors.
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property

    ''' <summary>
    ''' Section4 at index 3 is the last of the plainly numbered sections; indexes 4 to 23 all hold
    ''' ReportFooterSection entries.
    ''' </summary>
    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Section4() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property

    ''' <summary>
    ''' The number in each footer name doesn't follow its position. ReportFooterSection11 is index 4
    ''' and ReportFooterSection1 is index 9, so go by the index, not the name.
    ''' </summary>
    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property ReportFooterSection11() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Twenty footer accessors follow, covering indexes 4 through 23 with name numbers 1
            ' through 20, each number used once.
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property ReportFooterSection19() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Worked example of the mismatch: ReportFooterSection19 reads index 5, so adding one
            ' section above it in the designer would make this return whatever section then sits
            ' at 5.
            Return Me.ReportDefinition.Sections(5)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property ReportFooterSection13() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' ReportFooterSection13 reads index 6; the neighbouring names 11, 19 and 13 hold
            ' indexes 4, 5 and 6.
            Return Me.ReportDefinition.Sections(6)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property ReportFooterSection12() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(7)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property ReportFooterSection3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' ReportFooterSection3 reads index 8, just before ReportFooterSection1 at index 9.
            Return Me.ReportDefinition.Sections(8)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property ReportFooterSection1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Renaming this accessor to match its position would not change the section it
            ' returns; only the index argument decides that.
            Return Me.ReportDefinition.Sections(9)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property ReportFooterSection4() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' ReportFooterSection4 reads index 10; from here the name numbers keep jumping, 4, 18,
            ' 5, 16, so no formula turns a name into its index.
            Return Me.ReportDefinition.Sections(10)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property ReportFooterSection18() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' ReportFooterSection18 reads index 11, while ReportFooterSection17 reads 22 and
            ' ReportFooterSection19 reads 5.
            Return Me.ReportDefinition.Sections(11)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property ReportFooterSection5() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(12)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property ReportFooterSection16() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' ReportFooterSection16 at 13 and ReportFooterSection15 at 14 run in descending name
            ' order.
            Return Me.ReportDefinition.Sections(13)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property ReportFooterSection15() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(14)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property ReportFooterSection7() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(15)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property ReportFooterSection20() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' ReportFooterSection20, the highest name number, reads index 16, not the last footer
            ' position of 23.
            Return Me.ReportDefinition.Sections(16)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property ReportFooterSection6() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' ReportFooterSection6 reads index 17, five positions after ReportFooterSection5 at
            ' 12.
            Return Me.ReportDefinition.Sections(17)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property ReportFooterSection8() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(18)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property ReportFooterSection9() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' ReportFooterSection9 reads index 19 and ReportFooterSection8 just above reads 18,
            ' one of the few places where consecutive names sit at consecutive indexes.
            Return Me.ReportDefinition.Sections(19)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property ReportFooterSection14() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(20)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property ReportFooterSection10() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' ReportFooterSection10 reads index 21, between ReportFooterSection14 at 20 and
            ' ReportFooterSection17 at 22.
            Return Me.ReportDefinition.Sections(21)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property ReportFooterSection17() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' ReportFooterSection17 reads index 22, one before the last report footer.
            Return Me.ReportDefinition.Sections(22)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property ReportFooterSection2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' ReportFooterSection2 is the last report footer, at index 23, with nothing between it
            ' and the first page footer.
            Return Me.ReportDefinition.Sections(23)
        End Get
    End Property

    ''' <summary>
    ''' The two page footers are the last entries, at indexes 24 and 25.
    ''' </summary>
    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property PageFooterSection1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Adding a section anywhere before this one in the designer would move
            ' PageFooterSection1 off index 24 while this line still reads 24.
            Return Me.ReportDefinition.Sections(24)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property PageFooterSection2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Index 25 is the highest section index read anywhere in the class.
            Return Me.ReportDefinition.Sections(25)
        End Get
    End Property

    ''' <summary>
    ''' Returns the field definition as an IParameterField, not a value; the value is read or set
    ''' through that object or through the report's parameter methods, and this property does
    ''' neither.
    ''' </summary>
    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_NombreEmpresa() As CrystalDecisions.Shared.IParameterField
        Get
            ' Parameters are also read by position, 0 to 43. Inserting or removing a parameter in
            ' the .rpt shifts every later index. A value meant for one field would then land in
            ' another with no error raised.
            Return Me.DataDefinition.ParameterFields(0)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Domicilio() As CrystalDecisions.Shared.IParameterField
        Get
            ' Like NombreEmpresa, each parameter accessor reads DataDefinition afresh on every
            ' call and keeps nothing in a field.
            Return Me.DataDefinition.ParameterFields(1)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Colonia() As CrystalDecisions.Shared.IParameterField
        Get
            ' Colonia reads index 2 and Ciudad index 3; no accessor checks the parameter's name,
            ' so the index alone decides which field comes back.
            Return Me.DataDefinition.ParameterFields(2)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Ciudad() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(3)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Rfc() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(4)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_ImporteEnTexto() As CrystalDecisions.Shared.IParameterField
        Get
            ' ImporteEnTexto sits at index 5; the accessors follow the .rpt's parameter order, not
            ' alphabetical order, which is why Rfc at 4 comes before it.
            Return Me.DataDefinition.ParameterFields(5)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Cuenta() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(6)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Mesero() As CrystalDecisions.Shared.IParameterField
        Get
            ' Mesero at 7 and NombreM at 8 are separate, adjacent parameters.
            Return Me.DataDefinition.ParameterFields(7)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_NombreM() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(8)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Personas() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(9)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Notas() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(10)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Pos() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(11)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Dlls() As CrystalDecisions.Shared.IParameterField
        Get
            ' Dlls at 12 and MsgDlls at 29 are separate parameters; their similar names do not
            ' share an index.
            Return Me.DataDefinition.ParameterFields(12)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_NombreComercial() As CrystalDecisions.Shared.IParameterField
        Get
            ' NombreComercial reads index 13, apart from NombreEmpresa at 0; the two hold
            ' unrelated positions in the parameter list.
            Return Me.DataDefinition.ParameterFields(13)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_CambioMn() As CrystalDecisions.Shared.IParameterField
        Get
            ' CambioMn at 14 and CambioDl at 15 are adjacent, so swapping their order in the .rpt
            ' would swap which field each accessor returns without any error.
            Return Me.DataDefinition.ParameterFields(14)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_CambioDl() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(15)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Folio() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(16)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Plus() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(17)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Subtotal() As CrystalDecisions.Shared.IParameterField
        Get
            ' Subtotal, Iva and Total occupy the consecutive indexes 18, 19 and 20.
            Return Me.DataDefinition.ParameterFields(18)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Iva() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(19)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Total() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(20)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_NomCta() As CrystalDecisions.Shared.IParameterField
        Get
            ' NomCta at 21 sits between Total at 20 and Propina at 22.
            Return Me.DataDefinition.ParameterFields(21)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Propina() As CrystalDecisions.Shared.IParameterField
        Get
            ' Propina at 22 and PropinaInc at 26 are distinct fields despite sharing a name
            ' prefix.
            Return Me.DataDefinition.ParameterFields(22)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_TitProp() As CrystalDecisions.Shared.IParameterField
        Get
            ' TitProp reads index 23, one after Propina at 22.
            Return Me.DataDefinition.ParameterFields(23)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Duplicado() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(24)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_CopiaCliente() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(25)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_PropinaInc() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(26)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Telefono() As CrystalDecisions.Shared.IParameterField
        Get
            ' Telefono reads 27 and TipVta 28; nothing here checks a field's value type, so the
            ' type each one expects is set only in the .rpt.
            Return Me.DataDefinition.ParameterFields(27)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_TipVta() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(28)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_MsgDlls() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(29)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Tca() As CrystalDecisions.Shared.IParameterField
        Get
            ' Tca reads index 30, the slot just before Td01 at 31.
            Return Me.DataDefinition.ParameterFields(30)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Td01() As CrystalDecisions.Shared.IParameterField
        Get
            ' From here the Td accessors run in order: the index is always the name's number plus
            ' 30, so Td01 reads 31 and Td05 reads 35.
            Return Me.DataDefinition.ParameterFields(31)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Td02() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(32)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Td03() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(33)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Td04() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(34)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Td05() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(35)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Td06() As CrystalDecisions.Shared.IParameterField
        Get
            ' Td06 at 36 follows the same rule, 6 plus 30.
            Return Me.DataDefinition.ParameterFields(36)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Td07() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(37)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Td08() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(38)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Td09() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(39)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Td10() As CrystalDecisions.Shared.IParameterField
        Get
            ' Td10 at 40 is the last of the ten Td parameters, which fill indexes 31 to 40 with no
            ' gap.
            Return Me.DataDefinition.ParameterFields(40)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_CodBar_CodBar() As CrystalDecisions.Shared.IParameterField
        Get
            ' The last three parameters, 41 to 43, keep their two-part names as they stand. Only
            ' the index ties each one to the .rpt.
            Return Me.DataDefinition.ParameterFields(41)
        End Get
    End Property

    ''' <summary>
    ''' SaldoCertificado_Certificado reads index 42, between the CodBar field at 41 and the
    ''' SaldoPuntos field at 43.
    ''' </summary>
    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_SaldoCertificado_Certificado() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(42)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_SaldoPuntos_Puntos() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 43 is the highest parameter index used, so the layout must hold at least 44
            ' parameters for every accessor here to succeed.
            Return Me.DataDefinition.ParameterFields(43)
        End Get
    End Property
End Class

''' <summary>
''' Component that hands a new cyrNotaC002 to code that asks for a cached report. The toolbox icon
''' is the "report.bmp" resource from the assembly that holds ExportOptions.
''' </summary>
<ToolboxBitmapAttribute(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")> _
Public Class CachedcyrNotaC002
    Inherits Component
    Implements ICachedReport

    ''' <summary>
    ''' The component keeps no state and has no fields, so construction does nothing beyond the
    ''' Component base constructor.
    ''' </summary>
    Public Sub New()
        MyBase.New
    End Sub

    ''' <summary>
    ''' Always true. Assigning false has no effect, so caching can't be switched off through this
    ''' property.
    ''' </summary>
    Public Overridable Property IsCacheable() As Boolean Implements ICachedReport.IsCacheable
        Get
            ' The empty setter below is what pins this value; with no backing field there is
            ' nowhere for an assignment to go.
            Return true
        End Get
        Set
        End Set
    End Property

    ''' <summary>
    ''' Always false. Assigning true has no effect.
    ''' </summary>
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements ICachedReport.ShareDBLogonInfo
        Get
            ' Every read returns false; as with IsCacheable, the empty setter leaves no stored
            ' value that could override it.
            Return false
        End Get
        Set
        End Set
    End Property

    ''' <summary>
    ''' No backing field holds the timeout, so the getter alone decides the value every caller sees.
    ''' </summary>
    Public Overridable Property CacheTimeOut() As TimeSpan Implements ICachedReport.CacheTimeOut
        Get
            ' Uses the library's default timeout. The setter ignores assignments, so a different
            ' timeout needs a changed getter.
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set
        End Set
    End Property

    ''' <summary>
    ''' The result is typed as ReportDocument, so a caller that wants the named section and
    ''' parameter accessors has to cast it back to cyrNotaC002.
    ''' </summary>
    Public Overridable Function CreateReport() As ReportDocument Implements ICachedReport.CreateReport
        ' Every call builds a fresh report instance and never returns a shared one.
        Dim rpt As cyrNotaC002 = New cyrNotaC002
        ' Passes the wrapper's Site on, so the report sits in the same container as its host. When
        ' the component isn't sited, Site is Nothing and the report gets Nothing too.
        rpt.Site = Me.Site
        ' Nothing on the new instance is filled in beyond its Site; parameters and data are left
        ' for the caller to set.
        Return rpt
    End Function

    ''' <summary>
    ''' The request parameter is never read, so two different requests get the same result from this
    ''' function.
    ''' </summary>
    Public Overridable Function GetCustomizedCacheKey(ByVal request As RequestContext) As String Implements ICachedReport.GetCustomizedCacheKey
        ' Always Nothing, whatever the request holds. No custom key is supplied, so nothing from
        ' the request tells cached copies apart here.
        Dim key As String = Nothing
        Return key
    End Function
End Class
