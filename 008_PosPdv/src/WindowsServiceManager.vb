' Wraps ServiceController so a Windows service, identified by name, can be queried, stopped, or
' started and restarted, with every outcome reported as a ServiceActionResult instead of an
' exception. Each operation opens its own controller in a Using block, refreshes the status, acts
' on it and waits up to the configured timeout for each expected state. Any exception, such as an
' unknown service name or a wait that times out, is caught and returned as a failure without a
' status. The manager holds only the read-only name and timeout, so its methods can be called in
' any order.
Imports System.ServiceProcess

''' <summary>
''' Manager para consultar/iniciar/reiniciar/detener un servicio de Windows por nombre.
''' </summary>
Public NotInheritable Class WindowsServiceManager
    Implements IDisposable

    Private ReadOnly _serviceName As String
    Private ReadOnly _timeout As TimeSpan

    ''' <summary>
    ''' Crea un nuevo manager con un tiempo de espera de 10 segundos.
    ''' </summary>
    ''' <param name="serviceName">Nombre (SERVICENAME) del servicio en Windows.</param>
    Public Sub New(ByVal serviceName As String)
        ' The 10-second timeout applies to each WaitForStatus call separately, so a restart (one
        ' wait for Stopped, one for Running) can block for up to about 20 seconds.
        Me.New(serviceName, TimeSpan.FromSeconds(10))
    End Sub

    ''' <summary>
    ''' Crea un nuevo manager.
    ''' </summary>
    ''' <param name="serviceName">Nombre (SERVICENAME) del servicio en Windows.</param>
    ''' <param name="timeout">Tiempo de espera para operaciones de estado.</param>
    Public Sub New(ByVal serviceName As String, ByVal timeout As TimeSpan)
        _serviceName = serviceName
        _timeout = timeout
    End Sub

    ''' <summary>
    ''' Intenta crear el controlador de servicio.
    ''' </summary>
    Private Function CreateController() As ServiceController
        ' Constructing the controller does not contact the service; an invalid name only fails
        ' when Status is read, which happens inside each caller's Try block.
        Return New ServiceController(_serviceName)
    End Function

    ''' <summary>
    ''' Inicia el servicio si está detenido o lo reinicia si está en ejecución o en pausa.
    ''' </summary>
    Public Function StartOrRestart() As ServiceActionResult
        Try
            Using sc = CreateController()
                ' Refresh runs before Status is read so the decision uses the current state rather
                ' than a cached one.
                sc.Refresh()

                Select Case sc.Status
                    Case ServiceControllerStatus.Stopped
                        sc.Start()
                        ' If Running is not reached within the timeout, WaitForStatus throws and
                        ' the Catch returns Fail, even though Start has already been issued.
                        sc.WaitForStatus(ServiceControllerStatus.Running, _timeout)
                        sc.Refresh()
                        Return ServiceActionResult.Ok("Servicio iniciado con éxito.", sc.Status)

                    ' Pending states fail immediately without waiting, so the caller must retry
                    ' later.
                    Case ServiceControllerStatus.StartPending, ServiceControllerStatus.StopPending, ServiceControllerStatus.PausePending, ServiceControllerStatus.ContinuePending
                        Return ServiceActionResult.Fail($"El servicio está cambiando de estado ({sc.Status.ToString()}). Intenta de nuevo en unos segundos.", sc.Status)

                    Case ServiceControllerStatus.Running
                        If Not sc.CanStop Then
                            Return ServiceActionResult.Fail("El servicio no permite detenerse (CanStop = False).", sc.Status)
                        End If
                        ' Stop is followed by a wait for Stopped before Start; calling Start on a
                        ' service that has not finished stopping would throw. If the stop wait
                        ' times out, Start is never called.
                        sc.Stop()
                        sc.WaitForStatus(ServiceControllerStatus.Stopped, _timeout)
                        sc.Refresh()
                        sc.Start()
                        sc.WaitForStatus(ServiceControllerStatus.Running, _timeout)
                        sc.Refresh()
                        Return ServiceActionResult.Ok("Servicio reiniciado con éxito.", sc.Status)

                    Case ServiceControllerStatus.Paused
                        ' La mejor práctica para "reiniciar" un servicio pausado es detenerlo y volverlo a iniciar.
                        If Not sc.CanStop Then
                            Return ServiceActionResult.Fail("El servicio está en Pausa y no admite detenerse.", sc.Status)
                        End If
                        sc.Stop()
                        sc.WaitForStatus(ServiceControllerStatus.Stopped, _timeout)
                        sc.Refresh()
                        sc.Start()
                        sc.WaitForStatus(ServiceControllerStatus.Running, _timeout)
                        sc.Refresh()
                        Return ServiceActionResult.Ok("Servicio reiniciado desde Pausa con éxito.", sc.Status)

                    ' All seven ServiceControllerStatus values are handled above, so this branch
                    ' only catches values outside the enum.
                    Case Else
                        Return ServiceActionResult.Fail($"Estado no manejado: {sc.Status.ToString()}", sc.Status)
                End Select
            End Using
        Catch ex As Exception
            ' No status is passed here because the failure may occur before Status could be read.
            Return ServiceActionResult.Fail($"Error al manejar el servicio: {ex.Message}")
        End Try
    End Function

    ''' <summary>
    ''' Detiene el servicio si está en ejecución.
    ''' </summary>
    Public Function [Stop]() As ServiceActionResult
        Try
            Using sc = CreateController()
                sc.Refresh()

                ' Only Running is stopped; Paused or pending services fall through to the Ok
                ' branch, so a paused service returns Success True with Status Paused and is left
                ' untouched.
                If sc.Status = ServiceControllerStatus.Running Then
                    If Not sc.CanStop Then
                        Return ServiceActionResult.Fail("El servicio no permite detenerse (CanStop = False).", sc.Status)
                    End If
                    sc.Stop()
                    sc.WaitForStatus(ServiceControllerStatus.Stopped, _timeout)
                    sc.Refresh()
                    Return ServiceActionResult.Ok("Servicio detenido con éxito.", sc.Status)
                Else
                    Return ServiceActionResult.Ok("El servicio no está en ejecución.", sc.Status)
                End If
            End Using
        Catch ex As Exception
            Return ServiceActionResult.Fail($"Error al detener el servicio: {ex.Message}")
        End Try
    End Function

    ''' <summary>
    ''' Consulta el estado actual del servicio.
    ''' </summary>
    Public Function Query() As ServiceActionResult
        Try
            Using sc = CreateController()
                sc.Refresh()
                Dim statusText = StatusToText(sc.Status)
                ' CanStop is reported alongside the status because StartOrRestart and Stop both
                ' refuse to act when it is False.
                Dim canStop = If(sc.CanStop, "Sí", "No")
                Dim mensaje = $"Estado actual: {statusText}{Environment.NewLine}Puede detenerse: {canStop}"
                Return ServiceActionResult.Ok(mensaje, sc.Status)
            End Using
        Catch ex As Exception
            Return ServiceActionResult.Fail($"Error al consultar el estado: {ex.Message}")
        End Try
    End Function

    ''' <summary>
    ''' Convierte el estado a texto en español.
    ''' </summary>
    Public Shared Function StatusToText(ByVal status As ServiceControllerStatus) As String
        ' Known states map to Spanish text; Case Else falls back to the enum name, so an
        ' unrecognised value still returns non-empty text.
        Select Case status
            Case ServiceControllerStatus.Running : Return "Iniciado"
            Case ServiceControllerStatus.Stopped : Return "Detenido"
            Case ServiceControllerStatus.Paused : Return "Pausado"
            Case ServiceControllerStatus.StartPending : Return "Iniciando (StartPending)"
            Case ServiceControllerStatus.StopPending : Return "Deteniendo (StopPending)"
            Case ServiceControllerStatus.ContinuePending : Return "Reanudando (ContinuePending)"
            Case ServiceControllerStatus.PausePending : Return "Pausando (PausePending)"
            Case Else : Return status.ToString()
        End Select
    End Function

    ''' <summary>
    ''' Each controller is disposed inside its own operation, so this method has nothing to release.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' No hay recursos internos persistentes; ServiceController se crea/libera por operación.
    End Sub
End Class

''' <summary>
''' Resultado simple de una operación sobre el servicio.
''' </summary>
Public NotInheritable Class ServiceActionResult
    Public ReadOnly Property Success As Boolean
    Public ReadOnly Property Message As String
    ''' <summary>
    ''' Status is Nothing only when Fail is called without a status argument, which happens on the
    ''' exception paths.
    ''' </summary>
    Public ReadOnly Property Status As ServiceControllerStatus?

    ''' <summary>
    ''' The private constructor forces every result to be created through Ok or Fail, so Success
    ''' always matches the factory that was used.
    ''' </summary>
    Private Sub New(ByVal success As Boolean, ByVal message As String, ByVal status As ServiceControllerStatus?)
        Me.Success = success
        Me.Message = message
        Me.Status = status
    End Sub

    Public Shared Function Ok(ByVal message As String, ByVal status As ServiceControllerStatus?) As ServiceActionResult
        Return New ServiceActionResult(True, message, status)
    End Function

    Public Shared Function Fail(ByVal message As String, Optional ByVal status As ServiceControllerStatus? = Nothing) As ServiceActionResult
        Return New ServiceActionResult(False, message, status)
    End Function
End Class
