' 008 PosPdv: behind the licence check, an employee keys in a number on the main screen: with no shift open
' (PdvEmp_Turno 0) the till asks to confirm the clock-in, writes the entry (PdvEys) and opens the shift; on
' shift, a waiter's number ends it: the hours worked are written and the shift report printed.

<Collection("till")>
Public Class ClockInTests

    Private ReadOnly fx As StandInFixture

    Public Sub New(fixture As StandInFixture)
        fx = fixture
    End Sub

    ''' <summary>
    ''' Any existing row with the same key is deleted first, so each test starts from the shift
    ''' state (turno) and authorisation (aut, "1" unless given) it asks for, whatever earlier tests
    ''' left in the shared database.
    ''' </summary>
    Private Sub AddEmployee(cve As String, turno As String, Optional aut As String = "1")
        Exec(fx.Db, "DELETE FROM PdvEmp WHERE PdvEmp_Cve = @p0", cve)
        ' The arguments after the SQL fill @p0 to @p5 in order, so the 200-character string of
        ' zeros becomes PdvEmp_Vec, turno becomes PdvEmp_Turno and aut becomes PdvEmp_Aut; the
        ' password is always 1234.
        Exec(fx.Db, "INSERT INTO PdvEmp (PdvEmp_Cve, PdvEmp_NomL, PdvEmp_NomC, PdvEmp_Sta, PdvEmp_Aut, PdvEmp_Vec, PdvEmp_Psw, PdvEmp_UltCta, PdvEmp_Turno, PdvEmp_Email) VALUES (@p0, @p1, @p2, '0', @p5, @p3, '1234', 0, @p4, '')",
             cve, "EMPLEADO " & cve, "EMP" & cve, StrDup(200, "0"), turno, aut)
    End Sub

    <Fact>
    Public Sub An_employee_on_shift_ends_it_and_the_hours_are_written()
        ' A waiter (authorisation 0) clocked in two hours ago.
        AddEmployee("1003", "1", "0")
        ' The entry is dated two hours back and its exit columns are NULL, which leaves the shift
        ' open; with an entry at 11:15 and the test at 13:15, the worked hours come out as 02:00.
        Exec(fx.Db, "INSERT INTO PdvEys (PdvEys_Cve, PdvEys_FecE, PdvEys_HorE, PdvEys_PosE, PdvEys_FecS, PdvEys_HorS, PdvEys_PosS, PdvEys_Trab, PdvEys_Sta) VALUES (@p0, @p1, @p2, '01', @p1, NULL, NULL, NULL, '0')",
             "1003", DateTime.Now.AddHours(-2), DateTime.Now.AddHours(-2).ToString("HH:mm"))
        Dim seen As New List(Of String)
        OnUiThread(Sub()
                       SetTerminal(fx)
                       Using frm As New PosPdv.frmPos_MenuPrincipal
                           ' The returned timer is stopped once Proceso_Enter returns, and seen
                           ' then holds the captured messages for the assertions.
                           Dim tmr = AnswerDialogs(seen)
                           SetGlobal("mEmp", "1003")
                       ' A printer name of its own gives the shift report its own spool folder, so
                       ' the assertion below finds only this test's jobs.
                       SetGlobal("mNomImpNot", "TURNOS")
                           ' The private Enter handling runs directly, without the form being
                           ' shown, and reads the keyed number from mEmp.
                           CallPrivate(frm, "Proceso_Enter")
                           tmr.Stop()
                       End Using
                   End Sub)
        Assert.Contains(seen, Function(m) m.StartsWith("Fin de turno"))
        Assert.Equal("02:00", CStr(Scalar(fx.Db, "SELECT PdvEys_Trab FROM PdvEys WHERE PdvEys_Cve = @p0", "1003")).Trim())
        Assert.Equal("0", CStr(Scalar(fx.Db, "SELECT PdvEmp_Turno FROM PdvEmp WHERE PdvEmp_Cve = @p0", "1003")).Trim())
        ' The shift report (modRep 8) is printed on the note printer.
        Dim jobs = Directory.GetFiles(Path.Combine(fx.Work, "spool", "TURNOS")).Select(Function(f) File.ReadAllText(f)).ToList()
        Assert.Contains(jobs, Function(j) j.StartsWith("Report: cyrFinTur"))
    End Sub

    <Fact>
    Public Sub Keying_an_employee_without_shift_clocks_in()
        AddEmployee("1001", "0")
        Dim seen As New List(Of String)
        OnUiThread(Sub()
                       SetTerminal(fx)
                       Using frm As New PosPdv.frmPos_MenuPrincipal
                           Dim tmr = AnswerDialogs(seen)
                           SetGlobal("mEmp", "1001")
                           CallPrivate(frm, "Proceso_Enter")
                           tmr.Stop()
                       End Using
                   End Sub)
        Assert.Equal(1, CInt(Scalar(fx.Db, "SELECT COUNT(*) FROM PdvEys WHERE PdvEys_Cve = @p0 AND PdvEys_PosE = @p1", "1001", "01")))
        Assert.Equal("1", CStr(Scalar(fx.Db, "SELECT PdvEmp_Turno FROM PdvEmp WHERE PdvEmp_Cve = @p0", "1001")).Trim())
    End Sub

    <Fact>
    Public Sub An_unknown_employee_number_is_refused()
        Dim seen As New List(Of String)
        OnUiThread(Sub()
                       SetTerminal(fx)
                       Using frm As New PosPdv.frmPos_MenuPrincipal
                           Dim tmr = AnswerDialogs(seen)
                           SetGlobal("mEmp", "4321")
                           CallPrivate(frm, "Proceso_Enter")
                           tmr.Stop()
                       End Using
                   End Sub)
        ' No PdvEmp row was added for 4321, so the number is refused and no entry row may be
        ' written for it.
        Assert.Contains("Número de empleado inválido.", seen)
        Assert.Equal(0, CInt(Scalar(fx.Db, "SELECT COUNT(*) FROM PdvEys WHERE PdvEys_Cve = @p0", "4321")))
    End Sub
End Class
