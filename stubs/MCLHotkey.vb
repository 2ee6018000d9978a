' Stand-in for MCLHotkey, system-wide hotkeys. There is no system-wide keyboard here: a registered
' hotkey is seen in the key-down messages of the program's own windows (a message filter).
Imports System.ComponentModel
Imports System.Threading

Namespace MCLHotkey
    ''' <summary>
    ''' One registered hotkey: its key with the modifier mask Shift 1, Ctrl 2, Alt 4, Win 8. Pressing
    ''' it sets Pressed and swallows the key. Dispose unregisters it.
    ''' </summary>
    Public Class GlobalHotkeyListener
        Implements IMessageFilter, IDisposable

        Private ReadOnly KeyCode As Keys, Modifiers As Integer
        Private ReadOnly Pressed As ManualResetEvent
        Private Shared WinDown As Boolean

        Public Sub New(ByVal KeyCode As Keys, ByVal Modifiers As Integer, ByVal Pressed As ManualResetEvent)
            Me.KeyCode = KeyCode
            Me.Modifiers = Modifiers
            Me.Pressed = Pressed
            Application.AddMessageFilter(Me)
        End Sub

        Public Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
            Const WM_KEYDOWN As Integer = &H100, WM_KEYUP As Integer = &H101, WM_SYSKEYDOWN As Integer = &H104
            Dim k As Keys = CType(m.WParam.ToInt32 And &HFFFF, Keys)
            If (k = Keys.LWin Or k = Keys.RWin) And (m.Msg = WM_KEYDOWN Or m.Msg = WM_KEYUP) Then WinDown = (m.Msg = WM_KEYDOWN)
            If (m.Msg <> WM_KEYDOWN And m.Msg <> WM_SYSKEYDOWN) OrElse k <> KeyCode Then Return False
            Dim mask As Integer = 0
            If (Control.ModifierKeys And Keys.Shift) = Keys.Shift Then mask += 1
            If (Control.ModifierKeys And Keys.Control) = Keys.Control Then mask += 2
            If (Control.ModifierKeys And Keys.Alt) = Keys.Alt Then mask += 4
            If WinDown Then mask += 8
            If mask <> Modifiers Then Return False
            Pressed.Set()
            Return True
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Application.RemoveMessageFilter(Me)
        End Sub
    End Class

    ''' <summary>
    ''' Raises HotkeyPressed on the UI thread each time the event handed to HotkeyWaitCallback is set.
    ''' </summary>
    Public Class SystemWideHotkeyComponent
        Inherits Component

        Public Property Altkey As Boolean
        Public Property ControlKey As Boolean
        Public Property ShiftKey As Boolean
        Public Property WinKey As Boolean
        Public Property HotKey As Keys

        Public Event HotkeyPressed(ByVal sender As Object, ByVal e As EventArgs)

        Public Sub New(ByVal Container As IContainer)
            Container.Add(Me)
        End Sub

        Public Sub HotkeyWaitCallback(ByVal Pressed As ManualResetEvent, ByVal ExecuteOnlyOnce As Boolean)
            Dim context As SynchronizationContext = SynchronizationContext.Current
            ' One waiting thread, so that each press is raised once.
            Dim waiter As New Thread(Sub()
                                         Do
                                             Pressed.WaitOne()
                                             Pressed.Reset()
                                             If context Is Nothing Then
                                                 RaiseEvent HotkeyPressed(Me, EventArgs.Empty)
                                             Else
                                                 context.Post(Sub(s) RaiseEvent HotkeyPressed(Me, EventArgs.Empty), Nothing)
                                             End If
                                         Loop Until ExecuteOnlyOnce
                                     End Sub)
            waiter.IsBackground = True
            waiter.Start()
        End Sub
    End Class
End Namespace
