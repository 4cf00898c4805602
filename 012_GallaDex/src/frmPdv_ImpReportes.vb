''' <summary>
''' 012's report viewer (in no part; 008's frmPos_ImpReportes reads 008's own globals, so 012 holds
''' its own with only what 012 uses): the report is chosen by modRep (and mtipRep where one code has
''' several layouts), its rows are the view the caller left in modDataView, and it is shown in the
''' report viewer, from which it prints or exports.
''' </summary>
Public Class frmPdv_ImpReportes
    Inherits System.Windows.Forms.Form

    Friend WithEvents CrystalReportViewer1 As New CrystalDecisions.Windows.Forms.CrystalReportViewer
    Private cyrReporte As ReportDocument

    ''' <summary>A listing with no typed class of its own in 012: known by its name.</summary>
    Friend Class cyrListado
        Inherits ReportClass
        Private ReadOnly strNombre As String
        Public Sub New(ByVal strNom As String)
            strNombre = strNom
        End Sub
        Public Overrides Property ResourceName As String
            Get
                Return strNombre & ".rpt"
            End Get
            Set(ByVal value As String)
            End Set
        End Property
    End Class

    Public Sub New()
        Text = "Reportes"
        StartPosition = FormStartPosition.CenterScreen
        WindowState = FormWindowState.Maximized
        ClientSize = New Size(1000, 700)
        CrystalReportViewer1.Dock = DockStyle.Fill
        Controls.Add(CrystalReportViewer1)
    End Sub

    ''' <summary>The report for the current modRep / mtipRep.</summary>
    Friend Shared Function Crear_Reporte() As ReportDocument
        Select Case modRep
            Case 3 : Return New cyrVtaPlu
            ' Reports 15 to 19 (frmPdv_ReportesPos.Reports15To19.vb) by the till's typed layouts, as its viewer maps them.
            Case 8 : Return New PosPdv.cyrFinTur
            Case 9 : Return New PosPdv.cyrAudDsc
            Case 10 : Return New PosPdv.cyrAudCan
            Case 19 : Return New PosPdv.cyrTrfCta
            Case 30
                Select Case mtipRep
                    Case 0 : Return New cyrSaldoCert
                    Case 1 : Return New cyrSaldoCertDet
                    Case 2 : Return New cyrSaldoPunt
                    Case Else : Return New cyrSaldoPuntDet
                End Select
            Case 49 : Return New cyrAudCtaCer
            Case 68 : Return New cyrReserva
            Case 2 : Return New cyrListado("cyrTableros")
            Case 5 : Return New cyrListado("cyrMensajes")
            Case 31 : Return New cyrListado("cyrClientes")
            Case 32 : Return New cyrListado("cyrEmpleados")
            Case 35 : Return New cyrListado("cyrSkus")
            Case 36 : Return New cyrListado("cyrEnrutamiento")
            Case 37 : Return New cyrListado("cyrCorreosEnviados")
            Case 38 : Return New cyrListado("cyrSucursales")
            Case Else : Return New cyrListado("cyrReporte" & CStr(modRep))
        End Select
    End Function

    Private Sub cyrListado_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
        Try
            cyrReporte = Crear_Reporte()
            If modDataView IsNot Nothing AndAlso modDataView.Table IsNot Nothing Then
                cyrReporte.SetDataSource(modDataView.ToTable)
            End If
            ' The cancellations (10) list the cancel reasons in their MotCan subreport, as the till's Crear_Pdf17 sets it.
            If modRep = 10 AndAlso modDataViewCan IsNot Nothing AndAlso modDataViewCan.Table IsNot Nothing Then
                Try : cyrReporte.Subreports("MotCan").SetDataSource(modDataViewCan.ToTable) : Catch ex As Exception : End Try
            End If
            ' The cash cut (8, Rep_15) and the day's sales (15/40, Rep_27x) leave their payments, clock records and cash in/out in views of their own
            ' (mtipRep 5: the clock records alone); the cash count (41, Rep_41) its dollars, documents, cash
            ' difference and cash in/out in views 2 to 5, as the till's viewer sets them for its count.
            Select Case modRep
                Case 8
                    If mtipRep <> 5 Then Subreporte("Pagos", modDataViewPag) : Subreporte("EntradasSalidas", modDataViewEsEfe)
                    Subreporte("Eys", modDataViewEys)
                Case 15, 40
                    Subreporte("Pagos", modDataViewPag)
                Case 41
                    Subreporte("Dolares", modDataView2) : Subreporte("Documentos", modDataView3)
                    Subreporte("Diferencia", modDataView4) : Subreporte("EntradasSalidas", modDataView5)
            End Select
            Try
                cyrReporte.SetParameterValue("Empresa", modNombreEmpresa)
            Catch ex As Exception
            End Try
            CrystalReportViewer1.ReportSource = cyrReporte
            ' "Generar Reportes POS" and "Enviar a gerente" (mPdf 1) keep the report as a PDF under the reports
            ' folder, by the name the e-mail of the POS reports attaches (frmPdv_MenuPrincipal), and close.
            If mPdf = 1 Then
                Dim strPdf As String = mPathPdf & "Reps\" & Nombre_Reporte() & ".pdf"
                Directory.CreateDirectory(Path.GetDirectoryName(strPdf.Replace("\"c, Path.DirectorySeparatorChar)))
                cyrReporte.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, strPdf)
                BeginInvoke(New MethodInvoker(AddressOf Close))
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Try : Dim claLogo As New claseLogoSierra : claLogo.clase_ExhibeLogo() : Me.Icon = claLogo.clase_icon : Catch ex As Exception : End Try
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>The PDF's name, as the till's viewer names it: the closing reports by the names the e-mail attaches, the rest by modRep.</summary>
    Friend Shared Function Nombre_Reporte() As String
        Select Case modRep
            Case 11
                Select Case mtipRep
                    Case 2 : Return "02_VentasPorCategoria"
                    Case 3 : Return "03_VentasPorSubCategoria"
                    Case 9 : Return "04_VentasPorHora"
                    Case 5 : Return "10_AltoMovPluPorImporte"
                    Case 6 : Return "11_AltoMovPluPorCantidad"
                End Select
            Case 6 : Return "14_AuditoriaDeCuentas"
            Case 15, 40 : Return "27_VentasDelDia"
            Case 67 : Return "30_ReporteEjecutivo"
        End Select
        Return "Rep" & Format(modRep, "00") & If(mtipRep <> 0, "_" & mtipRep.ToString, "")
    End Function

    Private Sub Subreporte(ByVal strNom As String, ByVal dav As DataView)
        If dav Is Nothing OrElse dav.Table Is Nothing Then Exit Sub
        Try : cyrReporte.Subreports(strNom).SetDataSource(dav.ToTable) : Catch ex As Exception : End Try
    End Sub

    Private Sub cyrListado_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            If cyrReporte IsNot Nothing Then cyrReporte.Close() : cyrReporte.Dispose()
        Catch ex As Exception
        End Try
    End Sub
End Class
