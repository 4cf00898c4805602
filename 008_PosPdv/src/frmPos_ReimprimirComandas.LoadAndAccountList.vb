' The start and the choices frmPos_ReimprimirComandas ("re-send kitchen orders", from frmPos_MasOpcCta) had
' no piece for: Load lists the open accounts, a click on one shows its lines (vwCdx of the
' account, the PLUs under 88), "Enviar" (btnEnviar_Click, .ResendAndButtons) frees the account's table and queues its
' lines again in PdvReEnv; "Salir" closes.
Partial Public Class frmPos_ReimprimirComandas

    Private Sub frmPos_ReimprimirComandas_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' btnEnviar_Click writes through these; the declarations never created them.
        cnnBDCta = New SqlConnection
        dapCta = New SqlDataAdapter
        davCdx = New DataView
        Dim objLogo As New claseLogoSierra
        objLogo.clase_ExhibeLogo()
        If objLogo.clase_picLogo1c IsNot Nothing Then PicLogo.Image = objLogo.clase_picLogo1c
        Exhibir_CuentasAbiertas()
    End Sub

    Private Sub Exhibir_CuentasAbiertas()
        Try
            Using dapX As New SqlDataAdapter("SELECT * FROM vwCta WHERE aStaAbi = @Sta ORDER BY aCta", modstrcnnBDPdv)
                dapX.SelectCommand.Parameters.AddWithValue("@Sta", "0")
                Dim datX As New DataTable("tabCta")
                dapX.Fill(datX)
                grdCta.DataSource = datX.DefaultView
                lblReg.Text = datX.Rows.Count.ToString & "  cuentas"
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        btnEnviar.Enabled = False
    End Sub

    Private Sub grdCta_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grdCta.CellClick
        If e.RowIndex < 0 Then Exit Sub
        Dim rowX = CType(grdCta.Rows(e.RowIndex).DataBoundItem, DataRowView)
        intPtr = CInt(rowX("aCon"))
        mCta = CStr(rowX("aCta")).Trim
        ' The account's waiter, written beside the re-sending manager (mEmp) in PdvReEnv.
        strEmp = If(IsDBNull(rowX("aAbr")), "", CStr(rowX("aAbr")).Trim)
        Try
            Using dapX As New SqlDataAdapter("SELECT * FROM vwCdx WHERE aPtr = @Ptr AND SUBSTRING(aPlu, 1, 2) < '88' ORDER BY aCve", modstrcnnBDPdv)
                dapX.SelectCommand.Parameters.AddWithValue("@Ptr", intPtr)
                Dim datX As New DataTable("tabCdx")
                dapX.Fill(datX)
                davCdx = datX.DefaultView
                grdCdx.DataSource = davCdx
                lblReg2.Text = datX.Rows.Count.ToString & "  renglones"
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        lblSel.Text = "Cuenta  " & mCta
        lblSel.Visible = True
        btnEnviar.Enabled = davCdx.Count > 0
    End Sub

    Private Sub btnSalir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSalir.Click
        Close()
    End Sub

End Class
