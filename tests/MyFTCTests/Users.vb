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

''' <summary>
''' The program's main window with a starter user loaded, made once on the test UI thread the way
''' Start makes it (OpenUser, then New MainWindow).
''' </summary>
Friend Module App
    Private mWindow As MyFTC.MainWindow

    Public ReadOnly Property Window As MyFTC.MainWindow
        Get
            If mWindow Is Nothing Then
                MyFTC.Globals.UserFile = StarterCopy()
                MyFTC.Globals.OpenUser()
                mWindow = New MyFTC.MainWindow(False)
            End If
            Return mWindow
        End Get
    End Property

    ''' <summary>Presses a key in the main window, as its KeyDown handler receives it.</summary>
    Public Sub KeyDown(ByVal Key As Keys)
        Dim handler As Reflection.MethodInfo = GetType(MyFTC.MainWindow).GetMethod("MainWindow_KeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        handler.Invoke(Window, New Object() {Window, New KeyEventArgs(Key)})
    End Sub
End Module
