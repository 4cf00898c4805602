' Written for 008: the payment-form look-up of frmPos_CuentasCerradas ("change payment
' form"): the payment PLUs (codes starting with 9, the payment families), a click leaves the code in
' mPlu; "Salir" leaves mPlu empty.
Public Class frmPos_ConsultarFormasPago
    Inherits frmPos_ConsultarPlu

    Protected Overrides Function Consulta() As String
        Return "SELECT PdvPlu_Cve AS aCve, PdvPlu_NomL AS aDes FROM PdvPlu WHERE PdvPlu_Cve LIKE '9%' ORDER BY PdvPlu_Cve"
    End Function

End Class
