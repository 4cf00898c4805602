' 001 dllCierreDiario: the daily close, from the README's example call
'   New claCierreDiario().CierreDiario(connection, date, server, user number, user name)
' run from the drive folder /j against BDPdv in the SQL Server stand-in.
Public Class CierreDiarioTests
    Implements IDisposable

    Private ReadOnly fx As New DriveFixture()
    Private Const Drive = DriveFixture.Drive
    Private ReadOnly FecVta As New Date(2026, 3, 5)

    Public Sub New()
        fx.Exec("BDPdv", "UPDATE PdvPrm SET PdvPrm_FecVta = @p0, PdvPrm_CtaAut = 500 WHERE PdvPrm_Cve = '0001'", FecVta)
        fx.Exec("BDPdv", "INSERT INTO PdvEmp (PdvEmp_Cve, PdvEmp_NomL, PdvEmp_Sta, PdvEmp_UltCta, PdvEmp_Turno) VALUES ('0001', 'Gerente', '1', 7, '1')")
        fx.Exec("BDPdv", "INSERT INTO PdvEys (PdvEys_Cve, PdvEys_FecE, PdvEys_Sta) VALUES ('0001', @p0, '1')", FecVta)
        fx.Exec("BDPdv", "UPDATE PdvFol SET PdvFol_FolCta = 123 WHERE PdvFol_Cve = '0001'")
        fx.Exec("BDPdv", "INSERT INTO PdvImp (PdvImp_Cve, PdvImp_Des, PdvImp_Env) VALUES ('001', 'Cocina', 5)")
        fx.Exec("BDPdv", "INSERT INTO PdvPos (PdvPos_Cve, PdvPos_Des, PdvPos_Sta) VALUES ('01', 'Caja 1', '1')")
        fx.Exec("BDPdv", "INSERT INTO PdvTfc (PdvTfc_Hrt, PdvTfc_Gte, PdvTfc_Ct1, PdvTfc_Ct2, PdvTfc_Plu) VALUES ('13:00', '0001', '000007', '000009', 1)")
    End Sub

    ''' <summary>An account with its payment: open ('0') stays for the next day, closed ('1') is the day's sale.</summary>
    Private Sub Cuenta(cta As String, staAbi As String, importe As Decimal)
        fx.Exec("BDPdv", "INSERT INTO PdvCta (PdvCta_Hor, PdvCta_Fec, PdvCta_Pos, PdvCta_Cta, PdvCta_Sub, PdvCta_Iva, PdvCta_StaAbi, PdvCta_Tip, PdvCta_Fwd) " &
                "VALUES ('13:00', @p0, '01', @p1, @p2, 0, @p3, 1, 't')", FecVta, cta, importe, staAbi)
        Dim con = CInt(fx.Value("SELECT MAX(PdvCta_Con) FROM PdvCta"))
        fx.Exec("BDPdv", "INSERT INTO PdvCdx (PdvCdx_Ptr, PdvCdx_Fec, PdvCdx_Cta, PdvCdx_Sub, PdvCdx_StaAbi, PdvCdx_Fwd) VALUES (@p0, @p1, @p2, @p3, @p4, 't')",
                con, FecVta, cta, importe, staAbi)
        If staAbi = "1" Then
            fx.Exec("BDPdv", "INSERT INTO PdvPag (PdvPag_Ptr, PdvPag_Fec, PdvPag_Cta, PdvPag_Imp) VALUES (@p0, @p1, @p2, @p3)", con, FecVta, cta, importe)
        End If
    End Sub

    ''' <summary>The README's example call, from the drive folder; "True" when the close did not happen.</summary>
    Private Function Cerrar() As String
        Directory.SetCurrentDirectory(Drive)
        Dim cierre As New dllCierreDiario.claCierreDiario()
        Return cierre.CierreDiario(fx.Db.ConnectionString("BDPdv"), FecVta.ToShortDateString(), fx.Db.Server, "0001", "Gerente")
    End Function

    Private ReadOnly Property Zip As String
        Get
            Return Drive & "/BkPdv/Bk/BK20260305.zip"
        End Get
    End Property

    Private Function SvrLog() As String
        Dim f = Drive & "/SierraDocs/Pdv/Svr.log"
        Return If(File.Exists(f), File.ReadAllText(f), "")
    End Function

    <Fact>
    Public Sub CierreDiario_ZipsTheDayAndStartsTheNext()
        Cuenta("000007", "0", 80D)
        Cuenta("000008", "1", 120D)

        Assert.Equal("False", Cerrar())

        ' The day's database, as it was before the close, is in \BkPdv\Bk\BK<sales date>.zip.
        Assert.True(File.Exists(Zip), "no " & Zip)
        Assert.False(File.Exists(Drive & "/SierraBD/Pdv/BK20260305.zip"))
        Dim check = Path.Combine(Path.GetTempPath(), "bk-" & Guid.NewGuid().ToString("N"))
        ZipFile.ExtractToDirectory(Zip, check)
        Try
            Dim names = Directory.GetFiles(check).Select(Function(f) Path.GetFileName(f).ToUpperInvariant()).OrderBy(Function(n) n).ToArray()
            Assert.Equal({"BDPDV_DATA.MDF", "BDPDV_LOG.LDF"}, names)
            Dim data = Directory.GetFiles(check).First(Function(f) f.ToUpperInvariant().EndsWith(".MDF"))
            fx.Db.Execute("master", "EXEC sp_attach_db 'BkCheck', '" & data & "'")
            Assert.Equal(2, CInt(fx.Db.Scalar("BkCheck", "SELECT COUNT(*) FROM PdvCta")))
            fx.Db.Execute("master", "EXEC sp_detach_db 'BkCheck', 'true'")
        Finally
            Directory.Delete(check, True)
        End Try

        ' BDPdv is attached again and holds only what goes on to the next day.
        Assert.Equal("000007", CStr(fx.Value("SELECT PdvCta_Cta FROM PdvCta")).Trim())
        Assert.Equal("f", CStr(fx.Value("SELECT PdvCta_Fwd FROM PdvCta")).Trim())
        Assert.Equal(1, CInt(fx.Value("SELECT COUNT(*) FROM PdvCdx")))
        Assert.Equal("f", CStr(fx.Value("SELECT PdvCdx_Fwd FROM PdvCdx")).Trim())
        Assert.Equal(0, CInt(fx.Value("SELECT COUNT(*) FROM PdvPag")))
        Assert.Equal(0, CInt(fx.Value("SELECT COUNT(*) FROM PdvEys")))
        Assert.Equal(0, CInt(fx.Value("SELECT COUNT(*) FROM PdvTfc")))
        Assert.Equal("0|0|0", CStr(fx.Value("SELECT PdvEmp_Sta + '|' + PdvEmp_Turno + '|' + CAST(PdvEmp_UltCta AS varchar(10)) FROM PdvEmp")))
        Assert.Equal(500, CInt(fx.Value("SELECT PdvFol_FolCta FROM PdvFol WHERE PdvFol_Cve = '0001'")))
        Assert.Equal(0, CInt(fx.Value("SELECT PdvImp_Env FROM PdvImp")))
        Assert.Equal("0", CStr(fx.Value("SELECT PdvPos_Sta FROM PdvPos")).Trim())
        Assert.Equal(FecVta.AddDays(1), CDate(fx.Value("SELECT PdvPrm_FecVta FROM PdvPrm WHERE PdvPrm_Cve = '0001'")))
        ' The security log and the server log tell of it.
        Assert.Equal("Proceso automático Cierre diario. Se creó venta del BK20260305.zip",
                     CStr(fx.Value("SELECT PdvSeguridad_Act FROM PdvSeguridad WHERE PdvSeguridad_Num = '0001' AND PdvSeguridad_Tip = 'P'")).Trim())
        Assert.Contains("CIERRE DIARIO AUTOMATICO COMPLETADO", SvrLog())
    End Sub

    <Fact>
    Public Sub CierreDiario_WithNoOpenAccount_EmptiesTheAccountsAndRestartsTheirNumbering()
        Cuenta("000008", "1", 120D)
        Cuenta("000009", "1", 60D)

        Cerrar()

        Assert.Equal(0, CInt(fx.Value("SELECT COUNT(*) FROM PdvCta")))
        Assert.Equal(0, CInt(fx.Value("SELECT COUNT(*) FROM PdvCdx")))
        ' DBCC CHECKIDENT(PdvCta, RESEED, 0) after TRUNCATE: the next account gets number 0.
        fx.Exec("BDPdv", "INSERT INTO PdvCta (PdvCta_Cta, PdvCta_StaAbi, PdvCta_Tip) VALUES ('000010', '0', 1)")
        Assert.Equal(0, CInt(fx.Value("SELECT PdvCta_Con FROM PdvCta")))
    End Sub

    <Fact>
    Public Sub CierreDiario_OfADayAlreadyClosed_ChangesNothing()
        Cuenta("000008", "1", 120D)
        File.WriteAllText(Zip, "the zip of an earlier close")

        Assert.Equal("True", Cerrar())

        Assert.Equal("the zip of an earlier close", File.ReadAllText(Zip))
        Assert.Equal(1, CInt(fx.Value("SELECT COUNT(*) FROM PdvCta")))
        Assert.Equal(FecVta, CDate(fx.Value("SELECT PdvPrm_FecVta FROM PdvPrm WHERE PdvPrm_Cve = '0001'")))
        Assert.Contains("CIERRE DIARIO AUTOMATICO ABORTADO - YA HIZO EL CIERRE DEL DIA " & FecVta.ToShortDateString(), SvrLog())
    End Sub

    <Fact>
    Public Sub CierreDiario_WhileATillUsesTheDatabase_StopsBeforeTheBackup()
        Cuenta("000008", "1", 120D)
        Using till As New SqlConnection(fx.Db.ConnectionString("BDPdv"))
            till.Open()

            Assert.Equal("True", Cerrar())
        End Using

        ' sp_detach_db is refused, so there is no zip and the day is untouched.
        Assert.False(File.Exists(Zip))
        Assert.Equal(1, CInt(fx.Value("SELECT COUNT(*) FROM PdvCta")))
        Assert.Equal(FecVta, CDate(fx.Value("SELECT PdvPrm_FecVta FROM PdvPrm WHERE PdvPrm_Cve = '0001'")))
    End Sub

    <Fact>
    Public Sub CierreDiario_WithNoBackupFolder_AttachesTheDatabaseAgain()
        Cuenta("000008", "1", 120D)
        Directory.Delete(Drive & "/BkPdv/Bk")

        Assert.Equal("True", Cerrar())

        ' The copy to \BkPdv\Bk fails after the detach: BDPdv is attached again, its day untouched.
        Assert.Equal(1, CInt(fx.Value("SELECT COUNT(*) FROM PdvCta")))
        Assert.Equal(FecVta, CDate(fx.Value("SELECT PdvPrm_FecVta FROM PdvPrm WHERE PdvPrm_Cve = '0001'")))
    End Sub

    <Fact>
    Public Sub CierreDiario_WithTheLogFileInUse_AttachesTheDatabaseAgain()
        Cuenta("000008", "1", 120D)
        Dim done = False
        Dim closer As New Threading.Thread(Sub()
                                               ' The message box with the zip's error is closed as its user would.
                                               Do Until done
                                                   For Each t In TestSupport.X11.WindowTitles().Where(Function(w) w.StartsWith("dllCierreDiario"))
                                                       TestSupport.X11.Close(t)
                                                   Next
                                                   Threading.Thread.Sleep(300)
                                               Loop
                                           End Sub)
        closer.Start()
        ' Another program holds the log file, so it cannot be zipped.
        Using log As New FileStream(Drive & "/SierraBD/Pdv/BDPdv_Log.ldf", FileMode.Open, FileAccess.ReadWrite, FileShare.None)
            Assert.Equal("True", Cerrar())
        End Using
        done = True

        ' No zip stands as the day's backup; BDPdv is attached again, its day untouched.
        Assert.False(File.Exists(Zip))
        Assert.Equal(1, CInt(fx.Value("SELECT COUNT(*) FROM PdvCta")))
        Assert.Equal(FecVta, CDate(fx.Value("SELECT PdvPrm_FecVta FROM PdvPrm WHERE PdvPrm_Cve = '0001'")))
    End Sub

    <Fact>
    Public Sub CierreDiario_OfADatabaseKeptElsewhere_IsReportedAsNotDone()
        ' BDPdv's files are not in \SierraBD\Pdv, where the close attaches it from after the backup.
        fx.Db.Execute("master", "BACKUP DATABASE BDPdv TO DISK = '" & Drive & "/o.bak' WITH COPY_ONLY")
        fx.Db.Execute("master", "RESTORE DATABASE BDPdv FROM DISK = '" & Drive & "/o.bak' WITH REPLACE, MOVE 'BDPdv' TO '" & Drive & "/Otro/BDPdv_Data.mdf'")
        File.Delete(Drive & "/SierraBD/Pdv/BDPdv_Data.mdf")

        Assert.Equal("True", Cerrar())
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        fx.Dispose()
    End Sub
End Class
