Imports Mono.Unix.Native

''' <summary>
''' File identity and hard links. On Windows these came from NTFS's file index; here the file
''' system's stat gives the same facts: the inode number (split into high and low halves) and the
''' device identify the physical file, and st_nlink is its number of links. Like NTFS's, both
''' halves are above zero, as the program takes only such an index for a file's identity.
''' </summary>
Public Class NTFSFileHelper

    Private Shared Function UnixPath(ByVal Path As String) As String
        Return Path.Replace("\", "/")
    End Function

    ''' <summary>True when the file's volume gives file indexes and hard links.</summary>
    Public Shared Function IsNTFS(ByVal Path As String) As Boolean
        Dim st As Mono.Unix.Native.Stat
        Return Syscall.stat(UnixPath(Path), st) = 0
    End Function

    Public Shared Sub GetFileUniqueIndex(ByVal Path As String, ByRef IndexHigh As Integer, ByRef IndexLow As Integer, ByRef NumberOfLinks As Integer, ByRef DriveSN As Integer)
        Dim st As Mono.Unix.Native.Stat
        If Syscall.stat(UnixPath(Path), st) <> 0 Then Throw New IO.IOException(Stdlib.strerror(Stdlib.GetLastError()) & ": " & Path)
        IndexLow = CInt(st.st_ino Mod 1073741824UL) + 1
        IndexHigh = CInt(st.st_ino \ 1073741824UL) + 1
        NumberOfLinks = CInt(st.st_nlink)
        DriveSN = CInt(st.st_dev And &H7FFFFFFFUL)
    End Sub

    Public Shared Function GetFileReferenceCount(ByVal Path As String) As Integer
        Dim High, Low, Links, SN As Integer
        GetFileUniqueIndex(Path, High, Low, Links, SN)
        Return Links
    End Function

    ''' <summary>Replaces ReplacePath by a hard link to KeepPath.</summary>
    Public Shared Sub HardLinkReplace(ByVal KeepPath As String, ByVal ReplacePath As String)
        Dim Temp As String = UnixPath(ReplacePath) & ".nclink"
        If Syscall.link(UnixPath(KeepPath), Temp) <> 0 Then Throw New IO.IOException(Stdlib.strerror(Stdlib.GetLastError()) & ": " & KeepPath)
        If Syscall.rename(Temp, UnixPath(ReplacePath)) <> 0 Then
            Syscall.unlink(Temp)
            Throw New IO.IOException(Stdlib.strerror(Stdlib.GetLastError()) & ": " & ReplacePath)
        End If
    End Sub
End Class
