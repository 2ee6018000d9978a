''' <summary>Temporary user files made from the starter user that New User writes.</summary>
Public Module Users
    Public Function StarterCopy() As String
        Dim file As String = Path.Combine(Path.GetTempPath(), "user" & Guid.NewGuid().ToString("N").Substring(0, 8) & ".ftc")
        Using s As Stream = GetType(MyFTC.Globals).Assembly.GetManifestResourceStream("MyFTC.User.Starter"), r As New StreamReader(s)
            IO.File.WriteAllText(file, r.ReadToEnd())
        End Using
        Return file
    End Function

    Public Function Ini(ByVal User As String, ByVal Left As Integer, ByVal Top As Integer, ByVal Width As Integer, ByVal Height As Integer) As String
        Return String.Format("[General]{0}UserFile=""{1}""{0}[Window]{0}Left=""{2}""{0}Top=""{3}""{0}Width=""{4}""{0}Height=""{5}""{0}", vbLf, User, Left, Top, Width, Height)
    End Function
End Module
