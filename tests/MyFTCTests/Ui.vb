Imports System.Runtime.ExceptionServices
Imports System.Threading

''' <summary>
''' Runs test bodies on one thread with a message loop, as the program has, and answers the modal
''' dialogs they open, one step a dialog, as a person at the keyboard would.
''' </summary>
Public Module Ui
    Private Host As Control
    Private ReadOnly Steps As New Queue(Of Action(Of Form))
    Private ReadOnly Answered As New List(Of Form)
    ''' <summary>The captions of the dialogs answered, in order.</summary>
    Public ReadOnly Captions As New List(Of String)

    Public Sub Run(ByVal Body As Action)
        If Host Is Nothing Then
            ' A program's base folder ends with a separator, which the code's paths rely on; the
            ' test host's does not.
            Dim setup As AppDomainSetup = GetType(AppDomain).GetProperty("SetupInformationNoCopy", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(AppDomain.CurrentDomain)
            setup.ApplicationBase = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c) & "/"
            Dim ready As New ManualResetEvent(False)
            Dim t As New Thread(Sub()
                                    Control.CheckForIllegalCrossThreadCalls = False
                                    Host = New Control
                                    Dim h As IntPtr = Host.Handle
                                    Dim clock As New Windows.Forms.Timer With {.Interval = 150}
                                    AddHandler clock.Tick, AddressOf Answer
                                    clock.Start()
                                    ready.Set()
                                    Application.Run()
                                End Sub)
            t.SetApartmentState(ApartmentState.STA)
            t.IsBackground = True
            t.Start()
            ready.WaitOne()
        End If
        Dim err As ExceptionDispatchInfo = Nothing
        Host.Invoke(Sub()
                        Steps.Clear() : Captions.Clear() : Unexpected = Nothing
                        Try
                            Body()
                        Catch ex As Exception
                            err = ExceptionDispatchInfo.Capture(ex)
                        End Try
                        Pump()
                    End Sub)
        If err IsNot Nothing Then err.Throw()
        Assert.True(Unexpected Is Nothing, "Unanswered dialog: " & Unexpected)
    End Sub

    ''' <summary>Queues the answers to the next dialogs, one step each.</summary>
    Public Sub Answer(ByVal ParamArray Answers As Action(Of Form)())
        For Each a As Action(Of Form) In Answers
            Steps.Enqueue(a)
        Next
    End Sub

    ''' <summary>Lets queued messages, timers and posted callbacks run for a while.</summary>
    Public Sub Pump(Optional ByVal ms As Integer = 300)
        Dim until As Date = Now.AddMilliseconds(ms)
        Do While Now < until
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
    End Sub

    Private Sub Answer(ByVal sender As Object, ByVal e As EventArgs)
        ' The newest dialog first: it is the one in front.
        For Each f As Form In Application.OpenForms.Cast(Of Form).Reverse().ToList()
            If f.Modal AndAlso f.Visible Then
                If Steps.Count > 0 AndAlso Not Answered.Contains(f) Then
                    Answered.Add(f)
                    AddHandler f.VisibleChanged, Sub() If Not f.Visible Then Answered.Remove(f)
                    Captions.Add(f.Text)
                    Waiting = Now
                    Steps.Dequeue()(f)
                ElseIf Now > Waiting.AddSeconds(10) Then
                    ' Nobody was to answer it: closed, so that the test fails instead of hanging.
                    Unexpected = f.Text
                    Waiting = Now
                    f.Close()
                End If
                Exit Sub
            End If
        Next
        Waiting = Now
    End Sub

    Private Waiting As Date = Now
    Private Unexpected As String

    ''' <summary>The controls of type T inside Parent, at any depth.</summary>
    Public Function All(Of T As Control)(ByVal Parent As Control) As IEnumerable(Of T)
        Dim found As New List(Of T)
        For Each c As Control In Parent.Controls
            If TypeOf c Is T Then found.Add(DirectCast(c, T))
            found.AddRange(All(Of T)(c))
        Next
        Return found
    End Function

    Public Function Find(Of T As Control)(ByVal Parent As Control, Optional ByVal Text As String = Nothing) As T
        Return All(Of T)(Parent).FirstOrDefault(Function(c) Text Is Nothing OrElse c.Text.Replace("&", "") = Text)
    End Function

    ''' <summary>Presses the button with that caption.</summary>
    Public Function Press(ByVal Caption As String) As Action(Of Form)
        Return Sub(f) Find(Of Button)(f, Caption).PerformClick()
    End Function

    ''' <summary>Types into a file dialog's name box and presses Open or Save.</summary>
    Public Function FileName(ByVal Path As String) As Action(Of Form)
        Return Sub(f)
                   All(Of ComboBox)(f).First(Function(b) b.DropDownStyle = ComboBoxStyle.DropDown).Text = Path
                   Dim ok As Button = If(Find(Of Button)(f, "Open"), Find(Of Button)(f, "Save"))
                   ok.PerformClick()
               End Sub
    End Function

    ''' <summary>Types into an input box and presses OK.</summary>
    Public Function Type(ByVal Text As String) As Action(Of Form)
        Return Sub(f)
                   Find(Of TextBox)(f).Text = Text
                   Find(Of Button)(f, "OK").PerformClick()
               End Sub
    End Function
End Module
