' Holds the form's shared state (SQL connections, adapters, commands, datasets, views, check box
' and menu arrays, and path settings), plus a constructor that builds the designer controls and a
' Dispose that releases designer components.
Imports System.Data.SqlClient
Partial Public Class frmPdv_AltaEmpleados
    Inherits System.Windows.Forms.Form
#Region "Atributos de la clase form"
    Dim cnnBDPdv As New SqlConnection
    Dim cnnBDEmp As New SqlConnection
    Dim cnnBDSum As New SqlConnection
    Dim dapPdv As New SqlDataAdapter
    Dim cmdPdv As New SqlCommand
    Dim dasPdv As New DataSet
    Dim davPdv As New DataView
    Dim datPdv As New DataTable
    Dim cmdSum As New SqlCommand
    Dim dapEmp As New SqlDataAdapter
    Dim cmdEmp As New SqlCommand
    Dim dasEmp As New DataSet
    Dim davEmp As New DataView
    Dim datEmp As New DataTable
    Dim cmdDatos As New SqlCommand
    Dim bLoad As Boolean = True
    Private intMaxOpc As Integer = 151
    ''' <summary>
    ''' Declared with upper bound 151, so indices 0 to 151 exist, matching intMaxOpc.
    ''' </summary>
    Private chkOpc(151) As CheckBox
    Private intMaxMnu As Integer = 1
    Private ctrlMenu(8) As ToolStripMenuItem
    ''' <summary>
    ''' Takes the first two characters of the current directory, so a current directory of C:\Apps
    ''' gives C:\VantarDocs\Pdv\Archivos; this is set once when the form is created.
    ''' </summary>
    Dim strPath = Mid(CurDir(), 1, 2) + "\VantarDocs\Pdv\Archivos"
    Dim proLoc As New Process
    Dim strDirUti As String = "\Utilerias VANTAR"

    'Arreglo de controles de forma vectorizada params
    Private chkVecEmpPos(100) As CheckBox
    Private intMaxVecEmpPos As Integer = 20

    Dim opfExplorador As New OpenFileDialog
#End Region

    'Requerido por el Diseñador de Windows Forms

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs in Finally so the base form is disposed even if releasing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
