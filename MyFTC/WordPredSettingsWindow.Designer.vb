Partial Class WordPredSettingsWindow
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
    Friend WithEvents Label1 As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents dlgColor As System.Windows.Forms.ColorDialog
    Friend WithEvents dlgFont As System.Windows.Forms.FontDialog
    Friend WithEvents btnFont As System.Windows.Forms.Button
    Friend WithEvents btnForeColor As System.Windows.Forms.Button
    Friend WithEvents btnBackColor As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents nmcWords As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblPreview As System.Windows.Forms.Label
    Friend WithEvents cmbWords As System.Windows.Forms.ComboBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblPreview = New System.Windows.Forms.Label
        Me.nmcWords = New System.Windows.Forms.NumericUpDown
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnFont = New System.Windows.Forms.Button
        Me.btnForeColor = New System.Windows.Forms.Button
        Me.btnBackColor = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.dlgColor = New System.Windows.Forms.ColorDialog
        Me.dlgFont = New System.Windows.Forms.FontDialog
        Me.cmbWords = New System.Windows.Forms.ComboBox
        Me.GroupBox1.SuspendLayout()
        CType(Me.nmcWords, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "&Words:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblPreview)
        Me.GroupBox1.Controls.Add(Me.nmcWords)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.btnFont)
        Me.GroupBox1.Controls.Add(Me.btnForeColor)
        Me.GroupBox1.Controls.Add(Me.btnBackColor)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 136)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(208, 152)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Appearance"
        '
        'lblPreview
        '
        Me.lblPreview.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPreview.Location = New System.Drawing.Point(104, 24)
        Me.lblPreview.Name = "lblPreview"
        Me.lblPreview.Size = New System.Drawing.Size(88, 120)
        Me.lblPreview.TabIndex = 5
        '
        'nmcWords
        '
        Me.nmcWords.Location = New System.Drawing.Point(64, 120)
        Me.nmcWords.Maximum = New Decimal(New Integer() {9, 0, 0, 0})
        Me.nmcWords.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nmcWords.Name = "nmcWords"
        Me.nmcWords.Size = New System.Drawing.Size(32, 20)
        Me.nmcWords.TabIndex = 4
        Me.nmcWords.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nmcWords.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(3, 120)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 23)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "&Number of Words:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnFont
        '
        Me.btnFont.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnFont.Location = New System.Drawing.Point(16, 24)
        Me.btnFont.Name = "btnFont"
        Me.btnFont.TabIndex = 0
        Me.btnFont.Text = "&Font..."
        '
        'btnForeColor
        '
        Me.btnForeColor.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnForeColor.Location = New System.Drawing.Point(16, 56)
        Me.btnForeColor.Name = "btnForeColor"
        Me.btnForeColor.TabIndex = 1
        Me.btnForeColor.Text = "Fore &Color"
        '
        'btnBackColor
        '
        Me.btnBackColor.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnBackColor.Location = New System.Drawing.Point(16, 88)
        Me.btnBackColor.Name = "btnBackColor"
        Me.btnBackColor.TabIndex = 2
        Me.btnBackColor.Text = "&Back Color"
        '
        'btnAdd
        '
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAdd.Location = New System.Drawing.Point(136, 24)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(80, 23)
        Me.btnAdd.TabIndex = 3
        Me.btnAdd.Text = "&Add Word"
        '
        'btnDelete
        '
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDelete.Location = New System.Drawing.Point(136, 56)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(80, 23)
        Me.btnDelete.TabIndex = 5
        Me.btnDelete.Text = "&Delete Word"
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(64, 296)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.TabIndex = 7
        Me.btnOK.Text = "&OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(144, 296)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "&Cancel"
        '
        'dlgColor
        '
        Me.dlgColor.SolidColorOnly = True
        '
        'dlgFont
        '
        Me.dlgFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 72.0!)
        Me.dlgFont.MaxSize = 72
        Me.dlgFont.MinSize = 6
        Me.dlgFont.ShowEffects = False
        '
        'cmbWords
        '
        Me.cmbWords.DisplayMember = "Word"
        Me.cmbWords.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.cmbWords.Location = New System.Drawing.Point(8, 24)
        Me.cmbWords.Name = "cmbWords"
        Me.cmbWords.Size = New System.Drawing.Size(120, 104)
        Me.cmbWords.TabIndex = 1
        '
        'WordPredSettingsWindow
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(226, 325)
        Me.Controls.Add(Me.cmbWords)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "WordPredSettingsWindow"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Word Prediction Settings"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.nmcWords, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
