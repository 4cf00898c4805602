' Holds the form's shared state: a dozen SqlConnections, most paired with a matching adapter,
' command, DataSet, DataView and DataTable, plus folder and file paths rooted on the current drive
' and arrays for menu items and check boxes. Every field is built by its initializer when an
' instance is created, before the constructor body runs InitializeComponent. Dispose releases the
' designer's component container and then the base form.
Imports System.Data.SqlClient
Imports ZipForge
Imports dllActualizaBDPdv.clsActBD
Imports dllCierreDiario.clsCierre

Partial Public Class frmPdv_AltaPlu
    Inherits Form

    ''' <summary>
    ''' Each connection starts closed and with no connection string, as any new SqlConnection does.
    ''' </summary>
    Private cnnBDRfc As New SqlConnection
    Private cnnBDPdv As New SqlConnection
    Private cnnBDPlu2 As New SqlConnection
    Private cnnBDTbc As New SqlConnection
    Private cnnBDPlu As New SqlConnection
    Private cnnBDPlus As New SqlConnection
    Private cnnBDPlu3 As New SqlConnection
    Private cnnBDTab As New SqlConnection
    Private cnnBDRef As New SqlConnection
    Private cnnBDSum As New SqlConnection
    Private cnnBDPdvIva As New SqlConnection
    Private cnnBDTpo As New SqlConnection
    Private cmdSum As New SqlCommand
    ''' <summary>
    ''' Each group of five fields shares a suffix (adapter, command, DataSet, DataView, DataTable);
    ''' here they all start empty and unlinked to one another.
    ''' </summary>
    Private dapTpo As New SqlDataAdapter
    Private cmdTpo As New SqlCommand
    Private dasTpo As New DataSet
    Private davTpo As New DataView
    Private datTpo As New DataTable
    Private dapPdv As New SqlDataAdapter
    Private cmdPdv As New SqlCommand
    Private dasPdv As New DataSet
    Private davPdv As New DataView
    Private datPdv As New DataTable
    Private dapRfc As New SqlDataAdapter
    Private cmdRfc As New SqlCommand
    Private dasRfc As New DataSet
    Private davRfc As New DataView
    Private datRfc As New DataTable
    Private dapIva As New SqlDataAdapter
    Private cmdIva As New SqlCommand
    Private dasIva As New DataSet
    Private davIva As New DataView
    Private datIva As New DataTable
    Private dapRef As New SqlDataAdapter
    Private cmdRef As New SqlCommand
    Private dasRef As New DataSet
    Private davRef As New DataView
    Private datRef As New DataTable
    Private dapPlu As New SqlDataAdapter
    Private cmdPlu As New SqlCommand
    Private dasPlu As New DataSet
    Private davPlu As New DataView
    Private datPlu As New DataTable
    Private dapPlus As New SqlDataAdapter
    Private cmdPlus As New SqlCommand
    Private dasPlus As New DataSet
    Private davPlus As New DataView
    Private datPlus As New DataTable
    Private dapPlu2 As New SqlDataAdapter
    Private cmdPlu2 As New SqlCommand
    Private dasPlu2 As New DataSet
    Private davPlu2 As New DataView
    Private datPlu2 As New DataTable
    Private dapPlu3 As New SqlDataAdapter
    Private cmdPlu3 As New SqlCommand
    Private dasPlu3 As New DataSet
    Private davPlu3 As New DataView
    Private datPlu3 As New DataTable
    Private dapTab As New SqlDataAdapter
    Private cmdTab As New SqlCommand
    Private dasTab As New DataSet
    Private davTab As New DataView
    Private datTab As New DataTable
    Private dapTbc As New SqlDataAdapter
    Private cmdTbc As New SqlCommand
    Private dasTbc As New DataSet
    Private davTbc As New DataView
    Private datTbc As New DataTable
    Private cmdDatos As New SqlCommand
    Private claLogoSierra As New claseLogoSierra
    Private bLoad As Boolean = True
    ''' <summary>
    ''' intMaxOpc matches the upper bound of ctrlMenu; a VB array declared with (9) has ten slots,
    ''' indices 0 to 9, all Nothing until assigned.
    ''' </summary>
    Private intMaxOpc As Integer = 9
    Private ctrlMenu(9) As ToolStripMenuItem
    Private ofd As New OpenFileDialog
    ''' <summary>
    ''' Mid(CurDir(), 1, 2) keeps the first two characters of the current directory, so with
    ''' C:\Apps\Pos current this becomes C:\SierraDocs\Pdv\Botones\Cuadrados; the value is fixed at
    ''' construction, so a later change of current directory does not alter it.
    ''' </summary>
    Private strPathBtnCua As String = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Cuadrados"
    Private strPathBtnRed As String = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Redondos"
    Private strPathBtnPla As String = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Planos"
    Private strPathBtnEsp As String = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Especiales"
    Private strPathImgOtr As String = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Nuevos"
    Private strPathImgAli As String = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Imagenes\Alimentos"
    Private strPathImgPos As String = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Imagenes\Postres"
    Private strPathImgLic As String = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Imagenes\Licores"
    Private strPathImgBeb As String = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Imagenes\Bebidas"
    Private strPathImgCer As String = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Imagenes\Cervezas"
    Private strPathImgVin As String = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Imagenes\Vinos"
    Private strPathImgCig As String = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Imagenes\Cigarros"
    Private strPathCatalogoPluErr As String = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\CatalogoPluErr.txt"
    Private strPathImg As String = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Imagenes"
    ''' <summary>
    ''' strPathDocs and strPathErr end with a backslash, so a file name can be appended directly;
    ''' the folder paths above do not.
    ''' </summary>
    Private strPathDocs As String = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Archivos\"
    ''' <summary>
    ''' Unlike the other paths, this one has no drive prefix and starts with a backslash.
    ''' </summary>
    Private strDirUti As String = "\Utilerias SIERRA"
    Private strPathErr As String = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\"
    Private opfExplorador As New OpenFileDialog
    Private proLoc As New Process
    Private bolHdr As Boolean = False
    ''' <summary>
    ''' Ten check-box slots, indices 0 to 9, empty until filled.
    ''' </summary>
    Private chkA(9) As CheckBox

    ''' <summary>
    ''' Field initializers run before this body, so the connections and paths already exist when the
    ''' designer code executes.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Cleanup is skipped when called with disposing False or when no component container
            ' was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally so the base form is disposed even if disposing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
