''' <summary>The start-up splash: the program's name and version on a plain borderless window.</summary>
Public Class SplashScreenNoClone

    Private Sub SplashScreenNoClone_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        lblTitle.Text = My.Application.Info.Title & vbCrLf & "Version " & My.Application.Info.Version.ToString
    End Sub

    ''' <summary>
    ''' The splash lives on a worker thread that runs no message loop, so closing it also takes
    ''' the window down at once rather than leaving that to a loop that never comes.
    ''' </summary>
    Public Shadows Sub Close()
        Hide()
        Dispose()
        Application.DoEvents()
    End Sub
End Class
