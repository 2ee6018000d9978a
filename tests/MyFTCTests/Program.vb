Imports System.Diagnostics
Imports System.Threading

' The program's windows and the in-process ones share one display, keyboard and pointer.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' MyFTC.exe started from the test output folder on the test's display, as a user starts it, with
''' xdotool for the keyboard. What it prints is kept in Output.
''' </summary>
Public Class Program
    Implements IDisposable

    Public Shared ReadOnly Folder As String = AppDomain.CurrentDomain.BaseDirectory
    Public ReadOnly Proc As Process
    Private ReadOnly Out As New Text.StringBuilder

    ''' <summary>A window manager on the test display, as on a desktop: it iconifies Start's form.</summary>
    Shared Sub New()
        Process.Start(New ProcessStartInfo("openbox") With {.UseShellExecute = False})
        Thread.Sleep(1000)
    End Sub

    Public Sub New(ByVal Ini As String)
        Dim iniPath As String = Path.Combine(Folder, "MyFTC.ini")
        If Ini Is Nothing Then File.Delete(iniPath) Else File.WriteAllText(iniPath, Ini)
        Dim info As New ProcessStartInfo("mono", "MyFTC.exe")
        info.WorkingDirectory = Folder
        info.UseShellExecute = False
        info.RedirectStandardOutput = True
        info.RedirectStandardError = True
        info.EnvironmentVariables("MONO_IOMAP") = "all"
        info.EnvironmentVariables("MONO_WINFORMS_XIM_STYLE") = "disabled"
        Proc = Process.Start(info)
        AddHandler Proc.OutputDataReceived, Sub(s, e)
                                                SyncLock Out
                                                    Out.AppendLine(e.Data)
                                                End SyncLock
                                            End Sub
        AddHandler Proc.ErrorDataReceived, Sub(s, e)
                                               SyncLock Out
                                                   Out.AppendLine(e.Data)
                                               End SyncLock
                                           End Sub
        Proc.BeginOutputReadLine()
        Proc.BeginErrorReadLine()
    End Sub

    Public ReadOnly Property Output As String
        Get
            SyncLock Out
                Return Out.ToString
            End SyncLock
        End Get
    End Property

    Public Shared Function Xdo(ByVal Args As String) As String
        Dim info As New ProcessStartInfo("xdotool", Args)
        info.UseShellExecute = False
        info.RedirectStandardOutput = True
        info.RedirectStandardError = True
        Using p As Process = Process.Start(info)
            Dim text As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return text.Trim()
        End Using
    End Function

    ''' <summary>The id of the first visible window whose title matches, waiting up to 20 s; "" if none.</summary>
    Public Shared Function Window(ByVal Title As String, Optional ByVal Seconds As Integer = 20) As String
        Dim until As Date = Now.AddSeconds(Seconds)
        Do
            Dim ids As String = Xdo("search --onlyvisible --name """ & Title & """")
            If ids <> "" Then Return ids.Split(ControlChars.Lf)(0)
            Thread.Sleep(250)
        Loop While Now < until
        Return ""
    End Function

    ''' <summary>Focuses the window and types keys (xdotool key names) into it.</summary>
    Public Shared Sub Keys(ByVal Id As String, ByVal ParamArray Names As String())
        Xdo("windowfocus --sync " & Id)
        For Each k As String In Names
            Xdo("key --delay 60 " & k)
            Thread.Sleep(150)
        Next
    End Sub

    Public Shared Sub Click(ByVal Id As String, ByVal X As Integer, ByVal Y As Integer)
        Xdo("mousemove --window " & Id & " " & X & " " & Y & " click 1")
        Thread.Sleep(300)
    End Sub

    Public Shared Sub Type(ByVal Id As String, ByVal Text As String)
        Xdo("windowfocus --sync " & Id)
        Xdo("type --delay 80 """ & Text & """")
    End Sub

    Public Function WaitFor(ByVal Text As String, Optional ByVal Seconds As Integer = 10) As Boolean
        Dim until As Date = Now.AddSeconds(Seconds)
        Do
            If Output.Contains(Text) Then Return True
            Thread.Sleep(200)
        Loop While Now < until
        Return False
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not Proc.HasExited Then Proc.Kill()
        Proc.WaitForExit()
        File.Delete(Path.Combine(Folder, "MyFTC.ini"))
    End Sub
End Class
