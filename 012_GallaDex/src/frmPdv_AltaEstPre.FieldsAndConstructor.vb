' Holds the form's data objects: three SQL connections, each with its own adapter, command, data
' set, view and table, plus a spare command and arrays for menu items and labels.
Partial Public Class frmPdv_AltaEstPre
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms

    Private cnnBDPdv As New System.Data.SqlClient.SqlConnection
    Private cnnBDPos As New System.Data.SqlClient.SqlConnection
    Private cnnBDTab As New System.Data.SqlClient.SqlConnection

    Private dapPdv As New System.Data.SqlClient.SqlDataAdapter
    Private cmdPdv As New System.Data.SqlClient.SqlCommand
    Private dasPdv As New System.Data.DataSet
    Private davPdv As New System.Data.DataView
    Private datPdv As New System.Data.DataTable
    Private dapPos As New System.Data.SqlClient.SqlDataAdapter
    Private cmdPos As New System.Data.SqlClient.SqlCommand
    Private dasPos As New System.Data.DataSet
    Private davPos As New System.Data.DataView
    Private datPos As New System.Data.DataTable
    Private dapTab As New System.Data.SqlClient.SqlDataAdapter
    Private cmdTab As New System.Data.SqlClient.SqlCommand
    Private dasTab As New System.Data.DataSet
    Private davTab As New System.Data.DataView
    Private datTab As New System.Data.DataTable
    Private cmdDatos As New System.Data.SqlClient.SqlCommand

    Private bLoad As Boolean = True
    Private intMaxOpc As Integer = 1

    ''' <summary>
    ''' Bounds are inclusive, so intMaxOpc = 1 gives two slots; declared after intMaxOpc, it sees 1,
    ''' and later changes do not resize it.
    ''' </summary>
    Private ctrlMenu(intMaxOpc) As ToolStripMenuItem
    ''' <summary>
    ''' Inclusive bounds give 8 × 6 × 4 = 192 label slots, all Nothing until assigned.
    ''' </summary>
    Private lblEp(7, 5, 3) As Label

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only when disposing is True.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs even if disposing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
