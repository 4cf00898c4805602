Option Strict Off
Option Explicit On
Partial Class frmPos_ReportesPos
	Inherits System.Windows.Forms.Form
	
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		Try
			If Disposing Then
				If Not components Is Nothing Then
					components.Dispose()
				End If
			End If
		Finally
			MyBase.Dispose(Disposing)
		End Try
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
#End Region

    Dim cnnBDCdx As New SqlClient.SqlConnection
    Dim cnnBDCan As New SqlClient.SqlConnection
    Dim cnnBDCdx2 As New SqlClient.SqlConnection
    Dim cnnBDSum As New SqlClient.SqlConnection
    Dim cnnBDPlu As New SqlClient.SqlConnection
    Dim cnnBDPdv As New SqlClient.SqlConnection
    Dim cnnBDPos As New SqlClient.SqlConnection
    Dim cnnBDEys As New SqlClient.SqlConnection
    Dim cnnBDCta As New SqlClient.SqlConnection
    Dim cnnBDPag As New SqlClient.SqlConnection
    Dim cnnBDForPag As New SqlClient.SqlConnection
    Dim cnnBDPagD As New SqlClient.SqlConnection
    Dim cnnBDIva As New SqlClient.SqlConnection
    Dim cnnBDOpe As New SqlClient.SqlConnection
    Dim cnnBDEse As New SqlClient.SqlConnection
    Dim cnnBDPlus As New SqlClient.SqlConnection
    Dim cnnBDOpeInsRec As New SqlClient.SqlConnection
    Dim cnnBDOpeBas As New SqlClient.SqlConnection
    Dim cnnBDOpeInsBas As New SqlClient.SqlConnection
    Dim cnnBDOpeInsC As New SqlClient.SqlConnection
    Dim cnnBDOpeIar As New SqlClient.SqlConnection
    Dim cnnBDCms As New SqlClient.SqlConnection
    Dim cnnBDSumA As New SqlClient.SqlConnection
    Dim cnnBDAnv As New SqlClient.SqlConnection
    Dim cnnBDNot As New SqlClient.SqlConnection
    Dim cnnBDCdxT As New SqlClient.SqlConnection
    Dim cnnBDTip As New SqlClient.SqlConnection
    Dim cnnBDPag2 As New SqlClient.SqlConnection
    Dim cnnBDCla As New SqlClient.SqlConnection
    Dim cnnBDAnv2 As New SqlClient.SqlConnection
    Dim cnnBDGpo As New SqlClient.SqlConnection
    Dim cnnBDBas7 As New SqlClient.SqlConnection
    Dim cnnBDEmp As New SqlClient.SqlConnection
    Dim cnnBD As New SqlClient.SqlConnection
   
