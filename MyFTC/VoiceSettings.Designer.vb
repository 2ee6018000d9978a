Partial Class VoiceSettings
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
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.cmbVoice = New System.Windows.Forms.ComboBox
        Me.tkbVolume = New System.Windows.Forms.TrackBar
        Me.tkbRate = New System.Windows.Forms.TrackBar
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.chkSpeakOnReturn = New System.Windows.Forms.CheckBox
        Me.cmbOutput = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        CType(Me.tkbVolume, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tkbRate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmbVoice
        '
        Me.cmbVoice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbVoice.Location = New System.Drawing.Point(56, 8)
        Me.cmbVoice.Name = "cmbVoice"
        Me.cmbVoice.Size = New System.Drawing.Size(144, 21)
        Me.cmbVoice.TabIndex = 1
        '
        'tkbVolume
        '
        Me.tkbVolume.Location = New System.Drawing.Point(40, 56)
        Me.tkbVolume.Maximum = 100
        Me.tkbVolume.Name = "tkbVolume"
        Me.tkbVolume.Size = New System.Drawing.Size(136, 45)
        Me.tkbVolume.TabIndex = 3
        Me.tkbVolume.TickFrequency = 10
        '
        'tkbRate
        '
        Me.tkbRate.LargeChange = 2
        Me.tkbRate.Location = New System.Drawing.Point(40, 112)
        Me.tkbRate.Minimum = -10
        Me.tkbRate.Name = "tkbRate"
        Me.tkbRate.Size = New System.Drawing.Size(136, 45)
        Me.tkbRate.TabIndex = 5
        Me.tkbRate.TickFrequency = 2
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(20, 222)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(72, 24)
        Me.btnOK.TabIndex = 9
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(116, 222)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 24)
        Me.btnCancel.TabIndex = 10
        Me.btnCancel.Text = "Cancel"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 24)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "V&oice:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(80, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 24)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "&Volume:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(80, 88)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 24)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "&Rate:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'chkSpeakOnReturn
        '
        Me.chkSpeakOnReturn.Location = New System.Drawing.Point(12, 190)
        Me.chkSpeakOnReturn.Name = "chkSpeakOnReturn"
        Me.chkSpeakOnReturn.Size = New System.Drawing.Size(184, 24)
        Me.chkSpeakOnReturn.TabIndex = 8
        Me.chkSpeakOnReturn.Text = "&Speak When Enter is Pressed"
        '
        'cmbOutput
        '
        Me.cmbOutput.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOutput.FormattingEnabled = True
        Me.cmbOutput.Location = New System.Drawing.Point(55, 163)
        Me.cmbOutput.Name = "cmbOutput"
        Me.cmbOutput.Size = New System.Drawing.Size(141, 21)
        Me.cmbOutput.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 166)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(42, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "&Output:"
        '
        'VoiceSettings
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(208, 254)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cmbOutput)
        Me.Controls.Add(Me.chkSpeakOnReturn)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.tkbVolume)
        Me.Controls.Add(Me.cmbVoice)
        Me.Controls.Add(Me.tkbRate)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "VoiceSettings"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Voice Settings"
        CType(Me.tkbVolume, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tkbRate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private WithEvents cmbVoice As System.Windows.Forms.ComboBox
    Private WithEvents tkbVolume As System.Windows.Forms.TrackBar
    Private WithEvents tkbRate As System.Windows.Forms.TrackBar
    Private WithEvents btnOK As System.Windows.Forms.Button
    Private WithEvents btnCancel As System.Windows.Forms.Button
    Private WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents Label2 As System.Windows.Forms.Label
    Private WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbOutput As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkSpeakOnReturn As System.Windows.Forms.CheckBox
End Class
