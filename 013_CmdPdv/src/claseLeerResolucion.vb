''' <summary>
''' Reads the first line of \SierraDocs\Resolucion.txt on the current directory's drive and stores
''' its text before the first comma in mResolucion. Any open or read failure leaves mResolucion
''' unchanged.
''' </summary>
Public Class claseLeerResolucion
    Public Sub Leer_Resolucion()
        Dim line As String
        Dim parts() As String
        Try
            FileOpen(1, Mid(CurDir, 1, 2) & "\SierraDocs\Resolucion.txt", OpenMode.Input)
            line = LineInput(1)
            parts = Split(line, ",")
            Try
                mResolucion = parts(0)
            Catch ex As Exception
                mResolucion = "000"
            End Try
        Catch ex As Exception
        End Try
        FileClose(1)
    End Sub
End Class
