Imports System.Runtime.InteropServices

''' <summary>
''' What a desktop does to a program's windows, for tests that run yEdit2.exe itself: finds a window
''' by its title, closes it as a window manager does (WM_DELETE_WINDOW), and clicks inside it.
''' </summary>
Friend Module X11

    Private Const Lib11 As String = "libX11.so.6"
    <DllImport(Lib11)> Private Function XOpenDisplay(ByVal Name As IntPtr) As IntPtr
    End Function
    <DllImport(Lib11)> Private Function XDefaultRootWindow(ByVal Display As IntPtr) As IntPtr
    End Function
    <DllImport(Lib11)> Private Function XQueryTree(ByVal Display As IntPtr, ByVal Window As IntPtr, ByRef Root As IntPtr, ByRef Parent As IntPtr, ByRef Children As IntPtr, ByRef Count As Integer) As Integer
    End Function
    <DllImport(Lib11)> Private Function XFetchName(ByVal Display As IntPtr, ByVal Window As IntPtr, ByRef Name As IntPtr) As Integer
    End Function
    <DllImport(Lib11)> Private Function XGetGeometry(ByVal Display As IntPtr, ByVal Window As IntPtr, ByRef Root As IntPtr, ByRef X As Integer, ByRef Y As Integer, ByRef Width As Integer, ByRef Height As Integer, ByRef Border As Integer, ByRef Depth As Integer) As Integer
    End Function
    <DllImport(Lib11)> Private Function XInternAtom(ByVal Display As IntPtr, ByVal Name As String, ByVal OnlyIfExists As Boolean) As IntPtr
    End Function
    <DllImport(Lib11)> Private Function XSendEvent(ByVal Display As IntPtr, ByVal Window As IntPtr, ByVal Propagate As Boolean, ByVal Mask As IntPtr, ByVal XEvent() As Long) As Integer
    End Function
    <DllImport(Lib11)> Private Function XFlush(ByVal Display As IntPtr) As Integer
    End Function

    Private Display As IntPtr = XOpenDisplay(IntPtr.Zero)

    Private Function Children(ByVal Window As IntPtr) As IntPtr()
        Dim Root, Parent, List As IntPtr, Count As Integer
        XQueryTree(Display, Window, Root, Parent, List, Count)
        Dim Found(Count - 1) As IntPtr
        If Count > 0 Then Marshal.Copy(List, Found, 0, Count)
        Return Found
    End Function

    ''' <summary>
    ''' The top-level window with this title; IntPtr.Zero until there is one.
    ''' </summary>
    Function FindWindow(ByVal Title As String) As IntPtr
        For Each Window As IntPtr In Children(XDefaultRootWindow(Display))
            Dim Name As IntPtr
            If XFetchName(Display, Window, Name) <> 0 AndAlso Marshal.PtrToStringAnsi(Name) = Title Then Return Window
        Next
        Return IntPtr.Zero
    End Function

    Sub CloseWindow(ByVal Window As IntPtr)
        Send(Window, 0, 33, 0, 0, Display.ToInt64, Window.ToInt64, XInternAtom(Display, "WM_PROTOCOLS", False).ToInt64, 32, XInternAtom(Display, "WM_DELETE_WINDOW", False).ToInt64, 0)
    End Sub

    ''' <summary>
    ''' Clicks the middle of the innermost window below Window that has this size: a button's.
    ''' </summary>
    Sub Click(ByVal Window As IntPtr, ByVal Width As Integer, ByVal Height As Integer)
        Dim Target As IntPtr = FindChild(Window, Width, Height)
        Dim Middle As Long = Width \ 2 Or (CLng(Height \ 2) << 32)
        For Each Press As Long In {4, 5}
            Send(Target, If(Press = 4, 4, 8), Press, 0, 1, Display.ToInt64, Target.ToInt64, XDefaultRootWindow(Display).ToInt64, 0, 0, Middle, 0, If(Press = 4, 0, 256) Or (1L << 32), 1)
        Next
    End Sub

    Private Function FindChild(ByVal Window As IntPtr, ByVal Width As Integer, ByVal Height As Integer) As IntPtr
        For Each Child As IntPtr In Children(Window)
            Dim Found As IntPtr = FindChild(Child, Width, Height)
            If Found <> IntPtr.Zero Then Return Found
            Dim Root As IntPtr, X, Y, W, H, Border, Depth As Integer
            XGetGeometry(Display, Child, Root, X, Y, W, H, Border, Depth)
            If W = Width AndAlso H = Height Then Return Child
        Next
        Return IntPtr.Zero
    End Function

    ''' <summary>
    ''' Sends an X event given as the 64-bit words of its structure.
    ''' </summary>
    Private Sub Send(ByVal Window As IntPtr, ByVal Mask As Long, ByVal ParamArray Words() As Long)
        Dim XEvent(23) As Long
        Words.CopyTo(XEvent, 0)
        XSendEvent(Display, Window, False, New IntPtr(Mask), XEvent)
        XFlush(Display)
    End Sub

End Module
