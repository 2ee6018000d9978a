' Tracks typed text in a short buffer for the current word and a larger running buffer, and turns
' the current word into replacement keystrokes. CheckAbbr first looks the short buffer up in the
' abbreviation table; failing that, while the prediction window is visible, a trailing digit picks
' an entry from WordList. Both cases return backspaces followed by the new text. AddChar must run
' before CheckAbbr. Every buffer change calls UpdateWords, which needs WordPredSettings set before
' prediction is enabled. Words finished by a space go to CheckNewWord for counting.
Imports System.Text.RegularExpressions
Imports DarylsMousekeys

Public Class Abbreviations
	Public Abbr As New Hashtable
	Private Buffer As String = ""
	Public LargeBuffer As String = ""

	Public WPWin As New WordsWindow
	Private WithEvents SetWPPosTimer As New System.Timers.Timer(5000)
	Public WordPredSettings As WordsWindowSettings

	Public Words As New Words
	Private NewWords As New Words
	Public WordList As ArrayList
	Public SetWPPos As Boolean

	''' <summary>
	''' Column 0 holds the abbreviation and column 1 its expansion; Hashtable.Add throws on a
	''' duplicate abbreviation.
	''' </summary>
	Public Sub SetAbbr(ByVal Abbreviations(,) As String)
		Dim i As Integer
		' A user's abbreviations replace the last user's.
		Abbr.Clear()
		For i = 0 To Abbreviations.GetUpperBound(0)
			Abbr.Add(Abbreviations(i, 0), Abbreviations(i, 1))
		Next
	End Sub

	Public Function GetAbbrArray() As String(,)
		' An empty table gives Count - 1 = -1, so the array has no rows; row order follows
		' Hashtable enumeration.
		Dim Result(Abbr.Count - 1, 1) As String
		Dim N As Integer = 0
		Dim dict As DictionaryEntry

		For Each dict In Abbr
			Result(N, 0) = CType(dict.Key, String)
			Result(N, 1) = CType(dict.Value, String)
			N += 1
		Next
		Return Result
	End Function

	Public Sub AddChar(ByVal C As Char)
		Buffer += C
		LargeBuffer += C
	End Sub

	Public Function CheckAbbr() As String
		Dim Backspaces As String = "", Buf As String = Buffer, N As Integer
		' There is one "{BS}" per buffered character, so a typed "brb" is erased by three
		' backspaces before the expansion is sent.
		For N = 1 To Buf.Length
			Backspaces &= "{BS}"
		Next
		If Abbr.ContainsKey(Buf) Then
			ClearBuffer(False)
			CheckAbbr = Backspaces & Abbr(Buf)
		ElseIf WordPredEnabled AndAlso IsNumeric(Buf.Chars(Buf.Length - 1)) AndAlso Val(Buf.Chars(Buf.Length - 1)) <= WordList.Count AndAlso Val(Buf.Chars(Buf.Length - 1)) <> 0 Then
			' The digit is a 1-based choice: with Buf "hel2", Val("2") - 1 = 1 selects the second
			' predicted word.
			Dim Word As String = CType(WordList.Item(Val(Buf.Chars(Buf.Length - 1)) - 1), String)

			' The letters already typed are kept and the rest is appended: Buf "hel2" with "hello"
			' gives "hel" & "lo"; with Caps Lock on it gives "helLO". A word starting uppercase is
			' used as listed.
			If Keyboard.CapsLockOn Then Word = Buf.Substring(0, Buf.Length - 1) & Word.Substring(Buf.Length - 1).ToUpper Else If Not Char.IsUpper(Word.Chars(0)) Then Word = Buf.Substring(0, Buf.Length - 1) & Word.Substring(Buf.Length - 1)

			' The word is replaced, so its letters and digit leave the buffer, as an abbreviation's do.
			ClearBuffer(False)
			CheckAbbr = Backspaces & Word & " "
		Else
			CheckAbbr = Nothing
		End If
		' A trailing space counts as a finished word, and is counted, only when no character other
		' than letters, digits, apostrophes or hyphens comes before another character.
		If Buf.Length > 0 AndAlso Buf.Chars(Buf.Length - 1) = " "c AndAlso Not Regex.Match(Buf, "[^0-9a-zA-Z'\-].").Success AndAlso IsNothing(CheckAbbr) Then
			If WordPredEnabled Then CheckNewWord()
			ClearBuffer(False)
		End If
		UpdateWords()
	End Function

	Public Sub BSBuffer()
		If Buffer.Length > 0 Then
			Buffer = Buffer.Remove(Buffer.Length - 1, 1)
			LargeBuffer = LargeBuffer.Remove(LargeBuffer.Length - 1, 1)
		ElseIf LargeBuffer.Length > 0 Then
			LargeBuffer = LargeBuffer.Remove(LargeBuffer.Length - 1, 1)
			If LargeBuffer.Length > 0 AndAlso Char.IsLetter(LargeBuffer.Chars(LargeBuffer.Length - 1)) Then
				Buffer = LargeBuffer.Substring(LargeBuffer.LastIndexOfAny(" " & vbTab & vbCr & vbLf) + 1)
			End If
		End If
		UpdateWords()
	End Sub

	Public Sub ClearBuffer(ByVal ClearLargeBuffer As Boolean)
		Buffer = ""
		If ClearLargeBuffer Then LargeBuffer = ""
		UpdateWords()
	End Sub

	Public Property WordPredEnabled() As Boolean
		Get
			Return WPWin.Visible
		End Get
		Set(ByVal value As Boolean)
			WPWin.Visible = value
		End Set
	End Property

	Public Sub ReloadWordPred()
		WPWin.lstWords.Font = WordPredSettings.Font
		WPWin.lstWords.BackColor = WordPredSettings.BackColor
		WPWin.lstWords.ForeColor = WordPredSettings.ForeColor
		' The list is one font height taller than the number of words it shows.
		WPWin.lstWords.Height = (WordPredSettings.NumOfWords + 1) * WPWin.lstWords.Font.Height
	End Sub

	Private Sub UpdateWords()
		If WordPredEnabled = False Then Return
		WordList = Me.Words.GetWordList(Buffer, WordPredSettings.NumOfWords)
		WPWin.UpdateWords(CType(WordList.ToArray(GetType(String)), String()))
	End Sub

	Public Structure WordsWindowSettings
		Public Font As Font
		Public BackColor As Drawing.Color
		Public ForeColor As Drawing.Color
		Public NumOfWords As Byte
	End Structure

	Public Property WordPredPosition() As WordsWindow.Position
		Get
			Return WPWin.WindowPosition
		End Get
		Set(ByVal value As WordsWindow.Position)
			WPWin.WindowPosition = value
			' Every position starts the timer, and SetWPPos is cleared 5000 ms later.
			SetWPPosTimer.Start()
		End Set
	End Property

	Public Sub CheckNewWord()
		If Buffer.Length > 0 AndAlso Char.IsLetter(Buffer.Chars(0)) Then
			Dim OldWord As Word = Me.Words.FindWord(Buffer.TrimEnd)
			If Not IsNothing(OldWord) Then
				OldWord.Frequency += 1
			Else
				' An unknown word waits in NewWords; on its third completion it moves into Words,
				' and both lists are re-sorted with Words.ByWord.
				If NewWords.Count > 0 Then OldWord = NewWords.FindWord(Buffer.TrimEnd)
				If Not IsNothing(OldWord) Then
					OldWord.Frequency += 1
					If OldWord.Frequency = 3 Then
						Me.Words.Add(OldWord)
						Me.Words.Sort(New Words.ByWord)
						NewWords.Remove(OldWord)
					End If
				Else
					NewWords.Add(New Word(Buffer.TrimEnd, 1))
					NewWords.Sort(New Words.ByWord)
				End If
			End If
		End If
	End Sub

	Private Sub SetWPPosTimer_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles SetWPPosTimer.Elapsed
		SetWPPos = False
	End Sub
End Class
