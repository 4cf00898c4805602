''' <summary>
''' The barcode helper frmPdv_ConsPrueba's second button calls (in no part): the Code 128 image of a
''' text, drawn as the first button draws it (iTextSharp's Barcode128, black on white smoke).
''' </summary>
Public Class clase_CrearCodigoDeBarra
    Public Shared Function codigo128(ByVal strTexto As String) As Bitmap
        Dim c128 As New Barcode128
        c128.BarHeight = 40
        c128.Code = strTexto
        c128.GenerateChecksum = True
        c128.CodeType = Barcode.CODE128
        Return New Bitmap(New IO.MemoryStream(c128.CreateDrawingImage(Color.Black, Color.WhiteSmoke).Encode(SkiaSharp.SKEncodedImageFormat.Png, 100).ToArray()))
    End Function
End Class
