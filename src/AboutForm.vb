''' <summary>Help > About: the program's name, version, copyright and home page.</summary>
Public Class AboutForm

    Private Sub AboutForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        lblInfo.Text = My.Application.Info.Title & vbCrLf & "Version " & My.Application.Info.Version.ToString & vbCrLf & My.Application.Info.Copyright & vbCrLf & My.Application.Info.Description
        lnkHome.Text = My.Resources.Resources.IDR_HOMEPAGE
    End Sub

    Private Sub lnkHome_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkHome.LinkClicked
        ' NavigateURL logs a browser start that fails instead of raising it, so a click on the
        ' link shows no error.
        NavigateURL(My.Resources.Resources.IDR_HOMEPAGE, 0)
    End Sub

    Private Sub BtnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnOK.Click
        Me.Close()
    End Sub
End Class
