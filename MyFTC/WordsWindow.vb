' Shows a numbered list of predicted words in a small form that can be pinned to a corner of the
' primary screen's working area. UpdateWords refills the list and widens it to fit the longest
' entry, and the list's Resize handler then sizes the form's client area to match the list.
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Imaging

Public Class WordsWindow
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

#End Region

#Region " Header "

    Enum Position As Integer
        TopLeft = 0
        TopRight = 1
        BottomLeft = 2
        BottomRight = 3
    End Enum

#End Region

#Region " Properties "

    Dim mPos As Position
    Public Property WindowPosition() As Position
        Get
            Return mPos
        End Get
        Set(ByVal Value As Position)
            mPos = Value
            Dim rectScreen As Rectangle = Screen.PrimaryScreen.WorkingArea

            ' Corners use the form's current Width and Height, so set the size before the
            ' position; a later resize does not move the form. Adding the working area's Left and
            ' Top allows for a taskbar on those edges: with Left 0, Width 1280 and a form 200
            ' wide, TopRight puts Left at 1080.
            Select Case mPos
                Case Position.TopLeft
                    Top = rectScreen.Top
                    Left = rectScreen.Left
                Case Position.TopRight
                    Top = rectScreen.Top
                    Left = rectScreen.Width - Width + rectScreen.Left
                Case Position.BottomLeft
                    Top = rectScreen.Height - Height + rectScreen.Top
                    Left = rectScreen.Left
                Case Position.BottomRight
                    Top = rectScreen.Height - Height + rectScreen.Top
                    Left = rectScreen.Width - Width + rectScreen.Left
            End Select
        End Set
    End Property

#End Region

    Public Sub UpdateWords(ByVal Words() As String)
        Dim lstWidth As New ArrayList
        Dim maxWidth As Integer

        lstWords.BeginUpdate()

        If lstWords.Items.Count > 0 Then
            lstWords.Items.Clear()
        End If

        ' An empty array has upper bound -1, so the loop is skipped and the width falls back to
        ' 120.
        For i As Integer = 0 To Words.GetUpperBound(0)
            lstWidth.Add(Measure(CStr(i + 1) + ". " + Words(i), lstWords.Font).Width)
            lstWords.Items.Add(CStr(i + 1) + ". " + Words(i))
        Next

        lstWords.EndUpdate()

        'Get max width
        If lstWidth.Count = 0 Then
        Else
            maxWidth = CInt(lstWidth(0))
            For i As Integer = 0 To lstWidth.Count - 1
                If lstWidth(i) > maxWidth Then
                    maxWidth = CInt(lstWidth(i))
                End If
            Next
        End If

        lstWidth.Clear()

        ' The list width is the widest measured entry but never below 120 pixels; changing it
        ' raises lstWords_Resize.
        If maxWidth > 120 Then
            lstWords.Width = maxWidth
        Else
            lstWords.Width = 120
        End If
    End Sub

    Private Function Measure(ByVal BannerText As String, ByVal f As Font) As Rectangle
        ' A 1x1 bitmap exists only to get a Graphics object for MeasureString; both are disposed
        ' before returning, and the result holds only the rounded size at location 0,0.
        Dim bmp As New Bitmap(1, 1, PixelFormat.Format32bppArgb)
        Dim g As Graphics = Graphics.FromImage(bmp)
        Dim size As SizeF = g.MeasureString(BannerText, f)

        Dim rect As Rectangle
        rect.Width = CInt(size.Width)
        rect.Height = CInt(size.Height)

        g.Dispose()
        bmp.Dispose()

        Return rect
    End Function

    Private Sub lstWords_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstWords.Resize
        Me.ClientSize = lstWords.Size
    End Sub

End Class
