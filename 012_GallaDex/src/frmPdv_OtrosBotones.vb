' Holds the state and lifetime code for a Windows Form: two separate SQL connections, each with
' its own adapter, command, reader and dataset, plus file paths, font and color settings, and
' three parallel 66-slot arrays for buttons and their strings.
Imports System.Data.SqlClient
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPdv_OtrosBotones
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base form dispose even if disposing the components throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Dim cnnBDBas As New SqlConnection
    Dim cnnBDPdv As New SqlConnection
    Dim dapBas As New SqlDataAdapter
    Dim dasBas As New DataSet
    Dim darBas As SqlDataReader
    Dim cmdBas As New SqlCommand
    Dim strBas As String
    Dim davBas As New DataView : Dim datBas As New DataTable
    Dim dapPdv As New SqlDataAdapter
    Dim cmdPdv As New SqlCommand
    Dim darPdv As SqlDataReader
    Dim dasPdv As New DataSet
    Dim strPdv As String
    Dim strDatos As String
    Dim cmdDatos As New SqlCommand
    Dim dapDatos As New SqlDataAdapter
    Dim ofd As New OpenFileDialog
    ''' <summary>
    ''' Mid takes the first two characters of the current directory, so "C:\App" gives
    ''' "C:\NortecDocs\Pdv\Botones\Base"; this is evaluated once, when the form is created.
    ''' </summary>
    Dim strPathBtnBas As String = Mid(CurDir, 1, 2) & "\NortecDocs\Pdv\Botones\Base"
    Dim strAdj As String
    Dim strTxt As String
    Dim strFuente As String = "Microsoft Sans Serif"
    ''' <summary>
    ''' A VB array's bound is its last index, so each array holds 66 elements, 0 through 65.
    ''' </summary>
    Dim intB7(65) As Button
    Dim strIo7(65) As String
    Dim strTo7(65) As String
    Dim intBtn As Integer
    Dim intI As Integer
    Dim intPan As Integer
    Dim intExhTxt As Integer
    Dim intTab As Integer
    Dim intTam As Integer
    Dim intNegBla As Integer
    Dim intTamLet As Integer
    Dim intNorNeg As Integer
    Dim intExhBot As Integer
    Dim bolExisteBtn As Boolean
    Dim strAdjBtn As String
    Dim strImgX As String
    Dim strColx As String
    Dim strPdf As String
    Dim strPF As String
    Dim strColor As Color
    Dim strDirPdv As String = "\Nortec\Punto de Venta\Imagenes\"
    Dim proProc As New System.Diagnostics.Process
    Dim Respuesta As Object

    ''' <summary>
    ''' The designer's controls exist only after InitializeComponent runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
