''' <summary>
''' Opens the PDF manuals of the Ayuda menu (in no part): the file modManualSis under the folder
''' modPathMan of the documentation tree on the current drive, with the program the system opens
''' PDFs with. Errors reach the caller, whose Try leaves the menu as it was.
''' </summary>
Public Class claseManualUsuario
    Public Sub Proc_ManualUsuario()
        Dim strRuta As String = Mid(CurDir(), 1, 2) & Replace(modPathMan, "/", "\") & modManualSis
        Process.Start(strRuta)
    End Sub
End Class
