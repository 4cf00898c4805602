' Keeps the form's branch synchronization running. Prepared SQL statements run against branch
' connections, with inserts, updates and errors tallied into a log file. Other methods test the
' point-of-sale connection, size two progress bars that a worker thread may reach, quote values
' for SQL text, record security events, and enable controls from a string of '1' flags. The
' employee update starts in btnActEmp_Click, which confirms with the user, loads employees (and
' fingerprints when chkActHue is checked) into form-level DataViews, sizes the bars and hands the
' work to Inicia_ProcesoEmp on a new thread. Form fields such as strDatos, strLinea, intJ, intAut
' and intMax carry inputs between methods, so callers set them before each call.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Threading

Partial Public Class frmPdv_ActualizarPrecios
    Inherits System.Windows.Forms.Form

#Region "Declaraciones "

    'Related to data of ProgressBar

    'Related to Autorization

#End Region

#Region "desarrollo"

    'Actualiza datos.
    Private Sub Actualiza_datosAgr()
        ' Like Actualiza_datosPrv, a failed statement here is counted and logged.
        Try
            ' Runs whatever SQL the caller placed in strDatos on the cnnBDAgrS connection; unlike
            ' Actualiza_datosPrv, success here updates no counter.
            cmdDatos = New SqlCommand(strDatos, cnnBDAgrS)
            cmdDatos.ExecuteNonQuery()
        Catch exc As Exception
            ' The exception is not rethrown: only intErr is raised and the message is written to
            ' the log through strLinea, so the caller carries on after a failed statement.
            intErr = intErr + 1
            strLinea = "      Error: al actualizar " + exc.Message
            Actualizar_Linea()
        Finally 'Liberar recursos
            cmdDatos.Dispose()
        End Try
    End Sub 'Actualiza_datos

#Region "Actualiza clave arrastrada en sucursal remota"

    'Actualiza Proveedor a la sucursal remota que corresponde
    Private Sub Actualiza_datosPrv()
        ' Named True so the Select below reads as insert versus update; bolalta has to be set by
        ' the caller before each statement.
        Const talta As Boolean = True
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDPrvS)
            cmdDatos.ExecuteNonQuery()
            ' Counts only after ExecuteNonQuery succeeds: bolalta False adds an update to
            ' intModif, True adds an insert to intAltas; a statement that throws raises intErr
            ' instead and neither of these.
            Select Case bolalta
                Case False
                    intModif += 1
                Case talta
                    intAltas += 1
                Case Else
            End Select 'Select case bolalta
        Catch exc As Exception
            intErr = intErr + 1
            ' The logged line identifies the supplier by strCve and strNomL rather than by the
            ' exception message, so those fields must describe the row in strDatos.
            strLinea = "      Error: al actualizar proveedor " + strCve + " " + strNomL
            Actualizar_Linea()
        Finally 'Liberar recursos
            cmdDatos.Dispose()
        End Try
    End Sub

#End Region

#Region "Validar estado de conexiones "

    ''' <summary>
    ''' Returns an empty string when the connection is already open or opens without error, and the
    ''' exception message otherwise, so callers test for an empty result.
    ''' </summary>
    Function PruebaConexion_BDPdv(Optional ByVal UserName As String = "", _
      Optional ByVal Password As String = "", _
      Optional ByVal DataSource As String = "") As String

        If cnnBDPdv.State = ConnectionState.Open Then

            Return ""
        Else
            ' A closed connection is opened only as a test: the Finally block closes and disposes
            ' it even after a successful Open, so the caller gets a result but no open connection.
            Try
                cnnBDPdv.ConnectionString = strcnnBDPdv
                cnnBDPdv.Open()
                Return ""
            Catch ex As Exception
                Return ex.Message
            Finally
                cnnBDPdv.Close()
                cnnBDPdv.Dispose()
            End Try
        End If
    End Function
#End Region

