Imports MyFTC

''' <summary>Read mode, the phrases list, Clear, options and help in the main window.</summary>
<Collection("UI")>
Public Class MainWindowTests
    <Fact>
    Public Sub ReadModeUnitsButtonsAndKeys()
        Ui.Run(Sub()
                   Dim w As MainWindow = App.Window
                   w.mnuNewWindow.PerformClick()
                   w.MainText.Text = "one two|three four"
                   w.MainText.Select(0, 0)
                   w.chkReadMode.Checked = True
                   Assert.Equal("one two|three four", w.MainText.SelectedText)
                   App.KeyDown(Keys.D2)
                   Assert.Equal("one", w.MainText.SelectedText)
                   App.KeyDown(Keys.Right)
                   Assert.Equal("two|three", w.MainText.SelectedText)
                   App.KeyDown(Keys.D4)
                   Assert.Equal("one two", w.MainText.SelectedText)
                   w.btnNext.PerformClick()
                   Assert.Equal("three four", w.MainText.SelectedText)
                   w.btnPrev.PerformClick()
                   Assert.Equal("one two", w.MainText.SelectedText)
                   App.KeyDown(Keys.D3)
                   w.btnLast.PerformClick()
                   Assert.Equal("r", w.MainText.SelectedText)
                   App.KeyDown(Keys.Up)
                   App.KeyDown(Keys.Right)
                   Assert.Equal("n", w.MainText.SelectedText)
                   ' By words a line break ends a word too: Enter speaks "two" and selects "Three".
                   w.MainText.Text = "One two" & vbLf & "Three four"
                   App.KeyDown(Keys.D2)
                   App.KeyDown(Keys.Up)
                   App.KeyDown(Keys.Right)
                   Assert.Equal("two", w.MainText.SelectedText)
                   App.KeyDown(Keys.Enter)
                   Assert.Equal("Three", w.MainText.SelectedText)
                   ' The ReadMode hotkey (F12 in the starter user) turns it off; another window too.
                   App.KeyDown(Keys.F12)
                   Assert.False(w.chkReadMode.Checked)
                   w.chkReadMode.Checked = True
                   w.mnuNewWindow.PerformClick()
                   Assert.Equal(0, Globals.ReadMode)
                   Assert.False(w.chkReadMode.Checked)
               End Sub)
    End Sub

    <Fact>
    Public Sub ParagraphsAreLinesAndSectionsEndAtBars()
        Ui.Run(Sub()
                   Dim box As New RichTextBox With {.Text = "ab" & vbLf & "cd|ef"}
                   Dim reader As New Reading
                   box.Select(4, 0)
                   reader.SelectText(box, 1, 1)
                   Assert.Equal("cd|ef", box.SelectedText)
                   reader.SelectText(box, 0, 1)
                   Assert.Equal("ab", box.SelectedText)
                   reader.SelectText(box, 0, 1)
                   Assert.Equal("ab", box.SelectedText)
                   reader.SelectText(box, 2, 4)
                   Assert.Equal("ab" & vbLf & "cd", box.SelectedText)
                   reader.SelectText(box, 2, 4)
                   Assert.Equal("ef", box.SelectedText)
                   reader.SelectText(box, 2, 4)
                   Assert.Equal("ef", box.SelectedText)
               End Sub)
    End Sub

    <Fact>
    Public Sub PhrasesListOpensFoldersAndShiftInserts()
        Ui.Run(Sub()
                   Dim w As MainWindow = App.Window
                   Globals.aryPhrases = New String(,) {{"Needs\", "I am hungry."}, {"Needs\Drinks\", "Tea."}, {"", "Hello."}}
                   w.GetPhrases(0)
                   Assert.Equal(New Object() {"[Needs]", "Hello."}, w.lstPhrases.Items.Cast(Of Object).ToArray())
                   App.KeyDown(Keys.F1)
                   Assert.Equal(New Object() {"[Drinks]", "I am hungry."}, w.lstPhrases.Items.Cast(Of Object).ToArray())
                   Assert.Equal("F1:" & vbCrLf & "F2:", w.lblPhrases.Text)
                   App.KeyDown(Keys.Escape)
                   Assert.Equal(2, w.lstPhrases.Items.Count)
                   w.mnuNewWindow.PerformClick()
                   w.MainText.Text = "ab"
                   w.MainText.Select(1, 0)
                   App.KeyDown(Keys.F2 Or Keys.Shift)
                   Assert.Equal("aHello. b", w.MainText.Text)
                   Assert.Equal(8, w.MainText.SelectionStart)
                   ' The Clear hotkey (F11 in the starter user) and the Clear button.
                   App.KeyDown(Keys.F11)
                   Assert.Equal("", w.MainText.Text)
                   w.MainText.Text = "x"
                   w.btnClear.PerformClick()
                   Assert.Equal("", w.MainText.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub OptionsStartupShortcutStartMinimizedAndAlwaysSave()
        Ui.Run(Sub()
                   Dim w As MainWindow = App.Window
                   Dim link As String = Environment.GetFolderPath(Environment.SpecialFolder.Startup) & "\MyFTC.lnk"
                   If File.Exists(link) Then File.Delete(link)
                   w.mnuStartupLoad.Checked = False
                   w.mnuStartupLoad.PerformClick()
                   Assert.True(w.mnuStartupLoad.Checked)
                   Assert.Contains("TargetPath=" & Globals.Workingdir & "MyFTC.exe", File.ReadAllText(link))
                   w.mnuStartupLoad.PerformClick()
                   Assert.False(File.Exists(link))

                   Dim minimized As Boolean = Globals.StartMinimized
                   w.mnuStartMinimized.PerformClick()
                   Assert.NotEqual(minimized, Globals.StartMinimized)
                   Dim always As Boolean = Globals.AlwaysSave
                   w.mnuAlwaysSave.PerformClick()
                   Assert.NotEqual(always, Globals.AlwaysSave)
               End Sub)
    End Sub

    <Fact>
    Public Sub HelpOpensEachTopicInTheHelpViewer()
        Ui.Run(Sub()
                   Dim shown As String = Path.Combine(Path.GetTempPath(), "help" & Guid.NewGuid().ToString("N").Substring(0, 6))
                   Dim viewer As String = shown & ".sh"
                   File.WriteAllText(viewer, "#!/bin/sh" & vbLf & "echo ""$@"" >> " & shown & vbLf)
                   Process.Start("chmod", "+x " & viewer).WaitForExit()
                   Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", viewer)
                   App.Window.mnuHelpContents.PerformClick()
                   For Each dlg As Form In New Form() {New PhrasesEditor, New HotkeysSettings, New VoiceSettings(0, 100, 0, 0, False)}
                       dlg.Show()
                       ' Mono raises F1's HelpRequested on the focused control alone.
                       GetType(Control).GetMethod("OnHelpRequested", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(dlg.ActiveControl, New Object() {New HelpEventArgs(Point.Empty)})
                       dlg.Close()
                   Next
                   Ui.Pump(3000)
                   Dim lines As String = File.ReadAllText(shown)
                   For Each topic As String In {"index.htm", "phrase_editor.htm", "hotkey_settings.htm", "voice_settings.htm"}
                       Assert.Contains("MYFTC HELP.CHM::/" & topic, lines)
                   Next
                   Assert.True(File.Exists(Globals.Workingdir & "MYFTC HELP.CHM"), Globals.Workingdir)
               End Sub)
    End Sub

End Class

''' <summary>My/MyApplication.vb's handler, which the application framework calls for an unhandled exception.</summary>
Public Class UnhandledExceptionTests
    <Fact>
    Public Sub UnhandledNullReferenceIsDroppedOthersEndTheProgram()
        Dim handler As Reflection.MethodInfo = GetType(MyFTC.My.MyApplication).GetMethod("MyApplication_UnhandledException", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim app As New MyFTC.My.MyApplication
        Dim dropped As New ApplicationServices.UnhandledExceptionEventArgs(True, New NullReferenceException)
        handler.Invoke(app, New Object() {app, dropped})
        Assert.False(dropped.ExitApplication)
        Dim other As New ApplicationServices.UnhandledExceptionEventArgs(True, New ArgumentException)
        handler.Invoke(app, New Object() {app, other})
        Assert.True(other.ExitApplication)
    End Sub
End Class
