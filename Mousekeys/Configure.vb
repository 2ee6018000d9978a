Partial Public Class Main
    ''' <summary>
    ''' Opens the settings dialog; OK applies them and shows or hides the tray icon, Cancel keeps
    ''' everything as it was. The key table is not edited here.
    ''' </summary>
    Private Sub mnuConfigure_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim dlg As New ConfigureDialog(Enabled, intMaxSpeed, intAcceleration)
        If dlg.ShowDialog() = DialogResult.OK Then
            Enabled = dlg.chkEnabled.Checked
            intMaxSpeed = CInt(dlg.nmcMaxSpeed.Value)
            intAcceleration = CInt(dlg.nmcAcceleration.Value)
            TrayIcon.Visible = Enabled
            If Enabled Then SetIcon()
        End If
        dlg.Dispose()
    End Sub
End Class

Public Class ConfigureDialog : Inherits Form
    Friend WithEvents chkEnabled As New CheckBox
    Friend WithEvents nmcMaxSpeed As New NumericUpDown
    Friend WithEvents nmcAcceleration As New NumericUpDown
    Friend WithEvents btnOK As New Button
    Friend WithEvents btnCancel As New Button

    Public Sub New(ByVal MousekeysEnabled As Boolean, ByVal MaxSpeed As Integer, ByVal Acceleration As Integer)
        Me.Text = "Mousekeys Settings"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.ClientSize = New Size(240, 130)
        chkEnabled.Text = "&Enabled"
        chkEnabled.SetBounds(12, 10, 200, 20)
        AddRow("&Maximum speed:", nmcMaxSpeed, 40, MaxSpeed)
        AddRow("&Acceleration:", nmcAcceleration, 70, Acceleration)
        btnOK.Text = "OK" : btnOK.DialogResult = DialogResult.OK : btnOK.SetBounds(72, 100, 75, 23)
        btnCancel.Text = "Cancel" : btnCancel.DialogResult = DialogResult.Cancel : btnCancel.SetBounds(155, 100, 75, 23)
        Me.Controls.AddRange(New Control() {chkEnabled, btnOK, btnCancel})
        Me.AcceptButton = btnOK
        Me.CancelButton = btnCancel
        chkEnabled.Checked = MousekeysEnabled
    End Sub

    Private Sub AddRow(ByVal Caption As String, ByVal Box As NumericUpDown, ByVal Top As Integer, ByVal Value As Integer)
        Dim lbl As New Label
        lbl.Text = Caption
        lbl.SetBounds(12, Top + 2, 110, 20)
        Box.Maximum = 100
        Box.SetBounds(130, Top, 100, 20)
        Box.Value = Math.Min(Math.Max(Value, 0), 100)
        Me.Controls.AddRange(New Control() {lbl, Box})
    End Sub
End Class
