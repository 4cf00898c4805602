' Starts a branch launcher. On load it takes the SQL instance from the command line, lets the
' first field of AdmSuc.dat override it, and tests a connection to BDPdv. It then fills the grid
' with branches from vwSuc. Picking a row stores its license and URL in strLicencia and
' strInstancia, and accepting starts the point-of-sale executable with them as arguments. The
' chkRep checkbox mirrors whether the AdmS.dat marker file exists; when it is checked at launch,
' AdmSuc.dat is rewritten and an extra argument is passed.
Imports System.Data.SqlClient
Imports System.IO

Public Class Form1
    ''****************************************************************************************
    '' Rutina Formulario
    ''****************************************************************************************
    Private cnnBDPdv As New SqlConnection     'Conexion a BDPdv
    Private cnnBDLoc As New SqlConnection     'Conexion de grid
    Dim dapLoc As New SqlDataAdapter
    Dim dasLoc As New DataSet
    Dim cmdLoc As New SqlCommand
    Dim strLoc As String
    Dim davLoc As New DataView
    Dim datLoc As New DataTable
    Private frmMsgConecSql As New frmAdm_MsgConectSql     'Inicia la forma de aviso de conexión
    Dim proProc As New Process
    Dim strPF As String       'Program files
    Dim strNomSvr As String
    Dim strClaveLicencia As String      'Para Checar la licencia
    Dim strSvrPos As String             'Servidor de Pos
    Dim strSistema As String
    Dim strLicencia As String
    Dim strInstancia As String
    Dim objStreamWriter As StreamWriter
    Dim objStreamReader As StreamReader
    ''' <summary>
    ''' Only the drive of the current directory is kept, e.g. "D:\Work" gives "D:", so the marker
    ''' file always sits on that drive's root folder tree.
    ''' </summary>
    Dim strArchAdmS As String = Mid(CurDir(), 1, 2) & "\NortexDocs\AdmS.dat"
    Dim bolAdmS As Boolean
    ''' <summary>
    ''' Holds a single line "server|print machine", read at load and rewritten by Proceso_Aceptar
    ''' when chkRep is checked.
    ''' </summary>
    Dim strAdmSuc As String = Mid(CurDir(), 1, 2) & "\NortexDocs\Pdv\AdmSuc.dat"
    Dim strLinea As String
    Dim strSvrSql As String

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim cResolucion As New claseLeerResolucion
        cResolucion.Leer_Resolucion()

        Try
            ' Takes the second character of mResolucion; any failure leaves 0, and only the value
            ' 1 triggers the resize further down.
            mRes = Mid(mResolucion, 2, 1)
        Catch ex As Exception
            mRes = 0
        End Try

        ' The count includes this process, so a value above one means another copy with the same
        ' process name is already running.
        If Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName).Length > 1 Then
            Beep()
            MessageBox.Show("Este sistema ya está en ejecución...", "Mantenimiento a Punto de Venta", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
            Exit Sub
        End If

        'Determina el sistema operativo
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        ' On 64-bit Windows, GallaDex.exe is looked up under the 32-bit Program Files folder.
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If

        ' Runs first so the command-line server is the default; the file below replaces it only
        ' when its first field is non-empty.
        Call Leer_Instancia()
        If File.Exists(strAdmSuc) Then
            Try
                objStreamReader = New StreamReader(strAdmSuc)
                strLinea = objStreamReader.ReadLine()
                ' A line such as "SRV\SQL|\\PC1" gives campos(0) = "SRV\SQL"; the print field is
                ' not read back here.
                Dim campos() As String = Split(strLinea, "|")
                Try
                    strSvrSql = campos(0).Trim()
                Catch ex As Exception
                    strSvrSql = ""
                End Try
                If strSvrSql <> "" Then
                    modSvrSql = strSvrSql
                End If
                objStreamReader.Close()
            Catch ex As Exception
            End Try
        End If


        ' Neither the arguments nor AdmSuc.dat supplied a server, so nothing can be connected.
        If modSvrSql = "" Then
            Beep()
            MessageBox.Show("Debe ingresar la instancia de Sql", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
            Exit Sub
        End If

        mPathUrl = "http://" + mSvr
        mPswUsr = "<USER_PASSWORD>"
        mPswDoc = "<DOCS_PASSWORD>"
        modstrBDPdv = "BDPdv"
        '==Determina el servidor y base de datos
        modstrcnnBDPdv = "Data Source=" + modSvrSql + ";User ID=sa;Password=" + modPswSql + ";Initial Catalog=" + modstrBDPdv + ";POOLING=FALSE"


        'Publica la forma de Conectando espere
        frmMsgConecSql.Show("Conectando a servidor SQL")

        Dim mstr As String
        ' An empty string means the test connection opened; otherwise the error text comes back
        ' after the message box was already shown.
        mstr = PruebaConexion_BDPdv()

        If mstr <> "" Then
            frmMsgConecSql.Close()
            modAccesoAutorizado = False
            Me.Close()
            Exit Sub
        End If

        frmMsgConecSql.Close()
        ' Shows the server actually in use in the status bar.
        sbaPrincipal.Panels(1).Text = modSvrSql

        '=====================================================================================================================
        '==Se cargan las máquinas en el grid
        Call Exhibe_grid()


        '================================================================================================================
        'Soló ejecuta el siguiente código si la pc es de 1280 x 720 (A ResizeForm se le mandan las dimensiones a las cuales se quiere ajustar en Pixeles, Ejemplo 0.60 = 60%)
        If mRes = 1 Then
            Dim rForm As New claseResizeForm
            rForm.ResizeForm(Me, mWidht, mHeight)
            Me.CenterToScreen()
        End If

        ' Setting Checked raises chkRep_CheckedChanged, which re-creates or deletes the file to
        ' match, so the flag and the file stay consistent.
        If File.Exists(strArchAdmS) Then
            bolAdmS = True
            chkRep.Checked = True
        Else
            bolAdmS = False
            chkRep.Checked = False
        End If

        ' Cleared so btnAceptar refuses to launch until a grid row supplies a URL.
        strInstancia = ""
        ' Uses the Program Files folder chosen above from the processor architecture.
        strSistema = strPF + "\Sistemas NORTEX\Punto de Venta\GallaDex.exe"
    End Sub

    ''' <summary>
    ''' Loads vwSuc into table tabLoc and binds its default view to grdLoc, so grid row indexes
    ''' address davLoc directly; errors go to a message box, and the connection is closed either
    ''' way.
    ''' </summary>
    Private Sub Exhibe_grid()
        Try
            '==Conexión a la base de datos para llenar el grid de sucursales
            cnnBDLoc.ConnectionString = modstrcnnBDPdv
            cnnBDLoc.Open()
            strLoc = "SELECT * FROM vwSuc "
            dapLoc.SelectCommand = New SqlCommand(strLoc, cnnBDLoc)

            dasLoc = New DataSet
            dapLoc.Fill(dasLoc, "tabLoc")
            datLoc = dasLoc.Tables("tabLoc")

            '=========================================================================================================
            '==Exhibe el contenido de la tabla tabLoc del dataset dasPdv
            If dasLoc Is Nothing = False Then
                davLoc = New DataView
                davLoc = dasLoc.Tables("tabLoc").DefaultView
                grdLoc.DataSource = davLoc
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapLoc.Dispose()
            dasLoc.Dispose()
            cnnBDLoc.Close()
            cnnBDLoc.Dispose()
        End Try
        ' Reads the count from whatever view davLoc holds, so it still runs when the fill failed.
        lblReg.Text = davLoc.Count.ToString
    End Sub


    ''' <summary>
    ''' The Finally block closes and disposes the connection even after a successful open, so this
    ''' only proves connectivity; it returns "" on success or when the connection was already open.
    ''' </summary>
    Public Function PruebaConexion_BDPdv(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        If cnnBDPdv.State <> ConnectionState.Open Then
            Try
                cnnBDPdv.ConnectionString = modstrcnnBDPdv
                cnnBDPdv.Open()
                Return ""
            Catch ex As Exception
                MessageBox.Show("No puede abrir la Base de Datos " & vbCr & cnnBDPdv.Database, "Error...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return ex.Message
            Finally
                cnnBDPdv.Close()
                cnnBDPdv.Dispose()
            End Try
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Argument 1 is the SQL instance, argument 2 the print machine; a third argument is rejected.
    ''' </summary>
    Private Sub Leer_Instancia()
        ' Obtiene los argumentos de la línea de comandos.
        Dim args() As String = Environment.GetCommandLineArgs()
        If args.Count = 1 Then
            Beep()
            MessageBox.Show("Error en Argumentos", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
            Exit Sub
        End If

        Dim i As Integer
        ' Recorre todos los argumentos, empezando en el 1 (el 0 siempre es el nombre del proceso)
        For i = 1 To Environment.GetCommandLineArgs.Count - 1
            Select Case i
                Case 1                          ' Toma el parámetro 1, La instancia del SQL a conectar
                    modSvrSql = Environment.GetCommandLineArgs(i)
                    ' Keeps the host part of the instance, e.g. "SRV01\SQLEXPRESS" gives "SRV01".
                    strSvrPos = modSvrSql.Split("\"c)(0)
                Case 2                          ' Toma el parámetro 2, El nombre de la máquina para las impresiones
                    mImpSvr = Environment.GetCommandLineArgs(i)
                Case Else
                    Beep()
                    MessageBox.Show("Error en Argumentos", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Me.Close()
                    Exit Sub
            End Select
        Next

    End Sub

    Private Sub grdLoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdLoc.Click
        ' -1 means the grid has no current row.
        If grdLoc.CurrentRowIndex <> -1 Then
            grdLoc.Select(grdLoc.CurrentRowIndex)
            Call Asignar_Campos()
        End If
    End Sub

    Private Sub grdLoc_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdLoc.DoubleClick
        ' Double-click fills the fields, launches and closes in one step, without the empty-URL
        ' check of btnAceptar.
        If grdLoc.CurrentRowIndex <> -1 Then
            Call Asignar_Campos()
            Call Proceso_Aceptar()
            Me.Close()
        End If
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        ' Empty either because no row was picked or because the row's aUrl could not be read.
        If strInstancia = "" Then
            Beep()
            MessageBox.Show("Seleccione una sucursal.", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        Else
            Call Proceso_Aceptar()
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Arguments are the license followed by the quoted URL, e.g. 123 "abc"; with chkRep checked
    ''' they become 123 "abc" 1.
    ''' </summary>
    Private Sub Proceso_Aceptar()
        proProc = New Process
        proProc.StartInfo.FileName = strSistema

        Select Case chkRep.Checked
            Case False
                proProc.StartInfo.Arguments = strLicencia + " """ + strInstancia + """"
            Case True
                Try
                    ' Errors are swallowed, so a missing file does not stop the rewrite that
                    ' follows.
                    Kill(strAdmSuc)
                Catch ex As Exception
                End Try

                Dim objStreamWriter As StreamWriter
                objStreamWriter = My.Computer.FileSystem.OpenTextFileWriter(strAdmSuc, False)
                Try
                    ' Adds a UNC prefix when missing, e.g. "PC1" becomes "\\PC1"; a value that
                    ' already starts with "\\" is kept.
                    If Mid(mImpSvr, 1, 2) <> "\\" Then
                        mImpSvr = "\\" + mImpSvr
                    End If
                Catch ex As Exception
                End Try
                ' Same server|print layout that Form1_Load parses, so the next start reuses this
                ' server.
                strLinea = modSvrSql & "|" & mImpSvr
                objStreamWriter.WriteLine(strLinea)

                objStreamWriter.Close()

                proProc.StartInfo.Arguments = strLicencia + " """ + strInstancia + """ " + "1"

        End Select
        proProc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
        proProc.Start()
        ' Close only releases this Process object; the started program keeps running.
        proProc.Close()
    End Sub


    Private Sub Asignar_Campos()
        '* Asigna los valores del grid a las variables para hacer la conexión del SIPdv
        Try
            ' The grid is bound to davLoc, so its current row index selects the same row in the
            ' view, even after sorting.
            strLicencia = davLoc(grdLoc.CurrentRowIndex).Item("aLic")
        Catch ex As Exception
            strLicencia = ""
        End Try
        Try
            ' A null aUrl makes Trim throw, which leaves strInstancia empty and blocks btnAceptar.
            strInstancia = davLoc(grdLoc.CurrentRowIndex).Item("aUrl").Trim
        Catch ex As Exception
            strInstancia = ""
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the AdmS.dat marker in step with the checkbox: unchecking deletes it and ignores
    ''' errors, while checking opens it in append mode, which creates an empty file without
    ''' truncating an existing one.
    ''' </summary>
    Private Sub chkRep_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRep.CheckedChanged
        Select Case chkRep.Checked
            Case False
                Try
                    Kill(strArchAdmS)
                Catch ex As Exception
                End Try
                bolAdmS = False
            Case True
                Dim objStreamWriter As StreamWriter

                objStreamWriter = My.Computer.FileSystem.OpenTextFileWriter(strArchAdmS, True)
                objStreamWriter.Close()
                bolAdmS = True
        End Select
    End Sub

End Class
