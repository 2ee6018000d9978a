' Main window of a speech aid: text typed or opened into MDI text windows is spoken through a SAPI
' voice, with phrase lists on F1 to F8, a read mode that steps through the text by unit, global
' hotkeys, and per-user settings saved to an INI file. Every handler reaches the current document
' through MainText and TextFile, which resolve the active child window. Load applies a user's
' settings only when a user file is named, and New, Open and New User run it again after loading
' one. KeyDown reads ReadMode and the key rows of aryHotkeys to choose between typing keys and
' read keys. Closing offers a save, unhooks the keyboard, writes window settings and ends the
' process.
Option Explicit On 
Imports SpeechLib
Imports System.Reflection
Imports System.ComponentModel
Partial Friend Class MainWindow
    ''' <summary>
    ''' Minimized chooses a hidden start; ToggleVisibility after Show hides the form and sends
    ''' Alt+Tab back to the previous window.
    ''' </summary>
    Public Sub New(ByVal Minimized As Boolean)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        ' Shown first, so MainWindow_Load registers the hotkeys also when the window starts hidden.
        Show()
        If Minimized Then ToggleVisibility()

    End Sub
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        ' Empties only the active text window; focus returns so typing can continue at once.
        MainText.Text = ""
        MainText.Focus()
    End Sub
    Private Sub btnSpeak_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSpeak.Click
        ' While the voice is speaking, the same button skips one sentence ahead instead of
        ' starting new speech, so repeated presses step through a long passage.
        If Voice.Status.RunningState = SpeechRunState.SRSEIsSpeaking Then
            Voice.Skip("Sentence", 1)
        Else
            ' Empty text is never sent to the voice.
            If MainText.Text <> "" Then
                Call SpeakText(MainText.Text)
            End If
        End If
        MainText.Focus()
    End Sub
    Private Sub chkReadMode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkReadMode.CheckedChanged
        If chkReadMode.Checked = True Then 'switching on
            ' Turning read mode on with none of the four unit buttons checked falls back to
            ' paragraph, so ReadMode is never left at 0 while the box is checked.
            If rdbParagraph.Checked = False And rdbWord.Checked = False And rdbCharacter.Checked = False And rdbSeperater.Checked = False Then
                rdbParagraph.Checked = True
            End If
            grpReadMode.Enabled = True
            ' The text box is made read-only because in read mode KeyDown gives letters, digits
            ' and arrows their read meanings and lets only unhandled keys through.
            MainText.ReadOnly = True
            If rdbParagraph.Checked = True Then
                ' ReadMode values are 1 paragraph, 2 word, 3 character and 4 separator; 0 means
                ' read mode is off, and KeyDown tests it to pick its branch.
                ReadMode = 1
            End If
            If rdbWord.Checked = True Then
                ReadMode = 2
            End If
            If rdbCharacter.Checked = True Then
                ReadMode = 3
            End If
            If rdbSeperater.Checked = True Then
                ReadMode = 4
            End If
            ' Direction 1 is also passed when the unit type changes; 0 is passed for previous,
            ' first and last, and 2 for next.
            Reader.SelectText(MainText, 1, ReadMode)
        Else 'switching off
            grpReadMode.Enabled = False
            MainText.ReadOnly = False
            ReadMode = 0
        End If
        MainText.Focus()

    End Sub
    Private Sub MainWindow_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' The save prompt appears only when a user file is open; window settings are written in
        ' every case further down.
        If UserFile <> "" Then
            If AlwaysSave Then
                mnuSave.PerformClick()
            Else
                Dim SaveDlg As New MyFTC.SaveUserSettings
                Select Case SaveDlg.ShowDialog()
                    Case DialogResult.Cancel
                        ' Cancel keeps the window open and leaves before the keyboard is unhooked
                        ' or settings are written, so the program keeps working unchanged.
                        e.Cancel = True
                        SaveDlg.Dispose()
                        Exit Sub
                    Case DialogResult.Yes
                        ' The dialog's always-save choice is adopted only on Yes; No closes
                        ' without saving the user file.
                        AlwaysSave = SaveDlg.AlwaysSave
                        mnuSave.PerformClick()
                End Select
                SaveDlg.Dispose()
            End If
        End If
        ' The keyboard hook is released and the window settings written before End stops the
        ' process, since no code runs after it.
        UnHookKeyboard()
        SaveSettings()
        ' MK or its tray icon may be Nothing, so they are checked before disposing; both tray
        ' icons are disposed so they leave the notification area before the process ends.
        If Not IsNothing(MK) AndAlso Not IsNothing(MK.TrayIcon) Then
            MK.TrayIcon.Dispose()
        End If
        TrayIcon.Dispose()
        End

    End Sub
    Private Sub MainWindow_KeyDown(ByVal eventSender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim KeyCode As Short = CShort(e.KeyCode)
        ' KeyData keeps the modifiers in its high bits (Shift &H10000, Control &H20000, Alt
        ' &H40000), so dividing by &H10000 gives a mask of 1, 2 and 4. For example, Ctrl+Shift
        ' gives &H30000 \ &H10000 = 3. Column 1 of aryHotkeys is compared against this mask
        ' directly.
        Dim Shift As Short = CShort(e.KeyData \ &H10000) 'saves few loops instead of (Shift* .65536)

        ' A string compared with Nothing is compared as an empty string, so with no user file
        ' loaded no key is intercepted and every key acts normally.
        If UserFile <> Nothing Then
            If ReadMode = 0 Then
                e.Handled = True
                ' Row 1 of aryHotkeys clears the text and row 2 toggles read mode; both need the
                ' key and the exact modifier mask to match.
                If (KeyCode = aryHotkeys(1, 0)) And (Shift = aryHotkeys(1, 1)) Then
                    MainText.Clear()
                ElseIf (KeyCode = aryHotkeys(2, 0)) And (Shift = aryHotkeys(2, 1)) Then
                    chkReadMode.Checked = Not chkReadMode.Checked
                ElseIf ((KeyCode = Keys.Return) AndAlso SpeakOnReturn) And (MainText.Text.Length > 0) Then
                    ' Enter speaks from the last line feed before the caret up to the caret.
                    ' e.Handled stays False so the newline is still typed.
                    Dim intStart As Integer = MainText.Text.Substring(0, MainText.SelectionStart).LastIndexOf(Microsoft.VisualBasic.vbLf)
                    If intStart < 0 Then intStart = 0
                    SpeakText(MainText.Text.Substring(intStart, MainText.SelectionStart - intStart))
                    e.Handled = False
                Else
                    e.Handled = False 'default action for that key
                End If


            Else
                e.Handled = True
                ' In read mode the keys match the read buttons: 1 to 4 pick the unit, Return or
                ' Space speak the selection and move on, Left and Right step back and forward, and
                ' Up and Down jump to the start or end before selecting.
                Select Case KeyCode
                    Case Keys.D1 'Radio Buttons
                        rdbParagraph.Checked = True
                    Case Keys.D2
                        rdbWord.Checked = True
                    Case Keys.D3
                        rdbCharacter.Checked = True
                    Case Keys.D4
                        rdbSeperater.Checked = True
                    Case Keys.Return, Keys.Space 'read buttons
                        SpeakText(MainText.SelectedText)
                        Reader.SelectText(MainText, 2, ReadMode)
                    Case Keys.Up
                        MainText.Select(0, 0)
                        Reader.SelectText(MainText, 0, ReadMode)
                    Case Keys.Left
                        Reader.SelectText(MainText, 0, ReadMode)
                    Case Keys.Right
                        Reader.SelectText(MainText, 2, ReadMode)
                    Case Keys.Down
                        MainText.Select(MainText.TextLength, 0)
                        Reader.SelectText(MainText, 0, ReadMode)
                    ' Select Case accepts a variable here, but the earlier cases win, so a read
                    ' mode hotkey set to a digit, arrow, Return or Space is taken by those cases
                    ' first.
                    Case aryHotkeys(2, 0) 'Readmode hotkey
                        If Shift = aryHotkeys(2, 1) Then chkReadMode.Checked = Not chkReadMode.Checked
                    Case Else
                        e.Handled = False 'default action for unhandled keys
                End Select
            End If
            ' These keys work in both modes. Keys.F1 is 112, so KeyCode - 111 turns F1 to F8 into
            ' list item numbers 1 to 8, and a key is used only when the list holds that many
            ' items.
            If KeyCode = Keys.Escape Then 'esc
                Call GetPhrases(0)
                e.Handled = True
            ElseIf ((KeyCode >= Keys.F1) And (KeyCode <= Keys.F8) And (lstPhrases.Items.Count >= (KeyCode - 111))) Then
                ' The modifier mask is passed on: Shift alone (mask 1) makes GetPhrases insert the
                ' phrase into the text, and any other combination speaks it.
                Call GetPhrases(CByte(KeyCode - 111), CByte(Shift))
                e.Handled = True
            ElseIf ((KeyCode = aryHotkeys(0, 0)) AndAlso (Shift = aryHotkeys(0, 1))) = True And (MainText.Text <> "") Then
                btnSpeak.PerformClick()
            End If
        End If
    End Sub


    Private Sub MainWindow_MdiChildActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.MdiChildActivate
        ' Switching to another text window while reading unchecks read mode, which sets ReadMode
        ' back to 0 and makes the newly active text box editable.
        If ReadMode > 0 Then
            chkReadMode.Checked = Not chkReadMode.Checked
        End If
    End Sub
    Private Sub MainWindow_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' A minimized window is hidden from view; ToggleVisibility brings it back and restores the
        ' Normal state.
        If Me.WindowState = FormWindowState.Minimized Then
            Visible = False
        End If
    End Sub


    Private Sub MainWindow_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Nothing is set up until a user file is named. mnuNew and mnuOpen call this again after
        ' OpenUser; SetHotkey replaces the existing listeners, but each run also hooks the
        ' keyboard and adds another text window.
        If UserFile.Length > 0 Then

            With Me
                .mnuStartMinimized.Checked = StartMinimized
                .mnuAlwaysSave.Checked = AlwaysSave
                ' The menu check shows whether the shortcut exists in the user's Startup folder,
                ' at the same path that mnuStartupLoad_Click creates or deletes.
                If IO.File.Exists(System.Environment.GetFolderPath(Environment.SpecialFolder.Startup) & "\MyFTC.lnk") Then
                    .mnuStartupLoad.Checked = True
                End If

                .GetPhrases(0)

                ' Rows 3, 4 and 5 of aryHotkeys are the global hotkeys; each has its own listener
                ' variable and event, which the hotkey editor registers again after a change.
                .SetHotkey(HotkeyListenerMW, HotkeyPressedMW, 3)
                .SetHotkey(HotkeyListenerWP, HotkeyPressedWP, 4)
                .SetHotkey(HotkeyListenerWPPos, HotkeyPressedWPPos, 5)
                ' The flag starts False on each load; the row 5 hotkey handler sets it True.
                Abbr.SetWPPos = False

                HookKeyboard()

                .pnlMain.Enabled = True
                .mnuUser.Enabled = True
                .mnuSave.Enabled = True
                .mnuSpeakWave.Enabled = True
                .mnuSaveUserAs.Enabled = True
                .mnuOpenText.Enabled = True
                .mnuSaveText.Enabled = True
                .mnuSaveTextAs.Enabled = True
                .mnuWindows.Enabled = True

                ' The text window is added after the menus are enabled: Mono copies the menu into
                ' the MDI window's merged menu as it stands when the child comes.
                .AddMdiChild()
                ' MdiMaximized comes from the user file, where mnuSave writes the active child's
                ' maximized state.
                If MdiMaximized Then
                    .ActiveMdiChild.WindowState = FormWindowState.Maximized
                End If

                ' The title is the file name without its folder and without its last four
                ' characters, such as a dot and a three-letter extension. For example,
                ' "C:\data\home.ini": the last separator is at 7, so 16 - 7 - 5 = 4 characters
                ' from index 8 give "home", and the title becomes "home - MyFTC".
                .Text = UserFile.Substring(UserFile.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1, UserFile.Length - UserFile.LastIndexOf(IO.Path.DirectorySeparatorChar) - 5) & " - MyFTC"
            End With

        End If
    End Sub
    ''' <summary>
    ''' Registers the global hotkey of aryHotkeys(Row), key code then modifier mask, so that it sets
    ''' Pressed, in place of the one Listener held.
    ''' </summary>
    Public Sub SetHotkey(ByRef Listener As MCLHotkey.GlobalHotkeyListener, ByVal Pressed As Threading.ManualResetEvent, ByVal Row As Byte)
        ' The old listener is disposed before the new one is made, so the previous key combination
        ' is released first; ByRef stores the new listener back into the caller's field.
        If Not IsNothing(Listener) Then Listener.Dispose()
        Listener = New MCLHotkey.GlobalHotkeyListener(CType(CInt(aryHotkeys(Row, 0)), Keys), CInt(aryHotkeys(Row, 1)), Pressed)
    End Sub
    Private Sub HotkeyMW_HotkeyPressed(ByVal sender As Object, ByVal e As System.EventArgs) Handles HotkeyMW.HotkeyPressed
        Me.ToggleVisibility()
    End Sub
    Private Sub lstPhrases_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstPhrases.SelectedIndexChanged
        ' GetPhrases numbers list items from 1 and keeps 0 for the top level, so the zero-based
        ' index is shifted by one.
        GetPhrases(CByte(lstPhrases.SelectedIndex + 1))
        MainText.Focus()
    End Sub
    Private Sub mnuAlwaysSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAlwaysSave.Click
        mnuAlwaysSave.Checked = Not mnuAlwaysSave.Checked
        AlwaysSave = mnuAlwaysSave.Checked
    End Sub
    ''' <summary>
    ''' The tray menu's Exit shares this handler, and Close runs the Closing handler with its save
    ''' prompt.
    ''' </summary>
    Public Sub mnuExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuExit.Click, mnuTrayIconExit.Click
        Me.Close()
    End Sub
    Private Sub mnuHotkeyEditor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHotkeyEditor.Click
        Dim Hotkeys As New HotkeysSettings
        Hotkeys.ShowDialog()
        ' Only rows 3 to 5 need registering again; KeyDown reads rows 0 to 2 afresh on every key.
        SetHotkey(HotkeyListenerMW, HotkeyPressedMW, 3)
        SetHotkey(HotkeyListenerWP, HotkeyPressedWP, 4)
        SetHotkey(HotkeyListenerWPPos, HotkeyPressedWPPos, 5)

    End Sub
    Private Sub mnuNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNew.Click
        dlgNewUser.FileName = ""
        If dlgNewUser.ShowDialog() = DialogResult.OK Then
            UserFile = dlgNewUser.FileName()
            ' An existing file of the chosen name is deleted, then the embedded resource
            ' "MyFTC.User.Starter" is copied in as the new user's starting settings.
            If IO.File.Exists(UserFile) Then
                IO.File.Delete(UserFile)
            End If
            Dim starterdata As New IO.StreamReader(Assembly.GetExecutingAssembly.GetManifestResourceStream("MyFTC.User.Starter"))
            Dim starterdatawriter As New IO.StreamWriter(UserFile)
            starterdatawriter.Write(starterdata.ReadToEnd())
            starterdata.Close()
            starterdatawriter.Close()
            ' OpenUser reads the new file and Load applies it, as it does after opening an
            ' existing user.
            OpenUser()
            MainWindow_Load(Nothing, Nothing)
        End If
    End Sub
    Private Sub mnuNewWindow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNewWindow.Click
        AddMdiChild()
    End Sub
    Private Sub mnuOpen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOpen.Click
        Dim LastUser As String = UserFile
        UserFile = GetFileName()
        OpenUser()
        ' Cancel loads nothing and leaves no user file: the user that was open stays.
        If IsNothing(UserFile) Then UserFile = LastUser : Exit Sub
        ' Load is run again so the opened user's phrases, hotkeys and title take effect without a
        ' restart.
        MainWindow_Load(Nothing, Nothing)

    End Sub

    Private Sub mnuOpenText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpenText.Click
        dlgOpenText.FileName = ""
        If dlgOpenText.ShowDialog() = DialogResult.OK Then
            ' The new window is added first so that TextFile and MainText, which both read the
            ' active child, refer to it.
            AddMdiChild()
            TextFile = dlgOpenText.FileName
            ' The caption keeps everything after the last separator; for example, "C:\t\notes.txt"
            ' becomes "notes.txt".
            ActiveMdiChild.Text = TextFile.Substring(TextFile.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1, TextFile.Length - TextFile.LastIndexOf(IO.Path.DirectorySeparatorChar) - 1)
            Dim opentext As New IO.StreamReader(TextFile)
            MainText.Text = opentext.ReadToEnd()
            opentext.Close()
        End If
    End Sub

    Private Sub mnuPhrasesEditor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPhrasesEditor.Click
        Dim PhrasesEdit As New PhrasesEditor
        PhrasesEdit.ShowDialog()
        ' Reloads the list at the top level so any edits show at once.
        GetPhrases(0)
    End Sub
    Private Sub mnuSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSave.Click
        ' The user file uses '|' as its separator; every setting, including voice, options,
        ' abbreviations, word prediction and mouse keys, is written to it in one pass.
        Dim UserIni As New IniFile.IniFile(UserFile, "|"c, False)
        UserIni.SetCustomSection("Phrases", aryPhrases)
        UserIni.SetCustomSection("Hotkeys", aryHotkeys)
        UserIni.SetKey("Voice", "Index", VoiceIndex)
        UserIni.SetKey("Voice", "Output", VoiceOutputIndex)
        UserIni.SetKey("Voice", "Volume", Voice.Volume())
        UserIni.SetKey("Voice", "Rate", Voice.Rate())
        UserIni.SetKey("Voice", "SpeakOnReturn", SpeakOnReturn)
        UserIni.SetKey("Options", "StartMinimized", StartMinimized)
        UserIni.SetKey("Options", "AlwaysSave", AlwaysSave)
        UserIni.SetCustomSection("Abbreviations", Abbr.GetAbbrArray())
        ' The word list is flattened into rows of word and frequency as text for SetCustomSection;
        ' with no words the array is empty and the loop does not run.
        Dim wordpred(Abbr.Words.Count - 1, 1) As String
        For i As Integer = 0 To (Abbr.Words.Count - 1)
            wordpred(i, 0) = Abbr.Words.Item(i).Word
            wordpred(i, 1) = CStr(Abbr.Words.Item(i).Frequency)
        Next
        UserIni.SetCustomSection("Word Prediction List", wordpred)
        UserIni.SetKey("Word Prediction Settings", "FontFamily", Abbr.WordPredSettings.Font.FontFamily.Name)
        UserIni.SetKey("Word Prediction Settings", "FontSize", CStr(Abbr.WordPredSettings.Font.SizeInPoints))
        UserIni.SetKey("Word Prediction Settings", "FontStyle", CStr(Abbr.WordPredSettings.Font.Style))
        UserIni.SetKey("Word Prediction Settings", "ForeColor", Abbr.WordPredSettings.ForeColor.Name)
        UserIni.SetKey("Word Prediction Settings", "BackColor", Abbr.WordPredSettings.BackColor.Name)
        UserIni.SetKey("Word Prediction Settings", "NumOfWords", CStr(Abbr.WordPredSettings.NumOfWords))

        If Not IsNothing(aryPronun) Then
            UserIni.SetCustomSection("Pronunciations", aryPronun)
        Else
            ' With no pronunciations the section is removed, so entries from an earlier save are
            ' not read back later.
            If UserIni.ContainsSection("Pronunciations") Then UserIni.RemoveSection("Pronunciations")
        End If

        UserIni.SetKey("Mousekeys Settings", "Enabled", MK.Enabled)
        UserIni.SetKey("Mousekeys Settings", "MaxSpeed", CStr(MK.intMaxSpeed))
        UserIni.SetKey("Mousekeys Settings", "Acceleration", CStr(MK.intAcceleration))
        UserIni.SetCustomSection("Mousekeys Keys", MK.aryHotkeys)

        ' The maximized state is written only while a text window exists, because it is read from
        ' the active child.
        If Me.MdiChildren.GetLength(0) > 0 Then
            UserIni.SetKey("Options", "MdiMaximized", CStr(ActiveMdiChild.WindowState = FormWindowState.Maximized))
        End If


        UserIni.Close()
    End Sub
    Private Sub mnuSaveText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSaveText.Click
        ' With no file name for the active window, Save As is used; it sets the name and calls
        ' back here.
        If TextFile <> "" Then
            Dim savetext As IO.StreamWriter
            If IO.File.Exists(TextFile) Then
                ' Opening a StreamWriter on an existing path overwrites the file, and CreateText
                ' makes a new one; either way the whole text is written.
                savetext = New IO.StreamWriter(TextFile)
            Else
                savetext = IO.File.CreateText(TextFile)
            End If
            savetext.Write(MainText.Text)
            savetext.Close()
        Else
            mnuSaveTextAs.PerformClick()
        End If
    End Sub
    Private Sub mnuSaveTextAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSaveTextAs.Click
        ' The dialog opens on the window's current file name, if it has one.
        dlgSaveText.FileName = TextFile
        If dlgSaveText.ShowDialog() = DialogResult.OK Then
            TextFile = dlgSaveText.FileName
            ActiveMdiChild.Text = TextFile.Substring(TextFile.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1, TextFile.Length - TextFile.LastIndexOf(IO.Path.DirectorySeparatorChar) - 1)
            mnuSaveText.PerformClick()
        End If
    End Sub
    Private Sub mnuSaveUserAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSaveUserAs.Click
        If dlgSaveUser.ShowDialog() = DialogResult.OK Then
            ' Later saves and the startup settings written on close use the new file name from
            ' here on.
            UserFile = dlgSaveUser.FileName()
            mnuSave_Click(sender, e)
        End If
    End Sub
    Private Sub mnuStartupLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuStartupLoad.Click
        ' The check shows the state before this click: checked means the shortcut exists and is
        ' deleted, otherwise it is created. Window style 7 starts the program minimized.
        If mnuStartupLoad.Checked Then 'Delete
            IO.File.Delete(System.Environment.GetFolderPath(Environment.SpecialFolder.Startup) & "\MyFTC.lnk")
        Else
            Create_ShortCut(Workingdir & "MyFTC.exe", System.Environment.GetFolderPath(Environment.SpecialFolder.Startup), "MyFTC", Workingdir, 7, 0)
        End If
        mnuStartupLoad.Checked = Not mnuStartupLoad.Checked
    End Sub
    Private Sub mnuStartMinimized_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuStartMinimized.Click
        mnuStartMinimized.Checked = Not mnuStartMinimized.Checked
        StartMinimized = mnuStartMinimized.Checked
    End Sub
    Private Sub mnuVoiceSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuVoiceSettings.Click
        ' The dialog opens on the current values. On OK, the voice and output are picked by index
        ' from the SAPI token lists, and the indexes are kept so mnuSave can write them.
        Dim VoiceSetDlg As New VoiceSettings(VoiceIndex, CByte(Voice.Volume()), Voice.Rate(), VoiceOutputIndex, SpeakOnReturn)
        If VoiceSetDlg.ShowDialog() = DialogResult.OK Then
            VoiceIndex = VoiceSetDlg.VoiceIndex
            Voice.Voice = Voice.GetVoices("", "").Item(VoiceIndex)
            VoiceOutputIndex = VoiceSetDlg.OutputIndex
            Voice.AudioOutput = Voice.GetAudioOutputs("", "").Item(VoiceOutputIndex)
            Voice.Rate = CInt(VoiceSetDlg.VoiceRate)
            Voice.Volume = CInt(VoiceSetDlg.VoiceVolume)
            SpeakOnReturn = VoiceSetDlg.SpeakOnReturn
        End If
        VoiceSetDlg.Dispose()
    End Sub
    Private Sub ReadModeButtons_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRead.Click, btnNext.Click, btnFirst.Click, btnLast.Click, btnPrev.Click
        MainText.Focus()
        ' The buttons are told apart by Tag 1 to 5. The read button calls Voice.Speak with default
        ' flags, which waits until speech ends and does not apply the pronunciation replacements
        ' that SpeakText does.
        Select Case CInt(sender.tag)
            Case 3 'read button
                Voice.Speak(MainText.SelectedText, SpeechVoiceSpeakFlags.SVSFDefault)
                Reader.SelectText(MainText, 2, ReadMode)
            Case 1 'first button
                MainText.Select(0, 0)
                Reader.SelectText(MainText, 0, ReadMode)
            Case 2 'prev button
                Reader.SelectText(MainText, 0, ReadMode)
            Case 4 'next button
                Reader.SelectText(MainText, 2, ReadMode)
            Case 5 'last button
                MainText.Select(MainText.TextLength, 0)
                Reader.SelectText(MainText, 0, ReadMode)
        End Select
    End Sub
    Private Sub ReadModeOptions_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbCharacter.CheckedChanged, rdbParagraph.CheckedChanged, rdbSeperater.CheckedChanged, rdbWord.CheckedChanged
        ' Each unit radio button's Tag holds its ReadMode value, 1 to 4, the same mapping used in
        ' chkReadMode_CheckedChanged.
        ReadMode = CByte(sender.tag)
        Reader.SelectText(MainText, 1, ReadMode)
        MainText.Focus()
    End Sub
    Private Sub TrayIcon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrayIcon.Click
        ToggleVisibility()
    End Sub

#Region " Text Box Functions & Subs "
    Public Sub AddMdiChild()
        Dim newTextWindow As New TextWindow()
        ' Setting MdiParent before Show puts the window inside this form, where MainText finds its
        ' txtMain.
        newTextWindow.MdiParent = Me
        newTextWindow.Show()
    End Sub
    Public Sub Create_ShortCut(ByVal TargetPath As String, ByVal ShortCutPath As String, ByVal ShortCutname As String, Optional ByVal WorkPath As String = "", Optional ByVal Window_Style As Integer = 7, Optional ByVal IconNum As Integer = 0)
        Dim ShortCut As Object
        ' The shortcut is made through the WScript.Shell COM object with late binding and saved as
        ' ShortCutname.lnk in ShortCutPath; IconLocation takes the form "file,index".
        With CreateObject("WScript.Shell")
            ShortCut = .CreateShortcut(ShortCutPath & "\" & ShortCutname & ".lnk")
        End With
        With ShortCut
            .TargetPath = TargetPath                    'Creates ShortCut to this Target
            .WorkingDirectory = WorkPath                'In this WorkingDirectory
            .WindowStyle = Window_Style                 'With this style 
            .IconLocation = TargetPath & "," & IconNum  'Icon in this File & Number
            .Save()                                     'Save the ShortCut
        End With
    End Sub
    Private Function GetFileName() As String
        dlgOpenUser.FileName = ""
        ' Returns the chosen path, or the text "CANCEL" when the dialog is dismissed.
        If dlgOpenUser.ShowDialog = DialogResult.OK Then
            Return dlgOpenUser.FileName()
        Else
            Return "CANCEL"
        End If
    End Function
    ''' <summary>
    ''' Column 0 of aryPhrases is a folder path ending in "\" (empty for the top level) and column 1
    ''' is the phrase. ItemNum 0 lists the top level. A higher ItemNum is a 1-based list item: a
    ''' "[name]" item moves into that folder, and any other item is spoken or inserted before the
    ''' list returns to the top. ItemsList holds up to eight folder entries so that each one is
    ''' listed only once.
    ''' </summary>
    Public Sub GetPhrases(ByRef ItemNum As Byte, Optional ByVal Shift As Byte = 0)
        Dim ItemsList(7) As String
        Dim i As Byte = 0
        If ItemNum = 0 Then
            PhrasesPath = ""
            lstPhrases.Items.Clear()
            For j As Byte = 0 To aryPhrases.GetUpperBound(0)
                If aryPhrases(j, 0) <> "" Then
                    For k As Byte = 0 To UBound(ItemsList)
                        ' The first folder name is the text before the first "\". InStr is
                        ' 1-based, so InStr - 1 is its length; for example, "Food\Drinks\" gives 5
                        ' - 1 = 4 and the entry "[Food]". A name already listed jumps to NextJ.
                        If ItemsList(k) = "[" & aryPhrases(j, 0).Substring(0, InStr(aryPhrases(j, 0), "\") - 1) & "]" Then GoTo NextJ
                    Next
                    If InStr(aryPhrases(j, 0), "\") > 0 Then
                        ItemsList(i) = "[" & aryPhrases(j, 0).Substring(0, InStr(aryPhrases(j, 0), "\") - 1) & "]"
                    End If
                    lstPhrases.Items.Add(ItemsList(i))
                    i += 1
                End If
NextJ:
            Next
            ' Top-level phrases are added after the folders, so folders take the lowest F-keys.
            For j As Byte = 0 To aryPhrases.GetUpperBound(0)
                If aryPhrases(j, 0) = "" Then
                    lstPhrases.Items.Add(aryPhrases(j, 1))
                End If
            Next
        Else
            If lstPhrases.Items(ItemNum - 1).substring(0, 1) = "[" Then
                ' The brackets are stripped and the name appended with a separator; for example,
                ' "[Food]" (length 6) gives Substring(1, 4) = "Food", and PhrasesPath becomes
                ' "Food\".
                PhrasesPath &= lstPhrases.Items(ItemNum - 1).substring(1, lstPhrases.Items(ItemNum - 1).length - 2) & "\"
                lstPhrases.Items.Clear()
                For j As Byte = 0 To aryPhrases.GetUpperBound(0)
                    If aryPhrases(j, 0).Length > PhrasesPath.Length Then
                        If aryPhrases(j, 0).Substring(0, Len(PhrasesPath)) = PhrasesPath Then
                            For k As Byte = 0 To ItemsList.GetUpperBound(0)
                                ' Only rows whose path is longer than the current one are
                                ' searched; the next folder name runs from the end of the prefix
                                ' to the next "\". For example, "Food\Drinks\" with PhrasesPath
                                ' "Food\" finds "\" at 12, and 12 - 5 - 1 = 6 gives "Drinks".
                                If ItemsList(k) = "[" & aryPhrases(j, 0).Substring(PhrasesPath.Length, InStr(PhrasesPath.Length + 1, aryPhrases(j, 0), "\") - PhrasesPath.Length - 1) & "]" Then GoTo NextJ2
                            Next
                            ItemsList(i) = "[" & aryPhrases(j, 0).Substring(PhrasesPath.Length, InStr(PhrasesPath.Length + 1, aryPhrases(j, 0), "\") - PhrasesPath.Length - 1) & "]"
                            lstPhrases.Items.Add(ItemsList(i))
                            i += 1
                        End If
                    End If
NextJ2:
                Next
                For j As Byte = 0 To aryPhrases.GetUpperBound(0)
                    ' Equal length plus an equal prefix means the whole path matches, so these are
                    ' the phrases of the current folder.
                    If aryPhrases(j, 0).Length = PhrasesPath.Length Then
                        If aryPhrases(j, 0).Substring(0, PhrasesPath.Length) = PhrasesPath Then lstPhrases.Items.Add(aryPhrases(j, 1))
                    End If
                Next
            Else
                Dim intTmp As Integer
                Select Case Shift
                    Case 1 'insert pressed so substitute in text
                        ' The caret target is worked out before Text is replaced, because
                        ' replacing the text moves the caret. For example, with the caret at 3 and
                        ' phrase "hello", the insertion includes a trailing space and the caret
                        ' moves to 3 + 5 + 1 = 9.
                        intTmp = MainText.SelectionStart + lstPhrases.Items(ItemNum - 1).length + 1
                        MainText.Text = MainText.Text.Insert(MainText.SelectionStart, lstPhrases.Items(ItemNum - 1) & " ")
                        MainText.SelectionStart = intTmp
                    Case Else 'just speak it
                        Call SpeakText(CStr(lstPhrases.Items(ItemNum - 1)))
                End Select
                ' After a phrase is used, the list goes back to the top level; GetPhrases(0)
                ' already updates the labels, so Exit Sub skips the second update.
                Call GetPhrases(0)
                Exit Sub
            End If
        End If
        SetPhrasesLbl()
    End Sub
    Private Property TextFile() As String
        Get
            ' Each text window keeps its own file name in its Tag, so this property always refers
            ' to the active child and needs one to exist.
            Return CStr(ActiveMdiChild.Tag)
        End Get
        Set(ByVal Value As String)
            ActiveMdiChild.Tag = Value
        End Set
    End Property
    Public Function MainText() As System.Windows.Forms.RichTextBox
        ' A window is created if none exists and the first one is activated if none is active. As
        ' a last resort, an unattached RichTextBox is returned so callers never receive Nothing,
        ' but changes made to it are not kept.
        If MdiChildren.GetLength(0) = 0 Then AddMdiChild()
        If IsNothing(ActiveMdiChild) Then MdiChildren(0).Activate()
        If IsNothing(ActiveMdiChild) Then
            Return New System.Windows.Forms.RichTextBox
        Else
            Return CType(ActiveMdiChild, TextWindow).txtMain
        End If
    End Function
    Private Sub SaveSettings()
        ' The window position and the current user file go to MyFTC.ini in Workingdir, which uses
        ' ',' as its separator, unlike the '|' of the user file.
        Dim SettingsIni As New IniFile.IniFile(Workingdir & "MyFTC.ini", ","c, True)
        SettingsIni.SetKey("General", "UserFile", UserFile)
        SettingsIni.SetKey("Window", "Left", Me.Left)
        SettingsIni.SetKey("Window", "Top", Me.Top)
        SettingsIni.SetKey("Window", "Height", Me.Height)
        SettingsIni.SetKey("Window", "Width", Me.Width)
        SettingsIni.Close()

    End Sub
    Private Sub SetPhrasesLbl()
        lblPhrases.Text = ""
        ' One "Fn:" line is built for each list item, with CrLf between lines and none after the
        ' last, so the labels line up with the list rows; an empty list leaves the label blank.
        For i As Short = 1 To lstPhrases.Items.Count
            If i < lstPhrases.Items.Count Then
                lblPhrases.Text &= "F" & CStr(i) & ":" & Microsoft.VisualBasic.vbCrLf
            Else
                lblPhrases.Text &= "F" & CStr(i) & ":"
            End If
        Next
    End Sub

    Private Sub SpeakText(ByVal strText As String)
        If Not IsNothing(aryPronun) Then
            Dim count As Integer
            For count = 0 To aryPronun.GetUpperBound(0)
                ' Each column-0 entry is used as a regular expression between word boundaries and
                ' replaced in row order, so later rows see earlier replacements. For example, the
                ' row ("Dr", "doctor") turns "Dr Who" into "doctor Who" but leaves "Drum"
                ' unchanged.
                strText = System.Text.RegularExpressions.Regex.Replace(strText, "\b" & aryPronun(count, 0) & "\b", aryPronun(count, 1))
            Next
        End If
        Try
            ' Speech is asynchronous, so this returns at once, and it is parsed as SAPI XML, so
            ' markup in the text controls the voice; an ArgumentException from Speak is shown as
            ' invalid XML.
            Voice.Speak(strText, SpeechVoiceSpeakFlags.SVSFlagsAsync Or SpeechVoiceSpeakFlags.SVSFIsXML)
        Catch ex As ArgumentException
            MessageBox.Show("Invalid XML.", "Speak Error")
        End Try

    End Sub

#End Region
    Public Sub ToggleVisibility()
        If Me.Visible = False Then
            Me.Visible = True
            Me.Activate()
            If Me.WindowState = FormWindowState.Minimized Then Me.WindowState = FormWindowState.Normal
        Else
            Me.Visible = False
            ' After hiding, Alt+Tab hands focus back to the application in use before.
            SendKeys.SendWait("%{TAB}")
        End If
    End Sub


    Private Sub mnuPronunEditor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPronunEditor.Click
        ' The editor opens on the current array, and its result is adopted only on OK.
        Dim PronunDlg As New PronunciationsEditor(aryPronun)
        If PronunDlg.ShowDialog = DialogResult.OK Then
            aryPronun = PronunDlg.Pronunciations
        End If
        PronunDlg.Dispose()
    End Sub

    Private Sub mnuHelpContents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpContents.Click
        ' Opens the index page of the help file kept in Workingdir.
        Help.ShowHelp(Me, Workingdir & "MYFTC HELP.CHM", "MYFTC HELP.CHM::/index.htm")
    End Sub

    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        Dim splshDlg As New Splash(True)
        splshDlg.ShowDialog()
    End Sub

    Private Sub mnuAbbrEditor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbbrEditor.Click
        Dim AbbrEdit As New AbbreviationsEditor(Abbr.Abbr)
        ' The abbreviations are replaced only on OK; the dialog is disposed in either case.
        If AbbrEdit.ShowDialog = Windows.Forms.DialogResult.OK Then Abbr.Abbr = AbbrEdit.GetAbbreviations
        AbbrEdit.Dispose()
    End Sub

    Private Sub mnuMousekeys_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMousekeys.Click
        ' Opens the mouse keys configuration by clicking that object's own menu item.
        MK.mnuConfigure.PerformClick()
    End Sub

    Private Sub mnuWPSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWPSettings.Click
        Dim tmpWPSettingsWindow As New WordPredSettingsWindow(Abbr.WordPredSettings, Abbr.Words)
        If tmpWPSettingsWindow.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' On OK the settings and word list are replaced, and the list is sorted with the
            ' ByWord comparer before ReloadWordPred is called.
            Abbr.WordPredSettings = tmpWPSettingsWindow.WPSettings
            Abbr.Words = tmpWPSettingsWindow.Words
            Abbr.Words.Sort(New Words.ByWord())
            Abbr.ReloadWordPred()

        End If
        tmpWPSettingsWindow.Dispose()
    End Sub

    Private Sub HotkeyWP_HotkeyPressed(ByVal sender As Object, ByVal e As System.EventArgs) Handles HotkeyWP.HotkeyPressed
        ' The toggle acts only when a prediction window exists; focus is returned to the text in
        ' any case.
        If Not IsNothing(Abbr.WPWin) Then Abbr.WordPredEnabled = Not Abbr.WordPredEnabled
        ' Showing the suggestions takes the focus (Mono): it goes back to the text being typed.
        MainText.Focus()
    End Sub

    Private Sub HotkeyWPPos_HotkeyPressed(ByVal sender As Object, ByVal e As System.EventArgs) Handles HotKeyWPPos.HotkeyPressed
        ' Sets the flag that Load clears.
        Abbr.SetWPPos = True
    End Sub

    Private Sub mnuSpeakWave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSpeakWave.Click
        Dim filestream As New SpFileStream()

        ' The file stream takes the same format type as the current output, so the saved wave
        ' matches what the voice produces.
        filestream.Format.Type = Voice.AudioOutputStream.Format.Type
        If dlgSaveWave.ShowDialog = DialogResult.OK Then

            Dim speakto As ISpeechBaseStream = Voice.AudioOutputStream
            filestream.Open(dlgSaveWave.FileName, SpeechStreamFileMode.SSFMCreateForWrite, False)
            Voice.AudioOutputStream = filestream
            ' The Speak button speaks the active text or, if the voice is already speaking, skips
            ' a sentence. SpeakText is asynchronous, so WaitUntilDone(-1) waits with no time limit
            ' before the output is switched back; otherwise the stream would be swapped
            ' mid-speech.
            Call btnSpeak.PerformClick()
            Voice.WaitUntilDone(-1)
            Voice.AudioOutputStream = speakto
            filestream.Close()
        End If
    End Sub
End Class
