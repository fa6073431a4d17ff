' Stand-in for System.Diagnostics.Process.Start as the program calls it. Under Mono here it fails
' for all the program opens with it: a document ("Access denied"), a folder, a web page or a
' mail address ("Cannot find the specified file"), as Mono's shell-execute never hands them to
' the desktop. Each is handed to the desktop's opener, xdg-open, as Windows' shell hands it to
' the application registered for it; a program named with its arguments is started as before.
Namespace Global.System.Diagnostics

    Friend NotInheritable Class Process

        ''' <summary>Opens a document, folder, URL or mailto: address with the desktop's opener.</summary>
        Public Shared Sub Start(ByVal fileName As String)
            Shell("xdg-open """ & fileName & """", AppWinStyle.NormalFocus)
        End Sub

        ''' <summary>Starts a program with its arguments.</summary>
        Public Shared Sub Start(ByVal fileName As String, ByVal arguments As String)
            Shell("""" & fileName & """ " & arguments, AppWinStyle.NormalFocus)
        End Sub
    End Class
End Namespace
