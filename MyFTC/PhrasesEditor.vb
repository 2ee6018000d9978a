Public Class PhrasesEditor
    Inherits System.Windows.Forms.Form

    Dim arlPhrases As New ArrayList

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    Private Sub PopulateTree()
        Dim i As Integer
        Dim data(Globals.aryPhrases.GetUpperBound(0)) As String
        Dim pieces() As String

        'Get the phrases in a one-dimensional array.
        For i = 0 To Globals.aryPhrases.GetUpperBound(0)
            ' Column 0 holds the folder path ending in a backslash, or is empty, so joining the
            ' two columns gives the full path.
            data(i) = Globals.aryPhrases(i, 0) & Globals.aryPhrases(i, 1)
        Next

        'Add the nodes into the TreeView.
        trvPhrases.BeginUpdate()
        ' Clears the existing children so that reloading does not add every entry twice.
        trvPhrases.Nodes(0).Nodes.Clear()

        For i = 0 To data.GetUpperBound(0)
            ' Skip blank lines.
            If data(i).TrimStart(New Char() {}).Length > 0 Then
                ' Each backslash-separated segment becomes one tree level, so "Greetings\Hello"
                ' makes a "Greetings" folder holding "Hello".
                pieces = data(i).Trim().Split("\"c)

                MakeTreeViewPath(trvPhrases.Nodes(0).Nodes, pieces, 0)
            End If
        Next i

        trvPhrases.EndUpdate()
    End Sub

    ' Add a node to the TreeView corresponding to a path.
    ' fields holds strings listed from the path root
    ' to the node that should be added. field_num indicates
    ' which field we are looking for at this level
    ' of the tree.
    Private Sub MakeTreeViewPath(ByVal parent_nodes As TreeNodeCollection, _
        ByVal fields() As String, ByVal field_num As Integer)

        ' The recursion ends once every segment has a node.
        If field_num > fields.GetUpperBound(0) Then Exit Sub

        ' Search for the node among the current children.
        Dim found As Boolean
        Dim child_node As TreeNode
        ' Matching is exact and case-sensitive, so identical paths share the same folders.
        For Each child_node In parent_nodes
            If child_node.Text = fields(field_num) Then
                MakeTreeViewPath(child_node.Nodes, fields, field_num + 1)
                found = True
            End If
        Next child_node

        ' If we didn't find the node, add it.
        If Not found Then
            Dim new_node As TreeNode
            new_node = parent_nodes.Add(fields(field_num))
            new_node.EnsureVisible()
            MakeTreeViewPath(new_node.Nodes, fields, field_num + 1)
        End If
    End Sub

    Private Sub SavePhrases(ByVal parent_node As TreeNode)
        ' Recursive first.
        Dim child_node As TreeNode
        For Each child_node In parent_node.Nodes
            SavePhrases(child_node)
        Next
        If parent_node.Nodes.Count = 0 Then
            ' Drops the root text and its backslash, so "Phrases\Greetings\Hello" is saved as
            ' "Greetings\Hello". Only nodes with no children are saved, so an empty folder is
            ' saved as if it were a phrase.
            arlPhrases.Add(parent_node.FullPath.Substring(parent_node.FullPath.IndexOf("\") + 1, parent_node.FullPath.Length - parent_node.FullPath.IndexOf("\") - 1))
        End If

    End Sub

    Private Sub PhrasesEditor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PopulateTree()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' Add, Delete and Rename act on the selected node: with none selected they do nothing.
        If IsNothing(trvPhrases.SelectedNode) Then Exit Sub
AddAgain:
        Dim strnewphrase As String
        strnewphrase = InputBox("Enter a new folder name or phrase:", "Add Folder/Phrases", "", -1, -1)
        ' InputBox returns an empty string on Cancel, so an empty entry adds nothing.
        If strnewphrase = "" Then Exit Sub
        ' New entries go under the selected node. Sibling names are compared without regard to
        ' case, and a clash asks for the name again.
        For Each node As TreeNode In trvPhrases.SelectedNode.Nodes
            If node.Text.ToLower = strnewphrase.ToLower Then
                MsgBox("Folder or Phrase Already Exists.")
                GoTo AddAgain
            End If
        Next
        trvPhrases.SelectedNode.Nodes.Add(strnewphrase)
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim strDeleteWhat As String = ""
        If IsNothing(trvPhrases.SelectedNode) Then Exit Sub
        If trvPhrases.SelectedNode.Nodes.Count = 0 Then
            strDeleteWhat = "folder or phrase?"
        Else
            strDeleteWhat = "folder?  All folders and phrases will also be deleted."
        End If
        If MsgBox("Are you sure you want to delete this " & strDeleteWhat, MsgBoxStyle.YesNo, "Delete Folder/Phrases") = MsgBoxResult.Yes Then
            trvPhrases.SelectedNode.Remove()
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        'makes sure that all imported/created phrases are moved to the main Phrases node and ensures that at least 1 phrase is in the main Phrases node
        If trvPhrases.Nodes.Count <> 1 Then
            MessageBox.Show("You must move all of you imported folders and phrases to the main Phrases folder and delete the Imported Phrases folder.", "Imported Phrases")
            Exit Sub
        ElseIf trvPhrases.Nodes(0).Nodes.Count = 0 Then
            MessageBox.Show("There must be at least one phrase or folder in the Phrases folder.", "No Phrases")
            Exit Sub
        End If
        SavePhrases(trvPhrases.Nodes(0))
        ReDim Globals.aryPhrases(arlPhrases.Count - 1, 1)
        For i As Integer = 0 To arlPhrases.Count - 1
            If InStr(arlPhrases(i), "\") <> 0 Then
                ' Splits at the last backslash: "Greetings\Hello" gives column 0 "Greetings\" and
                ' column 1 "Hello". Column 0 keeps its trailing backslash so that joining the two
                ' columns on load rebuilds the full path.
                Globals.aryPhrases(i, 0) = arlPhrases(i).ToString.Substring(0, arlPhrases(i).ToString.LastIndexOf("\") + 1)
                Globals.aryPhrases(i, 1) = arlPhrases(i).ToString.Substring(arlPhrases(i).ToString.LastIndexOf("\") + 1, arlPhrases(i).ToString.Length - arlPhrases(i).ToString.LastIndexOf("\") - 1)
            Else
                Globals.aryPhrases(i, 0) = ""
                Globals.aryPhrases(i, 1) = CStr(arlPhrases(i))
            End If
        Next
        Me.Close()
    End Sub

    Private Sub trvPhrases_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles trvPhrases.ItemDrag
        ' Move the dragged node.
        DoDragDrop(e.Item, DragDropEffects.Move)
    End Sub

    Private Sub trvPhrases_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles trvPhrases.DragEnter
        ' Allow the move.
        e.Effect = DragDropEffects.Move
    End Sub

    Private Sub trvPhrases_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles trvPhrases.DragDrop
        ' Process a drop if the data includes TreeNode objects.
        If e.Data.GetDataPresent("System.Windows.Forms.TreeNode", False) Then
            ' Get the TreeView that is the drop target.
            Dim tv As TreeView = CType(sender, TreeView)

            ' Get the target drop node.
            Dim drop_node As TreeNode = tv.GetNodeAt(tv.PointToClient(New Point(e.X, e.Y)))

            ' Get the dragged node.
            Dim drag_node As TreeNode = CType(e.Data.GetData("System.Windows.Forms.TreeNode"), TreeNode)

            If drop_node IsNot Nothing AndAlso drop_node.TreeView Is drag_node.TreeView Then

                ' Don't allow the user to drop a node on itself or on one of its children.
                Dim ancestor As TreeNode = drop_node
                ' Walks up from the drop target. Reaching the dragged node means the target is
                ' inside the dragged subtree.
                Do While ancestor IsNot Nothing AndAlso ancestor IsNot drag_node
                    ancestor = ancestor.Parent
                Loop

                If ancestor Is Nothing Then
                    ' Move the dragged node to its new location.
                    drop_node.Nodes.Add(drag_node.Clone)

                    drop_node.Expand()
                    drag_node.Remove()
                End If
            End If
        End If
    End Sub

    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        Dim impt As New MyFTC.Import
        If dlgFolder.ShowDialog = Windows.Forms.DialogResult.OK Then
            trvPhrases.BeginUpdate()
            trvPhrases.Nodes.Add("Imorted Phrases")
            ' The import goes under the root just added, which OK refuses to save until the user
            ' moves its contents and removes it.
            impt.ImportEZK(dlgFolder.SelectedPath, trvPhrases.Nodes(trvPhrases.Nodes.Count - 1).Nodes)
            trvPhrases.EndUpdate()
        End If
    End Sub

    Private Sub btnRename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRename.Click
        'Renames the selected folder or phrase
        If IsNothing(trvPhrases.SelectedNode) Then Exit Sub
        Dim strNewPhrase As String = InputBox("Rename Folder or Phrase:", "Rename", trvPhrases.SelectedNode.Text, -1, -1)
        ' An empty entry keeps the old text.
        If strNewPhrase <> "" Then
            trvPhrases.SelectedNode.Text = strNewPhrase
        End If
    End Sub

    Private Sub PhrasesEditor_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested, trvPhrases.HelpRequested, btnAdd.HelpRequested, btnDelete.HelpRequested, btnRename.HelpRequested, btnImport.HelpRequested, btnOK.HelpRequested, btnCancel.HelpRequested
        Help.ShowHelp(Me, Globals.Workingdir & "MYFTC HELP.CHM", "MYFTC HELP.CHM::/phrase_editor.htm")
    End Sub
End Class
