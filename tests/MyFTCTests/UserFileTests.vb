Imports MyFTC

''' <summary>File > New, Open, Save and Save As User, and the text windows.</summary>
<Collection("UI")>
Public Class UserFileTests
    <Fact>
    Public Sub NewUserWritesTheStarterAndEnablesTheWindow()
        Ui.Run(Sub()
                   Dim user As String = Path.Combine(Path.GetTempPath(), "new" & Guid.NewGuid().ToString("N").Substring(0, 6) & ".ftc")
                   Ui.Answer(FileName(user))
                   App.Window.mnuNew.PerformClick()
                   Assert.Equal(user, Globals.UserFile)
                   Assert.Contains("[Mousekeys Keys] (Custom Section)", File.ReadAllText(user))
                   Assert.True(App.Window.pnlMain.Enabled)
                   Assert.StartsWith(Path.GetFileNameWithoutExtension(user) & " - MyFTC", App.Window.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub OpenUserLoadsItAndCancelChangesNoSetting()
        Ui.Run(Sub()
                   Dim user As String = StarterCopy()
                   File.WriteAllText(user, File.ReadAllText(user).Replace("Rate=""0""", "Rate=""4"""))
                   Ui.Answer(FileName(user))
                   App.Window.mnuOpen.PerformClick()
                   Assert.Equal(4, Globals.Voice.Rate)
                   ' The words replace the last user's: each is offered once.
                   Assert.Single(Globals.Abbr.Words.FindAll(Function(word) word.Word = "the"))
                   Assert.StartsWith(Path.GetFileNameWithoutExtension(user) & " - MyFTC", App.Window.Text)
                   ' Cancel keeps the user that is open.
                   Ui.Answer(Press("Cancel"))
                   App.Window.mnuOpen.PerformClick()
                   Assert.Equal(4, Globals.Voice.Rate)
                   Assert.Equal(user, Globals.UserFile)
               End Sub)
    End Sub

    <Fact>
    Public Sub SaveUserAsKeepsEverySettingForTheNextOpen()
        Ui.Run(Sub()
                   Dim w As MainWindow = App.Window
                   Globals.aryPhrases = New String(,) {{"Food\", "Tea please."}, {"", "Hi."}}
                   Globals.aryHotkeys(0, 0) = "119"
                   Globals.Voice.Volume = 55
                   Globals.AlwaysSave = True
                   Globals.Abbr.Abbr("gm ") = "good morning "
                   Globals.Abbr.Words.AddInOrder(New Word("zebra", 7))
                   Globals.aryPronun = New String(,) {{"Dr", "doctor"}}
                   Globals.MK.intMaxSpeed = 17
                   Dim family As String = Globals.Abbr.WordPredSettings.Font.FontFamily.Name
                   Dim user As String = Path.Combine(Path.GetTempPath(), "saved" & Guid.NewGuid().ToString("N").Substring(0, 6) & ".ftc")
                   Ui.Answer(FileName(user))
                   w.mnuSaveUserAs.PerformClick()

                   Dim ini As New IniFile.IniFile(user, "|"c)
                   Assert.Equal("Tea please.", CType(ini.GetCustomSection("Phrases"), String(,))(0, 1))
                   Assert.Equal("119", CType(ini.GetCustomSection("Hotkeys"), String(,))(0, 0))
                   Assert.Equal("55", ini.GetKey("Voice", "Volume"))
                   Assert.Equal("True", ini.GetKey("Options", "AlwaysSave"))
                   Assert.Equal(family, ini.GetKey("Word Prediction Settings", "FontFamily"))
                   Assert.Equal("17", ini.GetKey("Mousekeys Settings", "MaxSpeed"))

                   Globals.Abbr.Abbr.Clear()
                   Globals.UserFile = user
                   Globals.OpenUser()
                   Assert.Equal("good morning ", Globals.Abbr.Abbr("gm "))
                   Assert.Equal(7, Globals.Abbr.Words.FindWord("zebra").Frequency)
                   Assert.Equal("doctor", Globals.aryPronun(0, 1))
                   Assert.Equal(17, Globals.MK.intMaxSpeed)
                   Assert.Equal(family, Globals.Abbr.WordPredSettings.Font.FontFamily.Name)

                   ' With no pronunciations left, Save User removes the section.
                   Globals.aryPronun = Nothing
                   w.mnuSave.PerformClick()
                   Assert.False(New IniFile.IniFile(user, "|"c).ContainsSection("Pronunciations"))
               End Sub)
    End Sub

    <Fact>
    Public Sub TextWindowsOpenSaveAndSaveAs()
        Ui.Run(Sub()
                   Dim w As MainWindow = App.Window
                   Dim count As Integer = w.MdiChildren.Length
                   w.mnuNewWindow.PerformClick()
                   Assert.Equal(count + 1, w.MdiChildren.Length)

                   Dim text As String = Path.Combine(Path.GetTempPath(), "t" & Guid.NewGuid().ToString("N").Substring(0, 6) & ".txt")
                   File.WriteAllText(text, "first line")
                   Ui.Answer(FileName(text))
                   w.mnuOpenText.PerformClick()
                   Assert.Equal(Path.GetFileName(text), w.ActiveMdiChild.Text)
                   Assert.Equal("first line", w.MainText.Text)

                   w.MainText.Text = "changed"
                   w.mnuSaveText.PerformClick()
                   Assert.Equal("changed", File.ReadAllText(text))

                   Dim other As String = Path.ChangeExtension(text, ".2.txt")
                   Ui.Answer(FileName(other))
                   w.mnuSaveTextAs.PerformClick()
                   Assert.Equal("changed", File.ReadAllText(other))
                   Assert.Equal(Path.GetFileName(other), w.ActiveMdiChild.Text)
               End Sub)
    End Sub
End Class
