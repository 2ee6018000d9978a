Partial Public Class Start : Inherits System.Windows.Forms.Form
    Friend Shared WithEvents MainForm As MainWindow
    Private Shared SplashForm As New Splash(False)
    Public Sub New() 'Executes when the form first loads
        MyBase.New()

        Application.EnableVisualStyles()
        SplashForm.Show()
        Application.DoEvents() 'Repaints the forms. Important, otherwise it would only paint once everything has loaded.

        InitHost()
        Me.ShowInTaskbar = False
        Me.WindowState = FormWindowState.Minimized

        Voice.Speak("")
        ' Allows alert-priority speech to interrupt at the next phoneme instead of waiting for a
        ' word boundary.
        Voice.AlertBoundary = SpeechLib.SpeechVoiceEvents.SVEPhoneme

        'Loads the settings if it exists
        If System.IO.File.Exists("MyFTC.ini") Then
            LoadSettings()
            ' A missing profile clears UserFile so no later step points at a file that is gone.
            If System.IO.File.Exists(UserFile) Then OpenUser() Else UserFile = ""
        End If

        ' Created only after the settings load so StartMinimized and SizePos hold the saved
        ' values.
        MainForm = New MainWindow(StartMinimized) 'Creates a new instance of the window
        If Not SizePos.IsEmpty Then MainForm.Bounds = SizePos 'Setting Window size and position (none on a first run)

        'Allows the form's events to be called from within a callback (this is so the abbreviations can actually be inserted. If not allowed the Hotkey callback invokes the form the form's events to run and they do, but the insertion happens before the forms thread catches up so it gets inserted out of order)
        System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls = False

        'Starts the hotkey waiting callback
        MainForm.HotkeyMW.HotkeyWaitCallback(HotkeyPressedMW, False) 'Starts waiting on the hotkey and calls HotkeyPressed when one is pressed
        MainForm.HotkeyWP.HotkeyWaitCallback(HotkeyPressedWP, False)
        MainForm.HotKeyWPPos.HotkeyWaitCallback(HotkeyPressedWPPos, False)
        If Not IsNothing(Abbr.WPWin) Then Abbr.WordPredEnabled = False
        Abbr.SetWPPos = False
        SplashForm.Close()
    End Sub

    Private Sub Start_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated 'Run when form is first focused.
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Closing MainWindow ends the whole program, though this hidden form is still open.
    ''' </summary>
    Public Shared Sub MainForm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MainForm.Closed
        End
    End Sub
End Class
