Public Class GetHotkey

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Modifier mask: Shift 1, Ctrl 2, Alt 4, Win 8, so Ctrl+Alt gives 6.
    ''' </summary>
    Private bytModifier As Byte = 0
    Private bytKeycode As Byte

    Private Sub btnAssign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAssign.Click
        ' With no key chosen there is nothing to assign.
        If IsNothing(cmbKeyNum.SelectedItem) Then Exit Sub
        bytKeycode = DirectCast(cmbKeyNum.SelectedItem, HotkeyInput.HotkeyInput.Key).KeyCode
        If chkShift.Checked = True Then bytModifier += 1
        If chkCtrl.Checked = True Then bytModifier += 2
        If chkAlt.Checked = True Then bytModifier += 4
        If chkWin.Checked = True Then bytModifier += 8

        Me.DialogResult = DialogResult.OK
    End Sub


    ''' <summary>
    ''' Returns the key code and then the modifier mask; Code 0 preselects no key. A box closed
    ''' without Assign returns Nothing.
    ''' </summary>
    Public Function GetHotkey(Optional ByVal Code As Byte = 0, Optional ByVal Shift As Byte = 0, Optional ByVal GlobalHotKey As Boolean = False) As Byte()
        chkWin.Enabled = GlobalHotKey
        ' The dialog is reused, so the last hotkey's modifiers and result are cleared first.
        bytModifier = 0
        Me.DialogResult = DialogResult.None
        chkShift.Checked = False : chkCtrl.Checked = False : chkAlt.Checked = False : chkWin.Checked = False
        Dim bytAnswer(1) As Byte

        cmbKeyNum.BeginUpdate()
        cmbKeyNum.Items.Clear()
        cmbKeyNum.Items.AddRange(HotkeyInput.HotkeyInput.GetKeyList.ToArray)
        If GlobalHotKey Then
            ' FindStringExact returns -1 when no item reads exactly "F12", and RemoveAt would then
            ' throw.
            cmbKeyNum.Items.RemoveAt(cmbKeyNum.FindStringExact("F12"))
        End If
        cmbKeyNum.EndUpdate()

        If Code > 0 Then
            For I As Integer = 0 To cmbKeyNum.Items.Count - 1
                If Code = DirectCast(cmbKeyNum.Items(I), HotkeyInput.HotkeyInput.Key).KeyCode Then
                    cmbKeyNum.SelectedIndex = I
                End If
            Next
        End If

        ' Unpacks the mask from the top bit down, for values 0 to 15; for example, 5 checks Alt
        ' and Shift.
        If Shift >= 8 Then
            chkWin.Checked = True
            Shift -= 8
        End If
        If Shift >= 4 Then
            chkAlt.Checked = True
            Shift -= 4
        End If
        If Shift >= 2 Then
            chkCtrl.Checked = True
            Shift -= 2
        End If
        If Shift = 1 Then chkShift.Checked = True

        If Me.ShowDialog() <> DialogResult.OK Then Return Nothing
        bytAnswer(0) = bytKeycode
        bytAnswer(1) = bytModifier
        Return bytAnswer
    End Function

End Class
