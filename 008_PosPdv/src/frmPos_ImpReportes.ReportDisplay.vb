' ExhibeReporte of frmPos_ImpReportes, called by its Load and defined in no piece (the
' same-named Subs of the note and order forms print their own reports). It takes the typed report of
' modRep (the cyrReporteNN fields; the typed reports the fields lack by their names: 8 cyrFinTur, 9 cyrAudDsc,
' 10 cyrAudCan, 12 cyrVtaPos, 14 cyrAudProM2, 15 cyrVtaDiab, 21 cyrCatEmp2; any other modRep from the
' installed cyrRepNN.rpt), sets the rows the caller left in modDataView and the heading parameters,
' keeps a PDF under the reports folder and then shows it (flag 1 of mVecPdv) or prints it and closes.
' The closing reports run (mCorteGte = 1) only keeps the PDF, under the name the e-mail attaches.
Partial Public Class frmPos_ImpReportes

    Private Function Reporte_modRep() As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Select Case modRep
            Case 7 : Return cyrReporte7
            Case 8 : Return New cyrFinTur
            Case 9 : Return New cyrAudDsc
            Case 10 : Return New cyrAudCan
            Case 11 : Return cyrReporte11
            Case 12 : Return New cyrVtaPos
            Case 13 : Return cyrReporte13
            Case 14 : Return New cyrAudProM2
            Case 15 : Return New cyrVtaDiab
            Case 17 : Return cyrReporte17
            Case 18 : Return cyrReporte18
            Case 19 : Return cyrReporte19
            Case 20 : Return cyrReporte20
            Case 21 : Return New cyrCatEmp2
            Case 22 : Return cyrReporte22
            Case 23 : Return cyrReporte23
            Case 24 : Return cyrReporte24
            Case 25 : Return cyrReporte25
            Case 26 : Return cyrReporte26
            Case 27 : Return cyrReporte27
            Case 28 : Return cyrReporte28
            Case 29 : Return cyrReporte29
            Case 31 : Return cyrReporte31
            Case 32 : Return cyrReporte32
            Case 33 : Return cyrReporte33
            Case 40 : Return cyrReporte40
            Case 44 : Return cyrReporte44
            Case 45 : Return cyrReporte45
            Case 47 : Return cyrReporte47
            Case 48 : Return cyrReporte48
            Case 49 : Return cyrReporte49
            Case 50 : Return cyrReporte50
            Case 51 : Return cyrReporte51
            Case 53 : Return cyrReporte53
            Case 54 : Return cyrReporte54
            Case 55 : Return cyrReporte55
            Case 56 : Return cyrReporte56
            Case 62 : Return cyrReporte62
            Case 64 : Return cyrReporte64
            Case 65 : Return cyrReporte65
            Case 67 : Return cyrReporte67
            Case 68 : Return cyrReporte68
        End Select
        Try
            cyrReporte1 = New CrystalDecisions.CrystalReports.Engine.ReportDocument
            cyrReporte1.Load(strPF & strDirZalvirio & strDirPdv & "\cyrRep" & Format(modRep, "00") & ".rpt")
            Return cyrReporte1
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>The PDF's name: the closing reports by the names frmPos_ReportesPos' e-mail attaches, the rest by modRep.</summary>
    Private Function Nombre_Reporte() As String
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
            Case 15 : Return "27_VentasDelDia"
            Case 67 : Return "30_ReporteEjecutivo"
        End Select
        Return "Rep" & Format(modRep, "00") & If(mtipRep <> 0, "_" & mtipRep.ToString, "")
    End Function

    Private Sub ExhibeReporte()
        Dim rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument = Reporte_modRep()
        If rpt Is Nothing Then
            mMsg1 = "Reporte no disponible (" & modRep.ToString & ")"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Dim frmMsg As New frmPos_Mensaje
            frmMsg.ShowDialog()
            frmMsg.Dispose()
            BeginInvoke(New MethodInvoker(AddressOf Close))
            Exit Sub
        End If
        Try
            datTabla = modDataView.ToTable
            rpt.SetDataSource(datTabla)
            ' The cash count (Rep_41, ReportesPos.Reports41To54) leaves its pesos in modDataView and its dollars, documents,
            ' cash difference and cash in/out in views 2 to 5.
            If modRep = 31 Then
                rpt.Subreports("Dolares").SetDataSource(modDataView2.ToTable)
                rpt.Subreports("Documentos").SetDataSource(modDataView3.ToTable)
                rpt.Subreports("Diferencia").SetDataSource(modDataView4.ToTable)
                rpt.Subreports("EntradasSalidas").SetDataSource(modDataView5.ToTable)
            End If
        Catch ex As Exception
        End Try
        Dim prm As New Dictionary(Of String, Object) From {
            {"NombreEmpresa", mNomEmp}, {"NombreComercial", mNomEmpCom}, {"Titulo", mNomRep},
            {"Tarjeta", mEmp & " " & mNomEmpL}, {"Terminal", "t" & mPos & " " & " L" & mLoc}, {"Sucursal", mNomSuc},
            {"FechaVenta", "Ventas del día " & mdatFecVta.ToShortDateString}, {"Cajero", mCaj & " " & mNomCaj},
            {"Promotor", mCajPro}, {"Empleado", mEmpleado}, {"CorteEmp", mCorteEmp}, {"Tca", strTipCam},
            {"MsgDlls", strMsgDlls}, {"NomCta", strNomCta}, {"Telefono", strTel}, {"TipVta", strDesTel}}
        For Each kv In prm
            Try
                rpt.SetParameterValue(kv.Key, If(kv.Value, ""))
            Catch ex As Exception
            End Try
        Next
        strRepPos = Nombre_Reporte()
        If mCorteGte = 1 Then
            strReporte = Mid(CurDir, 1, 2) & "\SierraDocs\Pdv\Pdf\Reps\" & strRepPos & ".pdf"
        Else
            strReporte = mPathPdf & "Reps\" & strRepPos & ".pdf"
        End If
        Try
            Directory.CreateDirectory(Path.GetDirectoryName(strReporte.Replace("\"c, Path.DirectorySeparatorChar)))
            rpt.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, strReporte)
        Catch ex As Exception
        End Try
        If mCorteGte = 1 Then
            BeginInvoke(New MethodInvoker(AddressOf Close))
        ElseIf Mid(mVecPdv, 1, 1) = "1" Then
            rpt.PrintOptions.PrinterName = mNomImpNot
            CrystalReportViewer1.ReportSource = rpt
        Else
            Try
                rpt.PrintOptions.PrinterName = mNomImpNot
                rpt.PrintToPrinter(1, False, 0, 0)
            Catch ex As Exception
            End Try
            BeginInvoke(New MethodInvoker(AddressOf Close))
        End If
    End Sub

End Class
