' Test helper: types on the X display the tests run on (XTest, libXtst), as a keyboard or a bump bar that
' sends keystrokes would; the keys reach the program through Mono's message loop like a user's.

Public Module Keyboard
    <DllImport("libX11.so.6")> Private Function XOpenDisplay(name As IntPtr) As IntPtr
    End Function
    <DllImport("libX11.so.6")> Private Function XCloseDisplay(d As IntPtr) As Integer
    End Function
    <DllImport("libX11.so.6")> Private Function XKeysymToKeycode(d As IntPtr, keysym As IntPtr) As Byte
    End Function
    <DllImport("libX11.so.6")> Private Function XFlush(d As IntPtr) As Integer
    End Function
    <DllImport("libXtst.so.6")> Private Function XTestFakeKeyEvent(d As IntPtr, keycode As UInteger, press As Boolean, delay As IntPtr) As Integer
    End Function

    Private Const XK_Shift_L As Integer = &HFFE1

    ''' <summary>Types the text (digits, lowercase letters, ";", "{", "}") on a US keyboard.</summary>
    Public Sub Type(text As String)
        Dim d = XOpenDisplay(IntPtr.Zero)
        If d = IntPtr.Zero Then Throw New InvalidOperationException("no X display (run the tests under xvfb-run)")
        Try
            Dim shiftCode = XKeysymToKeycode(d, New IntPtr(XK_Shift_L))
            For Each ch In text
                Dim shifted = ch = "{"c OrElse ch = "}"c
                Dim keysym = If(ch = "{"c, AscW("["c), If(ch = "}"c, AscW("]"c), AscW(ch)))
                Dim code = XKeysymToKeycode(d, New IntPtr(keysym))
                If shifted Then XTestFakeKeyEvent(d, shiftCode, True, IntPtr.Zero)
                XTestFakeKeyEvent(d, code, True, IntPtr.Zero)
                XTestFakeKeyEvent(d, code, False, IntPtr.Zero)
                If shifted Then XTestFakeKeyEvent(d, shiftCode, False, IntPtr.Zero)
            Next
            XFlush(d)
        Finally
            XCloseDisplay(d)
        End Try
    End Sub

    ''' <summary>Runs the form in its own message loop (as ShowDialog does), types each frame in turn once it
    ''' shows, then closes it.</summary>
    Public Sub RunTyping(f As Form, ParamArray frames As String())
        Dim tick = 0
        Dim t As New Windows.Forms.Timer With {.Interval = 400}
        AddHandler t.Tick, Sub()
                               tick += 1
                               If tick = 1 Then f.Activate()
                               If tick >= 2 AndAlso tick - 2 < frames.Length Then Type(frames(tick - 2))
                               If tick = frames.Length + 4 Then
                                   t.Stop()
                                   f.Close()
                               End If
                           End Sub
        AddHandler f.Shown, Sub() t.Start()
        Application.Run(f)
        t.Dispose()
    End Sub
End Module
