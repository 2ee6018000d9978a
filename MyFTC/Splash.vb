''' <summary>
''' Shows the application's name and version. With About set it acts as an about box that Escape or
''' a click closes. Otherwise it is a startup splash with a busy cursor, and only its owner closes
''' it.
''' </summary>
Public Class Splash
    Sub New(ByVal About As Boolean)
        InitializeComponent()
        ' KeyPreview lets the form see Escape even when a child control has focus.
        If About Then
            AddHandler KeyDown, AddressOf Splash_KeyDown
            AddHandler Click, AddressOf Splash_Click
            Me.KeyPreview = True
        Else
            Me.Cursor = Cursors.AppStarting
        End If
    End Sub

    Private Sub Splash_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub Splash_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub lblLink_Clicked(ByVal sender As System.Object, ByVal a As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblLink.LinkClicked
        ' Prefixes the http scheme to the label text and opens it with the default handler.
        System.Diagnostics.Process.Start("http://" & lblLink.Text)
    End Sub

    Private Sub Splash_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Product details come from the assembly attributes, followed by a fixed beta suffix.
        lblInfo.Text = Application.CompanyName & " " & Application.ProductName & " " & Application.ProductVersion & ".Beta"
    End Sub
End Class
