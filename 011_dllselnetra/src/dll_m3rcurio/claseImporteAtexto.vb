Namespace dll_m3rcurio
''' <summary>
''' Amount in words for printed notes, written from its callers (008, 009, 012): they set
''' Clase_DblImporte, clear Clase_StrImporte, set Clase_StrMoneda ("P" pesos, "D" dollars), call
''' Clase_ConvierteImporteAtexto and append " M.N.)" to Clase_StrImporte. So 123.45 in "P" gives
''' "(CIENTO VEINTITRES PESOS 45/100", printed as "(CIENTO VEINTITRES PESOS 45/100 M.N.)".
''' </summary>
Public Class claseImporteAtexto
    Public Property Clase_DblImporte As Double
    Public Property Clase_StrImporte As String = ""
    Public Property Clase_StrMoneda As String = "P"

    Private Shared ReadOnly Unidades() As String = {"", "UN", "DOS", "TRES", "CUATRO", "CINCO", "SEIS", "SIETE", "OCHO", "NUEVE",
        "DIEZ", "ONCE", "DOCE", "TRECE", "CATORCE", "QUINCE", "DIECISEIS", "DIECISIETE", "DIECIOCHO", "DIECINUEVE",
        "VEINTE", "VEINTIUN", "VEINTIDOS", "VEINTITRES", "VEINTICUATRO", "VEINTICINCO", "VEINTISEIS", "VEINTISIETE", "VEINTIOCHO", "VEINTINUEVE"}
    Private Shared ReadOnly Decenas() As String = {"", "", "", "TREINTA", "CUARENTA", "CINCUENTA", "SESENTA", "SETENTA", "OCHENTA", "NOVENTA"}
    Private Shared ReadOnly Centenas() As String = {"", "CIENTO", "DOSCIENTOS", "TRESCIENTOS", "CUATROCIENTOS", "QUINIENTOS",
        "SEISCIENTOS", "SETECIENTOS", "OCHOCIENTOS", "NOVECIENTOS"}

    Public Sub Clase_ConvierteImporteAtexto()
        Dim centavos As Long = CLng(Math.Round(Math.Abs(Clase_DblImporte) * 100, MidpointRounding.AwayFromZero))
        Dim enteros As Long = centavos \ 100
        Dim moneda As String
        Select Case UCase(Trim(Clase_StrMoneda))
            Case "D"
                moneda = If(enteros = 1, "DOLAR", "DOLARES")
            Case Else
                moneda = If(enteros = 1, "PESO", "PESOS")
        End Select
        Dim letras As String = If(enteros = 0, "CERO", Numero(enteros))
        ' "UN MILLON DE PESOS", "DOS MILLONES DE PESOS": exact millions take "DE".
        If enteros >= 1000000 AndAlso enteros Mod 1000000 = 0 Then letras &= " DE"
        If Clase_DblImporte < 0 Then letras = "MENOS " & letras
        Clase_StrImporte = "(" & letras & " " & moneda & " " & (centavos Mod 100).ToString("00") & "/100"
    End Sub

    Private Shared Function Numero(n As Long) As String
        If n >= 1000000 Then
            Dim mill As Long = n \ 1000000
            Return Trim((If(mill = 1, "UN MILLON", Numero(mill) & " MILLONES")) & " " & Numero(n Mod 1000000))
        End If
        If n >= 1000 Then
            Dim miles As Long = n \ 1000
            Return Trim((If(miles = 1, "MIL", Numero(miles) & " MIL")) & " " & Numero(n Mod 1000))
        End If
        If n >= 100 Then
            If n = 100 Then Return "CIEN"
            Return Trim(Centenas(CInt(n \ 100)) & " " & Numero(n Mod 100))
        End If
        If n < 30 Then Return Unidades(CInt(n))
        Return Decenas(CInt(n \ 10)) & If(n Mod 10 = 0, "", " Y " & Unidades(CInt(n Mod 10)))
    End Function
End Class
End Namespace
