' These members let a terminal answer connectivity checks and make them, then prepare its local
' folders and files. ListenService serves a TCP port until the thread flag is cleared, and each
' client gets back the encrypted mPos. Verificar_AccesoPos is the client side: it resolves
' mServerPos through Obtener_PosIp, sends an encrypted value, puts the decrypted reply in
' returndata and reports success through bolCnx. Verifica_CnxSvr repeats that call while bolCnx is
' False, showing a dialog between attempts. Verifica_CarpetasPdv and Copia_archivos build the
' SybeDex tree on the current drive and copy files into it.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Partial Public Class frmPos_MenuPrincipal
    Inherits System.Windows.Forms.Form

    Public Sub ListenService()
        Dim lngTamano As Integer
        Dim cad As String
        Dim strSend As String
        Try
            ' The port is the base port plus the terminal number: intPuerto 5000 and mPos "3" give
            ' 5003. A non-numeric mPos makes CInt throw before any listener exists, and the
            ' failure is logged.
            lngTamano = intPuerto + CInt(mPos)

            serverSocket = New TcpListener(IPAddress.Any, lngTamano)
            serverSocket.Start()

            ' AcceptTcpClient blocks, so thread is checked only after a client is served. Stopping
            ' serverSocket from another thread makes the accept throw, which ends the loop through
            ' the outer Catch.
            While thread
                'Accepta el llamado del cliente
                Using ClientSocket As TcpClient = serverSocket.AcceptTcpClient()
                    ' A client that fails or disconnects is dropped alone; the listener goes on
                    ' with the next one.
                    Try
                        'Extrae la cadena requerida por el cliente
                        Dim IOStream As NetworkStream = ClientSocket.GetStream

                        ' A VB array bound is the top index, so the buffer has ReceiveBufferSize +
                        ' 1 bytes. Read fills at most ReceiveBufferSize of them, which leaves zero
                        ' bytes at the end for Trim to remove.
                        Dim SocketStream(ClientSocket.ReceiveBufferSize) As Byte

                        'Hace la lectura del buffer
                        IOStream.Read(SocketStream, 0, ClientSocket.ReceiveBufferSize)

                        'Remueve el code Null "Nothing" de la cadena
                        cad = Encoding.ASCII.GetString(SocketStream).Trim(Chr(0))

                        ' The reply is the same whatever the client sent.
                        strSend = FuncCls.EncryptPassword(mPos)

                        Dim bytSend As [Byte]() = System.Text.Encoding.ASCII.GetBytes(strSend)

                        IOStream.Write(bytSend, 0, bytSend.Length)
                    Catch excCliente As Exception
                    End Try

                    'Cierra la conexión del cliente
                    ClientSocket.Close()
                End Using


            End While

            'Pare el server
            serverSocket.Stop()
        Catch excepcion As Exception
            ' This runs on the listener thread, with no user to answer a message box, so the
            ' failure (for example the port already in use) goes to the terminal's log.
            strMsgLog = "ListenService - " & excepcion.Message
            Grabar_ErrLog()
        Finally
            ' The listener is also stopped on the error path, so its port is released however the
            ' method exits.
            If serverSocket IsNot Nothing Then serverSocket.Stop()
        End Try
    End Sub

    Public Sub Verificar_AccesoPos(ByVal strSend As String)
        Dim socket As TcpClient = Nothing
        Dim cad As String
        Dim bytSend As [Byte]()
        Dim SocketStream() As Byte
        Dim IOStream As NetworkStream

        Try
            ' bolCnx starts True, and only an exception clears it. A connection whose stream can't
            ' read or write still counts as reachable.
            bolCnx = True

            socket = New TcpClient()
            ' An unresolved name gives "". Connect then throws, and the Catch sets bolCnx to
            ' False.
            cad = Obtener_PosIp(mServerPos)

            ' The base port is used as it is, without adding a terminal number as ListenService
            ' does.
            socket.Connect(cad, intPuerto)
            IOStream = socket.GetStream

            'See if the data can be written
            If IOStream.CanWrite And IOStream.CanRead Then
                ' The key sent is encrypted, and the reply is decrypted the same way into
                ' returndata.
                strSend = FuncCls.EncryptPassword(strSend)
                bytSend = System.Text.Encoding.ASCII.GetBytes(strSend)

                'Send the text
                IOStream.Write(bytSend, 0, bytSend.Length)

                ' ReDim sizes the buffer like ListenService does, so the trailing zero bytes come
                ' off before decryption.
                ReDim SocketStream(socket.ReceiveBufferSize)

                IOStream.Read(SocketStream, 0, socket.ReceiveBufferSize)

                'Limpia el code Null
                returndata = Encoding.ASCII.GetString(SocketStream).Trim(Chr(0))
                returndata = FuncCls.DecryptPassword(returndata)
            End If

            If Not IOStream.CanRead Then
                MsgBox("No puede escribir el stream")
                socket.Close()
            Else
                If Not IOStream.CanWrite Then
                    MsgBox("No puede leer el stream")
                    socket.Close()
                End If
            End If
            socket.Close()
        Catch excepcion As Exception
            bolCnx = False
            If socket IsNot Nothing Then socket.Close()
        End Try
    End Sub


    ''' <summary>
    ''' Returns the first IPv4 (InterNetwork) address that DNS gives for server, as text, and skips
    ''' IPv6 entries. Any failure returns "" and raises no exception.
    ''' </summary>
    Public Function Obtener_PosIp(ByVal server As String) As String
        Dim entry As System.Net.IPHostEntry
        Dim tmpip As System.Net.IPAddress
        Dim tmpstrip As String


        Obtener_PosIp = ""

        Try
            entry = Dns.GetHostEntry(server)
            For Each tmpip In entry.AddressList
                If tmpip.AddressFamily = Sockets.AddressFamily.InterNetwork Then
                    tmpstrip = tmpip.ToString
                    Obtener_PosIp = tmpstrip
                    Exit For
                End If
            Next
            ' This exception is caught just below, so a host with no IPv4 address also gives "".
            If (Obtener_PosIp = "") Then
                Throw New Exception("No localizó el IP de la POS!")
            End If
        Catch excepcion As Exception

        End Try
    End Function


    ''' <summary>
    ''' Keeps trying to reach the server terminal until Verificar_AccesoPos succeeds. After each
    ''' failure it shows the no-connection dialog. If mRei is 0 once the dialog closes, the form
    ''' closes and the program ends.
    ''' </summary>
    Private Sub Verifica_CnxSvr()

        Dim frmFrm As frmPos_MsgNoCnx

        ' While treats any non-zero integer as True, so setting mRei to 1 starts the loop.
        mRei = 1


        ' Terminal flag 83 skips the check. An mVecPos shorter than 83 characters gives "", so the
        ' check runs.
        If Mid(mVecPos, 83, 1) = "1" Then
            Exit Sub
        End If

        Try
            While mRei

                Verificar_AccesoPos(mPos)

                If Not bolCnx Then
                    frmFrm = New frmPos_MsgNoCnx
                    frmFrm.ShowDialog()
                    frmFrm.Dispose()

                    If mRei = 0 Then
                        Me.Close()
                        End
                    End If
                Else
                    Exit While
                End If
            End While
        Catch ex As Exception
            Exit Sub
        End Try

    End Sub

    Private Sub SystemEvents_DisplaySettingsChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Centrar_Forma()
    End Sub

    Public Sub Centrar_Forma()
        ' Uses integer division. A 1024x768 working area and a 400x300 form give Top 384 - 150 =
        ' 234 and Left 512 - 200 = 312.
        Me.Top = My.Computer.Screen.WorkingArea.Height \ 2 - Me.Height \ 2
        Me.Left = My.Computer.Screen.WorkingArea.Width \ 2 - Me.Width \ 2
    End Sub

    Private Sub Verifica_CarpetasPdv()
        ' The first two characters of the current directory are the drive, so "C:\App" gives
        ' "C:\SybeDex". Each level is created in turn, and a failure is ignored. strPath is left
        ' holding the last path.
        strPath = Mid(CurDir(), 1, 2) & "\SybeDex"

        If Not IO.Directory.Exists(strPath) Then
            Try
                IO.Directory.CreateDirectory(strPath)
            Catch pmError As Exception
            End Try
        End If

        strPath = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv"

        If Not IO.Directory.Exists(strPath) Then
            Try
                IO.Directory.CreateDirectory(strPath)
            Catch pmError As Exception
            End Try
        End If

        strPath = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Pdf"

        If Not IO.Directory.Exists(strPath) Then
            Try
                IO.Directory.CreateDirectory(strPath)
            Catch pmError As Exception
            End Try
        End If

        strPath = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Pdf\Notas"

        If Not IO.Directory.Exists(strPath) Then
            Try
                IO.Directory.CreateDirectory(strPath)
            Catch pmError As Exception
            End Try
        End If

        ' The notes get a subfolder per year, named by the current four-digit year.
        strPath = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Pdf\Notas\" & Now.Year.ToString

        If Not IO.Directory.Exists(strPath) Then
            Try
                IO.Directory.CreateDirectory(strPath)
            Catch pmError As Exception
            End Try
        End If

        ' mPathPdf is joined without a separator, so it must end in "\". "D:\" gives
        ' "D:\SybeDex\Pdv\Pdf\Notas\" plus the year.
        strPath = mPathPdf & "SybeDex\Pdv\Pdf\Notas\" & Now.Year.ToString

        If Not IO.Directory.Exists(strPath) Then
            Try
                IO.Directory.CreateDirectory(strPath)
            Catch pmError As Exception
            End Try
        End If

        strPath = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Pdf\Reps"

        If Not IO.Directory.Exists(strPath) Then
            Try
                IO.Directory.CreateDirectory(strPath)
            Catch pmError As Exception
            End Try
        End If

        strPath = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Pdf\BdPdv"

        If Not IO.Directory.Exists(strPath) Then
            Try
                IO.Directory.CreateDirectory(strPath)
            Catch pmError As Exception
            End Try
        End If

        strPath = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Instalador"

        If Not IO.Directory.Exists(strPath) Then
            Try
                IO.Directory.CreateDirectory(strPath)
            Catch pmError As Exception
            End Try
        End If

        strPath = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Pdf\Reps\RepsAnt\"

        If Not IO.Directory.Exists(strPath) Then
            Try
                IO.Directory.CreateDirectory(strPath)
            Catch pmError As Exception
            End Try
        End If

        strPath = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Imagenes\Banner"

        If Not IO.Directory.Exists(strPath) Then
            Try
                IO.Directory.CreateDirectory(strPath)
            Catch pmError As Exception
            End Try
        End If

        strPath = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Imagenes\Kiosco"

        If Not IO.Directory.Exists(strPath) Then
            Try
                IO.Directory.CreateDirectory(strPath)
            Catch pmError As Exception
            End Try
        End If

        strPath = Mid(CurDir(), 1, 2) & "\SybeDex\Bitacoras\Pdv"

        If Not IO.Directory.Exists(strPath) Then
            Try
                IO.Directory.CreateDirectory(strPath)
            Catch pmError As Exception
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Copies every file in folder strF1 into the folder part of strD1. During the loop strF1 is
    ''' overwritten with each file's path, so afterwards strF1 and strA describe the last file.
    ''' </summary>
    Private Sub Copia_archivos()
        Dim strFile As String
        Try
            'Almacena en el ListBox el path
            'de los archivos que se van a copiar
            ListBox1.Items.Clear()
            ' strD1 still ends with the last file name copied (strA from the previous folder), or
            ' with "\" on the first call. Only the folder part, up to the last "\", is kept.
            Dim strDirD As String = Mid(strD1, 1, InStrRev(strD1, "\"))
            ' GetFiles lists only the top-level files, not subfolders.
            For Each strFile In My.Computer.FileSystem.GetFiles(strF1)
                ListBox1.Items.Add(strFile)
            Next

            'Iterate all of the file names in the ListBox
            For intI = 0 To ListBox1.Items.Count - 1
                'Obtiene el path del archivo a copiar
                'del control ListBox
                strF1 = ListBox1.Items(intI)
                'FileCopy control destinos del archivo de origen
                strA = My.Computer.FileSystem.GetName(strF1)
                ' A file already at the destination is never overwritten, even if the source has
                ' changed.
                If Not File.Exists(strDirD & strA) Then
                    Try

                        FileCopy(strF1, strDirD & strA)
                    Catch ex1 As Exception
                        ' This runs once per file at start, so a failed copy only skips that
                        ' file. It is still missing at the next start and is copied then.
                        strF1 = strF1
                    End Try
                End If
            Next
        Catch pmError As Exception
        End Try

    End Sub

End Class
