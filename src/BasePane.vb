''' <summary>
''' Base of the panels that fill the main window's side (search, report) and its result area:
''' a user control with a caption text.
''' </summary>
Public Class BasePane
    Inherits System.Windows.Forms.UserControl

    Private mCaptionText As String = ""

    Public Property CaptionText() As String
        Get
            Return mCaptionText
        End Get
        Set(ByVal value As String)
            mCaptionText = value
            Me.AccessibleName = value
        End Set
    End Property
End Class
