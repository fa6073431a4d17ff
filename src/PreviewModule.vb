''' <summary>One thumbnail of the preview strip: the picture (ImageHelper's thumbnail) above its file name.</summary>
Public Class PreviewModule
    Inherits System.Windows.Forms.UserControl

    Public PicPreview As New PictureBox
    Private lblName As New Label

    Public Sub New(ByVal PicPath As String, ByVal FileName As String)
        Me.Size = New Size(120, 135)
        PicPreview.SetBounds(0, 0, 120, 120)
        PicPreview.SizeMode = PictureBoxSizeMode.CenterImage
        lblName.SetBounds(0, 120, 120, 15)
        lblName.Text = FileName
        lblName.AutoEllipsis = True
        lblName.TextAlign = ContentAlignment.TopCenter
        Me.Controls.Add(PicPreview)
        Me.Controls.Add(lblName)
        Try
            PicPreview.Image = ImageHelper.GetResizedThumbnail(PicPath)
        Catch ex As Exception
            ' A file that is not a picture shows its name only.
        End Try
    End Sub
End Class
