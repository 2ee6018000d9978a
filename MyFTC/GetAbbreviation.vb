''' <summary>
''' A dialog that collects an abbreviation and the phrase it stands for, which callers read and
''' write through two properties backed directly by the text boxes. Each box checks its own text
''' when it loses focus and marks any error with the error provider. When the dialog closes with an
''' OK result, both checks run again in order, abbreviation first. A failed check cancels the close.
''' </summary>
Public Class GetAbbreviation

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Property Abbreviation() As String
        Get
            Return txtAbbr.Text
        End Get
        Set(ByVal Value As String)
            txtAbbr.Text = Value
        End Set
    End Property

    Public Property Phrase() As String
        Get
            Return txtPhrase.Text
        End Get
        Set(ByVal Value As String)
            txtPhrase.Text = Value
        End Set
    End Property

    Private Sub Abbr_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtAbbr.Validating
        Dim ErrorMsg As String = ""

        ' A valid entry clears the mark of an earlier error.
        ErrPro.SetError(txtAbbr, "")
        If Not ValidateAbbr(txtAbbr.Text, ErrorMsg) Then
            ErrPro.SetError(txtAbbr, ErrorMsg)
            txtAbbr.SelectAll()
            ' Cancelling keeps focus in the box. When called from the closing handler, the same
            ' flag stops the dialog from closing.
            e.Cancel = True
        End If
    End Sub

    Private Sub txtPhrase_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtPhrase.Validating
        Dim ErrorMsg As String = ""

        ErrPro.SetError(txtPhrase, "")
        If Not ValidatePhrase(txtPhrase.Text, ErrorMsg) Then
            ErrPro.SetError(txtPhrase, ErrorMsg)
            txtPhrase.SelectAll()
            e.Cancel = True
        End If
    End Sub

    Private Function ValidateAbbr(ByVal Abbreviation As String, ByRef ErrorMsg As String) As Boolean
        If Abbreviation = "" Then
            ErrorMsg = "An abbreviation is required."
            Return False
        ElseIf Abbreviation.Length = 1 Or Abbreviation.Length = 2 And Abbreviation.Substring(1) = " " Then
            ErrorMsg = "Abbreviations must be more than one character in length."
            Return False
        Else
            ' Any character that is not a letter or digit is rejected unless it is a space in the
            ' last position. For example, "ab1 " passes and "a-b" fails.
            For I As Byte = 0 To Abbreviation.ToCharArray.GetUpperBound(0)
                If Not Char.IsLetterOrDigit(Abbreviation.ToCharArray.GetValue(I)) Then
                    If I = Abbreviation.ToCharArray.GetUpperBound(0) And Abbreviation.ToCharArray.GetValue(I) = " " Then
                        Exit For
                    Else
                        ErrorMsg = "Abbreviations can only contain letters, numbers, and an optional space at the end."
                        Return False
                    End If
                End If
            Next
            ' IndexOf finds the first space, so any space must also be the final character.
            If Abbreviation.IndexOf(" ") <> -1 And Abbreviation.IndexOf(" ") <> Abbreviation.Length - 1 Then
                ErrorMsg = "Abbreviations cannot contain a space except for the last character of the abbreviation."
                Return False
            End If
        End If

        Return True
    End Function

    Private Function ValidatePhrase(ByVal Phrase As String, ByRef ErrorMsg As String) As Boolean
        If Phrase = "" Then
            ErrorMsg = "A phrase is required."
            Return False
        ElseIf Phrase.IndexOf("|") <> -1 Then
            ErrorMsg = "Phrases cannot contain vertical bars ""|""."
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Mono raises Validating only for a box that causes validation itself: OK checks both as the
    ''' box closes.
    ''' </summary>
    Private Sub GetAbbreviation_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Closes without an OK result skip validation, so the user can leave while a box holds
        ' invalid text.
        If DialogResult <> DialogResult.OK Then Exit Sub
        ' FormClosingEventArgs derives from CancelEventArgs, so a failed check here cancels the
        ' close.
        Abbr_Validating(txtAbbr, e)
        ' The phrase is checked only if the abbreviation passed, so at most one new error mark is
        ' set per attempt.
        If Not e.Cancel Then txtPhrase_Validating(txtPhrase, e)
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' A refused OK has reset DialogResult: the box stays open.
        If DialogResult = DialogResult.OK Then Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class
