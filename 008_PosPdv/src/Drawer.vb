''' <summary>
''' Opens the named printer through a RawPrinterHelper, sends one of two fixed strings picked by
''' flag characters in mVecEmp, then closes the printer.
''' </summary>
Public Class Drawer
    Private DrawerKickString As String = Chr(&H1B) & Chr(&H70) & ChrW(0) & Chr(&H19) & Chr(&HFA)
    Private DrawerKickString1 As String = Chr(&H1B) & Chr(&H70) & ChrW(1) & Chr(&H19) & Chr(&HFA)

    Dim prn As New RawPrinterHelper
    Dim PrinterName As String

    Public Sub StartPrint()
        prn.OpenPrint(PrinterName)
    End Sub
    Public Sub SendPrint(ByVal Line As String)
        prn.SendStringToPrinter(PrinterName, Line)
    End Sub
    Public Sub EndPrint()
        prn.ClosePrint()
    End Sub
    Function KickDrawer(ByVal prnName As String)
        KickDrawer = False
        ' Must be set before StartPrint and SendPrint, which read this field.
        PrinterName = prnName
        StartPrint()


        If prn.PrinterIsOpen = True Then
            'call your drawer here
            If Mid(mVecEmp, 114, 1) = "1" Then
                SendPrint(DrawerKickString)
            ElseIf Mid(mVecEmp, 115, 1) = "1" Then
                SendPrint(DrawerKickString1)
            End If
            EndPrint()
            ' True means only that the printer opened; nothing is sent when neither flag is set.
            KickDrawer = True
        End If

    End Function

End Class
