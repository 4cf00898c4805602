' Runs the SQL text held in strDatos on cnnBDPdv, and silently discards any error, so a failed
' statement leaves no trace.
Partial Public Class frmPdv_MasOpcCta
    Inherits System.Windows.Forms.Form

    ' From its twin in frmPdv_MenuPrincipal.DataClearingAndOptions.vb.
   Private Sub Actualiza_datos2()
      Try
         ' The caller must set strDatos and open cnnBDPdv first; on a closed connection the
         ' command throws and nothing runs.
         cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDPdv)
         cmdDatos.ExecuteNonQuery()
      Catch exc As Exception

      Finally
      End Try
   End Sub

End Class
