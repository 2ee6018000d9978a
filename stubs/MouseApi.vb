' Stand-in for MouseApi, the system mouse. MoveCursor moves the real pointer (under X too); the
' button calls say on standard output which button did what.
Public Class MouseApi
    Public Shared Sub MoveCursor(ByVal dx As Integer, ByVal dy As Integer)
        Cursor.Position = New Drawing.Point(Cursor.Position.X + dx, Cursor.Position.Y + dy)
    End Sub

    Private Shared Sub Report(ByVal Button As String, ByVal Action As String)
        Console.WriteLine("Mouse: {0} button {1} at {2}", Button, Action, Cursor.Position)
    End Sub

    Public Shared Sub LeftButtonDown()
        Report("left", "down")
    End Sub
    Public Shared Sub LeftButtonUp()
        Report("left", "up")
    End Sub
    Public Shared Sub LeftButtonClick()
        Report("left", "click")
    End Sub
    Public Shared Sub RightButtonDown()
        Report("right", "down")
    End Sub
    Public Shared Sub RightButtonUp()
        Report("right", "up")
    End Sub
    Public Shared Sub RightButtonClick()
        Report("right", "click")
    End Sub
    Public Shared Sub MiddleButtonDown()
        Report("middle", "down")
    End Sub
    Public Shared Sub MiddleButtonUp()
        Report("middle", "up")
    End Sub
    Public Shared Sub MiddleButtonClick()
        Report("middle", "click")
    End Sub
End Class
