' Gives typed access to a Crystal report layout embedded as a resource. The ReportClass base loads
' the .rpt named by ResourceName and FullResourceName and does all loading and rendering. The
' read-only properties hand callers its 24 sections and 44 parameter fields by fixed position.
' Each handle is looked up again on every read from ReportDefinition.Sections or
' DataDefinition.ParameterFields. Nothing is stored in the class, so every accessor depends on the
' .rpt keeping its order. CachedcyrNotaCN000.CreateReport builds new instances of this class for
' the report cache.
Option Strict Off
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System
Imports System.ComponentModel


''' <summary>
''' Holds no fields of its own. This class only names the resource and adds positional accessors
''' over the base report's definitions.
''' </summary>
Public Class cyrNotaCN000
    Inherits ReportClass
    
    Public Sub New()
        ' Only the base constructor runs, because every member below reads its result from the
        ' base report when asked.
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' The setter does nothing, so assigning ResourceName cannot point this class at another .rpt.
    ''' The getter always returns the bare file name.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "cyrNotaCN000.rpt"
        End Get
        Set
            'Do nothing
        End Set
    End Property

    ''' <summary>
    ''' NewGenerator is fixed at True, and its setter ignores assignments like the other overridden
    ''' properties here.
    ''' </summary>
    Public Overrides Property NewGenerator() As Boolean
        Get
            Return True
        End Get
        Set
            'Do nothing
        End Set
    End Property

    ''' <summary>
    ''' The full name puts the PosPdv namespace in front of the file name. If the .rpt moves or that
    ''' namespace changes, this string must be updated to match, or the report cannot be found under
    ''' it.
    ''' </summary>
    Public Overrides Property FullResourceName() As String
        Get
            Return "PosPdv.cyrNotaCN000.rpt"
        End Get
        Set
            'Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Browsable(false) hides each accessor from the property grid, and the Hidden serialization
    ''' setting keeps the designer from writing it into generated code. Every section and parameter
    ''' accessor below carries both attributes.
    ''' </summary>
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section1() As  CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Sections are fetched by position, not by name. Index 0 is whatever section the .rpt
            ' lists first, so adding, deleting or reordering sections in the layout quietly
            ' changes what these properties return.
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section2() As  CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Each read goes back to ReportDefinition, so the section returned belongs to this
            ' report instance at the moment of the call.
            Return Me.ReportDefinition.Sections(1)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property GroupHeaderSection1() As  CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Going by names, the group header is at position 2, the group footer at 4, and
            ' Section3 sits between them at 3.
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section3() As  CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section3 reads index 3 but Section4 reads index 5. Once the group sections
            ' interleave, the plain SectionN numbers no longer match positions.
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property GroupFooterSection1() As  CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section4() As  CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(5)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property ReportFooterSection11() As  CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Names do not follow positions: ReportFooterSection11 is at 6, ReportFooterSection2
            ' at 7 and ReportFooterSection13 at 8. Choose an accessor by the index it reads, not
            ' by the number in its name.
            Return Me.ReportDefinition.Sections(6)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property ReportFooterSection2() As  CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(7)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property ReportFooterSection13() As  CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(8)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property ReportFooterSection12() As  CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(9)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property ReportFooterSection3() As  CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(10)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property ReportFooterSection1() As  CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' ReportFooterSection1 is at position 11, not 6. Positions 6 through 22 hold seventeen
            ' footer accessors, which use the names ReportFooterSection1 to ReportFooterSection17
            ' once each, in the order the layout stores them.
            Return Me.ReportDefinition.Sections(11)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property ReportFooterSection4() As  CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(12)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property ReportFooterSection5() As  CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(13)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property ReportFooterSection16() As  CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' ReportFooterSection16 at 14 comes before ReportFooterSection15 at 15, so even
            ' neighbouring names can run in descending order.
            Return Me.ReportDefinition.Sections(14)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property ReportFooterSection15() As  CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(15)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property ReportFooterSection7() As  CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(16)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property ReportFooterSection6() As  CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(17)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property ReportFooterSection8() As  CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(18)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property ReportFooterSection9() As  CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(19)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property ReportFooterSection14() As  CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(20)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property ReportFooterSection10() As  CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(21)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property ReportFooterSection17() As  CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' ReportFooterSection17 at 22 closes the footer run. It is the seventeenth footer by
            ' position, one of the few whose number matches its rank.
            Return Me.ReportDefinition.Sections(22)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section5() As  CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section5 reads index 23, the last of the 24 positions these accessors cover. The
            ' accessors assume the layout has at least that many sections.
            Return Me.ReportDefinition.Sections(23)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_NombreEmpresa() As  CrystalDecisions.Shared.IParameterField
        Get
            ' Parameter fields are also read by position, from DataDefinition.ParameterFields
            ' starting at 0. The name after the Parameter_ prefix is only a label and plays no
            ' part in the lookup.
            Return Me.DataDefinition.ParameterFields(0)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Domicilio() As  CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(1)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Colonia() As  CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(2)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Ciudad() As  CrystalDecisions.Shared.IParameterField
        Get
            ' Positions 0 through 4 run in unbroken order, so Parameter_Rfc at 4 is the fifth
            ' field the report defines.
            Return Me.DataDefinition.ParameterFields(3)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Rfc() As  CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(4)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_ImporteEnTexto() As  CrystalDecisions.Shared.IParameterField
        Get
            ' Adding or removing a parameter ahead of this one in the .rpt shifts it.
            ' Parameter_ImporteEnTexto would then return its neighbour's field without any error.
            Return Me.DataDefinition.ParameterFields(5)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Cuenta() As  CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(6)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Mesero() As  CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(7)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_NombreM() As  CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(8)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Personas() As  CrystalDecisions.Shared.IParameterField
        Get
            ' Parameter_Personas reads index 9, the tenth entry in ParameterFields. If one field
            ' were inserted before it in the layout, this property would return the field now
            ' reached through Parameter_Notas at 10.
            Return Me.DataDefinition.ParameterFields(9)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Notas() As  CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(10)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Pos() As  CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(11)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Dlls() As  CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(12)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_NombreComercial() As  CrystalDecisions.Shared.IParameterField
        Get
            ' Parameter_NombreComercial at 13 is a separate field from Parameter_NombreEmpresa at
            ' 0. Similar names never share a position here.
            Return Me.DataDefinition.ParameterFields(13)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_CambioMn() As  CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(14)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_CambioDl() As  CrystalDecisions.Shared.IParameterField
        Get
            ' Parameter_CambioMn at 14 and Parameter_CambioDl at 15 are adjacent. Swapping their
            ' order in the layout would swap what these two return without any code change.
            Return Me.DataDefinition.ParameterFields(15)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Folio() As  CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(16)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Plus() As  CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(17)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Subtotal() As  CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(18)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Iva() As  CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(19)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Total() As  CrystalDecisions.Shared.IParameterField
        Get
            ' Parameter_Total at 20 follows Parameter_Subtotal at 18 and Parameter_Iva at 19. This
            ' class does no arithmetic on their values and only hands back the field objects.
            Return Me.DataDefinition.ParameterFields(20)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_NomCta() As  CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(21)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Propina() As  CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(22)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_TitProp() As  CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(23)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Duplicado() As  CrystalDecisions.Shared.IParameterField
        Get
            ' Parameter_Duplicado at 24 and Parameter_CopiaCliente at 25 are read like every other
            ' parameter. Nothing here decides or checks their values.
            Return Me.DataDefinition.ParameterFields(24)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_CopiaCliente() As  CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(25)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_PropinaInc() As  CrystalDecisions.Shared.IParameterField
        Get
            ' Parameter_PropinaInc is its own field at 26, not another name for Parameter_Propina
            ' at 22. Each accessor maps to exactly one position.
            Return Me.DataDefinition.ParameterFields(26)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Telefono() As  CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(27)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_TipVta() As  CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(28)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_MsgDlls() As  CrystalDecisions.Shared.IParameterField
        Get
            ' Parameter_MsgDlls at 29 and Parameter_Dlls at 12 are distinct positions, so setting
            ' one leaves the other untouched.
            Return Me.DataDefinition.ParameterFields(29)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Tca() As  CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(30)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Td01() As  CrystalDecisions.Shared.IParameterField
        Get
            ' The Td accessors map Tdnn to position 30 + nn. Parameter_Td01 reads 31 and
            ' Parameter_Td05 reads 35, up to Parameter_Td10 at 40, with Parameter_Tca at 30 just
            ' before the run.
            Return Me.DataDefinition.ParameterFields(31)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Td02() As  CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(32)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Td03() As  CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(33)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Td04() As  CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(34)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Td05() As  CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(35)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Td06() As  CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(36)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Td07() As  CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(37)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Td08() As  CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(38)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Td09() As  CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(39)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Td10() As  CrystalDecisions.Shared.IParameterField
        Get
            ' Parameter_Td10 at 40 closes the ten-field run from 31 to 40, and the accessors after
            ' it continue at 41.
            Return Me.DataDefinition.ParameterFields(40)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_CodBar_CodBar() As  CrystalDecisions.Shared.IParameterField
        Get
            ' The name has two parts joined by an underscore, but the lookup is still the single
            ' index 41 in this report's DataDefinition collection, like every accessor above.
            Return Me.DataDefinition.ParameterFields(41)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_SaldoCertificado_Certificado() As  CrystalDecisions.Shared.IParameterField
        Get
            ' Parameter_SaldoCertificado_Certificado follows the same positional rule at 42.
            ' Renaming the field in the .rpt would not affect it, but moving the field would.
            Return Me.DataDefinition.ParameterFields(42)
        End Get
    End Property
    <Browsable(false)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_SaldoPuntos_Puntos() As  CrystalDecisions.Shared.IParameterField
        Get
            ' Parameter_SaldoPuntos_Puntos reads index 43, the last of the 44 positions (0 through
            ' 43) this class exposes. Any parameter defined after it in the .rpt has no typed
            ' accessor here.
            Return Me.DataDefinition.ParameterFields(43)
        End Get
    End Property
End Class
