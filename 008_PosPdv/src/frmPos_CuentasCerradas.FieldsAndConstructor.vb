' Declares the state of a Windows Forms form: a long set of SQL Server connections, matching
' groups of command, data adapter, data set, data view and data table objects, fixed-size arrays
' of totals and flags, a text-conversion helper and a small button array. Every field is created
' by its own initializer, so all of them exist as empty objects before the constructor body calls
' InitializeComponent. None of the connections is given a connection string or opened in these
' declarations. Dispose releases the designer's component container and then always hands off to
' the base form. Option Strict Off lets the whole class use late binding and implicit narrowing
' conversions without compile errors.
Option Strict Off

Partial Public Class frmPos_CuentasCerradas
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure MyBase.Dispose still runs if releasing the component
        ' container throws, so the form's own window and base resources are released either way.
        Try
            ' Child components are released only on an explicit Dispose call, where disposing is
            ' True, and not on the finalizer path. The container is also released only if it was
            ' actually created.
            If disposing AndAlso components IsNot Nothing Then
                ' Only objects placed in the designer's component container are released here.
                ' Fields declared below with New are not added to that container by these
                ' declarations.
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms

    Private cnnBDCta As New System.Data.SqlClient.SqlConnection
    ''' <summary>
    ''' Each of these is a separate SqlConnection created empty by its initializer, with no
    ''' connection string. Opening, closing or reconfiguring one has no effect on any of the others.
    ''' </summary>
    Private cnnBDCxc As New System.Data.SqlClient.SqlConnection
    Private cnnBDCnt As New System.Data.SqlClient.SqlConnection
    Private cnnBDCta2 As New System.Data.SqlClient.SqlConnection
    Private cnnBDCdx2 As New System.Data.SqlClient.SqlConnection
    Private cnnBDPag2 As New System.Data.SqlClient.SqlConnection
    Private cnnBDPtr As New System.Data.SqlClient.SqlConnection
    Private cnnBDCdx As New System.Data.SqlClient.SqlConnection
    Private cnnBDPag As New System.Data.SqlClient.SqlConnection
    Private cnnBDSum As New System.Data.SqlClient.SqlConnection
    Private cnnBDProSug As New System.Data.SqlClient.SqlConnection
    Private cnnBDDsc As New System.Data.SqlClient.SqlConnection
    Private cnnBDCla As New System.Data.SqlClient.SqlConnection
    Private cnnBDEmp As New System.Data.SqlClient.SqlConnection
    Private cnnBDCdxC As New System.Data.SqlClient.SqlConnection
    Private cnnBDBas7 As New System.Data.SqlClient.SqlConnection
    Private cnnBDPdv As New System.Data.SqlClient.SqlConnection
    Private cnnBDNot As New System.Data.SqlClient.SqlConnection
    Private cnnBDMsg As New System.Data.SqlClient.SqlConnection
    Private cnnBDCli As New System.Data.SqlClient.SqlConnection
    Private cnnBDSalCer As New System.Data.SqlClient.SqlConnection
    Private cnnBDSalPun As New System.Data.SqlClient.SqlConnection
    Private cnnBDTcr As New System.Data.SqlClient.SqlConnection
    Private cnnBDPun As New System.Data.SqlClient.SqlConnection
    Private cnnBDPro As New System.Data.SqlClient.SqlConnection
    Private cnnBDPos As New System.Data.SqlClient.SqlConnection
    Private cnnBDCer As New System.Data.SqlClient.SqlConnection
    Private cnnBDCodBar As New System.Data.SqlClient.SqlConnection
    Private cnnBDIva2 As New System.Data.SqlClient.SqlConnection
    Private cnnBDTpo As New System.Data.SqlClient.SqlConnection
    Private cnnBDTip As New System.Data.SqlClient.SqlConnection
    Private cnnBDRfc As New System.Data.SqlClient.SqlConnection
    ''' <summary>
    ''' From here the fields come in groups that share one suffix: an adapter, a command, a data
    ''' set, a view and a table for each suffix. The objects in a group are not linked to each other
    ''' when created. Any tie between an adapter and its command, a command and its connection, or a
    ''' view and its table must be set before use. An unbound DataView and an unfilled DataTable are
    ''' simply empty.
    ''' </summary>
    Private dapBas7 As New System.Data.SqlClient.SqlDataAdapter
    Private dasBas7 As New System.Data.DataSet
    Private cmdBas7 As New System.Data.SqlClient.SqlCommand
    Private davBas7 As New System.Data.DataView
    Private datBas7 As New System.Data.DataTable
    Private cmdSum As New System.Data.SqlClient.SqlCommand
    Private dapSum As New System.Data.SqlClient.SqlDataAdapter
    Private dapPtr As New System.Data.SqlClient.SqlDataAdapter
    Private cmdPtr As New System.Data.SqlClient.SqlCommand
    Private dasPtr As New System.Data.DataSet
    Private davPtr As New System.Data.DataView
    Private datPtr As New System.Data.DataTable
    Private dapCta As New System.Data.SqlClient.SqlDataAdapter
    Private cmdCta As New System.Data.SqlClient.SqlCommand
    Private dasCta As New System.Data.DataSet
    Private davCta As New System.Data.DataView
    Private datCta As New System.Data.DataTable
    Private dapRfc As New System.Data.SqlClient.SqlDataAdapter
    Private cmdRfc As New System.Data.SqlClient.SqlCommand
    Private dasRfc As New System.Data.DataSet
    Private davRfc As New System.Data.DataView
    Private datRfc As New System.Data.DataTable
    Private dapCta2 As New System.Data.SqlClient.SqlDataAdapter
    Private cmdCta2 As New System.Data.SqlClient.SqlCommand
    Private dasCta2 As New System.Data.DataSet
    Private davCta2 As New System.Data.DataView
    Private datCta2 As New System.Data.DataTable
    Private dapCdx As New System.Data.SqlClient.SqlDataAdapter
    Private cmdCdx As New System.Data.SqlClient.SqlCommand
    Private dasCdx As New System.Data.DataSet
    Private davCdx As New System.Data.DataView
    Private datCdx As New System.Data.DataTable
    Private dapCdx2 As New System.Data.SqlClient.SqlDataAdapter
    Private cmdCdx2 As New System.Data.SqlClient.SqlCommand
    Private dasCdx2 As New System.Data.DataSet
    Private davCdx2 As New System.Data.DataView
    Private datCdx2 As New System.Data.DataTable
    Private dapCdxC As New System.Data.SqlClient.SqlDataAdapter
    Private cmdCdxC As New System.Data.SqlClient.SqlCommand
    Private dasCdxC As New System.Data.DataSet
    Private davCdxC As New System.Data.DataView
    Private datCdxC As New System.Data.DataTable
    Private dapPag As New System.Data.SqlClient.SqlDataAdapter
    Private cmdPag As New System.Data.SqlClient.SqlCommand
    Private dasPag As New System.Data.DataSet
    Private davPag As New System.Data.DataView
    Private datPag As New System.Data.DataTable
    Private dapPag2 As New System.Data.SqlClient.SqlDataAdapter
    Private cmdPag2 As New System.Data.SqlClient.SqlCommand
    Private dasPag2 As New System.Data.DataSet
    Private davPag2 As New System.Data.DataView
    Private datPag2 As New System.Data.DataTable
    Private dapProSug As New System.Data.SqlClient.SqlDataAdapter
    Private cmdProSug As New System.Data.SqlClient.SqlCommand
    Private dasProSug As New System.Data.DataSet
    Private davProSug As New System.Data.DataView
    Private datProSug As New System.Data.DataTable
    Private dapDsc As New System.Data.SqlClient.SqlDataAdapter
    Private cmdDsc As New System.Data.SqlClient.SqlCommand
    Private dasDsc As New System.Data.DataSet
    Private davDsc As New System.Data.DataView
    Private datDsc As New System.Data.DataTable
    Private dapCla As New System.Data.SqlClient.SqlDataAdapter
    Private cmdCla As New System.Data.SqlClient.SqlCommand
    Private dasCla As New System.Data.DataSet
    Private davCla As New System.Data.DataView
    Private datCla As New System.Data.DataTable
    Private dapEmp As New System.Data.SqlClient.SqlDataAdapter
    Private cmdEmp As New System.Data.SqlClient.SqlCommand
    Private dasEmp As New System.Data.DataSet
    Private davEmp As New System.Data.DataView
    Private datEmp As New System.Data.DataTable
    Private dapCli As New System.Data.SqlClient.SqlDataAdapter
    Private cmdCli As New System.Data.SqlClient.SqlCommand
    Private dasCli As New System.Data.DataSet
    Private davCli As New System.Data.DataView
    Private datCli As New System.Data.DataTable
    Private dapCodBar As New System.Data.SqlClient.SqlDataAdapter
    Private cmdCodBar As New System.Data.SqlClient.SqlCommand
    Private dasCodBar As New System.Data.DataSet
    Private davCodBar As New System.Data.DataView
    Private datCodBar As New System.Data.DataTable
    Private dapTcr As New System.Data.SqlClient.SqlDataAdapter
    Private cmdTcr As New System.Data.SqlClient.SqlCommand
    Private dasTcr As New System.Data.DataSet
    Private davTcr As New System.Data.DataView
    Private datTcr As New System.Data.DataTable
    Private dapIva2 As New System.Data.SqlClient.SqlDataAdapter
    Private cmdIva2 As New System.Data.SqlClient.SqlCommand
    Private dasIva2 As New System.Data.DataSet
    Private davIva2 As New System.Data.DataView
    Private datIva2 As New System.Data.DataTable
    Private dapSalPun As New System.Data.SqlClient.SqlDataAdapter
    Private cmdSalPun As New System.Data.SqlClient.SqlCommand
    Private dasSalPun As New System.Data.DataSet
    Private davSalPun As New System.Data.DataView
    Private datSalPun As New System.Data.DataTable
    Private dapPdv As New System.Data.SqlClient.SqlDataAdapter
    Private cmdPdv As New System.Data.SqlClient.SqlCommand
    Private dasPdv As New System.Data.DataSet
    Private davPdv As New System.Data.DataView
    Private datPdv As New System.Data.DataTable
    Private dapMsg As New System.Data.SqlClient.SqlDataAdapter
    Private cmdMsg As New System.Data.SqlClient.SqlCommand
    Private dasMsg As New System.Data.DataSet
    Private davMsg As New System.Data.DataView
    Private datMsg As New System.Data.DataTable
    Private dapPro As New System.Data.SqlClient.SqlDataAdapter
    Private cmdPro As New System.Data.SqlClient.SqlCommand
    Private dasPro As New System.Data.DataSet
    Private davPro As New System.Data.DataView
    Private datPro As New System.Data.DataTable
    Private dapSalcer As New System.Data.SqlClient.SqlDataAdapter
    Private cmdSalcer As New System.Data.SqlClient.SqlCommand
    Private dasSalcer As New System.Data.DataSet
    Private davSalcer As New System.Data.DataView
    Private datSalcer As New System.Data.DataTable
    Private dapNot As New System.Data.SqlClient.SqlDataAdapter
    Private cmdNot As New System.Data.SqlClient.SqlCommand
    Private dasNot As New System.Data.DataSet
    Private davNot As New System.Data.DataView
    Private datNot As New System.Data.DataTable
    Private dapPos As New System.Data.SqlClient.SqlDataAdapter
    Private cmdPos As New System.Data.SqlClient.SqlCommand
    Private dasPos As New System.Data.DataSet
    Private davPos As New System.Data.DataView
    Private datPos As New System.Data.DataTable
    ''' <summary>
    ''' The Doc, Tab and Iva groups have no connection field with the same suffix declared here.
    ''' Their commands must be given one of the other connections before they can execute.
    ''' </summary>
    Private dapDoc As New System.Data.SqlClient.SqlDataAdapter
    Private dasDoc As New System.Data.DataSet
    Private cmdDoc As New System.Data.SqlClient.SqlCommand
    Private davDoc As New System.Data.DataView
    Private datDoc As New System.Data.DataTable
    Private dapCer As New System.Data.SqlClient.SqlDataAdapter
    Private dasCer As New System.Data.DataSet
    Private cmdCer As New System.Data.SqlClient.SqlCommand
    Private davCer As New System.Data.DataView
    Private datCer As New System.Data.DataTable
    Private dapTab As New System.Data.SqlClient.SqlDataAdapter
    Private cmdTab As New System.Data.SqlClient.SqlCommand
    Private dasTab As New System.Data.DataSet
    Private davTab As New System.Data.DataView
    Private datTab As New System.Data.DataTable
    ''' <summary>
    ''' The Tpo and Tip groups declare no DataTable field of their own. Their views show no rows
    ''' until they are given a table, such as one held in the matching data set.
    ''' </summary>
    Private dapTpo As New System.Data.SqlClient.SqlDataAdapter
    Private cmdTpo As New System.Data.SqlClient.SqlCommand
    Private dasTpo As New System.Data.DataSet
    Private davTpo As New System.Data.DataView
    Private dapIva As New System.Data.SqlClient.SqlDataAdapter
    Private cmdIva As New System.Data.SqlClient.SqlCommand
    Private dasIva As New System.Data.DataSet
    Private davIva As New System.Data.DataView
    Private datIva As New System.Data.DataTable
    Private dapTip As New System.Data.SqlClient.SqlDataAdapter
    Private cmdTip As New System.Data.SqlClient.SqlCommand
    Private dasTip As New System.Data.DataSet
    Private davTip As New System.Data.DataView
    ''' <summary>
    ''' A standalone command with no adapter, data set, view or same-named connection declared
    ''' alongside it. A connection and command text must be assigned before it can run.
    ''' </summary>
    Private cmdDatos As New System.Data.SqlClient.SqlCommand

    ''' <summary>
    ''' A fixed folder-name literal that starts with a backslash. As a field initializer it is
    ''' already set before the constructor runs InitializeComponent.
    ''' </summary>
    Private strDirZalvirio As String = "\Soluciones Ejemplo"

    '####################################################################################################
    ' variables para los totales por clase
    '####################################################################################################
    Private decTotCla(8) As Decimal
    ''' <summary>
    ''' Both total arrays are declared with upper bound 8, so each holds nine Decimal slots, indices
    ''' 0 through 8, all starting at 0D. An index of 9 raises IndexOutOfRangeException. The flag
    ''' array below works the same way: bolStaAcuPun(9) gives ten Boolean slots, 0 through 9, all
    ''' False at start.
    ''' </summary>
    Private decTotSup(8) As Decimal
    '####################################################################################################
    ' variables para los totales
    '####################################################################################################
    Private bolStaAcuPun(9) As Boolean
    '####################################################################################################
    ' declara tabla temporal para reportes
    '####################################################################################################
    Private datTabla As New DataTable
    '####################################################################################################
    ' declara nueva clase para calcular la cantidad en letra
    '####################################################################################################
    Private claImpTxt As New claseImporteAtexto
    ''' <summary>
    ''' Declaring intB7(5) creates six slots, 0 through 5, each Nothing. The array holds only
    ''' references, so buttons must be created or assigned into it before any element's members are
    ''' used.
    ''' </summary>
    Private intB7(5) As Button

    ''' <summary>
    ''' Visual Basic runs the field initializers above after the base Form constructor and before
    ''' this body. Designer setup in InitializeComponent, and any handlers it connects, can
    ''' therefore already use the connections, data objects, arrays and helper instance.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
