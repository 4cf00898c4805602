' Holds two jobs of the main point-of-sale form: checking that each database connection can be
' opened, and running the daily close of the point-of-sale database. Each PruebaConexion_*
' function opens its connection once, records success as a "1" or "0" in one slot of mVecCnx, then
' closes and disposes the connection. Cierre_Diario counts the sessions on that database and asks
' before going on, then Proceso_CierreDiario runs an ordered chain: detach the database, zip and
' copy its files, reattach, clear data and advance the sale date. The steps share form-level
' fields, chiefly bolCierreDia, which each step sets and the caller checks before the next one.
Option Strict Off
Option Explicit On
Imports System.IO
Imports Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports ComponentAce.Compression.ZipForge
Partial Public Class frmPdv_MenuPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Turns a value into an SQL literal. A blank or all-space value becomes the bare word NULL.
    ''' Otherwise single quotes are doubled, the value is trimmed and it is wrapped in quotes, so "
    ''' O'Hara " becomes 'O''Hara'. strValor must not be Nothing, because .Trim is called on it.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function

    ''' <summary>
    ''' Unlike the other checks, this one sets no slot in mVecCnx and shows a message box on
    ''' failure. It returns the exception text, or "" on success or when the connection is already
    ''' open.
    ''' </summary>
    Public Function PruebaConexion_BDSeg(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        If cnnBDSeg.State <> ConnectionState.Open Then
            Try
                cnnBDSeg.ConnectionString = modstrCnnBDSeg
                cnnBDSeg.Open()
                Return ""
            Catch c As Exception
                MessageBox.Show("No puede abrir la Base de Datos " & vbCr & cnnBDSeg.Database, "Error...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return c.Message
            Finally
                ' Finally runs after the Return above, so even a successful open is closed and
                ' disposed at once; the function only proves the connection string works.
                cnnBDSeg.Close()
                cnnBDSeg.Dispose()
            End Try
        End If
        Return ""
    End Function

    Public Function PruebaConexion_BDPdv(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        ' The Mid statement overwrites one character of mVecCnx in place, so mVecCnx must already
        ' be at least 13 characters long. Slot 1 is this database, and slots 2 to 13 belong to the
        ' checks below in the order they appear. The slot is reset to "0" first. When the
        ' connection is already open, it stays "0" and the function returns "".
        Mid(mVecCnx, 1, 1) = "0"
        If cnnBDPdv.State <> ConnectionState.Open Then
            Try
                cnnBDPdv.ConnectionString = modstrcnnBDPdv
                cnnBDPdv.Open()
                ' Set only after Open succeeds, so "1" means this connection string opened at this
                ' call.
                Mid(mVecCnx, 1, 1) = "1"
                Return ""
            Catch c As Exception
                Return c.Message
            Finally
                ' As in every check here, the connection is closed and disposed whether Open
                ' succeeded or not.
                cnnBDPdv.Close()
                cnnBDPdv.Dispose()
            End Try
        End If
        Return ""
    End Function

    Public Function PruebaConexion_BDOpe(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        Mid(mVecCnx, 2, 1) = "0"
        If cnnBDOpe.State <> ConnectionState.Open Then
            Try
                cnnBDOpe.ConnectionString = modstrcnnBDOpe
                cnnBDOpe.Open()
                Mid(mVecCnx, 2, 1) = "1"
                Return ""
            Catch c As Exception
                Return c.Message
            Finally
                cnnBDOpe.Close()
                cnnBDOpe.Dispose()
            End Try
        End If
        Return ""
    End Function

    Public Function PruebaConexion_BDCxp(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        Mid(mVecCnx, 3, 1) = "0"
        If cnnBDCxp.State <> ConnectionState.Open Then
            Try
                cnnBDCxp.ConnectionString = modstrcnnBDCxp
                cnnBDCxp.Open()
                Mid(mVecCnx, 3, 1) = "1"
                Return ""
            Catch c As Exception
                Return c.Message
            Finally
                cnnBDCxp.Close()
                cnnBDCxp.Dispose()
            End Try
        End If
        Return ""
    End Function

    Public Function PruebaConexion_BDCxc(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        Mid(mVecCnx, 4, 1) = "0"
        If cnnBDCxc.State <> ConnectionState.Open Then
            Try
                cnnBDCxc.ConnectionString = modstrcnnBDCxc
                cnnBDCxc.Open()
                Mid(mVecCnx, 4, 1) = "1"
                Return ""
            Catch c As Exception
                Return c.Message
            Finally
                cnnBDCxc.Close()
                cnnBDCxc.Dispose()
            End Try
        End If
        Return ""
    End Function

    Public Function PruebaConexion_BDAnv(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        Mid(mVecCnx, 5, 1) = "0"
        If cnnBDAnv.State <> ConnectionState.Open Then
            Try
                cnnBDAnv.ConnectionString = modstrcnnBDAnv
                cnnBDAnv.Open()
                Mid(mVecCnx, 5, 1) = "1"
                Return ""
            Catch c As Exception
                Return c.Message
            Finally
                cnnBDAnv.Close()
                cnnBDAnv.Dispose()
            End Try
        End If
        Return ""
    End Function

    Public Function PruebaConexion_BDAvt(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        Mid(mVecCnx, 6, 1) = "0"
        If cnnBDAvt.State <> ConnectionState.Open Then
            Try
                cnnBDAvt.ConnectionString = modstrcnnBDAvt
                cnnBDAvt.Open()
                Mid(mVecCnx, 6, 1) = "1"
                Return ""
            Catch c As Exception
                Return c.Message
            Finally
                cnnBDAvt.Close()
                cnnBDAvt.Dispose()
            End Try
        End If
        Return ""
    End Function

    Public Function PruebaConexion_BDCer(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        Mid(mVecCnx, 7, 1) = "0"
        If cnnBDCer.State <> ConnectionState.Open Then
            Try
                cnnBDCer.ConnectionString = modstrCnnBDCer
                cnnBDCer.Open()
                Mid(mVecCnx, 7, 1) = "1"
                Return ""
            Catch c As Exception
                Return c.Message
            Finally
                cnnBDCer.Close()
                cnnBDCer.Dispose()
            End Try
        End If
        Return ""
    End Function


    Public Function PruebaConexion_BDVip(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        Mid(mVecCnx, 8, 1) = "0"
        If cnnBDVip.State <> ConnectionState.Open Then
            Try
                cnnBDVip.ConnectionString = modstrCnnBDVip
                cnnBDVip.Open()
                Mid(mVecCnx, 8, 1) = "1"
                Return ""
            Catch c As Exception
                Return c.Message
            Finally
                cnnBDVip.Close()
                cnnBDVip.Dispose()
            End Try
        End If
        Return ""
    End Function

    Public Function PruebaConexion_BDCnt(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        Mid(mVecCnx, 9, 1) = "0"
        If cnnBDCnt.State <> ConnectionState.Open Then
            Try
                cnnBDCnt.ConnectionString = modstrCnnBDCnt
                cnnBDCnt.Open()
                Mid(mVecCnx, 9, 1) = "1"
                Return ""
            Catch c As Exception
                Return c.Message
            Finally
                cnnBDCnt.Close()
                cnnBDCnt.Dispose()
            End Try
        End If
        Return ""
    End Function

    Public Function PruebaConexion_BDNom(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        Mid(mVecCnx, 10, 1) = "0"
        If cnnBDNom.State <> ConnectionState.Open Then
            Try
                cnnBDNom.ConnectionString = modstrCnnBDNom
                cnnBDNom.Open()
                Mid(mVecCnx, 10, 1) = "1"
                Return ""
            Catch c As Exception
                Return c.Message
            Finally
                cnnBDNom.Close()
                cnnBDNom.Dispose()
            End Try
        End If
        Return ""
    End Function

    Public Function PruebaConexion_BDRfc(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        Mid(mVecCnx, 11, 1) = "0"
        If cnnBDRfc.State <> ConnectionState.Open Then
            Try
                cnnBDRfc.ConnectionString = modstrCnnBDRfc
                cnnBDRfc.Open()
                Mid(mVecCnx, 11, 1) = "1"
                Return ""
            Catch c As Exception
                Return c.Message
            Finally
                cnnBDRfc.Close()
                cnnBDRfc.Dispose()
            End Try
        End If
        Return ""
    End Function

    Public Function PruebaConexion_BDWeb(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        Mid(mVecCnx, 12, 1) = "0"
        If cnnBDWeb.State <> ConnectionState.Open Then
            Try
                cnnBDWeb.ConnectionString = modstrcnnBDWeb
                cnnBDWeb.Open()
                Mid(mVecCnx, 12, 1) = "1"
                Return ""
            Catch c As Exception
                Return c.Message
            Finally
                cnnBDWeb.Close()
                cnnBDWeb.Dispose()
            End Try
        End If
        Return ""
    End Function

    Public Function PruebaConexion_BDPdvC(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        Mid(mVecCnx, 13, 1) = "0"
        If cnnBDPdvC.State <> ConnectionState.Open Then
            Try
                cnnBDPdvC.ConnectionString = modstrcnnBDPdvC
                cnnBDPdvC.Open()
                Mid(mVecCnx, 13, 1) = "1"
                Return ""
            Catch c As Exception
                Return c.Message
            Finally
                cnnBDPdvC.Close()
                cnnBDPdvC.Dispose()
            End Try
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Copies the signed-in user and the form fields strTipo and strActividad into claRegSeg and
    ''' writes the record. Callers must set strTipo and strActividad first.
    ''' </summary>
    Public Sub Registra_seguridad()
        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
        claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim
        claRegSeg.Tipo = strTipo
        claRegSeg.Actividad = strActividad.Trim
        claRegSeg.Registra_Seguridad()
    End Sub

    Private Sub Cierre_Diario()

        ' Sets strNum to the session count, and sets bolCierreDia True on success or False if the
        ' query fails.
        Usuarios_conectados()
        ' With zero sessions, bolCierreDia keeps the value Usuarios_conectados left. With one or
        ' more, the user's Yes or No decides it.
        If CInt(strNum) > 0 Then
            Respuesta = MessageBox.Show("No se debe hacer el cierre " & vbCr & _
                                        "Hay " + strNum + " usuarios conectados " & vbCr & vbCr & _
                                        "Confirmar cierre...", _
                                        "Status", _
                                    MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            If Respuesta = vbYes Then
                bolCierreDia = True
            Else
                bolCierreDia = False
            End If
        End If
        ' A failed count or a No answer closes the form without touching the database.
        If bolCierreDia = False Then
            Me.Close()
            Exit Sub
        End If
        ' Proceso_CierreDiario calls pbar1.PerformStep up to eight times, once before each stage.
        intMax = 9
        Parametros_ProgressBar()
        Proceso_CierreDiario()
        pbar1.Visible = False

    End Sub


    Private Sub Usuarios_conectados()

        Dim dapRevisa As New SqlClient.SqlDataAdapter
        Dim datRevisa As New DataSet
        Dim cnnBDm As New SqlClient.SqlConnection
        Dim strBDm As String
        Dim strTalbeRevisar As String

        ' Connects to master rather than to the point-of-sale database, so this check does not add
        ' a session of its own to the count.
        strBDm = "Data Source=" & modSvrSql & ";User ID=sa;Password=" + modPswSql + ";Initial Catalog=master"

        Try
            bolCierreDia = True
            cnnBDm.ConnectionString = strBDm
            cnnBDm.Open()

            '------- Si no hay transaccion abierta, no hay problema

            strTalbeRevisar = "select spid, loginame, hostname, cmd from master..sysprocesses" & _
            " where db_name(dbid)=@NombreBD"
            dapRevisa = New SqlClient.SqlDataAdapter(strTalbeRevisar, cnnBDm)
            ' Appending "" turns a Nothing name into an empty string for the parameter. Every
            ' session whose current database has that name is counted, including any this program
            ' holds open.
            dapRevisa.SelectCommand.Parameters.AddWithValue("@NombreBD", modstrBDPdv & "")

            datRevisa = New DataSet
            dapRevisa.Fill(datRevisa, "tblUsuario")
            ' The count is kept as text in strNum, and Cierre_Diario converts it back with CInt.
            strNum = datRevisa.Tables(0).Rows.Count.ToString

        Catch exError As Exception
            MsgBox(exError.Message)
            bolCierreDia = False
        Finally
            cmdDatos.Dispose()
        End Try

        dapRevisa.Dispose()
        datRevisa.Dispose()
        cnnBDm.Close()
        cnnBDm.Dispose()

    End Sub

    Private Sub Proceso_CierreDiario()

        strSistema = "Punto de Venta"
        strBDPdv = "BDPdv"
        strPath = modPathBD & "\Pdv"

        strFechaBk = CStr(mdatFecVta.Year) + Format(mdatFecVta.Month, "00") + Format(mdatFecVta.Day, "00")
        strBKaaaammdd = "BK" & strFechaBk & ".zip"

        strFechag = Format(mdatFecVta.Date, "yyyyMMdd")

        pbar1.PerformStep()
        strBDNva = modstrBDPdv
        ChDir(modPathBD & "\Pdv")
        strPathBk = strPathBdBk & "\Bk\" & strBKaaaammdd

        '------ Ver que no exista el Archivo

        If File.Exists(strPathBk) Then
            MessageBox.Show("El cierre ya fue realizado " & vbCr & _
                            "La Base de Datos " & strBDNva & ", ya existe", _
                            "Proceso no autorizado... ", _
                             MessageBoxButtons.OK, MessageBoxIcon.Error)
            bolCierreDia = False
            Exit Sub
        End If

        pbar1.PerformStep()
        ' Builds the attach and detach commands and the connection strings from the current
        ' modstrBDPdv and strPath; both must be set before this call.
        Asignar_conexion()
        strConecBDant = strConecBD
        strDesconecBDant = strDesconecBD
        strCnnBDant = strCnnBD

        '---- Registra en seguridad
        pbar1.PerformStep()
        strTipo = "P"
        strActividad = "Proceso automático Operación: Cierre diario. Se creó " & strBKaaaammdd
        Registra_seguridad()

        '----- Desadjuntar

        pbar1.PerformStep()
        Separar_BD()
        ' If detach fails, the database is still attached, so the close simply stops.
        If bolCierreDia = False Then
            Exit Sub
        End If

        '-------Proceso de Backup

        pbar1.PerformStep()
        Copiar_BaseDatos()
        ' A failed zip or copy leaves the database detached, so it is reattached before stopping.
        If bolCierreDia = False Then
            Adjuntar_BD()
            Exit Sub
        End If

        '------ Adjuntar la Base de datos

        pbar1.PerformStep()
        ' Rebuilt before attaching, so the attach uses the current name and path.
        Asignar_conexion()
        Adjuntar_BD()
        ' Data clearing and the date change run only after the database is back online.
        If bolCierreDia = False Then
            Exit Sub
        End If

        '------------ Limpiar la Informacion

        pbar1.PerformStep()
        Borrar_InfoBD()
        If bolCierreDia = False Then
            Exit Sub
        End If

        '------- Cambiar la fecha del dia

        pbar1.PerformStep()
        Actualizar_Fecha()
        If bolCierreDia = False Then
            Exit Sub
        End If
        Beep()

        MessageBox.Show("Cierre diario completado. " & vbCr, "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)
        bolCierreDia = True
    End Sub


    Private Sub Actualizar_Fecha()
        ' AddDays handles month and year ends, so the last day of a month moves to day 1 of the
        ' next.
        mdatFecVta = mdatFecVta.AddDays(1)

        strFechag = Format((mdatFecVta), "yyyyMMdd").ToString
        ' The new date is written as a quoted yyyyMMdd literal into the parameter row whose key is
        ' '0001'. The command is bound to cnnBDPdv and run through Actualiza_datos.
        strDatos = "UPDATE PdvPrm SET PdvPrm_FecVta = " & PreparaStr(strFechag) & _
        " WHERE PdvPrm_Cve = " & PreparaStr("0001")
        dapDatos.UpdateCommand = New SqlClient.SqlCommand(strDatos, cnnBDPdv)
        strDatos = strDatos
        Actualiza_datos()

    End Sub

    Private Sub Asignar_conexion()
        ' Single quotes in the database name and the folder path are doubled, because both are
        ' placed inside quoted literals of the EXEC text.
        Dim strBDEsc As String = Replace(modstrBDPdv, "'", "''")
        Dim strPathEsc As String = Replace(strPath, "'", "''")
        ' sp_attach_db takes the database name, then the data file and the log file, both expected
        ' as <name>_Data.mdf and <name>_Log.ldf inside strPath.
        strConecBD = "EXEC sp_attach_db '" & strBDEsc & "', '" & strPathEsc & "\" & strBDEsc & "_Data.mdf', '" & strPathEsc & "\" & strBDEsc & "_Log.ldf'"
        ' The second argument 'true' tells sp_detach_db to skip updating statistics before the
        ' detach.
        strDesconecBD = "EXEC sp_detach_db '" & strBDEsc & "', 'true'"
        strServer = modSvrSql
        ' Pooling is off, so closing a connection built from this string ends its server session
        ' instead of keeping it in the pool.
        strCnnBD = "Data Source=" + modSvrSql + ";User ID=sa;Password=" + modPswSql + ";Initial Catalog=" & modstrBDPdv & ";POOLING=FALSE"
        strCnnBDm = "Data Source=" + modSvrSql + ";User ID=sa;Password=" + modPswSql + ";Initial Catalog=master"
    End Sub


    Private Sub Separar_BD()

        'Ejecuta un query para desadjuntar la base de datos

        cnnBD.ConnectionString = strCnnBDm
        Try
            cnnBD.Open()
            cmdDatos.Connection = cnnBD
            cmdDatos.CommandText = strDesconecBD
            cmdDatos.ExecuteNonQuery()
            ' bolCierreDia is set True only here on success; any error sets it False for
            ' Proceso_CierreDiario to check.
            bolCierreDia = True
        Catch exError As Exception
            MessageBox.Show("Error al separar la Base de Datos" & vbCr & exError.Message.ToString, strSistema, MessageBoxButtons.OK, MessageBoxIcon.Error)
            bolCierreDia = False
        Finally
            cmdDatos.Dispose()
        End Try

        cmdDatos.Dispose()
        cnnBD.Close()
        cnnBD.Dispose()

    End Sub

    Private Sub Adjuntar_BD()

        'ejecuta un query para adjuntar el backup de la base de datos

        cnnBD.ConnectionString = strCnnBDm
        Try
            cnnBD.Open()
            cmdDatos.Connection = cnnBD
            cmdDatos.CommandText = strConecBD
            cmdDatos.ExecuteNonQuery()
        Catch exError As Exception
            MessageBox.Show("Error al adjuntar la Base de Datos: " & vbCr & exError.Message.ToString, strSistema, MessageBoxButtons.OK, MessageBoxIcon.Error)
            bolCierreDia = False
        Finally
            cmdDatos.Dispose()
        End Try

        cmdDatos.Dispose()
        cnnBD.Close()
        cnnBD.Dispose()
    End Sub

    Private Sub Copiar_BaseDatos()
        '------ Ver que no exista el Archivo

        strPathBk = strPathBdBk & "\Bk\" & strBKaaaammdd
        ' Repeats the check from Proceso_CierreDiario, on the same path built again.
        If File.Exists(strPathBk) Then
            MessageBox.Show("El cierre ya fue realizado " & vbCr & _
                            "La Base de Datos " & strBKaaaammdd & ", ya existe", _
                            "Proceso no autorizado... ", _
                             MessageBoxButtons.OK, MessageBoxIcon.Error)
            bolCierreDia = False
            Exit Sub
        End If

        ' These names use the fixed "BDPdv" while attach and detach use modstrBDPdv. The zip only
        ' holds the detached files when both names are the same, so Instancia_Local puts
        ' modstrBDPdv back to "BDPdv" after a screen that restored another day.
        strBDData = strBDPdv & "_Data.MDF"
        strBDLdf = strBDPdv & "_Log.LDF"

        'Comprimir base de datos backup

        Compacta_Bk()
        If bolCierreDia = False Then
            Exit Sub
        End If

        'Copiar el archivo backup de .zip

        Try
            ' The zip is built next to the database files, then copied into the Bk folder under
            ' strPathBdBk. A copy error sets bolCierreDia False so the caller reattaches the
            ' database.
            FileCopy(modPathBD & "\Pdv\" & strBKaaaammdd, strPathBk)

            'Borrar el archivo backup de .zip

            Try
                ' A failed delete of the local zip is ignored; the backup has already been copied.
                Kill(modPathBD & "\Pdv\" & strBKaaaammdd)
            Catch ex As Exception
            End Try
            bolCierreDia = True
        Catch exError As Exception
            MessageBox.Show(exError.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            bolCierreDia = False
        End Try

    End Sub

    ''' <summary>
    ''' ChDir is needed because FileName is relative. The archive is created in modPathBD\Pdv, where
    ''' Copiar_BaseDatos expects it. FileMode.Create overwrites a leftover zip of the same name.
    ''' BaseDir makes the entries use names relative to that folder. CloseArchive sits in Finally so
    ''' the file is released even when adding fails; a failure sets bolCierreDia False, so the
    ''' unfinished zip is not copied as the backup.
    ''' </summary>
    Private Sub Compacta_Bk()
        ChDir(modPathBD & "\Pdv")
        Try
            ZipForge.FileName = strBKaaaammdd
            ZipForge.OpenArchive(System.IO.FileMode.Create)
            ZipForge.BaseDir = modPathBD & "\Pdv"
            ' These are bare file names, set by Copiar_BaseDatos just before this call, so they
            ' are found in the folder this method changes to.
            ZipForge.AddFiles(strBDData)
            ZipForge.AddFiles(strBDLdf)
        Catch ex As Exception
            MsgBox(ex.ToString)
            bolCierreDia = False
        Finally
            ZipForge.CloseArchive()
        End Try

    End Sub

End Class
