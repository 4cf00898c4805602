' 005 AdmPdv (arguments: server, print server; \NortexDocs\Pdv\AdmSuc.dat overrides the server): the branch
' list; choosing a branch starts 012 (GallaDex.exe "<licence> <instance>") and closes.
Public Class AdmPdvTests
    Implements IDisposable

    Private ReadOnly fx As New DriveFixture()
    Private ReadOnly Nortex As String = DriveFixture.Drive & "/NortexDocs"
    Private ReadOnly Programs As String = DriveFixture.Drive & "/ProgramFiles"
    ''' <summary>
    ''' A file name unique to each test instance, outside the fixture's drive; the recorder writes
    ''' its arguments here, and Dispose deletes it.
    ''' </summary>
    Private ReadOnly Started As String = Path.Combine(Path.GetTempPath(), "galladex-" & Guid.NewGuid().ToString("N") & ".txt")

    Public Sub New()
        ' vwSuc as 010 leaves it, with the branch's licence (aLic).
        fx.Exec("ALTER TABLE PdvSuc ADD PdvSuc_Lic char(6)")
        ' Adding the column to PdvSuc does not change the existing view, so the view is recreated
        ' with aLic as its fifth column, which the grid rows show last.
        fx.Exec("DROP VIEW vwSuc")
        fx.Exec("CREATE VIEW vwSuc AS SELECT PdvSuc_Cve AS aCve, PdvSuc_Des AS aDes, PdvSuc_Url AS aUrl, PdvSuc_Psw AS aPsw, PdvSuc_Lic AS aLic FROM PdvSuc")
        ' No password is set, so the grid rows show an empty field between the server and the
        ' licence.
        fx.Exec("INSERT INTO PdvSuc (PdvSuc_Cve, PdvSuc_Des, PdvSuc_Url, PdvSuc_Lic) VALUES ('0001', 'Centro', 'SRVCENTRO\SQLEXPRESS', 'LIC001')")
        fx.Exec("INSERT INTO PdvSuc (PdvSuc_Cve, PdvSuc_Des, PdvSuc_Url, PdvSuc_Lic) VALUES ('0002', 'Norte', 'localhost\NORTE', 'LIC002')")
        Directory.CreateDirectory(Nortex & "/Pdv")
        ' Where 005 looks for 012: %programfiles%\Sistemas NORTEX\Punto de Venta\GallaDex.exe. Here a recorder
        ' (FormHarness under that name) that writes the arguments it was started with.
        Dim folder = Programs & "/Sistemas NORTEX/Punto de Venta"
        Directory.CreateDirectory(folder)
        ' The harness checks its own file name, so under the name GallaDex.exe it only records its
        ' arguments and returns.
        File.Copy(Path.Combine(TestSupport.Paths.RepoRoot, "tests", "SmallParts.Tests", "FormHarness", "bin", "Debug", "FormHarness.exe"), folder & "/GallaDex.exe")
    End Sub

    ''' <summary>
    ''' The programfiles variable points 005 at the fake folder, and HARNESS_RECORD tells the
    ''' recorder where to write.
    ''' </summary>
    Private Function Env() As Dictionary(Of String, String)
        Return New Dictionary(Of String, String) From {{"programfiles", Programs}, {"processor_architecture", "x86"}, {"HARNESS_RECORD", Started}}
    End Function

    ''' <summary>
    ''' The recorder runs as its own process, so this polls every 200 ms for up to 20 seconds and
    ''' returns "" if it never started, which makes the assertion fail instead of hang.
    ''' </summary>
    Private Function GallaDex() As String
        Dim until = DateTime.Now.AddSeconds(20)
        While Not File.Exists(Started) AndAlso DateTime.Now < until
            Threading.Thread.Sleep(200)
        End While
        Return If(File.Exists(Started), File.ReadAllText(Started).Trim(), "")
    End Function

    <Fact>
    Public Sub AdmPdv_ListsTheBranches_AndADoubleClickStartsTheChosenOne()
        ' Dump at 8 s, then the double-click on grid row 1 (Norte), then a dump at 12 s.
        Dim run As New HarnessRun("005_AdmPdv", "AdmPdv.exe", fx.Db.Server & " IMPSVR", "8,12", "dblclick:grdLoc@1", Env())
        Dim shown = run.WaitFor(1)

        Assert.Contains("ROW|Form1/GroupBox1/grdLoc|0001|Centro|SRVCENTRO\SQLEXPRESS||LIC001", shown)
        Assert.Contains("ROW|Form1/GroupBox1/grdLoc|0002|Norte|localhost\NORTE||LIC002", shown)
        Assert.Equal("2", HarnessRun.Control(shown, "lblReg")(1))
        run.Finish()
        Assert.Equal("GallaDex.exe|LIC002 localhost\NORTE", GallaDex())
        ' The harness writes #EXITED only when the program's entry point returns, so this shows
        ' that 005 closed itself after starting 012.
        Assert.Contains("#EXITED", run.All)
    End Sub

    <Fact>
    Public Sub AdmPdv_ReportsMode_MarksItAndStartsTheBranchForReports()
        Dim run As New HarnessRun("005_AdmPdv", "AdmPdv.exe", fx.Db.Server & " IMPSVR", "8,12", "check:chkRep;dblclick:grdLoc@0", Env())
        run.Finish()

        Assert.True(File.Exists(Nortex & "/AdmS.dat"))
        Assert.Equal(fx.Db.Server & "|\\IMPSVR", File.ReadAllText(Nortex & "/Pdv/AdmSuc.dat").Trim())
        ' Reports mode adds a third argument, "1", after the licence and the instance of row 0.
        Assert.Equal("GallaDex.exe|LIC001 SRVCENTRO\SQLEXPRESS 1", GallaDex())
    End Sub

    <Fact>
    Public Sub AdmPdv_AdmSucDat_OverridesTheServerArgument()
        File.WriteAllText(Nortex & "/Pdv/AdmSuc.dat", fx.Db.Server & "|\\IMPSVR" & vbCrLf)

        ' The server argument is deliberately wrong, so the status panel and the two listed
        ' branches prove that the server came from the file.
        Dim run As New HarnessRun("005_AdmPdv", "AdmPdv.exe", "127.0.0.1,1 IMPSVR", "8", "", Env())
        Dim shown = run.Finish()

        Assert.Contains("PANEL|Form1/sbaPrincipal|1|" & fx.Db.Server, shown)
        Assert.Equal("2", HarnessRun.Control(shown, "lblReg")(1))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        fx.Dispose()
        If File.Exists(Started) Then File.Delete(Started)
    End Sub
End Class
