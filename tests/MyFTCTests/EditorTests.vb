Imports MyFTC

''' <summary>The editors of the User Settings menu, driven as a person fills them in.</summary>
<Collection("UI")>
Public Class EditorTests
    Private Shared Function Texts(ByVal Nodes As TreeNodeCollection) As String()
        Return Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray()
    End Function

    ''' <summary>A control that its form keeps private, by its name.</summary>
    Private Shared Function Named(Of T As Control)(ByVal Form As Control, ByVal Name As String) As T
        Return DirectCast(Form.Controls.Find(Name, True)(0), T)
    End Function

    Private Shared Sub Drop(ByVal Tree As TreeView, ByVal Dragged As TreeNode, ByVal Target As TreeNode)
        Dim at As Point = Tree.PointToScreen(New Point(Target.Bounds.X + 3, Target.Bounds.Y + 3))
        Dim handler As Reflection.MethodInfo = GetType(PhrasesEditor).GetMethod("trvPhrases_DragDrop", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        handler.Invoke(Tree.FindForm(), New Object() {Tree, New DragEventArgs(New DataObject(Dragged), 0, at.X, at.Y, DragDropEffects.Move, DragDropEffects.Move)})
    End Sub

    <Fact>
    Public Sub PhrasesEditorAddsDeletesRenamesMovesImportsAndWritesTheList()
        Ui.Run(Sub()
                   Globals.aryPhrases = New String(,) {{"Needs\", "Tea."}, {"", "Hello."}}
                   Dim ed As New PhrasesEditor
                   ed.Show()
                   Dim root As TreeNode = ed.trvPhrases.Nodes(0)
                   Assert.Equal({"Needs", "Hello."}, Texts(root.Nodes))
                   ed.trvPhrases.SelectedNode = root
                   ' An existing name is refused and asked again; an empty one adds nothing.
                   Ui.Answer(Type("hello."), Press("OK"), Type("Bye."))
                   ed.btnAdd.PerformClick()
                   Ui.Answer(Type(""))
                   ed.btnAdd.PerformClick()
                   Assert.Equal({"Needs", "Hello.", "Bye."}, Texts(root.Nodes))
                   ed.trvPhrases.SelectedNode = root.Nodes(2)
                   Ui.Answer(Type("See you."))
                   ed.btnRename.PerformClick()
                   ' Delete asks first.
                   ed.trvPhrases.SelectedNode = root.Nodes(1)
                   Ui.Answer(Press("No"))
                   ed.btnDelete.PerformClick()
                   Ui.Answer(Press("Yes"))
                   ed.btnDelete.PerformClick()
                   Assert.Equal({"Needs", "See you."}, Texts(root.Nodes))
                   ' With no node selected, Add, Delete and Rename do nothing.
                   ed.trvPhrases.SelectedNode = Nothing
                   For Each button As Button In {ed.btnAdd, ed.btnDelete, ed.btnRename}
                       button.PerformClick()
                   Next
                   Assert.Equal({"Needs", "See you."}, Texts(root.Nodes))

                   ' Import: each .phr file a folder, its lines from the fourth on, a dot a level down.
                   Dim folder As String = Path.Combine(Path.GetTempPath(), "phr" & Guid.NewGuid().ToString("N").Substring(0, 6))
                   Directory.CreateDirectory(folder)
                   File.WriteAllText(Path.Combine(folder, "Food.phr"), "h1" & vbLf & "h2" & vbLf & vbLf & "h3" & vbLf & "Drinks" & vbLf & ".Milk" & vbLf & "Bread" & vbLf)
                   ed.dlgFolder.SelectedPath = folder
                   Ui.Answer(Press("OK"))
                   ed.btnImport.PerformClick()
                   Dim food As TreeNode = ed.trvPhrases.Nodes(1).Nodes(0)
                   Assert.Equal("Food", food.Text)
                   Assert.Equal({"Drinks", "Bread"}, Texts(food.Nodes))
                   Assert.Equal({"Milk"}, Texts(food.Nodes(0).Nodes))
                   ' OK is refused while the imported root stays.
                   Ui.Answer(Press("OK"))
                   ed.btnOK.PerformClick()
                   Assert.True(ed.Visible)

                   ' Drag and drop: into another folder, never into itself or its own child.
                   ed.trvPhrases.ExpandAll()
                   Ui.Pump()
                   Drop(ed.trvPhrases, food, root.Nodes(0))
                   ed.trvPhrases.ExpandAll()
                   Ui.Pump()
                   Drop(ed.trvPhrases, root.Nodes(0), root.Nodes(0).Nodes(1).Nodes(0))
                   Assert.Equal({"Tea.", "Food"}, Texts(root.Nodes(0).Nodes))
                   ed.trvPhrases.SelectedNode = ed.trvPhrases.Nodes(1)
                   Ui.Answer(Press("Yes"))
                   ed.btnDelete.PerformClick()
                   ed.btnOK.PerformClick()
                   Assert.False(ed.Visible)
                   Assert.Equal({"Needs\", "Tea.", "Needs\Food\Drinks\", "Milk", "Needs\Food\", "Bread", "", "See you."}, Globals.aryPhrases.Cast(Of String).ToArray())
               End Sub)
    End Sub

    <Fact>
    Public Sub PhrasesEditorRefusesAnEmptyPhrasesFolderAndTheMenuRefreshesTheList()
        Ui.Run(Sub()
                   Globals.aryPhrases = New String(,) {{"", "Hello."}}
                   Ui.Answer(Sub(f)
                                 Dim ed As PhrasesEditor = DirectCast(f, PhrasesEditor)
                                 ed.trvPhrases.Nodes(0).Nodes.Clear()
                                 ed.BeginInvoke(Sub()
                                                    ed.btnOK.PerformClick()
                                                    ed.trvPhrases.Nodes(0).Nodes.Add("Bye.")
                                                    ed.btnOK.PerformClick()
                                                End Sub)
                             End Sub, Press("OK"))
                   App.Window.mnuPhrasesEditor.PerformClick()
                   Assert.Contains("No Phrases", Ui.Captions)
                   Assert.Equal(New Object() {"Bye."}, App.Window.lstPhrases.Items.Cast(Of Object).ToArray())
               End Sub)
    End Sub

    ''' <summary>Picks a key and modifiers in the Get Hotkey box, noting whether F12 was offered.</summary>
    Private Shared Function Pick(ByVal Key As String, ByVal Ctrl As Boolean, ByVal Alt As Boolean, ByVal Offered As List(Of String)) As Action(Of Form)
        Return Sub(f)
                   Dim g As GetHotkey = DirectCast(f, GetHotkey)
                   Offered.Add((g.cmbKeyNum.FindStringExact("F12") >= 0) & "/" & g.chkWin.Enabled)
                   g.cmbKeyNum.SelectedIndex = g.cmbKeyNum.FindStringExact(Key)
                   g.chkCtrl.Checked = Ctrl
                   g.chkAlt.Checked = Alt
                   g.btnAssign.PerformClick()
               End Sub
    End Function

    <Fact>
    Public Sub HotkeyEditorChangesKeysOkKeepsCancelDropsAndTheNewKeyWorks()
        Ui.Run(Sub()
                   Dim w As MainWindow = App.Window
                   Globals.aryHotkeys = New String(,) {{"120", "0"}, {"122", "0"}, {"123", "0"}, {"72", "6"}, {"87", "6"}, {"80", "6"}}
                   Dim ed As New HotkeysSettings
                   ed.Show()
                   Assert.Equal({"Show/Hide (G)", "H", "□", "■", "■", "□"}, ed.lsvHotkeys.Items(3).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text).ToArray())
                   ' Two changes in one session, the editor usable after each: the second gets none of the first one's modifiers.
                   Dim offered As New List(Of String)
                   Ui.Answer(Pick("F10", True, False, offered))
                   ed.btnChange.PerformClick()
                   ed.lsvHotkeys.Items(0).Selected = False
                   ed.lsvHotkeys.Items(3).Selected = True
                   Ui.Answer(Pick("J", False, True, offered))
                   ed.btnChange.PerformClick()
                   Assert.Equal({"J", "□", "□", "■", "□"}, ed.lsvHotkeys.Items(3).SubItems.Cast(Of ListViewItem.ListViewSubItem).Skip(1).Select(Function(s) s.Text).ToArray())
                   ' Assign with no key chosen keeps the box open; closed without Assign, the hotkey stays.
                   Dim stays As Boolean
                   Ui.Answer(Sub(f)
                                 Dim g As GetHotkey = DirectCast(f, GetHotkey)
                                 g.cmbKeyNum.SelectedIndex = -1
                                 g.chkShift.Checked = True
                                 g.btnAssign.PerformClick()
                                 stays = g.Visible
                                 g.Close()
                             End Sub)
                   ed.btnChange.PerformClick()
                   Assert.True(stays)
                   Assert.Equal({"J", "□", "□", "■", "□"}, ed.lsvHotkeys.Items(3).SubItems.Cast(Of ListViewItem.ListViewSubItem).Skip(1).Select(Function(s) s.Text).ToArray())
                   ' F12 and Win: F12 only for the program's own keys, Win only for the global ones.
                   Assert.Equal({"True/False", "False/True"}, offered)
                   ed.btnOK.PerformClick()
                   Assert.Equal({"121", "2", "122", "0", "123", "0", "74", "4"}, Globals.aryHotkeys.Cast(Of String).Take(8).ToArray())

                   ' From the menu, Cancel drops the change; the global keys are registered again.
                   Ui.Answer(Sub(f)
                                 Dim hk As HotkeysSettings = DirectCast(f, HotkeysSettings)
                                 hk.lsvHotkeys.Items(0).Selected = True
                                 hk.BeginInvoke(Sub()
                                                    hk.btnChange.PerformClick()
                                                    hk.btnCancel.PerformClick()
                                                End Sub)
                             End Sub, Pick("F5", False, False, offered))
                   w.mnuHotkeyEditor.PerformClick()
                   Assert.Equal("121", Globals.aryHotkeys(0, 0))
                   ' The Show/Hide key is now Alt+J, no longer Ctrl+Alt+H.
                   Dim id As String = Program.Window(Path.GetFileNameWithoutExtension(Globals.UserFile) & " - MyFTC")
                   Globals.HotkeyPressedMW.Reset()
                   Program.Keys(id, "ctrl+alt+h")
                   Ui.Pump(500)
                   Assert.False(Globals.HotkeyPressedMW.WaitOne(0))
                   Program.Keys(id, "alt+j")
                   Ui.Pump(500)
                   Assert.True(Globals.HotkeyPressedMW.WaitOne(0))
                   Globals.HotkeyPressedMW.Reset()
               End Sub)
    End Sub

    <Fact>
    Public Sub VoiceSettingsListTheVoicesAndOkAppliesCancelKeeps()
        Ui.Run(Sub()
                   Dim w As MainWindow = App.Window
                   Dim voices, outputs As Integer
                   Ui.Answer(Sub(f)
                                 Dim v As VoiceSettings = DirectCast(f, VoiceSettings)
                                 voices = Named(Of ComboBox)(v, "cmbVoice").Items.Count
                                 outputs = Named(Of ComboBox)(v, "cmbOutput").Items.Count
                                 Named(Of ComboBox)(v, "cmbVoice").SelectedIndex = 1
                                 Named(Of TrackBar)(v, "tkbVolume").Value = 40
                                 Named(Of TrackBar)(v, "tkbRate").Value = 3
                                 v.chkSpeakOnReturn.Checked = True
                                 Press("OK")(v)
                             End Sub)
                   w.mnuVoiceSettings.PerformClick()
                   Assert.True(voices > 1, voices.ToString)
                   Assert.Equal(1, outputs)
                   Assert.Equal(1, Globals.VoiceIndex)
                   Assert.Equal(40, Globals.Voice.Volume)
                   Assert.Equal(3, Globals.Voice.Rate)
                   Assert.True(Globals.SpeakOnReturn)
                   Ui.Answer(Sub(f)
                                 Named(Of TrackBar)(f, "tkbRate").Value = -5
                                 Press("Cancel")(f)
                             End Sub)
                   w.mnuVoiceSettings.PerformClick()
                   Assert.Equal(3, Globals.Voice.Rate)
                   Globals.Voice.Rate = 0
               End Sub)
    End Sub

    ''' <summary>Fills in the Get Abbreviation box and presses OK.</summary>
    Private Shared Function Abbreviate(ByVal Abbr As String, ByVal Phrase As String) As Action(Of Form)
        Return Sub(f)
                   Dim g As GetAbbreviation = DirectCast(f, GetAbbreviation)
                   g.Abbreviation = Abbr
                   g.Phrase = Phrase
                   g.btnOK.PerformClick()
               End Sub
    End Function

    Private Shared Sub SelectItem(ByVal List As ListView, ByVal Text As String)
        For Each item As ListViewItem In List.Items
            item.Selected = (item.Text = Text)
        Next
    End Sub

    <Fact>
    Public Sub AbbreviationEditorAddsEditsDeletesAndRefusesAnExistingOne()
        Ui.Run(Sub()
                   Globals.Abbr.SetAbbr(New String(,) {{"btw ", "by the way "}, {"ty ", "thank you "}})
                   Dim ed As New AbbreviationsEditor(Globals.Abbr.Abbr)
                   ed.Show()
                   Ui.Answer(Abbreviate("gn ", "good night "))
                   ed.btnAdd.PerformClick()
                   Ui.Answer(Abbreviate("gn ", "good nap "), Press("OK"), Press("Cancel"))
                   ed.btnAdd.PerformClick()
                   Assert.Contains("Abbreviation Exist", Ui.Captions)
                   ' OK with an invalid abbreviation keeps the box open.
                   Dim stays As Boolean
                   Ui.Answer(Sub(f)
                                 Abbreviate("a b", "x")(f)
                                 stays = f.Visible
                                 Press("Cancel")(f)
                             End Sub)
                   ed.btnAdd.PerformClick()
                   Assert.True(stays)
                   SelectItem(ed.lsvAbbreviations, "gn ")
                   Ui.Answer(Abbreviate("gn", "good night all "))
                   ed.btnEdit.PerformClick()
                   SelectItem(ed.lsvAbbreviations, "btw ")
                   ed.btnDelete.PerformClick()
                   Dim result As Hashtable = ed.GetAbbreviations
                   Assert.Equal(2, result.Count)
                   Assert.Equal("good night all ", result("gn"))
                   ' Renamed to an abbreviation that exists: refused, and both entries stay.
                   SelectItem(ed.lsvAbbreviations, "ty ")
                   Dim asked As Integer = Ui.Captions.Count
                   Ui.Answer(Abbreviate("gn", "thanks "), Press("OK"), Press("Cancel"))
                   ed.btnEdit.PerformClick()
                   Assert.Equal({"Get Abbreviation", "Abbreviation Exist", "Get Abbreviation"}, Ui.Captions.Skip(asked))
                   Assert.Equal("good night all ", result("gn"))
                   Assert.Equal("thank you ", result("ty "))
                   ed.Close()

                   ' From the menu: OK applies, Cancel doesn't.
                   For Each button As String In {"Cancel", "OK"}
                       Ui.Answer(Sub(f)
                                     SelectItem(DirectCast(f, AbbreviationsEditor).lsvAbbreviations, "ty ")
                                     DirectCast(f, AbbreviationsEditor).btnDelete.PerformClick()
                                     Press(button)(f)
                                 End Sub)
                       App.Window.mnuAbbrEditor.PerformClick()
                       Assert.Equal(button = "Cancel", Globals.Abbr.Abbr.ContainsKey("ty "))
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub GetAbbreviationValidationMessages()
        Ui.Run(Sub()
                   Dim g As New GetAbbreviation
                   Dim check As Func(Of String, String, String) =
                       Function(Method, Value)
                           Dim args As Object() = {Value, ""}
                           Dim ok As Boolean = GetType(GetAbbreviation).GetMethod(Method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(g, args)
                           Return If(ok, "", CStr(args(1)))
                       End Function
                   Assert.Equal("An abbreviation is required.", check("ValidateAbbr", ""))
                   Assert.Equal("Abbreviations must be more than one character in length.", check("ValidateAbbr", "a"))
                   Assert.Equal("Abbreviations must be more than one character in length.", check("ValidateAbbr", "a "))
                   Assert.Equal("Abbreviations can only contain letters, numbers, and an optional space at the end.", check("ValidateAbbr", "a-b"))
                   Assert.Equal("Abbreviations can only contain letters, numbers, and an optional space at the end.", check("ValidateAbbr", "a b"))
                   Assert.Equal("", check("ValidateAbbr", "b2 "))
                   Assert.Equal("A phrase is required.", check("ValidatePhrase", ""))
                   Assert.Equal("Phrases cannot contain vertical bars ""|"".", check("ValidatePhrase", "a|b"))
                   Assert.Equal("", check("ValidatePhrase", "by the way "))
               End Sub)
    End Sub

    <Fact>
    Public Sub PronunciationsEditorAddsEditsDeletesAndAnEmptyListDropsTheSection()
        Ui.Run(Sub()
                   Dim ed As New PronunciationsEditor(New String(,) {{"Dr", "doctor"}})
                   ed.Show()
                   Dim list As ListView = Named(Of ListView)(ed, "lsvPronun")
                   Ui.Answer(Sub(f)
                                 Dim g As GetPronunciation = DirectCast(f, GetPronunciation)
                                 g.txtWord.Text = "St"
                                 g.txtPronun.Text = "street"
                                 g.btnOK.PerformClick()
                             End Sub)
                   Press("Add")(ed)
                   Ui.Answer(Press("OK"), Press("OK"))
                   Press("Edit")(ed)
                   Press("Delete")(ed)
                   Assert.Equal({"No Word Selected", "No Word Selected"}, Ui.Captions.Skip(1))
                   list.Items(0).Selected = True
                   Ui.Answer(Sub(f)
                                 DirectCast(f, GetPronunciation).txtPronun.Text = "doctor please"
                                 Press("OK")(f)
                             End Sub)
                   Press("Edit")(ed)
                   Assert.Equal({"Dr", "doctor please", "St", "street"}, ed.Pronunciations.Cast(Of String).ToArray())
                   ed.Close()

                   ' From the menu: OK applies an emptied list, and Save User then writes no section.
                   Globals.aryPronun = New String(,) {{"Dr", "doctor"}}
                   Ui.Answer(Sub(f)
                                 Dim pe As PronunciationsEditor = DirectCast(f, PronunciationsEditor)
                                 Named(Of ListView)(pe, "lsvPronun").Items(0).Selected = True
                                 Press("Delete")(pe)
                                 Press("OK")(pe)
                             End Sub)
                   App.Window.mnuPronunEditor.PerformClick()
                   Assert.Null(Globals.aryPronun)
                   App.Window.mnuSave.PerformClick()
                   Assert.DoesNotContain("[Pronunciations]", File.ReadAllText(Globals.UserFile))
               End Sub)
    End Sub

    <Fact>
    Public Sub WordPredictionSettingsAddDeleteAndOkAppliesThem()
        Ui.Run(Sub()
                   Dim ed As New WordPredSettingsWindow(Globals.Abbr.WordPredSettings, Globals.Abbr.Words)
                   ed.Show()
                   Dim count As Integer = ed.cmbWords.Items.Count
                   ed.cmbWords.Text = ""
                   Ui.Answer(Press("OK"))
                   ed.btnAdd.PerformClick()
                   ed.cmbWords.Text = "The"
                   Ui.Answer(Press("OK"))
                   ed.btnAdd.PerformClick()
                   ed.cmbWords.SelectedIndex = -1
                   Ui.Answer(Press("OK"))
                   ed.btnDelete.PerformClick()
                   Assert.Equal({"No Word Entered", "Word Already Exists", "No Word Selected"}, Ui.Captions)
                   ed.cmbWords.Text = "zygote"
                   ed.btnAdd.PerformClick()
                   ed.cmbWords.SelectedIndex = 0
                   ed.btnDelete.PerformClick()
                   Assert.Equal(count, ed.Words.Count)
                   Assert.NotNull(ed.Words.FindWord("zygote"))
                   ed.Close()

                   ' From the menu: the words, the number of words and the colours reach the suggestions window.
                   Ui.Answer(Sub(f)
                                 Dim wp As WordPredSettingsWindow = DirectCast(f, WordPredSettingsWindow)
                                 wp.cmbWords.Text = "quokka"
                                 wp.btnAdd.PerformClick()
                                 wp.nmcWords.Value = 3
                                 wp.lblPreview.BackColor = Color.Pink
                                 wp.btnOK.PerformClick()
                             End Sub)
                   App.Window.mnuWPSettings.PerformClick()
                   Assert.NotNull(Globals.Abbr.Words.FindWord("quokka"))
                   Assert.Equal(3, Globals.Abbr.WordPredSettings.NumOfWords)
                   Assert.Equal(Color.Pink, Globals.Abbr.WPWin.lstWords.BackColor)
               End Sub)
    End Sub
End Class
