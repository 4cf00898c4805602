' Holds the per-instance state of a Windows Forms form and wires up its construction and disposal.
' The fields include fixed-size arrays for decimal totals, flags and buttons, and one empty
' DataTable. Most of the state is a set of SqlConnection objects plus, for each entity suffix, a
' matching adapter, command, DataSet, DataView and usually a DataTable. Every one of these objects
' is created by a field initializer before the constructor body runs, so all of them exist once
' the form is built and any method of the form can use them. Dispose releases the designer-owned
' components and then the base form.
Imports System.Drawing.Printing
Imports ComponentAce.Compression.ZipForge
Imports ComponentAce.Compression.Archiver
Imports System.Data.SqlClient
Imports iTextSharp.text
Imports System.Runtime.InteropServices

Partial Public Class frmPos_ReimprimirCtasCerr
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms

    Dim strDirZalvirio As String = "\Programas Ejemplo"
    ''' <summary>
    ''' VB array bounds are upper indexes, so each of these two arrays has nine Decimal slots,
    ''' indexed 0 to 8, and every slot starts at 0.
    ''' </summary>
    Dim decTotCla(8) As Decimal, decTotSup(8) As Decimal
    ''' <summary>
    ''' Starts with no columns or rows, so code must add a schema or fill it before reading any
    ''' fields.
    ''' </summary>
    Dim datTabla As New DataTable
    Dim claImpTxt As New claseImporteAtexto
    ''' <summary>
    ''' One archiver instance lives for the whole life of the form. The flag array declared with (9)
    ''' has ten entries, indexed 0 to 9, and all of them start as False.
    ''' </summary>
    Dim ZipForge1 As New ZipForge, bolStaAcuPun(9) As Boolean

#Region "Variables globales del form ocultas"

    ''' <summary>
    ''' Six slots, indexed 0 to 5, that all hold Nothing until Button references are assigned.
    ''' Reading a slot before that gives a null reference.
    ''' </summary>
    Dim intB7(5) As Button

#End Region 'Variables ocultas del form

