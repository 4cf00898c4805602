' Designer-side part of the frmCmd_F10 form, which declares the form's controls and private state
' and disposes the designer's component container. Its controls include ten DataGridView fields,
' two DataGrid controls with table styles, three Windows Forms timers, a BackgroundWorker, three
' NumericUpDown inputs and paging and keypad-style buttons. Its private fields pair SqlDataReader
' fields with String fields of the same suffix, and add counters, flags, hour and minute parts,
' and a read-only RawInput_dll.RawInput instance.
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmCmd_F10
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Dispose runs once with disposing True from an explicit Dispose call, and with False from
    ''' finalization, when other managed objects must not be touched.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base Form releases its window handle and child controls
        ' even if disposing the container throws.
        Try
            ' The container is only created when the designer adds non-control components, so it
            ' can be Nothing here.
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
    ''' With WithEvents, handlers declared with Handles are attached to whatever object the field
    ''' holds, so assigning a new control to a field moves its handlers to the new control.
    ''' </summary>
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents LblImp As System.Windows.Forms.Label
    Friend WithEvents btnSalir As System.Windows.Forms.Button
    Friend WithEvents btnBorrar As System.Windows.Forms.Button
    Friend WithEvents btn10 As System.Windows.Forms.Button
    Friend WithEvents btn3 As System.Windows.Forms.Button
    Friend WithEvents btn2 As System.Windows.Forms.Button
    Friend WithEvents btn1 As System.Windows.Forms.Button
    Friend WithEvents btn7 As System.Windows.Forms.Button
    Friend WithEvents btn6 As System.Windows.Forms.Button
    Friend WithEvents btn8 As System.Windows.Forms.Button
    Friend WithEvents btn5 As System.Windows.Forms.Button
    Friend WithEvents btn9 As System.Windows.Forms.Button
    Friend WithEvents btn4 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handlers may update controls
    ''' directly, but a long handler blocks the form.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Timer0 As System.Windows.Forms.Timer
    Friend WithEvents btnConsultar As System.Windows.Forms.Button
    ''' <summary>
    ''' A DataGrid shows a DataGridTableStyle's columns only when the style's MappingName matches
    ''' the name of the table bound to the grid.
    ''' </summary>
    Friend WithEvents DataGrid11 As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle11 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Cuenta As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Hora As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Pos As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGrid12 As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle12 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Cant As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Desc As DataGridTextBoxColumnNoActiveCell
    ''' <summary>
    ''' DoWork runs on a thread-pool thread and must not touch these controls. ProgressChanged and
    ''' RunWorkerCompleted come back on the UI thread when the worker is started from it.
    ''' </summary>
    Friend WithEvents bw1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents btnDow As System.Windows.Forms.Button
    Friend WithEvents btnUp As System.Windows.Forms.Button
    Friend WithEvents btnPag As System.Windows.Forms.Button
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Des1 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Can1 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGridView4 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView3 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
    Friend WithEvents Des6 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Can5 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents aDes4 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents aCan4 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents aDes3 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents aCan3 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Des2 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Can2 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGridView5 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView7 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView6 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView10 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView9 As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    ''' <summary>
    ''' A NumericUpDown Value is a Decimal kept within Minimum and Maximum, so reading it as an
    ''' integer needs a conversion.
    ''' </summary>
    Friend WithEvents NudFont As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents NudPage As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents NudRefresh As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblRealFontSize As System.Windows.Forms.Label
    Friend WithEvents DataGridView8 As System.Windows.Forms.DataGridView

    ''' <summary>
    ''' A SqlDataReader is forward-only and keeps its connection busy until it is closed, so each
    ''' reader here must be closed before its connection runs another command.
    ''' </summary>
    Private darPdv As System.Data.SqlClient.SqlDataReader
    Private strPdv As String
    Private darImp As System.Data.SqlClient.SqlDataReader
    Private strImp As String
    Private strCon As String
    Private darCtas As System.Data.SqlClient.SqlDataReader
    Private strCtas As String
    Private darNot As System.Data.SqlClient.SqlDataReader
    Private strNot As String
    ''' <summary>
    ''' The unnumbered darCdx and strCdx pair sits beside ten numbered pairs, darCdx1 to darCdx10.
    ''' </summary>
    Private darCdx As System.Data.SqlClient.SqlDataReader
    Private strCdx As String
    Private darCdx1 As System.Data.SqlClient.SqlDataReader
    Private strCdx1 As String
    Private darCdx2 As System.Data.SqlClient.SqlDataReader
    Private strCdx2 As String
    Private darCdx3 As System.Data.SqlClient.SqlDataReader
    Private strCdx3 As String
    Private darCdx4 As System.Data.SqlClient.SqlDataReader
    Private strCdx4 As String
    Private darCdx5 As System.Data.SqlClient.SqlDataReader
    Private strCdx5 As String
    Private darCdx6 As System.Data.SqlClient.SqlDataReader
    Private strCdx6 As String
    Private darCdx7 As System.Data.SqlClient.SqlDataReader
    Private strCdx7 As String
    Private darCdx8 As System.Data.SqlClient.SqlDataReader
    Private strCdx8 As String
    Private darCdx9 As System.Data.SqlClient.SqlDataReader
    Private strCdx9 As String
    Private darCdx10 As System.Data.SqlClient.SqlDataReader
    Private strCdx10 As String
    Private strDatos As String
    Private strPath As String
    Private strSft As String
    Private strPF As String
    Private strVerFec As String
    Private strVerNum As String
    Private strAdj As String
    Private strCta As String
    Private strPos As String
    Private strHor As String
    Private strMin As String
    Private strTie As String
    ''' <summary>
    ''' Until they are assigned, Integer fields start at 0, Boolean fields at False, String and
    ''' reader fields at Nothing, and datFec at DateTime.MinValue.
    ''' </summary>
    Private intK As Integer
    Private intCve As Integer
    Private intCmd As Integer
    Private intHor As Integer
    Private intMin As Integer
    Private intBtn As Integer
    Private intG As Integer
    Private intCan As Integer
    Private intTip As Integer
    Private datFec As DateTime
    Private strFecBorG As String
    Private strHorG As String
    Private strNomTip As String
    Private Respuesta As Object
    Private bolSonRec As Boolean
    Private bolPriVez As Boolean
    Private strSonido As String
    Private strSonido1 As String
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
    ''' The value 10 equals the number of DataGridView fields and of numbered reader and string
    ''' pairs declared in this class.
    ''' </summary>
    Private Const numCtas As Integer = 10
    ''' <summary>
    ''' ReadOnly allows this field to be assigned only in its declaration or a constructor, so the
    ''' RawInput instance cannot be replaced later in the form's life.
    ''' </summary>
    Private ReadOnly _rawinput As RawInput_dll.RawInput
    ''' <summary>
    ''' As a Const, False is fixed when the class is compiled, and changing it needs a rebuild
    ''' rather than a runtime setting.
    ''' </summary>
    Private Const CaptureOnlyInForeground As Boolean = False
End Class
