' 012 GallaDex behind the start's licence check: the routing screen (frmPdv_AltaEnrutamiento) writes a
' terminal/PLU route with its printers into PdvRef, and the parameters screen (frmPdv_ManParametros) reads PdvPrm
' on opening and writes the exchange rate and the options vector back.

<Collection("galladex")>
Public Class MaintenanceTests

    Private ReadOnly fx As StandInFixture

    Public Sub New(fixture As StandInFixture)
        fx = fixture
    End Sub

    <Fact>
    Public Sub A_route_is_saved_with_its_printers()
        SetStart(fx)
        SetGlobal("modOpciones", StrDup(100, "1"))
        Exec(fx.Db, "DELETE PdvRef WHERE PdvRef_Cve = @p0", "0312345")
        Exec(fx.Db, "DELETE PdvImp WHERE PdvImp_Cve IN ('002', '007')")
        Exec(fx.Db, "INSERT INTO PdvImp (PdvImp_Cve, PdvImp_Des) VALUES ('002', 'COCINA'), ('007', 'BARRA')")
        Dim seen = OnScreen(Of GallaDex.frmPdv_AltaEnrutamiento)(fx, Sub(frm)
                                                                       Typed(frm, "txtPos", "03")
                                                                       Typed(frm, "txtPlu", "12345")
                                                                       Typed(frm, "txtImp", "002")
                                                                       Typed(frm, "txtImpA2", "7")
                                                                       Member(Of ToolStripButton)(frm, "GuardarToolStripButton").PerformClick()
                                                                       ' A bracket typed in the grid's PLU filter box finds nothing; it does not throw.
                                                                       Typed(frm, "txtPosF", "03")
                                                                       Typed(frm, "txtPluF", "1234[")
                                                                       Assert.Equal("0", Member(Of Label)(frm, "lblReg").Text)
                                                                   End Sub)
        Dim t = fx.Db.Table("BDPdv", "SELECT PdvRef_Pos, PdvRef_Plu, PdvRef_Imp, PdvRef_VecImp FROM PdvRef WHERE PdvRef_Cve = '0312345'")
        Assert.True(t.Rows.Count = 1, "no route; messages: " & String.Join(" | ", seen))
        Assert.Equal("03", CStr(t.Rows(0)(0)).Trim)
        Assert.Equal("002", CStr(t.Rows(0)(2)).Trim)
        ' The second additional printer sits at position 6 of the vector, padded to three digits.
        Assert.Equal("007", Mid(CStr(t.Rows(0)(3)), 6, 3))
    End Sub

    <Fact>
    Public Sub A_route_is_not_saved_with_an_unknown_additional_printer()
        SetStart(fx)
        SetGlobal("modOpciones", StrDup(100, "1"))
        Exec(fx.Db, "DELETE PdvRef WHERE PdvRef_Cve = @p0", "0312345")
        Exec(fx.Db, "DELETE PdvImp WHERE PdvImp_Cve IN ('002', '007', '999')")
        Exec(fx.Db, "INSERT INTO PdvImp (PdvImp_Cve, PdvImp_Des) VALUES ('002', 'COCINA'), ('007', 'BARRA')")
        Dim seen = OnScreen(Of GallaDex.frmPdv_AltaEnrutamiento)(fx, Sub(frm)
                                                                       Typed(frm, "txtPos", "03")
                                                                       Typed(frm, "txtPlu", "12345")
                                                                       Typed(frm, "txtImp", "002")
                                                                       ' The first additional printer does not exist; the second, typed after it, does.
                                                                       Typed(frm, "txtImpA1", "999")
                                                                       Typed(frm, "txtImpA2", "007")
                                                                       Member(Of ToolStripButton)(frm, "GuardarToolStripButton").PerformClick()
                                                                   End Sub)
        Dim t = fx.Db.Table("BDPdv", "SELECT PdvRef_VecImp FROM PdvRef WHERE PdvRef_Cve = '0312345'")
        Assert.True(t.Rows.Count = 0, "route saved with printers " & If(t.Rows.Count = 0, "", CStr(t.Rows(0)(0))) & "; messages: " & String.Join(" | ", seen))
    End Sub

    <Fact>
    Public Sub The_parameters_screen_reads_PdvPrm_and_saves_the_exchange_rate_and_options()
        SetStart(fx)
        ' A configured branch: minutes for the yellow/red marks within the screen's range (1 to 120).
        Exec(fx.Db, "UPDATE PdvPrm SET PdvPrm_Tca = @p0, PdvPrm_VecPdv = @p1, PdvPrm_Min1 = 60, PdvPrm_Min2 = 120 WHERE PdvPrm_Cve = '0001'", 17.5D, StrDup(250, "0"))
        Dim seen As New List(Of String)
        Dim shownTc As String = Nothing
        OnUiThread(Sub()
                       Dim tmr = CloseDialogs(seen)
                       Dim frm As New GallaDex.frmPdv_ManParametros
                       frm.Show()
                       Application.DoEvents()
                       shownTc = Member(Of TextBox)(frm, "txtTc").Text
                       Member(Of TextBox)(frm, "txtTc").Text = "18.25"
                       Member(Of CheckBox)(frm, "chkCieAut").Checked = True
                       CallPrivate(frm, "Grabar_parametros")
                       tmr.Stop()
                       frm.Close()
                       frm.Dispose()
                   End Sub)
        Assert.Equal("17.5000", shownTc)
        Dim t = fx.Db.Table("BDPdv", "SELECT PdvPrm_Tca, PdvPrm_VecPdv FROM PdvPrm WHERE PdvPrm_Cve = '0001'")
        Assert.Equal(18.25D, CDec(t.Rows(0)(0)))
        ' "Cierre automático" is position 5 of the options vector (Exhibe_parametros reads it from there).
        Assert.Equal("1", Mid(CStr(t.Rows(0)(1)), 5, 1))
    End Sub

    <Fact>
    Public Sub The_email_screen_saves_the_smtp_settings_and_reads_them_back()
        ' Mantenimiento > Correo electrónico (frmPdv_ManEmail): PdvPrm's SMTP columns, the ones Leer_Parametros reads.
        SetStart(fx)
        SetGlobal("modClaveUsuarioAcceso", "0001")
        SetGlobal("modNombreUsuarioAcceso", "GERENTE")
        Exec(fx.Db, "UPDATE PdvPrm SET PdvPrm_SvrSmtp = @p0, PdvPrm_PtoSmtp = @p1 WHERE PdvPrm_Cve = '0001'", "smtp.viejo", "25")
        Dim seen As New List(Of String)
        Dim shown As String = Nothing, reread As String = Nothing
        OnUiThread(Sub()
                       Dim tmr = CloseDialogs(seen)
                       Dim frm As New GallaDex.frmPdv_ManEmail
                       frm.Show()
                       Application.DoEvents()
                       shown = frm.Controls.OfType(Of TextBox)().First(Function(t) t.Name = "txtPdvPrm_SvrSmtp").Text
                       frm.Controls.OfType(Of TextBox)().First(Function(t) t.Name = "txtPdvPrm_SvrSmtp").Text = "127.0.0.1"
                       frm.Controls.OfType(Of TextBox)().First(Function(t) t.Name = "txtPdvPrm_PtoSmtp").Text = "2525"
                       Member(Of Button)(frm, "btnGrabar").PerformClick()
                       frm.Dispose()
                       Dim frm2 As New GallaDex.frmPdv_ManEmail
                       frm2.Show()
                       Application.DoEvents()
                       reread = frm2.Controls.OfType(Of TextBox)().First(Function(t) t.Name = "txtPdvPrm_PtoSmtp").Text
                       frm2.Close()
                       frm2.Dispose()
                       tmr.Stop()
                   End Sub)
        Assert.Equal("smtp.viejo", shown)
        Assert.Equal("127.0.0.1", CStr(Scalar(fx.Db, "SELECT PdvPrm_SvrSmtp FROM PdvPrm WHERE PdvPrm_Cve = '0001'")).Trim())
        Assert.Equal("2525", reread)
        ' The program's own settings follow the save (the mail of the closing reports goes out with them).
        Assert.Equal("127.0.0.1", CStr(GetGlobal("mSvrSmtp")))
    End Sub
