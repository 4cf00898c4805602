' Starts the point-of-sale command program and works as a launcher. It reads the command-line
' arguments, tests the database, and loads the parameter row, type list and printer row into
' module-level variables. It checks a license flag and the installed file version against the
' server's version, then shows one of five dialog forms chosen by the printer's format, and
' closes. The order matters: Leer_Instancia supplies the server before the connection string is
' built, Leer_Prm supplies the license and version before they are checked, and Leer_Impresora
' supplies mImp-based values and mintFmt before the dialog is chosen.
Imports System.Data.SqlClient

Public Class Form1
    ''' <summary>
    ''' Connections, commands and readers for the parameter table; the connection is opened and
    ''' closed again by both the connection test and Leer_Prm.
    ''' </summary>
    Private cnnBDPdv As New SqlConnection
    Private cnnBDImp As New SqlConnection
    Private cnnBDTpo As New SqlConnection
    Private dapPdv As New SqlDataAdapter
    Private cmdPdv As New SqlCommand
    Private darPdv As SqlDataReader
    Private dasPdv As New DataSet
    Private davPdv As New DataView
    Private datPdv As New DataTable
    Private strPdv As String

    ''' <summary>
    ''' Objects for reading the printer row in Leer_Impresora.
    ''' </summary>
    Private dapImp As New SqlDataAdapter
    Private cmdImp As New SqlCommand
    Private darImp As SqlDataReader
    Private dasImp As New DataSet
    Private davImp As New DataView
    Private datImp As New DataTable
    Private strImp As String

    ''' <summary>
    ''' Objects for loading the type view; davTpo ends up published through mdavTpo.
    ''' </summary>
    Private dapTpo As New SqlDataAdapter
    Private cmdTpo As New SqlCommand
    Private dasTpo As New DataSet
    Private davTpo As New DataView
    Private strTpo As String

    ''' <summary>
    ''' strPath is reused: Form1_Load sets it to the program folder, Verificar_VersionSft depends on
    ''' that value, and Verifica_CarpetasPdv later overwrites it.
    ''' </summary>
    Private strPF As String
    Private strVersionSvr As String
    Private strSft As String
    Private strVerNum As String
    Private strPath As String
    Private strMsgLog As String

    ''' <summary>
    ''' Untyped holder for the update prompt's MessageBox result; sFue and sDes are the installer's
    ''' source and destination folders.
    ''' </summary>
    Private Respuesta
    Private sFue As String
    Private sDes As String
    Private strClaveLicencia As String

    Dim proProc As New Process
    ''' <summary>
    ''' Combined with strPF to locate VerPdv.exe when an update is accepted.
    ''' </summary>
    Dim strDirZalvirio As String = "\Sistemas SIERRA"

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim mnewleectura = New claseLeerResolucion
        mnewleectura.Leer_Resolucion()

        Try
            ' Only the first character of the resolution setting is used. A value of 1 later
            ' triggers the resize; if taking it fails, 0 disables the resize.
            mRes = Mid(mResolucion, 1, 1)
        Catch ex As Exception
            mRes = 0
        End Try

        ' On a 64-bit process the x86 program-files folder is chosen, so the exe path built below
        ' resolves there.
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If

        Leer_Instancia()

        modstrBDPdv = "BDPdv"
        modPswSql = "YOUR_SQL_PASSWORD"
        ' Built only after Leer_Instancia has set modSvrSql from the second argument; pooling is
        ' off, so each Open makes a new physical connection.
        modstrcnnBDPdv = "Data Source=" & modSvrSql & ";" & _
            "User ID=sa;Password=" & modPswSql & ";" & _
            "Initial Catalog=" & modstrBDPdv & ";POOLING=FALSE"

        If PruebaConexion_BDPdv() <> "" Then
            Beep()
            System.Windows.Forms.MessageBox.Show("No hay conexión a Base de Datos: " & _
                    " " & vbCr & "   Servidor  " & modSvrSql & vbCr & "   Base de Datos  " & _
                    modstrBDPdv, "No autorizado...", MessageBoxButtons.OK, _
                    MessageBoxIcon.Error)
            Close()
            Exit Sub
        End If

        Leer_Prm()
        Cargar_Tipos()
        ' The second character of the license string must be "1", as in "01000…". The 50-zero
        ' default that Leer_Prm sets when no row is read fails this test.
        If Mid(mAutPdv, 2, 1) <> "1" Then
            mMsg1 = "Esta opción requiere licencia"
            mMsg1Aut = "NO AUTORIZADO"
            mintMsgAut = 0
            Beep()
            Exhibir_Mensaje()
            Close()
            Exit Sub
        End If

        Leer_Impresora()

        strPath = "\Sistemas SIERRA\Punto de Venta\"
        strSft = "CmdPdv.Exe"
        strSft = strPF & strPath & strSft
        strVerNum = FileVersionInfo.GetVersionInfo(strSft).FileVersion
        ' The comparison is case-insensitive; Verificar_VersionSft repeats it case-sensitively and
        ' may end the application.
        If strVersionSvr.ToUpper <> strVerNum.ToUpper Then
            Verificar_VersionSft()
        End If

        ' Per-printer file path built from the current drive. For example, drive "C:" and mImp
        ' "03" give C:\...\Pdv\CmdPdv_03_FontSize.dat. It is set before the dialog opens.
        mCfgFilePath = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\CmdPdv_" & mImp & "_FontSize.dat"
        ' mintFmt comes from the printer row: 0, 1, 2, 3 or 4 picks the F05, F06, F08, F10 or F20
        ' form. Any other value shows no dialog.
        Select Case mintFmt
            Case 0
                Cursor.Current = Cursors.WaitCursor
                Dim frmCmd_F05 As New frmCmd_F05
                frmCmd_F05.ShowDialog()
                frmCmd_F05.Dispose()
                Cursor.Current = Cursors.Default
            Case 1
                Cursor.Current = Cursors.WaitCursor
                Dim frmCmd_F06 As New frmCmd_F06
                frmCmd_F06.ShowDialog()
                frmCmd_F06.Dispose()
                Cursor.Current = Cursors.Default
            Case 2
                Cursor.Current = Cursors.WaitCursor
                Dim frmCmd_F08 As New frmCmd_F08
                frmCmd_F08.ShowDialog()
                frmCmd_F08.Dispose()
                Cursor.Current = Cursors.Default
            Case 3
                Cursor.Current = Cursors.WaitCursor
                Dim frmCmd_F10 As New frmCmd_F10
                frmCmd_F10.ShowDialog()
                frmCmd_F10.Dispose()
                Cursor.Current = Cursors.Default
            Case 4
                Cursor.Current = Cursors.WaitCursor
                Dim frmCmd_F20 As New frmCmd_F20
                frmCmd_F20.ShowDialog()
                frmCmd_F20.Dispose()
                Cursor.Current = Cursors.Default
        End Select

        Verifica_CarpetasPdv()

        If mRes = 1 Then
            Dim rs = New claseResizeForm
            rs.ResizeForm(Me, mWidht, mHeight)
            Me.CenterToScreen()
        End If
        ' The form itself is never left open; it closes once the dialog returns.
        Close()
    End Sub

    ''' <summary>
    ''' Reads the printer row whose key is mImp. Each column is read in its own Try, so one bad or
    ''' null column falls back to its default without losing the others.
    ''' </summary>
    Private Sub Leer_Impresora()
        Try
            cnnBDImp.ConnectionString = modstrcnnBDPdv
            cnnBDImp.Open()

            strImp = "SELECT * FROM PdvImp " & _
                           "WHERE PdvImp_Cve = @PdvImp_Cve"

            Dim objCve As Object
            ' A blank key is passed as DBNull; "= NULL" matches no row, so the module values keep
            ' whatever they held before.
            If mImp.Trim = "" Then
                objCve = DBNull.Value
            Else
                objCve = mImp.TrimEnd
            End If

            cmdImp = New SqlCommand(strImp, cnnBDImp)
            cmdImp.Parameters.AddWithValue("@PdvImp_Cve", objCve)
            dapImp.SelectCommand = New SqlCommand(strImp, cnnBDImp)
            dapImp.SelectCommand.Parameters.AddWithValue("@PdvImp_Cve", objCve)
            darImp = cmdImp.ExecuteReader()

            If darImp.HasRows AndAlso darImp.Read Then
                Try
                    mNomImp = darImp.GetString(1).Trim
                Catch ex As Exception
                    mNomImp = ""
                End Try

                Try
                    mVecImp = darImp.GetString(4).Trim
                Catch ex As Exception
                    mVecImp = StrDup(100, "0")
                End Try

                Try
                    mintMin = darImp.GetInt32(6)
                Catch ex As Exception
                    mintMin = 15
                End Try

                Try
                    ' An unreadable format column gives 2, which selects frmCmd_F08 in Form1_Load.
                    mintFmt = darImp.GetInt32(7)
                Catch ex As Exception
                    mintFmt = 2
                End Try

                Try
                    If darImp.IsDBNull(9) Then
                        mRec = ""
                    Else
                        mRec = darImp.GetString(9).Trim
                    End If

                Catch ex As Exception
                    mRec = ""
                End Try
            End If
        Catch ex As Exception
            strMsgLog = "ERROR Leer_Impresora - " & ex.Message.ToString
            Grabar_ErrLog()
        Finally
            ' Runs on success and on error alike; the reader is closed only if ExecuteReader got
            ' far enough to create it.
            cmdImp.Dispose()
            dapImp.Dispose()
            If Not darImp Is Nothing Then darImp.Close()
            cnnBDImp.Close()
            cnnBDImp.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' Returns "" when the connection opens or is already open, otherwise the exception message.
    ''' The test connection is closed and disposed either way, so later readers must set its
    ''' connection string again.
    ''' </summary>
    Public Function PruebaConexion_BDPdv(Optional ByVal UserName As String = "", _
                                 Optional ByVal Password As String = "", _
                                 Optional ByVal DataSource As String = "") As String
        '/ Prueba de conexión
        '/ Evalua la conexión con la Base de Datos BDPdv

        Dim strError As String

        If cnnBDPdv.State <> ConnectionState.Open Then
            Try
                cnnBDPdv.ConnectionString = modstrcnnBDPdv
                cnnBDPdv.Open()
                strError = ""
            Catch ex As Exception
                strError = ex.Message
            Finally
                cnnBDPdv.Close()
                cnnBDPdv.Dispose()
            End Try
        Else
            Return ""
        End If

        Return strError
    End Function

    Private Sub Leer_Instancia()
        ' The first argument is the exe path, so a count of 1 means none were passed. Expected
        ' order: printer key, SQL server, screen number; a fourth argument is rejected.
        If Environment.GetCommandLineArgs.Count = 1 Then
            MsgBox("Error en Argumentos")
            Me.Close()
        Else
            'Se capturan parámetros recibidos
            Dim c As Integer
            For c = 1 To Environment.GetCommandLineArgs.Count - 1
                Select Case c
                    Case 1
                        ' Pads the printer key to two digits, e.g. "3" becomes "03"; "12" stays as
                        ' it is.
                        mImp = Environment.GetCommandLineArgs(c).PadLeft(2, "0"c)
                    Case 2
                        modSvrSql = Environment.GetCommandLineArgs(c)
                        ' Keeps the host part before any instance name, e.g. "SRV01\SQLEXPRESS"
                        ' gives "SRV01". It is later used to build the installer share path.
                        modSvrPos = (modSvrSql).Split(New [Char]() {"\"c})(0)
                        mServerPos = modSvrPos
                    Case 3
                        mPantalla = CInt(Environment.GetCommandLineArgs(c))
                        ' Screen 0 is treated as screen 1.
                        If mPantalla = 0 Then mPantalla = 1
                    Case Else
                        MsgBox("Error en Argumentos")
                        Me.Close()
                End Select
            Next
        End If
    End Sub

    Private Sub Leer_Prm()
        Try
            ' Defaults are set before any database work, so a failed open or a missing row leaves
            ' the license denied and the version vector all zeros.
            mAutPdv = StrDup(50, "0")
            mVecPdv = StrDup(250, "0")

            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()

            ' PreparaStr quotes the fixed key, giving WHERE PdvPrm_Cve = '0001'.
            strPdv = "SELECT * FROM PdvPrm " & _
                           "WHERE PdvPrm_Cve = " & PreparaStr("0001")

            cmdPdv = New SqlCommand(strPdv, cnnBDPdv)
            dapPdv.SelectCommand = New SqlCommand(strPdv, cnnBDPdv)
            darPdv = cmdPdv.ExecuteReader()

            If darPdv.HasRows AndAlso darPdv.Read Then
                Try
                    mVecPdv = darPdv.GetString(2)
                Catch ex As Exception
                    mVecPdv = StrDup(250, "0")
                End Try

                Try
                    ' If this column can't be read, strVersionSvr is "" and the case-insensitive
                    ' compare in Form1_Load differs from any real file version.
                    strVersionSvr = darPdv.GetString(24)
                Catch ex As Exception
                    strVersionSvr = ""
                End Try

                Try
                    mAutPdv = darPdv.GetString(61).Trim
                Catch ex As Exception
                    mAutPdv = StrDup(50, "0")
                End Try
            End If
        Catch ex As Exception
            strMsgLog = "ERROR Leer_Prm - " & ex.Message.ToString
            Grabar_ErrLog()
        Finally
            cmdPdv.Dispose()
            dapPdv.Dispose()
            If Not darPdv Is Nothing Then darPdv.Close()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try
    End Sub

    Private Sub Exhibir_Mensaje()
        Cursor.Current = Cursors.WaitCursor
        Dim frmCmd_Mensaje As New frmCmd_Mensaje
        frmCmd_Mensaje.ShowDialog()
        frmCmd_Mensaje.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Builds a SQL literal: blank or whitespace gives NULL, and any other value has its quotes
    ''' doubled and trailing spaces cut. For example, "O'Neil " becomes 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return ("'" & strValor.TrimEnd & "'")
        End If
    End Function

    ''' <summary>
    ''' Fills table tabTpo from vwTpo and exposes its default view through mdavTpo for other forms.
    ''' </summary>
    Private Sub Cargar_Tipos()
        Try
            dasTpo.Clear()

            cnnBDTpo.ConnectionString = modstrcnnBDPdv
            cnnBDTpo.Open()

            strTpo = "SELECT * from vwTpo"
            dapTpo.SelectCommand = New SqlCommand(strTpo, cnnBDTpo)
            dapTpo.Fill(dasTpo, "tabTpo")
            If dasTpo Is Nothing = False Then davTpo = dasTpo.Tables("tabTpo").DefaultView
        Catch ex As Exception
            strMsgLog = "ERROR Cargar_Tipos - " & ex.Message.ToString
            Grabar_ErrLog()
        Finally
            dapTpo.Dispose()
            cnnBDTpo.Close()
            cnnBDTpo.Dispose()
        End Try
        ' Runs after the Finally block, so mdavTpo is assigned even when the fill fails; in that
        ' case it gets the DataView created with the form.
        mdavTpo = davTpo
    End Sub

    Private Sub Verifica_CarpetasPdv()
        ' Uses the drive of the current directory, e.g. "C:" from "C:\Apps", and ignores any
        ' failure to create the folder.
        strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Instalador"
        If Not System.IO.Directory.Exists(strPath) Then
            Try
                System.IO.Directory.CreateDirectory(strPath)
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Relies on strPath still holding the program folder set in Form1_Load.
    ''' </summary>
    Private Sub Verificar_VersionSft()
        strSft = "CmdPdv.Exe"
        strSft = strPF & strPath & strSft
        strVerNum = FileVersionInfo.GetVersionInfo(strSft).FileVersion

        ' Case-sensitive, unlike the caller's test, so versions that differ only in letter case
        ' skip the prompt and loading continues.
        If strVersionSvr <> strVerNum Then
            Respuesta = MessageBox.Show("Hay una nueva versión de software disponible." & vbCr & _
                                        strVerNum & "  Versión en su Pc" & vbCr & _
                                        strVersionSvr & "  Versión en el servidor" & vbCr & vbCr & _
                                        "Desea actualizar el software?" & vbCr & _
                                        "Confirmar...", _
                                        "Nueva versión de software...", _
                                        MessageBoxButtons.YesNo, _
                                        MessageBoxIcon.Information, _
                                        MessageBoxDefaultButton.Button1)

            If Respuesta = MsgBoxResult.Yes Then
                ' Chr(92) is a backslash, so with modSvrPos "SRV01" the source becomes
                ' \\SRV01\c\...\Pdv\Instalador.
                sFue = Chr(92) & Chr(92) & modSvrPos & _
                        Chr(92) & "c" & _
                        Chr(92) & "SierraDocs" & _
                        Chr(92) & "Pdv" & _
                        Chr(92) & "Instalador"
                sDes = Mid(CurDir(), 1, 2) & "\SierraDocs" & _
                        "\Pdv" & _
                        "\Instalador"
                ' Delete, copy and launch each swallow their own errors, so a failed delete still
                ' lets the copy and the launch be tried.
                Try
                    Kill(sDes & "\Instalar.msi")
                Catch ex As Exception
                End Try
                Try
                    FileCopy(sFue & "\Instalar.msi", sDes & "\Instalar.msi")
                Catch ex As Exception
                End Try
                Try
                    proProc = New Process
                    proProc.StartInfo.FileName = strPF & strDirZalvirio & "\Punto De Venta\VerPdv.exe"
                    ' VerPdv.exe receives the printer key, the server and the name of the program
                    ' to update, separated by spaces.
                    proProc.StartInfo.Arguments = mImp & " " & modSvrSql & " CmdPdv.Exe"
                    proProc.Start()
                    proProc.Close()
                Catch ex As Exception
                End Try

            End If
            End
        End If
    End Sub

    ''' <summary>
    ''' Appends strMsgLog to the error log on the current drive, prefixed with an upper-cased
    ''' timestamp such as 05-MAR-… HH:mm:ss. Write failures are swallowed so logging never
    ''' interrupts the caller.
    ''' </summary>
    Private Sub Grabar_ErrLog()
        Dim objStreamWriter As System.IO.StreamWriter = Nothing
        Try
            objStreamWriter = My.Computer.FileSystem.OpenTextFileWriter(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Bitacora_CmdEle.log", True)
            objStreamWriter.WriteLine(Format(Now, "dd-MMM-yyyy  HH:mm:ss  ").ToUpper & strMsgLog)
            objStreamWriter.Close()
        Catch ex As Exception
            If objStreamWriter IsNot Nothing Then objStreamWriter.Dispose()
        End Try
    End Sub

End Class
