' Makes a mirror copy of the point-of-sale database at startup, then closes with no user
' interaction. Form1_Load reads the server name from a text file and a parameter row from BDPdv.
' It runs the backup only when position 66 of that row's flag vector is "1". The steps run in a
' fixed order: clear the work folder, back up BDPdv and restore it there as a date-stamped
' database, wait, detach it, then copy its data and log files to the folder named by the parameter
' row. Errors are written to a size-limited log file instead of stopping the run.
Imports System
Imports Microsoft.Win32
Imports System.Data
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Threading
Imports System.IO
Imports System.Security.AccessControl
Imports System.Security.Principal

Public Class Form1

#Region "Definiciones"

    Dim cnnBDPdvBak As New SqlConnection()
    Dim cnnBD As New SqlConnection()
    Dim cnnBDPrm As New SqlConnection()
    Dim strDatos As String
    Dim cmdDatos As New SqlCommand()
    Dim dapDatos As New SqlDataAdapter()
    Dim strPrm As String
    Dim cmdPrm As New SqlCommand()
    Dim dapPrm As New SqlDataAdapter()
    Dim darPrm As SqlDataReader
    Dim strConecBD As String
    Dim strDesconecBD As String
    Dim strCnnBD As String
    Dim strCnnBD2 As String
    Dim strCnnBDm As String
    Dim modstrcnnBDPdv As String
    Dim modstrBDPdv As String
    Dim strServer As String
    Dim strBD As String
    Dim strFechaBk As String
    Dim strRuta As String
    Dim strBKaaaammdd As String
    Dim modPswSql As String = "<sql-password>"
    Dim modSvrSql As String = "(local)"
    ''' <summary>
    ''' Mid(CurDir, 1, 2) takes the drive of the current directory, such as "C:", so every path
    ''' built this way is on the drive the program starts from.
    ''' </summary>
    Dim strPathBdBk As String = Mid(CurDir, 1, 2) & "\SierraBDBak\Pdv"
    Dim strPathBd As String = Mid(CurDir, 1, 2) & "\SierraBD\Pdv"
    Dim bolError As Boolean
    Private ZipForge As New ComponentAce.Compression.ZipForge.ZipForge
    ''' <summary>
    ''' Milliseconds to wait after the restore before building and running the detach.
    ''' </summary>
    Private intSleep As Integer = 5000
    Dim strBDData As String
    Dim strBDLdf As String
    Dim strBDPdv As String
    Dim strPath As String
    Dim strArch As String
    Dim strPathCs As String
    Dim strFue As String
    Dim strDes As String
    Dim strMsgLog As String
    Dim datFecVta As Date
    Dim datFec As Date
    Dim intDias As Integer
    Dim strPathSierraDocs As String = Mid(CurDir, 1, 2) & "\SierraDocs"
    ''' <summary>
    ''' Joined to strPathSierraDocs, this names the same work folder that Copiar_BD2 builds as
    ''' strRuta.
    ''' </summary>
    Dim strPathBD2 As String = "\Pdv\Pdf\BdPdv\"
    Dim strPath1 As String
    Dim strPath2 As String
    Dim strArchBitacora1 As String
    Dim strArchBitacora2 As String
    Dim strArch1 As String
    Dim strArch2 As String
    Dim strLinea As String
    Dim decTamArch As Decimal
    ''' <summary>
    ''' Log size limit in megabytes, checked by Verifica_Bitacora.
    ''' </summary>
    Dim intMaxTam As Integer = 50
    Dim objStreamReader As System.IO.StreamReader

