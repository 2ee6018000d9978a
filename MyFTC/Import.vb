' Builds a tree from every *.phr file in a folder: each file adds one top-level node named after
' the file, its non-blank lines are read into a list, and lines from the fourth onward are nested
' under it. MakeTree handles one line per recursive call, carrying the current parent node and its
' depth.
Imports System.Windows.Forms
Imports System.IO

Public Class Import
    Sub ImportEZK(ByVal Folder As String, ByRef Tree As TreeNodeCollection)
        Directory.SetCurrentDirectory(Folder)

        Dim aryFiles() As String = Directory.GetFiles(Folder, "*.phr")

        'n`zh oa`wbz-h dh j`c yp aryFiles.
        Dim counter As Integer
        For counter = 0 To aryFiles.GetUpperBound(0)
            ' For "C:\a\x.phr" the last separator is at 4 and the length is 10, so the substring
            ' starts at 5 and takes 10-4-5 = 1 character, "x", dropping ".phr".
            Tree.Add(aryFiles(counter).Substring(aryFiles(counter).LastIndexOf(Path.DirectorySeparatorChar) + 1, _
                                                aryFiles(counter).Length - aryFiles(counter).LastIndexOf(Path.DirectorySeparatorChar) - 5))
            Dim MyLines As ArrayList = GetFile(aryFiles(counter))

            ' Tree(counter) is the node just added only while Tree starts empty; the first three
            ' lines of each file are skipped.
            MakeTree(Tree(counter), CType(MyLines.ToArray(GetType(String)), String()), 3)

            MyLines.Clear()
        Next
    End Sub

    Function GetFile(ByVal FileName As String) As ArrayList
        'OEmOf dj"cyw stWa`.
        Dim objInput As New StreamReader(FileName)
        Dim MyLines As ArrayList
        Dim tmpline As String

        'Read a file, save the non-blank lines to the array
        MyLines = New ArrayList
        Do
            tmpline = objInput.ReadLine
            ' At end of file ReadLine gives Nothing, which VB compares as equal to "", so it is
            ' not added.
            If tmpline <> "" Then
                MyLines.Add(tmpline) ' If the line is not empty
            End If
        Loop Until tmpline Is Nothing
        objInput.Close()

        Return MyLines
    End Function

    Private Sub MakeTree(ByVal MyTreeNode As TreeNode, ByVal Lines() As String, ByVal LineNum As Integer, Optional ByVal Level As Integer = 0)
        If LineNum > Lines.GetUpperBound(0) Then Exit Sub

        'n`zh upwnl.
        Dim sChar As Char
        Dim Depth As Integer = 0
        Dim curLine As String = Lines(LineNum)
        sChar = curLine.Substring(Depth, 1)

        ' Each leading dot adds one level of depth.
        While sChar = "."
            Depth += 1
            sChar = curLine.Substring(Depth, 1)
        End While

        'Get the name.
        Dim NewTree As New TreeNode(curLine.Substring(Depth, curLine.Length - Depth))

        ' A shallower line climbs Level-Depth parents, an equal one becomes a sibling, and one
        ' level deeper becomes a child of the last node added.
        Select Case Depth
            Case Is < Level
                'n`zh YjYh w`j`uw oayltv dh tmojhk.
                Dim MyParent As TreeNode = MyTreeNode
                'n`zh "`cwjhk WhyJ yp oayltvo.
                For i As Integer = 1 To Level - Depth
                    MyParent = MyParent.Parent
                Next
                MyParent.Nodes.Add(NewTree)
                MakeTree(MyParent, Lines, LineNum + 1, Depth)
            Case Is = Level
                'h"f j.
                MyTreeNode.Nodes.Add(NewTree)
                MakeTree(MyTreeNode, Lines, LineNum + 1, Level)
            Case Is = Level + 1
                'WhyJ vn.
                MyTreeNode.Nodes(MyTreeNode.Nodes.Count - 1).Nodes.Add(NewTree)
                MakeTree(MyTreeNode.Nodes(MyTreeNode.Nodes.Count - 1), Lines, LineNum + 1, Level + 1)
        End Select
    End Sub
End Class
