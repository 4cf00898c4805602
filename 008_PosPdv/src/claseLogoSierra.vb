' Written for 008 (and 012, which references 008): nothing in the suite defined it. Forms call
' clase_ExhibeLogo and then take clase_picLogo1c for their PicLogo and clase_icon for their Icon.
' The logo and icon are read from the installation's \SierraDocs\Pdv\Imagenes\Logo folder; where a file
' is absent the property stays Nothing (the form keeps its own image and icon).
Public Class claseLogoSierra

    Public Property clase_picLogo1c As Image
    Public Property clase_icon As Icon

    Public Sub clase_ExhibeLogo()
        Dim strDir As String = Mid(CurDir, 1, 2) & "\SierraDocs\Pdv\Imagenes\Logo\"
        For Each strArc In {"Logo.png", "Logo.jpg", "Logo.bmp"}
            If File.Exists(strDir & strArc) Then
                Try
                    Using imgArc = Image.FromFile(strDir & strArc)
                        clase_picLogo1c = New Bitmap(imgArc)
                    End Using
                    Exit For
                Catch ex As Exception
                End Try
            End If
        Next
        If File.Exists(strDir & "Logo.ico") Then
            Try
                clase_icon = New Icon(strDir & "Logo.ico")
            Catch ex As Exception
            End Try
        End If
    End Sub

End Class
