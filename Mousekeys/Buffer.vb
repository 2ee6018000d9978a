Namespace Global.Microsoft.Win32.Keylocker
    ''' <summary>
    ''' Remembers the last direction key as its number-pad digit (8 up, 2 down, 4 left, 6 right, 7, 9,
    ''' 1, 3 diagonals), so a new direction restarts the acceleration.
    ''' </summary>
    Public Class Buffer
        Public Buffer As Byte
    End Class
End Namespace
