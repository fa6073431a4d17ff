''' <summary>
''' The program's log file, NoClone.log in the user's application data folder: exceptions and
''' the start and end of each search and file action. GetNumOfError counts the errors logged
''' since the last search or file action started.
''' </summary>
Public Class AppLogHelper

    Private Shared ReadOnly LogLock As New Object
    Private Shared mNumOfError As Integer

    Public Shared ReadOnly Property LogFile() As String
        Get
            Return IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData, "NoClone.log")
        End Get
    End Property

    Private Shared Sub WriteLine(ByVal Text As String)
        SyncLock LogLock
            Try
                IO.File.AppendAllText(LogFile, Now.ToString("yyyy-MM-dd HH:mm:ss") & "  " & Text & Environment.NewLine)
            Catch
                ' A log that cannot be written must not stop the program.
            End Try
        End SyncLock
    End Sub

    Public Shared Sub LogException(ByVal ex As Exception, ByVal Info As String)
        Threading.Interlocked.Increment(mNumOfError)
        WriteLine("ERROR " & Info & "  " & ex.ToString())
    End Sub

    Public Shared Sub LogSearchStart()
        mNumOfError = 0
        WriteLine("Search started")
    End Sub

    Public Shared Sub LogSearchComplete()
        WriteLine("Search completed, errors: " & mNumOfError)
    End Sub

    Public Shared Sub LogFileActionStart()
        mNumOfError = 0
        WriteLine("File action started")
    End Sub

    Public Shared Sub LogFileActionComplete()
        WriteLine("File action completed, errors: " & mNumOfError)
    End Sub

    Public Shared Function GetNumOfError() As Integer
        Return mNumOfError
    End Function

    Public Shared Sub OpenLogFile()
        WriteLine("Log opened")
        Process.Start(LogFile)
    End Sub
End Class
