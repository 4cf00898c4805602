' 003 VtaPdv (arguments: licence key, server), as 012's "Exhibir ventas" starts it: the six live totals of the day.
Public Class VtaPdvTests
    Implements IDisposable

    Private ReadOnly fx As New DriveFixture()

    ''' <summary>An account (type 1) and its lines: each line is (amount, cancelled, quantity).</summary>
    Private Sub Cuenta(cta As String, staAbi As String, subTotal As Decimal, iva As Decimal, descuento As Decimal, ParamArray lineas As Object()())
        fx.Exec("INSERT INTO PdvCta (PdvCta_Cta, PdvCta_Sub, PdvCta_Iva, PdvCta_94, PdvCta_StaAbi, PdvCta_Tip) VALUES (@p0, @p1, @p2, @p3, @p4, 1)",
                cta, subTotal, iva, descuento, staAbi)
        Dim con = CInt(fx.Db.Scalar("BDPdv", "SELECT MAX(PdvCta_Con) FROM PdvCta"))
        For Each l In lineas
            fx.Exec("INSERT INTO PdvCdx (PdvCdx_Ptr, PdvCdx_Cta, PdvCdx_Sub, PdvCdx_Vod, PdvCdx_Can, PdvCdx_StaAbi) VALUES (@p0, @p1, @p2, @p3, @p4, @p5)",
                    con, cta, l(0), l(1), l(2), staAbi)
        Next
    End Sub

    <Fact>
    Public Sub VtaPdv_ShowsTheDaysTotals()
        Cuenta("000001", "0", 1000D, 160D, 10D, {1000D, "N", 1D})
        Cuenta("000002", "1", 200D, 0D, 0D, {200D, "N", 1D}, {50D, "V", 2D})

        Dim run As New HarnessRun("003_VtaPdv", "VtaPdv.exe", "LICENCIA " & fx.Db.Server, "9")
        Dim shown = run.Finish()

        ' Sales without cancellations, courtesies and discounts, collected, still open, cancelled quantity, cancelled amount.
        Assert.Equal("1,200.00", HarnessRun.Control(shown, "lblVtaNet")(1))
        Assert.Equal("10.00", HarnessRun.Control(shown, "lblCorDsc")(1))
        Assert.Equal("1,350.00", HarnessRun.Control(shown, "lblCob")(1))
        Assert.Equal("1,000.00", HarnessRun.Control(shown, "lblAbi")(1))
        Assert.Equal("2", HarnessRun.Control(shown, "lblPluCanc")(1))
        Assert.Equal("50.00", HarnessRun.Control(shown, "lblCanc")(1))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        fx.Dispose()
    End Sub
End Class
