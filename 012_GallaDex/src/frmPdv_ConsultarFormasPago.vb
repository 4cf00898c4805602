''' <summary>
''' The payment-form look-up of frmPdv_ReimprimirCtasCerr ("change payment form"; in no part of 012, written
''' from the till's frmPos_ConsultarFormasPago, which hands its pick to the till's own mPlu): the payment
''' PLUs (codes starting with 9, the payment families); the pick leaves the code in mPlu and the name in
''' mNomPlu, which the change writes with the code; closing without one leaves mPlu empty.
''' </summary>
Public Class frmPdv_ConsultarFormasPago
    Inherits frmPdv_Consulta
    Public Sub New()
        MyBase.New("Formas de pago", "(SELECT PdvPlu_Cve AS aCve, PdvPlu_NomL AS aNomL FROM PdvPlu WHERE PdvPlu_Cve LIKE '9%') AS vwForPag", "aNomL")
    End Sub
    Protected Overrides Sub Asignar(ByVal strCve As String, ByVal strDes As String)
        mPlu = strCve : mNomPlu = strDes
    End Sub
End Class
