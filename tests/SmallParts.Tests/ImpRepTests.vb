' 004 ImpRep (no arguments; \SierraDocs\Pdv\CnxPdv.txt holds "licence;server"): sends to print, through the
' shell "print" verb, the report PDFs the till and the back office left, as PdvPrm flag 101 and the report
' flags of employee 9998 say. Mono 6.8 hands a document to no print handler (its shell execute only runs
' executables), so what is checked is the document each print request names: Mono's process log
' ("process_create: Exec prog [<file>]") lists them.
Public Class ImpRepTests
    Implements IDisposable

    ' The back office's sales database (its script) and the licence's yearly databases, without reports to print.
    Private ReadOnly fx As New DriveFixture("BDAvt", "BDAnv_LIC001_" & Today.Year, "BDOpe_LIC001_" & Today.Year)
    Private Const Drive = DriveFixture.Drive
    Private ReadOnly Reps As String = Drive & "/SierraDocs/Pdv/Pdf/Reps/"
    Private ReadOnly Ventas As String = Drive & "/SierraDocs/Ventas/" & Today.Year & "/"

    Public Sub New()
        File.WriteAllText(Drive & "/SierraDocs/Pdv/CnxPdv.txt", "LIC001;" & fx.Db.Server & vbCrLf)
        ' The branch number that prefixes the back office's report names.
        fx.Db.Execute("BDAvt", "UPDATE AvtPrm SET AvtPrm_NumLoc = '007' WHERE AvtPrm_Cve = '0001'")
        ' Report flags of employee 9998: 1 (position 11), 47 and 48 (positions 107 and 108), and the first
        ' back-office report (position 151).
        Dim vec = New String("0"c, 200).ToCharArray()
        For Each p In {11, 107, 108, 151}
            vec(p - 1) = "1"c
        Next
        fx.Exec("INSERT INTO PdvEmp (PdvEmp_Cve, PdvEmp_NomL, PdvEmp_Aut, PdvEmp_Vec) VALUES ('9998', 'Reportes', '7', @p0)", New String(vec))
        Directory.CreateDirectory(Reps)
        Directory.CreateDirectory(Ventas)
        For Each f In {Reps & "01_VentasPorSupercategoria.pdf", Reps & "46_Repartidores.pdf", Reps & "47_Correcciones.pdf", Reps & "02_VentasPorCategoria.pdf", Ventas & "007 AvtVtaEmp.pdf"}
            File.WriteAllText(f, "%PDF-1.4" & vbLf)
        Next
    End Sub

    Private Sub Flag101(value As String)
        fx.Exec("UPDATE PdvPrm SET PdvPrm_VecPdv = @p0 WHERE PdvPrm_Cve = '0001'", New String("0"c, 100) & value & New String("0"c, 149))
    End Sub

    ''' <summary>Runs ImpRep.exe from the drive folder; returns the documents it asked the shell to print.</summary>
    Private Function Printed() As String()
        Dim program = Path.Combine(TestSupport.Paths.RepoRoot, "004_ImpRep", "src", "bin", "Debug", "ImpRep.exe")
        Dim psi As New ProcessStartInfo("mono", """" & program & """") With {.UseShellExecute = False, .WorkingDirectory = Drive, .RedirectStandardError = True, .RedirectStandardOutput = True}
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        psi.EnvironmentVariables("MONO_LOG_LEVEL") = "debug"
        psi.EnvironmentVariables("MONO_LOG_MASK") = "io-layer-process"
        Using p = Process.Start(psi)
            Dim outTask = p.StandardOutput.ReadToEndAsync()
            Dim log = p.StandardError.ReadToEnd()
            If Not p.WaitForExit(180000) Then p.Kill() : Throw New TimeoutException("ImpRep did not end")
            Dim all = log & outTask.Result
            Return Text.RegularExpressions.Regex.Matches(all, "Exec prog \[(.*?)\]").Cast(Of Text.RegularExpressions.Match)().
                Select(Function(m) m.Groups(1).Value).Where(Function(f) f.EndsWith(".pdf")).ToArray()
        End Using
    End Function

    <Fact>
    Public Sub ImpRep_PrintsTheFlaggedReports()
        Flag101("1")

        Dim docs = Printed()

        ' Flag 47 is never printed; flag 48 is file 47_...; the back-office report carries the branch number.
        Assert.Equal({Reps & "01_VentasPorSupercategoria.pdf", Reps & "47_Correcciones.pdf", Ventas & "007 AvtVtaEmp.pdf"}, docs)
    End Sub

    <Fact>
    Public Sub ImpRep_WithoutFlag101_PrintsNothing()
        Flag101("0")

        Assert.Empty(Printed())
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        fx.Dispose()
    End Sub
End Class
