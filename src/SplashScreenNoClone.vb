''' <summary>The start-up splash: the program's name and version on a plain borderless window.</summary>
Public Class SplashScreenNoClone
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.FormBorderStyle = FormBorderStyle.None
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ShowInTaskbar = False
        Me.TopMost = True
        Me.BackColor = Color.White
        Me.ClientSize = New Size(360, 140)
        Dim lblTitle As New Label
        lblTitle.Text = My.Application.Info.Title & vbCrLf & "Version " & My.Application.Info.Version.ToString
        lblTitle.Font = New Font(Me.Font.FontFamily, 14, FontStyle.Bold)
        lblTitle.TextAlign = ContentAlignment.MiddleCenter
        lblTitle.Dock = DockStyle.Fill
        Me.Controls.Add(lblTitle)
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
