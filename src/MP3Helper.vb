''' <summary>
''' Reads the ID3v1 tag (ID3v1.1 with a track number) from the last 128 bytes of an MP3 file.
''' A file without a tag gives empty texts, TrackNo 0 and Genre 255.
''' </summary>
Public Class MP3Helper

    Public Structure MP3Tag
        Public SongName As String
        Public Artist As String
        Public Album As String
        Public Year As String
        Public Comment As String
        ''' <summary>0 when the tag has no track number (ID3v1.0).</summary>
        Public TrackNo As Integer
        ''' <summary>255 when no genre is set.</summary>
        Public Genre As Integer
    End Structure

    Public Shared Function GetMP3Tag(ByVal Path As String) As MP3Tag
        Dim Tag As New MP3Tag With {.SongName = "", .Artist = "", .Album = "", .Year = "", .Comment = "", .TrackNo = 0, .Genre = 255}
        Dim Bytes(127) As Byte
        Using fs As New IO.FileStream(Path, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)
            If fs.Length < 128 Then Return Tag
            fs.Seek(-128, IO.SeekOrigin.End)
            fs.Read(Bytes, 0, 128)
        End Using
        If Bytes(0) <> AscW("T"c) OrElse Bytes(1) <> AscW("A"c) OrElse Bytes(2) <> AscW("G"c) Then Return Tag
        Tag.SongName = Field(Bytes, 3, 30)
        Tag.Artist = Field(Bytes, 33, 30)
        Tag.Album = Field(Bytes, 63, 30)
        Tag.Year = Field(Bytes, 93, 4)
        If Bytes(125) = 0 AndAlso Bytes(126) <> 0 Then
            Tag.Comment = Field(Bytes, 97, 28)
            Tag.TrackNo = Bytes(126)
        Else
            Tag.Comment = Field(Bytes, 97, 30)
        End If
        Tag.Genre = Bytes(127)
        Return Tag
    End Function

    Private Shared Function Field(ByVal Bytes() As Byte, ByVal Start As Integer, ByVal Length As Integer) As String
        Return Text.Encoding.GetEncoding(28591).GetString(Bytes, Start, Length).Split(ChrW(0))(0).Trim()
    End Function
End Class
