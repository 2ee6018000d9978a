Partial Class GetHotkey
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    Friend WithEvents cmbKeyNum As System.Windows.Forms.ComboBox
    Friend WithEvents btnAssign As System.Windows.Forms.Button
    Friend WithEvents chkAlt As System.Windows.Forms.CheckBox
    Friend WithEvents chkCtrl As System.Windows.Forms.CheckBox
    Friend WithEvents chkShift As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkWin As System.Windows.Forms.CheckBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.cmbKeyNum = New System.Windows.Forms.ComboBox
        Me.btnAssign = New System.Windows.Forms.Button
        Me.chkAlt = New System.Windows.Forms.CheckBox
        Me.chkCtrl = New System.Windows.Forms.CheckBox
        Me.chkShift = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.chkWin = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'cmbKeyNum
        '
        Me.cmbKeyNum.DisplayMember = "KeyDescription"
        Me.cmbKeyNum.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKeyNum.Location = New System.Drawing.Point(40, 40)
        Me.cmbKeyNum.Name = "cmbKeyNum"
        Me.cmbKeyNum.Size = New System.Drawing.Size(120, 21)
        Me.cmbKeyNum.TabIndex = 4
        Me.cmbKeyNum.ValueMember = "KeyCode"
        '
        'btnAssign
        '
        Me.btnAssign.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAssign.Location = New System.Drawing.Point(168, 40)
        Me.btnAssign.Name = "btnAssign"
        Me.btnAssign.Size = New System.Drawing.Size(64, 24)
        Me.btnAssign.TabIndex = 5
        Me.btnAssign.Text = "A&ssign"
        '
        'chkAlt
        '
        Me.chkAlt.Location = New System.Drawing.Point(120, 8)
        Me.chkAlt.Name = "chkAlt"
        Me.chkAlt.Size = New System.Drawing.Size(56, 24)
        Me.chkAlt.TabIndex = 2
        Me.chkAlt.Text = "&Alt"
        '
        'chkCtrl
        '
        Me.chkCtrl.Location = New System.Drawing.Point(64, 8)
        Me.chkCtrl.Name = "chkCtrl"
        Me.chkCtrl.Size = New System.Drawing.Size(56, 24)
        Me.chkCtrl.TabIndex = 1
        Me.chkCtrl.Text = "&Ctrl"
        '
        'chkShift
        '
        Me.chkShift.Location = New System.Drawing.Point(8, 8)
        Me.chkShift.Name = "chkShift"
        Me.chkShift.Size = New System.Drawing.Size(56, 24)
        Me.chkShift.TabIndex = 0
        Me.chkShift.Text = "S&hift"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 24)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "&Key"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkWin
        '
        Me.chkWin.Enabled = False
        Me.chkWin.Location = New System.Drawing.Point(176, 8)
        Me.chkWin.Name = "chkWin"
        Me.chkWin.Size = New System.Drawing.Size(56, 24)
        Me.chkWin.TabIndex = 2
        Me.chkWin.Text = "&Win"
        '
        'GetHotkey
        '
        Me.AcceptButton = Me.btnAssign
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(232, 66)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.chkAlt)
        Me.Controls.Add(Me.btnAssign)
        Me.Controls.Add(Me.cmbKeyNum)
        Me.Controls.Add(Me.chkCtrl)
        Me.Controls.Add(Me.chkShift)
        Me.Controls.Add(Me.chkWin)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "GetHotkey"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Set Hotkey"
        Me.ResumeLayout(False)

    End Sub

End Class
