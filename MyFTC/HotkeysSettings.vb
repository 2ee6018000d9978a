Imports System.Windows.Forms

''' <summary>
''' Edits a working copy of aryHotkeys; column 0 of each row is the key code and column 1 the
''' modifier mask.
''' </summary>
Class HotkeysSettings
    Inherits Form

#Region " Windows Form Designer generated code "

    'C'uwent odh vunwodzh Return yohwh j'c'h Alt yohwh Ctrl yohwh Shift yohwh Kay.

#End Region

    Dim dlgGetHotkey As New GetHotkey
    Dim tmpHotkeys
    'tmpHotkeys n`oakuw izhdz`zokh uhhok`js phnlkh dh'ok'uw Hotkeys -h mdmz/`hnh,
    'ol `wh"zwuw yw"`c`uw `lz oyjhzh oh`at ojuwl."

    Private Sub HotkeysSettings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Changes go to this copy, so Cancel leaves aryHotkeys as it was.
        tmpHotkeys = aryHotkeys.Clone()
        lsvHotkeys.BeginUpdate()

        'uaf`pn`zh Functions.
        lsvHotkeys.Items.Add("Speak")
        lsvHotkeys.Items.Add("Clear")
        lsvHotkeys.Items.Add("ReadMode")
        lsvHotkeys.Items.Add("Show/Hide (G)")
        lsvHotkeys.Items.Add("Toggle Word Prediction (G)")
        lsvHotkeys.Items.Add("Set WP Position (G)")

        'izhdz`zh sayz phnlkh Hotkeys-h w ocwjhk `cdmuwy.

        'n`zh `z`jwudh `cdmuwy H/```cwjh dh"j`hvh.
        Dim aryKeys As ArrayList = HotkeyInput.HotkeyInput.GetKeyList
        ' Row i of the list pairs with row i of aryHotkeys, so the order of the Items.Add calls
        ' above must match that array.
        For i As Byte = 0 To CByte(lsvHotkeys.Items.Count - 1)
            For Each k As HotkeyInput.HotkeyInput.Key In aryKeys
                If k.KeyCode = aryHotkeys(i, 0) Then
                    lsvHotkeys.Items(i).SubItems.Add(k.KeyDescription)
                End If
            Next

            'n`zh oayi`c`cwjh `cdmuwy hazohxjwls ayw-"`.
            'tmpHotkeys hdj`wsh bs"v uaf`pn`zh ayw-"`khwnh.
            SetLine(i, tmpHotkeys(i, 1))
        Next

        ' Selecting the first row gives Change a target from the start.
        lsvHotkeys.Items(0).Selected = True
        lsvHotkeys.EndUpdate()
    End Sub

    Private Sub btnChange_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnChange.Click
        If lsvHotkeys.SelectedIndices.Count = 1 Then
            Dim HK As Byte()
            HK = dlgGetHotkey.GetHotkey(CByte(tmpHotkeys(lsvHotkeys.SelectedIndices(0), 0)), _
                                        CByte(tmpHotkeys(lsvHotkeys.SelectedIndices(0), 1)), _
                                        (lsvHotkeys.SelectedItems(0).Text.IndexOf("(G)") >= 0))
            ' Closed without Assign: the hotkey stays as it was.
            If IsNothing(HK) Then Exit Sub

            'Khwnh c`Keys dzayi`c`cwjhk yp tmpHotkeys, ohj"o oeo`vhk yp lsvHotkeys.
            lsvHotkeys.BeginUpdate()
            Dim FunctionText As String = lsvHotkeys.SelectedItems(0).Text
            ' Clearing the subitems also empties the item text, so the text is put back before the
            ' columns are rebuilt.
            lsvHotkeys.SelectedItems(0).SubItems.Clear()
            lsvHotkeys.SelectedItems(0).Text = FunctionText

            'tmpHotkeys dh'ok'uw k"u"u C5 `o"n.
            '"n`zh uh"hhuw uaf`pn`zh, ytWa`.
            lsvHotkeys.SelectedItems(0).SubItems.Add(CType(dlgGetHotkey.cmbKeyNum.SelectedItem, HotkeyInput.HotkeyInput.Key).KeyDescription)
            SetLine(CByte(lsvHotkeys.SelectedIndices(0)), HK(1))
            lsvHotkeys.EndUpdate()

            ' Only the working copy is updated; aryHotkeys stays unchanged until OK.
            tmpHotkeys(lsvHotkeys.SelectedIndices(0), 0) = HK(0)
            tmpHotkeys(lsvHotkeys.SelectedIndices(0), 1) = HK(1)
        End If
    End Sub

    ''' <summary>
    ''' Appends the Shift, Ctrl, Alt and Win columns from a mask where Shift=1, Ctrl=2, Alt=4 and
    ''' Win=8.
    ''' </summary>
    Private Sub SetLine(ByVal Row As Byte, ByVal Shift As Byte)
        'c`touwk uh`j`wujh j.
        Dim Boxes() As Char = {"□"c, "■"c}

        'bohjwh w"`ok w"obmun -h H.
        'Khwnh vus`zwk ukm phhjh: JJHy Hotkey dh"c"u uponzw ayw-"`khwnw.
        Dim Modes(1, 3) As Byte

        Modes(0, 0) = 0 : Modes(0, 1) = 0 : Modes(0, 2) = 0 : Modes(0, 3) = 0
        Modes(1, 0) = 1
        Modes(1, 1) = 2
        Modes(1, 2) = 4
        Modes(1, 3) = 8

        'n`zh "`cwjhk `cdmuwh w ayw-"`khwnw.
        For num As Int16 = 3 To 0 Step -1
            ' Weights are taken largest first, and each one exceeds the sum of the smaller ones. A
            ' mask of 6 marks Alt (4) and then Ctrl (2). The mask is expected to be 0 to 15.
            If Shift >= Modes(1, num) Then
                Shift -= Modes(1, num)
                Modes(0, num) = 1
            End If
        Next

        'uponzw ayw-"`khwnh.
        For num As Byte = 0 To 3
            ' Modes(0, num) is 0 or 1, which picks the empty box or the filled box.
            lsvHotkeys.Items(Row).SubItems.Add(Boxes(Modes(0, num)))
        Next
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Only OK commits the working copy.
        aryHotkeys = tmpHotkeys
        Me.Close()
    End Sub

    Private Sub HotkeysSettings_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested, lsvHotkeys.HelpRequested, btnChange.HelpRequested, btnOK.HelpRequested, btnCancel.HelpRequested
        Help.ShowHelp(Me, Workingdir & "MYFTC HELP.CHM", _
            "MYFTC HELP.CHM::/hotkey_settings.htm")
    End Sub
End Class
