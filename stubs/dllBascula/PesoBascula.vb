' Stand-in for dllBascula.PesoBascula, the scale on a COM port. A device: there is no scale here,
' so getWeightCOMPort reads the weight from the environment variable POS_SCALE_WEIGHT (e.g. "1.250",
' invariant decimal point; optional unit after a space, e.g. "0.750 lb", default "kg").
' Status "00" is a good reading (Weight, Unit set); with no setting Status is "01", with a value that is
' not a number "02", and Msg says why, as a scale that gives no reading would.

Namespace dllBascula

    Public Class PesoBascula
        Public Const SettingName As String = "POS_SCALE_WEIGHT"

        Public Property Weight As String = ""
        Public Property Status As String = ""
        Public Property Unit As String = ""
        Public Property Msg As String = ""
        ''' <summary>Port and mode of the last read (the stand-in only records them).</summary>
        Public Property Port As String = ""
        Public Property Mode As String = ""

        Public Sub getWeightCOMPort(ByVal port As String, ByVal mode As String)
            Me.Port = port
            Me.Mode = mode
            Weight = ""
            Unit = ""
            Dim raw = Environment.GetEnvironmentVariable(SettingName)
            If String.IsNullOrWhiteSpace(raw) Then
                Status = "01"
                Msg = "Bascula sin respuesta en " & port
                Return
            End If
            Dim parts = raw.Trim().Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            Dim w As Decimal
            If Not Decimal.TryParse(parts(0), NumberStyles.Number, CultureInfo.InvariantCulture, w) OrElse w < 0 Then
                Status = "02"
                Msg = "Lectura de bascula invalida"
                Return
            End If
            Status = "00"
            Weight = w.ToString("0.000", CultureInfo.CurrentCulture)
            Unit = If(parts.Length > 1, parts(1), "kg")
            Msg = "OK"
        End Sub
    End Class

End Namespace
