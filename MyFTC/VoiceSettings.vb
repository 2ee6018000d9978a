' Dialog that fills two lists from the installed SAPI voices and audio outputs, then preselects
' the values the caller passes in. The caller reads the user's choices back through read-only
' properties. OK and Cancel both just hide the form, so the caller must tell them apart some other
' way. F1 on any control opens the matching help topic.
Imports SpeechLib

Public Class VoiceSettings : Inherits System.Windows.Forms.Form
    Private Voice As SpVoice = New SpVoiceClass()

    Public Sub New(ByVal VoiceIndex As Short, ByVal Volume As Byte, ByVal Rate As Integer, ByVal OutputIndex As Integer, ByVal SpeakOnReturn As Boolean)
        MyBase.New()
        InitializeComponent()
        ' Must come before the index assignments, because SelectedIndex past the item count raises
        ' an ArgumentOutOfRangeException.
        InitializeVoice()
        cmbVoice.SelectedIndex = VoiceIndex
        cmbOutput.SelectedIndex = OutputIndex
        ' TrackBar values outside Minimum to Maximum raise an ArgumentOutOfRangeException.
        tkbVolume.Value = Volume
        tkbRate.Value = Rate
        chkSpeakOnReturn.Checked = SpeakOnReturn
    End Sub

    Private Sub InitializeVoice()
        Voice = New SpVoiceClass
        Dim VoiceName, OutputName As String
        ' List order follows token order, so a selected index is the token's position in
        ' GetVoices.
        For Each Token As SpObjectToken In Voice.GetVoices()
            VoiceName = Token.GetDescription
            cmbVoice.Items.Add(VoiceName)
        Next
        For Each OutputToken As SpObjectToken In Voice.GetAudioOutputs()
            OutputName = OutputToken.GetDescription
            cmbOutput.Items.Add(OutputName)
        Next
        Voice.Speak("")
    End Sub

    Public ReadOnly Property VoiceIndex() As Short
        Get
            ' Returns -1 when no voice is selected.
            Return CShort(cmbVoice.SelectedIndex)
        End Get
    End Property

    Public ReadOnly Property VoiceRate() As Short
        Get
            Return CShort(tkbRate.Value)
        End Get
    End Property

    Public ReadOnly Property VoiceVolume() As Byte
        Get
            ' CByte raises an OverflowException for values outside 0 to 255.
            Return CByte(tkbVolume.Value)
        End Get
    End Property

    Public ReadOnly Property OutputIndex() As Integer
        Get
            Return cmbOutput.SelectedIndex
        End Get
    End Property

    Public ReadOnly Property SpeakOnReturn() As Boolean
        Get
            Return chkSpeakOnReturn.Checked
        End Get
    End Property

    ''' <summary>
    ''' Hiding rather than closing keeps the controls alive for the properties to read.
    ''' </summary>
    Private Sub Buttons_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click, btnCancel.Click
        Me.Hide()
    End Sub

    Private Sub VoiceSettings_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested, cmbVoice.HelpRequested, cmbOutput.HelpRequested, tkbVolume.HelpRequested, tkbRate.HelpRequested, chkSpeakOnReturn.HelpRequested, btnOK.HelpRequested, btnCancel.HelpRequested
        ' Plain concatenation, so Workingdir must end with a path separator.
        Help.ShowHelp(Me, Workingdir & "MYFTC HELP.CHM", "MYFTC HELP.CHM::/voice_settings.htm")
    End Sub
End Class
