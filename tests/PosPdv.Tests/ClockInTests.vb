' 008 PosPdv: behind the licence check, an employee keys in a number on the main screen: with no shift open
' (PdvEmp_Turno 0) the till asks to confirm the clock-in, writes the entry (PdvEys) and opens the shift.
Imports System.Windows.Forms

<Collection("till")>
Public Class ClockInTests

    Private ReadOnly fx As StandInFixture

    Public Sub New(fixture As StandInFixture)
        fx = fixture
    End Sub

    Private Sub AddEmployee(cve As String, turno As String)
        Exec(fx.Db, "DELETE FROM PdvEmp WHERE PdvEmp_Cve = @p0", cve)
        Exec(fx.Db, "INSERT INTO PdvEmp (PdvEmp_Cve, PdvEmp_NomL, PdvEmp_NomC, PdvEmp_Sta, PdvEmp_Aut, PdvEmp_Vec, PdvEmp_Psw, PdvEmp_UltCta, PdvEmp_Turno, PdvEmp_Email) VALUES (@p0, @p1, @p2, '0', '1', @p3, '1234', 0, @p4, '')",
             cve, "EMPLEADO " & cve, "EMP" & cve, StrDup(200, "0"), turno)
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
        Assert.Contains("Número de empleado inválido.", seen)
        Assert.Equal(0, CInt(Scalar(fx.Db, "SELECT COUNT(*) FROM PdvEys WHERE PdvEys_Cve = @p0", "4321")))
    End Sub
End Class
