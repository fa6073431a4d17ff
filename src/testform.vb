''' <summary>
''' A test form: Button1 puts a chosen file path into TextBox1, and Button2 passes that path, plus
''' the same path ending in ".hl", to NTFSFileHelper.HardLinkReplace.
''' </summary>
Public Class testform

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Using ofd As New OpenFileDialog
            ofd.ShowDialog()
            TextBox1.Text = ofd.FileName
        End Using
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        NTFSFileHelper.HardLinkReplace(TextBox1.Text, TextBox1.Text & ".hl")
    End Sub
End Class
