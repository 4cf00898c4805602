''' <summary>
''' The toolbar events of frmPdv_AltaMulPlu with no handler joined: save the PLUs in the grid,
''' start again, the bulk removal, PLU and price screens, and the two imports (a PLU catalogue file through
''' Registrar_Plus, a boards file through Registrar_Tablero), each after counting the file's lines.
''' </summary>
Partial Public Class frmPdv_AltaMulPlu
    Inherits System.Windows.Forms.Form

    Private Sub GuardarToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles GuardarToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Proceso_grabar()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NuevoToolStripButton.Click
        Proceso_Cancelar()
    End Sub

    Private Sub CortarToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CortarToolStripButton.Click
        Abrir(New frmPdv_BajaMultPlus)
    End Sub

    Private Sub PlusToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PlusToolStripButton.Click
        Abrir(New frmPdv_AltaPlu)
    End Sub

    Private Sub PreciosToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PreciosToolStripButton.Click
        Abrir(New frmPdv_ModifPrecios)
    End Sub

    Private Sub Abrir(ByVal frm As Form)
        Cursor.Current = Cursors.WaitCursor
        frm.ShowDialog()
        frm.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ImportarPluToolStripButton1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ImportarPluToolStripButton1.Click
        If Not Elegir_Archivo("Importar catálogo de plus") Then Exit Sub
        Registrar_Plus()
        If intErr > 0 Then Exhibe_Errores()
    End Sub

    Private Sub ImportarTabToolStripButton2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ImportarTabToolStripButton2.Click
        If Not Elegir_Archivo("Importar tableros") Then Exit Sub
        Registrar_Tablero()
    End Sub

    ''' <summary>The file to import (strTxt), its line count (intKont) and the user's confirmation.</summary>
    Private Function Elegir_Archivo(ByVal strTitulo As String) As Boolean
        opfExplorador.Reset()
        opfExplorador.Title = strTitulo
        opfExplorador.Filter = "Archivos de texto (*.txt;*.csv)|*.txt;*.csv|Todos (*.*)|*.*"
        opfExplorador.RestoreDirectory = True
        If opfExplorador.ShowDialog() <> DialogResult.OK Then Return False
        strTxt = opfExplorador.FileName.Trim
        Cursor.Current = Cursors.WaitCursor
        Calcular_registros()
        Cursor.Current = Cursors.Default
        Return MessageBox.Show("Desea importar el archivo " & Chr(13) & strTxt & " ?" & Chr(13) & "Total: " & intKont.ToString & " registros" & Chr(13) & Chr(13) & "Confirmar...",
                               strTitulo, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes
    End Function
End Class
