' Stand-in for SpeechLib, the SAPI 5 speech interop. It speaks through espeak-ng: each utterance is
' also written as a line to standard output, and speech sent to an SpFileStream becomes a real .wav
' file. Only the members that MyFTC calls.
Imports System.Diagnostics
Imports System.Text.RegularExpressions
Imports System.Threading
Imports System.Threading.Tasks

Namespace SpeechLib
    Public Enum SpeechVoiceSpeakFlags
        SVSFDefault = 0
        SVSFlagsAsync = 1
        SVSFIsXML = 8
    End Enum

    Public Enum SpeechRunState
        SRSEDone = 1
        SRSEIsSpeaking = 2
    End Enum

    Public Enum SpeechVoiceEvents
        SVEPhoneme = 64
    End Enum

    Public Enum SpeechStreamFileMode
        SSFMCreateForWrite = 3
    End Enum

    ''' <summary>A voice (an espeak-ng voice name) or an audio output.</summary>
    Public Class SpObjectToken
        Friend ReadOnly Id, Description As String

        Friend Sub New(ByVal Id As String, ByVal Description As String)
            Me.Id = Id
            Me.Description = Description
        End Sub

        Public Function GetDescription(Optional ByVal Locale As Integer = 0) As String
            Return Description
        End Function
    End Class

    ''' <summary>Item(i) and For Each, as SAPI's token collections.</summary>
    Public Class SpObjectTokens
        Inherits List(Of SpObjectToken)
    End Class

    Public Class SpAudioFormat
        ''' <summary>SAFT22kHz16BitMono, the format espeak-ng speaks in.</summary>
        Public Type As Integer = 22
    End Class

    Public Interface ISpeechBaseStream
        ReadOnly Property Format As SpAudioFormat
    End Interface

    ''' <summary>The sound device, where espeak-ng plays.</summary>
    Public Class SpMMAudioOut
        Implements ISpeechBaseStream
        Public ReadOnly Property Format As SpAudioFormat = New SpAudioFormat Implements ISpeechBaseStream.Format
    End Class

    ''' <summary>Gathers the speech sent to it; Close writes it as a .wav file.</summary>
    Public Class SpFileStream
        Implements ISpeechBaseStream
        Public ReadOnly Property Format As SpAudioFormat = New SpAudioFormat Implements ISpeechBaseStream.Format
        Private FileName As String
        Private SampleRate As Integer = 22050
        Private ReadOnly Data As New IO.MemoryStream

        Public Sub Open(ByVal FileName As String, Optional ByVal FileMode As SpeechStreamFileMode = SpeechStreamFileMode.SSFMCreateForWrite, Optional ByVal DoEvents As Boolean = False)
            Me.FileName = FileName
            Data.SetLength(0)
        End Sub

        ''' <summary>Appends the samples of a wave that espeak-ng wrote (a 44-byte header, then 16-bit mono).</summary>
        Friend Sub AddWave(ByVal Wave As Byte())
            If Wave.Length <= 44 Then Exit Sub
            SampleRate = BitConverter.ToInt32(Wave, 24)
            SyncLock Data
                Data.Write(Wave, 44, Wave.Length - 44)
            End SyncLock
        End Sub

        Public Sub Close()
            Using w As New IO.BinaryWriter(IO.File.Create(FileName))
                w.Write(System.Text.Encoding.ASCII.GetBytes("RIFF")) : w.Write(CInt(36 + Data.Length))
                w.Write(System.Text.Encoding.ASCII.GetBytes("WAVEfmt ")) : w.Write(16) : w.Write(CShort(1)) : w.Write(CShort(1))
                w.Write(SampleRate) : w.Write(SampleRate * 2) : w.Write(CShort(2)) : w.Write(CShort(16))
                w.Write(System.Text.Encoding.ASCII.GetBytes("data")) : w.Write(CInt(Data.Length))
                Data.WriteTo(w.BaseStream)
            End Using
        End Sub
    End Class

    Public Class SpeechVoiceStatus
        Private ReadOnly Owner As SpVoice

        Friend Sub New(ByVal Owner As SpVoice)
            Me.Owner = Owner
        End Sub

        Public ReadOnly Property RunningState As SpeechRunState
            Get
                Return If(Owner.Pending > 0, SpeechRunState.SRSEIsSpeaking, SpeechRunState.SRSEDone)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Speaks through espeak-ng, one sentence a process, utterances in the order given. StartStream
    ''' and EndStream are raised on the thread that called Speak when it has a message loop.
    ''' </summary>
    Public Class SpVoice
        Public Event StartStream(ByVal StreamNumber As Integer, ByVal StreamPosition As Object)
        Public Event EndStream(ByVal StreamNumber As Integer, ByVal StreamPosition As Object)

        Public Voice As SpObjectToken = GetVoices.Item(0)
        Public AudioOutput As SpObjectToken = GetAudioOutputs.Item(0)
        Public AudioOutputStream As ISpeechBaseStream = New SpMMAudioOut
        Public AlertBoundary As SpeechVoiceEvents
        ''' <summary>0 to 100, passed to espeak-ng as its amplitude (100 is its default).</summary>
        Public Property Volume As Integer = 100
        ''' <summary>-10 to 10; as in SAPI, 10 is three times the normal speed and -10 a third.</summary>
        Public Property Rate As Integer
        Public ReadOnly Status As New SpeechVoiceStatus(Me)

        Friend Pending As Integer
        Private StreamNumber As Integer
        Private Queue As Task = Task.FromResult(0)
        Private Current As Process
        Private SkipLeft As Integer
        Private Shared Voices As SpObjectTokens
        Private Shared ReadOnly Latin1 As System.Text.Encoding = System.Text.Encoding.GetEncoding(28591)

        Public Function GetVoices(Optional ByVal RequiredAttributes As String = "", Optional ByVal OptionalAttributes As String = "") As SpObjectTokens
            If Voices Is Nothing Then
                Dim list As New SpObjectTokens From {New SpObjectToken("en", "Default (English)")}
                For Each line As String In RunEspeak("--voices", Nothing).Split(ControlChars.Lf)
                    Dim cols As String() = line.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                    If cols.Length >= 4 AndAlso cols(0) <> "Pty" Then list.Add(New SpObjectToken(cols(1), cols(3).Replace("_", " ")))
                Next
                Voices = list
            End If
            Return Voices
        End Function

        Public Function GetAudioOutputs(Optional ByVal RequiredAttributes As String = "", Optional ByVal OptionalAttributes As String = "") As SpObjectTokens
            Return New SpObjectTokens From {New SpObjectToken("default", "Default sound device")}
        End Function

        ''' <summary>
        ''' With SVSFIsXML the text is SAPI XML: its markup is not spoken, and malformed markup throws
        ''' ArgumentException. Without SVSFlagsAsync it returns when the speech has ended.
        ''' </summary>
        Public Function Speak(ByVal Text As String, Optional ByVal Flags As SpeechVoiceSpeakFlags = SpeechVoiceSpeakFlags.SVSFDefault) As Integer
            If (Flags And SpeechVoiceSpeakFlags.SVSFIsXML) <> 0 Then
                Try
                    Dim doc As New Xml.XmlDocument
                    doc.LoadXml("<speak>" & Text & "</speak>")
                    Text = doc.DocumentElement.InnerText
                Catch ex As Xml.XmlException
                    Throw New ArgumentException(ex.Message, "Text", ex)
                End Try
            End If
            If Text = "" Then Return 0
            StreamNumber += 1
            Dim number As Integer = StreamNumber
            Dim context As SynchronizationContext = SynchronizationContext.Current
            Dim args As String = String.Format("-v {0} -s {1} -a {2}", Voice.Id, CInt(175 * 3 ^ (Rate / 10)), Volume)
            Dim stream As ISpeechBaseStream = AudioOutputStream
            Interlocked.Increment(Pending)
            Dim done As Task
            SyncLock Me
                Queue = Queue.ContinueWith(Sub(t) Run(Text, number, args, stream, context))
                done = Queue
            End SyncLock
            If (Flags And SpeechVoiceSpeakFlags.SVSFlagsAsync) = 0 Then done.Wait()
            Return number
        End Function

        Private Sub Run(ByVal Text As String, ByVal Number As Integer, ByVal Args As String, ByVal Stream As ISpeechBaseStream, ByVal Context As SynchronizationContext)
            Raise(Context, Sub() RaiseEvent StartStream(Number, 0))
            Console.WriteLine(Text)
            Dim file As SpFileStream = TryCast(Stream, SpFileStream)
            For Each sentence As String In Regex.Split(Text, "(?<=[.!?])\s+")
                If SkipLeft > 0 Then SkipLeft -= 1 : Continue For
                Dim wave As String = RunEspeak(Args & If(file Is Nothing, "", " --stdout"), sentence)
                If file IsNot Nothing Then file.AddWave(Latin1.GetBytes(wave))
            Next
            SkipLeft = 0
            Interlocked.Decrement(Pending)
            Raise(Context, Sub() RaiseEvent EndStream(Number, 0))
        End Sub

        Private Shared Sub Raise(ByVal Context As SynchronizationContext, ByVal Handler As Action)
            If Context Is Nothing Then Handler() Else Context.Post(Sub(s) Handler(), Nothing)
        End Sub

        ''' <summary>Runs espeak-ng with Input on standard input; returns what it wrote, byte for byte.</summary>
        Private Function RunEspeak(ByVal Args As String, ByVal Input As String) As String
            Dim info As New ProcessStartInfo("espeak-ng", Args & If(Input Is Nothing, "", " --stdin"))
            info.UseShellExecute = False
            info.RedirectStandardInput = True
            info.RedirectStandardOutput = True
            info.RedirectStandardError = True
            info.StandardOutputEncoding = Latin1
            Dim p As Process = Process.Start(info)
            If Input IsNot Nothing Then Current = p
            p.StandardInput.Write(Input)
            p.StandardInput.Close()
            p.BeginErrorReadLine()
            Dim output As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Current = Nothing
            Return output
        End Function

        ''' <summary>Stops the sentence being spoken and skips NumItems - 1 more.</summary>
        Public Sub Skip(ByVal Type As String, ByVal NumItems As Integer)
            SkipLeft = NumItems - 1
            Dim p As Process = Current
            Try
                If p IsNot Nothing Then p.Kill()
            Catch ex As InvalidOperationException
            End Try
        End Sub

        Public Function WaitUntilDone(ByVal msTimeout As Integer) As Boolean
            Return Queue.Wait(msTimeout)
        End Function
    End Class

    ''' <summary>What New makes; the voice itself is SpVoice.</summary>
    Public Class SpVoiceClass
        Inherits SpVoice
    End Class
End Namespace
