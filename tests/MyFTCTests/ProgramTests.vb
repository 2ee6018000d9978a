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
            Dim w As String = Program.Window(Path.GetFileNameWithoutExtension(user) & " - MyFTC")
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
            Assert.Equal("", Program.Window(" - MyFTC", 3))
            remote.Notify("nothing")
            remote.Notify("showhidemw")
            w = Program.Window(" - MyFTC")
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

    Shared Sub New()
        ChannelServices.RegisterChannel(New Tcp.TcpClientChannel(), False)
    End Sub
End Class
