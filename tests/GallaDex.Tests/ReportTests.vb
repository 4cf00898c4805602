' 012 GallaDex, menu Reportes > Reportes POS (behind the start's licence check): a report button runs its
' report to the viewer with the rows of the database (button 34, "Catálogo de empleados").
Imports System.Windows.Forms

<Collection("galladex")>
Public Class ReportTests

    Private ReadOnly fx As StandInFixture

    Public Sub New(fixture As StandInFixture)
        fx = fixture
    End Sub

    <Fact>
    Public Sub The_employees_report_shows_the_employees_in_the_viewer()
        SetStart(fx)
        SetGlobal("mVecEmp", StrDup(200, "1"))
        SetGlobal("mOpc", 1)
        Exec(fx.Db, "DELETE PdvEmp WHERE PdvEmp_Cve IN ('0101', '0102')")
        Exec(fx.Db, "INSERT INTO PdvEmp (PdvEmp_Cve, PdvEmp_NomL, PdvEmp_NomC, PdvEmp_Sta, PdvEmp_Aut, PdvEmp_Vec, PdvEmp_Psw) VALUES ('0101', 'ANA LOPEZ RUIZ', 'ANA', '1', '1', @p0, '1')", StrDup(100, "0"))
        Exec(fx.Db, "INSERT INTO PdvEmp (PdvEmp_Cve, PdvEmp_NomL, PdvEmp_NomC, PdvEmp_Sta, PdvEmp_Aut, PdvEmp_Vec, PdvEmp_Psw) VALUES ('0102', 'LUIS PEREZ SOTO', 'LUIS', '1', '7', @p0, '1')", StrDup(100, "0"))
        Dim shown As String = Nothing
        OnUiThread(Sub()
                       Dim tmr As New System.Windows.Forms.Timer With {.Interval = 300}
                       AddHandler tmr.Tick, Sub()
                                                For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                                    If f.GetType().Name = "frmPdv_ImpReportes" AndAlso shown Is Nothing Then
                                                        Dim v = f.Controls.OfType(Of CrystalDecisions.Windows.Forms.CrystalReportViewer)().First()
                                                        shown = v.DisplayedText
                                                        f.Close()
                                                    ElseIf f.GetType().Name.Contains("MessageBox") Then
                                                        f.Close()
                                                    End If
                                                Next
                                            End Sub
                       tmr.Start()
                       Dim frm As New GallaDex.frmPdv_ReportesPos
                       frm.Show()
                       Application.DoEvents()
                       ' A report generated without asking (bolGenRep), as "Generar Reportes POS" runs them.
                       Dim fld = frm.GetType().GetField("bolGenRep", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                       fld.SetValue(frm, True)
                       Member(Of Button)(frm, "btn34").PerformClick()
                       tmr.Stop()
                       frm.Close()
                       frm.Dispose()
                   End Sub)
        Assert.NotNull(shown)
        ' The catalogue leaves out the delivery profile (aAut 7).
        Assert.Contains("ANA LOPEZ RUIZ", shown)
        Assert.DoesNotContain("LUIS PEREZ SOTO", shown)
    End Sub
End Class
