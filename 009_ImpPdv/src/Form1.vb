' Runs a single-instance background form that loads its settings and data from SQL Server and then
' sends pending orders (comandas). On load it closes if another copy is running, finds the
' program-files folder, builds and tests the connection string, and then calls a fixed sequence of
' loading routines. Next it sends the orders once, stores the row counts of davCta and davPlu in
' intEnv and intPlu, starts Timer1 and minimizes itself. The many connection, command, adapter,
' dataset and view fields live at form level, so every routine of the form can reuse them between
' calls.
Imports System.Threading
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing
Imports com.google.zxing
Imports com.google.zxing.common
Imports System.Drawing.Imaging
Imports System.Math

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent must run first because it creates every control and Timer1; touching any
    ''' of them before this call would hit Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even if disposing the component
        ' container throws.
        Try
            ' Components are released only on an explicit Dispose (disposing = True), not on
            ' finalization, and only if the container was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ''' <summary>
    ''' Container that owns Timer1 (it is passed to the timer's constructor), so the timer is
    ''' disposed together with the form.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.lblEnv = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblPlu = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblCta = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.cmbTipo = New System.Windows.Forms.ComboBox()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(15, 145)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(96, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 38
        Me.PicLogo.TabStop = False
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'lblEnv
        '
        Me.lblEnv.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEnv.Location = New System.Drawing.Point(18, 42)
        Me.lblEnv.Name = "lblEnv"
        Me.lblEnv.Size = New System.Drawing.Size(61, 18)
        Me.lblEnv.TabIndex = 39
        Me.lblEnv.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(18, 27)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(61, 15)
        Me.Label3.TabIndex = 41
        Me.Label3.Text = "Envíos"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblPlu
        '
        Me.lblPlu.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPlu.Location = New System.Drawing.Point(79, 42)
        Me.lblPlu.Name = "lblPlu"
        Me.lblPlu.Size = New System.Drawing.Size(61, 18)
        Me.lblPlu.TabIndex = 42
        Me.lblPlu.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(79, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 15)
        Me.Label1.TabIndex = 43
        Me.Label1.Text = "Plus"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.lblCta)
        Me.GroupBox1.Controls.Add(Me.lblEnv)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.lblPlu)
        Me.GroupBox1.Location = New System.Drawing.Point(15, 42)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(220, 83)
        Me.GroupBox1.TabIndex = 44
        Me.GroupBox1.TabStop = False
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(140, 27)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(61, 15)
        Me.Label7.TabIndex = 47
        Me.Label7.Text = "Cuenta"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblCta
        '
        Me.lblCta.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCta.Location = New System.Drawing.Point(140, 42)
        Me.lblCta.Name = "lblCta"
        Me.lblCta.Size = New System.Drawing.Size(61, 18)
        Me.lblCta.TabIndex = 45
        Me.lblCta.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(39, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(165, 16)
        Me.Label2.TabIndex = 45
        Me.Label2.Text = "Servidor de comandas"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(198, 145)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(37, 36)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 48
        Me.PictureBox1.TabStop = False
        '
        'cmbTipo
        '
        Me.cmbTipo.DisplayMember = "0"
        Me.cmbTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipo.Location = New System.Drawing.Point(136, 154)
        Me.cmbTipo.Name = "cmbTipo"
        Me.cmbTipo.Size = New System.Drawing.Size(19, 21)
        Me.cmbTipo.TabIndex = 129
        Me.cmbTipo.ValueMember = "0"
        Me.cmbTipo.Visible = False
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(250, 187)
        Me.Controls.Add(Me.cmbTipo)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PicLogo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Tablets"
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    ''' <summary>
    ''' Startup order matters: the single-instance check, then paths, then the database test, then
    ''' data loading, and the timer last, so no tick runs before the data it could depend on is
    ''' loaded.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Evitando doble ejecución
        Dim nP As Integer = Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName).Length
        ' The count includes this process, so any value above 1 means another copy with the same
        ' name is running. For example, a second launch sees nP = 2 and closes before doing any
        ' work.
        If nP > 1 Then
            Close()
            Exit Sub
        End If

        ' PROCESSOR_ARCHITECTURE is read as seen by this process, so the programfiles(x86) branch
        ' is taken only when it reports AMD64.
        strPF = System.Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = System.Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = System.Environment.GetEnvironmentVariable("programfiles")
        End If

        ' modSvrSql must already hold the server name here, because the connection string below
        ' concatenates it.
        Leer_Instancia()

        '--------------------------------------------------------- Abre datos parametrizables
        modstrBDPdv = "BDPdv" : modPswSql = "<sql-password>"
        ' With POOLING=FALSE, each Open creates a new physical connection instead of reusing one
        ' from the pool.
        modstrcnnBDPdv = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & _
            ";Initial Catalog=" & modstrBDPdv & ";POOLING=FALSE"
        ' A non-empty return from the connection test counts as failure; only an empty string lets
        ' startup continue.
        If PruebaConexion_BDPdv("", "", "") <> "" Then
            Beep()
            MessageBox.Show("No hay conexión a Base de Datos: " & " " & Chr(13) & _
                "   Servidor  " & modSvrSql & Chr(13) & _
                "   Base de Datos  " & modstrBDPdv & "", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Closing and leaving Load here stops every later routine from running without a
            ' database.
            Close()
            Exit Sub
        End If

        Leer_Prm()
        Leer_Suc()
        Leer_DatGrl()

        'Checando versión
        strPath = "\Proveedor Demo\Punto de Venta\"
        strSft = "ImpPdv.Exe"
        ' Builds strPF & "\Proveedor Demo\Punto de Venta\ImpPdv.Exe". GetVersionInfo throws
        ' FileNotFoundException if that file does not exist, and FileVersion is Nothing when the
        ' file has no version resource.
        strSft = strPF & strPath & strSft
        strVerNum = FileVersionInfo.GetVersionInfo(strSft).FileVersion

        Exhibe_Comandas()
        Cargar_Pos()
        Cargar_VistaEnrutamientos()
        Cargar_VistaImp()
        Leer_CliGrl()
        Exhibe_Tpo()
        Exhibe_Emp()
        Verifica_CarpetasPdv()

        ' Both counters are zeroed so that Enviar_comandas starts from a known value.
        intEnv = 0 : intPlu = 0

        Enviar_comandas()

        ' The counts are read only after Enviar_comandas returns, so they reflect the views as
        ' that call left them.
        intEnv = davCta.Count ' Con esto limpio las comandas , ya que procedo a ingresarlos para imprimirlos en automatico
        intPlu = davPlu.Count
        intK = 0
        ' With Interval = 1000, the timer ticks about once per second, and only from this point
        ' on.
        Timer1.Enabled = True
        Borrar_Archivos_Temp()

        ' Minimizing keeps the form running in the background with nothing for the user to do.
        WindowState = FormWindowState.Minimized
    End Sub


    ''' <summary>
    ''' Disabling the timer stops ticks from firing while the form is being torn down. The Close
    ''' calls in Form1_Load also pass through here.
    ''' </summary>
    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Timer1.Enabled = False
    End Sub

    ''' <summary>
    ''' Each SqlConnection is created with no connection string, so a string must be assigned before
    ''' it can be opened.
    ''' </summary>
    Dim cnnBDPdv As New SqlConnection, cnnBDImp As New SqlConnection, cnnBDRef As New SqlConnection, cnnBDCdx As New SqlConnection, cnnBDCta As New SqlConnection, cnnBDCta3 As New SqlConnection, cnnBDPlu As New SqlConnection, cnnBDFol As New SqlConnection
    Dim cnnBDCli As New SqlConnection, cnnBDSum As New SqlConnection, cnnBDUno As New SqlConnection, cnnBDPos As New SqlConnection, cnnBDTab As New SqlConnection, cnnBDTpo As New SqlConnection, cnnBDCdxT As New SqlConnection, cnnBDDsc As New SqlConnection
    Dim cnnBDFir As New SqlConnection, cnnBDPro As New SqlConnection, cnnBDProSug As New SqlConnection, cnnBDTkn As New SqlConnection, cnnBDCodBar As New SqlConnection, cnnBDIva2 As New SqlConnection, cnnBDCdx3 As New SqlConnection, cnnBDNot As New SqlConnection, cnnBDNot0 As New SqlConnection
    Dim cnnBDMsg As New SqlConnection, cnnBDCdx2 As New SqlConnection, cnnBDCer As New SqlConnection, cnnBDEmp As New SqlConnection, cnnBDPrg As New SqlConnection, cnnBDEnv As New SqlConnection, cnnBDTip As New SqlConnection, cnnBDPag As New SqlConnection
    Dim cnnBDCla As New SqlConnection, cnnBDTcr As New SqlConnection, cnnBDSalCer As New SqlConnection, cnnBDPun As New SqlConnection

    Dim cmdFol As New SqlCommand
    ''' <summary>
    ''' Each line groups an adapter, a command, a dataset, a view and often a table that share the
    ''' same suffix.
    ''' </summary>
    Private dapPdv As New SqlDataAdapter, cmdPdv As New SqlCommand, dasPdv As New DataSet, davPdv As New DataView, datPdv As New DataTable
    Private dapCdxT As New SqlDataAdapter, cmdCdxT As New SqlCommand, dasCdxT As New DataSet, davCdxT As New DataView, datCdxT As New DataTable
    Private dapPos As New SqlDataAdapter, cmdPos As New SqlCommand, dasPos As New DataSet, davPos As New DataView, datPos As New DataTable
    Private dapCli As New SqlDataAdapter, cmdCli As New SqlCommand, dasCli As New DataSet, davCli As New DataView, datCli As New DataTable
    Private dasUno As New DataSet, davUno As New DataView, dapUno As New SqlDataAdapter
    Private dapImp As New SqlDataAdapter, cmdImp As New SqlCommand, dasImp As New DataSet, davImp As New DataView, datImp As New DataTable
    Private dapCdx As New SqlDataAdapter, cmdCdx As New SqlCommand, dasCdx As New DataSet, davCdx As New DataView, datCdx As New DataTable
    Private dapPlu As New SqlDataAdapter, cmdPlu As New SqlCommand, dasPlu As New DataSet, davPlu As New DataView, datPlu As New DataTable
    Private dapCta As New SqlDataAdapter, cmdCta As New SqlCommand, dasCta As New DataSet, davCta As New DataView, datCta As New DataTable
    Private dapNot As New SqlDataAdapter, cmdNot As New SqlCommand, dasNot As New DataSet, davNot As New DataView, datNot As New DataTable
    Private dapNot0 As New SqlDataAdapter, cmdNot0 As New SqlCommand, dasNot0 As New DataSet, davNot0 As New DataView, datNot0 As New DataTable
    Private dapRef As New SqlDataAdapter, cmdRef As New SqlCommand, dasRef As New DataSet, davRef As New DataView, datRef As New DataTable
    Private dapTpo As New SqlDataAdapter, cmdTpo As New SqlCommand, dasTpo As New DataSet, davTpo As New DataView
    Private dapTip As New SqlDataAdapter, cmdTip As New SqlCommand, dasTip As New DataSet, davTip As New DataView
    Private dapEmp As New SqlDataAdapter, cmdEmp As New SqlCommand, dasEmp As New DataSet, davEmp As New DataView
    Private cmdSum As New SqlCommand, dapSum As New SqlDataAdapter, dapCdx2 As New SqlDataAdapter, cmdCdx2 As New SqlCommand, dasCdx2 As New DataSet, davCdx2 As New DataView, datCdx2 As New DataTable
    Private dapMsg As New SqlDataAdapter, cmdMsg As New SqlCommand, dasMsg As New DataSet, davMsg As New DataView, datMsg As New DataTable
    Private dapPrg As New SqlDataAdapter, cmdPrg As New SqlCommand, dasPrg As New DataSet, davPrg As New DataView, datPrg As New DataTable
    Private dapEnv As New SqlDataAdapter, cmdEnv As New SqlCommand, dasEnv As New DataSet, davEnv As New DataView, datEnv As New DataTable
    Private dapProSug As New SqlDataAdapter, cmdProSug As New SqlCommand, dasProSug As New DataSet, davProSug As New DataView, datProSug As New DataTable
    Private dapDsc As New SqlDataAdapter, cmdDsc As New SqlCommand, dasDsc As New DataSet, davDsc As New DataView, datDsc As New DataTable
    Private dapCodBar As New SqlDataAdapter, cmdCodBar As New SqlCommand, dasCodBar As New DataSet, davCodBar As New DataView, datCodBar As New DataTable
    Private dapFir As New SqlDataAdapter, cmdFir As New SqlCommand, dasFir As New DataSet, davFir As New DataView, datFir As New DataTable
    Private dapPro As New SqlDataAdapter, cmdPro As New SqlCommand, dasPro As New DataSet, davPro As New DataView, datPro As New DataTable
    Private dapTkn As New SqlDataAdapter, cmdTkn As New SqlCommand, dasTkn As New DataSet, davTkn As New DataView, datTkn As New DataTable
    Private dapCdx3 As New SqlDataAdapter, cmdCdx3 As New SqlCommand, dasCdx3 As New DataSet, davCdx3 As New DataView, datCdx3 As New DataTable
    Private dapIva2 As New SqlDataAdapter, cmdIva2 As New SqlCommand, dasIva2 As New DataSet, davIva2 As New DataView, datIva2 As New DataTable
    Private dapTab As New SqlDataAdapter, cmdTab As New SqlCommand, dasTab As New DataSet, davTab As New DataView, datTab As New DataTable
    'Vistas y dataset de Certificados
    Private dapCer As New SqlDataAdapter, dasCer As New DataSet, cmdCer As New SqlCommand, davCer As New DataView, datCer As New DataTable
    Private dapIva As New SqlDataAdapter, cmdIva As New SqlCommand, dasIva As New DataSet, davIva As New DataView, datIva As New DataTable
    Private dapPag As New SqlDataAdapter, cmdPag As New SqlCommand, dasPag As New DataSet, davPag As New DataView, datPag As New DataTable
    Private dapTcr As New SqlDataAdapter, cmdTcr As New SqlCommand, dasTcr As New DataSet, davTcr As New DataView, datTcr As New DataTable
    Private dapCla As New SqlDataAdapter, cmdCla As New SqlCommand, dasCla As New DataSet, davCla As New DataView, datCla As New DataTable
    Private dapSalcer As New SqlDataAdapter, cmdSalcer As New SqlCommand, dasSalcer As New DataSet, davSalcer As New DataView, datSalcer As New DataTable
    Private dapSalPun As New SqlDataAdapter, cmdSalPun As New SqlCommand, dasSalPun As New DataSet, davSalPun As New DataView, datSalPun As New DataTable
    ' vistas tipo datasource para visualizacion de los datos
    Dim davCdx5 As New DataView, davCat As New DataView
    Private cmdDatos As New SqlCommand, dapDatos As New SqlDataAdapter

    Dim proProc As New System.Diagnostics.Process
    ''' <summary>
    ''' strDirZalvirio holds the same vendor folder name that starts the strPath used in Form1_Load.
    ''' </summary>
    Dim strDirZalvirio As String = "\Proveedor Demo", strDirTxt As String

    Dim claImpTxt As New claseImporteAtexto, i As Integer, j As Integer
    ''' <summary>
    ''' VB array bounds are upper indices, so decTotCla and decTotSup have 9 elements (0 to 8) and
    ''' bolStaAcuPun has 10 (0 to 9).
    ''' </summary>
    Dim decTotCla(8) As Decimal, decTotSup(8) As Decimal, bolStaAcuPun(9) As Boolean

    ''' <summary>
    ''' WithEvents is what allows Handles clauses, such as those on the form's own events, to attach
    ''' to these controls.
    ''' </summary>
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents lblEnv As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblPlu As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblCta As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents cmbTipo As System.Windows.Forms.ComboBox

End Class
