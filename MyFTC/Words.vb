''' <summary>
''' The word prediction list, kept in alphabetical order (ByWord) by its callers.
''' </summary>
Public Class Words
	Inherits List(Of Word)

	''' <summary>
	''' Alphabetical without regard to case, as Word.CompareTo.
	''' </summary>
	Public Class ByWord
		Implements IComparer(Of Word)

		Public Function Compare(ByVal x As Word, ByVal y As Word) As Integer Implements IComparer(Of Word).Compare
			Return x.CompareTo(y)
		End Function
	End Class

	''' <summary>
	''' The Word with that text, case ignored, or Nothing.
	''' </summary>
	Public Function FindWord(ByVal Text As String) As Word
		Return Find(Function(w) String.Compare(w.Word, Text, True) = 0)
	End Function

	''' <summary>
	''' Inserts before the first word that sorts after it, so the list stays in ByWord order.
	''' </summary>
	Public Sub AddInOrder(ByVal NewWord As Word)
		Dim Index As Integer = FindIndex(Function(w) w.CompareTo(NewWord) > 0)
		If Index < 0 Then Add(NewWord) Else Insert(Index, NewWord)
	End Sub

	''' <summary>
	''' At most Count words that start with Prefix (case ignored), most frequent first and ties in
	''' alphabetical order. An empty prefix gives an empty list.
	''' </summary>
	Public Function GetWordList(ByVal Prefix As String, ByVal Count As Integer) As ArrayList
		Dim Matches As New ArrayList
		If Prefix = "" Then Return Matches
		' Gathered in reverse alphabetical order: the stable ascending sort by frequency, reversed,
		' then leaves ties in alphabetical order.
		For i As Integer = Me.Count - 1 To 0 Step -1
			If Item(i).Word.StartsWith(Prefix, StringComparison.OrdinalIgnoreCase) Then Matches.Add(Item(i))
		Next
		SortArrayList(Matches, 0, Matches.Count - 1, "Frequency")
		Matches.Reverse()
		Dim Result As New ArrayList
		For i As Integer = 0 To Math.Min(Count, Matches.Count) - 1
			Result.Add(CType(Matches(i), Word).Word)
		Next
		Return Result
	End Function
End Class
