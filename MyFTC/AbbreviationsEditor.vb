''' <summary>
''' Keeps a private copy of an abbreviation-to-phrase table and lets the user add, edit and delete
''' its entries. Every change goes into the copy first, and then the list view is rebuilt from it,
''' so the list shows the table's current contents. Add and Edit collect input through a
''' GetAbbreviation dialog, refuse a key that another entry already uses, and reopen the dialog when
''' they do. GetAbbreviations hands back the edited copy.
''' </summary>
Public Class AbbreviationsEditor
    Dim Abbr As Hashtable

    Public Sub New(ByVal Abbreviations As Hashtable)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Abbr = Abbreviations.Clone
        PopulateList()
    End Sub

    Private Sub AddItem(ByVal Abbreviation As String, ByVal Phrase As String)
        ' The count is taken before Add, so Index points at the new row; SubItems(1) then holds
        ' the phrase that btnEdit reads back.
        Dim Index As Integer = lsvAbbreviations.Items.Count
        lsvAbbreviations.Items.Add(Abbreviation)
        lsvAbbreviations.Items(Index).SubItems.Add(Phrase)
    End Sub
    Private Sub PopulateList()
        ' The list is cleared and rebuilt after each change, and its row order follows the
        ' Hashtable's enumeration order.
        lsvAbbreviations.Items.Clear()
        For Each Entry As DictionaryEntry In Abbr
            AddItem(Entry.Key, Entry.Value)
        Next
    End Sub
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim Editor As New GetAbbreviation
        If Editor.ShowDialog = Windows.Forms.DialogResult.OK Then
            If Abbr.ContainsKey(Editor.Abbreviation) Then
                MessageBox.Show("Abbreviation alread exist.  To edit an existing Abbreviation, select the desired abbreviation and click Edit.", "Abbreviation Exist")
                ' Opens a fresh, empty dialog, so the refused input is not carried over.
                btnAdd.PerformClick()
            Else
                Abbr.Add(Editor.Abbreviation, Editor.Phrase)
                PopulateList()
            End If
        End If
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If lsvAbbreviations.SelectedItems.Count = 0 Then Exit Sub
        ' Only the first selected row is removed, looked up by its abbreviation text as the key.
        Abbr.Remove(lsvAbbreviations.SelectedItems(0).Text)
        PopulateList()
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        If lsvAbbreviations.SelectedItems.Count = 0 Then Exit Sub
        Dim Editor As New GetAbbreviation
        Editor.Abbreviation = lsvAbbreviations.SelectedItems(0).Text
        Editor.Phrase = lsvAbbreviations.SelectedItems(0).SubItems(1).Text
        If Editor.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' An unchanged name skips the duplicate test, so only the phrase is replaced.
            If Editor.Abbreviation <> lsvAbbreviations.SelectedItems(0).Text AndAlso Abbr.ContainsKey(Editor.Abbreviation) Then
                MessageBox.Show("Abbreviation alread exist.  To edit an existing Abbreviation, select the desired abbreviation and click Edit.", "Abbreviation Exist")
                ' Reopens the editor on the entry, which is kept as it was.
                btnEdit.PerformClick()
                Exit Sub
            End If
            ' Removing the old key first lets an edit rename the abbreviation; a name that
            ' matches another entry was refused above.
            Abbr.Remove(lsvAbbreviations.SelectedItems(0).Text)
            Abbr.Add(Editor.Abbreviation, Editor.Phrase)
            PopulateList()
        End If
    End Sub
    ''' <summary>
    ''' OK and Cancel both just close the form.
    ''' </summary>
    Private Sub ExitForm(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click, btnOK.Click
        Me.Close()
    End Sub
    Public Function GetAbbreviations() As Hashtable
        Return Abbr
    End Function
End Class