End Class

''' <summary>
''' Mantenimiento > Cierre manual (frmPdv_MenuPrincipal.mnuCieDia_Click), behind the start's licence check: the
''' calendar is accepted and the daily close detaches BDPdv, zips its files into \BkPdv\Bk\BK&lt;sales date&gt;.zip,
''' attaches it again, clears the closed accounts and moves the sales date on one day. It runs from the
''' one-letter folder /i with BDPdv's files where the close finds them (\SierraBD\Pdv\BDPdv_Data.mdf), on a
''' stand-in of its own; the test host needs MONO_IOMAP=all (test.runsettings) for the code's "\" paths.
''' </summary>
<Collection("galladex")>
Public Class DailyCloseTests

    Private Const Drive As String = "/i"
    Private ReadOnly fecVta As New Date(2026, 3, 5)

    ''' <param name="restoredDay">The name the reports screen leaves in modstrBDPdv once it restored a past day ("" for
    ''' none); the user leaves that screen (Reportes, Punto de venta) with Salir before the close.</param>
    <Theory>
    <InlineData("")>
    <InlineData("BDPdv20260304")>
    Public Sub The_manual_close_leaves_the_zip_of_the_day_and_the_next_sales_date(restoredDay As String)
        Using db = Prepare("/SierraBD/Pdv")
            Dim seen = CloseTheDay(restoredDay)

            Dim zip = Drive & "/BkPdv/Bk/BK20260305.zip"
            Assert.True(File.Exists(zip), "no " & zip & "; seen: " & String.Join(" | ", seen))
            ' A zip (PK) naming the detached data and log files.
            Dim bytes = File.ReadAllBytes(zip)
            Dim names = System.Text.Encoding.ASCII.GetString(bytes).ToUpperInvariant()
            Assert.True(bytes(0) = &H50 AndAlso bytes(1) = &H4B, "not a zip")
            Assert.Contains("BDPDV_DATA.MDF", names)
            Assert.Contains("BDPDV_LOG.LDF", names)
            ' BDPdv is attached again, holds only the open account, and its sales date is the next day.
            Assert.Equal(fecVta.AddDays(1), CDate(Scalar(db, "SELECT PdvPrm_FecVta FROM PdvPrm WHERE PdvPrm_Cve = '0001'")))
            Assert.Equal("000007", CStr(Scalar(db, "SELECT PdvCta_Cta FROM PdvCta")).Trim())
            Assert.Contains(seen, Function(s) s.StartsWith("MessageBox: Fin de proceso"))
        End Using
    End Sub

    ''' <summary>
    ''' The log file is held by another program, so it cannot be zipped; or BDPdv's files are kept elsewhere, so it
    ''' cannot be attached again from \SierraBD\Pdv. The error is shown and the day is left as it was.
    ''' </summary>
    <Theory>
    <InlineData("/SierraBD/Pdv")>
    <InlineData("/Otro")>
    Public Sub A_manual_close_that_cannot_zip_or_attach_BDPdv_leaves_its_day(dataFolder As String)
        Using db = Prepare(dataFolder)
            Dim seen As List(Of String)
            Using log As FileStream = If(dataFolder = "/Otro", Nothing, New FileStream(Drive & dataFolder & "/BDPdv_Log.ldf", FileMode.Open, FileAccess.ReadWrite, FileShare.None))
                seen = CloseTheDay("")
            End Using

            Assert.Contains(seen, Function(s) s.StartsWith("MessageBox:"))
            Assert.DoesNotContain(seen, Function(s) s.StartsWith("MessageBox: Fin de proceso"))
            If dataFolder = "/Otro" Then
                db.Execute("master", "EXEC sp_attach_db 'BDPdv', '" & Drive & "/Otro/BDPdv_Data.mdf'")
            Else
                Assert.False(File.Exists(Drive & "/BkPdv/Bk/BK20260305.zip"))
            End If
            Assert.Equal(fecVta, CDate(Scalar(db, "SELECT PdvPrm_FecVta FROM PdvPrm WHERE PdvPrm_Cve = '0001'")))
            Assert.Equal(2, CInt(Scalar(db, "SELECT COUNT(*) FROM PdvCta")))
        End Using
    End Sub

    ''' <summary>A stand-in with BDPdv's files in the drive's <paramref name="dataFolder"/>, an open and a closed account, and the start's globals.</summary>
    Private Function Prepare(dataFolder As String) As TestSupport.SqlStandIn
        If Directory.Exists(Drive & "/SierraBD") Then Directory.Delete(Drive & "/SierraBD", True)
        If Directory.Exists(Drive & "/BkPdv") Then Directory.Delete(Drive & "/BkPdv", True)
        If Directory.Exists(Drive & "/Otro") Then Directory.Delete(Drive & "/Otro", True)
        For Each folder In {"/SierraBD/Pdv", "/BkPdv/Bk", "/SierraDocs/Pdv", dataFolder}
            Directory.CreateDirectory(Drive & folder)
        Next
        Dim db = TestSupport.SqlStandIn.Start("BDPdv")
        Call New dllActualizaBDPdv.claActBDPdv().AutVerPdv(db.ConnectionString("BDPdv"))
        ' BDPdv's files where an installation has them, the way a backup is put back.
        db.Execute("master", "BACKUP DATABASE BDPdv TO DISK = '" & Drive & "/setup.bak' WITH COPY_ONLY")
        db.Execute("master", "RESTORE DATABASE BDPdv FROM DISK = '" & Drive & "/setup.bak' WITH REPLACE, " &
                   "MOVE 'BDPdv' TO '" & Drive & dataFolder & "/BDPdv_Data.mdf', MOVE 'BDPdv_log' TO '" & Drive & dataFolder & "/BDPdv_Log.ldf'")
        File.Delete(Drive & "/setup.bak")
        Exec(db, "UPDATE PdvPrm SET PdvPrm_FecVta = @p0, PdvPrm_CtaAut = 500 WHERE PdvPrm_Cve = '0001'", fecVta)
        ' An account still open (goes on to the next day) and one closed (the day's sale).
        For Each cta In {New With {.Cta = "000007", .Sta = "0"}, New With {.Cta = "000008", .Sta = "1"}}
            Exec(db, "INSERT INTO PdvCta (PdvCta_Hor, PdvCta_Fec, PdvCta_Pos, PdvCta_Cta, PdvCta_Sub, PdvCta_Iva, PdvCta_StaAbi, PdvCta_Tip, PdvCta_Fwd) " &
                 "VALUES ('13:00', @p0, '01', @p1, 100, 0, @p2, 1, 't')", fecVta, cta.Cta, cta.Sta)
        Next

        SetGlobal("modSvrSql", db.Server)
        SetGlobal("modstrBDPdv", "BDPdv")
        SetGlobal("modstrcnnBDPdv", db.ConnectionString("BDPdv"))
        SetGlobal("modstrcnnBDPdvOri", db.ConnectionString("BDPdv"))
        SetGlobal("modstrcnnBDSeg", db.ConnectionString("BDPdv"))
        SetGlobal("mRes", 0)
        SetGlobal("modPathBD", Drive & "\SierraBD")
        SetGlobal("modClaveUsuarioAcceso", "0001")
        SetGlobal("modNombreUsuarioAcceso", "GERENTE")
        Return db
    End Function

    ''' <summary>From the drive folder: the reports screen opened and left first when a past day was restored there, then Cierre manual.</summary>
    Private Function CloseTheDay(restoredDay As String) As List(Of String)
        If restoredDay <> "" Then SetGlobal("modstrBDPdv", restoredDay)
        Dim seen As New List(Of String)
        Dim oldDir = Directory.GetCurrentDirectory()
        Try
            Directory.SetCurrentDirectory(Drive)
            ' The calendar is accepted as the user would; the messages are closed.
            OnUiThread(Sub()
                           Dim tmr = AcceptCalendar(seen)
                           Dim frm As New GallaDex.frmPdv_MenuPrincipal
                           Assert.True(CBool(CallPrivate(frm, "Iniciar_Menu")), "BDPdv did not answer")
                           If restoredDay <> "" Then Member(Of ToolStripMenuItem)(frm, "PuntoDeventaToolStripMenuItem").PerformClick()
                           Member(Of ToolStripMenuItem)(frm, "CierreManualToolStripMenuItem").PerformClick()
                           tmr.Stop()
                           frm.Dispose()
                       End Sub)
        Finally
            Directory.SetCurrentDirectory(oldDir)
        End Try
        Return seen
    End Function

    ''' <summary>Accepts the calendar (btnAceptar) as the user would and closes the messages, noting them.</summary>
    Private Shared Function AcceptCalendar(seen As List(Of String)) As System.Windows.Forms.Timer
        Dim tmr As New System.Windows.Forms.Timer With {.Interval = 300}
        AddHandler tmr.Tick, Sub(o, e) OnTick(seen)
        tmr.Start()
        Return tmr
    End Function

    Private Shared Sub OnTick(seen As List(Of String))
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.GetType().Name = "frmPdv_Calendario" AndAlso f.Visible Then
                seen.Add("calendar")
                Member(Of Button)(f, "btnAceptar").PerformClick()
            ElseIf f.GetType().Name = "frmPdv_ReportesPos" AndAlso f.Visible Then
                seen.Add("reports")
                Member(Of Button)(f, "btnSalir").PerformClick()
            ElseIf f.GetType().Name.Contains("MessageBox") Then
                seen.Add("MessageBox: " & f.Text & " " & String.Join(" ", f.Controls.Cast(Of Control).Select(Function(c) c.Text)))
                f.Close()
            End If
        Next
    End Sub
