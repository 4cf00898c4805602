Partial Public Class frmPdv_AltaEmpleados
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' After a save the "before" copies take the values just written (as Leer_Emp sets them when it
    ''' reads the employee), so the next change is compared with what is now stored.
    ''' </summary>
    Private Sub Asignar_VecSeg()
        strNomLSeg = txtNomL.Text
        strNomCSeg = txtNomC.Text
        strAutSeg = cmbAut.SelectedIndex.ToString
        strVecSeg = mVecEmp
        strPswSeg = txtPsw.Text
        strEmailSeg = txtEmail.Text
        decMaxEfeSeg = decMaxEfe
        strVecEmpPosSeg = mVecEmpPos
        intMaxCtaSeg = intMaxCta
    End Sub
End Class
