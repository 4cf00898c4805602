' Reads and writes small settings files in a NorvexDocs folder on the drive of the current
' directory, and handles a few menu-form actions. Leer_InstLoc shows the first line of InstLoc.txt
' in txtInstLoc. A date-derived key entered through lblFecha reveals that box and btnInstLoc,
' whose handler rewrites the file and logs the change through Registra_seguridad. Leer_mIntRes
' loads an integer from Res1280x1024.txt, with 14 as its fallback.
Imports System.IO
Partial Public Class frmPos_MenuPrincipal
    Inherits System.Windows.Forms.Form

    Private Sub btnMinimizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMinimizar.Click
        Esconder_Botones()
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub Leer_InstLoc()
        Try
            ' Mid(CurDir(), 1, 2) keeps only the drive, e.g. "C:" from "C:\App", giving
            ' C:\NorvexDocs\InstLoc.txt. If the file cannot be opened, the outer Catch skips the
            ' rest and mInstLoc keeps its earlier value.
            objStreamReader = New StreamReader(Mid(CurDir(), 1, 2) & "\NorvexDocs\" & "InstLoc.txt")
            strLinea = objStreamReader.ReadLine()
            Try
                ' On an empty file ReadLine returns Nothing, Trim throws, and the inner Catch
                ' stores "".
                mInstLoc = strLinea.Trim
            Catch ex As Exception
                mInstLoc = ""
            End Try
            objStreamReader.Close()
        Catch ex As Exception
        End Try
        txtInstLoc.Text = mInstLoc
    End Sub

    Private Sub lblFecha_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblFecha.Click
        Dim response As String
        response = InputBox("Para uso exclusivo de Norvex...", "Clave de acceso...", "")
        ' The expected answer is today's year, month and day summed with 1991, as a string, so it
        ' changes every day.
        If response = ((Now.Year + Now.Month) + Now.Day + 1991).ToString Then
            txtInstLoc.Visible = True
            btnInstLoc.Visible = True
        Else
            Beep()
            MessageBox.Show("Contraseña inválida", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub btnInstLoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInstLoc.Click
        'Guarda en texto InstLoc.txt
        Try
            ' Deleting first means the append-mode writer below starts a fresh file holding a
            ' single line.
            Kill(Mid(CurDir(), 1, 2) & "\NorvexDocs\" & "InstLoc.txt")
        Catch ex As Exception
        End Try
        Try
            mInstLoc = txtInstLoc.Text.Trim
        Catch ex As Exception
            mInstLoc = ""
        End Try
        Try
            Dim F As System.IO.StreamWriter
            F = My.Computer.FileSystem.OpenTextFileWriter(Mid(CurDir(), 1, 2) & "\NorvexDocs\" & "InstLoc.txt", True)
            F.WriteLine(mInstLoc, True)
            F.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al guardar...", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try
        ' Reached only after a successful write, since a failed write returns early.
        txtInstLoc.Visible = False
        btnInstLoc.Visible = False
        modClaveUsuarioAcceso = "9999"
        modNombreUsuarioAcceso = "SUPERVISOR"
        strTipo = "M"
        strActividad = "Modificación: Se modifica instancia local a " & mInstLoc
        Registra_seguridad()
    End Sub

    ''' <summary>
    ''' Callers must set modClaveUsuarioAcceso, modNombreUsuarioAcceso, strTipo and strActividad
    ''' before calling.
    ''' </summary>
    Sub Registra_seguridad()
        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
        claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim
        claRegSeg.Tipo = strTipo
        claRegSeg.Actividad = strActividad.Trim
        claRegSeg.Registra_Seguridad()
    End Sub

    Private Sub Exhibe_Conexion()
        If File.Exists(Mid(CurDir(), 1, 2) & "\NorvexDocs\" & "ExhCnx.txt") Then
            MessageBox.Show(strConexion)
        End If
    End Sub

    Private Sub Leer_mIntRes()
        strLinea = ""
        mintRes = 0
        Try
            objStreamReader = New StreamReader(Mid(CurDir(), 1, 2) & "\NorvexDocs\Pdv\" & "Res1280x1024.txt")
            strLinea = objStreamReader.ReadLine()
            Try
                strLinea = strLinea.TrimEnd()
                mintRes = CInt(strLinea)
            Catch ex As Exception
                mintRes = 14
            End Try
            objStreamReader.Close()
        Catch ex As Exception
            mintRes = 14
        End Try
        ' A file containing "0" also ends up as 14, so mintRes is never 0 after this method.
        If mintRes = 0 Then
            mintRes = 14
        End If
    End Sub

End Class
