Public Class Reading

    ''' <summary>
    ''' ReadMode 1 to 4 picks paragraph, word, character or section. Direction 2 moves forward, 0
    ''' moves backward, and any other value reselects the unit around the caret. Any other ReadMode
    ''' only scrolls.
    ''' </summary>
    Public Sub SelectText(ByVal tb As RichTextBox, ByVal Direction As Byte, ByVal ReadMode As Byte)

        ' Based on the reading mode, select the text.
        Select Case ReadMode
            Case 1
                SelectParagraph(tb, Direction)
            Case 2
                SelectWord(tb, Direction)
            Case 3
                SelectCharacter(tb, Direction)
            Case 4
                SelectSection(tb, Direction)
        End Select

        ' Scroll the text into view.
        tb.ScrollToCaret()

    End Sub

    Private Sub SelectParagraph(ByRef tb As RichTextBox, ByVal Direction As Byte)

        ' Based on the Direction, select the paragraph.
        Select Case Direction
            ' Jumping one past the selection end skips the line feed that closed this paragraph.
            ' At the end of the text the selection stays as it is.
            Case 2
                ' Forward.
                If tb.SelectionStart + tb.SelectionLength < tb.TextLength Then

                    ' Select the next paragraph.
                    tb.Select(tb.SelectionStart + tb.SelectionLength + 1, 0)

                Else
                    ' If there is no more text, exit from this subroutine.
                    Exit Sub
                End If
            Case 0
                ' Backward.
                If tb.SelectionStart > 0 Then

                    ' Stepping one back lands on the line feed before this paragraph, so the
                    ' search below finds the previous one.
                    tb.Select(tb.SelectionStart - 1, 0)

                End If
        End Select

        ' Variables to store the selection start and the selection length.
        Dim SelectionStart, SelectionEnd As Integer

        ' Select the paragraph.
        SelectionStart = tb.Text.Substring(0, tb.SelectionStart).LastIndexOf(ControlChars.Lf) + 1
        If SelectionStart = -1 Then SelectionStart = 0
        ' The line feed itself is left out. For ab, line feed, cd with the caret at 4, start is 3
        ' and end is 5, which selects cd.
        SelectionEnd = tb.Text.IndexOf(ControlChars.Lf, tb.SelectionStart)
        If SelectionEnd = -1 Then SelectionEnd = tb.TextLength
        tb.Select(SelectionStart, SelectionEnd - SelectionStart)


    End Sub

    Private Sub SelectWord(ByRef tb As RichTextBox, ByVal Direction As Byte)

        ' Based on the Direction, select the word.
        Select Case Direction
            Case 2
                ' Forward.
                If tb.SelectionStart + tb.SelectionLength < tb.TextLength Then
                    ' Select the next Word.
                    tb.Select(tb.SelectionStart + tb.SelectionLength + 1, 0)

                Else
                    ' If there is no more text, exit from this subroutine.
                    Exit Sub
                End If
            Case 0
                ' Backward.
                If tb.SelectionStart > 0 Then

                    tb.Select(tb.SelectionStart - 1, 0)

                End If
        End Select

        ' Create new variables for the begining and ending of a word.
        Dim Seperators() As Char = {" "c, ControlChars.Lf}
        Dim SelectionEnd, SelectionStart As Integer

        ' Select the word.
        SelectionStart = tb.Text.Substring(0, tb.SelectionStart).LastIndexOfAny(Seperators) + 1
        ' Words end at a space or line feed. For "hi there" with the caret at 4, start is 3
        ' and end is 8, which selects "there".
        SelectionEnd = tb.Text.IndexOfAny(Seperators, tb.SelectionStart)
        If SelectionEnd = -1 Then SelectionEnd = tb.TextLength
        tb.Select(SelectionStart, SelectionEnd - SelectionStart)

    End Sub

    Private Sub SelectCharacter(ByVal tb As RichTextBox, ByVal Direction As Byte)
        Select Case Direction
            Case 2
                ' If there is anything to the right of this character, select it.
                If tb.SelectionStart + tb.SelectionLength < tb.TextLength Then
                    ' Select the next Character.
                    tb.Select(tb.SelectionStart + 1, 1)
                Else
                    ' If there is no more text, exit from this subroutine.
                    Exit Sub
                End If
            Case 0
                ' Backward.
                If tb.SelectionStart > 0 Then
                    tb.Select(tb.SelectionStart - 1, 0)
                End If
        End Select

        ' Empty text leaves the selection alone. At the very end, the last character is selected
        ' instead of nothing.
        If tb.TextLength = 0 Then ' exit if the entire text is empty.
        ElseIf tb.SelectionStart = tb.TextLength Then ' If we are at the end of the text box move the caret without displacing the selection start.
            tb.Select(tb.TextLength - 1, 1)
        Else
            tb.Select(tb.SelectionStart, 1)
        End If
    End Sub

    Private Sub SelectSection(ByRef tb As RichTextBox, ByVal Direction As Byte)

        ' Based on the Direction, select the section.
        Select Case Direction
            Case 2
                ' Forward.
                If tb.SelectionStart + tb.SelectionLength < tb.TextLength Then

                    ' Select the next Section.
                    tb.Select(tb.SelectionStart + tb.SelectionLength + 1, 0)

                Else
                    ' If there is no more text, exit from this subroutine.
                    Exit Sub
                End If
            Case 0
                ' Backward.
                If tb.SelectionStart > 0 Then

                    tb.Select(tb.SelectionStart - 1, 0)

                End If
        End Select

        ' Variables to store the section start and the section length.
        Dim SectionStart, SectionEnd As Integer

        ' Select the section.
        SectionStart = tb.Text.Substring(0, tb.SelectionStart).LastIndexOf("|"c) + 1
        ' Sections are split by the | character, which is left out. With no closing |, the section
        ' runs to the end of the text.
        SectionEnd = tb.Text.IndexOf("|"c, tb.SelectionStart)
        If SectionEnd = -1 Then SectionEnd = tb.TextLength
        tb.Select(SectionStart, SectionEnd - SectionStart)

    End Sub

End Class
