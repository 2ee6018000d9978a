''' <summary>
''' Holds a word and its usage count; CompareTo orders Word objects by their text with case ignored
''' through ToUpper, and ToString returns the text for display.
''' </summary>
Public Class Word
	Implements IComparable

	Public Word As String
	Public Frequency As Int64

	Public Sub New(ByVal Word As String, ByVal Frequency As Int64)
		Me.Word = Word
		Me.Frequency = Frequency
	End Sub

	Public Sub New()
		Me.New(Nothing, 0)
	End Sub

	Public Function CompareTo(ByVal obj As Object) As Int32 Implements System.IComparable.CompareTo
		If TypeOf obj Is Word Then
			Return Me.Word.ToUpper.CompareTo(DirectCast(obj, Word).Word.ToUpper)
		End If
	End Function

	Public Overloads Overrides Function ToString() As String
		Return Me.Word
	End Function

End Class
