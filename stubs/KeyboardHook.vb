' Stand-in for KeyboardHook, a system-wide low-level keyboard hook. There is no system-wide keyboard
' here: the keys come from the program's own windows, through a message filter on key-down messages,
' including the keys that SendKeys sends, as a system hook sees them.
Imports System.Threading

Namespace KeyboardHook
    Public Class KeyboardHookClass
        Implements IMessageFilter

        Public Class KBHookEventArgs
            Inherits EventArgs
            Public KeyCode As Keys
            Public Alt, Ctrl, Shift As Boolean
            ''' <summary>Set True by a handler to swallow the key.</summary>
            Public hooked As Boolean
        End Class

        Public Event KeyPress(ByVal e As KBHookEventArgs)

        Private Context As SynchronizationContext
        Private Hooked As Boolean

        Public Sub HookKeyboard()
            Context = SynchronizationContext.Current
            If Not Hooked Then Application.AddMessageFilter(Me)
            Hooked = True
        End Sub

        Public Sub UnhookKeyboard()
            If Hooked Then Application.RemoveMessageFilter(Me)
            Hooked = False
        End Sub

        Public Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
            Const WM_KEYDOWN As Integer = &H100, WM_SYSKEYDOWN As Integer = &H104
            If m.Msg <> WM_KEYDOWN And m.Msg <> WM_SYSKEYDOWN Then Return False
            Dim e As New KBHookEventArgs
            e.KeyCode = CType(m.WParam.ToInt32 And &HFFFF, Keys)
            e.Alt = (Control.ModifierKeys And Keys.Alt) = Keys.Alt
            e.Ctrl = (Control.ModifierKeys And Keys.Control) = Keys.Control
            e.Shift = (Control.ModifierKeys And Keys.Shift) = Keys.Shift
            RaiseEvent KeyPress(e)
            Return e.hooked
        End Function

        Public Function NumLockOn() As Boolean
            Return Control.IsKeyLocked(Keys.NumLock)
        End Function

        Public Function CapsLockOn() As Boolean
            Return Control.IsKeyLocked(Keys.CapsLock)
        End Function

        Public Function IsChar(ByVal e As KBHookEventArgs) As Boolean
            Return GetChar(e) <> Nothing
        End Function

        ''' <summary>
        ''' The character the key types on a US layout, with Shift and Caps Lock; Nothing for keys
        ''' that type none or when Ctrl or Alt is held.
        ''' </summary>
        Public Function GetChar(ByVal e As KBHookEventArgs) As Char
            If e.Ctrl Or e.Alt Then Return Nothing
            Dim k As Keys = e.KeyCode
            If k >= Keys.A And k <= Keys.Z Then
                Dim c As Char = ChrW(k)
                If e.Shift = CapsLockOn() Then c = Char.ToLower(c)
                Return c
            End If
            Dim plain As String = Nothing, shifted As String = Nothing
            If k >= Keys.D0 And k <= Keys.D9 Then
                plain = "0123456789" : shifted = ")!@#$%^&*("
                Return If(e.Shift, shifted, plain).Chars(k - Keys.D0)
            End If
            If k >= Keys.NumPad0 And k <= Keys.NumPad9 Then Return ChrW(AscW("0"c) + k - Keys.NumPad0)
            Dim keyList As Keys() = {Keys.Space, Keys.OemPeriod, Keys.Oemcomma, Keys.OemQuestion, Keys.OemSemicolon, Keys.OemQuotes, Keys.OemMinus, Keys.Oemplus, Keys.OemOpenBrackets, Keys.OemCloseBrackets, Keys.OemPipe, Keys.Oemtilde}
            Dim i As Integer = Array.IndexOf(keyList, k)
            If i < 0 Then Return Nothing
            Return If(e.Shift, " >?:""_+{}|~", " .,/;'-=[]\`").Chars(i)
        End Function

        ''' <summary>
        ''' Types Text (SendKeys syntax, e.g. "{BS}") into the focused window of this program. Called
        ''' from a timer thread, so the keys are sent on the thread that hooked the keyboard.
        ''' </summary>
        Public Sub SendKeys(ByVal Text As String)
            If Context Is Nothing Then
                System.Windows.Forms.SendKeys.SendWait(Text)
            Else
                Context.Send(Sub(state) System.Windows.Forms.SendKeys.SendWait(Text), Nothing)
            End If
        End Sub
    End Class
End Namespace
