' Written for 008: the PLU look-up with stock, opened instead of frmPos_ConsultarPlu when the
' PLU vector asks for inventory (Mid(mVecPlu, 4, 1)); it adds PdvPlu_Inv to the list.
Public Class frmPos_ConsultarPluInv
    Inherits frmPos_ConsultarPlu

    Protected Overrides Function Consulta() As String
        Return "SELECT PdvPlu_Cve AS aCve, PdvPlu_NomL AS aDes, PdvPlu_Pre1 AS aPre, PdvPlu_Inv AS aInv FROM PdvPlu ORDER BY PdvPlu_NomL"
    End Function

End Class
