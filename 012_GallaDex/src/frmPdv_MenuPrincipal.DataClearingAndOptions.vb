' Resets the point-of-sale database for a new day, clears the security log, reads the SS license
' file, animates a rotating logo and enables menu items from an option string, all within the main
' menu form. The clearing routines share form-level fields. The SQL text is placed in strPdv or
' strTabla and copied to strDatos. One of the Actualiza_* helpers then executes it on a connection
' that must already be open, so each caller opens the connection first and closes it afterwards.
' Borrar_InfoBD gathers only the first SQL error and shows it at the end, while the security
' clearing shows each error as it happens and records success in bolCierreDia. Timer1 draws one
' more degree of rotation per tick and Timer2 restarts it after a pause.
Imports System.IO
Imports System.Data.SqlClient
Imports System.Diagnostics
Imports ZipForge
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports CrystalDecisions.CrystalReports.Engine
Imports Microsoft.Win32.TaskScheduler
Imports System.Threading

Partial Public Class frmPdv_MenuPrincipal
   Inherits System.Windows.Forms.Form

#Region "BORRAR INFO DE BASE DE DATOS"
   ''' <summary>
   ''' First SQL error met during the current Borrar_InfoBD run; emptied before the clearing starts
   ''' and shown once at the end, so later failures in the same run are not reported.
   ''' </summary>
   Private strErrBorrar As String
   ''' <summary>
   ''' Clears the daily tables in a fixed sequence on cnnBDPdv. The branch depends on how many
   ''' PdvCta rows have PdvCta_StaAbi equal to '0'. With any such rows, only the '1' rows of PdvCta
   ''' and PdvCdx are deleted, and the remaining rows are kept with their _Fwd column set to 'f'.
   ''' With none, both tables are truncated and their identities reseeded. The remaining tables are
   ''' reset in both cases.
   ''' </summary>
   Private Sub Borrar_InfoBD()
      'Borra información para tomar informacion de nuevo de sucursales.
      'Buscar si existe información faltante o en proceso.
      cnnBDSum.ConnectionString = modstrcnnBDPdv
      cnnBDSum.Open()
      'Conta número de registros que hay en cada tabla.
      strSum = "SELECT COUNT(PdvCta_Cta) FROM PdvCta  WHERE PdvCta_StaAbi = " & PreparaStr("0")
      ' The count runs on its own connection, cnnBDSum, which is closed before the clearing
      ' connection is opened.
      cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
      Try
         ' If the count fails, the error is shown and the process stops before any table is
         ' cleared, and the sales date is not moved on.
         intCta = cmdSum.ExecuteScalar()
      Catch ex As Exception
         MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
         bolCierreDia = False
         cnnBDSum.Close()
         cnnBDSum.Dispose()
         Exit Sub
      End Try
      cnnBDSum.Close()
      cnnBDSum.Dispose()

      'Borrar las tablas para volver a empezar.
      cnnBDPdv.ConnectionString = modstrcnnBDPdv
      cnnBDPdv.Open()
      ' Reset after the count so that only errors from the clearing statements below are
      ' collected.
      strErrBorrar = ""

      ' Example: a count of 3 takes this branch, so PdvCta and PdvCdx keep their '0' rows and lose
      ' only the '1' rows; a count of 0 takes the Else branch and empties both tables.
      If intCta > 0 Then 'Hay información faltante.
         'Borrar tabla de cabeceras.
         strPdv = "DELETE PdvCta WHERE PdvCta_StaAbi = " & PreparaStr("1")
         Borrar_Tabla()
         'Actualizar para transferir.
         strPdv = "UPDATE PdvCta SET PdvCta_Fwd = " & PreparaStr("f")
         dapPdv.UpdateCommand = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
         strDatos = strPdv
         Actualiza_datos2()

         'Borrar tabla de detalles.
         strPdv = "DELETE PdvCdx WHERE PdvCdx_StaAbi = " & PreparaStr("1")
         Borrar_Tabla()
         'Actualizar para transferir.
         strPdv = "UPDATE PdvCdx SET PdvCdx_Fwd = " & PreparaStr("f")
         dapPdv.UpdateCommand = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
         strDatos = strPdv
         Actualiza_datos2()
      Else 'No hay información faltante por tomar.
         'Borrar tabla de cabeceras.
         strPdv = "TRUNCATE TABLE PdvCta "
         Borrar_Tabla()
         'Inicializar consecutivo cabeceras.
         strPdv = "DBCC CHECKIDENT(PdvCta,RESEED,0)"
         Borrar_Tabla()
         'Borrar tabla de detalles.
         strPdv = "TRUNCATE TABLE PdvCdx "
         Borrar_Tabla()
         'Inicializar consecutivo detalles.
         strPdv = "DBCC CHECKIDENT(PdvCdx,RESEED,0)"
         Borrar_Tabla()
      End If
      ' Runs in both branches: every PdvEmp row gets status '0', shift '0' and last account 0.
      strPdv = "UPDATE PdvEmp SET PdvEmp_Sta = " & PreparaStr("0") & " ,PdvEmp_Turno = " & PreparaStr("0") & " ,PdvEmp_UltCta = " & PreparaStr(0)
      dapPdv.UpdateCommand = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
      strDatos = strPdv
      Actualiza_datos2()
      'Borrar tabla de Entradas y salidas Cajeros.
      strPdv = "TRUNCATE TABLE PdvEys "
      Borrar_Tabla()
      'Inicializar consecutivo entradas y salidas.
      strPdv = "DBCC CHECKIDENT(PdvEys,RESEED,0)"
      Borrar_Tabla()

      'INICIALIZAR FOLIO DE CUENTAS.
      Try
         ' The starting account folio comes from mCtaAut; if reading or converting it throws, 1000
         ' is used instead, and the value is written to the PdvFol row with key '0001'.
         intCtaAut = mCtaAut
      Catch ex As Exception
         intCtaAut = 1000
      End Try
      strPdv = "UPDATE PdvFol SET PdvFol_FolCta = " & PreparaStr(intCtaAut) & " WHERE PdvFol_Cve = " & PreparaStr("0001")
      dapPdv.UpdateCommand = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
      strDatos = strPdv
      Actualiza_datos2()
      '******************************************************************************************* 

      'INICIALIZAR IMPRESIONES.
      strPdv = "UPDATE PdvImp SET PdvImp_Env = " & PreparaStr(0)
      dapPdv.UpdateCommand = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
      strDatos = strPdv
      Actualiza_datos2()
      '*********************************************************************************** 

      'INICIALIZAR POS.
      strPdv = "UPDATE PdvPos SET PdvPos_Sta = " & PreparaStr("0")
      dapPdv.UpdateCommand = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
      strDatos = strPdv
      Actualiza_datos2()
      '*********************************************************************************** 

      'Borrar tabla de Formas de pago.
      strPdv = "TRUNCATE TABLE PdvPag "
      Borrar_Tabla()
      'Inicializar consecutivo formas de pago.
      strPdv = "DBCC CHECKIDENT(PdvPag,RESEED,0)"
      Borrar_Tabla()

      'Borrar tabla de cabeceras de facturación.
      strPdv = "TRUNCATE TABLE PdvTfc "
      Borrar_Tabla()

      'Borrar tabla de detalles de facturación.
      strPdv = "TRUNCATE TABLE PdvTfp "
      Borrar_Tabla()
      ' Shown only when some statement failed, and the message holds the first failure only, even
      ' if several statements failed.
      If strErrBorrar <> "" Then
         MessageBox.Show(strErrBorrar, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
      End If

      cnnBDPdv.Close()
      cnnBDPdv.Dispose()
   End Sub
   ''' <summary>
   ''' Runs the statement currently held in strPdv; callers must set strPdv and have cnnBDPdv open
   ''' before each call.
   ''' </summary>
   Private Sub Borrar_Tabla()
      Try
         ' The statement runs through Actualiza_datos2, which keeps the first SQL error, so a
         ' failed TRUNCATE, DELETE or reseed is reported at the end and the remaining steps still
         ' run.
         dapPdv.DeleteCommand = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
         strDatos = strPdv
         Actualiza_datos2()
      Catch exc As Exception
         MessageBox.Show(exc.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
      Finally
         ' The adapter is disposed after every statement; the next call assigns it a new
         ' DeleteCommand.
         dapPdv.Dispose()
      End Try
   End Sub
   Private Sub Actualiza_datos2()
      Try
         ' Uses the shared cnnBDPdv, which must already be open; the first error is kept in
         ' strErrBorrar, which Borrar_InfoBD shows once at its end.
         cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDPdv)
         cmdDatos.ExecuteNonQuery()
      Catch exc As Exception
         If strErrBorrar = "" Then strErrBorrar = exc.Message.ToString

      Finally
      End Try
   End Sub
   ''' <summary>
   ''' Runs strDatos on cnnBDCdx2, which the caller must have opened; any exception is caught and
   ''' dropped without a message or a flag, so the caller cannot tell from here whether the
   ''' statement ran.
   ''' </summary>
   Private Sub Actualiza_datosPlu()
      Try
         cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDCdx2)
         cmdDatos.ExecuteNonQuery()
      Catch exc As Exception

      Finally
      End Try
   End Sub

