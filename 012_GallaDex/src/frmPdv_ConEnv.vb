Imports System.Data.SqlClient
Imports System.Security.Cryptography
Public Class frmPdv_ConEnv
    ' Declara objetos conexion
    Dim cnnBDPdv As New SqlConnection
    ' Declara variables para sqlDataadapter
    Dim dapTabla As New SqlDataAdapter
    ' Declaras variables de datos
    Dim strTabla As String
    Dim datTabla As DataTable
    ' Declara variables para sqlDataadapter
    Dim dapOpe As New SqlDataAdapter
    Dim darOpe As SqlDataReader
    ' Declara variables de objeto Command
    Dim cmdOpe As New SqlCommand
    Dim strOpe As String
    ' Declara variables para sqlDataadapter
    Dim dapPrv As New SqlDataAdapter
    ' Declaras variables de datos
    Dim dasPrv As New DataSet
    ' Declara variables de objeto Command
    Dim cmdPrv As New SqlCommand
    Dim strPrv As String
    ' Declara objeto DataView
    Dim davPrv As New DataView
    Dim datPrv As New DataTable
    ' Declara objetos conexion
    Dim dapZon As New SqlDataAdapter
    Dim cmdZon As New SqlCommand
    Dim darZon As SqlDataReader
    Dim dasZon As New DataSet
    Dim strZon As String
    ' Declara ojetos conexion
    Dim dapGpo As New SqlDataAdapter
    Dim cmdGpo As New SqlCommand
    Dim darGpo As SqlDataReader
    Dim dasGpo As New DataSet
    Dim strGpo As String
    ' Declara ojetos conexion
    Dim dapSel As New SqlDataAdapter
    Dim cmdSel As New SqlCommand
    Dim darSel As SqlDataReader
    Dim dasSel As New DataSet
    Dim strSel As String
    ' Declara variables
    Dim strDatos As String
    ' Declara objetos conexion
    Dim cmdDatos As New SqlCommand
    ' Declaras variables de datos
    Dim bolExistePrv As Boolean
    Dim bolExisteGpo As Boolean
    Dim bolExisteSel As Boolean
    Dim bolExisteZon As Boolean
    Dim Respuesta As Object
    Dim strEmail As String
    Dim bLoad As Boolean = True
    Dim intAut, intJ As Integer
    Dim intMaxOpc As Integer = 1
    ''' <summary>
    ''' Declares elements 0 and 1; only element 1 is filled, by Carga_controles.
    ''' </summary>
    Dim ctrlMenu(1) As ToolStripMenuItem
    Dim strFilZon, strFilGpo, strFilSel As String
    ' Declara variables de filtros
    Dim strFilNombre, strFiltro As String
    ' Declara variables de datos
    Dim strGpoDes, strSelDes, strZonDes As String
    Dim strMsg As String
    '
    Private Sub frmPdv_ConEnv_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Inicializar
        bLoad = True
        ' Inicializa el filtro
        Inicializar_Filtros()
        ' Deshabilita el proceso de la fórmula
        bLoad = False
        ' Captura los registros en el grid
        Exhibe_grid()
        ' Ejecutar el query con los filtros asignados
        Procesa_grid()
        Tool_tips()
        ' Carga orden default
        modStrSort = ""
        strGpoDes = ""
        strSelDes = ""
        chkBor.Checked = False
        ' Habilita/inhabilita borrar.
        chk_Borrar()
        ' Carga menus a controlar por opciones
        Carga_controles()
        Autoriza_Opciones()
        Autoriza_botones()
        ' Define tamaño de la forma
        If mRes = 1 Then
            Dim rsz As New claseResizeForm
            rsz.ResizeForm(Me, mWidht, mHeight)
            ' Redimencionar grid
            mGrd = grdPrv
            rsz.ResizeGrid()
            ' Centra form en pantalla
            Me.CenterToScreen()
        End If
        Dim c As New claseLogoSierra
        c.clase_ExhibeLogo()
        ' A failed logo or icon load is ignored; the designer images stay.
        Try
            PicLogo.Image = c.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = c.clase_icon
        Catch ex As Exception
        End Try
        txtNombre.Focus()
    End Sub
    Private Sub Proceso_registrar()
        Try
            ' Genera registro del borrado de correos
            strGpo = "INSERT INTO PdvEnv VALUES (" & PreparaStr(Format(Now, "yyyyMMdd HH:mm:ss").ToString) & "," &
                PreparaStr("9") & "," &
                PreparaStr(modClaveUsuarioAcceso) & "," &
                PreparaStr(modNombreUsuarioAcceso) & "," &
                PreparaStr("") & "," &
                PreparaStr("Borrar correos enviados") & "," &
                PreparaStr("Fin de proceso...") & ")"
            dapGpo.InsertCommand = New SqlCommand(strGpo, cnnBDPdv)
            strDatos = strGpo
            Actualiza_Datos()
            strTipo = "B"
            strActividad = "Borrar correos enviados"
            Registra_seguridad()
            Beep()
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapGpo.Dispose()
        End Try
    End Sub
    Private Sub Borrar_Tabla_Iniciar()
        ' Borra datos de la tabla
        Try
            ' Dele Comando
            dapOpe.DeleteCommand = New SqlCommand(strOpe, cnnBDPdv)
            strDatos = strOpe
            Actualiza_Datos()
            ' Reinicia contador
            dapTabla.DeleteCommand = New SqlCommand(strTabla, cnnBDPdv)
            strDatos = strTabla
            Actualiza_Datos()
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Throw
        Finally
            dapOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Failures are rethrown after the command is disposed, so each caller decides what follows.
    ''' A failed truncate is not followed by the reseed or the audit row.
    ''' </summary>
    Private Sub Actualiza_Datos()
        ' Actualiza datos
        Try
            ' Selecciona comand parainsertar en tablas
            cmdDatos = New SqlCommand(strDatos, cnnBDPdv)
            ' cnnBDPdv must already be open here; this method never opens or closes it.
            cmdDatos.ExecuteNonQuery()
        Catch exc As Exception
            Throw
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub
    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        ' Procesar grid
        If bLoad = False Then
            Procesa_grid()
        End If
    End Sub
    Private Sub grdPrv_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPrv.Click
        ' Selecciona renglon
        If grdPrv.CurrentRowIndex <> -1 Then
            grdPrv.Select(grdPrv.CurrentRowIndex)
        End If
    End Sub
    Private Sub grdPrv_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPrv.DoubleClick
        ' dobleclick en el detalle acepta
        If grdPrv.CurrentRowIndex <> -1 Then
            Asigna_Campos()
            Me.Close()
        End If
    End Sub
    Private Sub Asigna_Campos()
    End Sub
    Private Sub Procesa_grid()
        ' Obtiene sentencia sql
        Ejecuta_Proceso()
        ' Exhibe en el grid el select sql
        grdPrv.DataSource = davPrv
        If grdPrv.CurrentRowIndex <> -1 Then
            grdPrv.Select(grdPrv.CurrentRowIndex)
        End If
    End Sub
    Private Sub Ejecuta_Proceso()
        ' Ejecuta Proceso
        strFilNombre = "(aNom LIKE " & PreparaStr(frmPDV_ConsultarMsgErr.EscapaLike(txtNombre.Text) & "*") & ")"
        strFiltro = ""
        ' An empty box clears the filter. Spaces only trim to '*', which also matches every row.
        If txtNombre.Text <> "" Then
            strFiltro = strFilNombre
        End If
        ' Asigna filtro
        davPrv.RowFilter = strFiltro
        modStrFiltro = strFiltro
    End Sub
    Private Sub Exhibe_grid()
        ' Exhibe correos enviados
        Try
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            ' Declara comandos para las tablas
            strPrv = "SELECT * FROM vwEnv"
            ' Selecciona comando para consulta
            dapPrv.SelectCommand = New SqlCommand(strPrv, cnnBDPdv)
            dasPrv = New DataSet
            ' Llena la tabla
            dapPrv.Fill(dasPrv, "tblPrv")
            datPrv = dasPrv.Tables("tblPrv")
            If Not dasPrv Is Nothing Then
                davPrv = New DataView
                ' Captura todos los registros detabla en el dataview
                davPrv = dasPrv.Tables("tblPrv").DefaultView
                grdPrv.DataSource = davPrv
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPrv.Dispose()
            dasPrv.Dispose()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try
    End Sub
    Private Sub Inicializar_Filtros()
        txtNombre.Text = ""
    End Sub
    ''' <summary>
    ''' Blank or all-space input becomes the unquoted SQL NULL. Otherwise quotes are doubled and the
    ''' text is trimmed and wrapped, e.g. "  l'eau " gives 'l''eau'. Nothing throws on .Trim.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        ' Prepara valore a insertar/actulizar
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function
    Private Sub Tool_tips()
        ' Tooltips
        ToolTip1.SetToolTip(grdPrv, "Doble click en registro para insertar" & Chr(13) &
                                     "Click en columna para ordenar")
    End Sub
    Private Sub chkBor_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBor.CheckedChanged
        chk_Borrar()
    End Sub
    ''' <summary>
    ''' The Borrar button is visible only while the checkbox is ticked. Load unticks it, so each
    ''' opening starts with purge hidden.
    ''' </summary>
    Private Sub chk_Borrar()
        ' Valida borrar claves
        If chkBor.Checked = True Then
            CortarToolStripButton.Visible = True
        Else
            CortarToolStripButton.Visible = False
        End If
    End Sub
    Public Sub Registra_seguridad()
        ' Datos
        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
        claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim
        claRegSeg.Tipo = strTipo
        claRegSeg.Actividad = strActividad.Trim
        ' Registra seguridad
        claRegSeg.Registra_Seguridad()
    End Sub
    Private Sub Carga_controles()
        ' Carga menu a controlar por opción
        ctrlMenu(1) = smsConGpo
    End Sub
    Private Sub Autoriza_Opciones()
    End Sub
    Private Sub Autoriza_opcion()
        ' Autoriza opción
        ' Deshabilita opciones no autorizadas
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub
    Private Sub Autoriza_botones()
    End Sub
    Private Sub NuevoToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        ' Inicializar
        ' Cursor en modo espera
        Cursor.Current = Cursors.WaitCursor
        ' Inicializar pantalla
        Inicializar_Filtros()
        ' Ejecutar el query con los filtros asignados
        Procesa_grid()
        ' Cursor en modo normal
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub InsertarToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles InsertarToolStripButton.Click
        ' Doble click
        Try
            Asigna_Campos()
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub CortarToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CortarToolStripButton.Click
        ' Borrar correos enviados de la tabla PdvEnv
        Respuesta = MessageBox.Show("¿ Desea borrar los correos enviados ?" & Chr(13) &
                                     "Se recomienda tener un respaldo.", "Confirmar...",
                                     MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
        ' Valida respuesta
        If Respuesta = vbYes Then
            ' Borrar registro de la tabla
            ' Abre base de datos 
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            ' The connection stays open across Borrar_Tabla_Iniciar and Proceso_registrar, because
            ' both run their statements through Actualiza_Datos.
            Try
                cnnBDPdv.Open()
            Catch exc As Exception
                MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End Try
            ' Empties the log and restarts its identity counter. Proceso_registrar runs after this
            ' on purpose: a purge record written earlier would be wiped by the truncate.
            strOpe = "TRUNCATE TABLE PdvEnv "
            strTabla = "DBCC CHECKIDENT(PdvEnv,RESEED,0)"
            Try
                Borrar_Tabla_Iniciar()
            Catch exc As Exception
                cnnBDPdv.Close()
                Return
            End Try
            ' Registra seguimiento
            Proceso_registrar()
            ' Cierra la base de datos 
            cnnBDPdv.Close()
            ' Exhibe_grid assigns the connection string again before it reopens this same
            ' connection.
            cnnBDPdv.Dispose()
            strMsg = "Fueron borrados los correos enviados"
            ' Registra seguridad
            Try
                ' A purge writes two security entries: type "B" from Proceso_registrar and this
                ' type "P" one.
                strTipo = "P"
                strActividad = "Proceso automático: " & strMsg
                ' Errors here are ignored so the screen still refreshes after the purge.
                Registra_seguridad()
            Catch ex As Exception
            End Try
            ' Refresca pantalla
            Inicializar_Filtros()
            Exhibe_grid()
            ' Needed after Exhibe_grid, which rebuilt the view without the filter.
            Procesa_grid()
            ' Avisa proceso terminado
            Beep()
        End If
    End Sub
    Private Sub ImprimirToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        ' Cursor en modo espera
        Cursor.Current = Cursors.WaitCursor
        ' Número del reporte
        modRep = CStr(37)
        ' Mensaje que aperece en bitacora de seguridad
        strMsg = "Correos enviados"
        ' Asigna grid
        modDataView = davPrv
        ' Imprime reporte
        Dim frmImp As New frmPdv_ImpReportes
        Call frmImp.ShowDialog()
        ' Crea archivo de bitacora de seguridad
        Try
            strTipo = "R"
            strActividad = "Reporte: " & strMsg
            ' Written after the report dialog closes, whatever happened inside it. Errors are
            ' ignored so the cursor is always reset.
            Registra_seguridad()
        Catch ex As Exception
        End Try
        ' Cursor en modo normal
        Cursor.Current = Cursors.Default
    End Sub
End Class
