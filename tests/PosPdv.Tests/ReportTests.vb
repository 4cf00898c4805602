' 008 PosPdv: the reports screen (frmPos_ReportesPos, from Cuenta → Reportes) behind the licence check. A
' report routine leaves its rows in modDataView and opens the viewer frmPos_ImpReportes with its modRep; the
' viewer (ExhibeReporte) takes the typed report of that modRep, keeps a PDF under the reports folder and, on a
' terminal that prints (flag 1 of mVecPdv off), prints it on the note printer and closes.
Imports System.Windows.Forms

<Collection("till")>
Public Class ReportTests

    Private ReadOnly fx As StandInFixture

    Public Sub New(fixture As StandInFixture)
        fx = fixture
    End Sub

    Private Function Spooled(printer As String, since As DateTime) As List(Of String)
        Dim dir = Path.Combine(fx.Work, "spool", printer)
        If Not Directory.Exists(dir) Then Return New List(Of String)
        Return Directory.GetFiles(dir).Where(Function(f) File.GetLastWriteTime(f) >= since).Select(Function(f) File.ReadAllText(f)).ToList()
    End Function

    <Fact>
    Public Sub The_viewer_prints_the_typed_report_of_modRep_with_the_rows_it_was_given()
        Dim since = DateTime.Now.AddSeconds(-1)
        Dim rows As New DataTable("tabCdx")
        rows.Columns.Add("aCta") : rows.Columns.Add("aNomCta") : rows.Columns.Add("aSub", GetType(Decimal))
        rows.Rows.Add("000777", "TERRAZA 7", 345.5D)
        OnUiThread(Sub()
                       SetTerminal(fx)
                       SetGlobal("mNomImpNot", "NOTAS29")
                       SetGlobal("modRep", 29)
                       SetGlobal("mtipRep", 0)
                       SetGlobal("mNomEmp", "RESTAURANTE PRUEBA")
                       SetGlobal("modDataView", rows.DefaultView)
                       Using frm As New PosPdv.frmPos_ImpReportes
                           frm.ShowDialog()
                       End Using
                   End Sub)
        Dim jobs = Spooled("NOTAS29", since)
        Assert.Single(jobs)
        Assert.Contains("Report: cyrBon", jobs(0))
        Assert.Contains("TERRAZA 7", jobs(0))
        Assert.Contains("RESTAURANTE PRUEBA", jobs(0))
        ' The code spells the folder with a backslash: without MONO_IOMAP (as in the test host) that is part of the name.
        Assert.True(File.Exists(Path.Combine(fx.Work, "pdf", "Reps", "Rep29.pdf")) OrElse File.Exists(Path.Combine(fx.Work, "pdf") & "/Reps\Rep29.pdf"), "no PDF kept")
    End Sub

    <Fact>
    Public Sub Report_25_lists_the_open_accounts()
        Exec(fx.Db, "INSERT INTO PdvCta (PdvCta_Hor, PdvCta_Fec, PdvCta_Pos, PdvCta_Cta, PdvCta_Per, PdvCta_Not, PdvCta_Abr, PdvCta_Sub, PdvCta_NumImp, PdvCta_StaAbi, PdvCta_NomCta) VALUES ('13:05', GETDATE(), '01', @p0, 2, 1, '1001', 250.00, 0, '0', @p1)", "000451", "MESA JARDIN")
        Exec(fx.Db, "INSERT INTO PdvCta (PdvCta_Hor, PdvCta_Fec, PdvCta_Pos, PdvCta_Cta, PdvCta_Per, PdvCta_Not, PdvCta_Abr, PdvCta_Sub, PdvCta_NumImp, PdvCta_StaAbi, PdvCta_NomCta) VALUES ('12:00', GETDATE(), '01', @p0, 2, 1, '1001', 90.00, 1, '1', @p1)", "000452", "MESA CERRADA")
        Dim since = DateTime.Now.AddSeconds(-1)
        OnUiThread(Sub()
                       SetTerminal(fx)
                       SetGlobal("mNomImpNot", "NOTAS25")
                       Using frm As New PosPdv.frmPos_ReportesPos
                           CallPrivate(frm, "Rep_25")
                       End Using
                   End Sub)
        Dim jobs = Spooled("NOTAS25", since)
        Assert.Single(jobs)
        Assert.Contains("Report: cyrCtaAbi", jobs(0))
        Assert.Contains("000451", jobs(0))
        Assert.DoesNotContain("000452", jobs(0))
    End Sub
End Class
