' 012 GallaDex, menu Reportes > Reportes POS (behind the start's licence check): a report button runs its
' report to the viewer with the rows of the database (button 34, "Catálogo de empleados").

<Collection("galladex")>
Public Class ReportTests

    ''' <summary>
    ''' The fixture passed in by the test runner; its Db is where every row of these tests is
    ''' written and read, so rows one test leaves are seen by the next unless it deletes them first.
    ''' </summary>
    Private ReadOnly fx As StandInFixture

    Public Sub New(fixture As StandInFixture)
        fx = fixture
    End Sub

    <Fact>
    Public Sub The_employees_report_shows_the_employees_in_the_viewer()
        SetStart(fx)
        ' All 200 positions of mVecEmp are set to "1", so no position of that vector reads "0"
        ' while the report runs.
        SetGlobal("mVecEmp", StrDup(200, "1"))
        SetGlobal("mOpc", 1)
        ' Both keys are removed before the inserts, so a rerun against the same database does not
        ' collide with rows an earlier run left.
        Exec(fx.Db, "DELETE PdvEmp WHERE PdvEmp_Cve IN ('0101', '0102')")
        Exec(fx.Db, "INSERT INTO PdvEmp (PdvEmp_Cve, PdvEmp_NomL, PdvEmp_NomC, PdvEmp_Sta, PdvEmp_Aut, PdvEmp_Vec, PdvEmp_Psw) VALUES ('0101', 'ANA LOPEZ RUIZ', 'ANA', '1', '1', @p0, '1')", StrDup(100, "0"))
        ' This row matches the one above except for key, names and PdvEmp_Aut ('7' against '1'),
        ' so the difference the viewer shows can only come from that column.
        Exec(fx.Db, "INSERT INTO PdvEmp (PdvEmp_Cve, PdvEmp_NomL, PdvEmp_NomC, PdvEmp_Sta, PdvEmp_Aut, PdvEmp_Vec, PdvEmp_Psw) VALUES ('0102', 'LUIS PEREZ SOTO', 'LUIS', '1', '7', @p0, '1')", StrDup(100, "0"))
        ' Written from the timer's Tick on the UI thread and read once OnUiThread returns; it
        ' stays Nothing if no viewer was ever seen.
        Dim shown As String = Nothing
        OnUiThread(Sub()
                       ' The timer reads and closes the viewer: if the report form is shown
                       ' modally, PerformClick below does not return until it closes, and the Tick
                       ' keeps firing every 300 ms inside that message loop.
                       Dim tmr As New System.Windows.Forms.Timer With {.Interval = 300}
                       AddHandler tmr.Tick, Sub()
                                                ' ToList takes a snapshot, because closing a form
                                                ' while enumerating Application.OpenForms would
                                                ' change the collection under the loop.
                                                For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                                    ' Only the first viewer is read and closed; a later
                                                    ' viewer matches neither branch and stays open.
                                                    If f.GetType().Name = "frmPdv_ImpReportes" AndAlso shown Is Nothing Then
                                                        Dim v = f.Controls.OfType(Of CrystalDecisions.Windows.Forms.CrystalReportViewer)().First()
                                                        shown = v.DisplayedText
                                                        f.Close()
                                                    ElseIf f.GetType().Name.Contains("MessageBox") Then
                                                        f.Close()
                                                    End If
                                                Next
                                            End Sub
                       ' Started before the click, so it is already ticking when the report opens.
                       tmr.Start()
                       Dim frm As New GallaDex.frmPdv_ReportesPos
                       frm.Show()
                       Application.DoEvents()
                       ' A report generated without asking (bolGenRep), as "Generar Reportes POS" runs them.
                       Dim fld = frm.GetType().GetField("bolGenRep", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                       ' GetField returns Nothing if the form has no such instance field, and
                       ' SetValue then throws.
                       fld.SetValue(frm, True)
                       Member(Of Button)(frm, "btn34").PerformClick()
                       ' Stopped as soon as the click returns, so no later tick touches forms of
                       ' another test.
                       tmr.Stop()
                       frm.Close()
                       frm.Dispose()
                   End Sub)
        Assert.NotNull(shown)
        ' The catalogue leaves out the delivery profile (aAut 7).
        Assert.Contains("ANA LOPEZ RUIZ", shown)
        Assert.DoesNotContain("LUIS PEREZ SOTO", shown)
    End Sub
    <Fact>
    Public Sub The_cancellations_report_shows_the_voided_lines_in_its_typed_layout()
        ' Button 17 (Rep_17): the cancel reasons go to the MotCan subreport, the voided lines of PLUs with no
        ' modifier to the till's cyrAudCan layout (modRep 10), a path of its own in the viewer.
        SetStart(fx)
        SetGlobal("mVecEmp", StrDup(200, "1"))
        ' The till lines of PLU 90003 are removed before the PLU itself, so both inserts below
        ' start from nothing.
        Exec(fx.Db, "DELETE PdvCdx WHERE PdvCdx_Plu = '90003'")
        Exec(fx.Db, "DELETE PdvPlu WHERE PdvPlu_Cve = '90003'")
        Exec(fx.Db, "INSERT INTO PdvPlu (PdvPlu_Cve, PdvPlu_NomL, PdvPlu_NomC, PdvPlu_Pre1, PdvPlu_Tab, PdvPlu_Mod, PdvPlu_Vec, PdvPlu_Inv, PdvPlu_TabIva) VALUES ('90003', 'PASTEL', 'PASTEL', 55, '001', '0', @p0, 0, '1')", StrDup(100, "0"))
        ' The two lines differ only in name and PdvCdx_Vod ("V" or a blank), so the assertions
        ' show that the report keeps only the voided one.
        For Each line In {New With {.Nom = "PASTEL CHOCOLATE CANCELADO", .Vod = "V"}, New With {.Nom = "PASTEL VAINILLA SERVIDO", .Vod = " "}}
            Exec(fx.Db, "INSERT INTO PdvCdx (PdvCdx_Ptr, PdvCdx_Hor, PdvCdx_Cta, PdvCdx_Can, PdvCdx_Uni, PdvCdx_Sub, PdvCdx_Vod, PdvCdx_GteCanc, PdvCdx_Plu, PdvCdx_Abr, PdvCdx_NomL, PdvCdx_NomC, PdvCdx_Fwd) " &
                 "VALUES (0, '14:10', '000123', 1, 55, 55, @p0, '0001', '90003', '0001', @p1, 'PASTEL', 't')", line.Vod, line.Nom)
        Next
        ' Filled by ShowCancellations in the order the forms are met: "asked", "viewer:" plus the
        ' viewer text, or "MessageBox: " plus its title.
        Dim seen As New List(Of String)
        OnUiThread(Sub()
                       Dim tmr As New System.Windows.Forms.Timer With {.Interval = 300}
                       AddHandler tmr.Tick, Sub(o, e) ShowCancellations(seen)
                       tmr.Start()
                       Dim frm As New GallaDex.frmPdv_ReportesPos
                       frm.Show()
                       Application.DoEvents()
                       ' bolGenRep is left untouched here, so the button's own dialog is expected
                       ' and the timer answers it.
                       Member(Of Button)(frm, "btn17").PerformClick()
                       tmr.Stop()
                       frm.Close()
                       frm.Dispose()
                   End Sub)
        Assert.Contains("asked", seen)
        Dim shown = seen.FirstOrDefault(Function(s) s.StartsWith("viewer:"))
        Assert.NotNull(shown)
        Assert.Contains("cyrAudCan", shown)
        Assert.Contains("PASTEL CHOCOLATE CANCELADO", shown)
        Assert.DoesNotContain("PASTEL VAINILLA SERVIDO", shown)
    End Sub

    ''' <summary>Picks "17. Cancelaciones" in the dialog as the user would, then reads and closes the viewer.</summary>
    Private Shared Sub ShowCancellations(seen As List(Of String))
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            Dim n = f.GetType().Name
            ' Only visible dialogs are answered; while the dialog stays visible, each tick clicks
            ' btnAbi again and adds another "asked".
            If n = "frmPdv_AsignarCanc" AndAlso f.Visible Then
                seen.Add("asked")
                Member(Of Button)(f, "btnAbi").PerformClick()
            ElseIf n = "frmPdv_ImpReportes" AndAlso f.Visible Then
                seen.Add("viewer:" & f.Controls.OfType(Of CrystalDecisions.Windows.Forms.CrystalReportViewer)().First().DisplayedText)
                f.Close()
            ElseIf n.Contains("MessageBox") Then
                ' The title is kept so a failed assertion can show what the screen said.
                seen.Add("MessageBox: " & f.Text)
                f.Close()
            End If
        Next
    End Sub
End Class
