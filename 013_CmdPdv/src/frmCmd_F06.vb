' Declares the designer half of a Windows Forms form: its component container, a numeric spinner
' and a label, and private state fields. The state fields include SqlDataReader objects paired
' with query-text strings, counters, time strings, flags and a raw-input object. None of these
' fields opens a connection or runs a query here. Disposal releases the designer container before
' handing cleanup to the base form.
Imports System.Runtime.InteropServices
Imports System.Data.SqlClient
Imports System.Drawing.Color
Imports System.Windows.Forms.SystemInformation
Imports System.Threading

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmCmd_F06
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handler methods attach to this control's events through Handles clauses
    ''' instead of explicit AddHandler calls.
    ''' </summary>
    Friend WithEvents NudFont As System.Windows.Forms.NumericUpDown
    Friend WithEvents LblImp As System.Windows.Forms.Label

#Region "Propiedades DB"
#Region "Conecciones"
#End Region
#Region "Comandos y adaptador: PdvActCmd"
    ''' <summary>
    ''' Each reader is paired with a string holding its command text. While a SqlDataReader stays
    ''' open, its connection cannot run another command unless multiple active result sets are
    ''' enabled, so each reader should be closed before its connection is reused.
    ''' </summary>
    Private darPdv As SqlDataReader
    Private strPdv As String
#End Region
#Region "Comandos y adaptador: Imp"
    Private darImp As SqlDataReader
    Private strImp As String
#End Region
#Region "Comandos y adaptador: Consulta"
    Private strCon As String
#End Region
#Region "Comandos y adaptador: Ctas"
    Private darCtas As SqlDataReader
    Private strCtas As String
#End Region
#Region "Comandos y adaptador: Notas"
    Private darNot As SqlDataReader
    Private strNot As String
#End Region
#Region "Comandos y adaptador: de Comndos: 1,2,3..."
    ''' <summary>
    ''' Eleven reader and text pairs follow, numbered from no suffix up to 10, one per command slot.
    ''' </summary>
    Private darCdx As SqlDataReader
    Private strCdx As String

    Private darCdx1 As SqlDataReader
    Private strCdx1 As String

    Private darCdx2 As SqlDataReader
    Private strCdx2 As String

    Private darCdx3 As SqlDataReader
    Private strCdx3 As String

    Private darCdx4 As SqlDataReader
    Private strCdx4 As String

    Private darCdx5 As SqlDataReader
    Private strCdx5 As String

    Private darCdx6 As SqlDataReader
    Private strCdx6 As String

    Private darCdx7 As SqlDataReader
    Private strCdx7 As String

    Private darCdx8 As SqlDataReader
    Private strCdx8 As String

    Private darCdx9 As SqlDataReader
    Private strCdx9 As String

    Private darCdx10 As SqlDataReader
    Private strCdx10 As String
#End Region
#Region "Campos Varios"
    Private strDatos As String
#End Region
#End Region
#Region "Propiedades VAB"
    Private strPath, strSft, strPF As String
    Private strVerFec, strVerNum, strAdj As String
    Private strCta As String
    Private strPos As String
    Private strHor As String
    Private strMin As String
    Private strTie As String
    Private intK As Integer
    Private intCve As Integer
    Private intCmd As Integer
    Private intHor As Integer
    Private intMin As Integer
    Private intBtn As Integer
    Private intG As Integer
    Private intCan As Integer
    Private intTip As Integer
    Private datFec As DateTime                      'Captura la fecha
    Private strFecBorG As String
    Private strHorG As String
    Private strNomTip As String
    Private Respuesta As Object
    Private bolSonRec As Boolean
    Private bolPriVez As Boolean
    Private strSonido, strSonido1 As String
    Private strMsgLog As String
    Private strEmp As String
    Private strNomC As String
    Private intSon1 As Integer
    Private intK2 As Integer
    Private intNumCmd As Integer
    Private intSelectedRow As Integer
    Private intSelectedRow2 As Integer
    Private intBtnX As Integer
    Private bolPage As Boolean
    Private bolRecall As Boolean

    ''' <summary>
    ''' The constant is fixed at compile time, whereas mNumRenCmd is an ordinary field. For example,
    ''' mNumRenCmd starts at 6 but can be reassigned later, while numCtas always stays 6.
    ''' </summary>
    Private Const numCtas As Integer = 6
    ' Orders shown at once; FormatDataGridView sizes the description column by it (declared nowhere: it is this form's count).
    Private mNumRenCmd As Integer = numCtas

#End Region
#Region "Colores for DataGrid"
#End Region
#Region "DataGridView() by Index"
#End Region

#Region "Teclado inalambrico"

    ''' <summary>
    ''' ReadOnly allows assignment only in the declaration or in a constructor, so the same instance
    ''' lasts for the form's lifetime.
    ''' </summary>
    Private ReadOnly _rawinput As RawInput_dll.RawInput
    Const CaptureOnlyInForeground As Boolean = False  ' set to false to grab all input all the time
#End Region

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally guarantees MyBase.Dispose runs even if disposing the container throws.
        Try
            ' The container is disposed only on an explicit Dispose call (disposing True), not
            ' from the finalizer path. It may be Nothing when the designer never added components
            ' that need it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
