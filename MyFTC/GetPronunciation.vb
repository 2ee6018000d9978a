Public Class GetPronunciation

    ''' <summary>
    ''' Both values are optional, so the dialog can open blank or prefilled with an existing word
    ''' and pronunciation.
    ''' </summary>
    Public Sub New(Optional ByVal Word As String = "", Optional ByVal Pronunciation As String = "")
        ' This call is required by the Windows Form Designer
        Me.InitializeComponent()

        txtWord.Text = Word
        txtPronun.Text = Pronunciation
        ' Add any initialization after the InitializeComponent() call
    End Sub

    Public ReadOnly Property Word() As String
        Get
            Return txtWord.Text
        End Get
    End Property

    Public ReadOnly Property Pronunciation() As String
        Get
            Return txtPronun.Text
        End Get
    End Property

    Private Sub btnTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTest.Click
        ' Speaks the pronunciation text, not the word, through the shared voice so the user hears
        ' it before pressing OK.
        Globals.Voice.Speak(txtPronun.Text)
    End Sub
End Class
