' Stand-in for the DigitalPersona SDK's data types (DPFP.Template, DPFP.FeatureSet) and its
' matcher (DPFP.Verification.Verification). There is no reader here: a "finger" is which of the ten
' finger buttons of the stand-in controls was clicked (1 to 10, the column numbers the code stores
' templates under). A template holds that finger number; verification matches a feature set
' against a template of the same finger.
Namespace DPFP

    ''' <summary>An enrolled finger. Serialized as the text "DPFP-STANDIN-TEMPLATE finger=N".</summary>
    Public Class Template
        Private Const Header As String = "DPFP-STANDIN-TEMPLATE finger="

        Public Sub New()
        End Sub

        Public Sub New(finger As Integer)
            Me.Finger = finger
        End Sub

        ''' <summary>Reads a template written by Serialize.</summary>
        Public Sub New(stream As Stream)
            DeSerialize(stream)
        End Sub

        Public Property Finger As Integer

        Public Sub Serialize(stream As Stream)
            Dim b = Encoding.ASCII.GetBytes(Header & Finger.ToString())
            stream.Write(b, 0, b.Length)
        End Sub

        Public Sub DeSerialize(stream As Stream)
            Dim ms As New MemoryStream()
            stream.CopyTo(ms)
            Dim s = Encoding.ASCII.GetString(ms.ToArray())
            Dim n As Integer
            If Not s.StartsWith(Header) OrElse Not Integer.TryParse(s.Substring(Header.Length), n) Then
                Throw New SDKException("Invalid template data.")
            End If
            Finger = n
        End Sub

        Public Sub DeSerialize(data As Byte())
            DeSerialize(New MemoryStream(data))
        End Sub

        Public Function Bytes() As Byte()
            Dim ms As New MemoryStream()
            Serialize(ms)
            Return ms.ToArray()
        End Function
    End Class

    ''' <summary>One scan of a finger, as the verification control hands it to OnComplete.</summary>
    Public Class FeatureSet
        Public Sub New()
        End Sub
        Public Sub New(finger As Integer)
            Me.Finger = finger
        End Sub
        Public Property Finger As Integer
    End Class

    Public Class SDKException
        Inherits Exception
        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
    End Class

End Namespace

Namespace DPFP.Verification

    ''' <summary>The matcher: a feature set verifies against a template of the same finger.</summary>
    Public Class Verification
        Public Class Result
            Public Property Verified As Boolean
            Public Property FARAchieved As Integer
        End Class

        Public Property FARRequested As Integer = 21474

        Public Sub Verify(featureSet As DPFP.FeatureSet, template As DPFP.Template, result As Result)
            If featureSet Is Nothing OrElse template Is Nothing Then Throw New DPFP.SDKException("Nothing to verify.")
            result.Verified = featureSet.Finger <> 0 AndAlso featureSet.Finger = template.Finger
            result.FARAchieved = If(result.Verified, 0, Integer.MaxValue)
        End Sub

        Public Function Verify(featureSet As DPFP.FeatureSet, template As DPFP.Template) As Result
            Dim r As New Result()
            Verify(featureSet, template, r)
            Return r
        End Function
    End Class

End Namespace
