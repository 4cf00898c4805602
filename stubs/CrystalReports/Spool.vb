' Stand-in for the Windows print spooler and the printers the code names (receipt printers, kitchen
' printers, the cash drawer behind a receipt printer). A printer is a folder under one spool root:
'   <root>\<printer name>\<time>-<n>-<document>.<ext>
' The root is the environment variable POS_SPOOL_DIR; when it is not set, <temp>/pos-spool.
' Characters a file name can't hold (\ / : * ? " < > |) become "_" in the folder name; an empty
' printer name is the default printer, folder "_default".
' Used by ReportDocument.PrintToPrinter (text of the report) and by 008's RawPrinterHelper (raw bytes).

Namespace PrinterStandIn

    Public NotInheritable Class Spool
        Public Const SettingName As String = "POS_SPOOL_DIR"
        Private Shared _seq As Integer = 0

        Private Sub New()
        End Sub

        ''' <summary>The spool root: POS_SPOOL_DIR, else &lt;temp&gt;/pos-spool.</summary>
        Public Shared ReadOnly Property Root As String
            Get
                Dim r = Environment.GetEnvironmentVariable(SettingName)
                If String.IsNullOrEmpty(r) Then r = Path.Combine(Path.GetTempPath(), "pos-spool")
                Return r
            End Get
        End Property

        ''' <summary>Folder name a printer gets under the root.</summary>
        Public Shared Function FolderName(printerName As String) As String
            If String.IsNullOrEmpty(printerName) OrElse printerName.Trim() = "" Then Return "_default"
            Dim sb As New StringBuilder()
            For Each c In printerName.Trim()
                If "\/:*?""<>|".IndexOf(c) >= 0 OrElse Char.IsControl(c) Then sb.Append("_"c) Else sb.Append(c)
            Next
            Return sb.ToString()
        End Function

        ''' <summary>The printer's folder, created if missing.</summary>
        Public Shared Function PrinterFolder(printerName As String) As String
            Dim d = Path.Combine(Root, FolderName(printerName))
            Directory.CreateDirectory(d)
            Return d
        End Function

        ''' <summary>Writes one job to the printer's folder and returns its path.</summary>
        Public Shared Function WriteJob(printerName As String, documentName As String, extension As String, data As Byte()) As String
            Dim n = Interlocked.Increment(_seq)
            Dim doc = FolderName(If(documentName, "job"))
            Dim file = Path.Combine(PrinterFolder(printerName),
                                    Date.Now.ToString("yyyyMMdd-HHmmss-fff") & "-" & Process.GetCurrentProcess().Id & "-" & n.ToString("D4") & "-" & doc & "." & extension)
            System.IO.File.WriteAllBytes(file, data)
            Return file
        End Function

        Public Shared Function WriteText(printerName As String, documentName As String, text As String) As String
            Return WriteJob(printerName, documentName, "txt", Encoding.UTF8.GetBytes(text))
        End Function
    End Class

End Namespace
