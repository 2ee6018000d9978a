Imports MyFTC
Imports KeyboardHook

''' <summary>Mousekeys: speed, the tray icon, its settings and the keys that Keyboard.vb hands it.</summary>
<Collection("UI")>
Public Class MousekeysTests
    <Fact>
    Public Sub GetSpeedAcceleratesToTheMaximumAndRestarts()
        Ui.Run(Sub()
                   Dim mk As New Mousekeys.Main(False, 3, 2, Nothing)
                   Dim speeds As New List(Of Integer) From {mk.GetSpeed(True)}
                   For i As Integer = 1 To 8
                       speeds.Add(mk.GetSpeed(False))
                   Next
                   Assert.Equal({1, 1, 1, 2, 2, 2, 3, 3, 3}, speeds)
                   Assert.Equal(1, mk.GetSpeed(True))
               End Sub)
    End Sub

    <Fact>
    Public Sub IconNamesFollowTheButtonsAndTheTrayMenuTogglesTheKeys()
        Ui.Run(Sub()
                   Dim folder As String = Path.Combine(Path.GetTempPath(), "mk" & Guid.NewGuid().ToString("N").Substring(0, 6))
                   Directory.CreateDirectory(Path.Combine(folder, "Icons"))
                   For Each name As String In {"201.ico", "Disabled.ico"}
                       File.Copy(Path.Combine(Globals.Workingdir, "Icons", name), Path.Combine(folder, "Icons", name))
                   Next
                   ' Only these two icons exist there: any other name would not load.
                   Dim mk As New Mousekeys.Main(True, 10, 2, Nothing) With {.WorkingDir = folder & "/"}
                   ' The keys start on, as the menu's Disable says.
                   Assert.True(mk.HKEnabled)
                   Assert.Equal("Dis&able", mk.mnuToggle.Text)
                   mk.LButtonDown = True
                   mk.MButton = True
                   mk.mnuToggle.PerformClick()
                   Assert.False(mk.HKEnabled)
                   Assert.Equal("En&able", mk.mnuToggle.Text)
                   mk.mnuToggle.PerformClick()
                   Assert.True(mk.HKEnabled)
                   Assert.Equal("Dis&able", mk.mnuToggle.Text)
                   mk.RButton = True
                   Assert.Throws(Of FileNotFoundException)(Sub() mk.SetIcon())
               End Sub)
    End Sub

    <Fact>
    Public Sub SettingsOkAppliesAndCancelKeeps()
        Ui.Run(Sub()
                   Dim w As MainWindow = App.Window
                   Dim mk As Mousekeys.Main = Globals.MK
                   Ui.Answer(Sub(f)
                                 Find(Of CheckBox)(f).Checked = True
                                 All(Of NumericUpDown)(f)(0).Value = 12
                                 All(Of NumericUpDown)(f)(1).Value = 3
                                 Press("OK")(f)
                             End Sub)
                   w.mnuMousekeys.PerformClick()
                   Assert.Equal({12, 3}, {mk.intMaxSpeed, mk.intAcceleration})
                   Assert.True(mk.Enabled And mk.TrayIcon.Visible)
                   Ui.Answer(Sub(f)
                                 Find(Of CheckBox)(f).Checked = False
                                 All(Of NumericUpDown)(f)(0).Value = 40
                                 Press("Cancel")(f)
                             End Sub)
                   w.mnuMousekeys.PerformClick()
                   Assert.Equal(12, mk.intMaxSpeed)
                   Assert.True(mk.Enabled)
               End Sub)
    End Sub

    <Fact>
    Public Sub KeysMoveThePointerWithAccelerationHoldTheButtonAndToggle()
        Ui.Run(Sub()
                   Dim handler As Reflection.MethodInfo = GetType(Globals).Assembly.GetType("MyFTC.Keyboard").GetMethod("KBH_KeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static)
                   Dim w As MainWindow = App.Window
                   Dim mk As Mousekeys.Main = Globals.MK
                   mk.Enabled = True
                   mk.HKEnabled = True
                   mk.intMaxSpeed = 10
                   mk.intAcceleration = 0
                   Dim press As Func(Of Keys, Boolean) = Function(k)
                                                             Dim e As New KeyboardHookClass.KBHookEventArgs With {.KeyCode = k}
                                                             handler.Invoke(Nothing, New Object() {e})
                                                             Return e.hooked
                                                         End Function
                   ' The starter user's number pad: 8 up, 6 right; each press one faster.
                   Cursor.Position = New Point(300, 300)
                   Assert.True(press(Keys.NumPad8))
                   press(Keys.NumPad8)
                   Assert.Equal(New Point(300, 297), Cursor.Position)
                   press(Keys.NumPad6)
                   Assert.Equal(New Point(301, 297), Cursor.Position)
                   ' 0 holds the active (left) button down, the decimal point lets it go.
                   press(Keys.NumPad0)
                   Assert.True(mk.LButtonDown)
                   press(Keys.Decimal)
                   Assert.False(mk.LButtonDown)
                   ' Scroll Lock, the starter user's toggle key, turns the keys off and on again.
                   Assert.True(press(Keys.Scroll))
                   Assert.False(mk.HKEnabled)
                   Assert.Equal("En&able", mk.mnuToggle.Text)
                   Assert.False(press(Keys.NumPad8))
                   Assert.Equal(New Point(301, 297), Cursor.Position)
                   press(Keys.Scroll)
                   Assert.True(mk.HKEnabled)
                   ' A NumLock toggle key follows its light and is passed on.
                   mk.aryHotkeys(15, 4) = CInt(Keys.NumLock)
                   Assert.False(press(Keys.NumLock))
                   mk.aryHotkeys(15, 4) = CInt(Keys.Scroll)
                   Assert.Equal(Control.IsKeyLocked(Keys.NumLock), mk.HKEnabled)
               End Sub)
    End Sub
End Class
