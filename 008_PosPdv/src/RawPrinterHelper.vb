''' <summary>
''' Sends raw bytes (ESC/POS commands such as the drawer kick in Drawer) straight to a printer,
''' bypassing the printer driver. The printer is the spool stand-in of the Crystal Reports stub
''' (PrinterStandIn.Spool, root set by POS_SPOOL_DIR): each raw send lands as one .bin file in the
''' printer's folder, byte for byte (each character of the string is one byte).
''' </summary>
Public Class RawPrinterHelper

    Private strPrinterName As String
    Private bolOpen As Boolean

    ''' <summary>True between a successful OpenPrint and ClosePrint.</summary>
    Public ReadOnly Property PrinterIsOpen As Boolean
        Get
            Return bolOpen
        End Get
    End Property

    ''' <summary>Opens the printer; an empty name or a spool folder that can't be made leaves it closed.</summary>
    Public Sub OpenPrint(ByVal szPrinterName As String)
        bolOpen = False
        strPrinterName = szPrinterName
        If String.IsNullOrEmpty(szPrinterName) Then Exit Sub
        Try
            PrinterStandIn.Spool.PrinterFolder(szPrinterName)
            bolOpen = True
        Catch ex As Exception
            bolOpen = False
        End Try
    End Sub

    ''' <summary>Writes the string's bytes as one raw job; False when the printer isn't open or the write fails.</summary>
    Public Function SendStringToPrinter(ByVal szPrinterName As String, ByVal szString As String) As Boolean
        If Not bolOpen Then Return False
        Dim bytes(Len(szString) - 1) As Byte
        For i As Integer = 0 To bytes.Length - 1
            Dim c As Integer = AscW(szString.Chars(i))
            bytes(i) = If(c < 256, CByte(c), CByte(AscW("?"c)))
        Next
        Try
            PrinterStandIn.Spool.WriteJob(szPrinterName, "raw", "bin", bytes)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Sub ClosePrint()
        bolOpen = False
    End Sub

End Class
