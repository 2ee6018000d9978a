Imports Microsoft.Win32.Keylocker
Imports System.Runtime.InteropServices

Public Partial Class Main
    Public aryHotkeys(,) As String
    Public WorkingDir As String = AppDomain.CurrentDomain.BaseDirectory
    Public KeyBuffer As New Buffer
    Public Enabled, HKEnabled As Boolean
    Public LButton As Boolean, LButtonDown As Boolean
    Public RButton As Boolean, RButtonDown As Boolean
    Public MButton As Boolean, MButtonDown As Boolean
    Public intSpeed, intMaxSpeed, intAcceleration, intAccelCntr As Integer


    Public WithEvents TrayIcon As System.Windows.Forms.NotifyIcon
    Public WithEvents mnuTrayIcon As System.Windows.Forms.ContextMenu
    Public WithEvents mnuConfigure As System.Windows.Forms.MenuItem
    Private components As System.ComponentModel.IContainer
    Public WithEvents mnuToggle As System.Windows.Forms.MenuItem

    Public Sub New(ByVal MousekeysEnabled As Boolean, _
    ByVal MaxSpeed As Integer, ByVal Acceleration As Integer, _
    ByVal Hotkeys(,) As String)


        InitializeComponent()

        ' Left is the active button, and the keys are on, until changed: the tray menu starts
        ' with Disable.
        LButton = True
        HKEnabled = True
        Enabled = MousekeysEnabled
        intMaxSpeed = MaxSpeed
        intAcceleration = Acceleration
        aryHotkeys = Hotkeys

        If Enabled Then
            TrayIcon.Visible = True
            SetIcon()
        End If

        AddHandler mnuConfigure.Click, AddressOf mnuConfigure_Click
    End Sub

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.mnuTrayIcon = New System.Windows.Forms.ContextMenu
        Me.mnuConfigure = New System.Windows.Forms.MenuItem
        Me.mnuToggle = New System.Windows.Forms.MenuItem
        Me.TrayIcon = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.mnuTrayIcon.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConfigure, Me.mnuToggle})
        Me.mnuConfigure.Index = 0
        Me.mnuConfigure.Text = "&Configure"
        Me.mnuToggle.Index = 1
        Me.mnuToggle.Text = "Dis&able"
        Me.TrayIcon.ContextMenu = Me.mnuTrayIcon
        Me.TrayIcon.Text = "SelviVik Mousekeys"
        Me.TrayIcon.Visible = True
    End Sub

    ''' <summary>
    ''' Speed rises by one every Acceleration+1 calls and stops at intMaxSpeed; with Acceleration 2
    ''' and MaxSpeed 3, calls after a reset return 1,1,1,2,2,2,3. Reset always gives 1, even if
    ''' MaxSpeed is below 1.
    ''' </summary>
    Public Function GetSpeed(ByVal Reset As Boolean) As Integer

        If Reset Then
            intSpeed = 1
            intAccelCntr = 0
        Else
            If intSpeed < intMaxSpeed Then
                'Determine if we are still waiting for next speed change
                If intAccelCntr < intAcceleration Then
                    'Add 1 to the counter
                    intAccelCntr += 1
                Else
                    'Go up one speed and reset counter
                    intSpeed += 1
                    intAccelCntr = 0
                End If
            End If
        End If
        GetSpeed = intSpeed
    End Function

    Public Sub SetIcon()
        ' The icon replaced is disposed once the new one is shown.
        Dim OldIcon As Icon = TrayIcon.Icon
        'If hotkey functions are disabled, set icon to disabled icon
        If Not HKEnabled Then
            TrayIcon.Icon = New Icon(WorkingDir & "Icons\Disabled.ico")
            If Not IsNothing(OldIcon) Then OldIcon.Dispose()
            Exit Sub
        End If

        Dim zone1, zone2, zone3 As Byte


        'Set the icon based on which buttons are pressed  1=Active, 2=Click
        If LButtonDown Then
            zone1 = 2
        ElseIf LButton Then
            zone1 = 1
        End If
        If RButtonDown Then
            zone3 = 2
        ElseIf RButton Then
            zone3 = 1
        End If
        If MButtonDown Then
            zone2 = 2
        ElseIf MButton Then
            zone2 = 1
        End If
        ' Digits run left, right, middle, each 0 for off, 1 for active or 2 for held, with held
        ' taking precedence; left held plus middle active gives "201.ico".
        TrayIcon.Icon = New Icon(String.Format("{0}Icons\{1}{2}{3}.ico", _
           WorkingDir, zone1, zone3, zone2))
        If Not IsNothing(OldIcon) Then OldIcon.Dispose()

    End Sub

    Friend Sub mnuToggle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToggle.Click
        ' Flips the hotkey state each click, so menu text and icon must follow.
        HKEnabled = Not HKEnabled
        If HKEnabled Then mnuToggle.Text = "Dis&able" Else mnuToggle.Text = "En&able"
        SetIcon()
    End Sub
End Class
