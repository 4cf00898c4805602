' Written for 008 (and 012, which references 008): nothing in the suite defined it. Its callers set
' NumeroUsuario, NombreUsuario, Tipo and Actividad and call Registra_Seguridad, which writes one row to
' PdvSeguridad as 001's claCierreDiario.Registra_Seguridad does (user number, user name, date, time,
' type, activity), here with parameters.
Public Class claseRegistraSeguridad

    Public Property NumeroUsuario As String = ""
    Public Property NombreUsuario As String = ""
    Public Property Tipo As String = ""
    Public Property Actividad As String = ""
    ' BDPdv's connection string: 008's own when not set; 012 sets its own at start.
    Public Shared Property CadenaConexion As String

    Public Sub Registra_Seguridad()
        Dim strAct As String = If(Actividad, "")
        If Len(strAct) > 200 Then strAct = Mid(strAct, 1, 200)
        Try
            Using cnn As New SqlConnection(If(CadenaConexion, Module1.modstrcnnBDPdv))
                cnn.Open()
                Using cmd As New SqlCommand("INSERT INTO PdvSeguridad (PdvSeguridad_Num, PdvSeguridad_Nom, PdvSeguridad_Fecha, PdvSeguridad_Hor, PdvSeguridad_Tip, PdvSeguridad_Act) VALUES (@Num, @Nom, @Fec, @Hor, @Tip, @Act)", cnn)
                    cmd.Parameters.AddWithValue("@Num", If(NumeroUsuario, ""))
                    cmd.Parameters.AddWithValue("@Nom", If(NombreUsuario, ""))
                    cmd.Parameters.AddWithValue("@Fec", Format(Today, "yyyyMMdd"))
                    cmd.Parameters.AddWithValue("@Hor", TimeOfDay.ToString("HH:mm:ss"))
                    cmd.Parameters.AddWithValue("@Tip", If(Tipo, ""))
                    cmd.Parameters.AddWithValue("@Act", strAct)
                    cmd.ExecuteNonQuery()
                End Using
            End Using
        Catch ex As Exception
        End Try
    End Sub

End Class
