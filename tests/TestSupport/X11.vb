''' <summary>The X windows on $DISPLAY (libX11, as Mono's Windows Forms uses it): their names, and closing one as its close button does.</summary>
Public NotInheritable Class X11
    ''' <summary>
    ''' These are P/Invoke entries into libX11; each display opened with XOpenDisplay is closed with
    ''' XCloseDisplay once it is done with.
    ''' </summary>
    <DllImport("libX11.so.6")> Private Shared Function XOpenDisplay(name As IntPtr) As IntPtr
    End Function
    <DllImport("libX11.so.6")> Private Shared Function XCloseDisplay(d As IntPtr) As Integer
    End Function
    <DllImport("libX11.so.6")> Private Shared Function XDefaultRootWindow(d As IntPtr) As IntPtr
    End Function
    <DllImport("libX11.so.6")> Private Shared Function XQueryTree(d As IntPtr, w As IntPtr, ByRef root As IntPtr, ByRef parent As IntPtr, ByRef children As IntPtr, ByRef count As Integer) As Integer
    End Function
    <DllImport("libX11.so.6")> Private Shared Function XFetchName(d As IntPtr, w As IntPtr, ByRef name As IntPtr) As Integer
    End Function
    <DllImport("libX11.so.6")> Private Shared Function XFree(p As IntPtr) As Integer
    End Function
    <DllImport("libX11.so.6")> Private Shared Function XInternAtom(d As IntPtr, name As String, onlyIfExists As Boolean) As IntPtr
    End Function
    <DllImport("libX11.so.6")> Private Shared Function XSendEvent(d As IntPtr, w As IntPtr, propagate As Boolean, mask As IntPtr, ev As IntPtr) As Integer
    End Function
    <DllImport("libX11.so.6")> Private Shared Function XFlush(d As IntPtr) As Integer
    End Function

    Public Shared Function WindowTitles() As List(Of String)
        Dim result As New List(Of String)
        ' Passing IntPtr.Zero opens the display named by $DISPLAY. If that fails, an empty list is
        ' returned instead of throwing.
        Dim d = XOpenDisplay(IntPtr.Zero)
        If d = IntPtr.Zero Then Return result
        Try
            Walk(d, XDefaultRootWindow(d), result)
        Finally
            XCloseDisplay(d)
        End Try
        Return result
    End Function

    ''' <summary>Sends the window titled <paramref name="title"/> WM_DELETE_WINDOW, as its close button does (an XClientMessageEvent, 64-bit layout).</summary>
    Public Shared Sub Close(title As String)
        Dim d = XOpenDisplay(IntPtr.Zero)
        Dim ev = Marshal.AllocHGlobal(192)
        Try
            ' Walk fills both lists in step, so an index into names picks the matching window.
            ' With duplicate titles, IndexOf takes the first one in walk order.
            Dim names As New List(Of String), windows As New List(Of IntPtr)
            Walk(d, XDefaultRootWindow(d), names, windows)
            Dim w = windows(names.IndexOf(title))
            ' The 192-byte XEvent buffer is zeroed first, then XClientMessageEvent fields are
            ' written at their 64-bit offsets: type 33 (ClientMessage) at 0, send_event at 16,
            ' display at 24, window at 32, message_type WM_PROTOCOLS at 40, format 32 at 48, and
            ' data.l[0] WM_DELETE_WINDOW at 56.
            For i = 0 To 191 : Marshal.WriteByte(ev, i, 0) : Next
            Marshal.WriteInt32(ev, 0, 33)
            Marshal.WriteInt32(ev, 16, 1)
            Marshal.WriteIntPtr(ev, 24, d)
            Marshal.WriteIntPtr(ev, 32, w)
            Marshal.WriteIntPtr(ev, 40, XInternAtom(d, "WM_PROTOCOLS", False))
            Marshal.WriteInt32(ev, 48, 32)
            Marshal.WriteIntPtr(ev, 56, XInternAtom(d, "WM_DELETE_WINDOW", False))
            ' An empty event mask delivers the event to the window's owning client. XFlush sends
            ' it before the display is closed.
            XSendEvent(d, w, False, IntPtr.Zero, ev)
            XFlush(d)
        Finally
            Marshal.FreeHGlobal(ev)
            XCloseDisplay(d)
        End Try
    End Sub

    Private Shared Sub Walk(d As IntPtr, w As IntPtr, result As List(Of String), Optional windows As List(Of IntPtr) = Nothing)
        Dim name As IntPtr
        ' Only named windows are recorded. The name is copied into a .NET string before XFree
        ' releases it.
        If XFetchName(d, w, name) <> 0 AndAlso name <> IntPtr.Zero Then
            result.Add(Marshal.PtrToStringAnsi(name))
            If windows IsNot Nothing Then windows.Add(w)
            XFree(name)
        End If
        Dim root, parent, children As IntPtr, count As Integer
        ' The walk is depth-first, with each window recorded before its children. If XQueryTree
        ' fails, descent below that window stops.
        If XQueryTree(d, w, root, parent, children, count) = 0 Then Exit Sub
        Try
            For i = 0 To count - 1
                Walk(d, Marshal.ReadIntPtr(children, i * IntPtr.Size), result, windows)
            Next
        Finally
            ' The child array is allocated by XQueryTree and freed here even if a recursive call
            ' throws.
            If children <> IntPtr.Zero Then XFree(children)
        End Try
    End Sub
End Class
