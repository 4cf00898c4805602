' Sets up the point-of-sale button configuration form when it loads. It resolves the Program Files
' folder and builds three parallel 1-based tables that pair 65 button slots with default image
' paths and captions. It then walks the stored button rows, pushing each row's tab, button, text,
' image and font settings through shared fields and form controls into Asignar_BotonPan. After
' that pass the working fields are reset to defaults, and the background, optional resize, logo
' and icon are applied. Leer_ColorPA separately reads one row of color and letter settings into
' the same shared fields, strAdj and intNegBla, and swallows any database error.
Imports ControlTextBoxEntero
Imports ControlTextBoxString
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports dllActualizaBDPdv
Imports System.Data.SqlClient
Partial Public Class frmPdv_OtrosBotones
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Order matters here: the slot tables are filled before Exhibir_Botones runs, and the working
    ''' fields and combos it overwrites are reset after it.
    ''' </summary>
    Private Sub frmPdv_OtrosBotones_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' An AMD64 architecture selects the 32-bit Program Files folder. Any other value,
        ' including x86 as reported to a 32-bit process under WOW64, uses the plain programfiles
        ' variable, which for such a process already points to the x86 folder.
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)") 'Nos manda a Archivos de Programa 
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles") 'Nos manda a "Archivos de Programa" 
        End If
        ' intPan starts at 7, is overwritten by each stored row inside Exhibir_Botones, and is set
        ' back to 7 once the display pass ends.
        intPan = 7 : intTab = 7
        cmbNegBla.SelectedIndex = 1
        Combo_Colores()
        Cargar_Botones()
        Cargar_BotonesOriginales()
        ' intExhBot is 1 only while the initial Exhibir_Botones call runs and is cleared right
        ' after it.
        intExhBot = 1
        Exhibir_Botones()
        intExhBot = 0
        ' strAdjBtn keeps the default grey image path under strPathBtnBas; if building the path
        ' fails, both strAdj and strAdjBtn end up Nothing.
        Try
            strAdj = strPathBtnBas + "\Gris10.png"
        Catch ex As Exception
            strAdj = Nothing
        End Try
        strAdjBtn = strAdj
        ' Exhibir_Botones leaves intPan, cmbNegBla and the other controls at whatever the last
        ' stored row set, so they are restored to their defaults before the fields are
        ' initialized.
        intPan = 7 : cmbTamLet.SelectedIndex = 4 : cmbNegBla.SelectedIndex = 0
        CmbNorNeg.SelectedIndex = 0

        Inicializar_Campos()
        Asignar_FondoPantalla()
        ' The form is first scaled to mWidht by mHeight; centering comes after so that it uses the
        ' new size.
        If mRes = 1 Then
            Dim resizeform As New claseResizeForm
            resizeform.ResizeForm(Me, mWidht, mHeight) : CenterToScreen()
        End If
        Dim cLogoSierra As New claseLogoSierra
        cLogoSierra.clase_ExhibeLogo()
        ' Logo and icon are loaded in separate Try blocks, so a failure on one keeps the form's
        ' current image or icon and does not stop the other.
        Try
            PicLogo.Image = cLogoSierra.clase_picLogo1c
        Catch ex As Exception

        End Try
        Try
            Icon = cLogoSierra.clase_icon
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Reads only the first row returned by the query text in strPdv. The fourth column (index 3)
    ''' is trimmed into strAdj, falling back to "Blue" if it is null or not a string, and the sixth
    ''' column (index 5) goes into intNegBla, falling back to 0. An empty result, or any connection
    ''' or query error caught by the outer Catch, leaves both fields unchanged.
    ''' </summary>
    Private Sub Leer_ColorPA()
        Try
            cnnBDPdv.ConnectionString = modstrcnnBDPdv : cnnBDPdv.Open()
            cmdPdv = New SqlCommand(strPdv, cnnBDPdv)
            dapPdv.SelectCommand = New SqlCommand(strPdv, cnnBDPdv)
            darPdv = cmdPdv.ExecuteReader()
            If darPdv.HasRows Then
                If darPdv.Read Then
                    Try
                        strAdj = darPdv.GetString(3).Trim
                    Catch ex As Exception
                        strAdj = "Blue"
                    End Try
                    Try
                        intNegBla = darPdv.GetInt32(5)
                    Catch ex As Exception
                        intNegBla = 0
                    End Try
                End If
            End If
        Catch ex As Exception
        Finally
            ' Cleanup runs on success and on failure. The reader is checked for Nothing because
            ' ExecuteReader may not have been reached, and it is closed before the shared
            ' connection is closed and disposed.
            cmdPdv.Dispose()
            dapPdv.Dispose()
            If Not darPdv Is Nothing Then darPdv.Close()
            cnnBDPdv.Close() : cnnBDPdv.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' intB7 maps slot numbers 1 to 65 to buttons on the form. The same index selects the default
    ''' image in strIo7 and the caption in strTo7, so the three tables must stay aligned whenever a
    ''' slot is added or moved.
    ''' </summary>
    Private Sub Cargar_Botones()
        intB7(1) = Button14 : intB7(2) = Button16 : intB7(3) = Button17 : intB7(4) = Button19 : intB7(5) = Button22
        intB7(6) = Button23 : intB7(7) = Button25 : intB7(8) = Button26 : intB7(9) = Button28 : intB7(10) = Button24
        intB7(11) = Button31 : intB7(12) = Button15 : intB7(13) = Button21 : intB7(14) = Button18 : intB7(15) = Button34
        intB7(16) = Button36 : intB7(17) = Button30 : intB7(18) = Button37 : intB7(19) = Button35 : intB7(20) = Button39
        intB7(21) = Button40 : intB7(22) = Button38 : intB7(23) = Button29 : intB7(24) = Button41 : intB7(25) = Button42
        intB7(26) = Button44 : intB7(27) = Button45 : intB7(28) = Button32 : intB7(29) = Button20 : intB7(30) = Button33
        intB7(31) = Button43 : intB7(32) = Button27 : intB7(33) = btnFolio : intB7(34) = btnHom : intB7(35) = btnImprimir
        ' Slot 36 has no button, although strIo7 and strTo7 still hold an image and a caption for
        ' it.
        intB7(36) = Nothing : intB7(37) = btnEnter : intB7(38) = btnImpEnUna : intB7(39) = btnPer : intB7(40) = btnImpTod
        intB7(41) = btnInsFec : intB7(42) = btnMuj : intB7(43) = btnNvaTransf : intB7(44) = BtnNO : intB7(45) = btnPluAgotado
        intB7(46) = btnLle : intB7(47) = btnPagDls : intB7(48) = Button3 : intB7(49) = Button13 : intB7(50) = btnRsvMes
        intB7(51) = btnRepAnt : intB7(52) = btnReintentar : intB7(53) = btnSI : intB7(54) = btnSal : intB7(55) = btnSec1
        intB7(56) = btnImp : intB7(57) = btnEfe : intB7(58) = btnSalir : intB7(59) = btnEnt : intB7(60) = btnTod
        intB7(61) = Button4 : intB7(62) = btnUnaNot : intB7(63) = Button6 : intB7(64) = Button7 : intB7(65) = btn30
    End Sub
    Private Sub Cargar_BotonesOriginales()
        ' Mid(CurDir, 1, 2) keeps only the drive of the current directory. For example, a current
        ' directory of D:\Pdv\bin gives
        ' D:\SierraDocs\Pdv\Botones\Base\BaseSistema\AutorizarMemo.png.
        strIo7(1) = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Base\BaseSistema\AutorizarMemo.png"
        strIo7(2) = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Base\BaseSistema\Aceptar.png"
        strIo7(3) = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Base\BaseSistema\AuditoriaDeTiempos.png"
        strIo7(4) = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Base\BaseSistema\ADomicilio.png"
        ' Slots 5, 55 and 65 point to plain colored base images outside BaseSistema, and their
        ' captions are empty.
        strIo7(5) = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Base\gris10.png"
        strIo7(6) = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Base\BaseSistema\ActivarTodo.png"
        strIo7(7) = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Base\BaseSistema\ActivarPlu.png"
        strIo7(8) = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Base\BaseSistema\Actualizar.png"
        strIo7(9) = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Base\BaseSistema\AuditoriaDeCuentas.png"
        strIo7(10) = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Base\BaseSistema\AsignarCredito.png"
        strIo7(11) = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Base\BaseSistema\Abiertas.png"
        strIo7(12) = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Base\BaseSistema\AsignarNota.png"
        strIo7(13) = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Base\BaseSistema\Borrar.png"
        strIo7(14) = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Base\BaseSistema\CancelarAsignacion.png"
        strIo7(15) = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Base\BaseSistema\Cancelar.png"
        strIo7(16) = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Base\BaseSistema\Cobradas.png"
        strIo7(17) = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Base\BaseSistema\Continuar.png"
        strIo7(18) = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Base\BaseSistema\CancelarCredito.png"
        strIo7(19) = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Base\BaseSistema\CancelarFolio.png"
        strIo7(20) = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Base\BaseSistema\Consumos.png"
        strIo7(21) = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Base\BaseSistema\ConsultarClientes.png"
        strIo7(22) = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Base\BaseSistema\Comedor.png"
        strIo7(23) = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Base\BaseSistema\ConsultarTelefono.png"
        strIo7(24) = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Base\BaseSistema\CancelarPedido.png"
        strIo7(25) = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Base\BaseSistema\Consultar.png"
        strIo7(26) = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Base\BaseSistema\Detalle.png"
        strIo7(27) = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Base\BaseSistema\EntradasySalidas.png"
        strIo7(28) = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Base\BaseSistema\EnviarCorreo.png"
        strIo7(29) = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Base\BaseSistema\EstadoDeCuenta.png"
        strIo7(30) = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Base\BaseSistema\FoliosCancelados.png"
        strIo7(31) = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Base\BaseSistema\Folios.png"
        strIo7(32) = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Base\BaseSistema\FoliosModificados.png"
        strIo7(33) = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Base\BaseSistema\Folio.png"
        strIo7(34) = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Base\BaseSistema\Hombres.png"
        strIo7(35) = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Base\BaseSistema\Imprimir.png"
        ' Slots 36 and 40 share the same image and the same caption.
        strIo7(36) = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Base\BaseSistema\ImprimirTodas.png"
        strIo7(37) = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Base\BaseSistema\Imprimiryenviar.png"
        strIo7(38) = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Base\BaseSistema\ImprimirenunaNota.png"
        strIo7(39) = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Base\BaseSistema\IngresarDatos.png"
        strIo7(40) = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Base\BaseSistema\ImprimirTodas.png"
        ' Slot 41 also uses a plain base color image, but unlike the other base-image slots it
        ' keeps a caption.
        strIo7(41) = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Base\Naranja1.png"
        strIo7(42) = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Base\BaseSistema\Mujeres.png"
        strIo7(43) = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Base\BaseSistema\NuevaTransferencia.png"
        strIo7(44) = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Base\BaseSistema\No.png"
        strIo7(45) = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Base\BaseSistema\PluAgotado.png"
        strIo7(46) = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Base\BaseSistema\ParaLlevar.png"
        strIo7(47) = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Base\BaseSistema\PagoenDlls.png"
        strIo7(48) = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Base\BaseSistema\PorTarjeta.png"
        strIo7(49) = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Base\BaseSistema\Reservar.png"
        strIo7(50) = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Base\BaseSistema\ResevarMesa.png"
        strIo7(51) = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Base\BaseSistema\ReportedeDiasAnteriores.png"
        strIo7(52) = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Base\BaseSistema\Reintentar.png"
        strIo7(53) = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Base\BaseSistema\Si.png"
        strIo7(54) = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Base\BaseSistema\SoloSalidas.png"
        strIo7(55) = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Base\Azul1.png"
        strIo7(56) = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Base\BaseSistema\SoloImprimir.png"
        strIo7(57) = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Base\BaseSistema\SoloEfectivo.png"
        strIo7(58) = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Base\BaseSistema\Salir.png"
        strIo7(59) = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Base\BaseSistema\SoloEntradas.png"
        strIo7(60) = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Base\BaseSistema\Todas.png"
        strIo7(61) = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Base\BaseSistema\Total.png"
        strIo7(62) = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Base\BaseSistema\UnaSolaNota.png"
        strIo7(63) = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Base\BaseSistema\VentaPorEmpleado.png"
        strIo7(64) = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Base\BaseSistema\VentaTotal.png"
        strIo7(65) = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Base\Gris10.png"

        strTo7(1) = "Autorizar Memo"
        strTo7(2) = "Aceptar"
        strTo7(3) = "Auditoría de Tiempos"
        strTo7(4) = "A domicilio"
        strTo7(5) = ""
        strTo7(6) = "Activar Todo"
        strTo7(7) = "Activar Plu"
        strTo7(8) = "Actualizar"
        strTo7(9) = "Auditoría de Cuentas"
        strTo7(10) = "Asignar Crédito"
        strTo7(11) = "Abiertas"
        strTo7(12) = "Asignar Nota"
        strTo7(13) = "Borrar"
        strTo7(14) = "Cancelar Asignación"
        strTo7(15) = "Cancelar"
        strTo7(16) = "Cobradas"
        strTo7(17) = "Continuar"
        strTo7(18) = "Cancelar Crédito"
        strTo7(19) = "Cancelar Folio"
        strTo7(20) = "Consumos"
        strTo7(21) = "Consultar Clientes"
        strTo7(22) = "Comedor"
        strTo7(23) = "Consultar Teléfono"
        strTo7(24) = "Cancelar Pedido"
        strTo7(25) = "Consultar"
        strTo7(26) = "Detalle"
        strTo7(27) = "Entradas y Salidas"
        strTo7(28) = "Enviar Correo"
        strTo7(29) = "Estado de Cuenta"
        strTo7(30) = "Folios Cancelados"
        strTo7(31) = "Folios"
        strTo7(32) = "Folios Modificados"
        strTo7(33) = "Folio"
        strTo7(34) = "Hombres"
        strTo7(35) = "Imprimir"
        strTo7(36) = "Imprimir Todas"
        strTo7(37) = "Imprimir y enviar correo"
        strTo7(38) = "Imprimir en una nota"
        strTo7(39) = "Ingresar Datos"
        strTo7(40) = "Imprimir Todas"
        strTo7(41) = "Instalar fecha"
        strTo7(42) = "Mujeres"
        strTo7(43) = "Nueva Transferencia"
        strTo7(44) = "No"
        strTo7(45) = "PLU Agotado"
        strTo7(46) = "Para Llevar"
        strTo7(47) = "Pago en Dólares"
        strTo7(48) = "Por Tarjeta"
        strTo7(49) = "Reservar"
        strTo7(50) = "Reservar Mesas"
        strTo7(51) = "Reporte de Días Anteriores"
        strTo7(52) = "Reintentar"
        strTo7(53) = "Si"
        strTo7(54) = "Sólo Salidas"
        strTo7(55) = ""
        strTo7(56) = "Sólo Imprimir"
        strTo7(57) = "Sólo Efectivo"
        strTo7(58) = "Salir"
        strTo7(59) = "Sólo Entradas"
        strTo7(60) = "Todas"
        strTo7(61) = "Total"
        strTo7(62) = "Una Sola Nota"
        strTo7(63) = "Venta por Empleado"
        strTo7(64) = "Venta Total"
        strTo7(65) = ""
    End Sub
    ''' <summary>
    ''' Leer_BtnBas supplies davBas, and each row's aTab, aBtn, aTxt, aImg, aExhTxt, aLet, aTamLet
    ''' and aNorNeg values are copied into shared fields and controls before Asignar_BotonPan
    ''' applies them. Every column is read in its own Try, so a null or unreadable column falls back
    ''' to a default without skipping the row. An empty davBas runs no iterations and leaves the
    ''' fields as Load set them.
    ''' </summary>
    Private Sub Exhibir_Botones()
        Leer_BtnBas()
        For intI = 0 To davBas.Count - 1
            Try
                ' A missing or null aTab or aBtn gives 0.
                intPan = davBas.Item(intI).Item("aTab")
            Catch ex As Exception
                intPan = 0
            End Try
            Try
                intBtn = davBas.Item(intI).Item("aBtn")
            Catch ex As Exception
                intBtn = 0
            End Try
            Try
                ' A DBNull aTxt makes Trim fail; the exception is caught and the text becomes
                ' empty. aImg is handled the same way.
                strTxt = davBas.Item(intI).Item("aTxt").Trim
            Catch ex As Exception
                strTxt = ""
            End Try
            Try
                strAdj = davBas.Item(intI).Item("aImg").Trim
            Catch ex As Exception
                strAdj = ""
            End Try
            Try
                intExhTxt = davBas.Item(intI).Item("aExhTxt")
            Catch ex As Exception
                intExhTxt = 0
            End Try
            Try
                ' The value of aLet becomes the selected index of cmbNegBla, so it has to lie
                ' within that combo's item range. The default is 1.
                intNegBla = davBas.Item(intI).Item("aLet")
            Catch ex As Exception
                intNegBla = 1
            End Try
            cmbNegBla.SelectedIndex = intNegBla
            Try
                ' A missing font size falls back to 4, and a missing style falls back to 1.
                intTamLet = davBas.Item(intI).Item("aTamLet")
            Catch ex As Exception
                intTamLet = 4
            End Try
            Try
                intNorNeg = davBas.Item(intI).Item("aNorNeg")
            Catch ex As Exception
                intNorNeg = 1
            End Try
            ' An aExhTxt of 0 checks chkTxt and 1 clears it. Any other value leaves chkTxt as the
            ' previous row left it.
            Select Case intExhTxt
                Case 0
                    chkTxt.Checked = True
                Case 1
                    chkTxt.Checked = False
            End Select
            Asignar_BotonPan()
        Next
    End Sub
End Class