#Region "Conexoins y Command Builders"

    ''' <summary>
    ''' Each connection is created with no connection string. ConnectionString must be set before
    ''' Open, because opening an empty one throws InvalidOperationException.
    ''' </summary>
    Private cnnBDPdv As New SqlConnection
    Private cnnBD As New SqlConnection
    Private cnnBDTkn As New SqlConnection
    Private cnnBDMsg As New SqlConnection
    Private cnnBDCodBar As New SqlConnection
    Private cnnBDCli As New SqlConnection
    Private cnnBDTcr As New SqlConnection
    Private cnnBDTpo As New SqlConnection
    Private cnnBDTip As New SqlConnection
    Private cnnBDSalCer As New SqlConnection
    Private cnnBDPun As New SqlConnection
    Private cnnBDIva2 As New SqlConnection
    Private cnnBDNot As New SqlConnection
    Private cnnBDPos As New SqlConnection
    Private cnnBDCer As New SqlConnection
    Private cnnBDCta As New SqlConnection
    Private cnnBDCta2 As New SqlConnection
    Private cnnBDCdx2 As New SqlConnection
    Private cnnBDPag2 As New SqlConnection
    Private cnnBDPtr As New SqlConnection
    Private cnnBDCdx As New SqlConnection
    Private cnnBDPag As New SqlConnection
    Private cnnBDSum As New SqlConnection
    Private cnnBDProSug As New SqlConnection
    Private cnnBDPro As New SqlConnection
    Private cnnBDDsc As New SqlConnection
    Private cnnBDCla As New SqlConnection
    Private cnnBDEmp As New SqlConnection
    Private cnnBDCdxC As New SqlConnection
    Private cnnBDBas7 As New SqlConnection
    ''' <summary>
    ''' A new SqlDataAdapter has no SelectCommand, and a new DataView has no Table. The command,
    ''' adapter, DataSet, view and table in this group stay unlinked until code connects them.
    ''' </summary>
    Private dapBas7 As New SqlDataAdapter
    Private dasBas7 As New DataSet
    Private cmdBas7 As New SqlCommand
    Private davBas7 As New DataView
    Private datBas7 As New DataTable
    ''' <summary>
    ''' This group has only a command and an adapter, with no DataSet, view or table.
    ''' </summary>
    Private cmdSum As New SqlCommand, dapSum As New SqlDataAdapter
    Private dapPdv As New SqlDataAdapter, cmdPdv As New SqlCommand, dasPdv As New DataSet, davPdv As New DataView, datPdv As New DataTable
    Private dapSalPun As New SqlDataAdapter, cmdSalPun As New SqlCommand, dasSalPun As New DataSet, davSalPun As New DataView, datSalPun As New DataTable
    Private dapSalcer As New SqlDataAdapter, cmdSalcer As New SqlCommand, dasSalcer As New DataSet, davSalcer As New DataView, datSalcer As New DataTable
    Private dapIva As New SqlDataAdapter, cmdIva As New SqlCommand, dasIva As New DataSet, davIva As New DataView, datIva As New DataTable
    Private dapTcr As New SqlDataAdapter, cmdTcr As New SqlCommand, dasTcr As New DataSet, davTcr As New DataView, datTcr As New DataTable
    ''' <summary>
    ''' The Tpo and Tip groups, here and on the next line, declare no DataTable. Results for these
    ''' must go into their DataSet instead.
    ''' </summary>
    Private dapTpo As New SqlDataAdapter, cmdTpo As New SqlCommand, dasTpo As New DataSet, davTpo As New DataView
    Private dapTip As New SqlDataAdapter, cmdTip As New SqlCommand, dasTip As New DataSet, davTip As New DataView
    Private dapTab As New SqlDataAdapter, cmdTab As New SqlCommand, dasTab As New DataSet, davTab As New DataView, datTab As New DataTable
    Private dapIva2 As New SqlDataAdapter, cmdIva2 As New SqlCommand, dasIva2 As New DataSet, davIva2 As New DataView, datIva2 As New DataTable
    Private dapCli As New SqlDataAdapter, cmdCli As New SqlCommand, dasCli As New DataSet, davCli As New DataView, datCli As New DataTable
    Private dapCer As New SqlDataAdapter, dasCer As New DataSet, cmdCer As New SqlCommand, davCer As New DataView, datCer As New DataTable
    Private dapCodBar As New SqlDataAdapter, cmdCodBar As New SqlCommand, dasCodBar As New DataSet, davCodBar As New DataView, datCodBar As New DataTable
    Private dapMsg As New SqlDataAdapter, cmdMsg As New SqlCommand, dasMsg As New DataSet, davMsg As New DataView, datMsg As New DataTable
    Private dapTkn As New SqlDataAdapter, cmdTkn As New SqlCommand, dasTkn As New DataSet, davTkn As New DataView, datTkn As New DataTable
    Private dapPos As New SqlDataAdapter, cmdPos As New SqlCommand, dasPos As New DataSet, davPos As New DataView, datPos As New DataTable
    Private dapNot As New SqlDataAdapter, cmdNot As New SqlCommand, dasNot As New DataSet, davNot As New DataView, datNot As New DataTable
    Private dapPtr As New SqlDataAdapter, cmdPtr As New SqlCommand, dasPtr As New DataSet, davPtr As New DataView, datPtr As New DataTable
    Private dapCta As New SqlDataAdapter, cmdCta As New SqlCommand, dasCta As New DataSet, davCta As New DataView, datCta As New DataTable
    Private dapCta2 As New SqlDataAdapter, cmdCta2 As New SqlCommand, dasCta2 As New DataSet, davCta2 As New DataView, datCta2 As New DataTable
    Private dapCdx As New SqlDataAdapter, cmdCdx As New SqlCommand, dasCdx As New DataSet, davCdx As New DataView, datCdx As New DataTable
    Private dapCdx2 As New SqlDataAdapter, cmdCdx2 As New SqlCommand, dasCdx2 As New DataSet, davCdx2 As New DataView, datCdx2 As New DataTable
    Private dapCdxC As New SqlDataAdapter, cmdCdxC As New SqlCommand, dasCdxC As New DataSet, davCdxC As New DataView, datCdxC As New DataTable
    Private dapPag As New SqlDataAdapter, cmdPag As New SqlCommand, dasPag As New DataSet, davPag As New DataView, datPag As New DataTable
    Private dapPag2 As New SqlDataAdapter, cmdPag2 As New SqlCommand, dasPag2 As New DataSet, davPag2 As New DataView, datPag2 As New DataTable
    Private dapProSug As New SqlDataAdapter, cmdProSug As New SqlCommand, dasProSug As New DataSet, davProSug As New DataView, datProSug As New DataTable
    Private dapPro As New SqlDataAdapter, cmdPro As New SqlCommand, dasPro As New DataSet, davPro As New DataView, datPro As New DataTable
    Private dapDsc As New SqlDataAdapter, cmdDsc As New SqlCommand, dasDsc As New DataSet, davDsc As New DataView, datDsc As New DataTable
    Private dapCla As New SqlDataAdapter, cmdCla As New SqlCommand, dasCla As New DataSet, davCla As New DataView, datCla As New DataTable
    Private dapEmp As New SqlDataAdapter, cmdEmp As New SqlCommand, dasEmp As New DataSet, davEmp As New DataView, datEmp As New DataTable
    ''' <summary>
    ''' A standalone command with no Connection or CommandText set yet and no adapter paired with
    ''' it.
    ''' </summary>
    Private cmdDatos As New SqlCommand

#End Region

    ''' <summary>
    ''' Field initializers run after the base constructor and before this body, so every connection
    ''' and data object above already exists when InitializeComponent builds the controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base form is disposed even if disposing the components throws.
        Try
            ' components is Nothing when no designer component needed tracking. Dispose is also
            ' skipped on the finalizer path, where disposing is False.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
