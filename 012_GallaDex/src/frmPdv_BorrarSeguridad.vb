' Deletes the point-of-sale security log rows in PdvSeguridad whose date falls in a range the user
' picks, then records the purge through claRegSeg. On load, Limite_Fechas bounds both date pickers
' by the oldest and newest dates stored in the table. The Start button asks for confirmation and
' runs the DELETE through Actualiza_datos. It then uses Verifica_Seguridad to check whether the
' table is now empty, reseeds its identity through Inicializar_consecutivo when it is, and finally
' calls Registra_seguridad. Each helper opens and closes its own connection from modstrcnnBDPdv,
' and results pass between them through class fields such as strDatos, bolError and bolExisteInfo.
Option Strict Off
Option Explicit On

Imports System.Data
Imports System.Data.Odbc
Imports System.Data.SqlClient
Public Class frmPdv_BorrarSeguridad
    Private cnnBDPdv As New SqlConnection
    Private cnnBDPdv2 As New SqlConnection
    Private dapSeguridad As New SqlDataAdapter
    Private cmdSeguridad As New SqlCommand
    Private darSeguridad As SqlDataReader
    Private cnnBDPdvFec As New SqlConnection
    Private cmdPdv As New SqlCommand
    Private strPdv As String
    Private datFecha1 As Date
    Private datFecha2 As Date
    Private dapTabla As New SqlDataAdapter
    Private strTabla As String
    Private datTabla As DataTable
    ''' <summary>
    ''' Set by Verifica_Seguridad and read by the Start button to decide whether to reseed the
    ''' identity.
    ''' </summary>
    Private bolExisteInfo As Boolean
    Private strFiltro As String
    Private strFecha As String
    Private strFecha1 As String
    Private strFecha2 As String
    Private strDatos As String
    Private cmdDatos As New SqlCommand
    Private strSeguridad As String
    Private strLicencia As String
    Private strLicenciaSS As String
    ''' <summary>
    ''' Set by Actualiza_datos; True stops the purge before the empty check and the log entry.
    ''' </summary>
    Private bolError As Boolean
    Private bolExisteLicencia As Boolean
    Private strDir As String
    Private strLic As String
    Private strEmp As String
    Private strCod As String
    Private strEmpresa As String
    Private strCodigo As String
    Private intMax As Integer
    Private intMensaje As Integer
    ''' <summary>
    ''' Untyped so it can hold the DialogResult from Exhibe_mensaje and be compared with
    ''' MsgBoxResult.Yes, which has the same numeric value; the comparison relies on Option Strict
    ''' Off.
    ''' </summary>
    Private Respuesta

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub frmPdv_BorrarSeguridad_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A maximum of 1 gives the bar a single step, so the one PerformStep after the purge fills
        ' it.
        intMax = 1
        Parametros_ProgressBar()
        lblFinProceso.Text = ""
        ' The date limits are loaded before the form is shown, so the pickers open on the full
        ' span of logged dates.
        Call Limite_Fechas()

        'Para el tamaño de la forma
        If mRes = 1 Then
            ' Resizing happens only when mRes is 1, using the stored width and height.
            Dim clase_tamaño_form As New claseResizeForm
            Call clase_tamaño_form.ResizeForm(Me, mWidht, mHeight)
            Me.CenterToScreen()
        End If

        'Obtengo la imagen del logo
        Dim clase_verlogo As New claseLogoSierra
        Call clase_verlogo.clase_ExhibeLogo()
        ' A missing logo or icon is ignored so the form still opens.
        Try
            Me.PicLogo.Image = clase_verlogo.clase_picLogo1c
        Catch ex As System.Exception
        End Try
        Try
            Me.Icon = clase_verlogo.clase_icon
        Catch ex As System.Exception
        End Try

    End Sub
    ''' <summary>
    ''' bolExisteInfo becomes True only if a row remains in PdvSeguridad; on an error the message is
    ''' shown and the flag stays False, which the caller treats as an empty table.
    ''' </summary>
    Private Sub Verifica_Seguridad()
        Try
            bolExisteInfo = False
            cnnBDPdv2.ConnectionString = modstrcnnBDPdv
            cnnBDPdv2.Open()
            strSeguridad = "SELECT * FROM PdvSeguridad "
            cmdSeguridad = New SqlCommand(strSeguridad, cnnBDPdv2)
            darSeguridad = cmdSeguridad.ExecuteReader
            If darSeguridad.HasRows Then
                bolExisteInfo = True
            End If
        Catch eErr As System.Exception
            MessageBox.Show(eErr.Message.ToString)
        Finally
            cmdSeguridad.Dispose()
            ' The reader is still Nothing if the query failed before it was opened.
            If Not darSeguridad Is Nothing Then darSeguridad.Close()
            cnnBDPdv2.Close()
            cnnBDPdv2.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Runs the statement held in strTabla by copying it into strDatos for Actualiza_datos, which
    ''' reports its own errors and sets bolError.
    ''' </summary>
    Private Sub Inicializar_consecutivo()
        Try
            dapTabla.DeleteCommand = New SqlClient.SqlCommand(strTabla, cnnBDPdv)
            strDatos = strTabla
            Call Actualiza_datos()
        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapTabla.Dispose()
        End Try
    End Sub
    Private Sub Actualiza_datos()
        Try
            ' The connection string is assigned before every Open because the same connection
            ' object is reused by each call. bolError says whether the statement failed.
            bolError = False
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDPdv)
            cmdDatos.ExecuteNonQuery()
        Catch ex As System.Exception
            bolError = True
            ' The legacy Err object is filled with the same exception the Catch receives.
            MessageBox.Show("Error al actualizar datos:" & CStr(Err.Number) & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try
    End Sub
    Private Sub Parametros_ProgressBar()
        pBar1.Visible = True
        pBar1.Minimum = 0
        pBar1.Maximum = intMax
        pBar1.Value = 0
        pBar1.Step = 1
    End Sub
    Private Sub Exhibe_mensaje()
        ' Only code 3 shows a prompt; for any other code Respuesta keeps its previous value.
        Select Case intMensaje
            Case 3
                ' No is the default button, so pressing Enter cancels the purge.
                Respuesta = MessageBox.Show("¿ Desea borrar todos los registros ?", "Cuidado!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
        End Select
    End Sub
    ''' <summary>
    ''' For an empty table MIN and MAX return NULL, and converting that to Date throws, so each
    ''' inner Catch falls back to Today and both pickers are pinned to the current day. Any other
    ''' failure is swallowed by the outer Catch, and the pickers keep their defaults.
    ''' </summary>
    Private Sub Limite_Fechas()
        Try
            cnnBDPdvFec.ConnectionString = modstrcnnBDPdv
            cnnBDPdvFec.Open()

            strPdv = "SELECT MIN(PdvSeguridad_Fecha) FROM PdvSeguridad"
            cmdPdv = New SqlCommand(strPdv, cnnBDPdvFec)
            Try
                datFecha1 = cmdPdv.ExecuteScalar
            Catch ex As System.Exception
                datFecha1 = Today
            End Try

            strPdv = "SELECT MAX(PdvSeguridad_Fecha) FROM PdvSeguridad"
            cmdPdv = New SqlCommand(strPdv, cnnBDPdvFec)
            Try
                datFecha2 = cmdPdv.ExecuteScalar
            Catch ex As System.Exception
                datFecha2 = Today
            End Try

            ' datFecha1 never exceeds datFecha2, so each picker receives a valid range.
            dtpFecha1.MinDate = datFecha1
            dtpFecha1.MaxDate = datFecha2
            dtpFecha2.MinDate = datFecha1
            dtpFecha2.MaxDate = datFecha2

            ' Setting the pickers to both ends makes the default selection cover every logged
            ' date.
            dtpFecha1.Text = datFecha1.ToShortDateString
            dtpFecha2.Text = datFecha2.ToShortDateString
        Catch ex As System.Exception
        Finally
            cmdPdv.Dispose()
            cnnBDPdvFec.Close()
            cnnBDPdvFec.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Blank input becomes the SQL literal NULL; other text is trimmed, its quotes are doubled and
    ''' it is wrapped in quotes, e.g. O'Neil becomes 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If
    End Function
    ''' <summary>
    ''' strTipo and strActividad must be set before this call; the user number and name come from
    ''' the login values.
    ''' </summary>
    Public Sub Registra_seguridad()
        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
        claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim
        claRegSeg.Tipo = strTipo
        claRegSeg.Actividad = strActividad.Trim
        claRegSeg.Registra_Seguridad()
    End Sub
    Private Sub IniciarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IniciarToolStripButton.Click
        intMensaje = 3
        Call Exhibe_mensaje()
        ' Only a Yes answer enters the branch; any other answer leaves the form unchanged.
        Select Case True
            Case Respuesta = MsgBoxResult.Yes
                Try
                    'Armo el filtro de las fechas
                    strFecha1 = Format(dtpFecha1.Value.Date, "yyyyMMdd")
                    strFecha2 = Format(dtpFecha2.Value.Date, "yyyyMMdd")
                    strFecha = "PdvSeguridad_Fecha >= " & Me.PreparaStr(dtpFecha1.Value.ToShortDateString) & " AND PdvSeguridad_Fecha <= " & Me.PreparaStr(dtpFecha2.Value.ToShortDateString) & ")"

                    'Para seguridad
                    strSeguridad = "DELETE FROM PdvSeguridad" & " WHERE PdvSeguridad_Fecha >= " & Me.PreparaStr(strFecha1) & " AND PdvSeguridad_Fecha <= " & Me.PreparaStr(strFecha2)
                    dapSeguridad.DeleteCommand = New SqlClient.SqlCommand(strSeguridad, cnnBDPdv)
                    strDatos = strSeguridad
                    ' An Exit Sub inside the Try still runs the Finally block before leaving.
                    Call Actualiza_datos()
                    ' A failed delete was shown; nothing is logged and the button stays on for a retry.
                    If bolError Then Exit Sub

                    'Verifica que este vacio el archivo de seguridad
                    Call Verifica_Seguridad()
                    ' The reseed runs only when no rows are left, so new rows are numbered again
                    ' from the reseed value plus the increment.
                    If bolExisteInfo = False Then
                        strTabla = "DBCC CHECKIDENT(PdvSeguridad,RESEED,0)"
                        Call Inicializar_consecutivo()
                    End If

                    strTipo = "P"
                    ' The log text repeats the picked range in short date format.
                    strActividad = "Proceso automático: Fueron borrados los dias del " & dtpFecha1.Value.ToShortDateString & " al " & dtpFecha2.Value.ToShortDateString
                    Call Registra_seguridad()

                Catch ex As System.Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Finally
                    dapSeguridad.Dispose()
                    Beep()
                End Try

                ' These steps also run after a caught exception, so the button is disabled and the
                ' end message is shown even when logging fails; the purge can run only once per
                ' opening of the form.
                pBar1.PerformStep()
                lblFinProceso.Text = "Fin de proceso..."
                Me.IniciarToolStripButton.Enabled = False
        End Select

    End Sub
End Class
