' Written for 008: prints the cash in/out slip (modRep 3) the order screen prepared in
' mdatTcr (its lines, aDes) with the typed report cyrEntSalEfe000, to the note printer mNomImpNot, as
' frmPos_ImpNotaCover prints its note; mMsgCopCli marks the customer copy.
Public Class frmPos_ImpNotaEntSal
    Inherits Form

    Public Sub New()
        Text = "Entrada / salida de efectivo"
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(300, 80)
    End Sub

    ''' <summary>
    ''' Load does all the work: it builds the report, binds mdatTcr as its data, fills the
    ''' parameters, prints one copy to mNomImpNot and closes, never waiting for input.
    ''' </summary>
    Private Sub frmPos_ImpNotaEntSal_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
        ' Any failure while building or printing is caught and dropped, so the cursor reset and
        ' the close below still run.
        Try
            Dim rpt As New cyrEntSalEfe000
            rpt.SetDataSource(mdatTcr)
            ' Fields the slip doesn't use get "" or 0D, so each report parameter gets a value.
            ' "Pos" gets a "t" suffix, e.g. mPos "3" gives "3t".
            Dim prm As New Dictionary(Of String, Object) From {
                {"NombreEmpresa", mNomEmp}, {"Domicilio", mDomEmp}, {"Colonia", mColEmp}, {"Ciudad", mCiuEmp},
                {"Rfc", "RFC  " & mRfcEmp}, {"ImporteEnTexto", ""}, {"Cuenta", "Cuenta  " & mCta2}, {"Mesero", mEmp},
                {"NombreM", mNomEmpC}, {"Personas", ""}, {"Notas", ""}, {"Pos", mPos & "t"}, {"Dlls", 0D},
                {"NombreComercial", mNomEmpCom}, {"CambioMn", 0D}, {"CambioDl", 0D}, {"Folio", mstrFolio}, {"Plus", 0D},
                {"Subtotal", 0D}, {"Iva", 0D}, {"Total", mdecTotCam}, {"NomCta", ""}, {"Propina", 0D}, {"TitProp", ""},
                {"Duplicado", ""}, {"CopiaCliente", mMsgCopCli}, {"PropinaInc", ""}, {"Telefono", ""}, {"TipVta", ""},
                {"MsgDlls", ""}, {"Tca", ""}, {"Td01", ""}, {"Td02", mAbrNom}, {"Td03", mHorImp}, {"Td04", ""},
                {"Td05", mNomSuc}, {"Td06", ""}, {"Td07", ""}, {"Td08", ""}, {"Td09", ""}, {"Td10", ""}}
            For Each kv In prm
                ' If(kv.Value, "") passes an empty string in place of a value that is Nothing.
                rpt.SetParameterValue(kv.Key, If(kv.Value, ""))
            Next
            rpt.PrintOptions.PrinterName = mNomImpNot
            rpt.PrintToPrinter(1, False, 0, 0)
        Catch ex As Exception
        End Try
        Cursor.Current = Cursors.Default
        ' Close is posted rather than called, so the form closes after Load returns and the
        ' message loop runs.
        BeginInvoke(New MethodInvoker(AddressOf Close))
    End Sub

End Class
