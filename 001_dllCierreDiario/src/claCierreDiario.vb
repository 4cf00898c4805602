Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.Data
Imports ComponentAce.Compression.ZipForge

''' <summary>dllCierreDiario.claCierreDiario
''' Cierre diario automático.
''' </summary>
Public Class claCierreDiario
    '''<summary> Conexiones para supertienda
    ''' ----------------------------------------------------------------------------------------------------
    ''' </summary>
    Dim cnnBDPdv As New SqlClient.SqlConnection 'Conexión a la base de datos
    Dim cnnBDPdv2 As New SqlClient.SqlConnection 'Conexión a la base de datos
    Dim cnnBD As New SqlClient.SqlConnection 'Para separar, adjuntar bases de datos
    Dim cnnBDSum As New SqlClient.SqlConnection

    '''<summary> Datos Generales Supertienda
    ''' ----------------------------------------------------------------------------------------------------
    ''' </summary>
    Dim dapPdv As New SqlDataAdapter 'Obtiene los datos
    Dim cmdPdv As New SqlCommand
    Dim darPdv As SqlDataReader
    Dim dasPdv As New DataSet 'Tablas en memoria
    Dim davPdv As New DataView 'Apuntadores a las tabals enmemoria
    Dim datPdv As New DataTable
    'Variables globales del programa para parámetros
    Dim strPdv As String

    '''<summary> Variables para datos generales de Supertienda necsarios para la sumarización
    ''' ----------------------------------------------------------------------------------------------------
    ''' </summary>
    Dim strSum As String
    Dim cmdSum As New SqlCommand

    '''<summary> Variables para borrar tablas en Supertienda
    ''' ----------------------------------------------------------------------------------------------------
    ''' </summary>
    Dim strDatos As String
    Dim cmdDatos As New SqlCommand
    Dim dapDatos As New SqlDataAdapter

    '''<summary> Variables para datos de seguridad
    ''' ----------------------------------------------------------------------------------------------------
    ''' </summary>
    Dim dapSeguridad As New SqlDataAdapter 'Obtiene los datos
    Dim dasSeguridad As New DataSet 'Tablas en memoria
    Dim cmdSeguridad As New SqlCommand

    ''' <summary>Variables Globales
    '''----------------------------------------------------------------------------------------------------
    '''</summary>
    Dim strSeguridad As String 'base de datos Seguridad
    Dim strPF As String
    Dim strSistema As String
    Dim strPath As String 'Path con la ruta donde están las bases de datos
    Dim strPathBk As String 'Ruta para mandar el Bk completo
    Dim modstrcnnBDPdv As String 'Cadena de conexión a la BD del punto de venta
    Dim modstrBDPdv As String
    Dim strConecBDant As String 'Conexión de la base de datos
    Dim strDesconecBDant As String 'Desconexión de la base de datos
    Dim strConecBD As String 'Conexión de la base de datos
    Dim strDesconecBD As String 'Desconexión de la base de datos
    Dim strCnnBDant As String 'Conexión a la base de datos
    Dim strCnnBD As String 'Conexión a la base de datos
    Dim strCnnBDm As String 'Conexión a la base de datos
    Dim strBDPdv As String 'Path de BD antes del proceso
    Dim strBDNva As String 'Path de BD después del proceso
    Dim strBDData As String 'Base de datos Data
    Dim strBDLdf As String 'Base de datos Log
    Dim strFechaBk As String 'Fecha del respaldo
    Dim strBKaaaammdd As String 'Backup de la Base del Punto de Venta, sirve para generar el archivo de respaldo
    Dim strFechaG As String
    Dim strMsgLog As String
    Dim strTipo As String
    Dim strActividad As String
    Dim strServer As String
    Dim strNum As String

    ''' <summary>Variables de globales Usuario
    ''' ----------------------------------------------------------------------------------------------------
    ''' </summary>
    Dim modClaveUsuarioAcceso As String
    Dim modNombreUsuarioAcceso As String
    Dim modSvrSql As String
    Dim mdatFecVta As Date
    Dim mdatFecSel As Date
    Dim intCtaAut As Integer
    Dim intCta As Integer
    Dim bolError As Boolean
    Dim bolCierreDia As Boolean
    ''' <summary>
    ''' Only the drive part of the current directory at construction is kept, e.g. "D:" gives
    ''' "D:\SierraBD".
    ''' </summary>
    Dim modPathBD As String = Mid(CurDir(), 1, 2) & "\SierraBD"
    Dim strPathBdBk As String = Mid(CurDir(), 1, 2) & "\BkPdv" 'Ruta de las bases de datos BK
    Dim modPswSql As String = "<sql-password>"

    '''<summary>Componente para compresión de archvios zip
    ''' ----------------------------------------------------------------------------------------------------
    '''</summary>
    Dim ZipForge As New ComponentAce.Compression.ZipForge.ZipForge
    Dim strNumeroUsuario As String 'Número del usuario que realiza el cierre
    Dim strNombreUsuario As String 'Nombre del usuario que realiza el cierre

    ''' <summary> dllCierreDiario.CierreDiario
    ''' Proceso para preparar el cierre diario.
    ''' ----------------------------------------------------------------------------------------------------
    ''' </summary>
    Public Function CierreDiario(ByVal strcnnBDPdvIn As String, ByVal fecSelIn As String, ByVal SvrSqlIn As String,
                                 ByVal NumUsuIn As String, ByVal NomUsuIn As String) As String
        modstrcnnBDPdv = strcnnBDPdvIn
        ' CDate throws if fecSelIn is not a date readable under the current culture, before any
        ' database work starts.
        mdatFecSel = CDate(fecSelIn)
        modSvrSql = SvrSqlIn
        strNumeroUsuario = NumUsuIn
        strNombreUsuario = NomUsuIn
        modstrBDPdv = "BDPdv"
        strPF = System.Environment.GetEnvironmentVariable("processor_architecture")
        ' A 32-bit process on 64-bit Windows sees x86 here, so only a 64-bit process takes the
        ' (x86) folder.
        If strPF = "AMD64" Then
            strPF = System.Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = System.Environment.GetEnvironmentVariable("programfiles")
        End If

        'Checar archivo BK, si no existe crearlo, solo si no hay error, si hay error regresas
        'Tomar archivo BK y separar BD, es decir una copia de las 2 bases que hay que procesar, sumarizar y borrar en original 
        'y actualizar fecha
        Proceso_CierreDiario()
        bolError = Not bolCierreDia
        Return bolError
    End Function
    Sub Proceso_CierreDiario()
        ' Must run first: it loads mdatFecVta, which names the backup, and intCtaAut, which
        ' Borrar_InfoBD writes back.
        Leer_Parametros()
        strSistema = "Punto de Venta"
        strBDPdv = "BDPdv"
        strPath = modPathBD & "\Pdv"
        ' Month 3 and day 5 give "0305". The year is not padded, so the default date left when no
        ' PdvPrm row is read gives "10101" here but "00010101" in strFechaG.
        strFechaBk = mdatFecVta.Year & Format(mdatFecVta.Month, "00") & Format(mdatFecVta.Day, "00") 'fecha de respaldo en sistemas(admin) diferentes por el sentido inverso año/dia/mes
        strBKaaaammdd = "BK" & strFechaBk & ".zip"
        strFechaG = Format(mdatFecVta.Date, "yyyyMMdd") 'fecha de generacion de respaldo
        strBDNva = modstrBDPdv
        ' The zip FileName is relative, so the archive is created in this folder, the same place
        ' Copiar_BaseDatos copies it from.
        ChDir(modPathBD & "\Pdv")

        'Validar que no exista BK de hoy, para que no lo haga más de una vez al día
        strPathBk = strPathBdBk & "\Bk\" & strBKaaaammdd
        ' The zip name comes from the sales date, so this file is the only mark that the day was
        ' already closed; checking before the detach makes a repeated call change nothing.
        If IO.File.Exists(strPathBk) = True Then
            strMsgLog = "CIERRE DIARIO AUTOMATICO ABORTADO - YA HIZO EL CIERRE DEL DIA " & mdatFecVta.ToShortDateString
            Grabar_SvrLog()
            bolCierreDia = False
            Exit Sub
        End If

        'Asignar conexiones a las bases de datos
        Asignar_conexion()
        'Separar ambas bases de datos
        strConecBDant = strConecBD
        strDesconecBDant = strDesconecBD
        strCnnBDant = strCnnBD
        ' sp_detach_db fails while any other session uses the database; then bolCierreDia is False
        ' and the run stops before the backup, with the database still attached and no data
        ' changed.
        Separar_BD()
        If bolCierreDia = False Then
            Exit Sub
        ElseIf bolCierreDia = True Then
            'Copiar Base de datos a respaldo , crear BKDDDDDD.zip y mover a /Pdv/Bk/
            Copiar_BaseDatos()
            If bolCierreDia = False Then
                Adjuntar_BD()
                Exit Sub
            End If
        End If

        Asignar_conexion()
        'adjunta la última BD y la renombramos a BDPdv
        Adjuntar_BD()
        If bolCierreDia = False Then
            Exit Sub
        End If

        'Borrar tablas de información de la base de datos con la última fecha
        'Excepto las tablas de seguridad, usuarios y folios
        Borrar_InfoBD()
        If bolCierreDia = False Then
            Exit Sub
        End If

        'Se actualiza fecha
        Actualizar_Fecha()
        If bolCierreDia = False Then
            Exit Sub
        End If
        Beep()
        ' mdatFecVta was already advanced by Actualizar_Fecha, so this message carries the next
        ' sales date, while strBKaaaammdd below still names the day that was closed.
        strMsgLog = "CIERRE DIARIO AUTOMATICO COMPLETADO " & mdatFecVta.ToShortDateString
        Grabar_SvrLog()
        strTipo = "P"
        strActividad = "Proceso automático Cierre diario. Se creó venta del " & strBKaaaammdd
        Registra_Seguridad()
        bolCierreDia = True
    End Sub
    ''' <summary>
    ''' Asigna conexiones de base de datos
    ''' </summary>
    Private Sub Asignar_conexion()
        strConecBD = "EXEC sp_attach_db '" & modstrBDPdv & "', '" & strPath & "\" & modstrBDPdv & "_Data.mdf', '" & strPath & "\" & modstrBDPdv & "_Log.ldf'"
        ' The second argument 'true' skips UPDATE STATISTICS before detaching.
        strDesconecBD = "EXEC sp_detach_db '" & modstrBDPdv & "', 'true'"

        strServer = modSvrSql
        ' With pooling off, Close ends the server session instead of keeping it for reuse.
        strCnnBD = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDPdv & ";POOLING=FALSE" 'En producción
        ' Detach and attach run from master because a session whose current database is BDPdv
        ' would block the detach.
        strCnnBDm = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=master"
    End Sub
    ''' <summary>
    ''' Separar bases de datos, necesaria para poder hacer cambios en el servidor
    ''' </summary>
    Private Sub Separar_BD()
        'Separar base de datos
        cnnBD.ConnectionString = strCnnBDm 'master
        Try
            cnnBD.Open()
            cmdDatos.Connection = cnnBD
            cmdDatos.CommandText = strDesconecBD
            cmdDatos.ExecuteNonQuery()
            bolCierreDia = True
        Catch ex As Exception
            bolCierreDia = False
        Finally
            cmdDatos.Dispose()
        End Try
        cmdDatos.Dispose()
        cnnBD.Close()
        cnnBD.Dispose()
    End Sub
    ''' <summary>
    ''' Adjuntar bases de datos para poder hacer cambios en el servidor
    ''' </summary>
    Private Sub Adjuntar_BD()
        'Adjuntar base de datos
        cnnBD.ConnectionString = strCnnBDm
        Try
            cnnBD.Open()
            cmdDatos.Connection = cnnBD
            cmdDatos.CommandText = strConecBD
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            bolCierreDia = False
        Finally
            cmdDatos.Dispose()
        End Try
        cmdDatos.Dispose()
        cnnBD.Close()
        cnnBD.Dispose()
    End Sub

    ''' <summary>
    ''' Crea una copia de Bk de la base de datos
    ''' </summary>
    Private Sub Copiar_BaseDatos()
        strPathBk = strPathBdBk & "\Bk\" & strBKaaaammdd  'lugar a donde lo copia
        'Validar que no exista BK de la fecha, para que no lo haga más de una vez, ejemplo no debe de existir BKaaaammdd.zip
        'aquí el BK no puede existir, para que continúe
        'Si lo encuentra quiere decir que ya hizo el cierre de la fecha
        If IO.File.Exists(strPathBk) = True Then
            'Abandonar el proceso
            bolCierreDia = False
            Exit Sub
        End If

        ' These are the same files named in the sp_attach_db command; Windows file names ignore
        ' case, so ".MDF" and ".mdf" match.
        strBDData = strBDPdv & "_Data.MDF"
        strBDLdf = strBDPdv & "_Log.LDF"
        'Crear el paquete Zip con el BK
        Compacta_Bk()
        If bolCierreDia = False Then
            Exit Sub
        End If
        'Mover BK a carpeta /Pdv/BK
        Try
            ' Copy first, delete after: if the delete fails the run still counts as backed up, and
            ' the leftover zip in \Pdv is replaced by the next FileMode.Create.
            FileSystem.FileCopy(modPathBD & "\Pdv\" & strBKaaaammdd, strPathBk) '\Bk
            Try 'se borra BKaaaammdd.zip de la carpeta \pdv
                Kill(modPathBD & "\Pdv\" & strBKaaaammdd)
            Catch ex As Exception
            End Try
            bolCierreDia = True
        Catch ex As Exception
            bolCierreDia = False
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Obtiene número de usuarios conectados por medio de una consulta al administrador de SQL.
    ''' </summary>
    Private Sub Usuarios_conectados()
        Dim dapUsu As New SqlClient.SqlDataAdapter
        Dim dasUsu As New DataSet
        Dim cnnUsu As New SqlClient.SqlConnection
        Dim strCnnUsu As String
        Dim strqryUsu As String

        strCnnUsu = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=master" 'master
        Try          'se intenta conectar a la bd
            bolCierreDia = True
            cnnUsu.ConnectionString = strCnnUsu
            cnnUsu.Open()
            ' Each row is one server session whose current database is BDPdv, so strNum counts
            ' them, e.g. "0" when there are none.
            strqryUsu = "select spid, loginame, hostname, cmd from master..sysprocesses where db_name(dbid)='" & modstrBDPdv & "'"
            dapUsu = New SqlDataAdapter(strqryUsu, cnnUsu)
            dasUsu = New DataSet
            dapUsu.Fill(dasUsu, "tblUsuario")
            strNum = dasUsu.Tables(0).Rows.Count.ToString
        Catch ex As Exception
            MsgBox(ex.Message)
            bolCierreDia = False
        Finally
            cmdDatos.Dispose()
        End Try
        dapUsu.Dispose()
        dasUsu.Dispose()
        cnnUsu.Close()
        cnnUsu.Dispose()
    End Sub

    ''' <summary>
    ''' Crear el zip para el backup
    ''' </summary>
    Private Sub Compacta_Bk()
        'Lo comprime en la misma carpeta donde está
        ChDir(modPathBD & "\Pdv")
        Try
            ZipForge.FileName = strBKaaaammdd
            ' Create replaces any archive of the same name in \Pdv; BaseDir makes the two relative
            ' names below resolve in that folder.
            ZipForge.OpenArchive(IO.FileMode.Create)
            ZipForge.BaseDir = modPathBD & "\Pdv"
            ZipForge.AddFiles(strBDData)
            ZipForge.AddFiles(strBDLdf)
        Catch ex As Exception
            MsgBox(ex.ToString)
            bolCierreDia = False
        Finally
            ' Closing in Finally releases the archive file even when AddFiles throws; an error sets
            ' bolCierreDia False, so the unfinished zip is not copied as the backup.
            ZipForge.CloseArchive()
        End Try
    End Sub
    ''' <summary>
    ''' Borrado de las tablas de información
    ''' </summary>
    Private Sub Borrar_InfoBD()
        'Revisa cuentas activas, si las hay, borra las cuentas cerradas y traspasa las activas a cero trans y cta
        cnnBDSum.ConnectionString = modstrcnnBDPdv 'BDPdv 
        cnnBDSum.Open()
        ' Rows with PdvCta_StaAbi '0' are kept and rows with '1' are deleted below. If this count
        ' fails, bolCierreDia is False and no table is cleared.
        strSum = "SELECT COUNT(PdvCta_Cta) FROM PdvCta  WHERE PdvCta_StaAbi = " & PreparaStr("0")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            ' Option Strict Off converts the Object returned by ExecuteScalar to Integer.
            intCta = cmdSum.ExecuteScalar
        Catch ex As Exception
            bolCierreDia = False
        End Try
        cnnBDSum.Close()
        cnnBDSum.Dispose()
        If bolCierreDia = False Then
            Exit Sub
        End If

        'Borrado de tablas
        cnnBDPdv.ConnectionString = modstrcnnBDPdv 'BDPdv 
        cnnBDPdv.Open()
        ' The PdvCta count alone decides the branch for PdvCdx as well.
        If intCta > 0 Then 'hay cta(s) activa(s)
            strPdv = "DELETE PdvCta WHERE PdvCta_StaAbi = " & PreparaStr("1") '- sólo cuentas cerradas
            Borrar_Tabla()
            strPdv = "UPDATE PdvCta SET PdvCta_Fwd = " & PreparaStr("f") 'cuentas activas fwd = falso
            dapPdv.UpdateCommand = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
            strDatos = strPdv
            Actualiza_datos2()
            strPdv = "DELETE PdvCdx WHERE PdvCdx_StaAbi = " & PreparaStr("1") '- sólo cuentas cerradas
            Borrar_Tabla()
            strPdv = "UPDATE PdvCdx SET PdvCdx_Fwd = " & PreparaStr("f") 'cuentas activas fwd = falso
            dapPdv.UpdateCommand = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
            strDatos = strPdv
            Actualiza_datos2()
        Else 'no hay cta activa
            strPdv = "TRUNCATE TABLE PdvCta " '- Todas - Cuentas 31
            Borrar_Tabla()
            ' After TRUNCATE, SQL Server gives the first new row the reseed value itself, so the
            ' next identity is 0 and not 0 plus the increment.
            strPdv = "DBCC CHECKIDENT(PdvCta,RESEED,0)" '-todas cuentas de regreso en 0
            Borrar_Tabla()
            strPdv = "TRUNCATE TABLE PdvCdx " '- Todas - catálogo cuentas 31 abiertas que aun no pasan a ventas
            Borrar_Tabla()
            strPdv = "DBCC CHECKIDENT(PdvCdx,RESEED,0)" '-todas cuentas de regreso en 0
            Borrar_Tabla()
        End If

        'Empleados
        strPdv = "UPDATE PdvEmp SET PdvEmp_Sta = " & PreparaStr("0") & " ,PdvEmp_Turno = " & PreparaStr("0") & " ,PdvEmp_UltCta = " & PreparaStr(0)
        dapPdv.UpdateCommand = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
        strDatos = strPdv
        Actualiza_datos2()
        strPdv = "TRUNCATE TABLE PdvEys " '- Todas - Empleados y Su Accceso a Opciones
        Borrar_Tabla()
        strPdv = "DBCC CHECKIDENT(PdvEys,RESEED,0)" '-todos los empleados de regreso en 0
        Borrar_Tabla()

        'Folios
        strPdv = "UPDATE PdvFol SET PdvFol_FolCta = " & PreparaStr(intCtaAut) & " WHERE PdvFol_Cve = " & PreparaStr("0001")
        dapPdv.UpdateCommand = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
        strDatos = strPdv
        Actualiza_datos2()

        'Impresoras
        strPdv = "UPDATE PdvImp SET PdvImp_Env = " & PreparaStr(0)
        dapPdv.UpdateCommand = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
        strDatos = strPdv
        Actualiza_datos2()

        strPdv = "UPDATE PdvPos SET PdvPos_Sta = " & PreparaStr("0") ' - Cajas Registradoras pasa a cerrar caja automáticamente 
        dapPdv.UpdateCommand = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
        strDatos = strPdv
        Actualiza_datos2()

        'Reportes Grabados
        strPdv = "TRUNCATE TABLE PdvPag " '- Todas - Especifica el número del reporte, #artículo, precios y el barcode
        Borrar_Tabla()
        strPdv = "DBCC CHECKIDENT(PdvPag,RESEED,0)" '-todos de regreso en 0
        Borrar_Tabla()
        'Transferencias de almacén
        strPdv = "TRUNCATE TABLE PdvTfc " '-- Todas - ocupado en Traslado Contado y Pedido Contado
        Borrar_Tabla()
        strPdv = "TRUNCATE TABLE PdvTfp " ' - Transferencias de Salida en Traslado y Pedido Contado
        Borrar_Tabla()
        cnnBDPdv.Close()
        cnnBDPdv.Dispose()
    End Sub
    Private Sub Actualizar_Fecha()
        'Hay que incrementarle un día a la fecha anterior para poder continuar con el cierre del día siguiente
        'Hay que actualizar la fecha de la venta con la fecha de la contabilidad
        mdatFecVta = mdatFecVta.AddDays(1)
        strFechaG = Format(mdatFecVta, "yyyyMMdd").ToString
        ' SQL Server reads the unseparated yyyyMMdd form the same way under any language or
        ' DATEFORMAT setting.
        strDatos = "UPDATE PdvPrm SET PdvPrm_FecVta = " & PreparaStr(strFechaG) & " WHERE PdvPrm_Cve = " & PreparaStr("0001")
        dapDatos.UpdateCommand = New SqlClient.SqlCommand(strDatos, cnnBDPdv)
        strDatos = strDatos
        ' Actualiza_datos opens its own connection on cnnBDPdv2, because cnnBDPdv was closed and
        ' disposed at the end of Borrar_InfoBD.
        Actualiza_datos()
    End Sub
    Private Sub Borrar_Tabla()
        Try
            dapPdv.DeleteCommand = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
            strDatos = strPdv
            Actualiza_datos2()
        Catch ex As Exception
        Finally
            dapPdv.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Graba un log en el Server
    ''' </summary>
    Private Sub Grabar_SvrLog()
        ' Se escribe al final del archivo, si no existe lo crea
        Dim objMyFile As System.IO.StreamWriter
        objMyFile = My.Computer.FileSystem.OpenTextFileWriter("c:\SierraDocs\Pdv\Svr.log", True)
        ' hh is the 12-hour clock and no AM/PM marker is written.
        objMyFile.WriteLine(Format(Now, "dd-MMM-yyyy  hh:mm:ss  ").ToUpper & strMsgLog)
        objMyFile.Close()
    End Sub
    ''' <summary>
    ''' Toma los datos de la empresa para pasar datos a herramientas
    ''' </summary>
    Private Sub Leer_Parametros()
        Try
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            strPdv = "SELECT * FROM PdvPrm WHERE PdvPrm_Cve = " & PreparaStr("0001")
            cmdPdv = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
            dapPdv.SelectCommand = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
            darPdv = cmdPdv.ExecuteReader
            ' If no row matches, mdatFecVta and intCtaAut keep their current values (the default
            ' date and 0 on a fresh instance), because the fallbacks below run only after a row is
            ' read.
            If darPdv.HasRows = True Then
                If darPdv.Read Then
                    Try
                        ' Ordinals count from 0 in the SELECT * column order of PdvPrm, so column
                        ' 21 must be the sales date and column 17 an int.
                        mdatFecVta = darPdv.GetDateTime(21) 'fecha de parámetros, fecha de ventas
                    Catch ex As Exception
                        mdatFecVta = Today.Date
                    End Try
                    Try
                        intCtaAut = darPdv.GetInt32(17)
                    Catch ex As Exception
                        intCtaAut = 1000
                    End Try
                End If
            End If
        Catch ex As Exception
        Finally
            cmdPdv.Dispose()
            dapPdv.Dispose()
            If Not darPdv Is Nothing Then darPdv.Close()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try
    End Sub
    Private Sub Actualiza_datos()
        Try
            cnnBDPdv2.ConnectionString = modstrcnnBDPdv
            cnnBDPdv2.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDPdv2)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            bolCierreDia = False
        Finally
            cmdDatos.Dispose()
            cnnBDPdv2.Close()
            cnnBDPdv2.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Runs on the already open cnnBDPdv and swallows any error, so one failing statement in
    ''' Borrar_InfoBD does not stop the ones after it.
    ''' </summary>
    Private Sub Actualiza_datos2()
        Try
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDPdv)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Blank or whitespace-only text becomes unquoted NULL; otherwise quotes are doubled and the
    ''' trimmed text is quoted, so " it's " becomes 'it''s'. A Nothing argument throws on Trim.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        Dim strCambio As String
        'Si la cadena esta nula, regresa "NULL", el campo quiere decir que es opcional, si lleva valor regresa el string limpio para insertar en la tabla)
        If strValor.Trim = "" Then  'quiere decir que no hay nada en esta cadena, y lo voy a insertar en la tabla como NULL, porque el campo SI es opcional
            Return "NULL"
        Else
            strCambio = Replace(strValor, "'", "''") 'busca comillas simples para sustituirlas por doble comilla simple y pueda grabra el apóstrofe
            Return "'" & strCambio.Trim & "'"
        End If
    End Function
    Sub Registra_Seguridad()
        '---------------------------------------------------------------------
        ' Registra en la tabla de seguridad, los movimientos realizados
        ' por el usuario. Puede ser inicio de sistema, fin del sistema,
        ' operaciones de inserción, eliminación o actualización de la base de datos o alguna consulta que se haya ejecutado.
        ' El número de usuario y el nombre se pasa como parametro
        '---------------------------------------------------------------------
        Dim datFecha As String = Format(CDate(Today.Date), "yyyyMMdd").ToString
        ' Validar la longitud de la actividad no sea mayor a 200 caracteres
        Try
            ' A 250-character activity keeps its first 200 characters.
            If Len(strActividad) > 200 Then
                strActividad = Mid(strActividad, 1, 200)
            End If
        Catch ex As Exception
            strActividad = ""
        End Try
        Try                  'se intenta conectar a la bd
            ' There is no column list, so the six values must follow the PdvSeguridad column
            ' order: user number, user name, date, time, type, activity.
            strSeguridad = "INSERT INTO PdvSeguridad VALUES (" &
                PreparaStr(strNumeroUsuario) & "," &
                PreparaStr(strNombreUsuario) & "," &
                PreparaStr(datFecha) & "," &
                PreparaStr(TimeOfDay) & "," &
                PreparaStr(strTipo) & "," &
                PreparaStr(strActividad) & ")"
            dapSeguridad.InsertCommand = New SqlClient.SqlCommand(strSeguridad, cnnBDPdv)
            strDatos = strSeguridad
            ' Actualiza_datos opens its own connection, since cnnBDPdv is already closed at this
            ' point.
            Actualiza_datos()
        Catch ex As Exception
        End Try
        dapSeguridad.Dispose()
    End Sub
End Class
