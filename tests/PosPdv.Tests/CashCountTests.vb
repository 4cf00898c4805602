' 008 PosPdv: the cash count (frmPos_AltaArqueo, from the login screen and the shift end) behind the licence
' check. The count starts from the shipped denominations, a row is chosen in a grid, a quantity keyed on the
' keypad and entered; Imprimir prints the count (Rep_41, modRep 31 → cyrArqCaj) on the note printer.

<Collection("till")>
Public Class CashCountTests

    Private ReadOnly fx As StandInFixture

    Public Sub New(fixture As StandInFixture)
        fx = fixture
    End Sub

    Private Shared Function Ctl(Of T As Control)(frm As Form, name As String) As T
        Return CType(frm.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>Chooses a grid row as a click on it does.</summary>
    Private Shared Sub ClickRow(grd As DataGridView, row As Integer)
        Dim col = grd.Columns.Cast(Of DataGridViewColumn).First(Function(c) c.Visible).Index
        grd.CurrentCell = grd.Rows(row).Cells(col)
        Dim m = GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        m.Invoke(grd, New Object() {New DataGridViewCellEventArgs(col, row)})
    End Sub

    <Fact>
    Public Sub A_cash_count_is_keyed_and_printed()
        ' A closed account of cashier 2001 paid with 700.00 cash (91101).
        Exec(fx.Db, "INSERT INTO PdvCta (PdvCta_Hor, PdvCta_Fec, PdvCta_Pos, PdvCta_Cta, PdvCta_Per, PdvCta_Not, PdvCta_Abr, PdvCta_Sub, PdvCta_Cam, PdvCta_Pro, PdvCta_Caj, PdvCta_Tip) VALUES ('13:00', GETDATE(), '01', '000901', 1, 1, @p0, 700.00, 0, 0, @p0, 1)", "2001")
        Dim ptr = CInt(Scalar(fx.Db, "SELECT MAX(PdvCta_Con) FROM PdvCta WHERE PdvCta_Cta = '000901'"))
        Exec(fx.Db, "INSERT INTO PdvPag (PdvPag_Ptr, PdvPag_Hor, PdvPag_Fec, PdvPag_Pos, PdvPag_Cta, PdvPag_Not, PdvPag_Abr, PdvPag_Ord, PdvPag_Plu, PdvPag_NomL, PdvPag_Imp, PdvPag_Pro) VALUES (@p1, '13:00', GETDATE(), '01', '000901', 1, @p0, @p0, '91101', 'EFECTIVO', 700.00, 0)", "2001", ptr)
        Dim since = DateTime.Now.AddSeconds(-1)
        Dim declared As String = Nothing, difference As String = Nothing
        OnUiThread(Sub()
                       SetTerminal(fx)
                       SetGlobal("mNomImpNot", "NOTAS41")
                       SetGlobal("mEmp", "2001")
                       SetGlobal("mNomEmp", "CAJERO PRUEBA")
                       Using frm As New PosPdv.frmPos_AltaArqueo
                           frm.Show()
                           Application.DoEvents()
                           Dim grdPes = Ctl(Of DataGridView)(frm, "grdPes")
                           ' The second peso denomination is the 500 bill.
                           ClickRow(grdPes, 1)
                           Ctl(Of Button)(frm, "btn1").PerformClick()
                           Ctl(Of Button)(frm, "btnEnter").PerformClick()
                           Application.DoEvents()
                           declared = Ctl(Of Label)(frm, "lblSum1").Text
                           difference = Ctl(Of Label)(frm, "lblDifEfe").Text
                           Ctl(Of Button)(frm, "btnImprimir").PerformClick()
                           frm.Close()
                       End Using
                   End Sub)
        Assert.Equal(500D, CDec(Scalar(fx.Db, "SELECT PdvArq_Imp FROM PdvArq WHERE PdvArq_Caj = @p0 AND PdvArq_Tip = '1' AND PdvArq_Val = 500", "2001")))
        Assert.Equal(1, CInt(Scalar(fx.Db, "SELECT PdvArq_Can FROM PdvArq WHERE PdvArq_Caj = @p0 AND PdvArq_Tip = '1' AND PdvArq_Val = 500", "2001")))
        Assert.Equal("500.00", declared)
        Assert.Equal("-200.00", difference)
        Dim dir = Path.Combine(fx.Work, "spool", "NOTAS41")
        Dim jobs = If(Directory.Exists(dir), Directory.GetFiles(dir).Where(Function(f) File.GetLastWriteTime(f) >= since).Select(Function(f) File.ReadAllText(f)).ToList(), New List(Of String))
        Assert.Single(jobs)
        Assert.Contains("Report: cyrArqCaj", jobs(0))
        Assert.Contains("500", jobs(0))
        Assert.Contains("Diferencia", jobs(0))
    End Sub
End Class