#Region "Declaraciones"
    Private dapBas7 As New System.Data.SqlClient.SqlDataAdapter
    Private dasBas7 As New DataSet
    Private cmdBas7 As New SqlClient.SqlCommand
    Private davBas7 As New DataView
    Private datBas7 As New DataTable
    Private dapCdx As New SqlClient.SqlDataAdapter
    Private cmdCdx As New SqlClient.SqlCommand
    Private dasCdx As New DataSet
    Private davCdx As New DataView
    Private datCdx As New DataTable
    Private dapEmp As New SqlClient.SqlDataAdapter
    Private cmdEmp As New SqlClient.SqlCommand
    Private dasEmp As New DataSet
    Private davEmp As New DataView
    Private datEmp As New DataTable
    Private dapGpo As New SqlClient.SqlDataAdapter
    Private cmdGpo As New SqlClient.SqlCommand
    Private dasGpo As New DataSet
    Private davGpo As New DataView
    Private datGpo As New DataTable
    Private dapCta As New SqlClient.SqlDataAdapter
    Private cmdCta As New SqlClient.SqlCommand
    Private dasCta As New DataSet
    Private davCta As New DataView
    Private datCta As New DataTable
    Private dapCdxT As New SqlClient.SqlDataAdapter
    Private cmdCdxT As New SqlClient.SqlCommand
    Private dasCdxT As New DataSet
    Private davCdxT As New DataView
    Private datCdxT As New DataTable
    Private dapCms As New SqlClient.SqlDataAdapter
    Private cmdCms As New SqlClient.SqlCommand
    Private dasCms As New DataSet
    Private davCms As New DataView
    Private datCms As New DataTable
    Private dapCdx2 As New SqlClient.SqlDataAdapter
    Private cmdCdx2 As New SqlClient.SqlCommand
    Private dasCdx2 As New DataSet
    Private davCdx2 As New DataView
    Private datCdx2 As New DataTable
    Private dapPes As New SqlClient.SqlDataAdapter
    Private dasPes As New DataSet
    Private cmdPes As New SqlClient.SqlCommand
    Private davPes As New DataView
    Private datPes As New DataTable
    Private dapDls As New SqlClient.SqlDataAdapter
    Private dasDls As New DataSet
    Private cmdDls As New SqlClient.SqlCommand
    Private davDls As New DataView
    Private datDls As New DataTable
    Private cmdCla As New SqlClient.SqlCommand
    Private dasCla As New DataSet
    Private davCla As New DataView
    Private datCla As New DataTable
    Private dapCla As New SqlClient.SqlDataAdapter
    Private dapDoc As New SqlClient.SqlDataAdapter
    Private dasDoc As New DataSet
    Private cmdDoc As New SqlClient.SqlCommand
    Private davDoc As New DataView
    Private datDoc As New DataTable
    Private dapCan As New SqlClient.SqlDataAdapter
    Private dasCan As New DataSet
    Private cmdCan As New SqlClient.SqlCommand
    Private davCan As New DataView
    Private datCan As New DataTable
    Private dapEse As New SqlClient.SqlDataAdapter
    Private dasEse As New DataSet
    Private cmdEse As New SqlClient.SqlCommand
    Private davEse As New DataView
    Private datEse As New DataTable
    Private dapEys As New SqlClient.SqlDataAdapter
    Private cmdEys As New SqlClient.SqlCommand
    Private dasEys As New DataSet
    Private davEys As New DataView
    Private datEys As New DataTable
    Private davEysN As New DataView
    Private dapPag As New SqlClient.SqlDataAdapter
    Private cmdPag As New SqlClient.SqlCommand
    Private dasPag As New DataSet
    Private davPag As New DataView
    Private datPag As New DataTable
    Private dapForPag As New SqlClient.SqlDataAdapter
    Private cmdForPag As New SqlClient.SqlCommand
    Private dasForPag As New DataSet
    Private davForPag As New DataView
    Private datForPag As New DataTable
    Private dapPagD As New SqlClient.SqlDataAdapter
    Private cmdPagD As New SqlClient.SqlCommand
    Private dasPagD As New DataSet
    Private davPagD As New DataView
    Private datPagD As New DataTable
    Private dapIva As New SqlClient.SqlDataAdapter
    Private cmdIva As New SqlClient.SqlCommand
    Private dasIva As New DataSet
    Private davIva As New DataView
    Private datIva As New DataTable
    Private dapPlu As New SqlClient.SqlDataAdapter
    Private cmdPlu As New SqlClient.SqlCommand
    Private dasPlu As New DataSet
    Private davPlu As New DataView
    Private datPlu As New DataTable
    Private dapPos As New SqlClient.SqlDataAdapter
    Private cmdPos As New SqlClient.SqlCommand
    Private dasPos As New DataSet
    Private davPos As New DataView
    Private datPos As New DataTable
    Private dapPdv As New SqlClient.SqlDataAdapter
    Private cmdPdv As New SqlClient.SqlCommand
    Private dasPdv As New DataSet
    Private dapIns As New SqlClient.SqlDataAdapter
    Private cmdIns As New SqlClient.SqlCommand
    Private dasIns As New DataSet
    Private dapPag2 As New SqlClient.SqlDataAdapter
    Private cmdPag2 As New SqlClient.SqlCommand
    Private dasPag2 As New DataSet
    Private davPag2 As New DataView
    Private datPag2 As New DataTable
    Private dapTip As New SqlClient.SqlDataAdapter
    Private cmdTip As New SqlClient.SqlCommand
    Private dasTip As New DataSet
    Private davTip As New DataView
    Private datTip As New DataTable
    Private dapAnv As New SqlClient.SqlDataAdapter
    Private cmdAnv As New SqlClient.SqlCommand
    Private dasAnv As New DataSet
    Private davAnv As New DataView
    Private datAnv As New DataTable
    Private dapSum As New SqlClient.SqlDataAdapter
    Private dasSum As New DataSet
    Private davSum As New DataView
    Private datSum As New DataTable
    Private cmdSum As New SqlClient.SqlCommand
    Private cmdDatos As New SqlClient.SqlCommand
    Private dapPlus As New SqlClient.SqlDataAdapter
    Private cmdPlus As New SqlClient.SqlCommand
    Private dasPlus As New DataSet
    Private davPlus As New DataView
    Private datPlus As New DataTable
    Private davInsRec As New DataView
    Private dapInsRec As New SqlClient.SqlDataAdapter
    Private dasInsRec As New DataSet
    Private datInsRec As New DataTable
    Private cmdInsRec As New SqlClient.SqlCommand
    Private dapBas As New SqlClient.SqlDataAdapter
    Private dasBas As New DataSet
    Private cmdBas As New SqlClient.SqlCommand
    Private davBas As New DataView
    Private datBas As New DataTable
    Private davInsBas As New DataView
    Private dapInsBas As New SqlClient.SqlDataAdapter
    Private dasInsBas As New DataSet
    Private datInsBas As New DataTable
    Private cmdInsBas As New SqlClient.SqlCommand
    Private davInsC As New DataView
    Private davInsCA As New DataView
    Private dapInsC As New SqlClient.SqlDataAdapter
    Private dasInsC As New DataSet
    Private datInsC As New DataTable
    Private cmdInsC As New SqlClient.SqlCommand
    Private dapCua As New SqlClient.SqlDataAdapter
    Private dapIar As New SqlClient.SqlDataAdapter
    Private cmdIar As New SqlClient.SqlCommand
    Private dasIar As New DataSet
    Private davIar As New DataView
    Private datIar As New DataTable
    Private dapNot As New SqlClient.SqlDataAdapter
    Private cmdNot As New SqlClient.SqlCommand
    Private dasNot As New DataSet
    Private davNot As New DataView
    Private datNot As New DataTable
#End Region


    Dim btn(50) As Button
    Dim intMaxRep As Integer = 50
    Dim decCanSup(8) As Decimal
    Dim decSubSup(8) As Decimal
    Dim decCanCla(5) As Decimal
    Dim decSubCla(5) As Decimal
    Dim strEntEfe As String = "EntEfe"
    Dim strSalEfe As String = "SalEfe"
    Dim strCertific As String = "Certific"
    Dim strAnticip As String = "Anticip"
    Dim intB7(5) As Button
    Dim ZipForge1 As New ComponentAce.Compression.ZipForge.ZipForge
    Dim strDirZalvirio As String = "\Zentrova Soft"
End Class
