Partial Public Class frmPdv_AltaEnrutamiento
    Inherits System.Windows.Forms.Form

    ' From its twin in frmPdv_AltaMulPlu.6.vb.
    ''' <summary>
    ''' Setting SelectedIndex to 0 raises SelectedIndexChanged when the index actually changes. That
    ''' shows the price fields again and resets strModX to "0" before the constants are
    ''' reinitialized.
    ''' </summary>
    Private Sub Proceso_Cancelar()
        txtCve.Text = ""
        GroupBox10.Enabled = False
        cmbPluMod2.SelectedIndex = 0
        Inicializar_Constantes()
        Finalizar()
        Verificar_CmbMod()
        Verificar_Grabar()
    End Sub


    ' From its twin in frmPdv_AltaEstPre.4.vb.
    Private Sub ActivarInactivar_Campos(ByVal bolValor As Boolean)

        'Inactivar campos adicionales...
        fraReg.Enabled = bolValor
        btnStd.Enabled = bolValor

    End Sub

End Class