#End Region


#Region "BORRAR ARCHIVOS DE SEGURIDAD"
   ''' <summary>
   ''' Empties PdvSeguridad, resets its identity and then records the daily close as a security
   ''' entry, advancing pbar1 three times: once before the clearing, once inside Borrar_Seguridad
   ''' and once after it. The connection stays open through Registra_seguridad and is closed only
   ''' afterwards.
   ''' </summary>
   Private Sub Proceso_BorrarSeguridad()
      cnnBDPdv.ConnectionString = modstrcnnBDPdv
      cnnBDPdv.Open()
      pbar1.PerformStep()
      'Borrar tabla de seguridad pdv.
      strPdv = "TRUNCATE TABLE PdvSeguridad "
      ' Borrar_Seguridad runs strPdv first and then strTabla through Inicializar_consecutivo, so
      ' both must be set before the call.
      strTabla = "DBCC CHECKIDENT(PdvSeguridad,RESEED,0)"
      Borrar_Seguridad()
      pbar1.PerformStep()
      ' strTipo and strActividad are set for the Registra_seguridad call that follows.
      strTipo = "P"
      strActividad = "Proceso automático Punto de venta: Cierre diario. "
      Registra_seguridad()
      cnnBDPdv.Close()
      cnnBDPdv.Dispose()
   End Sub
   Private Sub Borrar_Seguridad()
      pbar1.PerformStep()
      Try
         dapPdv.DeleteCommand = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
         strDatos = strPdv
         ' Actualiza_DatosPdv catches its own errors, so the reseed below still runs when the
         ' TRUNCATE fails, and bolCierreDia ends up reflecting the reseed, the last statement run.
         Actualiza_DatosPdv()
         'Inicializar consecutivo.
         Inicializar_consecutivo()
      Catch exc As Exception
         MessageBox.Show(exc.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
      Finally
         dapPdv.Dispose()
      End Try
   End Sub
   ''' <summary>
   ''' Unlike Actualiza_datos2, each error is shown immediately and bolCierreDia is set after every
   ''' statement, True on success and False on failure, so it holds the outcome of the most recent
   ''' statement only.
   ''' </summary>
   Private Sub Actualiza_DatosPdv()
      Try
         cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDPdv)
         cmdDatos.ExecuteNonQuery()
         bolCierreDia = True
      Catch exc As Exception
         MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
         bolCierreDia = False
      Finally
         cmdDatos.Dispose()
      End Try
   End Sub
   ''' <summary>
   ''' Same pattern as Actualiza_DatosPdv, but on cnnBDSeg and with a prefixed error message; the
   ''' caller opens and closes cnnBDSeg.
   ''' </summary>
   Private Sub Actualiza_DatosSeg()
      Try
         cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDSeg)
         cmdDatos.ExecuteNonQuery()
         bolCierreDia = True
      Catch exc As Exception
         MessageBox.Show("Error al actualizar datos: " & exc.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
         bolCierreDia = False
      Finally
         cmdDatos.Dispose()
      End Try
   End Sub
   ''' <summary>
   ''' Runs the reseed text held in strTabla on cnnBDPdv; because Actualiza_DatosPdv handles SQL
   ''' errors itself, this Catch sees only failures raised outside the execution.
   ''' </summary>
   Private Sub Inicializar_consecutivo()
      Try
         dapTabla.DeleteCommand = New SqlClient.SqlCommand(strTabla, cnnBDPdv)
         strDatos = strTabla
         Actualiza_DatosPdv()
      Catch exc As Exception
         MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
         Exit Sub
      Finally
         dapTabla.Dispose()
      End Try
   End Sub
#End Region


#Region "PARAMETROS SEGURIDAD"
   ''' <summary>
   ''' intMax must be set before the call; with Step 1 each PerformStep moves the bar by one, so the
   ''' bar is full after intMax calls.
   ''' </summary>
   Private Sub Parametros_ProgressBar()
      pbar1.Visible = True
      pbar1.Minimum = 0
      pbar1.Maximum = intMax
      pbar1.Value = 0
      pbar1.Step = 1
   End Sub
#End Region

#Region "LEER LICENCIA SS "
   ''' <summary>
   ''' Reads only the first line of the file mPathLic\SS&lt;strClaveLicencia&gt;.key and keeps it
   ''' undecrypted in strSSKey. It then decrypts the line with FuncCls.DecryptPassword and cuts
   ''' fixed-width fields out of the result. A missing file or a decryption error sets mExisteLicSS
   ''' to False and shows the message, while success sets it to True.
   ''' </summary>
   Private Sub Leer_Licencia_SSkey()
      strLicencia = mPathLic & "\SS" & strClaveLicencia & ".key"
      Try
         objStreamReader = New StreamReader(strLicencia)
         strLinea = objStreamReader.ReadLine
         strSSKey = strLinea
         objDesencriptado = FuncCls.DecryptPassword(strLinea)
         strLinea = objDesencriptado.ToString
         ' Mid is 1-based: start 7 with length 80 takes characters 7 through 86; if the decrypted
         ' line is shorter than the start position, Mid returns an empty string and the field ends
         ' up empty.
         modNombreEmpresa = Mid(strLinea, 7, 80).Trim
         mLicPc = Mid(strLinea, 710, 6).Trim ' NÚMERO DE LICENCIAS PC.
         mAutorizaciones = Mid(strLinea, 103, 50).Trim
         ' A line shorter than 816 characters makes Mid return an empty string rather than throw,
         ' so mPosAut and mRemAut are then empty as well.
         Try
            mPosAut = Mid(strLinea, 816, 2).Trim
         Catch ex As Exception
            mPosAut = ""
         End Try
         Try
            mRemAut = Mid(strLinea, 818, 2).Trim
         Catch ex As Exception
            mRemAut = ""
         End Try
         objStreamReader.Close()
         mExisteLicSS = True
      Catch exc As Exception
         mExisteLicSS = False
         MessageBox.Show(exc.Message.ToString, "Acceso no autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try
   End Sub
#End Region

#Region "GENERA LOGO GIRATORIO"
   ''' <summary>
   ''' Rotates a fresh copy of PicLogoF's image by intIr degrees and shows it in PicLogo, one more
   ''' degree per tick. The four corners are centred on the origin, rotated, and shifted so the
   ''' smallest X and Y become zero. The output bitmap is sized to the rotated bounding box.
   ''' </summary>
   Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
      ' The angle passes through strRota and is parsed back at the rotation step; intIr is
      ' advanced after it is read, so a cycle starting at 1 draws 1 through 360 degrees.
      strRota = intIr
      intIr += 1 'Avanza a siguiente grado.
      Dim bm1 As New Bitmap(PicLogoF.Image)
      Dim bm2 As Bitmap
      Dim corners(3) As Point
      Dim x0, y0, wid, hgt As Single
      Dim cy, sy As Single
      Dim ix As Long
      Dim radians As Single
      Dim cxPart, cyPart As Single

      ' Establecer las esquinas del bitmap original.
      wid = bm1.Width
      hgt = bm1.Height
      ' En sentido antihorario para que podamos
      ' obtener cx = sx = 0 y sy = 1.
      corners(0) = New Point(0, 0)
      corners(1) = New Point(wid, 0)
      corners(2) = New Point(0, hgt)
      corners(3) = New Point(wid, hgt)

      ' Trasladar al origen.
      cxPart = wid / 2
      cyPart = hgt / 2
      For ix = 0 To 3
         ' Point holds integers, so the Single results here and below are rounded to whole pixels
         ' when stored.
         corners(ix).X = corners(ix).X - cxPart
         corners(ix).Y = corners(ix).Y - cyPart
      Next ix

      ' Rote.
      radians = CType(Single.Parse(strRota), Single) * Math.PI / 180.0
      sy = Math.Sin(radians) : cy = Math.Cos(radians)
      For ix = 0 To 3
         x0 = corners(ix).X : y0 = corners(ix).Y
         ' Rotation by the angle: x' = x·cos + y·sin, y' = -x·sin + y·cos. Example, a 100×50 image
         ' at 90 degrees: corner (-50,-25) becomes (-25,50) and corner (50,-25) becomes (-25,-50).
         corners(ix).X = x0 * cy + y0 * sy
         corners(ix).Y = -x0 * sy + y0 * cy
      Next ix

      ' Trasladar la esquina de la parte superior izquierda al origen.
      x0 = corners(0).X : y0 = corners(0).Y
      For ix = 1 To 3
         If x0 > corners(ix).X Then x0 = corners(ix).X
         If y0 > corners(ix).Y Then y0 = corners(ix).Y
      Next ix
      For ix = 0 To 3
         corners(ix).X = corners(ix).X - x0
         corners(ix).Y = corners(ix).Y - y0
      Next ix

      ' Dibujar el resultado sobre un Bitmap.
      bm2 = New Bitmap(CInt(-2 * x0), CInt(-2 * y0))
      Dim grafico As Graphics = Graphics.FromImage(bm2)

      ' Trace el Bitmap en el paralelogramo.
      ReDim Preserve corners(2)
      grafico.DrawImage(bm1, corners)
      grafico.Dispose()
      bm1.Dispose()

      Dim imgAnterior As Image = PicLogo.Image
      PicLogo.Image = bm2
      ' The previous rotated bitmap is released, but not when it is PicLogoF's own image, which is
      ' still the source for later ticks.
      If imgAnterior IsNot Nothing AndAlso imgAnterior IsNot PicLogoF.Image Then imgAnterior.Dispose()

      ' After the tick that draws 360 degrees, Timer1 stops and the angle restarts at 1; Timer2
      ' re-enables it later.
      If intIr > 360 Then ' Completa ciclo de giro se apaga el timer y se prende el timer2.
         Timer1.Enabled = False
         intIr = 1
      End If
   End Sub
   ''' <summary>
   ''' Counts ticks in intJr and re-enables Timer1 when the count reaches intSegundos. Nothing here
   ''' stops Timer2, so it also counts while the logo is turning. After the reset to 1, an
   ''' intSegundos of 5 gives four ticks (2, 3, 4, 5) before the next restart. A value of 1 or less
   ''' is never reached again.
   ''' </summary>
   Private Sub Timer2_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer2.Tick
      intJr += 1
      If intJr = intSegundos Then
         Timer1.Enabled = True
         intJr = 1
      End If
   End Sub
#End Region

#Region "AUTORIZA OPCIONES DE LA APLICACION"
   ''' <summary>
   ''' Each character of strVectorOpciones, positions 1 to 42, enables one menu item when it is '1'
   ''' and disables it otherwise. A position beyond the string's end reads as an empty string and
   ''' disables the item. For example, '101' enables the first and third items and disables the
   ''' second and positions 4 to 42.
   ''' </summary>
   Private Sub Autoriza_Opciones()
      If Mid(strVectorOpciones, 1, 1) = "1" Then 'ALTAS PLUS
         AltaDeplusToolStripMenuItem.Enabled = True
      Else
         AltaDeplusToolStripMenuItem.Enabled = False
      End If
      If Mid(strVectorOpciones, 2, 1) = "1" Then 'ALTAs MULTIPLES
         AltamúltipleDePlusToolStripMenuItem.Enabled = True
      Else
         AltamúltipleDePlusToolStripMenuItem.Enabled = False
      End If
      If Mid(strVectorOpciones, 3, 1) = "1" Then 'ALTA DE PRECIOS TEMPORALES
         AltaDePreciostemporalesToolStripMenuItem.Enabled = True
      Else
         AltaDePreciostemporalesToolStripMenuItem.Enabled = False
      End If
      If Mid(strVectorOpciones, 4, 1) = "1" Then 'ALTA DE UPCS/SKU'S
         AltaDeupcskusToolStripMenuItem.Enabled = True
      Else
         AltaDeupcskusToolStripMenuItem.Enabled = False
      End If
      If Mid(strVectorOpciones, 5, 1) = "1" Then 'MODIFICACIONES DE PRECIOS
         ModificaciónDePreciosToolStripMenuItem.Enabled = True
      Else
         ModificaciónDePreciosToolStripMenuItem.Enabled = False
      End If
      If Mid(strVectorOpciones, 6, 1) = "1" Then 'BAJAS PLUS
         BajaMúltipleDePlusToolStripMenuItem.Enabled = True
      Else
         BajaMúltipleDePlusToolStripMenuItem.Enabled = False
      End If
      If Mid(strVectorOpciones, 7, 1) = "1" Then 'ACTUALIZAR TABLA DE PRECIOS.
         ActualizarTablaDePreciosToolStripMenuItem.Enabled = True
      Else
         ActualizarTablaDePreciosToolStripMenuItem.Enabled = False
      End If
      If Mid(strVectorOpciones, 8, 1) = "1" Then 'ALTAS DE TABLEROS
         AltaDeTablerosToolStripMenuItem.Enabled = True
      Else
         AltaDeTablerosToolStripMenuItem.Enabled = False
      End If
      If Mid(strVectorOpciones, 9, 1) = "1" Then 'ASIGNACION DE PLUS EN TABLEROS
         AsignarplusEnTablerosToolStripMenuItem.Enabled = True
      Else
         AsignarplusEnTablerosToolStripMenuItem.Enabled = False
      End If
      If Mid(strVectorOpciones, 10, 1) = "1" Then 'LOCALIZACIONES DE PLUS
         LocalizacionesToolStripMenuItem.Enabled = True
      Else
         LocalizacionesToolStripMenuItem.Enabled = False
      End If
      ' Positions 11 and 24, 13 and 25, and 14 and 26 carry similar labels but each drives a
      ' separate menu item, so each item is enabled independently.
      If Mid(strVectorOpciones, 11, 1) = "1" Then 'POS
         TerminalesPOSToolStripMenuItem1.Enabled = True
      Else
         TerminalesPOSToolStripMenuItem1.Enabled = False
      End If
      If Mid(strVectorOpciones, 12, 1) = "1" Then 'ESTRATEGIAS DE PRECIOS
         EstrategiaDePreciosToolStripMenuItem.Enabled = True
      Else
         EstrategiaDePreciosToolStripMenuItem.Enabled = False
      End If
      If Mid(strVectorOpciones, 13, 1) = "1" Then 'IMPRESORAS
         AltaDeImpresorasToolStripMenuItem.Enabled = True
      Else
         AltaDeImpresorasToolStripMenuItem.Enabled = False
      End If
      If Mid(strVectorOpciones, 14, 1) = "1" Then 'ENRUTAMIENTOS
         EnrutamientoToolStripMenuItem1.Enabled = True
      Else
         EnrutamientoToolStripMenuItem1.Enabled = False
      End If
      If Mid(strVectorOpciones, 15, 1) = "1" Then 'TABLAS DE IVAS
         TablasDeIvaToolStripMenuItem.Enabled = True
      Else
         TablasDeIvaToolStripMenuItem.Enabled = False
      End If
      If Mid(strVectorOpciones, 16, 1) = "1" Then 'MENSAJES
         MensajesToolStripMenuItem.Enabled = True
      Else
         MensajesToolStripMenuItem.Enabled = False
      End If
      If Mid(strVectorOpciones, 17, 1) = "1" Then 'MOTIVOS DE CANCELACION
         MotivosDeCancelaciónToolStripMenuItem.Enabled = True
      Else
         MotivosDeCancelaciónToolStripMenuItem.Enabled = False
      End If
      If Mid(strVectorOpciones, 18, 1) = "1" Then 'EMPLEADOS
         EmpleadosToolStripMenuItem.Enabled = True
      Else
         EmpleadosToolStripMenuItem.Enabled = False
      End If
      If Mid(strVectorOpciones, 19, 1) = "1" Then 'CLIENTES
         ClientesToolStripMenuItem.Enabled = True
      Else
         ClientesToolStripMenuItem.Enabled = False
      End If
      If Mid(strVectorOpciones, 20, 1) = "1" Then 'PLUS
         PlusToolStripMenuItem1.Enabled = True
      Else
         PlusToolStripMenuItem1.Enabled = False
      End If
      If Mid(strVectorOpciones, 21, 1) = "1" Then 'UPC/SKU'S
         UpcSkusToolStripMenuItem.Enabled = True
      Else
         UpcSkusToolStripMenuItem.Enabled = False
      End If
      If Mid(strVectorOpciones, 22, 1) = "1" Then 'TABLEROS
         TableosToolStripMenuItem.Enabled = True
      Else
         TableosToolStripMenuItem.Enabled = False
      End If
      If Mid(strVectorOpciones, 23, 1) = "1" Then 'LOCALIZACIONES
         LocalizacionesToolStripMenuItem1.Enabled = True
      Else
         LocalizacionesToolStripMenuItem1.Enabled = False
      End If
      If Mid(strVectorOpciones, 24, 1) = "1" Then 'POS
         TerminalesPosToolStripMenuItem2.Enabled = True
      Else
         TerminalesPosToolStripMenuItem2.Enabled = False
      End If
      If Mid(strVectorOpciones, 25, 1) = "1" Then 'IMPRESORAS
         ImpresorasToolStripMenuItem.Enabled = True
      Else
         ImpresorasToolStripMenuItem.Enabled = False
      End If
      If Mid(strVectorOpciones, 26, 1) = "1" Then 'ENRUTAMIENTOS
         EnrutamientoToolStripMenuItem2.Enabled = True
      Else
         EnrutamientoToolStripMenuItem2.Enabled = False
      End If
      If Mid(strVectorOpciones, 27, 1) = "1" Then 'CONSULTAS DE EMPLEADOS
         EmpleadosToolStripMenuItem1.Enabled = True
      Else
         EmpleadosToolStripMenuItem1.Enabled = False
      End If
      If Mid(strVectorOpciones, 28, 1) = "1" Then 'CONSULTAS DE CLIENTES
         ClientesToolStripMenuItem1.Enabled = True
      Else
         ClientesToolStripMenuItem1.Enabled = False
      End If
      If Mid(strVectorOpciones, 29, 1) = "1" Then 'PUNTO DE VENTA EN MODO NORMAL
         PuntoDeventaToolStripMenuItem.Enabled = True
      Else
         PuntoDeventaToolStripMenuItem.Enabled = False
      End If
      If Mid(strVectorOpciones, 30, 1) = "1" Then 'PARAMETROS DE LA APLICACIÓN
         ParámetrosToolStripMenuItem.Enabled = True
      Else
         ParámetrosToolStripMenuItem.Enabled = False
      End If
      If Mid(strVectorOpciones, 31, 1) = "1" Then 'DATOS GENERALES DE EMPRESA
         DatosGeneralesToolStripMenuItem.Enabled = True
      Else
         DatosGeneralesToolStripMenuItem.Enabled = False
      End If
      If Mid(strVectorOpciones, 32, 1) = "1" Then 'LIBERAR CONCURRENCIA
         LiberarConcurrenciaToolStripMenuItem.Enabled = True
      Else
         LiberarConcurrenciaToolStripMenuItem.Enabled = False
      End If
      If Mid(strVectorOpciones, 33, 1) = "1" Then 'DATOS PARA ENVÍOS DE CORREO
         AltaDeServidroSmtpEmisorYMensajeToolStripMenuItem.Enabled = True
      Else
         AltaDeServidroSmtpEmisorYMensajeToolStripMenuItem.Enabled = False
      End If
      If Mid(strVectorOpciones, 34, 1) = "1" Then 'REENVIO DE REPORTES DE CIERRE DIARIO
         ReenviarReportesDeÚltimoCierreToolStripMenuItem.Enabled = True
      Else
         ReenviarReportesDeÚltimoCierreToolStripMenuItem.Enabled = False
      End If
      If Mid(strVectorOpciones, 35, 1) = "1" Then 'CONSULTAR HISTORICO DE CORREOS ENVIADOS.
         ConsultarCorreosEnviadosToolStripMenuItem.Enabled = True
      Else
         ConsultarCorreosEnviadosToolStripMenuItem.Enabled = False
      End If
      If Mid(strVectorOpciones, 36, 1) = "1" Then 'MODIFICACIÓN DE SECICONES.
         ModificarSeccionesToolStripMenuItem.Enabled = True
      Else
         ModificarSeccionesToolStripMenuItem.Enabled = False
      End If
      If Mid(strVectorOpciones, 37, 1) = "1" Then 'MODIFICACIÓN DE COMANDAS ECONOMICOS
         AsignarMesasToolStripMenuItem.Enabled = True
      Else
         AsignarMesasToolStripMenuItem.Enabled = False
      End If
      If Mid(strVectorOpciones, 38, 1) = "1" Then 'ALTA DE SUCURSALES
         ALtaDeSucursalesToolStripMenuItem.Enabled = True
      Else
         ALtaDeSucursalesToolStripMenuItem.Enabled = False
      End If
      If Mid(strVectorOpciones, 39, 1) = "1" Then 'ACTUALIZAR CATÁLOGOS SUCURSALES
         ActualizarCatálogosDeSucursalesToolStripMenuItem.Enabled = True
      Else
         ActualizarCatálogosDeSucursalesToolStripMenuItem.Enabled = False
      End If
      If Mid(strVectorOpciones, 40, 1) = "1" Then ' FORMULARIO CONSULTAR VENTAS DE SUCURSALES
         ConsultarVentasDeSucursalesToolStripMenuItem.Enabled = True
      Else
         ConsultarVentasDeSucursalesToolStripMenuItem.Enabled = False
      End If
      If Mid(strVectorOpciones, 41, 1) = "1" Then ' FORMULARIO TOMAR VENTA A CREDITO.
         ConsulToolStripMenuItem.Enabled = True
      Else
         ConsulToolStripMenuItem.Enabled = False
      End If
      ' Position 42 is the last one read; any characters after it are ignored.
      If Mid(strVectorOpciones, 42, 1) = "1" Then ' FORMULARIO BORRAR SEGURIDAD.
         BorrarSeguridadToolStripMenuItem.Enabled = True
      Else
         BorrarSeguridadToolStripMenuItem.Enabled = False
      End If
   End Sub
#End Region

End Class
