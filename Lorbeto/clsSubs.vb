''' <summary>
''' Sets the mouse cursor for background work, and back to default.
''' </summary>
Public Class clsSubs

    Public Sub BusyBGmouse()
        Cursor.Current = Cursors.AppStarting
    End Sub

    Public Sub NormalMouse()
        Cursor.Current = Cursors.Default
    End Sub

End Class
