Partial Class MainWindow
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainWindow))
        Me.lstPhrases = New System.Windows.Forms.ListBox
        Me.lblPhrases = New System.Windows.Forms.Label
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.mnuFile = New System.Windows.Forms.MenuItem
        Me.mnuNew = New System.Windows.Forms.MenuItem
        Me.mnuOpen = New System.Windows.Forms.MenuItem
        Me.mnuSave = New System.Windows.Forms.MenuItem
        Me.mnuSaveUserAs = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.mnuOpenText = New System.Windows.Forms.MenuItem
        Me.mnuSaveText = New System.Windows.Forms.MenuItem
        Me.mnuSaveTextAs = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.mnuSpeakWave = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuExit = New System.Windows.Forms.MenuItem
        Me.mnuUser = New System.Windows.Forms.MenuItem
        Me.mnuPhrasesEditor = New System.Windows.Forms.MenuItem
        Me.mnuHotkeyEditor = New System.Windows.Forms.MenuItem
        Me.mnuVoiceSettings = New System.Windows.Forms.MenuItem
        Me.mnuAbbrEditor = New System.Windows.Forms.MenuItem
        Me.mnuMousekeys = New System.Windows.Forms.MenuItem
        Me.mnuPronunEditor = New System.Windows.Forms.MenuItem
        Me.mnuWPSettings = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.mnuStartupLoad = New System.Windows.Forms.MenuItem
        Me.mnuStartMinimized = New System.Windows.Forms.MenuItem
        Me.mnuAlwaysSave = New System.Windows.Forms.MenuItem
        Me.mnuWindows = New System.Windows.Forms.MenuItem
        Me.mnuNewWindow = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.mnuHelpContents = New System.Windows.Forms.MenuItem
        Me.mnuAbout = New System.Windows.Forms.MenuItem
        Me.dlgOpenUser = New System.Windows.Forms.OpenFileDialog
        Me.dlgOpenText = New System.Windows.Forms.OpenFileDialog
        Me.dlgSaveUser = New System.Windows.Forms.SaveFileDialog
        Me.dlgSaveText = New System.Windows.Forms.SaveFileDialog
        Me.grpReadMode = New System.Windows.Forms.GroupBox
        Me.btnRead = New System.Windows.Forms.Button
        Me.rdbParagraph = New System.Windows.Forms.RadioButton
        Me.rdbCharacter = New System.Windows.Forms.RadioButton
        Me.rdbWord = New System.Windows.Forms.RadioButton
        Me.rdbSeperater = New System.Windows.Forms.RadioButton
        Me.btnNext = New System.Windows.Forms.Button
        Me.btnLast = New System.Windows.Forms.Button
        Me.btnFirst = New System.Windows.Forms.Button
        Me.btnPrev = New System.Windows.Forms.Button
        Me.TrayIcon = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.mnuTrayIcon = New System.Windows.Forms.ContextMenu
        Me.mnuTrayIconExit = New System.Windows.Forms.MenuItem
        Me.HotkeyMW = New MCLHotkey.SystemWideHotkeyComponent(Me.components)
        Me.dlgNewUser = New System.Windows.Forms.OpenFileDialog
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.chkReadMode = New System.Windows.Forms.CheckBox
        Me.btnSpeak = New System.Windows.Forms.Button
        Me.btnClear = New System.Windows.Forms.Button
        Me.HotkeyWP = New MCLHotkey.SystemWideHotkeyComponent(Me.components)
        Me.HotKeyWPPos = New MCLHotkey.SystemWideHotkeyComponent(Me.components)
        Me.dlgSaveWave = New System.Windows.Forms.SaveFileDialog
        Me.grpReadMode.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstPhrases
        '
        Me.lstPhrases.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.lstPhrases.BackColor = System.Drawing.SystemColors.Window
        Me.lstPhrases.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstPhrases.DisplayMember = "y"
        Me.lstPhrases.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstPhrases.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstPhrases.ItemHeight = 18
        Me.lstPhrases.Location = New System.Drawing.Point(40, 8)
        Me.lstPhrases.Name = "lstPhrases"
        Me.lstPhrases.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstPhrases.Size = New System.Drawing.Size(515, 148)
        Me.lstPhrases.TabIndex = 3
        Me.lstPhrases.TabStop = False
        '
        'lblPhrases
        '
        Me.lblPhrases.BackColor = System.Drawing.SystemColors.Control
        Me.lblPhrases.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPhrases.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPhrases.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPhrases.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPhrases.Location = New System.Drawing.Point(8, 8)
        Me.lblPhrases.Name = "lblPhrases"
        Me.lblPhrases.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPhrases.Size = New System.Drawing.Size(33, 148)
        Me.lblPhrases.TabIndex = 4
        Me.lblPhrases.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile, Me.mnuUser, Me.mnuWindows, Me.MenuItem4})
        '
        'mnuFile
        '
        Me.mnuFile.Index = 0
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuNew, Me.mnuOpen, Me.mnuSave, Me.mnuSaveUserAs, Me.MenuItem2, Me.mnuOpenText, Me.mnuSaveText, Me.mnuSaveTextAs, Me.MenuItem5, Me.mnuSpeakWave, Me.MenuItem1, Me.mnuExit})
        Me.mnuFile.Text = "&File"
        '
        'mnuNew
        '
        Me.mnuNew.Index = 0
        Me.mnuNew.Shortcut = System.Windows.Forms.Shortcut.CtrlN
        Me.mnuNew.Text = "&New User..."
        '
        'mnuOpen
        '
        Me.mnuOpen.Index = 1
        Me.mnuOpen.Shortcut = System.Windows.Forms.Shortcut.CtrlO
        Me.mnuOpen.Text = "&Open User..."
        '
        'mnuSave
        '
        Me.mnuSave.Enabled = False
        Me.mnuSave.Index = 2
        Me.mnuSave.Shortcut = System.Windows.Forms.Shortcut.CtrlS
        Me.mnuSave.Text = "&Save User"
        '
        'mnuSaveUserAs
        '
        Me.mnuSaveUserAs.Enabled = False
        Me.mnuSaveUserAs.Index = 3
        Me.mnuSaveUserAs.Text = "Save User &As..."
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 4
        Me.MenuItem2.Text = "-"
        '
        'mnuOpenText
        '
        Me.mnuOpenText.Enabled = False
        Me.mnuOpenText.Index = 5
        Me.mnuOpenText.Shortcut = System.Windows.Forms.Shortcut.CtrlShiftO
        Me.mnuOpenText.Text = "O&pen Text File..."
        '
        'mnuSaveText
        '
        Me.mnuSaveText.Enabled = False
        Me.mnuSaveText.Index = 6
        Me.mnuSaveText.Shortcut = System.Windows.Forms.Shortcut.CtrlShiftS
        Me.mnuSaveText.Text = "Sa&ve Text File"
        '
        'mnuSaveTextAs
        '
        Me.mnuSaveTextAs.Enabled = False
        Me.mnuSaveTextAs.Index = 7
        Me.mnuSaveTextAs.Text = "Sav&e Text File As..."
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 8
        Me.MenuItem5.Text = "-"
        '
        'mnuSpeakWave
        '
        Me.mnuSpeakWave.Enabled = False
        Me.mnuSpeakWave.Index = 9
        Me.mnuSpeakWave.Text = "Speak To &Wave File"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 10
        Me.MenuItem1.Text = "-"
        '
        'mnuExit
        '
        Me.mnuExit.Index = 11
        Me.mnuExit.Shortcut = System.Windows.Forms.Shortcut.AltF4
        Me.mnuExit.Text = "E&xit"
        '
        'mnuUser
        '
        Me.mnuUser.Index = 1
        Me.mnuUser.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuPhrasesEditor, Me.mnuHotkeyEditor, Me.mnuVoiceSettings, Me.mnuAbbrEditor, Me.mnuMousekeys, Me.mnuPronunEditor, Me.mnuWPSettings, Me.MenuItem3, Me.mnuStartupLoad, Me.mnuStartMinimized, Me.mnuAlwaysSave})
        Me.mnuUser.Text = "&User Settings"
        '
        'mnuPhrasesEditor
        '
        Me.mnuPhrasesEditor.Index = 0
        Me.mnuPhrasesEditor.Text = "&Phrases Editor..."
        '
        'mnuHotkeyEditor
        '
        Me.mnuHotkeyEditor.Index = 1
        Me.mnuHotkeyEditor.Text = "&Hotkey Editor..."
        '
        'mnuVoiceSettings
        '
        Me.mnuVoiceSettings.Index = 2
        Me.mnuVoiceSettings.Text = "&Voice Settings..."
        '
        'mnuAbbrEditor
        '
        Me.mnuAbbrEditor.Index = 3
        Me.mnuAbbrEditor.Text = "&Abbreviation Editor"
        '
        'mnuMousekeys
        '
        Me.mnuMousekeys.Index = 4
        Me.mnuMousekeys.Text = "&Mousekeys Settings"
        '
        'mnuPronunEditor
        '
        Me.mnuPronunEditor.Index = 5
        Me.mnuPronunEditor.Text = "Pro&nunciations Editor..."
        '
        'mnuWPSettings
        '
        Me.mnuWPSettings.Index = 6
        Me.mnuWPSettings.Text = "W&ord Prediction Settings"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 7
        Me.MenuItem3.Text = "-"
        '
        'mnuStartupLoad
        '
        Me.mnuStartupLoad.Index = 8
        Me.mnuStartupLoad.Text = "Load on &Windows Startup"
        '
        'mnuStartMinimized
        '
        Me.mnuStartMinimized.Index = 9
        Me.mnuStartMinimized.Text = "&Start Minimized"
        '
        'mnuAlwaysSave
        '
        Me.mnuAlwaysSave.Index = 10
        Me.mnuAlwaysSave.Text = "Save Settings on &Exit"
        '
        'mnuWindows
        '
        Me.mnuWindows.Enabled = False
        Me.mnuWindows.Index = 2
        Me.mnuWindows.MdiList = True
        Me.mnuWindows.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuNewWindow})
        Me.mnuWindows.Text = "&Windows"
        '
        'mnuNewWindow
        '
        Me.mnuNewWindow.Index = 0
        Me.mnuNewWindow.Text = "&New Window"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 3
        Me.MenuItem4.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHelpContents, Me.mnuAbout})
        Me.MenuItem4.Text = "&Help"
        '
        'mnuHelpContents
        '
        Me.mnuHelpContents.Index = 0
        Me.mnuHelpContents.Text = "&Contents"
        '
        'mnuAbout
        '
        Me.mnuAbout.Index = 1
        Me.mnuAbout.Text = "&About..."
        '
        'dlgOpenUser
        '
        Me.dlgOpenUser.Filter = "MyFTC Users (*.ftc)|*.ftc"
        Me.dlgOpenUser.Title = "Open User"
        '
        'dlgOpenText
        '
        Me.dlgOpenText.Filter = "Text Files|*.txt"
        Me.dlgOpenText.Title = "Open Text File"
        '
        'dlgSaveUser
        '
        Me.dlgSaveUser.DefaultExt = "ftc"
        Me.dlgSaveUser.Filter = "MyFTC Users (*.ftc)|*.ftc"
        Me.dlgSaveUser.Title = "Save User As"
        '
        'dlgSaveText
        '
        Me.dlgSaveText.DefaultExt = "txt"
        Me.dlgSaveText.Filter = "Text Files|*.txt"
        Me.dlgSaveText.Title = "Save Text File As"
        '
        'grpReadMode
        '
        Me.grpReadMode.Controls.Add(Me.btnRead)
        Me.grpReadMode.Controls.Add(Me.rdbParagraph)
        Me.grpReadMode.Controls.Add(Me.rdbCharacter)
        Me.grpReadMode.Controls.Add(Me.rdbWord)
        Me.grpReadMode.Controls.Add(Me.rdbSeperater)
        Me.grpReadMode.Controls.Add(Me.btnNext)
        Me.grpReadMode.Controls.Add(Me.btnLast)
        Me.grpReadMode.Controls.Add(Me.btnFirst)
        Me.grpReadMode.Controls.Add(Me.btnPrev)
        Me.grpReadMode.Enabled = False
        Me.grpReadMode.Location = New System.Drawing.Point(72, 160)
        Me.grpReadMode.Name = "grpReadMode"
        Me.grpReadMode.Size = New System.Drawing.Size(488, 48)
        Me.grpReadMode.TabIndex = 0
        Me.grpReadMode.TabStop = False
        '
        'btnRead
        '
        Me.btnRead.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRead.Location = New System.Drawing.Point(376, 16)
        Me.btnRead.Name = "btnRead"
        Me.btnRead.Size = New System.Drawing.Size(40, 24)
        Me.btnRead.TabIndex = 1
        Me.btnRead.TabStop = False
        Me.btnRead.Tag = "3"
        Me.btnRead.Text = "Read"
        '
        'rdbParagraph
        '
        Me.rdbParagraph.Location = New System.Drawing.Point(16, 24)
        Me.rdbParagraph.Name = "rdbParagraph"
        Me.rdbParagraph.Size = New System.Drawing.Size(80, 16)
        Me.rdbParagraph.TabIndex = 0
        Me.rdbParagraph.Tag = "1"
        Me.rdbParagraph.Text = "Paragraph"
        '
        'rdbCharacter
        '
        Me.rdbCharacter.Location = New System.Drawing.Point(152, 24)
        Me.rdbCharacter.Name = "rdbCharacter"
        Me.rdbCharacter.Size = New System.Drawing.Size(72, 16)
        Me.rdbCharacter.TabIndex = 0
        Me.rdbCharacter.Tag = "3"
        Me.rdbCharacter.Text = "Character"
        '
        'rdbWord
        '
        Me.rdbWord.Location = New System.Drawing.Point(96, 24)
        Me.rdbWord.Name = "rdbWord"
        Me.rdbWord.Size = New System.Drawing.Size(48, 16)
        Me.rdbWord.TabIndex = 0
        Me.rdbWord.Tag = "2"
        Me.rdbWord.Text = "Word"
        '
        'rdbSeperater
        '
        Me.rdbSeperater.Location = New System.Drawing.Point(224, 24)
        Me.rdbSeperater.Name = "rdbSeperater"
        Me.rdbSeperater.Size = New System.Drawing.Size(88, 16)
        Me.rdbSeperater.TabIndex = 0
        Me.rdbSeperater.Tag = "4"
        Me.rdbSeperater.Text = "Seperater (|)"
        '
        'btnNext
        '
        Me.btnNext.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnNext.Location = New System.Drawing.Point(424, 16)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(24, 24)
        Me.btnNext.TabIndex = 1
        Me.btnNext.TabStop = False
        Me.btnNext.Tag = "4"
        Me.btnNext.Text = ">"
        '
        'btnLast
        '
        Me.btnLast.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnLast.Location = New System.Drawing.Point(456, 16)
        Me.btnLast.Name = "btnLast"
        Me.btnLast.Size = New System.Drawing.Size(24, 24)
        Me.btnLast.TabIndex = 1
        Me.btnLast.TabStop = False
        Me.btnLast.Tag = "5"
        Me.btnLast.Text = ">|"
        '
        'btnFirst
        '
        Me.btnFirst.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnFirst.Location = New System.Drawing.Point(312, 16)
        Me.btnFirst.Name = "btnFirst"
        Me.btnFirst.Size = New System.Drawing.Size(24, 24)
        Me.btnFirst.TabIndex = 1
        Me.btnFirst.TabStop = False
        Me.btnFirst.Tag = "1"
        Me.btnFirst.Text = "|<"
        '
        'btnPrev
        '
        Me.btnPrev.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPrev.Location = New System.Drawing.Point(344, 16)
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.Size = New System.Drawing.Size(24, 24)
        Me.btnPrev.TabIndex = 1
        Me.btnPrev.TabStop = False
        Me.btnPrev.Tag = "2"
        Me.btnPrev.Text = "<"
        '
        'TrayIcon
        '
        Me.TrayIcon.ContextMenu = Me.mnuTrayIcon
        Me.TrayIcon.Icon = CType(resources.GetObject("TrayIcon.Icon"), System.Drawing.Icon)
        Me.TrayIcon.Text = "MyFTC"
        Me.TrayIcon.Visible = True
        '
        'mnuTrayIcon
        '
        Me.mnuTrayIcon.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuTrayIconExit})
        '
        'mnuTrayIconExit
        '
        Me.mnuTrayIconExit.Index = 0
        Me.mnuTrayIconExit.Text = "E&xit"
        '
        'HotkeyMW
        '
        Me.HotkeyMW.Altkey = False
        Me.HotkeyMW.ControlKey = False
        Me.HotkeyMW.HotKey = System.Windows.Forms.Keys.None
        Me.HotkeyMW.ShiftKey = False
        Me.HotkeyMW.WinKey = False
        '
        'dlgNewUser
        '
        Me.dlgNewUser.CheckFileExists = False
        Me.dlgNewUser.DefaultExt = "ftc"
        Me.dlgNewUser.Filter = "MyFTC Users (*.ftc)|*.ftc"
        Me.dlgNewUser.Title = "New User"
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.chkReadMode)
        Me.pnlMain.Controls.Add(Me.lstPhrases)
        Me.pnlMain.Controls.Add(Me.grpReadMode)
        Me.pnlMain.Controls.Add(Me.btnSpeak)
        Me.pnlMain.Controls.Add(Me.btnClear)
        Me.pnlMain.Controls.Add(Me.lblPhrases)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlMain.Enabled = False
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(568, 216)
        Me.pnlMain.TabIndex = 7
        '
        'chkReadMode
        '
        Me.chkReadMode.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkReadMode.Location = New System.Drawing.Point(80, 160)
        Me.chkReadMode.Name = "chkReadMode"
        Me.chkReadMode.Size = New System.Drawing.Size(80, 16)
        Me.chkReadMode.TabIndex = 6
        Me.chkReadMode.TabStop = False
        Me.chkReadMode.Text = "ReadMode"
        '
        'btnSpeak
        '
        Me.btnSpeak.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSpeak.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSpeak.Location = New System.Drawing.Point(8, 160)
        Me.btnSpeak.Name = "btnSpeak"
        Me.btnSpeak.Size = New System.Drawing.Size(56, 24)
        Me.btnSpeak.TabIndex = 5
        Me.btnSpeak.TabStop = False
        Me.btnSpeak.Text = "Speak"
        '
        'btnClear
        '
        Me.btnClear.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClear.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClear.Location = New System.Drawing.Point(8, 188)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(56, 24)
        Me.btnClear.TabIndex = 5
        Me.btnClear.TabStop = False
        Me.btnClear.Text = "Clear"
        '
        'HotkeyWP
        '
        Me.HotkeyWP.Altkey = False
        Me.HotkeyWP.ControlKey = False
        Me.HotkeyWP.HotKey = System.Windows.Forms.Keys.None
        Me.HotkeyWP.ShiftKey = False
        Me.HotkeyWP.WinKey = False
        '
        'HotKeyWPPos
        '
        Me.HotKeyWPPos.Altkey = False
        Me.HotKeyWPPos.ControlKey = False
        Me.HotKeyWPPos.HotKey = System.Windows.Forms.Keys.None
        Me.HotKeyWPPos.ShiftKey = False
        Me.HotKeyWPPos.WinKey = False
        '
        'dlgSaveWave
        '
        Me.dlgSaveWave.DefaultExt = "wav"
        Me.dlgSaveWave.Filter = "Wave Files|*.wav"
        Me.dlgSaveWave.Title = "Save Text File As"
        '
        'MainWindow
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(568, 404)
        Me.Controls.Add(Me.pnlMain)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(11, 57)
        Me.Menu = Me.MainMenu1
        Me.MinimumSize = New System.Drawing.Size(576, 376)
        Me.Name = "MainWindow"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "MyFTC"
        Me.grpReadMode.ResumeLayout(False)
        Me.pnlMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public WithEvents lstPhrases As System.Windows.Forms.ListBox
    Public WithEvents lblPhrases As System.Windows.Forms.Label
    Public WithEvents mnuNew As System.Windows.Forms.MenuItem
    Public WithEvents mnuOpen As System.Windows.Forms.MenuItem
    Public WithEvents mnuExit As System.Windows.Forms.MenuItem
    Public WithEvents mnuFile As System.Windows.Forms.MenuItem
    Public MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnuUser As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPhrasesEditor As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHotkeyEditor As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents dlgOpenUser As System.Windows.Forms.OpenFileDialog
    Friend WithEvents mnuSave As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOpenText As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSaveText As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents dlgOpenText As System.Windows.Forms.OpenFileDialog
    Friend WithEvents dlgSaveUser As System.Windows.Forms.SaveFileDialog
    Friend WithEvents dlgSaveText As System.Windows.Forms.SaveFileDialog
    Friend WithEvents mnuSaveUserAs As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSaveTextAs As System.Windows.Forms.MenuItem
    Friend WithEvents grpReadMode As System.Windows.Forms.GroupBox
    Friend WithEvents rdbParagraph As System.Windows.Forms.RadioButton
    Friend WithEvents rdbCharacter As System.Windows.Forms.RadioButton
    Friend WithEvents rdbWord As System.Windows.Forms.RadioButton
    Friend WithEvents rdbSeperater As System.Windows.Forms.RadioButton
    Friend WithEvents btnRead As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnLast As System.Windows.Forms.Button
    Friend WithEvents btnFirst As System.Windows.Forms.Button
    Friend WithEvents btnPrev As System.Windows.Forms.Button
    Friend WithEvents TrayIcon As System.Windows.Forms.NotifyIcon
    Friend WithEvents HotkeyMW As MCLHotkey.SystemWideHotkeyComponent
    Friend WithEvents dlgNewUser As System.Windows.Forms.OpenFileDialog
    Friend WithEvents mnuTrayIcon As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuTrayIconExit As System.Windows.Forms.MenuItem
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents mnuWindows As System.Windows.Forms.MenuItem
    Friend WithEvents mnuNewWindow As System.Windows.Forms.MenuItem
    Friend WithEvents mnuVoiceSettings As System.Windows.Forms.MenuItem
    Friend WithEvents chkReadMode As System.Windows.Forms.CheckBox
    Friend WithEvents btnSpeak As System.Windows.Forms.Button
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuStartupLoad As System.Windows.Forms.MenuItem
    Friend WithEvents mnuStartMinimized As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPronunEditor As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelpContents As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAbout As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAbbrEditor As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMousekeys As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAlwaysSave As System.Windows.Forms.MenuItem
    Friend WithEvents mnuWPSettings As System.Windows.Forms.MenuItem
    Friend WithEvents HotkeyWP As MCLHotkey.SystemWideHotkeyComponent
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSpeakWave As System.Windows.Forms.MenuItem
    Friend WithEvents dlgSaveWave As System.Windows.Forms.SaveFileDialog
    Friend WithEvents HotKeyWPPos As MCLHotkey.SystemWideHotkeyComponent
#End Region
End Class
