''' <summary>
''' Form with only its designer-generated layout and no added behaviour.
''' </summary>
Public Class TextWindow : Inherits System.Windows.Forms.Form
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
