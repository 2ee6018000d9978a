' Shared state for the whole program: the loaded user's phrase, hotkey and pronunciation tables,
' the speech voice, option flags, hotkey listeners, the abbreviation and word-prediction engine,
' and a remoting host. LoadSettings reads MyFTC.ini for the user file path and window bounds, and
' OpenUser then loads whatever path UserFile holds into these fields, so UserFile must be set
' first. InitHost publishes a Remote object on local TCP port 9999, and its Notification events
' toggle the main window or word prediction. The voice's stream events switch the main Speak
' button between Speak and Stop.
Imports System.Threading
Imports System.Runtime.Remoting
Imports System.Runtime.Remoting.Channels
Imports MyFTCRemote

Public Class Globals
    Public Shared aryPhrases As String(,)
    Public Shared aryHotkeys As String(,)
    Public Shared aryPronun As String(,)
    Public Shared MK As Mousekeys.Main
    ''' <summary>
    ''' Declared WithEvents so that Voice_StartStream and Voice_EndStream receive this voice's
    ''' stream events.
    ''' </summary>
    Public Shared WithEvents Voice As SpeechLib.SpVoice = New SpeechLib.SpVoiceClass
    Public Shared WithEvents ErrPro As System.Windows.Forms.ErrorProvider = New ErrorProvider

    Public Shared VoiceIndex As Int16
    Public Shared VoiceOutputIndex As Integer

    Public Shared ReadMode As Byte
    Public Shared StartMinimized As Boolean
    Public Shared MdiMaximized As Boolean
    Public Shared SpeakOnReturn As Boolean
    Public Shared AlwaysSave As Boolean

    ''' <summary>
    ''' OpenUser treats the value "CANCEL" as a request to load no user.
    ''' </summary>
    Public Shared UserFile As String = ""
    Public Shared PhrasesPath As String
    ''' <summary>
    ''' BaseDirectory ends in a path separator, so LoadSettings can append the ini file name
    ''' directly.
    ''' </summary>
    Public Shared Workingdir As String = System.AppDomain.CurrentDomain.BaseDirectory
    Public Shared WithEvents Remote As Remote

    Public Shared Reader As New Reading

    ''' <summary>
    ''' Each pressed event starts unsignalled and is paired with the listener of the same suffix.
    ''' </summary>
    Public Shared HotkeyPressedMW As New ManualResetEvent(False)
    Public Shared HotkeyListenerMW As MCLHotkey.GlobalHotkeyListener
    Public Shared HotkeyPressedWP As New ManualResetEvent(False)
    Public Shared HotkeyListenerWP As MCLHotkey.GlobalHotkeyListener
    Public Shared HotkeyPressedWPPos As New ManualResetEvent(False)
    Public Shared HotkeyListenerWPPos As MCLHotkey.GlobalHotkeyListener

    Public Shared Abbr As New Abbreviations()

    Public Shared SizePos As Rectangle


    ''' <summary>
    ''' While a stream plays, the Speak button reads Stop, and it returns to Speak when the stream
    ''' ends.
    ''' </summary>
    Private Shared Sub Voice_EndStream(ByVal StreamNumber As Integer, ByVal StreamPosition As Object) Handles Voice.EndStream
        Start.MainForm.btnSpeak.Text = "Speak"
    End Sub

    Private Shared Sub Voice_StartStream(ByVal StreamNumber As Integer, ByVal StreamPosition As Object) Handles Voice.StartStream
        Start.MainForm.btnSpeak.Text = "Stop"
    End Sub

    Public Shared Sub InitHost()
        Dim channelProps As New System.Collections.Hashtable
        ' rejectRemoteRequests makes the channel accept only connections from this machine.
        channelProps("port") = 9999
        channelProps("rejectRemoteRequests") = True
        Dim serverProvider As New BinaryServerFormatterSinkProvider()
        ' The Low filter level limits which types the binary formatter will deserialize from
        ' calls.
        serverProvider.TypeFilterLevel = System.Runtime.Serialization.Formatters.TypeFilterLevel.Low
        ChannelServices.RegisterChannel(New Tcp.TcpChannel(channelProps, Nothing, serverProvider), False)
        Remote = New Remote
        ' Marshal publishes this existing instance at the URI "Remote", so every client reaches
        ' the same object whose Notification events arrive here.
        RemotingServices.Marshal(Remote, "Remote", GetType(Remote))
    End Sub

    Private Shared Sub Remote_Notification(ByVal mEvent As String) Handles Remote.Notification
        ' Upper-casing makes the event names case-insensitive, and unknown names are ignored.
        Select Case mEvent.ToUpper
            Case "SHOWHIDEMW" : Start.MainForm.ToggleVisibility()
            Case "SHOWHIDEWP"
                Abbr.WordPredEnabled = Not Abbr.WordPredEnabled
                Start.MainForm.MainText.Focus()
        End Select
    End Sub

    ''' <summary>
    ''' Reads MyFTC.ini beside the exe as MainWindow.SaveSettings writes it: the user file to reopen
    ''' and the window bounds.
    ''' </summary>
    Public Shared Sub LoadSettings()
        Dim SettingsIni As New IniFile.IniFile(Workingdir & "MyFTC.ini", ","c, True)
        UserFile = SettingsIni.GetKey("General", "UserFile")
        ' The four keys map to Rectangle's x, y, width and height in that order.
        SizePos = New Rectangle(SettingsIni.GetKey("Window", "Left"), SettingsIni.GetKey("Window", "Top"), SettingsIni.GetKey("Window", "Width"), SettingsIni.GetKey("Window", "Height"))
    End Sub

    Public Shared Sub OpenUser()
        ' Clearing UserFile and returning leaves all loaded tables and settings unchanged.
        If UserFile = "CANCEL" Then UserFile = Nothing : Exit Sub

        ' User files separate values with '|', unlike the ',' used by MyFTC.ini.
        Dim userIni As New IniFile.IniFile(UserFile, "|"c, True)
        aryPhrases = userIni.GetCustomSection("Phrases")

        aryHotkeys = userIni.GetCustomSection("Hotkeys")

        VoiceIndex = userIni.GetKey("Voice", "Index")
        VoiceOutputIndex = userIni.GetKey("Voice", "Output")
        ' The stored indices pick from the voices and audio outputs installed on this machine.
        Voice.Voice = Voice.GetVoices.Item(VoiceIndex)
        Voice.AudioOutput = Voice.GetAudioOutputs.Item(VoiceOutputIndex)

        Voice.Volume = userIni.GetKey("Voice", "Volume")
        Voice.Rate = userIni.GetKey("Voice", "Rate")
        SpeakOnReturn = userIni.GetKey("Voice", "SpeakOnReturn")
        StartMinimized = userIni.GetKey("Options", "StartMinimized")
        MdiMaximized = userIni.GetKey("Options", "MdiMaximized")
        AlwaysSave = userIni.GetKey("Options", "AlwaysSave")

        Abbr.SetAbbr(userIni.GetCustomSection("Abbreviations"))

        Dim aryWords As String(,) = userIni.GetCustomSection("Word Prediction List")
        ' A user's words replace the last user's, which would otherwise be offered twice and saved
        ' into this user's file.
        Abbr.Words.Clear()
        For i As Integer = 0 To aryWords.GetUpperBound(0)
            ' Column 0 and column 1 of each row are passed together into a Word.
            Abbr.Words.AddInOrder(New Word(aryWords(i, 0), aryWords(i, 1)))
        Next

        ' FontStyle is stored as its integer flags, for example 3 gives Bold plus Italic.
        Abbr.WordPredSettings.Font = New Font(userIni.GetKey("Word Prediction Settings", "FontFamily"), CSng(userIni.GetKey("Word Prediction Settings", "FontSize")), CType(CInt(userIni.GetKey("Word Prediction Settings", "FontStyle")), FontStyle), GraphicsUnit.Point)
        ' Color.FromName returns an all-zero ARGB colour for a name it does not know.
        Abbr.WordPredSettings.ForeColor = Color.FromName(userIni.GetKey("Word Prediction Settings", "ForeColor"))
        Abbr.WordPredSettings.BackColor = Color.FromName(userIni.GetKey("Word Prediction Settings", "BackColor"))
        Abbr.WordPredSettings.NumOfWords = userIni.GetKey("Word Prediction Settings", "NumOfWords")

        ' Runs after the words and display settings above are in place.
        Abbr.ReloadWordPred()

        ' Pronunciations is an optional section, read only when the file has it.
        If userIni.ContainsSection("Pronunciations") Then aryPronun = userIni.GetCustomSection("Pronunciations")

        ' The last user's Mousekeys leaves the tray: a second tray icon kept the program from ending.
        If Not IsNothing(MK) Then MK.TrayIcon.Dispose()
        ' Arguments in order are enabled flag, maximum speed, acceleration and the key table.
        MK = New Mousekeys.Main( _
        userIni.GetKey("Mousekeys Settings", "Enabled"), _
        userIni.GetKey("Mousekeys Settings", "MaxSpeed"), _
        userIni.GetKey("Mousekeys Settings", "Acceleration"), _
        userIni.GetCustomSection("Mousekeys Keys") _
        )


    End Sub
End Class
