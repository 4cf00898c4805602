' 006 BakEsp (argument 1, as 012's scheduled task starts it) and 007 BakBriletia, each run from its start.
' Both tests use the drive folder /k, so they don't run in parallel.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class BakEspTests
    Implements IDisposable

    Private ReadOnly fx As New DriveFixture()
    Private Const Drive = DriveFixture.Drive
    Private ReadOnly Log As String = Drive & "/SierraDocs/Pdv/Bitacora_BakEsp.log"

    Public Sub New()
        ' PdvPrm's mirror path is column 50, which 010's second step adds (after PdvPrm_SvrOpe at 49).
        fx.Exec("BDPdv", "ALTER TABLE PdvPrm ADD PdvPrm_SvrOpe char(80)")
        fx.Exec("BDPdv", "ALTER TABLE PdvPrm ADD PdvPrm_SvrBak char(80)")
        fx.Exec("BDPdv", "UPDATE PdvPrm SET PdvPrm_FecVta = @p0 WHERE PdvPrm_Cve = '0001'", New Date(2026, 3, 5))
        fx.Exec("BDPdv", "INSERT INTO PdvCta (PdvCta_Cta, PdvCta_StaAbi, PdvCta_Tip) VALUES ('000042', '1', 1)")
    End Sub

    ''' <summary>Flag 66 of the PdvPrm vector and the mirror path.</summary>
    Private Sub Espejo(flag As String, path As String)
        fx.Exec("BDPdv", "UPDATE PdvPrm SET PdvPrm_VecPdv = @p0, PdvPrm_SvrBak = @p1 WHERE PdvPrm_Cve = '0001'",
                New String("0"c, 65) & flag & New String("0"c, 184), path)
    End Sub

    <Fact>
    Public Sub BakEsp_CopiesTheDatabaseToTheMirror()
        Espejo("1", Drive & "/Espejo")

        Assert.Equal(0, DriveFixture.RunProgram("006_BakEsp", "BakEsp.exe", "1"))

        ' The restored copy BDPdv<sales date> is in the mirror's \SierraBD\Pdv as BdPdv_Data.MDF / _Log.LDF,
        ' and the copy is detached again.
        Dim data = Drive & "/Espejo/SierraBD/Pdv/BdPdv_Data.MDF"
        Assert.True(File.Exists(data), "no " & data)
        Assert.True(File.Exists(Drive & "/Espejo/SierraBD/Pdv/BdPdv_Log.LDF"))
        Assert.Equal(1, Cuentas(fx, data, "000042"))
        Assert.False(fx.Attached("BDPdv20260305"))
        Assert.False(File.Exists(Drive & "/SierraDocs/Pdv/Pdf/BdPdv/BDPdv20260305.bak"))
        Assert.False(File.Exists(Log))
    End Sub

    <Fact>
    Public Sub BakEsp_RunFromAnotherDrive_CopiesTheDatabaseToTheMirror()
        fx.OtherDrive("/SierraDocs/Pdv/Pdf/BdPdv")
        Espejo("1", Drive & "/Espejo")

        Assert.Equal(0, DriveFixture.RunProgram("006_BakEsp", "BakEsp.exe", "1"))

        Dim data = Drive & "/Espejo/SierraBD/Pdv/BdPdv_Data.MDF"
        Assert.True(File.Exists(data), "no " & data)
        Assert.Equal(1, Cuentas(fx, data, "000042"))
        Assert.False(fx.Attached("BDPdv20260305"))
    End Sub

    <Fact>
    Public Sub BakEsp_WithoutFlag66_CopiesNothing()
        Espejo("0", Drive & "/Espejo")

        Assert.Equal(0, DriveFixture.RunProgram("006_BakEsp", "BakEsp.exe", "1"))

        Assert.False(File.Exists(Drive & "/Espejo/SierraBD/Pdv/BdPdv_Data.MDF"))
        Assert.False(fx.Attached("BDPdv20260305"))
    End Sub

    <Fact>
    Public Sub BakEsp_WhenTheMirrorCannotBeWritten_LogsIt()
        ' The mirror path is a file, so its \SierraBD\Pdv can't be made.
        File.WriteAllText(Drive & "/Espejo", "")
        Espejo("1", Drive & "/Espejo")

        Assert.Equal(0, DriveFixture.RunProgram("006_BakEsp", "BakEsp.exe", "1"))

        Assert.True(File.Exists(Log), "no " & Log)
        Assert.Contains("Respaldar_EnPos - ", File.ReadAllText(Log))
        Assert.False(fx.Attached("BDPdv20260305"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        fx.Dispose()
    End Sub
End Class

Public Class BakBriletiaTests
    Implements IDisposable

    Private ReadOnly fx As New DriveFixture()
    Private Const Drive = DriveFixture.Drive

    <Fact>
    Public Sub BakBriletia_ZipsACopyOfTheDatabase()
        fx.Exec("BDPdv", "INSERT INTO PdvCta (PdvCta_Cta, PdvCta_StaAbi, PdvCta_Tip) VALUES ('000042', '1', 1)")
        ' A backup left from an earlier run is replaced.
        File.WriteAllText(Drive & "/SierraBDBak/Pdv/BDPdv.zip", "old")

        Assert.Equal(0, DriveFixture.RunProgram("007_BakBriletia", "BakBriletia.exe", ""))

        Dim zip = Drive & "/SierraBDBak/Pdv/BDPdv.zip"
        Dim check = Path.Combine(Path.GetTempPath(), "bak-" & Guid.NewGuid().ToString("N"))
        ZipFile.ExtractToDirectory(zip, check)
        Try
            Assert.Equal({"BDPdv_Data.MDF", "BDPdv_Log.LDF"}, Directory.GetFiles(check).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(n) n).ToArray())
            Assert.Equal(1, Cuentas(fx, Path.Combine(check, "BDPdv_Data.MDF"), "000042"))
        Finally
            Directory.Delete(check, True)
        End Try
        ' Only the zip is left: the restored copy BDPdv2 is detached and its files and the .bak are deleted.
        Assert.Equal({"BDPdv.zip"}, Directory.GetFiles(Drive & "/SierraBDBak/Pdv").Select(Function(f) Path.GetFileName(f)).ToArray())
        Assert.False(fx.Attached("BDPdv2"))
    End Sub

    <Fact>
    Public Sub BakBriletia_RunFromAnotherDrive_ZipsACopyOfTheDatabase()
        fx.Exec("BDPdv", "INSERT INTO PdvCta (PdvCta_Cta, PdvCta_StaAbi, PdvCta_Tip) VALUES ('000042', '1', 1)")
        fx.OtherDrive("/SierraBDBak/Pdv")

        Assert.Equal(0, DriveFixture.RunProgram("007_BakBriletia", "BakBriletia.exe", ""))

        Dim check = Path.Combine(Path.GetTempPath(), "bak-" & Guid.NewGuid().ToString("N"))
        ZipFile.ExtractToDirectory(Drive & "/SierraBDBak/Pdv/BDPdv.zip", check)
        Try
            Assert.Equal({"BDPdv_Data.MDF", "BDPdv_Log.LDF"}, Directory.GetFiles(check).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(n) n).ToArray())
            Assert.Equal(1, Cuentas(fx, Path.Combine(check, "BDPdv_Data.MDF"), "000042"))
        Finally
            Directory.Delete(check, True)
        End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        fx.Dispose()
    End Sub
End Class
