' Holds the form's shared state: one SQL connection per data area, and for most areas a data
' adapter, command, dataset, view and table, all created empty when the form is built. It also
' sets image folder paths built from the current drive, fixed-size button arrays, a stopwatch and
' two flags. Every field is created before the constructor body runs, so the paths take the
' working directory at that moment. Dispose releases the designer components and then the base
' form.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Math
Imports PosPdv.Funciones
Imports PosPdv.Controles

Partial Public Class frmPos_Cuenta
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each connection is created with no connection string, so it must be given one and opened
    ''' before any command or adapter can use it.
    ''' </summary>
    Private cnnBDCdx As New SqlClient.SqlConnection
    Private cnnBDMsg As New SqlClient.SqlConnection
    Private cnnBDForPag As New SqlClient.SqlConnection
    Private cnnBDEse As New SqlClient.SqlConnection
    Private cnnBDPdv As New SqlClient.SqlConnection
    Private cnnBDPdv2 As New SqlClient.SqlConnection
    Private cnnBDCdx2 As New SqlClient.SqlConnection
    Private cnnBDSum As New SqlClient.SqlConnection
    Private cnnBDCta As New SqlClient.SqlConnection
    Private cnnBDEmp As New SqlClient.SqlConnection
    Private cnnBDFol As New SqlClient.SqlConnection
    Private cnnBDEys As New SqlClient.SqlConnection
    Private cnnBDTip As New SqlClient.SqlConnection
    Private cnnBDPag As New SqlClient.SqlConnection
    Private cnnBDBas As New SqlClient.SqlConnection
    Private cnnBDNot As New SqlClient.SqlConnection
    Private cnnBDBas7 As New SqlClient.SqlConnection
    Private cnnBDPrg As New SqlClient.SqlConnection
    Private cnnBDEpu As New SqlClient.SqlConnection
    Private cnnBDEta As New SqlClient.SqlConnection
    Private cnnBDCli As New SqlClient.SqlConnection
    Private dapBas7 As New SqlClient.SqlDataAdapter
    Private dasBas7 As New DataSet
    Private cmdBas7 As New SqlCommand
    Private davBas7 As New DataView
    Private datBas7 As New DataTable
    Private dapForPag As New SqlClient.SqlDataAdapter
    Private cmdForPag As New SqlCommand
    Private dasForPag As New DataSet
    Private davForPag As New DataView
    Private datForPag As New DataTable
    Private dapEse As New SqlClient.SqlDataAdapter
    Private dasEse As New DataSet
    Private cmdEse As New SqlCommand
    Private davEse As New DataView
    Private datEse As New DataTable
    Private dapCdx As New SqlClient.SqlDataAdapter
    Private cmdCdx As New SqlCommand
    Private dasCdx As New DataSet
    Private davCdx As New DataView
    Private datCdx As New DataTable
    Private dapMsg As New SqlClient.SqlDataAdapter
    Private cmdMsg As New SqlCommand
    Private dasMsg As New DataSet
    Private davMsg As New DataView
    Private datMsg As New DataTable
    Private dapNot As New SqlClient.SqlDataAdapter
    Private cmdNot As New SqlCommand
    Private dasNot As New DataSet
    Private davNot As New DataView
    Private datNot As New DataTable
    ''' <summary>
    ''' The Pdv group has an adapter, command and dataset but no view or table of its own, unlike
    ''' most other groups.
    ''' </summary>
    Private dapPdv As New SqlClient.SqlDataAdapter
    Private cmdPdv As New SqlCommand
    Private dasPdv As New DataSet
    Private dapPag As New SqlClient.SqlDataAdapter
    Private cmdPag As New SqlCommand
    Private dasPag As New DataSet
    Private davPag As New DataView
    Private datPag As New DataTable
    Private dapEys As New SqlClient.SqlDataAdapter
    Private cmdEys As New SqlCommand
    Private dasEys As New DataSet
    Private davEys As New DataView
    Private datEys As New DataTable
    ''' <summary>
    ''' A second view next to davEys, so two views can filter or sort the same Eys data differently
    ''' at once.
    ''' </summary>
    Private davEysN As New DataView
    Private dapPdv2 As New SqlClient.SqlDataAdapter
    Private cmdPdv2 As New SqlCommand
    Private dasPdv2 As New DataSet
    Private davPdv2 As New DataView
    Private datPdv2 As New DataTable
    Private dapTip As New SqlClient.SqlDataAdapter
    Private cmdTip As New SqlCommand
    Private dasTip As New DataSet
    Private davTip As New DataView
    Private datTip As New DataTable
    Private dapCdx2 As New SqlClient.SqlDataAdapter
    Private cmdCdx2 As New SqlCommand
    Private dasCdx2 As New DataSet
    Private davCdx2 As New DataView
    Private datCdx2 As New DataTable
    ''' <summary>
    ''' Sum and Fol (below) have a connection and a command only, with no adapter or dataset.
    ''' </summary>
    Private cmdSum As New SqlCommand
    Private dapCta As New SqlClient.SqlDataAdapter
    Private cmdCta As New SqlCommand
    Private dasCta As New DataSet
    Private davCta As New DataView
    Private datCta As New DataTable
    Private dapEmp As New SqlClient.SqlDataAdapter
    Private cmdEmp As New SqlCommand
    Private dasEmp As New DataSet
    Private davEmp As New DataView
    Private datEmp As New DataTable
    Private dapBas As New SqlClient.SqlDataAdapter
    Private dasBas As New DataSet
    Private cmdBas As New SqlCommand
    Private davBas As New DataView
    Private datBas As New DataTable
    Private dapPrg As New SqlClient.SqlDataAdapter
    Private cmdPrg As New SqlCommand
    Private dasPrg As New DataSet
    Private davPrg As New DataView
    Private datPrg As New DataTable
    Private dapEpu As New SqlClient.SqlDataAdapter
    Private cmdEpu As New SqlCommand
    Private dasEpu As New DataSet
    Private davEpu As New DataView
    Private datEpu As New DataTable
    Private dapEta As New SqlClient.SqlDataAdapter
    Private cmdEta As New SqlCommand
    Private dasEta As New DataSet
    Private davEta As New DataView
    Private datEta As New DataTable
    Private dapCli As New SqlClient.SqlDataAdapter
    Private cmdCli As New SqlCommand
    Private dasCli As New DataSet
    Private davCli As New DataView
    Private datCli As New DataTable

    Private cmdFol As New SqlCommand
    Private cmdDatos As New SqlCommand
    ''' <summary>
    ''' Mid(CurDir(), 1, 2) keeps the first two characters of the working directory, so
    ''' "C:\Apps\Pos" gives "C:" and the folder becomes "C:\NortekDocs\Pdv\Botones\Cuadrados". If
    ''' the working directory is a network path such as "\\srv\share", the prefix is "\\" instead of
    ''' a drive letter.
    ''' </summary>
    Private strPathBtnCua As String = Mid(CurDir(), 1, 2) & "\NortekDocs\Pdv\Botones\Cuadrados"
    Private strPathBtnRed As String = Mid(CurDir(), 1, 2) & "\NortekDocs\Pdv\Botones\Redondos"
    Private strPathBtnPla As String = Mid(CurDir(), 1, 2) & "\NortekDocs\Pdv\Botones\Planos"
    Private strDirZalvirio As String = "\Programas NORTEK"
    Private intPuerto As Integer = 9000

    Private FuncCls As New EncDecMD5

    ''' <summary>
    ''' A VB array bound is the last index, so intB1 holds 51 buttons (0 to 50), intB3 holds 14 and
    ''' btn holds 27, and all of them start as Nothing.
    ''' </summary>
    Private intB1(50) As Button
    Private intB3(13) As Button
    Private btn(26) As Button
    ''' <summary>
    ''' Equals the upper bound of btn, so a loop from 0 to intMaxRep touches every btn slot;
    ''' changing one without the other would skip slots or go out of range.
    ''' </summary>
    Private intMaxRep As Integer = 26

    ''' <summary>
    ''' Created stopped; it measures nothing until Start is called.
    ''' </summary>
    Private stw As New System.Diagnostics.Stopwatch
    Private bolExhCta As Boolean = False
    Private bolCtaAbi As Boolean = False

    ''' <summary>
    ''' InitializeComponent must run first, because it creates the designer controls the rest of the
    ''' form relies on.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base form is disposed even if disposing the components
        ' throws.
        Try
            ' The components are released only on an explicit Dispose; when disposing is False,
            ' other managed objects must not be touched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer

End Class
