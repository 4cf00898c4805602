' 008 PosPdv: "re-send kitchen orders" (frmPos_ReimprimirComandas, from Cuenta → more options) behind the
' licence check: the open accounts are listed, one is chosen, and "Enviar" queues its lines again in PdvReEnv
' (time, employee, account, quantity, PLU, terminal, location) for the kitchen.

<Collection("till")>
Public Class KitchenOrderTests

    Private ReadOnly fx As StandInFixture

    Public Sub New(fixture As StandInFixture)
        fx = fixture
    End Sub

    <Fact>
    Public Sub Resending_an_accounts_kitchen_order_queues_its_lines()
        ' Account 000611 is open ('0') on terminal 01 with a subtotal of 180.00; its pointer is
        ' read back next.
        Exec(fx.Db, "INSERT INTO PdvCta (PdvCta_Hor, PdvCta_Fec, PdvCta_Pos, PdvCta_Cta, PdvCta_Per, PdvCta_Not, PdvCta_Abr, PdvCta_Sub, PdvCta_NumImp, PdvCta_StaAbi, PdvCta_NomCta) VALUES ('14:10', GETDATE(), '01', @p0, 2, 1, '1001', 180.00, 0, '0', @p1)", "000611", "BARRA 11")
        Dim ptr = CInt(Scalar(fx.Db, "SELECT MAX(PdvCta_Con) FROM PdvCta WHERE PdvCta_Cta = @p0", "000611"))
        For Each plu In {"10101", "20202"}
            ' Each PLU becomes one line: quantity 2, subtotal 50.00, open, under the account's
            ' pointer. These two lines are what "Enviar" must queue.
            Exec(fx.Db, "INSERT INTO PdvCdx (PdvCdx_Ptr, PdvCdx_Hor, PdvCdx_Pos, PdvCdx_Cta, PdvCdx_Not, PdvCdx_Can, PdvCdx_Sub, PdvCdx_Vod, PdvCdx_Plu, PdvCdx_Abr, PdvCdx_NomL, PdvCdx_StaAbi) VALUES (@p0, '14:11', '01', @p1, 1, 2, 50.00, '.', @p2, '1001', @p3, '0')", ptr, "000611", plu, "PLATILLO " & plu)
        Next
        Dim seen As New List(Of String)
        OnUiThread(Sub()
                       SetTerminal(fx)
                       SetGlobal("mEmp", "1001")
                       Dim tmr = AnswerDialogs(seen)
                       Dim frm As New PosPdv.frmPos_ReimprimirComandas
                       frm.Show()
                       Application.DoEvents()
                       Dim grd = CType(frm.Controls.Find("grdCta", True)(0), DataGridView)
                       ' First throws if the open-accounts grid does not list 000611.
                       Dim row = grd.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("Cta").Value).Trim() = "000611")
                       Dim m = frm.GetType().GetMethod("grdCta_CellClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                       ' CellClick is invoked directly on column 0 of that row, as a click would
                       ' be; it loads the account's lines into grdCdx and enables Enviar.
                       m.Invoke(frm, {grd, New DataGridViewCellEventArgs(0, row.Index)})
                       Dim lines = CType(frm.Controls.Find("grdCdx", True)(0), DataGridView).Rows.Count
                       ' Failures inside the UI thread are recorded in seen, so the single
                       ' Assert.Empty reports them once the thread returns.
                       If lines <> 2 Then seen.Add("lines shown: " & lines)
                       Dim btn = CType(frm.Controls.Find("btnEnviar", True)(0), Button)
                       If Not btn.Enabled Then seen.Add("Enviar not enabled")
                       btn.PerformClick()
                       Application.DoEvents()
                       tmr.Stop()
                       If Not frm.IsDisposed Then frm.Dispose()
                   End Sub)
        Assert.Empty(seen)
        ' Enviar queues two rows, one per line, and exactly one of them carries PLU 20202.
        Assert.Equal(2, CInt(Scalar(fx.Db, "SELECT COUNT(*) FROM PdvReEnv WHERE PdvReEnv_Cta = @p0", "000611")))
        Assert.Equal(1, CInt(Scalar(fx.Db, "SELECT COUNT(*) FROM PdvReEnv WHERE PdvReEnv_Cta = @p0 AND PdvReEnv_Plu = @p1", "000611", "20202")))
    End Sub
End Class
