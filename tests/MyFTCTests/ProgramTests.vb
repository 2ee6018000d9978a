Imports System.Runtime.Remoting.Channels

''' <summary>
''' The jobs that run through Start (the splash, the remoting host, the speech events): MyFTC.exe
''' itself, typed into with xdotool.
''' </summary>
<Collection("Program")>
Public Class ProgramTests
    <Fact>
    Public Sub StartReopensUserSpeaksAnswersRemoteAndExitSaves()
        Dim user As String = StarterCopy()
        Using app As New Program(Ini(user, 30, 40, 640, 480))
            Dim title As String = Path.GetFileNameWithoutExtension(user) & " - MyFTC"
            Dim w As String = Program.Window(title)
            Assert.NotEqual("", w)
            Dim geometry As String = Program.Xdo("getwindowgeometry " & w)
            Assert.True(geometry.Contains("Geometry: 632x453"), geometry)

            ' Speak hotkey (F9 in the starter user) with the user's pronunciation applied.
            Program.Click(w, 300, 350)
            Program.Type(w, "MyFTC ok")
            Program.Keys(w, "F9")
            Assert.True(app.WaitFor("my F T C ok"), app.Output)

            ' Another program hides and shows the window through the remoting host.
            Dim remote As MyFTCRemote.Remote = Activator.GetObject(GetType(MyFTCRemote.Remote), "tcp://localhost:9999/Remote")
            remote.Notify("SHOWHIDEMW")
            Assert.Equal("", Program.Window(title, 3))
            remote.Notify("nothing")
            remote.Notify("showhidemw")
            w = Program.Window(title)
            Assert.NotEqual("", w)

            ' Exit: the Save User Settings dialog's Yes saves the user and MyFTC.ini is written.
            Program.Keys(w, "alt+F4")
            Dim dlg As String = Program.Window("Save User Settings")
            Program.Keys(dlg, "Return")
            Assert.True(app.Proc.WaitForExit(15000))
            Dim written As New IniFile.IniFile(Path.Combine(Program.Folder, "MyFTC.ini"), ","c)
            Assert.Equal(user, written.GetKey("General", "UserFile"))
            Assert.Equal("640", written.GetKey("Window", "Width"))
            Assert.Contains("SpeakOnReturn", File.ReadAllText(user))
        End Using
    End Sub

    <Fact>
    Public Sub FirstRunNewUserTypingTextFileAboutAndExitWithoutSaving()
        Dim user As String = Path.Combine(Path.GetTempPath(), "first" & Guid.NewGuid().ToString("N").Substring(0, 6) & ".ftc")
        Dim text As String = Path.ChangeExtension(user, ".txt")
        Using app As New Program(Nothing)
            Dim w As String = Program.Window("^MyFTC$")
            Assert.NotEqual("", w)
            Program.Keys(w, "ctrl+n")
            Dim dlg As String = Program.Window("New User")
            Program.Type(dlg, user)
            Program.Keys(dlg, "Return")
            w = Program.Window(Path.GetFileNameWithoutExtension(user) & " - MyFTC")
            Assert.NotEqual("", w)

            ' The keyboard hook expands an abbreviation and fixes the space before a full stop.
            Program.Click(w, 300, 350)
            Program.Type(w, "hi btw ")
            Threading.Thread.Sleep(800)
            Program.Type(w, "ok .")
            Threading.Thread.Sleep(800)
            Program.Keys(w, "ctrl+shift+s")
            dlg = Program.Window("Save Text File As")
            Program.Type(dlg, text)
            Program.Keys(dlg, "Return")
            Assert.NotEqual("", Program.Window(Path.GetFileName(text)))
            Assert.Equal("hi by the way ok.  ", File.ReadAllText(text))

            ' Help > About shows the splash as an about box; Esc closes it.
            Program.Keys(w, "alt+h", "a")
            Assert.NotEqual("", Program.Window("1.0.0.Beta"))
            Program.Xdo("key Escape")
            Threading.Thread.Sleep(500)
            Assert.Equal("", Program.Window("1.0.0.Beta", 1))

            ' Exit, answering No: the user file stays as New User wrote it.
            Dim written As Date = File.GetLastWriteTime(user)
            Program.Keys(w, "alt+F4")
            Program.Keys(Program.Window("Save User Settings"), "alt+n")
            Assert.True(app.Proc.WaitForExit(15000))
            Assert.Equal(written, File.GetLastWriteTime(user))
        End Using
    End Sub

    <Fact>
    Public Sub SpeakOnReturnTextAndWaveFilesWordPredictionInvalidXmlAndShowHide()
        Dim user As String = StarterCopy()
        File.WriteAllText(user, File.ReadAllText(user).Replace("SpeakOnReturn=""False""", "SpeakOnReturn=""True"""))
        Dim saved As String = Path.ChangeExtension(user, ".txt"), wave As String = Path.ChangeExtension(user, ".wav")
        Using app As New Program(Ini(user, 30, 40, 640, 480))
            Dim title As String = Path.GetFileNameWithoutExtension(user) & " - MyFTC"
            Dim w As String = Program.Window(title)
            Program.Click(w, 300, 350)
            ' Speak on Return speaks the line just ended.
            Program.Type(w, "one")
            Program.Keys(w, "Return")
            Program.Type(w, "two")
            Program.Keys(w, "Return")
            Assert.True(app.WaitFor("two"), app.Output)
            Assert.Equal(1, Text.RegularExpressions.Regex.Matches(app.Output, "one").Count)
            Program.Keys(w, "ctrl+shift+s")
            Dim dlg As String = Program.Window("Save Text File As")
            Program.Type(dlg, saved)
            Program.Keys(dlg, "Return")
            Assert.NotEqual("", Program.Window(Path.GetFileName(saved)))

            ' File > Speak To Wave File (clicked: under Mono a menu's access key also reaches the
            ' text) writes the text as speech.
            Program.Click(w, 35, 12)
            Program.Click(w, 90, 177)
            dlg = Program.Window("Save Text File As")
            Program.Type(dlg, wave)
            Program.Keys(dlg, "Return")
            Dim until As Date = Now.AddSeconds(15)
            Do While Not (File.Exists(wave) AndAlso New FileInfo(wave).Length > 10000) AndAlso Now < until
                Threading.Thread.Sleep(200)
            Loop
            Assert.True(File.Exists(wave) AndAlso New FileInfo(wave).Length > 10000)

            ' Toggle Word Prediction, then a digit picks a suggestion in the typed case; Set WP
            ' Position, then 4, sends the suggestions to the bottom right corner.
            Program.Keys(w, "ctrl+alt+w")
            Program.Type(w, "Th")
            Threading.Thread.Sleep(500)
            Program.Type(w, "1")
            Threading.Thread.Sleep(800)
            Program.Keys(w, "ctrl+alt+p", "4")
            Dim screen As String() = Program.Xdo("getdisplaygeometry").Split(" "c)
            Dim corner As Boolean = False
            For Each id As String In Program.Xdo("search --onlyvisible --name ^$").Split(ControlChars.Lf)
                Dim at As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(Program.Xdo("getwindowgeometry " & id), "Position: (\d+),(\d+)")
                If at.Success AndAlso CInt(at.Groups(1).Value) > CInt(screen(0)) \ 2 AndAlso CInt(at.Groups(2).Value) > CInt(screen(1)) \ 2 Then corner = True
            Next
            Assert.True(corner)
            Program.Keys(w, "ctrl+shift+s")
            Threading.Thread.Sleep(500)
            Assert.Equal("one" & vbLf & "two" & vbLf & "The ", File.ReadAllText(saved))

            ' Malformed markup is reported, then the Show/Hide hotkey hides the window.
            Program.Type(w, "<b")
            Program.Keys(w, "F9")
            Program.Keys(Program.Window("Speak Error"), "Return")
            Program.Keys(w, "ctrl+alt+h")
            Assert.Equal("", Program.Window(title, 3))
        End Using
    End Sub

    Shared Sub New()
        ChannelServices.RegisterChannel(New Tcp.TcpClientChannel(), False)
    End Sub
End Class
