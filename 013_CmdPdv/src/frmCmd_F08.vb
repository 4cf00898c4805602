Imports System.Data.SqlClient
Imports System.Threading
Imports System.Threading.Thread
Imports System.Net.Sockets
Imports System.Runtime.Serialization.Formatters.Binary

Imports RawInput_dll

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmCmd_F08
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base form release its handle and controls even when disposing the
        ' designer container throws.
        Try
            ' components stays Nothing when the designer added no container-owned items. Managed
            ' children are released only on an explicit Dispose, not on the finalizer path where
            ' disposing is False.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls. Assigning a different instance moves
    ''' the handlers to it and detaches them from the old one.
    ''' </summary>
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btn3 As System.Windows.Forms.Button
    Friend WithEvents btn2 As System.Windows.Forms.Button
    Friend WithEvents btn1 As System.Windows.Forms.Button
    Friend WithEvents btn7 As System.Windows.Forms.Button
    Friend WithEvents btn6 As System.Windows.Forms.Button
    Friend WithEvents btn8 As System.Windows.Forms.Button
    Friend WithEvents btn5 As System.Windows.Forms.Button
    Friend WithEvents btn4 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer0 As System.Windows.Forms.Timer
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents DataGrid12 As System.Windows.Forms.DataGrid
    Friend WithEvents DataGrid11 As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle9 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Can As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Des As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGridTableStyle10 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Cta As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Pos As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Hora As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents bw1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnSalir As System.Windows.Forms.Button
    Friend WithEvents btnConsultar As System.Windows.Forms.Button
    Friend WithEvents btnBorrar As System.Windows.Forms.Button
    Friend WithEvents btnPag As System.Windows.Forms.Button
    Friend WithEvents btnDow As System.Windows.Forms.Button
    Friend WithEvents btnUp As System.Windows.Forms.Button
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents DataGridView8 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView7 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView6 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView5 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView4 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView3 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Des1 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Can1 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblRealFontSize As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents NudPage As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents NudRefresh As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents NudFont As System.Windows.Forms.NumericUpDown
    Friend WithEvents LblImp As System.Windows.Forms.Label

    'BDs y Conexiones
    '***********************

    'BDs y Conexiones
    '*************************************


    'Para Impresora
    Dim darPdv As SqlDataReader
    Dim strPdv As String

    'Para Impresora
    Dim darImp As SqlDataReader
    Dim strImp As String

    'Para Canales
    Dim strCon As String

    'Para Tablas de los canales
    Dim darCtas As SqlDataReader
    Dim strCtas As String

    'Para Tablas de los canales
    Dim darNot As SqlDataReader
    Dim strNot As String

    'Para Tablas de los canales
    Dim darCdx As SqlDataReader
    Dim strCdx As String

    'Para Tablas de los canales
    Dim darCdx1 As SqlDataReader
    Dim strCdx1 As String

    'Para Tablas de los canales
    Dim darCdx2 As SqlDataReader
    Dim strCdx2 As String

    'Para Tablas de los canales
    Dim darCdx3 As SqlDataReader
    Dim strCdx3 As String

    'Para Tablas de los canales
    Dim darCdx4 As SqlDataReader
    Dim strCdx4 As String

    'Para Tablas de los canales
    Dim darCdx5 As SqlDataReader
    Dim strCdx5 As String

    'Para Tablas de los canales
    Dim darCdx6 As SqlDataReader
    Dim strCdx6 As String

    'Para Tablas de los canales
    '*******************************************
    Dim darCdx7 As SqlDataReader
    Dim strCdx7 As String

    'Para Tablas de los canales
    Dim darCdx8 As SqlDataReader
    Dim strCdx8 As String

    'Para Tablas de los canales
    Dim darCdx9 As SqlDataReader
    Dim strCdx9 As String

    'Para Tablas de los canales
    Dim darCdx10 As SqlDataReader
    Dim strCdx10 As String

    '*******************************************
    'Para Registros
    Dim strDatos As String

    Dim strPath As String
    Dim strSft As String
    Dim strPF As String
    Dim strVerFec As String
    Dim strVerNum As String

    Dim strAdj As String
    Dim strCta As String
    Dim strPos As String
    Dim strHor As String

    Dim strMin As String
    Dim strTie As String

    Dim intK As Integer
    Dim intCve As Integer
    Dim intCmd As Integer
    Dim intHor As Integer
    Dim intMin As Integer

    Dim intBtn As Integer
    Dim intG As Integer
    Dim intCan As Integer
    Dim intTip As Integer

    Dim datFec As Date
    Dim strFecBorG As String
    Dim strHorG As String
    Dim strNomTip As String

    Dim Respuesta As Object

    Dim bolSonRec As Boolean
    Dim bolPriVez As Boolean

    Dim strSonido As String
    Dim strSonido1 As String


    Dim strMsgLog As String
    Dim strEmp As String
    Dim strNomC As String

    ''' <summary>
    ''' In VB.NET the As clause applies to every name in the list, so both are Integer. The same
    ''' holds for the paired declarations below.
    ''' </summary>
    Dim intSon1, intK2 As Integer

    Dim intNumCmd As Integer

    Dim intSelectedRow, intSelectedRow2 As Integer

    Dim intBtnX As Integer
    Dim bolPage, bolRecall As Boolean

    ' === VARIABLES PARA CAPTURA GLOBAL DE COMANDOS ===


    ''' <summary>
    ''' Eight matches the eight DataGridView, btn and Button controls declared above. A larger value
    ''' would have no matching controls.
    ''' </summary>
    Const numCtas As Integer = 8


    '*****************************************************
    'matrices

    'Conexiones

    '** usar DataGridViewCellStyle y tenerlos definidos solamente una sola vez

    '*****************************************

    '***************************
    Private ReadOnly _rawinput As RawInput
    ''' <summary>
    ''' A Const is fixed when the code is compiled, so no runtime setting can change it.
    ''' </summary>
    Const CaptureOnlyInForeground As Boolean = False
End Class
