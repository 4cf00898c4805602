''' <summary>
''' Shows a screen of options for one account, filling its labels from shared values such as mCta,
''' mdecVtaTot and mEmpAm, and enabling buttons by mCdx and mAut. Each button stores its own code
''' from 0 to 4 in the shared mOpcAm and closes the form.
''' </summary>
Public Class frmPos_OpcAm

    Private Sub frmPos_OpcAm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblCta.Text = mCta
        ' For example, a total of 1234.5 is shown as "$ 1,234.50".
        lblImp.Text = "$ " & Format(mdecVtaTot, "#,##0.00").ToString
        lblMin.Text = mstrMin
        lblPerNot.Text = mPerNot
        lblMesero.Text = mEmpAm & " " & mNomEmpAm

        ' btnTransf is only disabled here, when mAut is not 9; the Else branch leaves it as it is.
        If mCdx = 0 Then
            btnImprimir.Enabled = False
            btnExhCta.Enabled = False
            If mAut <> 9 Then
                btnTransf.Enabled = False
            End If
        Else
            btnImprimir.Enabled = True
            btnExhCta.Enabled = True
        End If
    End Sub

    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        ' Code 0 is for leaving, distinct from the action buttons' codes 1 to 4.
        mOpcAm = 0
        Me.Close()
    End Sub

    Private Sub btnCta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCta.Click
        mOpcAm = 1
        Me.Close()
    End Sub

    Private Sub btnTransf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTransf.Click
        mOpcAm = 2
        Me.Close()
    End Sub

    Private Sub btnImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImprimir.Click
        mOpcAm = 3
        Me.Close()
    End Sub

    Private Sub btnExhCta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExhCta.Click
        mOpcAm = 4
        Me.Close()
    End Sub

End Class
