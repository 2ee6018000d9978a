Imports MyFTC

''' <summary>The word list and the suggestions that Abbreviations offers as keys are typed.</summary>
<Collection("UI")>
Public Class WordPredictionTests
    <Fact>
    Public Sub WordListKeepsOrderAndRanksByFrequencyThenAlphabet()
        Dim list As New Words
        For Each w As Word In {New Word("bb", 5), New Word("cat", 50), New Word("Ba", 5), New Word("bc", 9)}
            list.AddInOrder(w)
        Next
        Assert.Equal({"Ba", "bb", "bc", "cat"}, list.Select(Function(w) w.Word))
        Assert.Equal(New Object() {"bc", "Ba", "bb"}, list.GetWordList("B", 5).ToArray())
        Assert.Equal(New Object() {"bc", "Ba"}, list.GetWordList("b", 2).ToArray())
        Assert.Empty(list.GetWordList("", 5))
        Assert.Same(list(0), list.FindWord("BA"))
        Assert.Null(list.FindWord("b"))
    End Sub

    ''' <summary>Types the characters as the keyboard hook hands them on; the last answer.</summary>
    Private Shared Function Type(ByVal ab As Abbreviations, ByVal Text As String) As String
        Dim answer As String = Nothing
        For Each c As Char In Text
            ab.AddChar(c)
            answer = ab.CheckAbbr()
            If c = " "c Then ab.ClearBuffer(False)
        Next
        Return answer
    End Function

    <Fact>
    Public Sub DigitsPickSuggestionsAndWordsAreLearntOnTheThirdUse()
        Ui.Run(Sub()
                   Dim w As MainWindow = App.Window
                   Dim ab As Abbreviations = Globals.Abbr
                   ab.WordPredEnabled = True
                   ab.ClearBuffer(True)
                   Type(ab, "Th")
                   Assert.Equal("1. the", ab.WPWin.lstWords.Items(0))
                   Assert.Equal("{BS}{BS}{BS}The ", Type(ab, "1"))
                   ' A digit at the start of a word stays a digit.
                   ab.ClearBuffer(True)
                   Assert.Null(Type(ab, "1"))

                   ab.ClearBuffer(True)
                   Dim the As Long = ab.Words.FindWord("the").Frequency
                   Type(ab, "the ")
                   Assert.Equal(the + 1, ab.Words.FindWord("the").Frequency)
                   For i As Integer = 1 To 3
                       Assert.Null(ab.Words.FindWord("zorp"))
                       Type(ab, "zorp ")
                   Next
                   Assert.Equal(3, ab.Words.FindWord("zorp").Frequency)
                   ab.WordPredEnabled = False
               End Sub)
    End Sub
End Class
