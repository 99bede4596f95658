' Stand-in for the delivery side of user32.dll's low-level keyboard hook: libuser32.so (user32.c)
' hands the hook procedure here. A background thread grabs F3 to F12 on the X display's root
' window and, for each press, calls every installed hook on the thread that installed it, as
' Windows does, with nCode 0, WM_KEYDOWN and a pointer to the key's virtual-key code.
Imports System.Runtime.InteropServices
Imports System.Threading

Public Module User32Hook
    Private Delegate Function HookProc(ByVal nCode As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr
    Private Const X11 As String = "libX11.so.6"
    Private ReadOnly _hooks As New Dictionary(Of IntPtr, [Delegate])
    Private _context As SynchronizationContext
    Private _listener As Thread

    <DllImport(X11)> Private Function XOpenDisplay(ByVal name As IntPtr) As IntPtr
    End Function
    <DllImport(X11)> Private Function XDefaultRootWindow(ByVal display As IntPtr) As IntPtr
    End Function
    <DllImport(X11)> Private Function XKeysymToKeycode(ByVal display As IntPtr, ByVal keysym As IntPtr) As Byte
    End Function
    <DllImport(X11)> Private Function XGrabKey(ByVal display As IntPtr, ByVal keycode As Integer, ByVal modifiers As UInteger, ByVal window As IntPtr, ByVal ownerEvents As Integer, ByVal pointerMode As Integer, ByVal keyboardMode As Integer) As Integer
    End Function
    <DllImport(X11)> Private Function XPending(ByVal display As IntPtr) As Integer
    End Function
    <DllImport(X11)> Private Function XNextEvent(ByVal display As IntPtr, ByVal xevent As IntPtr) As Integer
    End Function
    <DllImport(X11)> Private Function XCloseDisplay(ByVal display As IntPtr) As Integer
    End Function

    Public Sub Install(ByVal handle As IntPtr, ByVal proc As IntPtr)
        _hooks(handle) = Marshal.GetDelegateForFunctionPointer(proc, GetType(HookProc))
        _context = SynchronizationContext.Current
        If _listener Is Nothing Then
            _listener = New Thread(AddressOf Listen) With {.IsBackground = True}
            _listener.Start()
        End If
    End Sub

    ' Removing the last hook ends the listener and waits for it, so the keys are free again when
    ' unhooking returns.
    Public Sub Uninstall(ByVal handle As IntPtr)
        _hooks.Remove(handle)
        If _hooks.Count > 0 Then Return
        Dim listener As Thread = _listener
        _listener = Nothing
        listener?.Join()
    End Sub

    Private Sub Listen()
        Dim display As IntPtr = XOpenDisplay(IntPtr.Zero)
        Dim root As IntPtr = XDefaultRootWindow(display)
        Dim keys As New Dictionary(Of Integer, Integer)
        For i As Integer = 0 To 9
            ' XK_F3 to XK_F12 are &HFFC0 to &HFFC9; VK_F3 to VK_F12 are &H72 to &H7B.
            Dim keycode As Integer = XKeysymToKeycode(display, New IntPtr(&HFFC0 + i))
            keys(keycode) = &H72 + i
            ' Grabbed alone and with Caps Lock and Num Lock, leaving other modifiers to the desktop.
            For Each modifiers As UInteger In {0UI, 2UI, 16UI, 18UI}
                XGrabKey(display, keycode, modifiers, root, 1, 1, 1)
            Next
        Next
        Dim xevent As IntPtr = Marshal.AllocHGlobal(192)
        Do While _listener Is Thread.CurrentThread
            ' Polled, not blocked in XNextEvent, so the thread can end when unhooked or at exit.
            If XPending(display) = 0 Then
                Thread.Sleep(20)
                Continue Do
            End If
            XNextEvent(display, xevent)
            ' A KeyPress (type 2) carries its keycode at offset 84 of the XKeyEvent.
            If Marshal.ReadInt32(xevent) = 2 Then
                _context.Post(AddressOf Deliver, keys(Marshal.ReadInt32(xevent, 84)))
            End If
        Loop
        ' Closing the connection releases its grabs.
        XCloseDisplay(display)
        Marshal.FreeHGlobal(xevent)
    End Sub

    Private Sub Deliver(ByVal vkCode As Object)
        Dim lParam As IntPtr = Marshal.AllocHGlobal(24)
        Marshal.WriteInt32(lParam, CInt(vkCode))
        Try
            ' Each hook passes the key on with CallNextHookEx, so the whole chain sees it.
            For Each hook As [Delegate] In New List(Of [Delegate])(_hooks.Values)
                hook.DynamicInvoke(0, New IntPtr(&H100), lParam)
            Next
        Finally
            Marshal.FreeHGlobal(lParam)
        End Try
    End Sub
End Module