End Class

''' <summary>
''' Sucursales > Actualizar precios (frmPdv_ActualizarPrecios, "Actualizar"), behind the start's licence check:
''' the head office's PLUs are pushed to each branch of vwSuc, whose aUrl names the branch's SQL server: a PLU
''' the branch lacks is added, one it has gets the head office's prices. The branch is a second stand-in; the
''' push runs on its own thread, as the program runs it, from the one-letter folder /i (its log file).
''' </summary>
<Collection("galladex")>
Public Class BranchPushTests

    Private ReadOnly fx As StandInFixture

    Public Sub New(fixture As StandInFixture)
        fx = fixture
    End Sub

    <Fact>
    Public Sub The_price_push_adds_and_updates_the_PLUs_of_a_branch_server()
        SetStart(fx)
        SetGlobal("mSvrPdv", fx.Db.Server)
        SetGlobal("modClaveUsuarioAcceso", "0001")
        SetGlobal("modNombreUsuarioAcceso", "GERENTE")
        SetGlobal("modOpciones", StrDup(100, "1"))
        Directory.CreateDirectory("/i/SierraDocs/Bitacoras/Pdv")
        Using suc = TestSupport.SqlStandIn.Start("BDPdv")
            Call New dllActualizaBDPdv.claActBDPdv().AutVerPdv(suc.ConnectionString("BDPdv"))
            Exec(fx.Db, "DELETE PdvSuc")
            Exec(fx.Db, "INSERT INTO PdvSuc (PdvSuc_Cve, PdvSuc_Des, PdvSuc_Url, PdvSuc_Psw) VALUES ('0002', 'SUCURSAL NORTE', @p0, '')", suc.Server)
            Exec(fx.Db, "DELETE PdvPlu WHERE PdvPlu_Cve IN ('90001', '90002')")
            Exec(fx.Db, "INSERT INTO PdvPlu (PdvPlu_Cve, PdvPlu_NomL, PdvPlu_NomC, PdvPlu_Pre1, PdvPlu_Pre2, PdvPlu_Tab, PdvPlu_Mod, PdvPlu_Vec, PdvPlu_Inv, PdvPlu_TabIva) VALUES ('90001', 'CAFE AMERICANO', 'CAFE', 35, 36, '001', '0', @p0, 0, '1')", StrDup(100, "0"))
            Exec(fx.Db, "INSERT INTO PdvPlu (PdvPlu_Cve, PdvPlu_NomL, PdvPlu_NomC, PdvPlu_Pre1, PdvPlu_Pre2, PdvPlu_Tab, PdvPlu_Mod, PdvPlu_Vec, PdvPlu_Inv, PdvPlu_TabIva) VALUES ('90002', 'JUGO DE NARANJA', 'JUGO', 42, 44, '001', '0', @p0, 0, '1')", StrDup(100, "0"))
            ' The branch has the juice at last month's price.
            Exec(suc, "INSERT INTO PdvPlu (PdvPlu_Cve, PdvPlu_NomL, PdvPlu_NomC, PdvPlu_Pre1, PdvPlu_Pre2, PdvPlu_Tab, PdvPlu_Mod, PdvPlu_Vec, PdvPlu_Inv, PdvPlu_TabIva) VALUES ('90002', 'JUGO', 'JUGO', 30, 30, '001', '0', @p0, 0, '1')", StrDup(100, "0"))

            Dim seen As New List(Of String)
            Dim oldDir = Directory.GetCurrentDirectory()
            Try
                Directory.SetCurrentDirectory("/i")
                OnUiThread(Sub()
                               Dim tmr = AnswerYes(seen)
                               Dim frm As New GallaDex.frmPdv_ActualizarPrecios
                               frm.Show()
                               Application.DoEvents()
                               Member(Of Button)(frm, "btnAct").PerformClick()
                               ' The push runs on its own thread and ends with "Fin de proceso...".
                               Dim until = DateTime.Now.AddSeconds(60)
                               While Not seen.Any(Function(s) s.StartsWith("MessageBox: Fin de proceso")) AndAlso DateTime.Now < until
                                   Application.DoEvents()
                                   Thread.Sleep(50)
                               End While
                               Application.DoEvents()
                               tmr.Stop()
                               frm.Close()
                               frm.Dispose()
                           End Sub)
            Finally
                Directory.SetCurrentDirectory(oldDir)
            End Try

            Dim t = suc.Table("BDPdv", "SELECT PdvPlu_Cve, PdvPlu_NomL, PdvPlu_Pre1, PdvPlu_Pre2 FROM PdvPlu WHERE PdvPlu_Cve IN ('90001', '90002') ORDER BY PdvPlu_Cve")
            Assert.True(seen.Any(Function(s) s.StartsWith("MessageBox: Fin de proceso")), "the push did not end; seen: " & String.Join(" | ", seen) & " rows " & String.Join(";", t.Rows.Cast(Of DataRow).Select(Function(r) String.Join(",", r.ItemArray))))
            Assert.Equal(2, t.Rows.Count)
            Assert.Equal("CAFE AMERICANO", CStr(t.Rows(0)(1)).Trim())
            Assert.Equal(35D, CDec(t.Rows(0)(2)))
            Assert.Equal("JUGO DE NARANJA", CStr(t.Rows(1)(1)).Trim())
            Assert.Equal(44D, CDec(t.Rows(1)(3)))
        End Using
    End Sub

    <Fact>
    Public Sub The_board_push_writes_the_head_office_boards_to_every_branch_server()
        SetStart(fx)
        SetGlobal("mSvrPdv", fx.Db.Server)
        SetGlobal("modClaveUsuarioAcceso", "0001")
        SetGlobal("modNombreUsuarioAcceso", "GERENTE")
        SetGlobal("modOpciones", StrDup(100, "1"))
        Directory.CreateDirectory("/i/SierraDocs/Bitacoras/Pdv")
        Using norte = TestSupport.SqlStandIn.Start("BDPdv"), sur = TestSupport.SqlStandIn.Start("BDPdv")
            For Each suc In {norte, sur}
                Call New dllActualizaBDPdv.claActBDPdv().AutVerPdv(suc.ConnectionString("BDPdv"))
            Next
            Exec(fx.Db, "DELETE PdvSuc")
            Exec(fx.Db, "INSERT INTO PdvSuc (PdvSuc_Cve, PdvSuc_Des, PdvSuc_Url, PdvSuc_Psw) VALUES ('0002', 'SUCURSAL NORTE', @p0, '')", norte.Server)
            Exec(fx.Db, "INSERT INTO PdvSuc (PdvSuc_Cve, PdvSuc_Des, PdvSuc_Url, PdvSuc_Psw) VALUES ('0003', 'SUCURSAL SUR', @p0, '')", sur.Server)
            Exec(fx.Db, "DELETE PdvTbt WHERE PdvTbt_Cve = '901'")
            Exec(fx.Db, "DELETE PdvTbc WHERE PdvTbc_Tab = '901'")
            Exec(fx.Db, "INSERT INTO PdvTbt (PdvTbt_Cve, PdvTbt_Des, PdvTbt_Exh, PdvTbt_Cua, PdvTbt_Sta) VALUES ('901', 'BEBIDAS', '', '', '0')")
            Exec(fx.Db, "INSERT INTO PdvTbc (PdvTbc_Cve, PdvTbc_Tab, PdvTbc_Btn, PdvTbc_Plu, PdvTbc_Txt, PdvTbc_Img, PdvTbc_NegBla, PdvTbc_TamLet, PdvTbc_NorNeg, PdvTbc_Mod, PdvTbc_Sku) VALUES ('901001', '901', '001', '90001', 'CAFE', '', 0, 4, 0, '0', '')")
            Dim seen As New List(Of String)
            Try
                Push(seen, "btnAct", "chkActTab")
            Finally
                Exec(fx.Db, "DELETE PdvTbt WHERE PdvTbt_Cve = '901'")
                Exec(fx.Db, "DELETE PdvTbc WHERE PdvTbc_Tab = '901'")
            End Try

            Assert.True(seen.Any(Function(s) s.StartsWith("MessageBox: Fin de proceso")), "the push did not end; seen: " & String.Join(" | ", seen))
            For Each suc In {norte, sur}
                Assert.Equal("BEBIDAS", Convert.ToString(suc.Scalar("BDPdv", "SELECT PdvTbt_Des FROM PdvTbt WHERE PdvTbt_Cve = '901'")).Trim())
                Assert.Equal("90001", Convert.ToString(suc.Scalar("BDPdv", "SELECT PdvTbc_Plu FROM PdvTbc WHERE PdvTbc_Cve = '901001'")).Trim())
            Next
        End Using
    End Sub

    <Fact>
    Public Sub The_employee_push_copies_each_employees_open_account_limit_to_a_branch_server()
        SetStart(fx)
        SetGlobal("mSvrPdv", fx.Db.Server)
        SetGlobal("modClaveUsuarioAcceso", "0001")
        SetGlobal("modNombreUsuarioAcceso", "GERENTE")
        SetGlobal("modOpciones", StrDup(100, "1"))
        Directory.CreateDirectory("/i/SierraDocs/Bitacoras/Pdv")
        Using suc = TestSupport.SqlStandIn.Start("BDPdv")
            Call New dllActualizaBDPdv.claActBDPdv().AutVerPdv(suc.ConnectionString("BDPdv"))
            Exec(fx.Db, "DELETE PdvSuc")
            Exec(fx.Db, "INSERT INTO PdvSuc (PdvSuc_Cve, PdvSuc_Des, PdvSuc_Url, PdvSuc_Psw) VALUES ('0002', 'SUCURSAL NORTE', @p0, '')", suc.Server)
            Exec(fx.Db, "DELETE PdvEmp WHERE PdvEmp_Cve IN ('0901', '0902')")
            Exec(fx.Db, "INSERT INTO PdvEmp (PdvEmp_Cve, PdvEmp_NomL, PdvEmp_NomC, PdvEmp_Sta, PdvEmp_Aut, PdvEmp_Vec, PdvEmp_Psw, PdvEmp_MaxEfe, PdvEmp_VecEmpPos, PdvEmp_MaxCta) VALUES ('0901', 'MESERO NUEVO', 'NUEVO', '0', '1', @p0, '1234', 0, @p1, 3)", StrDup(200, "0"), StrDup(100, "0"))
            Exec(fx.Db, "INSERT INTO PdvEmp (PdvEmp_Cve, PdvEmp_NomL, PdvEmp_NomC, PdvEmp_Sta, PdvEmp_Aut, PdvEmp_Vec, PdvEmp_Psw, PdvEmp_MaxEfe, PdvEmp_VecEmpPos, PdvEmp_MaxCta) VALUES ('0902', 'MESERO ANTIGUO', 'ANTIGUO', '0', '1', @p0, '1234', 0, @p1, 5)", StrDup(200, "0"), StrDup(100, "0"))
            ' The branch has the second waiter with no limit yet.
            Exec(suc, "INSERT INTO PdvEmp (PdvEmp_Cve, PdvEmp_NomL, PdvEmp_NomC, PdvEmp_Sta, PdvEmp_Aut, PdvEmp_Vec, PdvEmp_Psw, PdvEmp_MaxEfe, PdvEmp_VecEmpPos, PdvEmp_MaxCta) VALUES ('0902', 'MESERO ANTIGUO', 'ANTIGUO', '0', '1', @p0, '1234', 0, @p1, 0)", StrDup(200, "0"), StrDup(100, "0"))
            Dim seen As New List(Of String)
            Try
                Push(seen, "btnActEmp", Nothing)
            Finally
                Exec(fx.Db, "DELETE PdvEmp WHERE PdvEmp_Cve IN ('0901', '0902')")
            End Try

            Dim t = suc.Table("BDPdv", "SELECT PdvEmp_Cve, PdvEmp_MaxCta FROM PdvEmp WHERE PdvEmp_Cve IN ('0901', '0902') ORDER BY PdvEmp_Cve")
            Assert.True(seen.Any(Function(s) s.StartsWith("MessageBox: Fin de proceso")), "the push did not end; seen: " & String.Join(" | ", seen))
            Assert.Equal(2, t.Rows.Count)
            Assert.Equal(3, CInt(t.Rows(0)(1)))
            Assert.Equal(5, CInt(t.Rows(1)(1)))
        End Using
    End Sub

    <Theory>
    <InlineData("btnAct")>
    <InlineData("btnActPrv")>
    <InlineData("btnActGpo")>
    <InlineData("btnActIns")>
    Public Sub A_push_shows_its_progress_on_the_screens_own_thread(button As String)
        WithBranch(Sub(suc, ope)
                       Dim seen As New List(Of String), offThread As New List(Of String)
                       ' The screen's label and bars note each change made to them from a thread other than the screen's.
                       Push(seen, button, Nothing, Sub(frm)
                                                       Dim ui = Thread.CurrentThread
                                                       Dim note As EventHandler = Sub(o, e)
                                                                                      If Thread.CurrentThread IsNot ui Then offThread.Add(CType(o, Control).Name)
                                                                                  End Sub
                                                       AddHandler Member(Of Label)(frm, "lblMsg").TextChanged, note
                                                       AddHandler Member(Of ProgressBar)(frm, "PBar").VisibleChanged, note
                                                       AddHandler Member(Of ProgressBar)(frm, "pBar1").VisibleChanged, note
                                                   End Sub)

                       Assert.True(seen.Any(Function(s) s.StartsWith("MessageBox: Fin de proceso")), "the push did not end; seen: " & String.Join(" | ", seen))
                       Assert.True(offThread.Count = 0, "changed from the push's thread: " & String.Join(", ", offThread.Distinct()))
                   End Sub)
    End Sub

    ''' <summary>With full replacement (options vector position 144 for groups, 137 for recipes) a head office list
    ''' that fails to load starts no push, so the branch's table is not emptied.</summary>
    <Theory>
    <InlineData("btnActGpo", Nothing, 144, "DROP VIEW vwGpo", "OpeGpo (OpeGpo_Clave, OpeGpo_Desc) VALUES ('001', 'BEBIDAS')")>
    <InlineData("btnActIns", "chkActRec", 137, "DROP TABLE OpeBas", "OpeBas (OpeBas_Cve, OpeBas_Des) VALUES ('B001', 'SALSA')")>
    Public Sub A_full_push_whose_head_office_list_fails_to_load_leaves_the_branch_as_it_was(button As String, check As String, pos As Integer, drop As String, row As String)
        WithBranch(Sub(suc, ope)
                       Dim vec = StrDup(250, "0") : Mid(vec, pos, 1) = "1"
                       SetGlobal("mVecPdv", vec)
                       ope.Execute("BDOpe_0001_2026", drop)
                       suc.Execute("BDOpe_0002_2026", "INSERT INTO " & row)
                       Dim seen As New List(Of String)
                       Push(seen, button, check)
                       Assert.Equal(1, CInt(suc.Scalar("BDOpe_0002_2026", "SELECT COUNT(*) FROM " & row.Split(" "c)(0))))
                       Assert.DoesNotContain("MessageBox: Fin de proceso...", seen)
                   End Sub)
    End Sub

    ''' <summary>The one branch has its own server (BDPdv, BDOpe_0002_2026); the head office's BDOpe_0001_2026 is on mSvrOpe.</summary>
    Private Sub WithBranch(act As Action(Of TestSupport.SqlStandIn, TestSupport.SqlStandIn))
        SetStart(fx)
        SetGlobal("mSvrPdv", fx.Db.Server)
        SetGlobal("modClaveUsuarioAcceso", "0001")
        SetGlobal("modNombreUsuarioAcceso", "GERENTE")
        SetGlobal("modOpciones", StrDup(100, "1"))
        SetGlobal("modClaveLicencia", "0001")
        SetGlobal("modAno", "2026")
        Directory.CreateDirectory("/i/SierraDocs/Bitacoras/Pdv")
        Directory.CreateDirectory("/i/SybeDex/Bitacoras/Pdv")
        Using suc = TestSupport.SqlStandIn.Start("BDPdv", "BDOpe_0002_2026"), ope = TestSupport.SqlStandIn.Start("BDOpe_0001_2026")
            Call New dllActualizaBDPdv.claActBDPdv().AutVerPdv(suc.ConnectionString("BDPdv"))
            SetGlobal("modstrcnnBDOpe", ope.ConnectionString("BDOpe_0001_2026"))
            SetGlobal("mSvrOpe", ope.Server)
            Exec(fx.Db, "DELETE PdvSuc")
            Exec(fx.Db, "INSERT INTO PdvSuc (PdvSuc_Cve, PdvSuc_Des, PdvSuc_Url, PdvSuc_Psw, PdvSuc_Lic) VALUES ('0002', 'SUCURSAL NORTE', @p0, '', '0002')", suc.Server)
            act(suc, ope)
        End Using
    End Sub

    <Fact>
    Public Sub A_double_click_on_a_branch_leaves_it_out_of_the_push_and_no_other()
        Exec(fx.Db, "DELETE PdvSuc")
        For Each cve In {"0004", "0005", "0006"}
            Exec(fx.Db, "INSERT INTO PdvSuc (PdvSuc_Cve, PdvSuc_Des, PdvSuc_Url, PdvSuc_Psw, PdvSuc_Lic) VALUES (@p0, @p1, '', '', @p0)", cve, "SUCURSAL " & cve)
        Next
        Dim left As List(Of String) = Nothing
        Dim shown As String = Nothing
        Dim seen = OnScreen(Of GallaDex.frmPdv_ActualizarPrecios)(fx, Sub(frm)
                                                                        ' A double click on the first branch: the grid raises Click, then DoubleClick.
                                                                        Dim grd = Member(Of DataGrid)(frm, "grdLoc")
                                                                        CallPrivate(grd, "OnClick", EventArgs.Empty)
                                                                        CallPrivate(grd, "OnDoubleClick", EventArgs.Empty)
                                                                        left = CType(grd.DataSource, DataView).Cast(Of DataRowView).Select(Function(r) r("aCve").ToString().Trim()).ToList()
                                                                        shown = Member(Of Label)(frm, "lblReg").Text
                                                                    End Sub)
        Assert.Equal({"0005", "0006"}, left)
        Assert.Equal("2", shown)
        Assert.Empty(seen)
    End Sub

    ''' <summary>
    ''' Opens the screen from /i, hands it to <paramref name="shown"/>, ticks the box named, clicks the push button and
    ''' waits until the button is enabled again.
    ''' </summary>
    Private Shared Sub Push(seen As List(Of String), button As String, check As String, Optional shown As Action(Of Form) = Nothing)
        Dim oldDir = Directory.GetCurrentDirectory()
        Try
            Directory.SetCurrentDirectory("/i")
            OnUiThread(Sub()
                           Dim tmr = AnswerYes(seen)
                           Dim frm As New GallaDex.frmPdv_ActualizarPrecios
                           frm.Show()
                           Application.DoEvents()
                           If shown IsNot Nothing Then shown(frm)
                           If check IsNot Nothing Then Member(Of CheckBox)(frm, check).Checked = True
                           Dim btn = Member(Of Button)(frm, button)
                           btn.PerformClick()
                           Dim until = DateTime.Now.AddSeconds(60)
                           ' A push that ends (after its "Fin de proceso...") or does not start gives its buttons back.
                           While Not btn.Enabled AndAlso DateTime.Now < until
                               Application.DoEvents()
                               Thread.Sleep(50)
                           End While
                           Application.DoEvents()
                           tmr.Stop()
                           frm.Close()
                           frm.Dispose()
                       End Sub)
        Finally
            Directory.SetCurrentDirectory(oldDir)
        End Try
    End Sub

    ''' <summary>Answers Yes to the confirmation and closes the other messages (on whichever thread they show), noting them.</summary>
    Private Shared Function AnswerYes(seen As List(Of String)) As System.Windows.Forms.Timer
        Dim tmr As New System.Windows.Forms.Timer With {.Interval = 300}
        AddHandler tmr.Tick, Sub(o, e) OnTick(seen)
        tmr.Start()
        Return tmr
    End Function

    Private Shared Sub OnTick(seen As List(Of String))
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not f.GetType().Name.Contains("MessageBox") OrElse Not f.Visible Then Continue For
            Dim yes = f.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.DialogResult = DialogResult.Yes OrElse b.Text.Replace("&", "") = "Yes" OrElse b.Text.Replace("&", "") = "Sí")
            SyncLock seen
                seen.Add("MessageBox: " & f.Text)
            End SyncLock
            If f.InvokeRequired Then
                f.BeginInvoke(New Action(Sub() If yes IsNot Nothing Then yes.PerformClick() Else f.Close()))
            ElseIf yes IsNot Nothing Then
                yes.PerformClick()
            Else
                f.Close()
            End If
        Next
    End Sub
End Class
