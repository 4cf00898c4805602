' TEMPORARY exploration (helper 008c) - to be deleted.
Imports System.Windows.Forms
<Collection("till")>
Public Class ZzExplore
    Private ReadOnly fx As StandInFixture
    Public Sub New(fixture As StandInFixture)
        fx = fixture
    End Sub
    <Fact>
    Public Sub Explore()
        Exec(fx.Db, "INSERT INTO PdvPlu (PdvPlu_Cve, PdvPlu_NomL, PdvPlu_NomC, PdvPlu_Mod, PdvPlu_Pre1) VALUES ('10700', 'TACO EXPLORA', 'TACO', '0', 50.00)")
        Exec(fx.Db, "INSERT INTO PdvCta (PdvCta_Hor, PdvCta_Fec, PdvCta_Pos, PdvCta_Cta, PdvCta_Per, PdvCta_Not, PdvCta_Abr, PdvCta_Sub, PdvCta_Iva, PdvCta_Cam, PdvCta_Pro, PdvCta_Caj, PdvCta_Fol, PdvCta_FolTxt, PdvCta_StaAbi, PdvCta_Tip, PdvCta_NumImp, PdvCta_91, PdvCta_Loc, PdvCta_Hrc) VALUES ('14:00', GETDATE(), '01', '000700', 2, 1, '1001', 100.00, 0, 0, 0, '1001', 700, '00000700', '1', 1, 1, 100.00, '1', '14:30')")
        Dim ptr = CInt(Scalar(fx.Db, "SELECT MAX(PdvCta_Con) FROM PdvCta WHERE PdvCta_Cta = '000700'"))
        Exec(fx.Db, "INSERT INTO PdvCdx (PdvCdx_Ptr, PdvCdx_Hor, PdvCdx_Fec, PdvCdx_Pos, PdvCdx_Cta, PdvCdx_Not, PdvCdx_Can, PdvCdx_Uni, PdvCdx_Sub, PdvCdx_Vod, PdvCdx_Plu, PdvCdx_Iva, PdvCdx_Abr, PdvCdx_Ord, PdvCdx_Loc, PdvCdx_NomL, PdvCdx_NomC, PdvCdx_StaAbi) VALUES (@p0, '14:00', GETDATE(), '01', '000700', 1, 2, 50.00, 100.00, '0', '10700', 0, '1001', '1001', '1', 'TACO EXPLORA', 'TACO', '1')", ptr)
        Exec(fx.Db, "INSERT INTO PdvPag (PdvPag_Ptr, PdvPag_Hor, PdvPag_Fec, PdvPag_Pos, PdvPag_Cta, PdvPag_Not, PdvPag_Abr, PdvPag_Ord, PdvPag_Loc, PdvPag_Plu, PdvPag_NomL, PdvPag_NomC, PdvPag_Imp, PdvPag_Pro, PdvPag_Ext) VALUES (@p0, '14:00', GETDATE(), '01', '000700', 1, '1001', '1001', '1', '91101', 'EFECTIVO', 'EFECTIVO', 100.00, 0, '100.00')", ptr)
        Exec(fx.Db, "INSERT INTO PdvEmp (PdvEmp_Cve, PdvEmp_NomL, PdvEmp_NomC, PdvEmp_Sta, PdvEmp_Aut, PdvEmp_Vec) VALUES ('1001', 'CAJERO UNO', 'CAJERO', '1', '7', @p0)", StrDup(200, "1"))
        Dim log As New Text.StringBuilder
        For n = 1 To 48
            Dim btn = "btn" & n.ToString("00")
            Dim since = DateTime.Now.AddSeconds(-1)
            Dim seen As New List(Of String)
            Dim err As String = ""
            Dim t0 = DateTime.Now
            Try
                OnUiThread(Sub()
                               SetTerminal(fx)
                               SetGlobal("mNomImpNot", "R" & n)
                               SetGlobal("mEmp", "1001") : SetGlobal("mCaj", "1001") : SetGlobal("mNomEmp", "EMPRESA")
                               SetGlobal("mVecEmp", StrDup(200, "1"))
                               SetGlobal("modNombreUsuarioAcceso", "CAJERO") : SetGlobal("modClaveUsuarioAcceso", "1001")
                               SetGlobal("mMsgEmi", "") : SetGlobal("mAsuEmi", "") : SetGlobal("mdatFecVta", Today) : SetGlobal("mSuc", "000")
                               Dim tmr As New System.Windows.Forms.Timer With {.Interval = 400}
                               AddHandler tmr.Tick, Sub()
                                                        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                                            If f.GetType().Name = "frmPos_ReportesPos" Then Continue For
                                                            Dim age = f.Tag
                                                            If f.Tag Is Nothing Then f.Tag = 0
                                                            f.Tag = CInt(f.Tag) + 1
                                                            If CInt(f.Tag) < 3 Then Continue For
                                                            Dim extra = ""
                                                            If f.GetType().Name = "MessageBoxForm" Then extra = String.Join("|", f.GetType().GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Where(Function(x) x.FieldType Is GetType(String)).Select(Function(x) CStr(x.GetValue(f))))
                                                            If f.GetType().Name = "frmPos_Mensaje" Then
                                                                Dim l = f.Controls.Find("lblMsg", True) : If l.Length > 0 Then extra = l(0).Text
                                                            End If
                                                            seen.Add(f.GetType().Name & "[" & f.Text & "]" & extra)
                                                            Dim b = f.Controls.Find("btnContinuar", True)
                                                            Dim yes = f.Controls.OfType(Of Button)().FirstOrDefault(Function(x) {"Yes", "OK"}.Contains(x.Text.Replace("&", "")))
                                                            If b.Length > 0 Then
                                                                CType(b(0), Button).PerformClick()
                                                            ElseIf yes IsNot Nothing Then
                                                                yes.PerformClick()
                                                            Else
                                                                f.Close()
                                                            End If
                                                        Next
                                                    End Sub
                               tmr.Start()
                               Using frm As New PosPdv.frmPos_ReportesPos
                                   frm.Show()
                                   Application.DoEvents()
                                   Dim m = frm.GetType().GetMethod(btn & "_Click", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                                   Try
                                       m.Invoke(frm, New Object() {Nothing, EventArgs.Empty})
                                   Catch ex As Reflection.TargetInvocationException
                                       err = ex.InnerException.GetType().Name & ": " & ex.InnerException.Message & " @ " & ex.InnerException.StackTrace.Split(CChar(vbLf)).FirstOrDefault()
                                   End Try
                               End Using
                               tmr.Stop()
                           End Sub)
            Catch ex As Exception
                err = "OUTER " & If(n = 1, ex.Message, ex.Message.Split(CChar(vbLf))(0))
            End Try
            Dim dir = Path.Combine(fx.Work, "spool", "R" & n)
            Dim jobs = If(Directory.Exists(dir), Directory.GetFiles(dir).Select(Function(f) File.ReadAllText(f)).ToList(), New List(Of String))
            Dim pdfs = Directory.GetFiles(fx.Work, "*.pdf", SearchOption.AllDirectories).Where(Function(f) File.GetLastWriteTime(f) >= since).ToList()
            Dim pdfs2 = Directory.GetFiles("/", "*.pdf").Where(Function(f) File.GetLastWriteTime(f) >= since).ToList()
            log.AppendLine("== " & btn & " (" & CInt((DateTime.Now - t0).TotalSeconds) & "s) jobs=" & jobs.Count & " pdfs=" & String.Join(";", pdfs.Concat(pdfs2).Select(Function(p) Path.GetFileName(p))) & " err=" & err)
            For Each j In jobs
                log.AppendLine("   JOB " & j.Replace(vbLf, " / ").Substring(Math.Min(j.Length, j.IndexOf("Tca =")), Math.Min(700, j.Length - Math.Min(j.Length, j.IndexOf("Tca =")))) & " rows700=" & j.Contains("700"))
            Next
            For Each s In seen
                log.AppendLine("   DLG " & s.Replace(vbLf, " ").Replace(vbCr, " ").Substring(0, Math.Min(200, s.Length)))
            Next
            File.WriteAllText("/l/reps.txt", log.ToString())
        Next
    End Sub
End Class
