Imports KeyboardHook.KeyboardHookClass
Imports System.Windows.Forms
Imports KeyboardHook
Imports System.Timers
Module Keyboard
    Private WithEvents KBH As New KeyboardHookClass
    Private Sub KBH_KeyPress(ByVal e As KBHookEventArgs) Handles KBH.KeyPress
        Dim Abbr As String = Nothing
        Dim c As Char
        If e.KeyCode >= Keys.D1 And e.KeyCode <= Keys.D4 And Globals.Abbr.SetWPPos Then
            Select Case e.KeyCode
                Case Keys.D1
                    Globals.Abbr.WordPredPosition = WordsWindow.Position.TopLeft
                Case Keys.D2
                    Globals.Abbr.WordPredPosition = WordsWindow.Position.TopRight
                Case Keys.D3
                    Globals.Abbr.WordPredPosition = WordsWindow.Position.BottomLeft
                Case Keys.D4
                    Globals.Abbr.WordPredPosition = WordsWindow.Position.BottomRight
                Case Else
                    GoTo MousekeysKeys
            End Select
            e.hooked = True
            Exit Sub
        End If
MousekeysKeys:
        If e.KeyCode = Globals.MK.aryHotkeys(15, 4) And Globals.MK.Enabled = True And e.Alt = Globals.MK.aryHotkeys(15, 0) And e.Ctrl = Globals.MK.aryHotkeys(15, 1) And e.Shift = Globals.MK.aryHotkeys(15, 2) Then
            ' Toggle hotkeys.
            If Globals.MK.aryHotkeys(15, 4) <> Keys.NumLock Then
                Globals.MK.HKEnabled = Not Globals.MK.HKEnabled
            Else
                Globals.MK.HKEnabled = KBH.NumLockOn()
            End If
            If Globals.MK.HKEnabled = True Then
                Globals.MK.mnuToggle.Text = "Dis&able"
            Else
                Globals.MK.mnuToggle.Text = "En&able"
            End If
            If Globals.MK.LButtonDown = True Then
                Globals.MK.LButtonDown = False
                MouseApi.LeftButtonUp()
            End If
            If Globals.MK.RButtonDown = True Then
                Globals.MK.RButtonDown = False
                MouseApi.RightButtonUp()
            End If
            If Globals.MK.MButtonDown = True Then
                Globals.MK.MButtonDown = False
                MouseApi.MiddleButtonUp()
            End If
            Globals.MK.SetIcon()
            If Globals.MK.aryHotkeys(15, 4) <> Keys.NumLock Then
                e.hooked = True
                Exit Sub
            End If
        End If
        If Globals.MK.HKEnabled = True And Globals.MK.Enabled = True Then
            Select Case e.KeyCode
                Case Is = Globals.MK.aryHotkeys(0, 4)
                    MouseApi.MoveCursor(0, -1 * Globals.MK.GetSpeed((Not Globals.MK.KeyBuffer.Buffer = 8)))
                    Globals.MK.KeyBuffer.Buffer = 8
                Case Is = Globals.MK.aryHotkeys(1, 4)
                    MouseApi.MoveCursor(0, Globals.MK.GetSpeed((Not Globals.MK.KeyBuffer.Buffer = 2)))
                    Globals.MK.KeyBuffer.Buffer = 2
                Case Is = Globals.MK.aryHotkeys(2, 4)
                    MouseApi.MoveCursor(-1 * Globals.MK.GetSpeed((Not Globals.MK.KeyBuffer.Buffer = 4)), 0)
                    Globals.MK.KeyBuffer.Buffer = 4
                Case Is = Globals.MK.aryHotkeys(3, 4)
                    MouseApi.MoveCursor(Globals.MK.GetSpeed((Not Globals.MK.KeyBuffer.Buffer = 6)), 0)
                    Globals.MK.KeyBuffer.Buffer = 6
                Case Is = Globals.MK.aryHotkeys(4, 4)
                    MouseApi.MoveCursor(-1 * Globals.MK.GetSpeed((Not Globals.MK.KeyBuffer.Buffer = 7)), -1 * Globals.MK.GetSpeed((Not Globals.MK.KeyBuffer.Buffer = 7)))
                    Globals.MK.KeyBuffer.Buffer = 7
                Case Is = Globals.MK.aryHotkeys(5, 4)
                    MouseApi.MoveCursor(Globals.MK.GetSpeed((Not Globals.MK.KeyBuffer.Buffer = 9)), -1 * Globals.MK.GetSpeed((Not Globals.MK.KeyBuffer.Buffer = 9)))
                    Globals.MK.KeyBuffer.Buffer = 9
                Case Is = Globals.MK.aryHotkeys(6, 4)
                    MouseApi.MoveCursor(-1 * Globals.MK.GetSpeed((Not Globals.MK.KeyBuffer.Buffer = 1)), Globals.MK.GetSpeed((Not Globals.MK.KeyBuffer.Buffer = 1)))
                    Globals.MK.KeyBuffer.Buffer = 1
                Case Is = Globals.MK.aryHotkeys(7, 4)
                    MouseApi.MoveCursor(Globals.MK.GetSpeed((Not Globals.MK.KeyBuffer.Buffer = 3)), Globals.MK.GetSpeed((Not Globals.MK.KeyBuffer.Buffer = 3)))
                    Globals.MK.KeyBuffer.Buffer = 3
                Case Is = Globals.MK.aryHotkeys(8, 4)
                    Globals.MK.LButton = Not Globals.MK.LButton
                    Globals.MK.SetIcon()
                Case Is = Globals.MK.aryHotkeys(9, 4)
                    Globals.MK.RButton = Not Globals.MK.RButton
                    Globals.MK.SetIcon()
                Case Is = Globals.MK.aryHotkeys(10, 4)
                    Globals.MK.MButton = Not Globals.MK.MButton
                    Globals.MK.SetIcon()
                Case Is = Globals.MK.aryHotkeys(11, 4)
                    ' Mouse click.
                    If Globals.MK.LButton = True Then
                        MouseApi.LeftButtonClick()
                    End If
                    If Globals.MK.RButton = True Then
                        MouseApi.RightButtonClick()
                    End If
                    If Globals.MK.MButton = True Then
                        MouseApi.MiddleButtonClick()
                    End If
                Case Is = Globals.MK.aryHotkeys(12, 4)
                    ' Mouse down.
                    If Globals.MK.LButton = True And Globals.MK.LButtonDown = False Then
                        MouseApi.LeftButtonDown()
                        Globals.MK.LButtonDown = True
                    End If
                    If Globals.MK.RButton = True And Globals.MK.RButtonDown = False Then
                        MouseApi.RightButtonDown()
                        Globals.MK.RButtonDown = True
                    End If
                    If Globals.MK.MButton = True And Globals.MK.MButtonDown = False Then
                        MouseApi.MiddleButtonDown()
                        Globals.MK.MButtonDown = True
                    End If
                    Globals.MK.SetIcon()
                Case Is = Globals.MK.aryHotkeys(13, 4)
                    ' Mouse up.
                    If Globals.MK.LButton = True And Globals.MK.LButtonDown = True Then
                        MouseApi.LeftButtonUp()
                        Globals.MK.LButtonDown = False
                    End If
                    If Globals.MK.RButton = True And Globals.MK.RButtonDown = True Then
                        MouseApi.RightButtonUp()
                        Globals.MK.RButtonDown = False
                    End If
                    If Globals.MK.MButton = True And Globals.MK.MButtonDown = True Then
                        MouseApi.MiddleButtonUp()
                        Globals.MK.MButtonDown = False
                    End If
                    Globals.MK.SetIcon()
                Case Is = Globals.MK.aryHotkeys(14, 4)
                    ' Double click.
                    If Globals.MK.LButton = True Then
                        MouseApi.LeftButtonDown()
                        MouseApi.LeftButtonUp()
                        MouseApi.LeftButtonDown()
                        MouseApi.LeftButtonUp()
                    End If
                    If Globals.MK.RButton = True Then
                        MouseApi.RightButtonDown()
                        MouseApi.RightButtonUp()
                        MouseApi.RightButtonDown()
                        MouseApi.RightButtonUp()
                    End If
                    If Globals.MK.MButton = True Then
                        MouseApi.MiddleButtonDown()
                        MouseApi.MiddleButtonUp()
                        MouseApi.MiddleButtonDown()
                        MouseApi.MiddleButtonUp()
                    End If
                Case Else
                    GoTo TypedKeys
            End Select
            e.hooked = True
            Exit Sub
        End If