#Region "Configuración ProgressBar "

    'Actualiza el renglón de bitácora.
    Private Sub Actualizar_Linea()
        ' Writes strLinea to file number 1 with the VB file functions, so that file must already
        ' be open for output; a failure in Print is swallowed, but PrintLine is outside the Try
        ' and an error there reaches the caller.
        Try
            Print(1, strLinea)
        Catch ex As Exception
        End Try
        PrintLine(1)
    End Sub


    'Inicializa valores de ProgressBar
    Private Sub Parametros_ProgressBar()
        ' Controls belong to the UI thread; called from the worker, Invoke reruns this method
        ' there and waits, so intMax is read before the call returns.
        If InvokeRequired Then
            Invoke(New Action(AddressOf Parametros_ProgressBar))
            Exit Sub
        End If
        PBar.Visible = True
        PBar.Minimum = 0
        ' intMax is read when this runs, so the caller sets it first; btnActEmp_Click sets it to
        ' the employee count for PBar.
        PBar.Maximum = intMax
        PBar.Value = 0
        PBar.Step = 1
    End Sub

    'Inicializa valores de ProgressBar1
    Private Sub Parametros_ProgressBar1()
        If InvokeRequired Then
            Invoke(New Action(AddressOf Parametros_ProgressBar1))
            Exit Sub
        End If
        pBar1.Visible = True
        pBar1.Minimum = 0
        ' btnActEmp_Click sets intMax to the branch count before this call, so pBar1 tracks
        ' branches while PBar tracks employees.
        pBar1.Maximum = intMax
        pBar1.Value = 0
        pBar1.Step = 1
    End Sub

#End Region

#Region "strDatos generales"

    'Dar formato a los datos de la tabla (Replace apostrofe o comilla simple por doble)
    Private Function PreparaStr(ByVal strValor As String) As String
        ' Blank or all-space input yields the bare SQL keyword NULL without quotes; a Nothing
        ' argument raises NullReferenceException at Trim.
        If strValor.Trim() = "" Then
            Return "NULL"
        End If

        ' Doubling each apostrophe keeps the value inside one SQL string literal; for example "
        ' O'Brien " becomes 'O''Brien' after the trim and the added quotes.
        strValor = Replace(strValor, "'", "''")

        Return "'" + strValor.Trim + "'"

    End Function

#End Region

#Region "Seguridad"

    'Traslada los parámetros para el registro de seguridad
    Public Sub Registra_seguridad()
        ' Copies the signed-in user's number and trimmed name plus the form's strTipo and
        ' strActividad into claRegSeg, then asks it to write the record, so callers set strTipo
        ' and strActividad beforehand.
        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
        claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim()
        claRegSeg.Tipo = strTipo
        claRegSeg.Actividad = strActividad.Trim()
        claRegSeg.Registra_Seguridad()

    End Sub

#End Region

#Region "Controles"

    'Adecuacíon de controles de la barra de menús y de la barra de herramientas.
    Private Sub Carga_controles()

        'Barra de menús
        ctrlMenu(1) = ConsultarLocalizacionesToolStripMenuItem

    End Sub

    'Autoriza opciones del menú
    Private Sub Autoriza_Opciones()

        ' intJ is a form field, not a local, because Autoriza_opcion reads it to pick
        ' ctrlMenu(intJ); an index without its own Case leaves its control unchanged.
        For intJ = 1 To intMaxOpc

            Select Case intJ
                Case 1
                    ' Flag position 23 of modOpciones governs ctrlMenu(1), the menu item assigned
                    ' in Carga_controles.
                    intAut = 23
                    Autoriza_opcion()
                Case Else
            End Select 'Select case intJ
        Next intJ

    End Sub

    'Autoriza opciones del menú
    Private Sub Autoriza_opcion()

        ' Enables the control only when the character at position intAut is "1"; any other
        ' character, or a string shorter than intAut (Mid then returns an empty string), disables
        ' it.
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If 'If mid(cnfgral.opcionesmenu
    End Sub

    'Autoriza botones
    Private Sub Autoriza_botones()

        ' Position 38 of the same flag string governs AltaSucToolStripButton, read directly rather
        ' than through intAut.
        If Mid(modOpciones, 38, 1) = "1" Then
            AltaSucToolStripButton.Enabled = True
        Else
            AltaSucToolStripButton.Enabled = False
        End If 'If mid(cnfgral.opcionesmenu

    End Sub


