' Stand-ins for two parts of the Windows shell that this desktop lacks: the HTML Help viewer
' (hhctrl.ocx's HtmlHelp call) and the Explorer property sheet of a file. Each shows in a plain
' message what was asked for.
Public Module HTMLHelp
    ''' <summary>Shows which help file and topic ("file.chm::/topic.htm") were asked for.</summary>
    Public Function HTMLHelp_BaseCall(ByVal hwnd As Object, ByVal HelpFile As String, ByVal Command As Integer, ByVal Data As Integer) As Integer
        Dim Parts() As String = HelpFile.Split(New String() {"::"}, StringSplitOptions.None)
        MsgBox("Help file: " & Parts(0) & If(Parts.Length > 1, vbCrLf & "Topic: " & Parts(1).TrimStart("/"c), ""), MsgBoxStyle.Information, "Help")
        Return 0
    End Function
End Module

Public Class PropPage
    ''' <summary>The file's name, folder, size, dates and attributes.</summary>
    Public Shared Sub ShowProperties(ByVal hwnd As Integer, ByVal Path As String)
        Dim fi As New IO.FileInfo(Path)
        MsgBox(fi.Name & vbCrLf & vbCrLf & "Folder: " & fi.DirectoryName & vbCrLf & "Size: " & NoClone.FormatFileSize(fi.Length) & " (" & fi.Length & " bytes)" & vbCrLf & _
               "Created: " & fi.CreationTime & vbCrLf & "Modified: " & fi.LastWriteTime & vbCrLf & "Accessed: " & fi.LastAccessTime & vbCrLf & "Attributes: " & fi.Attributes.ToString, _
               MsgBoxStyle.Information, fi.Name & " Properties")
    End Sub
End Class
