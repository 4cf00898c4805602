' Stand-in for the DigitalPersona SDK's GUI controls (DPFP.Gui.Enrollment.EnrollmentControl,
' DPFP.Gui.Verification.VerificationControl). A device: each control shows ten finger buttons
' (named Finger1 .. Finger10); a click on one stands for that finger on the reader and raises the
' event the form handles, with a template / feature set made from the finger clicked.
Namespace DPFP.Gui

    Public Enum EventHandlerStatus
        Success = 0
        Failure = 1
        Prevent = 2
    End Enum

    ''' <summary>The ten finger buttons both controls show.</summary>
    Public Class FingerPanel
        Inherits System.Windows.Forms.UserControl

        Protected ReadOnly Buttons As New List(Of System.Windows.Forms.Button)

        Public Sub New()
            For f = 1 To 10
                Dim b As New System.Windows.Forms.Button()
                b.Name = "Finger" & f
                b.Text = f.ToString()
                b.Tag = f
                b.Margin = New System.Windows.Forms.Padding(0)
                b.Font = New Font(FontFamily.GenericSansSerif, 6.0!)
                AddHandler b.Click, AddressOf FingerClick
                Buttons.Add(b)
                Controls.Add(b)
            Next
            LayoutFingers()
        End Sub

        Private Sub FingerClick(sender As Object, e As EventArgs)
            If Not Enabled Then Return
            Finger(CInt(DirectCast(sender, System.Windows.Forms.Button).Tag))
        End Sub

        ''' <summary>Finger 1..10 put on the reader.</summary>
        Protected Overridable Sub Finger(number As Integer)
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            LayoutFingers()
        End Sub

        Private Sub LayoutFingers()
            Dim w = Math.Max(1, ClientSize.Width \ 5)
            Dim h = Math.Max(1, ClientSize.Height \ 2)
            For i = 0 To Buttons.Count - 1
                Buttons(i).SetBounds((i Mod 5) * w, (i \ 5) * h, w, h)
            Next
        End Sub
    End Class

End Namespace

Namespace DPFP.Gui.Verification

    Public Class VerificationControl
        Inherits DPFP.Gui.FingerPanel

        Public Event OnComplete(Control As Object, FeatureSet As DPFP.FeatureSet, ByRef EventHandlerStatus As DPFP.Gui.EventHandlerStatus)

        ''' <summary>When False the reader is not listened to (clicks do nothing).</summary>
        Public Property Active As Boolean = True
        Public Property ReaderSerialNumber As String = "00000000-0000-0000-0000-000000000000"

        Protected Overrides Sub Finger(number As Integer)
            If Not Active Then Return
            Dim status = DPFP.Gui.EventHandlerStatus.Success
            RaiseEvent OnComplete(Me, New DPFP.FeatureSet(number), status)
            BackColor = If(status = DPFP.Gui.EventHandlerStatus.Success, Color.PaleGreen, Color.LightPink)
        End Sub
    End Class

End Namespace

Namespace DPFP.Gui.Enrollment

    Public Class EnrollmentControl
        Inherits DPFP.Gui.FingerPanel

        Public Event OnStartEnroll(Control As Object, ReaderSerialNumber As String, Finger As Integer)
        Public Event OnCancelEnroll(Control As Object, ReaderSerialNumber As String, Finger As Integer)
        Public Event OnEnroll(Control As Object, FingerMask As Integer, Template As DPFP.Template, ByRef EventHandlerStatus As DPFP.Gui.EventHandlerStatus)
        Public Event OnDelete(Control As Object, FingerMask As Integer, ByRef EventHandlerStatus As DPFP.Gui.EventHandlerStatus)

        Private _mask As Integer

        Public Property MaxEnrollFingerCount As Integer = 10
        Public Property ReaderSerialNumber As String = "00000000-0000-0000-0000-000000000000"

        ''' <summary>Enrolled fingers: finger 1..5 are bits 5..9, finger 6..10 bits 4..0.</summary>
        Public Property EnrolledFingerMask As Integer
            Get
                Return _mask
            End Get
            Set(value As Integer)
                _mask = value
                For Each b In Buttons
                    b.BackColor = If((_mask And FingerBit(CInt(b.Tag))) <> 0, Color.PaleGreen, System.Drawing.SystemColors.Control)
                    b.UseVisualStyleBackColor = (_mask And FingerBit(CInt(b.Tag))) = 0
                Next
            End Set
        End Property

        Public Shared Function FingerBit(finger As Integer) As Integer
            Return 1 << If(finger <= 5, finger + 4, 10 - finger)
        End Function

        ''' <summary>A click on an enrolled finger deletes it; on another finger it enrolls it
        ''' (when fewer than MaxEnrollFingerCount are enrolled).</summary>
        Protected Overrides Sub Finger(number As Integer)
            Dim bit = FingerBit(number)
            Dim status = DPFP.Gui.EventHandlerStatus.Success
            If (_mask And bit) <> 0 Then
                RaiseEvent OnDelete(Me, number, status)
                If status = DPFP.Gui.EventHandlerStatus.Success Then EnrolledFingerMask = _mask And Not bit
                Return
            End If
            Dim count = 0
            For f = 1 To 10
                If (_mask And FingerBit(f)) <> 0 Then count += 1
            Next
            If count >= MaxEnrollFingerCount Then Return
            ' Enrollment finishes on this one click: OnStartEnroll is followed at once by
            ' OnEnroll. The SDK control first collects several reader touches and raises its touch
            ' and sample-quality events before it raises OnEnroll.
            RaiseEvent OnStartEnroll(Me, ReaderSerialNumber, number)
            RaiseEvent OnEnroll(Me, number, New DPFP.Template(number), status)
            If status = DPFP.Gui.EventHandlerStatus.Success Then
                EnrolledFingerMask = _mask Or bit
            Else
                RaiseEvent OnCancelEnroll(Me, ReaderSerialNumber, number)
            End If
        End Sub
    End Class

End Namespace
