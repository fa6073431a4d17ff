''' <summary>The start-up splash: the program's name and version on a plain borderless window.</summary>
Public Class SplashScreenNoClone

    Private Sub SplashScreenNoClone_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        lblTitle.Text = My.Application.Info.Title & vbCrLf & "Version " & My.Application.Info.Version.ToString
    End Sub

    ''' <summary>
    ''' Mono ignores Close on a form that another form's modal loop has disabled, as the register
    ''' dialog does while the splash is up, so the splash is disposed, which takes the window down.
    ''' </summary>
    Public Shadows Sub Close()
        Dispose()
    End Sub
End Class
