' The MyFTC namespace.
#Region "Pronunciations Editor"

''' <summary>
''' Summary description for PronunciationsEditor.
''' </summary>
Public Class PronunciationsEditor

    ' Create the PronunciationsEditor
    Public Sub New(ByVal Pronunciations(,) As String)

        ' Call to Windows Form Designer.
        InitializeComponent()

        ' Fill the ListView if Pronunciations exist.
        If Not IsNothing(Pronunciations) Then

            ' Variable to traverse the Pronunciations array.
            Dim i As Integer

            ' Traverse the Pronunciations array.
            For i = 0 To Pronunciations.GetUpperBound(0)

                ' Add the word and the pronunciation.
                lsvPronun.Items.Add(Pronunciations(i, 0)).SubItems.Add(Pronunciations(i, 1))

            Next

        End If

    End Sub

    ' Expose the new Pronunciations.
    Public ReadOnly Property Pronunciations() As String(,)
        Get

            ' If no Pronunciations select NULL.
            If lsvPronun.Items.Count = 0 Then

                ' An empty list gives Nothing rather than a zero-length array. The constructor
                ' accepts Nothing and starts empty.
                Return Nothing

            Else

                ' Variables.
                Dim iCount As Integer = 0
                ' There is one row per item, with the word in column 0 and the pronunciation in
                ' column 1. Three items give bounds (2, 1).
                Dim sPronunciations(lsvPronun.Items.Count - 1, 1) As String

                ' Traverse the ListView.
                Dim lvwi As ListViewItem
                ' Rows follow the ListView order, which is sorted ascending by word, not the order
                ' the items were added.
                For Each lvwi In lsvPronun.Items

                    ' Assign the Pronunciation.
                    sPronunciations(iCount, 0) = lvwi.SubItems(0).Text
                    sPronunciations(iCount, 1) = lvwi.SubItems(1).Text
                    iCount += 1

                Next

                ' Return the Pronunciations.
                Return sPronunciations

            End If

        End Get
    End Property

    ''' <summary>
    ''' No duplicate check is made, so the same word added twice becomes two rows.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click

        ' Create a new GetPronunciation and show it.
        Dim gp As New GetPronunciation("", "")
        If gp.ShowDialog() = DialogResult.OK Then

            ' If an OK was received, add the Pronunciataion.
            lsvPronun.Items.Add(gp.Word).SubItems.Add(gp.Pronunciation)

        End If
        gp.Dispose()

    End Sub

    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click

        ' Variables.
        If lsvPronun.SelectedIndices.Count > 0 Then

            ' Create the GetPronunciations and show it.
            Dim gp As New GetPronunciation(lsvPronun.SelectedItems(0).SubItems(0).Text, _
            lsvPronun.SelectedItems(0).SubItems(1).Text)
            ' The new item is not selected, so SelectedItems(0) still refers to the old entry when
            ' it is removed below.
            If gp.ShowDialog() = DialogResult.OK Then

                ' If an OK was received, add the Pronunciataion.
                lsvPronun.Items.Add(gp.Word).SubItems.Add(gp.Pronunciation)

                ' Delete the previous entry.
                lsvPronun.SelectedItems(0).Remove()

            End If
            gp.Dispose()

        Else
            MessageBox.Show("Please select a word.", "No Word Selected")
        End If

    End Sub

    ''' <summary>
    ''' MultiSelect is off, so at most one item is selected and removed.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        ' If a Pronunciation is selected, delete it.
        If lsvPronun.SelectedIndices.Count > 0 Then

            ' Delete it.
            lsvPronun.SelectedItems(0).Remove()

        Else
            MessageBox.Show("Please select a word.", "No Word Selected")
        End If

    End Sub

End Class

#End Region