#End Region

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ex As Exception

        strPath = Mid(CurDir, 1, 2) & "\SierraBD\Pdv\Pdf\BdPdv"
        If Not Directory.Exists(strPath) Then
            Try
                Dim dirinfo As DirectoryInfo = Directory.CreateDirectory(strPath)
            Catch ex
            End Try
        End If

        ' A non-empty first line from SvrPdv.txt replaces the default "(local)" server; a missing
        ' or empty file keeps the default.
        Leer_SvrPdv()
        Try
            strLinea = strLinea.Trim()
        Catch ex
            strLinea = ""
        End Try

        If strLinea <> "" Then
            modSvrSql = strLinea
        End If

        modstrBDPdv = "BDPdv"
        modstrcnnBDPdv = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDPdv & ";POOLING=FALSE"
        ' Must run before the block below, because it fills mSvrBak, mVecPdv and mdatFecVta.
        Leer_FecVta()
        Try
            ' When the parameter row gives no backup path, mSvrBak is empty and this becomes
            ' \SierraBD\Pdv at the root of the current drive.
            strPath = mSvrBak & "\SierraBD\Pdv"
            If Not Directory.Exists(strPath) Then
                Try
                    Dim dirinfo As DirectoryInfo = Directory.CreateDirectory(strPath)
                Catch ex
                End Try
            End If
        Catch ex
        End Try

        Me.WindowState = FormWindowState.Minimized

        ' The all-"0" fallback vector from Leer_FecVta leaves this test false, so no backup runs.
        If Mid(mVecPdv, 66, 1) = "1" Then
            Respaldo_Espejo()
        End If

        Beep()
        Me.Close()
    End Sub


    Private Sub Respaldo_Espejo()
        ' Builds a yyyymmdd stamp from the sale date; the "00" format pads month 3 to "03", so the
        ' stamp always has eight digits.
        strFechaBk = mdatFecVta.Year & Format(mdatFecVta.Month, "00") & Format(mdatFecVta.Day, "00")
        ' Each step depends on the one before it. The restored database must exist before it is
        ' detached, and its files are copied only after the detach releases them.
        Borrar_BDPdvTemp()
        Copiar_BD2()
        Thread.Sleep(intSleep)
        Asignar_conexion()
        Separar_BD()
        Respaldar_EnPos()
    End Sub

    Private Sub Asignar_conexion()
        modstrBDPdv = "BDPdv" & strFechaBk
        ' The 'true' argument tells sp_detach_db to skip updating statistics before the detach.
        strDesconecBD = "EXEC sp_detach_db '" & modstrBDPdv & "', 'true'"
        strCnnBD = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDPdv & ";POOLING=FALSE"
        strCnnBDm = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=master"
    End Sub

    Private Sub Separar_BD()
        ' The detach runs from master, because a connection that is using a database cannot detach
        ' it.
        cnnBD.ConnectionString = strCnnBDm

        Try
            cnnBD.Open()
            cmdDatos.Connection = cnnBD
            cmdDatos.CommandText = strDesconecBD
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            strMsgLog = "Separar_BD - " & ex.Message.ToString()
            Call Grabar_ErrLog()
        Finally
            cmdDatos.Dispose()
        End Try
        cmdDatos.Dispose()
        cnnBD.Close()
        cnnBD.Dispose()
    End Sub

    ''' <summary>
    ''' Reads parameter row "0001" of PdvPrm. Column 2 gives the flag vector, column 21 the sale
    ''' date and column 50 the backup folder, each with its own fallback if the read fails. If the
    ''' row is missing, the module fields stay unset and the flag test in Form1_Load does not match
    ''' "1".
    ''' </summary>
    Private Sub Leer_FecVta()
        Try
            cnnBDPrm.ConnectionString = modstrcnnBDPdv
            cnnBDPrm.Open()
            Dim ex As Exception
            datFecVta = Today.Date
            strPrm = "SELECT * FROM PdvPrm WHERE PdvPrm_Cve = " & PreparaStr("0001")
            cmdPrm = New SqlCommand(strPrm, cnnBDPrm)
            dapPrm.SelectCommand = New SqlCommand(strPrm, cnnBDPrm)
            darPrm = cmdPrm.ExecuteReader
            If darPrm.HasRows Then
                If darPrm.Read = True Then
                    Try
                        mVecPdv = darPrm.GetString(2)
                    Catch ex
                        ' 250 zeros keep position 66 present and set to "0".
                        mVecPdv = StrDup(250, "0")
                    End Try
                    Try
                        datFecVta = darPrm.GetDateTime(21)
                    Catch ex
                        datFecVta = Today.Date
                    End Try
                    mdatFecVta = datFecVta
                    Try
                        mSvrBak = darPrm.GetString(50).Trim
                    Catch ex
                        mSvrBak = ""
                    End Try
                End If
            End If
        Catch ex As Exception
            strMsgLog = "Leer_FecVta - " & ex.Message.ToString()
            Call Grabar_ErrLog()
        Finally
            cmdPrm.Dispose()
            dapPrm.Dispose()
            cnnBDPrm.Close()
            cnnBDPrm.Dispose()
        End Try
    End Sub

    Private Sub Borrar_BDPdvTemp()
        Try
            ' Clears the work folder, including files from the previous run that the detach left
            ' behind. If the folder is already empty, Kill raises an error, which is ignored.
            Kill(strPathSierraDocs & strPathBD2 & "*.*")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Copiar_BD2()
        ' Reset so that only this run's BACKUP failure can stop the restore.
        bolError = False
        cnnBDPdvBak.ConnectionString = modstrcnnBDPdv
        cnnBDPdvBak.Open()
        strRuta = Mid(CurDir, 1, 2) & "\SierraDocs\Pdv\Pdf\BdPdv\"

        ' BACKUP and RESTORE write into this folder through the database server, so the folder is
        ' opened to all users first.
        Change_Perms(strRuta)
        strBD = "BDPdv" & strFechaBk
        strBKaaaammdd = "BK" & strFechaBk & ".zip"
        ' COPY_ONLY leaves the regular backup sequence of BDPdv unaffected. ExecuteNonQuery
        ' discards the FILELISTONLY result set.
        strDatos = "USE MASTER BACKUP DATABASE BDPdv TO DISK = '" & strRuta & strBD & ".bak' WITH COPY_ONLY; " & _
           "RESTORE FILELISTONLY FROM DISK = '" & strRuta & strBD & ".bak'"
        Ejecutar_Comando()
        ' REPLACE lets the restore overwrite a database from an earlier run on the same day. The
        ' MOVE clauses expect the source's logical file names to be BDPdv and BDPdv_log, and they
        ' place the files in the work folder as BDPdv<stamp>_Data.MDF and BDPdv<stamp>_Log.LDF.
        strDatos = "USE MASTER RESTORE DATABASE BDPdv" & strFechaBk & " FROM DISK = '" & strRuta & strBD & ".bak' WITH REPLACE, " & _
           "MOVE 'BDPdv' TO '" & strRuta & "BDPdv" & strFechaBk & "_Data.MDF', " & _
           "MOVE 'BDPdv_log' TO '" & strRuta & "BDPdv" & strFechaBk & "_Log.LDF'"
        ' Skipped when the backup failed, since there would be no .bak file to restore.
        If Not bolError Then Ejecutar_Comando()
        Dim ex As Exception

        Try
            ' The .bak file is no longer needed after the restore; if it is missing, the error is
            ' ignored.
            Kill(strRuta & strBD & ".bak")
        Catch ex
        End Try

        cnnBDPdvBak.Close()
        cnnBDPdvBak.Dispose()
    End Sub

    ''' <summary>
    ''' Uses strBD set by Copiar_BD2. The files are copied under fixed names, so the destination
    ''' copies carry no date stamp.
    ''' </summary>
    Private Sub Respaldar_EnPos()
        strBDPdv = "BDPdv"
        strBDData = strBD & "_Data.MDF"
        strBDLdf = strBD & "_Log.LDF"


        Try
            strFue = Mid(CurDir, 1, 2) & "\SierraDocs\Pdv\Pdf\BdPdv\" & strBDData
            strDes = mSvrBak & "\SierraBD\Pdv\BdPdv_Data.MDF"
            FileCopy(strFue, strDes)
            strFue = Mid(CurDir, 1, 2) & "\SierraDocs\Pdv\Pdf\BdPdv\" & strBDLdf
            strDes = mSvrBak & "\SierraBD\Pdv\BdPdv_Log.LDF"
            FileCopy(strFue, strDes)
        Catch ex As Exception
            strMsgLog = "Respaldar_EnPos - " & ex.Message.ToString()
            Call Grabar_ErrLog()
        End Try
    End Sub

    ''' <summary>
    ''' Runs strDatos on cnnBDPdvBak, which Copiar_BD2 must already have opened. Any failure sets
    ''' bolError and is logged.
    ''' </summary>
    Private Sub Ejecutar_Comando()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDPdvBak)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            bolError = True
            strMsgLog = "Ejecutar_Comando - " & ex.Message.ToString()
            Call Grabar_ErrLog()
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    '------------------- CAMBIA LOS PERMISOS EN UNA CARPETA----------------------
    Public Sub Change_Perms(ByVal strCarpeta As String)
        Try

            Dim strLogon As String
            Dim accessControl As FileSystemAccessRule
            Dim dirInfo As DirectoryInfo
            Dim dirSecurity As DirectorySecurity

            strLogon = "Todos"
            dirInfo = New DirectoryInfo(strCarpeta)
            dirSecurity = New DirectorySecurity()
            dirSecurity = dirInfo.GetAccessControl()
            ' Si el usuario no tiene permisos el siguiente comando 
            'le asigna permisos de control total 
            accessControl = New FileSystemAccessRule(strLogon, _
                FileSystemRights.FullControl, _
            Security.AccessControl.InheritanceFlags.ContainerInherit Or _
            Security.AccessControl.InheritanceFlags.ObjectInherit, _
            PropagationFlags.None, AccessControlType.Allow)
            dirSecurity.AddAccessRule(accessControl)
            dirInfo.SetAccessControl(dirSecurity)
        Catch ex As Exception
        End Try

        Try

            Dim strLogon As String
            Dim accessControl As FileSystemAccessRule
            Dim dirInfo As DirectoryInfo
            Dim dirSecurity As DirectorySecurity
            strLogon = "Everyone"
            dirInfo = New DirectoryInfo(strCarpeta)
            dirSecurity = New DirectorySecurity()
            dirSecurity = dirInfo.GetAccessControl()
            accessControl = New FileSystemAccessRule(strLogon, _
                FileSystemRights.FullControl, _
                Security.AccessControl.InheritanceFlags.ContainerInherit Or _
                Security.AccessControl.InheritanceFlags.ObjectInherit, _
                PropagationFlags.None, AccessControlType.Allow)
            dirSecurity.AddAccessRule(accessControl)
            dirInfo.SetAccessControl(dirSecurity)
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Builds a quoted SQL literal with single quotes doubled: "a'b" becomes 'a''b'. A blank value
    ''' becomes the unquoted word NULL.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        Dim strValor2 As String

        If strValor.Trim = "" Then
            Return "NULL"
        End If
        strValor2 = Replace(strValor, "'", "''")
        Return "'" & strValor2.Trim & "'"
    End Function

    ''' <summary>
    ''' Appends the current strMsgLog with an upper-cased timestamp, then lets Verifica_Bitacora
    ''' limit the file size.
    ''' </summary>
    Private Sub Grabar_ErrLog()
        Dim ex As Exception
        Dim myStream1 As System.IO.StreamWriter = Nothing

        Try
            myStream1 = My.Computer.FileSystem.OpenTextFileWriter(Mid(CurDir, 1, 2) & "\SierraDocs\Pdv\Bitacora_BakEsp.log", True)
            myStream1.WriteLine(Format(Now, "dd-MMM-yyyy  HH:mm:ss  ").ToUpper & strMsgLog)
        Catch ex
        Finally
            If myStream1 IsNot Nothing Then myStream1.Close()
        End Try

        Call Verifica_Bitacora()
    End Sub

    Private Sub Verifica_Bitacora()
        Dim ex As Exception

        Try
            strArch1 = Mid(CurDir, 1, 2) & "\SierraDocs\Pdv\Bitacora_BakEsp.log"
            If File.Exists(strArch1) Then
                Dim Fi As New System.IO.FileInfo(strArch1)
                ' Sizes of 1 MB or less count as 0. For example, 53,000,000 bytes gives 50.54 MB,
                ' which exceeds intMaxTam and deletes the log, while exactly 50 MB keeps it.
                If (Fi.Length / 1024) > 1024 Then
                    decTamArch = Math.Round(((Fi.Length / 1024) / 1024), 2)
                Else
                    decTamArch = 0
                End If

                If decTamArch > intMaxTam Then
                    Try
                        Kill(strArch1)
                        ' Writes the current message again into a new file. The new file is small,
                        ' so the nested size check stops there.
                        Call Grabar_ErrLog()
                    Catch ex
                    End Try
                End If
            End If
        Catch ex
        End Try
    End Sub

    ''' <summary>
    ''' Only the first line is used. A missing or empty file leaves strLinea as "", because the
    ''' resulting error is ignored.
    ''' </summary>
    Private Sub Leer_SvrPdv()
        Dim ex As Exception

        strLinea = ""

        Try
            objStreamReader = New StreamReader(Mid(CurDir, 1, 2) & "\SierraDocs\Pdv\SvrPdv.txt")
            strLinea = objStreamReader.ReadLine.TrimEnd
        Catch ex
        Finally
            If objStreamReader IsNot Nothing Then objStreamReader.Close()
        End Try
    End Sub

End Class
