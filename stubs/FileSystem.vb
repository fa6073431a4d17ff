' Stand-in for the members of My.Computer.FileSystem that fail under Mono's Visual Basic
' runtime: DeleteFile(file, UIOption, RecycleOption) and CopyFile(source, destination, UIOption,
' UICancelOption), which it wires to its directory operations, and CombinePath, which throws on
' an empty relative path where .NET returns the base folder. The recycle bin of this desktop is
' the freedesktop.org trash (~/.local/share/Trash). Every other member the program calls is
' handed on to the runtime unchanged.
Imports Microsoft.VisualBasic.FileIO

Namespace My

    Partial Friend Class MyComputer
        Private ReadOnly mFileSystem As New MyFileSystem

        Public Shadows ReadOnly Property FileSystem() As MyFileSystem
            Get
                Return mFileSystem
            End Get
        End Property
    End Class

    Friend Class MyFileSystem
        Private ReadOnly mRuntime As MyServices.FileSystemProxy = New Microsoft.VisualBasic.Devices.ServerComputer().FileSystem

        Public ReadOnly Property SpecialDirectories() As MyServices.SpecialDirectoriesProxy
            Get
                Return mRuntime.SpecialDirectories
            End Get
        End Property

        ''' <summary>Deletes a file permanently, or moves it to the desktop's trash.</summary>
        Public Sub DeleteFile(ByVal file As String, ByVal showUI As UIOption, ByVal recycle As RecycleOption)
            ' showUI is ignored here, so no dialog ever appears, whereas the .NET runtime on
            ' Windows shows its confirmation and progress dialogs for UIOption.AllDialogs.
            If recycle = RecycleOption.DeletePermanently Then
                Microsoft.VisualBasic.FileIO.FileSystem.DeleteFile(file)
                Return
            End If
            Dim full As String = IO.Path.GetFullPath(file)
            If Not IO.File.Exists(full) Then Throw New IO.FileNotFoundException("Could not find file '" & file & "'.", file)
            Dim trash As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "Trash")
            IO.Directory.CreateDirectory(IO.Path.Combine(trash, "files"))
            IO.Directory.CreateDirectory(IO.Path.Combine(trash, "info"))
            Dim name As String = IO.Path.GetFileName(full)
            Dim n As Integer = 1
            While IO.File.Exists(IO.Path.Combine(trash, "info", name & ".trashinfo")) OrElse IO.File.Exists(IO.Path.Combine(trash, "files", name))
                n += 1
                name = IO.Path.GetFileNameWithoutExtension(full) & " (" & n & ")" & IO.Path.GetExtension(full)
            End While
            IO.File.WriteAllText(IO.Path.Combine(trash, "info", name & ".trashinfo"), "[Trash Info]" & vbLf & "Path=" & New Uri(full).AbsolutePath & vbLf & "DeletionDate=" & Now.ToString("yyyy-MM-ddTHH:mm:ss") & vbLf)
            IO.File.Move(full, IO.Path.Combine(trash, "files", name))
        End Sub

        Public Sub CopyFile(ByVal sourceFileName As String, ByVal destinationFileName As String, ByVal showUI As UIOption, ByVal onUserCancel As UICancelOption)
            ' Both UI options are ignored here: no dialog is shown, and an existing destination is
            ' always overwritten. The runtime's CopyFile with these arguments can show Windows
            ' dialogs.
            Microsoft.VisualBasic.FileIO.FileSystem.CopyFile(sourceFileName, destinationFileName, True)
        End Sub

        Public Sub CopyFile(ByVal sourceFileName As String, ByVal destinationFileName As String, Optional ByVal overwrite As Boolean = False)
            mRuntime.CopyFile(sourceFileName, destinationFileName, overwrite)
        End Sub

        Public Function CombinePath(ByVal baseDirectory As String, ByVal relativePath As String) As String
            If String.IsNullOrEmpty(relativePath) Then Return baseDirectory
            Return mRuntime.CombinePath(baseDirectory, relativePath)
        End Function

        Public Sub DeleteDirectory(ByVal directory As String, ByVal onDirectoryNotEmpty As DeleteDirectoryOption)
            mRuntime.DeleteDirectory(directory, onDirectoryNotEmpty)
        End Sub

        Public Function DirectoryExists(ByVal directory As String) As Boolean
            Return mRuntime.DirectoryExists(directory)
        End Function

        Public Function FileExists(ByVal file As String) As Boolean
            Return mRuntime.FileExists(file)
        End Function

        Public Function GetFileInfo(ByVal file As String) As IO.FileInfo
            Return mRuntime.GetFileInfo(file)
        End Function

        Public Function GetFiles(ByVal directory As String) As ObjectModel.ReadOnlyCollection(Of String)
            Return mRuntime.GetFiles(directory)
        End Function

        Public Sub MoveFile(ByVal sourceFileName As String, ByVal destinationFileName As String, ByVal overwrite As Boolean)
            mRuntime.MoveFile(sourceFileName, destinationFileName, overwrite)
        End Sub

        Public Sub RenameFile(ByVal file As String, ByVal newName As String)
            mRuntime.RenameFile(file, newName)
        End Sub
    End Class
End Namespace
