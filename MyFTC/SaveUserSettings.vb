''' <summary>
''' Shows the 'Save User Settings' dialog box.
''' </summary>
Public Class SaveUserSettings

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub Buttons_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click, btnYes.Click, btnNo.Click
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Whether the user wants to always save settings.
    ''' </summary>
    Public ReadOnly Property AlwaysSave() As Boolean
        Get
            ' Every button only hides the form, so this can be read after ShowDialog returns the
            ' Yes, No or Cancel result.
            Return chkAlwaysSave.Checked
        End Get
    End Property

End Class
