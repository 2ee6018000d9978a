<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class HotkeysSettings
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnChange As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lsvHotkeys As System.Windows.Forms.ListView
    Friend WithEvents clmFunction As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmKey As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmShift As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmCtrl As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmAlt As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmWin As System.Windows.Forms.ColumnHeader
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnChange = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.lsvHotkeys = New System.Windows.Forms.ListView()
        Me.clmFunction = New System.Windows.Forms.ColumnHeader()
        Me.clmKey = New System.Windows.Forms.ColumnHeader()
        Me.clmShift = New System.Windows.Forms.ColumnHeader()
        Me.clmCtrl = New System.Windows.Forms.ColumnHeader()
        Me.clmAlt = New System.Windows.Forms.ColumnHeader()
        Me.clmWin = New System.Windows.Forms.ColumnHeader()
        Me.SuspendLayout()
        '
        'btnChange
        '
        Me.btnChange.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnChange.Location = New System.Drawing.Point(168, 136)
        Me.btnChange.Name = "btnChange"
        Me.btnChange.Size = New System.Drawing.Size(104, 24)
        Me.btnChange.TabIndex = 1
        Me.btnChange.Text = "Change &Hotkey"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(360, 136)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 24)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(8, 136)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(72, 24)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "&OK"
        '
        'lsvHotkeys
        '
        Me.lsvHotkeys.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clmFunction, Me.clmKey, Me.clmShift, Me.clmCtrl, Me.clmAlt, Me.clmWin})
        Me.lsvHotkeys.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lsvHotkeys.FullRowSelect = True
        Me.lsvHotkeys.GridLines = True
        Me.lsvHotkeys.HideSelection = False
        Me.lsvHotkeys.LabelWrap = False
        Me.lsvHotkeys.Location = New System.Drawing.Point(8, 8)
        Me.lsvHotkeys.MultiSelect = False
        Me.lsvHotkeys.Name = "lsvHotkeys"
        Me.lsvHotkeys.Size = New System.Drawing.Size(424, 120)
        Me.lsvHotkeys.TabIndex = 0
        Me.lsvHotkeys.View = System.Windows.Forms.View.Details
        '
        'clmFunction
        '
        Me.clmFunction.Text = "Function"
        Me.clmFunction.Width = 178
        '
        'clmKey
        '
        Me.clmKey.Text = "Key"
        Me.clmKey.Width = 98
        '
        'clmShift
        '
        Me.clmShift.Text = "Shift"
        Me.clmShift.Width = 36
        '
        'clmCtrl
        '
        Me.clmCtrl.Text = "Ctrl"
        Me.clmCtrl.Width = 36
        '
        'clmAlt
        '
        Me.clmAlt.Text = "Alt"
        Me.clmAlt.Width = 36
        '
        'clmWin
        '
        Me.clmWin.Text = "Win"
        Me.clmWin.Width = 36
        '
        'HotkeysSettings
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(442, 170)
        Me.Controls.Add(Me.lsvHotkeys)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnChange)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "HotkeysSettings"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Hotkeys Settings"
        Me.ResumeLayout(False)

    End Sub

End Class
