' Makes an unattended copy of the BDPdv SQL Server database as a zip of its data and log files,
' then closes itself. On load it takes the server name from an optional text file and reads a
' parameter row. It then runs the backup steps in a fixed order: clear old BDPdv* files, back up
' BDPdv to a .bak, restore that as BDPdv2 with its files placed in the backup folder, detach
' BDPdv2 so those files are released, then zip and delete them. Failures are appended to a
' timestamped log, which is deleted once it passes a size limit.
Option Strict Off
Option Explicit On 
Imports System.IO
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports ComponentAce.Compression.Libs.ZipLib
Imports ComponentAce.Compression.ZipForge
Imports System.Security.AccessControl
Imports System.Threading
Imports ComponentAce.Compression.ZipForge.ZipForge
Imports ComponentAce.Compression
Public Class Form1
    Private cnnBDPdvBak As New SqlConnection
    Private cnnBD As New SqlConnection
    Private cnnBDPrm As New SqlConnection
    Private strDatos As String
    Private cmdDatos As New SqlCommand
    Private dapDatos As New SqlDataAdapter
    Private strPrm As String
    Private cmdPrm As New SqlCommand
    Private dapPrm As New SqlDataAdapter
    Private darPrm As SqlDataReader
    Private strConecBD As String
    Private strDesconecBD As String
    Private strCnnBD As String
    Private strCnnBD2 As String
    Private strCnnBDm As String
    Private modstrcnnBDPdv As String
    Private modstrBDPdv As String
    Private strServer As String
    Private strBD As String
    Private strFechaBk As String
    Private strRuta As String
    Private strBKaaaammdd As String
    Private modPswSql As String = "YOUR_SQL_PASSWORD"
    ''' <summary>
    ''' The default server "(local)" is replaced in Form1_Load by the first line of SvrPdv.txt when
    ''' that line is not blank.
    ''' </summary>
    Private modSvrSql As String = "(local)"
    ''' <summary>
    ''' Mid(CurDir(), 1, 2) keeps only the drive of the current directory, e.g. "C:\Apps\Pdv" gives
    ''' "C:", so every path here is rooted on that drive.
    ''' </summary>
    Private strPathBdBk As String = Mid(CurDir(), 1, 2) & "\SierraBDBak\Pdv"
    Private strPathBd As String = Mid(CurDir(), 1, 2) & "\SierraBD\Pdv"
    Private bolError As Boolean
    Private ZipForge As New ComponentAce.Compression.ZipForge.ZipForge
    ''' <summary>
    ''' Pause in milliseconds after the zip is built, before the form beeps and closes.
    ''' </summary>
    Private intSleep As Integer = 5000
    Private strBDData As String
    Private strBDLdf As String
    Private strBDPdv As String
    Private strPath As String
    Private strArch As String
    Private strPathCs As String
    Private strFue As String
    Private strDes As String
    Private strMsgLog As String
    Private datFecVta As Date
    Private datFec As Date
    Private intDias As Integer

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private strPathSierraDocs As String = Mid(CurDir(), 1, 2) & "\SierraDocs"
    Private strPathBD2 As String = "\Pdv\Pdf\BdPdv\"
    Private strPath1 As String
    Private strPath2 As String
    Private strArchBitacora1 As String
    Private strArchBitacora2 As String
    Private strArch1 As String
    Private strArch2 As String
    Private strLinea As String
    Private decTamArch As Decimal
    ''' <summary>
    ''' Log size limit in MB, checked by Verifica_Bitacora.
    ''' </summary>
    Private intMaxTam As Integer = 50
    Private objStreamReader As System.IO.StreamReader
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        strPath = Mid(CurDir(), 1, 2) & "\SierraBD\Pdv\Pdf\BdPdv"
        If Not Directory.Exists(strPath) Then
            Try
                'Creamos el directorio del Log
                Directory.CreateDirectory(strPath)
            Catch exc As Exception

            End Try
        End If

        ' Leer_SvrPdv leaves strLinea as "" when the file is missing or its first line can't be
        ' read, so the server then stays "(local)".
        Leer_SvrPdv()
        Try
            strLinea = strLinea.Trim
        Catch exc As Exception
            strLinea = ""
        End Try

        If strLinea <> "" Then
            modSvrSql = strLinea
        End If

        modstrBDPdv = "BDPdv"
        ' POOLING=FALSE makes Close really end each session, so no idle pooled connection keeps
        ' the database in use.
        modstrcnnBDPdv = "Data Source=" & modSvrSql & ";User ID=sa;" & _
                              "Password=" & modPswSql & ";Initial Catalog=" & modstrBDPdv & _
                              ";POOLING=FALSE"

        ' Must run after the connection string is built, since it opens BDPdv with it.
        Leer_FecVta()

        Me.WindowState = FormWindowState.Minimized

        Respaldo_BDPdv()

        Beep()
        Me.Close()
    End Sub
    ''' <summary>
    ''' Order matters: old files are cleared first so the wildcard delete doesn't remove the new
    ''' ones, and the zip can only read the MDF and LDF after Copiar_BD2 has detached BDPdv2.
    ''' </summary>
    Private Sub Respaldo_BDPdv()

        'Borramos archivos temporales encontrados de respaldos anteriores
        '************************************************
        Borrar_BDPdvTemp()

        Copiar_BD2()

        Crear_Zip()
        Thread.Sleep(intSleep)
    End Sub


    Private Sub Crear_Zip()

        strRuta = Mid(CurDir(), 1, 2) & "\SierraBDBak\Pdv\"
        ' ChDir together with BaseDir lets AddFiles take bare file names, so the archive stores
        ' them without folders.
        ChDir(strRuta)

        Try
            ZipForge.FileName = "BDPdv.zip"
            ' FileMode.Create starts a new BDPdv.zip, replacing any one left in the folder.
            ZipForge.OpenArchive(FileMode.Create)
            ZipForge.BaseDir = strRuta
            ZipForge.AddFiles("BDPdv_Data.MDF")
            ZipForge.AddFiles("BDPdv_Log.LDF")
        Catch exc As Exception
            strMsgLog = "Crear_Zip - " & exc.Message.ToString
            Grabar_ErrLog()
            ' Exit Sub still runs Finally, which closes the archive, but it skips the deletes
            ' below, so on failure the MDF and LDF stay on disk.
            Exit Sub
        Finally
            ZipForge.CloseArchive()
        End Try

        Try
            ' Delete errors are ignored, e.g. when a file was never created because the restore
            ' failed.
            Kill(strRuta & "BDPdv_Data.MDF")
        Catch exc As Exception

        End Try

        Try
            Kill(strRuta & "BDPdv_Log.LDF")
        Catch exc As Exception

        End Try

    End Sub


    Private Sub Leer_FecVta()

        Try

            cnnBDPrm.ConnectionString = modstrcnnBDPdv
            cnnBDPrm.Open()

            datFecVta = Today.Date

            ' PreparaStr("0001") yields '0001', giving the condition PdvPrm_Cve = '0001'.
            strPrm = "SELECT * FROM PdvPrm WHERE PdvPrm_Cve = " & PreparaStr("0001")
            cmdPrm = New SqlCommand(strPrm, cnnBDPrm)
            dapPrm.SelectCommand = New SqlCommand(strPrm, cnnBDPrm)
            darPrm = cmdPrm.ExecuteReader()

            ' Columns are read by position, so this depends on the column order of PdvPrm; each
            ' read falls back to a default when the column is null, missing or of another type.
            If darPrm.HasRows Then
                If darPrm.Read Then
                    Try
                        mVecPdv = darPrm.GetString(2)
                    Catch exc As Exception
                        ' The fallback is a string of 250 "0" characters.
                        mVecPdv = StrDup(250, "0")
                    End Try

                    Try
                        datFecVta = darPrm.GetDateTime(21)
                    Catch exc As Exception
                        datFecVta = Today.Date
                    End Try

                    ' Copies the date into the module so code outside this form can read it.
                    mdatFecVta = datFecVta

                    Try
                        mSvrBak = darPrm.GetString(50).Trim
                    Catch exc As Exception
                        mSvrBak = ""
                    End Try

                End If
            End If

        Catch exc As Exception
            strMsgLog = "Leer_FecVta - " & exc.Message.ToString
            Grabar_ErrLog()
        Finally
            cmdPrm.Dispose()
            dapPrm.Dispose()
            cnnBDPrm.Close()
            cnnBDPrm.Dispose()
        End Try

    End Sub


    Private Sub Borrar_BDPdvTemp()
        'Borramos el respaldo anterior 
        '**************************************************************************
        Try
            ' Runs before the backup so BDPdv* files left by an earlier run (the .bak, MDF, LDF or
            ' zip) don't collide with new ones; errors, such as no matching file, are ignored.
            Kill(Mid(CurDir(), 1, 2) & "\SierraBDBak\Pdv\BDPdv*.*")
        Catch exc As Exception

        End Try
    End Sub

    Private Sub Copiar_BD2()

        ' Set by a failed open here or by any failed command in Ejecutar_Comando.
        bolError = False

        cnnBDPdvBak.ConnectionString = modstrcnnBDPdv
        Try
            cnnBDPdvBak.Open()
        Catch exc As Exception
            bolError = True
            strMsgLog = "Copiar_BD2 - " & exc.Message.ToString
            Grabar_ErrLog()
            ' Leaving here skips the backup, restore and detach, but the caller still goes on to
            ' Crear_Zip.
            Exit Sub
        End Try

        'Creamos el backup en disco
        '************************************************************************

        strRuta = Mid(CurDir(), 1, 2) & "\SierraBDBak\Pdv\"

        'Cambiamos los permisos a todos
        '******************************************************************************
        Change_Perms(strRuta)

        strBD = "BDPdv"

        ' COPY_ONLY leaves the server's regular backup sequence untouched. The file list returned
        ' by RESTORE FILELISTONLY is discarded by ExecuteNonQuery. A failure here only sets
        ' bolError, so the restore below is still tried.
        strDatos = "USE MASTER BACKUP DATABASE BDPdv TO DISK = '" & strRuta & strBD & ".bak' WITH COPY_ONLY;" & _
                        " RESTORE FILELISTONLY FROM DISK = '" & strRuta & strBD & ".bak'"

        Ejecutar_Comando()



        ' REPLACE overwrites any existing BDPdv2. MOVE must name the logical files 'BDPdv' and
        ' 'BDPdv_log' of the source database, and it places the copies directly in the backup
        ' folder under the names Crear_Zip expects.
        strDatos = "USE MASTER RESTORE DATABASE BDPdv2 FROM DISK = '" & strRuta & strBD & ".bak' WITH REPLACE, MOVE 'BDPdv' TO '" & strRuta & "BDPdv_Data.MDF', MOVE 'BDPdv_log' TO '" & strRuta & "BDPdv_Log.LDF'"
        Ejecutar_Comando()

        ' Points the detach at BDPdv2 and builds a master connection string, since a database
        ' can't be detached from a session that is using it.
        Asignar_conexion()

        Separar_BD()


        'Borrar archivo BD
        Try
            ' The .bak is only an intermediate file; the zip holds the detached files instead.
            Kill(strRuta & strBD & ".bak")
        Catch exc As Exception

        End Try

        cnnBDPdvBak.Close()
        cnnBDPdvBak.Dispose()

    End Sub


    Private Sub Asignar_conexion()

        modstrBDPdv = "BDPdv2"

        ' The second argument 'true' is skipchecks, so statistics are not updated before
        ' detaching.
        strDesconecBD = "EXEC sp_detach_db " & "'" & modstrBDPdv & "'" & ", 'true'"

        strCnnBD = "Data Source=" & modSvrSql & ";User ID=sa;" & _
                      "Password=" & modPswSql & ";Initial Catalog=" & modstrBDPdv & _
                      ";POOLING=FALSE"

        strCnnBDm = "Data Source=" & modSvrSql & ";User ID=sa;" & _
                        "Password=" & modPswSql & ";Initial Catalog=master"
    End Sub

    Private Sub Separar_BD()
        'Sub separa una BD
        '**************************************************************************************
        cnnBD.ConnectionString = strCnnBDm
        Try
            'Abre la conexion con la BD 
            cnnBD.Open()

            ' cmdDatos is the field shared with Ejecutar_Comando; here it is reused with a new
            ' connection and command text.
            cmdDatos.Connection = cnnBD
            cmdDatos.CommandText = strDesconecBD
            cmdDatos.ExecuteNonQuery()

        Catch exc As Exception
            strMsgLog = "Separar_BD - " & exc.Message.ToString
            Grabar_ErrLog()
        Finally
            cmdDatos.Dispose()
        End Try

        cmdDatos.Dispose()
        cnnBD.Close()
        cnnBD.Dispose()

    End Sub

    Private Sub Ejecutar_Comando()
        'Sub ejecuta comando
        '******************************************************

        Try
            ' Each script starts with USE MASTER, so it runs in master even though cnnBDPdvBak was
            ' opened on BDPdv.
            cmdDatos = New SqlCommand(strDatos, cnnBDPdvBak)
            cmdDatos.ExecuteNonQuery()

        Catch exc As Exception
            bolError = True
            strMsgLog = "Ejecutar_Comando - " & exc.Message.ToString
            Grabar_ErrLog()

        Finally
            cmdDatos.Dispose()
        End Try

    End Sub


    Public Sub Change_Perms(ByVal strCarpeta As String)

        Dim access As String

        Try
            access = "Todos"
            Dim d As New DirectoryInfo(strCarpeta)
            Dim acl As New DirectorySecurity

            acl = d.GetAccessControl

            acl.AddAccessRule(New FileSystemAccessRule(access, FileSystemRights.FullControl, _
            InheritanceFlags.ContainerInherit Or InheritanceFlags.ObjectInherit, PropagationFlags.None, AccessControlType.Allow))
            d.SetAccessControl(acl)

        Catch exc As Exception

        End Try

        Try
            access = "Everyone"
            Dim d As New DirectoryInfo(strCarpeta)
            Dim acl As New DirectorySecurity

            acl = d.GetAccessControl

            acl.AddAccessRule(New FileSystemAccessRule(access, FileSystemRights.FullControl, _
            InheritanceFlags.ContainerInherit Or InheritanceFlags.ObjectInherit, PropagationFlags.None, AccessControlType.Allow))
            d.SetAccessControl(acl)

        Catch exc As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Quotes a value for SQL text: blank or whitespace-only input gives NULL; otherwise single
    ''' quotes are doubled and the trimmed value is wrapped, e.g. a'b gives 'a''b'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
            Exit Function
        End If
        strValor = Replace(strValor, "'", "''")
        PreparaStr = "'" & strValor.Trim & "'"
    End Function

    ''' <summary>
    ''' Appends strMsgLog to the log after an upper-cased day-month-year and time prefix.
    ''' </summary>
    Private Sub Grabar_ErrLog()
        Dim Log As IO.StreamWriter = Nothing
        Try
            'Abrimos el archivo de log
            Log = My.Computer.FileSystem.OpenTextFileWriter(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Bitacora_BakEsp.log", True)
            'Agregamos los datos
            Log.WriteLine((Format(Now, "dd-MMM-yyyy  HH:mm:ss  ").ToUpper) & strMsgLog)
            'Cerramos el archivo
            Log.Close()

        Catch exc As Exception
            ' Errors while logging are swallowed, so a logging failure does not stop the backup.
            If Log IsNot Nothing Then Log.Dispose()

        End Try
        ' The log size is checked after each write.
        Verifica_Bitacora()
    End Sub

    Private Sub Verifica_Bitacora()

        Try

            strArch1 = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Bitacora_BakEsp.log"
            If File.Exists(strArch1) Then

                Dim myFile As New FileInfo(strArch1)

                ' Length is in bytes. Sizes up to 1024 KB count as 0 MB, and larger ones are
                ' rounded to two decimals; e.g. 62,914,560 bytes is 61,440 KB, or 60.00 MB, which
                ' exceeds the 50 MB limit.
                Dim sizeInKilobytes As Double = myFile.Length / 1024    'Convierte a KB
                If sizeInKilobytes > 1024 Then
                    'Lo pasa a MB si es mayor a 1024 kb
                    decTamArch = Math.Round((myFile.Length / 1024) / 1024, 2)
                Else
                    decTamArch = 0
                End If
                If decTamArch > intMaxTam Then
                    Try
                        ' Deleting and then logging again starts a new file holding the current
                        ' message; that file is small, so the nested size check does not delete it
                        ' again.
                        Kill(strArch1)
                        Grabar_ErrLog()
                    Catch exc As Exception

                    End Try
                End If
            End If
        Catch exc As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Reads only the first line of SvrPdv.txt; strLinea is cleared first, so a missing or empty
    ''' file leaves it "".
    ''' </summary>
    Private Sub Leer_SvrPdv()

        strLinea = ""
        Try
            'Open the file to read from.
            objStreamReader = New StreamReader(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\SvrPdv.txt")
            strLinea = objStreamReader.ReadLine().TrimEnd
        Catch exc As Exception

        Finally
            ' Closing in Finally keeps the file from staying open when reading fails.
            If objStreamReader IsNot Nothing Then objStreamReader.Close()
        End Try
    End Sub

End Class
