' Lets the user schedule, remove and check a Windows Task Scheduler job that repeatedly runs
' BakEsp.exe from the program's install folder, and keeps the chosen repeat interval in a stored
' parameter record. On load the form reads the interval from a fixed-width parameter string in the
' PdvPrm table, then looks the task up by name to set the status label. Creating the task
' registers a daily trigger that repeats every N seconds and then writes N back into the parameter
' string. Deleting removes the task by the same name. After a successful create or delete, the
' form refreshes the label and writes an entry through claRegSeg.
Imports System.Data.SqlClient
Imports Microsoft.Win32.TaskScheduler


Public Class frmPdv_ProgBakEsp

    Private cnnBDPdv As New SqlConnection
    Private strPf As String
    Private strMsg As String
    ''' <summary>
    ''' Relative folder appended to the Program Files path to build both the executable path and the
    ''' task's working directory.
    ''' </summary>
    Private strDirPdv As String = "\Northwind Soft\Punto de venta\"
    ''' <summary>
    ''' Name used to register, find and delete the task, so all three must agree.
    ''' </summary>
    Private strTareaProg As String = "Respaldo espejo"
    ''' <summary>
    ''' strHor and strMin are the two-digit parts of the picker time used in the delete log; strMinX
    ''' is the four-character interval text read from the parameter string.
    ''' </summary>
    Private strHor, strMin, strMinX As String
    '---------------------------
    Private dapPdv As New SqlDataAdapter
    Private cmdPdv As New SqlCommand
    Private darPdv As SqlDataReader
    Private dasPdv As New DataSet
    Private davPdv As New DataView
    Private datPdv As New DataTable
    Private strPdv As String
    '----------------
    Private cmdDatos As New SqlCommand
    Private darDatos As SqlDataReader
    Private strDatos As String


    Private Sub frmPdv_ProgBakEsp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' On AMD64 the x86 Program Files folder is chosen, otherwise the plain one.
        strPf = Environment.GetEnvironmentVariable("processor_architecture")
        If strPf = "AMD64" Then
            strPf = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPf = Environment.GetEnvironmentVariable("programfiles")
        End If

        Call Leer_Prm()

        dtpIni.CustomFormat = "HH:mm"
        dtpIni.Format = DateTimePickerFormat.Custom
        dtpIni.ShowUpDown = True

        ' The start time defaults to 07:00 today; only hours and minutes are shown to the user.
        dtpIni.Value = New Date(Year(Date.Now), Month(Date.Now), Date.Now.Day, 7, 0, 0)
        '--------------------------------------------------------------

        If strMinX = "0000" Then strMinX = "0300"
        ' "0000" means no stored interval, so 300 seconds is the default; the text converts
        ' implicitly, "0300" becoming 300.
        nupMin.Value = strMinX
        Verificar_TareaProg()


        '*******************
        If mRes = 1 Then
            Dim fResize As New claseResizeForm
            fResize.ResizeForm(Me, mWidht, mHeight)
            Me.CenterToScreen()
        End If
        '--------------------LOGO-----------------------------
        Dim cliLogo As New claseLogoSierra
        cliLogo.clase_ExhibeLogo()
        Try
            PicLogo.Image = cliLogo.clase_picLogo1c
        Catch ex As Exception

        End Try
        Try
            Me.Icon = cliLogo.clase_icon
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnTareaProg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTareaProg.Click
        Call Crear_TareaProgramada()
        ' The interval is saved even when task creation failed, because Crear_TareaProgramada only
        ' returns after showing the error.
        Call Actualizar_Prm()

    End Sub

    Private Sub btnBorTareaProg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBorTareaProg.Click
        Dim ts As TaskService
        Try
            ts = New TaskService
            ts.RootFolder.DeleteTask(strTareaProg)

            Beep()
            Call Verificar_TareaProg()
            MessageBox.Show("Tarea Eliminada...", "Fin de proceso...", MessageBoxButtons.OK)

        Catch ex As Exception
            Beep()
            ' On failure it beeps and leaves without logging; Finally still disposes the service.
            Exit Sub

        Finally
            If ts IsNot Nothing Then ts.Dispose()
        End Try
        Call Asignar_Hora()
        strTipo = "B"
        strActividad = "Se borró tarea programada: " & strTareaProg & "  " & strHor & ":" & strMin
        Registra_seguridad()

    End Sub

    Public Sub Crear_TareaProgramada()
        Dim ts As TaskService
        Dim dt As Microsoft.Win32.TaskScheduler.TaskDefinition
        Dim daily As DailyTrigger
        Dim tsp As TimeSpan

        Try
            ts = New TaskService
            dt = ts.NewTask
            dt.RegistrationInfo.Description = ""
            daily = New DailyTrigger
            daily.DaysInterval = 1
            daily.StartBoundary = dtpIni.Value
            ' The control holds seconds, so a value of 300 repeats the job every five minutes
            ' after the daily start.
            daily.Repetition.Interval = TimeSpan.FromSeconds(CDbl(nupMin.Value))
            dt.Triggers.Add(daily)
            ' Passes argument "1" and runs in the install folder.
            dt.Actions.Add(New ExecAction(strPf & strDirPdv & "BakEsp.exe", "1", strPf & strDirPdv))
            dt.Settings.Enabled = True
            dt.Settings.WakeToRun = True
            ' tsp is never set, so the limit is a zero TimeSpan.
            dt.Settings.ExecutionTimeLimit = tsp
            dt.Settings.StartWhenAvailable = True
            dt.Settings.AllowDemandStart = True                     'perimite que se pueda ejecutar a demanda
            dt.Principal.RunLevel = TaskRunLevel.Highest
            ts.RootFolder.RegisterTaskDefinition(strTareaProg, dt)

            Beep()
            Call Verificar_TareaProg()
            MessageBox.Show("Tarea Creada Exitosamente", "Fin de proceso...", MessageBoxButtons.OK)

        Catch ex As Exception
            ' An error exits before the audit entry, while Finally still disposes the service.
            MsgBox(ex.Message) : Exit Sub
        Finally
            If ts IsNot Nothing Then ts.Dispose()
        End Try
        Call Asignar_Hora()
        strTipo = "A"
        strActividad = "Alta de tarea programada: " & strTareaProg & "  " & nupMin.Value.ToString & " Segundos"
        Registra_seguridad()


    End Sub

    Private Sub Verificar_TareaProg()
        Dim ts As TaskService = New TaskService
        Dim tf As TaskFolder

        tf = ts.GetFolder("\")
        strMsg = ""
        '----------------------------------------------
        For Each t As Microsoft.Win32.TaskScheduler.Task In tf.Tasks
            If t.Name.ToString = strTareaProg Then
                ' Any non-empty slice of the first trigger's text counts as scheduled.
                strMsg = Mid(t.Definition.Triggers(0).ToString, 4, 5)
            End If

        Next
        ts.Dispose()
        '------------------------------------------------------
        Select Case strMsg
            Case ""
                lblMsg.Text = "NO  PROGRAMADO"
                lblMsg.BackColor = Color.Red
            Case Else
                ' The label shows the control's current value, not the interval read back from the
                ' task.
                lblMsg.Text = "PROGRAMADO  CADA  " & nupMin.Value.ToString & " seg"
                lblMsg.BackColor = Color.Green
        End Select


    End Sub

    Private Sub Asignar_Hora()
        strHor = dtpIni.Value.Hour.ToString.Trim
        ' Pads to two digits, so 7 becomes "07"; at length 2 it adds zero copies.
        strHor = StrDup(2 - Len(strHor), "0") & strHor
        strMin = dtpIni.Value.Minute.ToString.Trim
        strMin = StrDup(2 - Len(strMin), "0") & strMin
    End Sub

    Public Sub Registra_seguridad()
        ' Copies the current user and the pending strTipo/strActividad into claRegSeg before it
        ' records them.
        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
        claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim
        claRegSeg.Tipo = strTipo
        claRegSeg.Actividad = strActividad.Trim
        claRegSeg.Registra_Seguridad()

    End Sub

    Private Sub nupMin_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nupMin.ValueChanged
        Try
            ' Shows the interval in minutes, for example 300 gives "5" and 90 gives "1.5".
            lblMin.Text = (nupMin.Value / 60).ToString

        Catch ex As Exception

        End Try
    End Sub

    Private Sub Leer_Prm()
        Try
            strMinX = "0000"
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            '-----------------------------------------------------------------
            strPdv = "SELECT * FROM PdvPrm" & _
            " WHERE PdvPrm_Cve = " & PreparaStr("0001")

            cmdPdv = New SqlCommand(strPdv, cnnBDPdv)
            dapPdv.SelectCommand = New SqlCommand(strPdv, cnnBDPdv)
            darPdv = cmdPdv.ExecuteReader
            '-----------------------------------------------------------------
            If darPdv.HasRows Then
                '.......................................................................
                If darPdv.Read Then

                    Try
                        ' Column index 2 holds the parameter string; a NULL or non-string value
                        ' falls back to 250 zeros.
                        mVecPdv = darPdv.GetString(2)

                    Catch ex As Exception
                        mVecPdv = StrDup(250, "0")
                    End Try

                    Try
                        ' Characters 103 to 106 hold the interval in seconds.
                        strMinX = Mid(mVecPdv, 103, 4)

                    Catch ex As Exception
                        strMinX = "0000"
                    End Try


                End If

                '.......................................................................
            End If
            '-------------------------------------------------------------
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)

        Finally
            ' Resources are released whether or not the read succeeded.
            cmdPdv.Dispose()
            dapPdv.Dispose()
            If darPdv IsNot Nothing Then darPdv.Close()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try

    End Sub

    Private Sub Actualizar_Prm()
        '----------------------------------------------------------------
        Try
            ' The Mid statement overwrites the four characters in place without changing the
            ' length, so 300 is stored as "0300"; any failure is ignored and mVecPdv stays as it
            ' was.
            Mid(mVecPdv, 103, 4) = StrDup(4 - Len(nupMin.Value.ToString), "0") & nupMin.Value.ToString
        Catch ex As Exception
        End Try
        '----------------------------------------------------------------
        strPdv = "UPDATE PdvPrm SET" & _
                " PdvPrm_VecPdv = @VecPdv" & _
                " WHERE PdvPrm_Cve = " & PreparaStr("0001")

        ' The command actually executed is built from strDatos in Actualiza_datos2.
        dapPdv.UpdateCommand = New SqlCommand(strPdv, cnnBDPdv)
        strDatos = strPdv
        Call Actualiza_datos2()

    End Sub

    Private Sub Actualiza_datos2()
        Try
            ' The connection string is set again because Leer_Prm closed and disposed this same
            ' connection.
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            '-------------------------------------------------------------
            cmdDatos = New SqlCommand(strDatos, cnnBDPdv)
            ' A blank string is stored as NULL; otherwise it is trimmed before saving.
            If mVecPdv Is Nothing OrElse mVecPdv.Trim = "" Then
                cmdDatos.Parameters.AddWithValue("@VecPdv", DBNull.Value)
            Else
                cmdDatos.Parameters.AddWithValue("@VecPdv", mVecPdv.Trim)
            End If
            cmdDatos.ExecuteNonQuery()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
            Exit Sub

        Finally
            cmdDatos.Dispose()
            cnnBDPdv.Close()

        End Try

    End Sub

    Private Function PreparaStr(ByVal strValor As String) As String
        ' A blank value becomes the unquoted SQL NULL; otherwise quotes are doubled and the value
        ' is wrapped, so "0001" becomes '0001'.
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        '--------------------------
        strValor = Replace(strValor, "'", "''")
        Return ("'" & strValor.Trim & "'")
    End Function

End Class
