' Stand-in for RawInput_dll, the raw-input keyboard library 013's display forms use to read the kitchen
' bump bar. A device: there is no raw input here, so the bump bar is the keyboard itself. AddMessageFilter
' puts a message filter on the application's message loop; each key-down (WM_KEYDOWN / WM_SYSKEYDOWN) sent to
' the parent window or one of its child controls raises KeyPressed with the key's virtual-key code and name.
' When a handler sets KeyPressEvent.Handled, the message is swallowed, as the real library blocks it.
Namespace RawInput_dll

    Public Class RawInput
        Implements System.Windows.Forms.IMessageFilter

        Private Const WM_KEYDOWN As Integer = &H100
        Private Const WM_SYSKEYDOWN As Integer = &H104

        Private ReadOnly _parent As System.IntPtr
        Private ReadOnly _onlyForeground As Boolean

        Public Event KeyPressed As RawKeyboard.DeviceEventHandler

        Public Sub New(ByVal parentHandle As System.IntPtr, ByVal captureOnlyInForeground As Boolean)
            _parent = parentHandle
            _onlyForeground = captureOnlyInForeground
        End Sub

        Public Sub AddMessageFilter()
            System.Windows.Forms.Application.AddMessageFilter(Me)
        End Sub

        Public Function PreFilterMessage(ByRef m As System.Windows.Forms.Message) As Boolean Implements System.Windows.Forms.IMessageFilter.PreFilterMessage
            If m.Msg <> WM_KEYDOWN AndAlso m.Msg <> WM_SYSKEYDOWN Then Return False
            If Not BelongsToParent(m.HWnd) Then Return False
            Dim vKey As Integer = CInt(m.WParam.ToInt64() And &HFFFF)
            Return RaiseKey(vKey)
        End Function

        ''' <summary>Raises KeyPressed for one key; True when a handler marked it handled.</summary>
        Private Function RaiseKey(ByVal vKey As Integer) As Boolean
            Dim ev As New KeyPressEvent With {
                .VKey = vKey,
                .VKeyName = CType(vKey, System.Windows.Forms.Keys).ToString()}
            RaiseEvent KeyPressed(Me, New RawInputEventArg(ev))
            Return ev.Handled
        End Function

        Private Function BelongsToParent(ByVal hwnd As System.IntPtr) As Boolean
            Dim ctl As System.Windows.Forms.Control = System.Windows.Forms.Control.FromHandle(hwnd)
            While ctl IsNot Nothing
                If ctl.IsHandleCreated AndAlso ctl.Handle = _parent Then
                    If _onlyForeground Then
                        Dim frm = ctl.FindForm()
                        If frm IsNot Nothing AndAlso System.Windows.Forms.Form.ActiveForm IsNot frm Then Return False
                    End If
                    Return True
                End If
                ctl = ctl.Parent
            End While
            Return False
        End Function
    End Class

    Public Class RawKeyboard
        Public Delegate Sub DeviceEventHandler(ByVal sender As Object, ByVal e As RawInputEventArg)
    End Class

    Public Class RawInputEventArg
        Inherits System.EventArgs

        Public Sub New(ByVal arg As KeyPressEvent)
            KeyPressEvent = arg
        End Sub

        Public Property KeyPressEvent As KeyPressEvent
    End Class

    Public Class KeyPressEvent
        Public Property VKey As Integer
        Public Property VKeyName As String = ""
        Public Property Handled As Boolean
    End Class

    Public Class Win32
        ''' <summary>The real library writes the attached raw-input devices to a log; here the only device is the keyboard.</summary>
        Public Shared Sub DeviceAudit()
        End Sub
    End Class

End Namespace
