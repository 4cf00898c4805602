' Manages the client maintenance form's toolbar actions: save, delete, lookup, import, and an
' unlock through the logo. Each handler relies on module-level state (intCRI, bolErr, strCliX,
' mCveCli, mTipCon, mStaRep, bolExiCliOpe) that it sets or reads around calls to the form's
' Proceso_*, Leer_* and Importar_* routines.
Imports System.Data.SqlClient
Partial Public Class frmPdv_AltaClientes
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "

#End Region

    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Try
            ' If reading the grid's current row throws, row 0 is used instead.
            intCRI = grdCli.CurrentRowIndex
        Catch exc As Exception
            intCRI = 0
        End Try

        Proceso_Grabar()
        ' bolErr is read after Proceso_Grabar; only when it is False is the earlier row reselected
        ' and the fields reset.
        If bolErr = False Then
            If Not grdCli.CurrentRowIndex = -1 Then
                ' A remembered index of -1 means no row was current before saving, so the first
                ' row is selected instead; any error while reselecting is ignored.
                If intCRI = -1 Then intCRI = 0
                Try
                    grdCli.CurrentRowIndex = intCRI
                    grdCli.UnSelect(intCRI)
                    grdCli.Select(intCRI)
                Catch exc As Exception
                End Try
            End If

            Call Inicializar_Campos()
        End If

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub CortarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CortarToolStripButton.Click
        Dim bolTodo As Boolean = True
        Cursor.Current = Cursors.WaitCursor

        ' When chkBorTodo is checked, the value matches bolTodo (True) and nothing is deleted;
        ' only when it is unchecked is the single client in txtCve deleted, and only after
        ' ValidaBaja succeeds.
        Select Case chkBorTodo.Checked
            Case bolTodo
            Case Else
                strCliX = txtCve.Text
                If Not ValidaBaja() Then Exit Sub
                Proceso_Borrar()
        End Select

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ConsultarToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmCon As New frmPdv_ConsultarCli
        mStaRep = 0

        ' The lookup dialog runs with mTipCon = 1, which is reset to 0 afterwards; a non-empty
        ' mCveCli afterwards means a client was chosen.
        mTipCon = 1
        frmCon.ShowDialog()
        frmCon.Dispose()
        mStaRep = 0

        If Not mCveCli = "" Then
            CortarToolStripButton.Enabled = False
            txtCve.Text = mCveCli
            Proceso_Cliente()

            Call Leer_Cli_EnOpe()
            ' Delete is enabled only when Leer_Cli_EnOpe sets bolExiCliOpe.
            If bolExiCliOpe = True Then
                CortarToolStripButton.Enabled = True
            Else
                CortarToolStripButton.Enabled = False
            End If
            GuardarToolStripButton.Enabled = True
            Leer_CliPdv2()
            txtCve.Enabled = False
            ActivarInactivar_Campos(True)
            txtRfc.Focus()
        End If

        mTipCon = 0
        Cursor.Current = Cursors.Default
    End Sub


    Private Sub ImportarToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportarToolStripButton.Click
        ' Before the import, every PdvCli row whose key is not numeric is deleted.
        strCli = "DELETE from PdvCli WHERE ISNUMERIC(pdvcli_cve) <> 1"
        dapCli.DeleteCommand = New SqlClient.SqlCommand(strCli, cnnBDCli)
        strDatos = strCli
        Call Actualiza_datos()

        Cursor.Current = Cursors.WaitCursor
        Call Importar_Clientes()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub PicLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicLogo.Click
        strPsw = InputBox("Para uso exclusivo de Fabrikam...", "Clave de acceso...")

        ' The entry must match, as text, the sum of today's year, month and day plus a constant; a
        ' match reveals the Consultar button.
        If Not (strPsw = (Now.Year + Now.Month + Now.Day + 1991).ToString) Then
            Beep()
            MessageBox.Show("Contraseña inválida", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Beep()
        Me.ConsultarToolStripButton.Visible = True
    End Sub

End Class
