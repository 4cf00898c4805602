Partial Public Class frmPdv_ManParametros
    Inherits System.Windows.Forms.Form

    ' From its twin in frmPdv_ActualizarTablas.vb.
    ''' <summary>
    ''' Runs strDatos on the open cnnBDPdv. The caller must open the connection first. Errors are
    ''' shown and not rethrown.
    ''' </summary>
    Private Sub Actualiza_datos(Optional ByVal parametros() As SqlParameter = Nothing)
        ' Propósito: Actualiza la base de datos
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDPdv)
            If parametros IsNot Nothing Then cmdDatos.Parameters.AddRange(parametros)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub


    ' From its twin in frmPdv_MenuPrincipal.7.vb.
    Private Sub Cargar_Pos()
        Try
            cnnBDPos.ConnectionString = modstrcnnBDPdv
            cnnBDPos.Open()
            strPos = "SELECT * FROM vwPos "
            dapPos.SelectCommand = New SqlClient.SqlCommand(strPos, cnnBDPos)
            dasPos = New DataSet
            dapPos.Fill(dasPos, "tabPos")
            datPos = dasPos.Tables("tabPos")
            If Not dasPos Is Nothing Then
                davPos = New DataView
                davPos = dasPos.Tables("tabPos").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPos.Dispose()
            dasPos.Dispose()
            cnnBDPos.Close()
            cnnBDPos.Dispose()
        End Try
    End Sub


    ' From its twin in frmPdv_MenuPrincipal.3.vb.
   Private Sub Actualiza_datos2()
      Try
         ' Uses the shared cnnBDPdv, which must already be open; any error is swallowed and the
         ' caller is not told.
         cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDPdv)
         cmdDatos.ExecuteNonQuery()
      Catch exc As Exception

      Finally
      End Try
   End Sub

End Class