TypedKeys:
        If KBH.IsChar(e) Then
            c = KBH.GetChar(e)
            Globals.Abbr.AddChar(c)
            Abbr = Globals.Abbr.CheckAbbr()
            If c = " "c Then Globals.Abbr.ClearBuffer(False)
            If Globals.Abbr.LargeBuffer.Length > 1 AndAlso Globals.Abbr.LargeBuffer(Globals.Abbr.LargeBuffer.Length - 2) = " "c Then
                Select Case c
                    Case "."c
                        Abbr = "{BS}{BS}.  "
                    Case "?"c
                        Abbr = "{BS}{BS}?  "
                    Case "!"c
                        Abbr = "{BS}{BS}!  "
                    Case ","c
                        Abbr = "{BS}{BS}, "
                    Case ";"c
                        Abbr = "{BS}{BS}; "
                    Case ":"c
                        Abbr = "{BS}{BS}: "
                    Case ")"c
                        Abbr = "{BS}{BS}) "
                End Select
            End If
        ElseIf e.KeyCode = Keys.Back Then
            Globals.Abbr.BSBuffer()
        ElseIf Not e.KeyCode = Keys.LControlKey And Not e.KeyCode = Keys.RControlKey And Not e.KeyCode = Keys.CapsLock Then
            Globals.Abbr.ClearBuffer(True)
        End If
        If Not IsNothing(Abbr) Then
            Keyboard.Abbr = Abbr
            AbbrTimer.Start()
        End If
    End Sub
    Public Sub HookKeyboard()
        AbbrTimer.AutoReset = False
        Keyboard.KBH.HookKeyboard()
    End Sub
    Public Sub UnHookKeyboard()
        Keyboard.KBH.UnhookKeyboard()
    End Sub
    Public Function CapsLockOn() As Boolean
        Return Keyboard.KBH.CapsLockOn
    End Function
    Private WithEvents AbbrTimer As New Timers.Timer(200)
    Private Abbr As String
    Private Sub AbbrTimer_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles AbbrTimer.Elapsed
        KBH.SendKeys(Abbr)
        Abbr = Nothing
    End Sub
End Module