#End Region

#Region "Actualizar empleados en Sucursal Remota"

    Private Sub btnActEmp_Click _
    (ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles btnActEmp.Click
        'Pasa a procesar alta o modificción de empleado por sucursal remota
        Const Actualizahuella As Boolean = True

        Beep()
        intOpc = 2
        ' The number of assigned branches in davLoc picks the prompt: none stops at once, one uses
        ' singular wording, more use plural; chkActHue adds the fingerprint paragraphs and changes
        ' the title.
        Select Case davLoc.Count

            Case 0
                Beep()
                MessageBox.Show("No hay sucursales asignadas", "No autorizado...", _
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            Case 1
                Select Case chkActHue.Checked
                    Case False
                        ' Button2 (No) is the default, so pressing Enter declines the operation.
                        Respuesta = MessageBox.Show("¿ Desea actualizar empleados en " + davLoc.Count.ToString + " sucursal ? " + Chr(13) + _
                 "Recuerde que son bases de datos espejo." + Chr(13) + Chr(13) + _
                 "Este proceso:" + Chr(13) + _
                 "1. Actualiza los empleados en cada sucursal." + Chr(13) + _
                  "2. Alta de nuevos empleados." + Chr(13) + Chr(13) + _
                  "ESTE PROCESO ES MUY DELICADO. Es importante entenderlo." + Chr(13) + _
                 "1. Actualiza los empleados de la sucursal en el momento." + Chr(13) + _
                  "2. Se recomienda no hacerlo si la sucursal está en operación." + Chr(13) + Chr(13) + _
                  "Confirmar...", "Actualizar empleados...", _
                  MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                    Case Actualizahuella
                        Respuesta = MessageBox.Show("¿ Desea actualizar empleados en " + davLoc.Count.ToString + " sucursal ? " + Chr(13) + _
                "Recuerde que son bases de datos espejo." + Chr(13) + Chr(13) + _
                "Este proceso:" + Chr(13) + _
                "1. Actualiza los empleados en cada sucursal." + Chr(13) + _
                  "2. Alta de nuevos empleados." + Chr(13) + Chr(13) + _
                  "ESTE PROCESO ES MUY DELICADO. Es importante entenderlo." + Chr(13) + _
                 "1. Actualiza los empleados de la sucursal en el momento." + Chr(13) + _
                  "2. Se recomienda no hacerlo si la sucursal está en operación." + Chr(13) + Chr(13) + _
                  "TAMBIEN esta solicitando actualizar huellas digitales " + Chr(13) + _
                "Recuerde que son bases de datos espejo." + Chr(13) + Chr(13) + _
                "Este proceso:" + Chr(13) + _
                "1. Actualiza las huellas de empleados en cada sucursal." + Chr(13) + _
                  "2. No se modifica en sucursal si no existe huella." + Chr(13) + Chr(13) + _
                  "ESTE PROCESO ES MUY DELICADO. Es importante entenderlo." + Chr(13) + _
                 "1. Actualiza huella digital de empleados de la sucursal en el momento." + Chr(13) + _
                  "2. Se recomienda no hacerlo si la sucursal está en operación." + Chr(13) + Chr(13) + _
                  "Confirmar...", "Actualizar empleados y huellas...", _
                  MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                End Select 'Select case chkActHue
            Case Else
                Select Case chkActHue.Checked
                    Case False
                        Respuesta = MessageBox.Show("¿ Desea actualizar empleados en " + davLoc.Count.ToString + " sucursales ? " + Chr(13) + _
                 "Recuerde que son bases de datos espejo." + Chr(13) + Chr(13) + _
                 "Este proceso:" + Chr(13) + _
                 "1. Actualiza los empleados en cada sucursal." + Chr(13) + _
                  "2. Alta de nuevos empleados." + Chr(13) + Chr(13) + _
                  "ESTE PROCESO ES MUY DELICADO. Es importante entenderlo." + Chr(13) + _
                 "1. Actualiza los empleados de la sucursal en el momento." + Chr(13) + _
                  "2. Se recomienda no hacerlo si la sucursal está en operación." + Chr(13) + Chr(13) + _
                  "Confirmar...", "Actualizar empleados...", _
                  MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                    Case Actualizahuella
                        Respuesta = MessageBox.Show("¿ Desea actualizar empleados en " + davLoc.Count.ToString + " sucursales ? " + Chr(13) + _
                "Recuerde que son bases de datos espejo." + Chr(13) + Chr(13) + _
                "Este proceso:" + Chr(13) + _
                "1. Actualiza los empleados en cada sucursal." + Chr(13) + _
                  "2. Alta de nuevos empleados." + Chr(13) + Chr(13) + _
                  "ESTE PROCESO ES MUY DELICADO. Es importante entenderlo." + Chr(13) + _
                 "1. Actualiza los empleados de la sucursal en el momento." + Chr(13) + _
                  "2. Se recomienda no hacerlo si la sucursal está en operación." + Chr(13) + Chr(13) + _
                  "TAMBIEN esta solicitando actualizar huellas digitales " + Chr(13) + _
                "Recuerde que son bases de datos espejo." + Chr(13) + Chr(13) + _
                "Este proceso:" + Chr(13) + _
                "1. Actualiza las huellas de empleados en cada sucursal." + Chr(13) + _
                  "2. No se modifica en sucursal si no existe huella." + Chr(13) + Chr(13) + _
                  "ESTE PROCESO ES MUY DELICADO. Es importante entenderlo." + Chr(13) + _
                 "1. Actualiza huella digital de empleados de la sucursal en el momento." + Chr(13) + _
                  "2. Se recomienda no hacerlo si la sucursal está en operación." + Chr(13) + Chr(13) + _
                  "Confirmar...", "Actualizar empleados y huellas...", _
                  MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                End Select 'Select case chkActHue
        End Select 'Select case davLoc.Count

        ' Case 0 exits before this point and chkActHue covers both True and False, so Respuesta
        ' always holds an answer from one of the prompts above.
        If Respuesta = MsgBoxResult.Yes Then
            ' Counters restart at zero for each run; Actualiza_datosPrv and Actualiza_datosAgr add
            ' to them while it runs.
            intErr = 0
            intAltas = 0
            intModif = 0

            lblMsg.Visible = True
            lblMsg.Text = ""

            ' Mid(CurDir, 1, 2) keeps only the drive, so a current directory of C:\App\Bin gives
            ' C:\SierraDocs\Bitacoras\Pdv\Bitacora_ActEmp.log.
            strArch = Mid(CurDir, 1, 2) & "\SierraDocs\Bitacoras\Pdv\Bitacora_ActEmp.log"
            ' Deleting the previous log makes each run start a fresh file; the error raised when
            ' no file exists is ignored.
            Try
                Kill(strArch)
            Catch ex As Exception
            End Try

            Cargar_Emp()
            If chkActHue.Checked = True Then
                Cargar_FrgCed()
            End If
            ' Each loader clears its view after showing its own error, so this stops without a
            ' further message; fingerprints are required only when chkActHue is checked.
            If davEmp Is Nothing OrElse (chkActHue.Checked = True AndAlso davFgrCed Is Nothing) Then
                Exit Sub
            End If
            Inhabilitar_Botones()
            ' intMax is reused: the employee count sizes PBar and then the branch count sizes
            ' pBar1, so each assignment must come right before its own setup call.
            intMax = davEmp.Count()
            Parametros_ProgressBar()
            intMax = davLoc.Count()
            Parametros_ProgressBar1()
            ' Inicia_ProcesoEmp runs on a new thread, so the handler returns right after Start and
            ' the form stays responsive; the worker must reach controls through Invoke, as the
            ' progress-bar setup does.
            Dim flujo As New Thread(AddressOf Inicia_ProcesoEmp)
            flujo.Start()

        End If 'If Respuesta

    End Sub 'btnActEmp_Click

#Region "Cargar Emp "

    Private Sub Cargar_Emp()
        'Carga los empleados de la base de datos.
        Try
            ' Uses the module-level connection string modstrcnnBDPdv, not strcnnBDPdv used by
            ' PruebaConexion_BDPdv.
            cnnBDEmp.ConnectionString = modstrcnnBDPdv
            cnnBDEmp.Open()

            strEmp = "SELECT * FROM vwEmp"
            dapEmp.SelectCommand = New SqlCommand(strEmp, cnnBDEmp)
            dasEmp = New DataSet()
            ' Fill loads every row of the view vwEmp into table tabEmp of a fresh DataSet.
            dapEmp.Fill(dasEmp, "tabEmp")

            datEmp = dasEmp.Tables("tabEmp")

            If dasEmp IsNot Nothing Then
                davEmp = New DataView()
                ' davEmp is the table's DefaultView, so it keeps referencing the filled rows after
                ' the connection closes and the adapter and DataSet are disposed below.
                davEmp = dasEmp.Tables("tabEmp").DefaultView

            End If

        Catch exc As Exception
            ' A Nothing davEmp is the signal btnActEmp_Click checks before starting the worker.
            davEmp = Nothing
            MessageBox.Show(exc.Message, "Error...", _
            MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        Finally
            ' Errors are shown and davEmp is cleared on failure. The connection is
            ' closed on every path.
            dapEmp.Dispose()
            dasEmp.Dispose()
            cnnBDEmp.Close()
            cnnBDEmp.Dispose()
        End Try


    End Sub 'Cargar_Emp
#End Region

#Region "Cargar FrgCed "
    Private Sub Cargar_FrgCed()
        'Carga las huellas digitales de la base de datos.
        Try
            cnnBDFgrCed.ConnectionString = modstrcnnBDPdv
            cnnBDFgrCed.Open()

            strFgrCed = "SELECT * FROM vwFgr"
            dapFgrCed.SelectCommand = New SqlCommand(strFgrCed, cnnBDFgrCed)
            dasFgrCed = New DataSet()
            ' Same pattern as Cargar_Emp, reading every row of the view vwFgr into table tabFgrCed
            ' over its own connection.
            dapFgrCed.Fill(dasFgrCed, "tabFgrCed")

            datFgrCed = dasFgrCed.Tables("tabFgrCed")

            If dasFgrCed IsNot Nothing Then
                davFgrCed = New DataView()
                ' davFgrCed keeps referencing the filled table after the Finally block disposes
                ' the adapter and DataSet.
                davFgrCed = dasFgrCed.Tables("tabFgrCed").DefaultView

            End If

        Catch exc As Exception
            ' A Nothing davFgrCed stops btnActEmp_Click only when chkActHue is checked.
            davFgrCed = Nothing
            MessageBox.Show(exc.Message, "Error...", _
            MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        Finally
            ' Errors are shown and davFgrCed is cleared on failure. The connection
            ' is closed on every path.
            dapFgrCed.Dispose()
            dasFgrCed.Dispose()
            cnnBDFgrCed.Close()
            cnnBDFgrCed.Dispose()
        End Try
    End Sub 'Cargar_FrgCed


#End Region

#End Region

#End Region

End Class
