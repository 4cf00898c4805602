''' <summary>
''' The payment note of a closed account, reprinted from frmPdv_ReimprimirCtasCerr (in no part of 012;
''' written from the till's frmPos_ImpNotaCobro, which reads the till's own globals, with only what 012's
''' caller leaves): the lines in modDataView, the payments, message, discounts, classifications, bar code,
''' customer, card, tip, certificate and points balances, suggested tips and VAT in their subreports, the
''' heading from the company and account globals. Shown in the viewer when reports are shown (mExhRep 1),
''' else printed on the notes printer (mNomImpNot) and closed. 012 installs no note layouts: the note is
''' known by the till's default layout name.
''' </summary>
Public Class frmPdv_ImpNotaCobro
    Inherits System.Windows.Forms.Form

    Friend WithEvents CrystalReportViewer1 As New CrystalDecisions.Windows.Forms.CrystalReportViewer
    Private cyrReporte3 As ReportDocument
    Private strNomCta, strTel, strMsgDlls, strTipCam As String

    Public Sub New()
        Text = "Sistema Punto de Venta - Imprimir"
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(323, 668)
        CrystalReportViewer1.Dock = DockStyle.Fill
        Controls.Add(CrystalReportViewer1)
    End Sub

    Private Sub frmPdv_ImpNotaCobro_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
        Try
            strNomCta = mNomCta.Trim
        Catch ex As Exception
            strNomCta = ""
        End Try
        ' Flag 12 of mVecPdv hides the account name; a name shown is marked ">>".
        If Mid(mVecPdv, 12, 1) = "1" OrElse strNomCta = "" Then strNomCta = "" Else strNomCta = ">>" & strNomCta
        If mCli = "" Then
            strTel = ""
        ElseIf mTel = 0 Then
            strTel = "Cliente  " & mCli
        Else
            strTel = "Teléfono  " & mCli
        End If
        If Mid(mVecPos, 16, 1) = "1" Then
            strMsgDlls = "" : mDecDlls = 0 : mdecCamDl = 0
        Else
            strMsgDlls = "Dlls USA"
        End If
        strTipCam = If(Mid(mVecPos, 18, 1) = "1", "Tc:  " & Format(mdecTc, "###.00"), "")
        ExhibeReporte()
        If mRes = 1 Then
            Dim R As New claseResizeForm
            R.ResizeForm(Me, mWidht, mHeight)
            Me.CenterToScreen()
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ExhibeReporte()
        Try
            cyrReporte3 = New frmPdv_ImpReportes.cyrListado("cyrNotaC000")
            cyrReporte3.SetDataSource(modDataView.ToTable)
            ' The subreports of the till's note, each with the view 012's caller fills; flags 76 to 84 of
            ' mVecPdv leave theirs out, as the till's note does.
            Subreporte("Pagos", modDataView2, "")
            Subreporte("Mensaje", modDataViewMsg, "79")
            Subreporte("Descuentos", modDataViewDsc, "")
            Subreporte("Clasificacion", modDataViewCla, "82")
            Subreporte("CodBar", modDataViewCodbar, "80")
            Subreporte("DatosCli", modDataViewCli, "83")
            Subreporte("TarjCred", modDataViewTcr, "84")
            Subreporte("Propina", modDataViewPro, "")
            Subreporte("SaldoCertificado", modDataViewSalCer, "77")
            Subreporte("SaldoPuntos", modDataViewSalPun, "78")
            Subreporte("PropinaSug", modDataViewProSug, "76")
            Subreporte("Iva", modDataViewIva, "")
            Dim prm As New Dictionary(Of String, Object) From {
                {"NombreComercial", mNomEmpCom}, {"NombreEmpresa", mNomEmp}, {"Domicilio", mDomEmp}, {"Colonia", mColEmp},
                {"Ciudad", mCiuEmp}, {"Rfc", "RFC  " & mRfcEmp}, {"ImporteEnTexto", modImpTxt}, {"Cuenta", "Cuenta  " & mCta},
                {"Folio", "Folio  " & mstrFolio}, {"Mesero", mEmp}, {"NombreM", mNomEmpC}, {"Personas", mPer & "p"},
                {"Notas", "N" & mNumNota}, {"Pos", mPos & "t"}, {"MsgDlls", strMsgDlls}, {"Dlls", mDecDlls},
                {"CambioMn", mdecCamMn}, {"CambioDl", mdecCamDl}, {"Subtotal", mdecSub}, {"Iva", mdecIva}, {"Total", mdecTot},
                {"Plus", mdecPlus}, {"NomCta", strNomCta}, {"Propina", mdecPro}, {"TitProp", mTitPro}, {"Duplicado", mMsgDup},
                {"CopiaCliente", mMsgCopCli}, {"PropinaInc", mPropInc}, {"CodBar", mCodBar}, {"Telefono", strTel},
                {"Tca", strTipCam}, {"Certificado", mCertificado}, {"Puntos", mPuntos}, {"Td02", "Atendido por " & mAbrNom},
                {"Td03", mHorImp}, {"Td05", mNomSuc}}
            For Each kv In prm
                Try
                    cyrReporte3.SetParameterValue(kv.Key, If(kv.Value, ""))
                Catch ex As Exception
                End Try
            Next
            cyrReporte3.PrintOptions.PrinterName = mNomImpNot
            If mExhRep = 1 Then
                CrystalReportViewer1.ReportSource = cyrReporte3
            Else
                Try
                    cyrReporte3.PrintToPrinter(1, False, 0, 0)
                Catch ex As Exception
                End Try
                BeginInvoke(New MethodInvoker(AddressOf Close))
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Subreporte(ByVal strNom As String, ByVal dav As DataView, ByVal strFlag As String)
        If strFlag <> "" AndAlso Mid(mVecPdv, CInt(strFlag), 1) = "1" Then Exit Sub
        If dav Is Nothing OrElse dav.Table Is Nothing Then Exit Sub
        Try : cyrReporte3.Subreports(strNom).SetDataSource(dav.ToTable) : Catch ex As Exception : End Try
    End Sub

    Private Sub frmPdv_ImpNotaCobro_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            If cyrReporte3 IsNot Nothing Then cyrReporte3.Close() : cyrReporte3.Dispose()
        Catch ex As Exception
        End Try
    End Sub
End Class
