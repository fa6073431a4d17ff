Imports Mono.Unix.Native

''' <summary>
''' Shortcut files. On this desktop a shortcut is a symbolic link: it keeps the name the code
''' gives it (".lnk") and opens the kept copy from any file manager or program.
''' </summary>
Public Class ShellShortcut
    Public Shared Sub CreateShortCut(ByVal TargetPath As String, ByVal LinkPath As String)
        If Syscall.symlink(IO.Path.GetFullPath(TargetPath.Replace("\", "/")), LinkPath.Replace("\", "/")) <> 0 Then
            Throw New IO.IOException(Stdlib.strerror(Stdlib.GetLastError()) & ": " & LinkPath)
        End If
    End Sub
End Class
