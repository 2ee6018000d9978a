' Lets the user edit the prediction word list and the look of the word window. The constructor
' loads a word collection into the combo box, and a settings object's font, colors and word count
' into a sample label and a counter. The buttons change those controls in place, and the two
' read-only properties build the results back from the controls after the dialog closes; the
' constructor's arguments are not kept.
Imports System.Windows.Forms
Imports MyFTC.Abbreviations

Public Class WordPredSettingsWindow
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New(ByVal WPSettings As WordsWindowSettings, ByVal Words As Words)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        cmbWords.BeginUpdate()
        ' BeginUpdate and EndUpdate stop the combo box from redrawing while the whole collection
        ' loads; items keep their own type, which the Words property casts back to Word.
        cmbWords.Items.AddRange(Words.ToArray)
        cmbWords.EndUpdate()

        lblPreview.Font = WPSettings.Font
        lblPreview.ForeColor = WPSettings.ForeColor
        lblPreview.BackColor = WPSettings.BackColor
        lblPreview.Text = String.Format("1. the{0}2. is{0}3. for{0}4. a{0}5. to", vbCrLf)
        nmcWords.Value = WPSettings.NumOfWords
    End Sub

#End Region

    Public ReadOnly Property WPSettings() As WordsWindowSettings
        Get
            ' Inside the getter the property name stands for its own return value, so this block
            ' fills that value from the preview label and counter.
            With WPSettings
                .Font = lblPreview.Font
                .ForeColor = lblPreview.ForeColor
                .BackColor = lblPreview.BackColor
                ' Convert.ToByte rounds a fractional counter value and throws for anything outside
                ' 0 to 255.
                .NumOfWords = Convert.ToByte(nmcWords.Value)
            End With
        End Get
    End Property

    Public ReadOnly Property Words() As Words
        Get
            ' An empty list yields Nothing rather than an empty collection, so callers must test
            ' for it.
            If cmbWords.Items.Count = 0 Then
                Return Nothing
            End If

            Dim w As New Words

            For Each o As Object In cmbWords.Items
                w.Add(CType(o, Word))
            Next

            Return w
        End Get
    End Property

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' FindStringExact matches item text without regard to case and returns -1 when nothing
        ' matches, so typing "The" when "the" is listed counts as a duplicate.
        If cmbWords.Text <> "" And cmbWords.FindStringExact(cmbWords.Text) = -1 Then
            cmbWords.Items.Add(New Word(cmbWords.Text, 0))
        ElseIf cmbWords.FindStringExact(cmbWords.Text) >= 0 Then
            MessageBox.Show("The word you entered is already in the word list.", "Word Already Exists")
        Else
            MessageBox.Show("Please enter a word to be added to the word list.", "No Word Entered")
        End If
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If cmbWords.SelectedIndex >= 0 Then
            cmbWords.Items.Remove(cmbWords.SelectedItem)
        Else
            MessageBox.Show("Please select a word from the word list to delete.", "No Word Selected")
        End If
    End Sub

    Private Sub btnFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFont.Click
        dlgFont.Font = lblPreview.Font
        If dlgFont.ShowDialog = DialogResult.OK Then
            lblPreview.Font = dlgFont.Font
        End If
    End Sub

    Private Sub btnForeColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnForeColor.Click
        ' One color dialog serves both color buttons, so it is reset to the matching label color
        ' before each use; the label changes only on OK.
        dlgColor.Color = lblPreview.ForeColor
        If dlgColor.ShowDialog = DialogResult.OK Then
            lblPreview.ForeColor = dlgColor.Color
        End If
    End Sub

    Private Sub btnBackColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackColor.Click
        dlgColor.Color = lblPreview.BackColor
        If dlgColor.ShowDialog = DialogResult.OK Then
            lblPreview.BackColor = dlgColor.Color
        End If
    End Sub
End Class
