' Closes an employee's shift and, at startup, checks the backup database server. Fin_DeTurno can
' show the weekly schedule, asks for confirmation, marks the employee inactive and closes each
' open PdvEys record with the elapsed time. It then reads the latest exit date and leaves a
' refreshed view in module fields for the report form. Verifica_cnxBdPdv2 reads flag files from
' the drive's Pdv folder, then either connects to BDPdv on the server named in SvrBak.txt or, when
' no SvrPdv process runs, may attach the database, reset busy flags and relaunch that server
' before ending. Most methods share form fields such as strEys, strLinea, strMsgLog and mAutPdv,
' so the order of calls matters.
Imports System
Imports System.Drawing.Printing
Imports System.IO
Imports System.Data.SqlClient
Imports System.Diagnostics
Imports System.Data.Sql
Imports System.ServiceProcess
Imports System.Security
Imports System.Threading
Imports System.Runtime.InteropServices
Imports ZXing
Imports ZXing.Common
Imports ZXing.QrCode
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class frmPos_MenuPrincipal
    Inherits System.Windows.Forms.Form


    Private Sub Fin_DeTurno()
        ' Position 112 of mVecEmp is a one-character flag; only "1" shows the weekly schedule
        ' before the confirmation prompt.
        If Mid(mVecEmp, 112, 1) = "1" Then
            Cursor.Current = Cursors.WaitCursor
            Dim frmHorSem As New frmPos_HorarioSemana
            frmHorSem.ShowDialog()
            frmHorSem.Dispose()
            Cursor.Current = Cursors.Default
        End If

        mMsg1 = "¿ Desea darse salida ?"
        mMsg1Aut = "CONFIRMAR FIN DE TURNO"

        Exhibir_Confirmacion()
        ' The shift closes when the confirmation returns 1, or when mbolSalEmp is True even though
        ' it was declined; otherwise the method returns before changing anything.
        If mintBtnRes <> 1 Then
            If mbolSalEmp = False Then
                Exit Sub
            End If
        End If

        Desactivar_Emp()

        ' Leer_Eys reads its query from the shared strEys field, so the text must be set before
        ' each call.
        strEys = "SELECT * FROM vwEys " & _
        "WHERE aCve = " & PreparaStr(mEmp)

        Leer_Eys()

        ' intI is a shared field, not a local, so it must not be relied on across the calls made
        ' inside this loop.
        For intI = 0 To davEys.Count - 1
            Try
                ' Each Try supplies a default when the column is null or missing: key 0, entry
                ' time now (zero minutes worked) and empty worked time.
                intCon = davEys.Item(intI).Item("aCon")
            Catch ex As Exception
                intCon = 0
            End Try
            Try
                datFec1 = davEys.Item(intI).Item("aFecE")
            Catch ex As Exception
                datFec1 = Now()
            End Try
            Try
                strTrab = davEys.Item(intI).Item("aTrab")
            Catch ex As Exception
                strTrab = ""
            End Try

            ' A record is closed only when mTur is "1" and it has no worked time yet, so records
            ' already closed keep their stored values.
            If mTur = "1" Then
                If strTrab = "" Then
                    ' Example: entry at 08:15 and now 17:40 gives 565 minutes, decHor = Int(565 /
                    ' 60) = 9, decMin = 565 - 540 = 25, so strTrab becomes "09:25".
                    decTem = DateDiff(DateInterval.Minute, datFec1, Now())
                    decHor = Int(decTem / 60)
                    decMin = decTem - decHor * 60

                    Try
                        ' Each part is left-padded to two digits; with three-digit hours 2 - Len
                        ' is negative, StrDup raises an exception and the catch stores "00:00".
                        strTrab = StrDup(2 - Len(decHor.ToString.Trim), "0") & decHor.ToString.Trim & ":" & StrDup(2 - Len(decMin.ToString.Trim), "0") & decMin.ToString.Trim
                    Catch ex As Exception
                        strTrab = "00:00"
                    End Try
                    strHor = Now().ToString("HH:mm")
                    strFechaG = Format(Now(), "yyyyMMdd HH:mm:ss").ToString()

                    ' Actualizar_Eys reads intCon, strFechaG, strHor and strTrab, so all four are
                    ' set above before this call.
                    Actualizar_Eys()

                End If
            End If
        Next

        ' Stores the employee's latest exit timestamp in mFecSal after the updates above have been
        ' written.
        Fecha_Salida()

        ' The records are read again so the report sees the exit times and worked hours just
        ' written.
        strEys = "SELECT * FROM vwEys " & _
        "WHERE aCve = " & PreparaStr(mEmp)

        Leer_Eys()

        For intI = 0 To davEys.Count - 1
            Try
                strTrab = davEys.Item(intI).Item("aTrab")
            Catch ex As Exception
                strTrab = ""
            End Try
            ' aFecS2 is filled in the in-memory view only: an exit time as HH:mm:ss for closed
            ' records and an empty string for the rest.
            If strTrab = "" Then
                davEys.Item(intI).Item("aFecS2") = ""
            Else
                davEys.Item(intI).Item("aFecS2") = Format(davEys.Item(intI).Item("aFecS"), "HH:mm:ss")
            End If
        Next

        intI = davEys.Count
        ' The view, the caption in mCaj and the values in modRep and mtipRep are left in shared
        ' fields before the report form opens modally.
        modDataViewEys = davEys

        mCaj = mEmp
        mCaj = mCaj & " " & mNomEmpL
        modRep = 8
        mtipRep = 5

        Dim frmImpReportes As New frmPos_ImpReportes
        frmImpReportes.ShowDialog()
        frmImpReportes.Dispose()

        mMsg1 = "Fin de turno  " & Now().ToShortDateString & "  " & Now().ToShortTimeString
        mMsg1Aut = "AUTORIZADO"
        mintMsgAut = 1
        Exhibir_Mensaje()

    End Sub

    ''' <summary>
    ''' Sets both the status and the shift flag of the current employee to "0"; the statement
    ''' reaches Actualiza_datos through strDatos.
    ''' </summary>
    Private Sub Desactivar_Emp()
        strEmp = "UPDATE PdvEmp " & _
        "SET PdvEmp_Sta = " & PreparaStr("0") & _
        " ,PdvEmp_Turno = " & PreparaStr("0") & _
        " WHERE PdvEmp_Cve = " & PreparaStr(mEmp)
        dapEmp.UpdateCommand = New SqlClient.SqlCommand(strEmp, cnnBDEmp)
        strDatos = strEmp
        Actualiza_datos()

    End Sub

    ''' <summary>
    ''' Clearing the dataset first keeps rows from earlier calls out of the view; the Finally block
    ''' closes the connection whether the fill succeeds or fails.
    ''' </summary>
    Private Sub Leer_Eys()
        Try
            dasEys.Clear()
            cnnBDEys.ConnectionString = modstrcnnBDPdv
            cnnBDEys.Open()
            dapEys.SelectCommand = New SqlClient.SqlCommand(strEys, cnnBDEys)
            dapEys.Fill(dasEys, "tabEys")

            davEys = dasEys.Tables("tabEys").DefaultView
            If dasEys Is Nothing Then Exit Sub
        Catch ex As Exception
            Exit Sub
        Finally
            dapEys.Dispose()
            cnnBDEys.Close()
            cnnBDEys.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Closes one record, chosen by PdvEys_Con = intCon, with exit date, exit time, this POS,
    ''' worked time and status "1".
    ''' </summary>
    Private Sub Actualizar_Eys()
        strEys = "UPDATE PdvEys " & _
        "SET PdvEys_FecS = " & PreparaStr(strFechaG) & _
        " ,PdvEys_HorS = " & PreparaStr(strHor) & _
        " ,PdvEys_PosS = " & PreparaStr(mPos) & _
        " ,PdvEys_Trab = " & PreparaStr(strTrab) & _
        " ,PdvEys_Sta = " & PreparaStr("1") & _
        " WHERE PdvEys_Con = " & PreparaStr(intCon)
        dapEys.UpdateCommand = New SqlClient.SqlCommand(strEys, cnnBDEys)
        strDatos = strEys
        Actualiza_datos()

    End Sub

    ''' <summary>
    ''' The connection opens outside the Try, so only a failed query falls back to the current time
    ''' in mFecSal.
    ''' </summary>
    Private Sub Fecha_Salida()
        cnnBDSum.ConnectionString = modstrcnnBDPdv
        cnnBDSum.Open()

        strSum = "SELECT MAX(PdvEys_FecS) FROM PdvEys " & _
        "WHERE PdvEys_Cve = " & PreparaStr(mEmp)
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            mFecSal = cmdSum.ExecuteScalar
        Catch ex As Exception
            mFecSal = Now()
        End Try
        cnnBDSum.Close()
        cnnBDSum.Dispose()

    End Sub

    Private Sub Verifica_Bitacora()
        ' Mid(CurDir, 1, 2) takes the drive letter and colon of the current directory, for example
        ' "C:", so every path here is rooted on that drive.
        strPath1 = Mid(CurDir, 1, 2) & "\SierraDocs\Bitacoras\Pdv"
        strPath2 = Mid(CurDir, 1, 2) & "\SierraDocs\Bitacoras\Pdv\BitacoraBak"

        If Not System.IO.Directory.Exists(strPath2) Then
            Try
                System.IO.Directory.CreateDirectory(strPath2)
            Catch ex As Exception
            End Try
        End If

        strArchBitacora1 = "Bitacora_Pos" & mPos & ".log"
        ' Month and day are zero-padded, so the date suffix always has eight digits.
        strArchBitacora2 = "Bitacora_Pos" & mPos & "_" & Today.ToString("yyyyMMdd") & ".log"

        Proceso_Bitacora()

    End Sub

    ''' <summary>
    ''' The current log and its dated backup name are joined with their folders; a second rotation
    ''' on the same day targets the same backup file.
    ''' </summary>
    Private Sub Proceso_Bitacora()
        strArch1 = strPath1 & "\" & strArchBitacora1
        strArch2 = strPath2 & "\" & strArchBitacora2

        If File.Exists(strArch1) Then
            Dim objInfo As New IO.FileInfo(strArch1)
            ' obtener tamaño
            If objInfo.Length / 1024 > 1024 Then
                decTamArch = System.Math.Round((objInfo.Length / 1024) / 1024, 2)
            Else
                decTamArch = 0
            End If
            If decTamArch > intMaxTam Then
                Try
                    ' The original is deleted only after the copy is confirmed to exist, so a
                    ' failed copy leaves the log in place.
                    FileCopy(strArch1, strArch2)
                    If File.Exists(strArch2) Then
                        Try
                            Kill(strArch1)
                        Catch ex As Exception
                            ' Se mueve pero confirmó que existe entonces puede sobre ecribir
                        End Try
                    End If
                Catch ex As Exception
                End Try
            End If
        End If

    End Sub

    ''' <summary>
    ''' An empty result from PruebaConexion_BDPdv only hides the backup label; otherwise position 7
    ''' of the VecBak.txt flags must be "1", or the application logs and ends.
    ''' </summary>
    Private Sub Verifica_cnxBdPdv2()
        If PruebaConexion_BDPdv("", "", "") = "" Then
            lblSvrBak.Visible = False
        Else
            Leer_AutBak()
            If Mid(mAutPdv, 7, 1) = "1" Then
                Leer_SvrBak()
                Try
                    ' The first six characters of the SvrBak.txt line go to strClaveLicencia;
                    ' Asignar_modSvrSql takes the rest, from position 7, as the server name.
                    strClaveLicencia = Mid(strLinea, 1, 6)
                Catch ex As Exception
                    strClaveLicencia = ""
                End Try
                ' PosBak.txt is written or removed by Verificar_PosBak; when it exists the SvrPdv
                ' process must be running for a normal connection.
                If File.Exists(Mid(CurDir, 1, 2) & "\SierraDocs\Pdv\PosBak.txt") Then
                    Dim objProces() As Process
                    objProces = Process.GetProcessesByName("SvrPdv")
                    If objProces.Count > 0 Then
                        Asignar_modSvrSql()
                        Conectar_BdPdv()
                        lblSvrBak.Visible = True
                    Else

                        mOpc = 99
                        Dim frmMsg As New frmPos_MsgNoCnx
                        frmMsg.ShowDialog()
                        frmMsg.Dispose()
                        mOpc = 0
                        ' mRei, read after the dialog closes, selects the branch: 0 ends at once,
                        ' 2 takes over as backup server, any other value connects normally.
                        Select Case mRei
                            Case 0
                                End
                            Case 2
                                If Mid(mAutPdv, 8, 1) <> "1" Then
                                    strMsgLog = "Licencia no autorizada servidor respaldos..."
                                    Cerrar_Svr()
                                    End
                                End If
                                ' Without FecBak.txt a date ten days ahead is written; an
                                ' unreadable date becomes 90 days ago, which is already past, so
                                ' the application closes.
                                If File.Exists(Mid(CurDir, 1, 2) & "\SierraDocs\Pdv\FecBak.txt") Then
                                    Leer_FecBak()
                                    Try
                                        datFecBak = strFecBak
                                    Catch ex As Exception
                                        datFecBak = Today.AddDays(-90)
                                    End Try
                                    If Today.Date > datFecBak Then
                                        strMsgLog = "Servidor de respaldo excedió fecha autorizada..."
                                        Cerrar_Svr()
                                        End
                                    End If
                                Else
                                    Grabar_FecBak()
                                End If
                                Asignar_modSvrSql()
                                ' Builds the BDPdv connection string on the backup server;
                                ' Liberar_Concurrencia uses it after the database is attached.
                                modstrcnnBDPdv = "Data Source=" & modSvrSql & ";User ID=sa;Password=YOUR_PASSWORD;Initial Catalog=BDPdv;POOLING=FALSE"
                                Asignar_conexion()
                                Adjuntar_BD()

                                ' The database is attached first, then every busy flag is cleared
                                ' and SvrPdv is relaunched before the application ends.
                                Liberar_Concurrencia()
                                Reiniciar_Servidor()
                                End
                            Case Else
                                Asignar_modSvrSql()
                                Conectar_BdPdv()
                                lblSvrBak.Visible = True
                        End Select
                    End If
                Else
                    Asignar_modSvrSql()
                    Conectar_BdPdv()
                End If
            Else
                strMsgLog = "No hay conexión a la Base de Datos BDPdv..." & modSvrSql
                Cerrar_Svr()
                End
            End If

        End If
        Beep()

    End Sub
    ''' <summary>
    ''' Builds the attach and detach statements for BDPdv_Data.mdf and BDPdv_Log.ldf under
    ''' strPathBd, plus connection strings for BDPdv and for master.
    ''' </summary>
    Private Sub Asignar_conexion()
        modstrBDPdv = "BDPdv"

        strConecBd = "EXEC sp_attach_db '" & modstrBDPdv & "', '" & strPathBd & "\" & modstrBDPdv & "_Data.mdf', '" & strPathBd & "\" & modstrBDPdv & "_Log.ldf'"
        strDesconecBd = "EXEC sp_detach_db '" & modstrBDPdv & "', 'true'"

        strCnnBD = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDPdv & ";POOLING=FALSE"
        strCnnBDm = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=master"


    End Sub

    ''' <summary>
    ''' Failures are written to the error log only; the caller still goes on to
    ''' Liberar_Concurrencia.
    ''' </summary>
    Private Sub Adjuntar_BD()
        'Conecta a BD master para recuperar las bases de datos
        cnnBD.ConnectionString = strCnnBDm
        Try
            cnnBD.Open()
            cmdDatos.Connection = cnnBD
            cmdDatos.CommandText = strConecBd
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            strMsgLog = "Adjuntar_BD - Re iniciar servidor respaldo - " & ex.Message.ToString
            Grabar_ErrLog()
        Finally
            cmdDatos.Dispose()
        End Try
        cmdDatos.Dispose()
        cnnBD.Close()
        cnnBD.Dispose()

    End Sub
    ''' <summary>
    ''' Logs the reason, shows it for intSleep milliseconds and ends the process, so the End after
    ''' each caller's call is never reached.
    ''' </summary>
    Private Sub Cerrar_Svr()
        Beep()
        Grabar_SvrLog()

        Dim frmMsgConec As New frmPos_MsgConec
        frmMsgConec.Show(strMsgLog)
        System.Threading.Thread.Sleep(intSleep)
        frmMsgConec.Close()
        End

    End Sub

    ''' <summary>
    ''' Appends one line to the server log, with an upper-case timestamp and the "BalSvr" tag before
    ''' strMsgLog.
    ''' </summary>
    Private Sub Grabar_SvrLog()

        Dim objEscribir As StreamWriter = Nothing
        Try
            objEscribir = My.Computer.FileSystem.OpenTextFileWriter(Mid(CurDir, 1, 2) & "\SierraDocs\Bitacoras\Pdv\Bitacora_SvrPdv.log", True)
            objEscribir.WriteLine(Format(Now, "dd-MMM-yyyy  HH:mm:ss  ").ToUpper & " BalSvr " & strMsgLog)
            objEscribir.Close()
        Catch ex As Exception
            If objEscribir IsNot Nothing Then objEscribir.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' The updates have no WHERE clause, so every employee, every PdvCta row and every POS is
    ''' released, and every POS IP is cleared.
    ''' </summary>
    Private Sub Liberar_Concurrencia()
        cnnBDPdv.ConnectionString = modstrcnnBDPdv
        cnnBDPdv.Open()

        strPdv = "UPDATE PdvEmp SET PdvEmp_Sta = " & PreparaStr("0")
        dapPdv.UpdateCommand = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
        strDatos = strPdv
        Actualiza_datos2()

        strPdv = "UPDATE PdvCta SET PdvCta_Sta = " & PreparaStr("0")
        dapPdv.UpdateCommand = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
        strDatos = strPdv
        Actualiza_datos2()

        strPdv = "UPDATE PdvPos SET PdvPos_Sta = " & PreparaStr("0") & " ,PdvPos_Ip = " & PreparaStr("")
        dapPdv.UpdateCommand = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
        strDatos = strPdv
        Actualiza_datos2()

        cnnBDPdv.Close()
        cnnBDPdv.Dispose()
    End Sub

    Private Sub Asignar_modSvrSql()
        Try
            modSvrSql = Mid(strLinea, 7)
        Catch ex As Exception
            modSvrSql = ""
        End Try
    End Sub
    ''' <summary>
    ''' The connection is opened only as a test and closed again; if it fails, the error is logged,
    ''' a message is shown and the application ends.
    ''' </summary>
    Private Sub Conectar_BdPdv()
        modstrcnnBDPdv = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=BDPdv;POOLING=FALSE"

        Try
            cnnBDPdvCnx.ConnectionString = modstrcnnBDPdv
            cnnBDPdvCnx.Open()
            bolErrCnx = False
        Catch ex As Exception
            bolErrCnx = True
            strMsgLog = "ERROR 02 PruebaConexion_BdPdv - " & ex.Message.ToString
            Grabar_ErrLog()
        Finally
            cnnBDPdvCnx.Close()
            cnnBDPdvCnx.Dispose()
        End Try
        If bolErrCnx = True Then
            strMsgLog = "CIERRA SERVIDOR POS - No hay conexión a la Base de Datos BDPdv..."
            Grabar_ErrLog()
            Dim frmMsgConec As New frmPos_MsgConec
            frmMsgConec.Show("No hay conexión a la Base de Datos BDPdv...")
            System.Threading.Thread.Sleep(intSleep)
            frmMsgConec.Close()
            End
        End If

    End Sub
    ''' <summary>
    ''' Only the first line is read; a missing or unreadable file leaves strLinea empty, so both the
    ''' license key and the server name come out empty.
    ''' </summary>
    Private Sub Leer_SvrBak()
        strLinea = ""
        Try
            objStreamReader = New StreamReader(Mid(CurDir, 1, 2) & "\SierraDocs\Pdv\SvrBak.txt")
            strLinea = objStreamReader.ReadLine.TrimEnd
            objStreamReader.Close()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub Leer_FecBak()
        strFecBak = ""
        Try
            objStreamReader = New StreamReader(Mid(CurDir, 1, 2) & "\SierraDocs\Pdv\FecBak.txt")
            strFecBak = objStreamReader.ReadLine.TrimEnd
            objStreamReader.Close()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' The default of 50 "0" characters makes every Mid flag check read "0" when the file is
    ''' missing or empty.
    ''' </summary>
    Private Sub Leer_AutBak()
        mAutPdv = StrDup(50, "0")
        Try
            objStreamReader = New StreamReader(Mid(CurDir, 1, 2) & "\SierraDocs\Pdv\VecBak.txt")
            mAutPdv = objStreamReader.ReadLine.TrimEnd
            objStreamReader.Close()
        Catch ex As Exception
        End Try
        If mAutPdv = "" Then
            mAutPdv = StrDup(50, "0")
        End If
    End Sub
    ''' <summary>
    ''' Writes to the same per-POS log that Proceso_Bitacora rotates.
    ''' </summary>
    Private Sub Grabar_ErrLog()

        Dim objEscribir As StreamWriter = Nothing
        Try
            objEscribir = My.Computer.FileSystem.OpenTextFileWriter(Mid(CurDir, 1, 2) & "\SierraDocs\Bitacoras\Pdv\Bitacora_Pos" & mPos & ".log", True)
            objEscribir.WriteLine(Format(Now, "dd-MMM-yyyy  HH:mm:ss  ").ToUpper & strMsgLog)
            objEscribir.Close()
        Catch ex As Exception
            If objEscribir IsNot Nothing Then objEscribir.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' The date is appended, while Leer_FecBak reads only the first line, so the earliest date
    ''' written stays in force.
    ''' </summary>
    Private Sub Grabar_FecBak()
        datFecBak = Today.AddDays(10)
        strFecBak = Format(datFecBak, "dd/MM/yyyy").ToString()
        Try
            Dim objEscribir As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(Mid(CurDir, 1, 2) & "\SierraDocs\Pdv\FecBak.txt", True)
            objEscribir.WriteLine(strFecBak, False)
            objEscribir.Close()
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' SvrPdv receives the license key and server name as space-separated arguments; Close releases
    ''' only the handle, and bolCie records whether the start worked.
    ''' </summary>
    Private Sub Reiniciar_Servidor()
        Dim prcPosSvr As New Process

        Try
            prcPosSvr = New Process
            prcPosSvr.StartInfo.FileName = strPF & strDirZalvirio & "\Punto De Venta\SvrPdv.exe"
            prcPosSvr.StartInfo.Arguments = strClaveLicencia & " " & modSvrSql
            prcPosSvr.Start()
            prcPosSvr.Close()
            bolCie = True
        Catch ex As Exception
            bolCie = False
            strMsgLog = "ERROR 08 Reiniciar_Servidor BAk - " & ex.Message.ToString
            Grabar_ErrLog()
        End Try

    End Sub

    ''' <summary>
    ''' Position 102 of mVecPos decides whether PosBak.txt exists, the marker that
    ''' Verifica_cnxBdPdv2 checks.
    ''' </summary>
    Private Sub Verificar_PosBak()
        'Va a mandar levantar al servidor de respaldo

        If Mid(mVecPos, 102, 1) = "1" Then
            Try
                System.IO.File.Create(Mid(CurDir, 1, 2) & "\SierraDocs\Pdv\PosBak.txt").Close()
            Catch ex As Exception
            End Try
        Else
            Try
                System.IO.File.Delete(Mid(CurDir, 1, 2) & "\SierraDocs\Pdv\PosBak.txt")
            Catch ex As Exception
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Indexes 1 to 10 hold digits 0 to 9, so the index minus one is the digit; 11 to 13 hold
    ''' double zero, back and enter.
    ''' </summary>
    Private Sub Cargar_teclado()
        intB3(1) = btn0
        intB3(2) = btn1
        intB3(3) = btn2
        intB3(4) = btn3
        intB3(5) = btn4
        intB3(6) = btn5
        intB3(7) = btn6
        intB3(8) = btn7
        intB3(9) = btn8
        intB3(10) = btn9
        intB3(11) = btn00
        intB3(12) = btnBack
        intB3(13) = btnEnter
    End Sub

End Class
