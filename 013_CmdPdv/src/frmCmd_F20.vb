Imports System.Threading.Thread
Imports WindowsApplication5.typ
Imports WindowsApplication5.def
Imports System.Data.OleDb
Imports ModPrint
Imports System.Data.SqlClient
Imports RawInput_dll

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmCmd_F20
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are disposed only when disposing is True. That is the call from Dispose(),
        ' not from the finalizer, so other managed objects are not touched during finalization.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This sits in Finally so the base form still releases its handle when disposing the
            ' components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these are WithEvents, any Handles clause bound to one of them follows the field.
    ''' Assigning a new control to the field moves the handler to the new control.
    ''' </summary>
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btn3 As System.Windows.Forms.Button
    Friend WithEvents btn2 As System.Windows.Forms.Button
    Friend WithEvents btn1 As System.Windows.Forms.Button
    Friend WithEvents btn5 As System.Windows.Forms.Button
    Friend WithEvents btn4 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    ''' <summary>
    ''' Windows Forms timers raise Tick on the UI thread, so a long Tick handler freezes the screen.
    ''' Ticks from the three timers never overlap with each other.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents Button17 As System.Windows.Forms.Button
    Friend WithEvents Button18 As System.Windows.Forms.Button
    Friend WithEvents Button19 As System.Windows.Forms.Button
    Friend WithEvents Button20 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents set3 As System.Windows.Forms.Button
    Friend WithEvents set2 As System.Windows.Forms.Button
    Friend WithEvents set1 As System.Windows.Forms.Button
    Friend WithEvents set4 As System.Windows.Forms.Button
    Friend WithEvents Timer0 As System.Windows.Forms.Timer
    Friend WithEvents DataGrid11 As System.Windows.Forms.DataGrid
    Friend WithEvents DataGrid12 As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle7 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Can As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Des As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGridTableStyle6 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Cta As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Pos As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Hora As DataGridTextBoxColumnNoActiveCell
    ''' <summary>
    ''' DoWork runs on a thread-pool thread, so it must not touch the grids, labels or buttons
    ''' directly. Results should reach the UI through ProgressChanged or RunWorkerCompleted, which
    ''' run on the thread that called RunWorkerAsync.
    ''' </summary>
    Friend WithEvents bw1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnSalir As System.Windows.Forms.Button
    Friend WithEvents btnBorrar As System.Windows.Forms.Button
    Friend WithEvents btnConsultar As System.Windows.Forms.Button
    Friend WithEvents btnPag As System.Windows.Forms.Button
    Friend WithEvents btnDow As System.Windows.Forms.Button
    Friend WithEvents btnUp As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents ChkTab4 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkTab3 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkTab2 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkTab1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblRealFontSize As System.Windows.Forms.Label

    ''' <summary>
    ''' A SqlDataReader keeps its connection busy until it is closed. Without MARS, no other command
    ''' can run on that connection while the reader is open.
    ''' </summary>
    Dim darPdv As SqlDataReader
    Dim strPdv As String

    Dim darCtas As SqlDataReader
    Dim strCtas As String

    Dim darImp As SqlDataReader
    Dim strImp As String

    Dim strCon As String

    Dim darNot As SqlDataReader
    Dim strNot As String


    'cadena de muchas
    Dim darCdx As SqlDataReader
    Dim strCdx As String

    Dim darCdx1 As SqlDataReader
    Dim strCdx1 As String

    Dim darCdx2 As SqlDataReader
    Dim strCdx2 As String

    Dim darCdx3 As SqlDataReader
    Dim strCdx3 As String

    Dim darCdx4 As SqlDataReader
    Dim strCdx4 As String

    Dim darCdx5 As SqlDataReader
    Dim strCdx5 As String

    Dim darCdx6 As SqlDataReader
    Dim strCdx6 As String

    Dim darCdx7 As SqlDataReader
    Dim strCdx7 As String

    Dim darCdx8 As SqlDataReader
    Dim strCdx8 As String

    Dim darCdx9 As SqlDataReader
    Dim strCdx9 As String

    Dim darCdx10 As SqlDataReader
    Dim strCdx10 As String

    Dim strDatos As String

    Dim strPath As String 'ruta de la base de datos de access
    Dim strSft As String 'Nombre del programa
    Dim strPF As String 'Ruta del programa
    Dim strVerFec As String
    Dim strVerNum As String
    Dim strAdj As String 'texto para adjuntar, se imprime después del nombre de la cuenta.
    Dim strCta As String 'abreviatura de la cuenta que resultó con -9- dígigos.
    Dim strPos As String
    Dim strHor As String
    Dim strMin As String
    Dim strTie As String
    Dim strEmp As String
    Dim strNomC As String


    Dim intK As Integer
    Dim intCve As Integer
    Dim intCmd As Integer
    Dim intHor As Integer
    Dim intMin As Integer
    Dim intSet As Integer

    Dim intCmdIni As Integer 'indica cual de los cuatro comandos iniciales fue el primero ejecutado en FormTest
    Dim intCol As Integer 'Indica el valor del ancho de las columas del DataGrid
    Dim intIni As Integer 'Indica el registro da inicio para cuando se cambia de registro usando los botones de cursor
    Dim intFin As Integer 'Indica el registro final para cuando se cambia de registro usando los botones de cursor
    Dim intG As Integer 'Para forzar repintado del datagrid

    Dim intCan As Integer
    Dim intTip As Integer

    Dim datFec As Date

    '
    Dim strFecBorG As String 'Guarda valor de la fecha en que se puede borrar la nota
    Dim strHorG As String 'Guarda valor de la hora en que se puede borrar la nota
    Dim strNomTip As String

    ''' <summary>
    ''' Declared without a type, so it is Object and calls on it bind late. This line only compiles
    ''' with Option Strict Off.
    ''' </summary>
    Dim Respuesta ' Para almacenar la respuesta del cuadro de diálogo InputBox.
    Dim bolSonRec As Boolean 'Indica que se damaron llamando a la subrutina de Timer de cambio de color.
    Dim strSonido As String
    Dim strSonido1 As String

    Dim intSon1 As Integer
    Dim intCmdA As Integer
    Dim intKont As Integer
    Dim intK2 As Integer
    Dim intNumCmd As Integer 'Indica la cantidad de comandos en la base (53)
    Dim intMax As Integer
    Dim bolPriVez As Boolean 'Para determinar si es la primera vez que se hace la consulta, de ser así,
    'se establece el día con la variable strFecha, si no se pierde.
    Dim bolBor As Boolean
    Dim intSelectedRow As Integer 'obtiene el valor del renglón seleccionado.
    Dim intSelectedRow2 As Integer 'obtiene el valor del renglón seleccionado.
    Dim intBtnX As Integer 'Para controlar cambios en el boton BtnBump()(intBtnX)
    Dim bolPage As Boolean
    Dim bolRecall As Boolean 'stiene el valor True si se llama a Sub RecallNota(intSel)  Stocar Module1
    '
    '
    '
    Dim pTemp As Integer



    ''' <summary>
    ''' ReadOnly, so this field can only be assigned in a constructor or initializer of this class,
    ''' and it keeps one instance for the life of the form.
    ''' </summary>
    Private ReadOnly _rawinput As RawInput
    ''' <summary>
    ''' A compile-time constant, so changing it needs a rebuild and cannot be switched at run time.
    ''' </summary>
    Private Const CaptureOnlyInForeground As Boolean = False

End Class
