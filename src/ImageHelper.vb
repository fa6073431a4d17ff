Imports System.IO
Imports System.Drawing

Public Class ImageHelper
    Private Shared ThumbnailSize As Integer = 120
    Public Shared Function GetResizedThumbnail(ByVal Path As String) As Image
        ' Closed only after GetThumbnailImage, since an image from FromStream reads its stream;
        ' closed too when the file is no image.
        Using fs As New FileStream(Path, FileMode.Open, FileAccess.Read)
            Dim Thumbnail As Image
            Dim Ratio As Double
            Dim Original As Image = Image.FromStream(fs)
            Thumbnail = Original

            With Thumbnail
                ' The longer side becomes 120 and the shorter keeps the aspect ratio: 800 x 600 gives
                ' 120 x 90.
                If .Height > .Width Then
                    Ratio = .Width / .Height
                    Thumbnail = Thumbnail.GetThumbnailImage(ThumbnailSize * Ratio, ThumbnailSize, Nothing, IntPtr.Zero)
                Else
                    Ratio = .Height / .Width
                    Thumbnail = Thumbnail.GetThumbnailImage(ThumbnailSize, ThumbnailSize * Ratio, Nothing, IntPtr.Zero)
                End If

            End With
            ' The full-size image is let go once its thumbnail is made.
            Original.Dispose()
            Return Thumbnail
        End Using
    End Function
    Public Shared Function GetThumbnailFromText(ByVal Path As String) As Image
        Return Nothing
    End Function
End Class
