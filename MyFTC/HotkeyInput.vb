Namespace HotkeyInput
    ''' <summary>
    ''' The keys that can be hotkeys, shown by their descriptions in the Get Hotkey box.
    ''' </summary>
    Public Class HotkeyInput
        Public Class Key
            Private mKeyCode As Keys, mKeyDescription As String

            Public Sub New(ByVal KeyCode As Keys, ByVal KeyDescription As String)
                mKeyCode = KeyCode
                mKeyDescription = KeyDescription
            End Sub

            Public ReadOnly Property KeyCode() As Keys
                Get
                    Return mKeyCode
                End Get
            End Property

            Public ReadOnly Property KeyDescription() As String
                Get
                    Return mKeyDescription
                End Get
            End Property

            Public Overrides Function ToString() As String
                Return mKeyDescription
            End Function
        End Class

        ''' <summary>
        ''' Letters, digits, F1 to F12, the editing keys and the number pad.
        ''' </summary>
        Public Shared Function GetKeyList() As ArrayList
            Dim List As New ArrayList
            For k As Keys = Keys.A To Keys.Z
                List.Add(New Key(k, k.ToString))
            Next
            For k As Keys = Keys.D0 To Keys.D9
                List.Add(New Key(k, CStr(k - Keys.D0)))
            Next
            For k As Keys = Keys.F1 To Keys.F12
                List.Add(New Key(k, k.ToString))
            Next
            List.Add(New Key(Keys.Insert, "Insert"))
            List.Add(New Key(Keys.Delete, "Delete"))
            List.Add(New Key(Keys.Home, "Home"))
            List.Add(New Key(Keys.End, "End"))
            List.Add(New Key(Keys.PageUp, "Page Up"))
            List.Add(New Key(Keys.PageDown, "Page Down"))
            List.Add(New Key(Keys.Pause, "Pause"))
            For k As Keys = Keys.NumPad0 To Keys.NumPad9
                List.Add(New Key(k, "Num " & CStr(k - Keys.NumPad0)))
            Next
            List.Add(New Key(Keys.Multiply, "Num *"))
            List.Add(New Key(Keys.Add, "Num +"))
            List.Add(New Key(Keys.Subtract, "Num -"))
            List.Add(New Key(Keys.Divide, "Num /"))
            Return List
        End Function
    End Class
End Namespace
