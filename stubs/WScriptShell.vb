' Stand-in for the WScript.Shell COM object, found by CreateObject through its ProgId. Only
' shortcuts: Save writes a plain text file naming the target at the shortcut's path.
Imports System.Runtime.InteropServices

Namespace WScript
    <ProgId("WScript.Shell"), ComVisible(True)>
    Public Class Shell
        Public Function CreateShortcut(ByVal PathLink As String) As Shortcut
            Return New Shortcut(PathLink)
        End Function
    End Class

    Public Class Shortcut
        Public TargetPath, WorkingDirectory, IconLocation As String
        Public WindowStyle As Integer
        Private ReadOnly PathLink As String

        Public Sub New(ByVal PathLink As String)
            Me.PathLink = PathLink
        End Sub

        Public Sub Save()
            IO.File.WriteAllText(PathLink, String.Format("[Shortcut]{0}TargetPath={1}{0}WorkingDirectory={2}{0}WindowStyle={3}{0}IconLocation={4}{0}", _
                Environment.NewLine, TargetPath, WorkingDirectory, WindowStyle, IconLocation))
        End Sub
    End Class
End Namespace
