''' <summary>
''' Carries out file actions on the rows a SearchDB returns as marked: moving, copying, deleting,
''' and replacing duplicates by hard links or by shortcuts. Each action reads its rows through an
''' OleDb reader whose row limit comes from RegHelper, reports percentage progress to a
''' BackgroundWorker, and stops its row loop on cancellation. Delete and both replacements compare
''' each file's last-write time with the stored ModDate and ask through FileActionPromptDialog when
''' they differ. Move, delete and shortcut replacement collect the ids of files still on disk and
''' hand them to RemoveNonExistence2, and move and delete may first clear empty folders through
''' RemoveEmptyDir.
''' </summary>
Public Class FileAction 'Delete Files

    ''' <summary>
    ''' Keeps the SearchDB from which every method below reads rows, counts and folders, and to
    ''' which it writes results back.
    ''' </summary>
    Public Sub New(ByRef SrchDB As SearchDB)
        mSearchDB = SrchDB
    End Sub

    Public Property SearchDB() As SearchDB
        Get
        End Get
        Set(ByVal value As SearchDB)
        End Set
    End Property

    Private mSearchDB As SearchDB

    Public Delegate Sub ShowProgressDelegate(ByVal Info As String)

    Private d As DlgFileActionProgress

    Private oCallback As ShowProgressDelegate

    ''' <summary>
    ''' Returns the longest shared leading run of characters, compared one by one and
    ''' case-sensitively. For example, "c:\out" and "c:\data" give "c:\", and "c:\data1" with
    ''' "c:\data2" give "c:\data", since whole folder names are not respected. When one string is a
    ''' prefix of the other, the loop runs out with i equal to the shorter length, so the whole
    ''' shorter string is returned.
    ''' </summary>
    Private Function GetCommonParentFolder(ByVal Folder1 As String, ByVal Folder2 As String) As String
        Dim MinLength As Integer = Math.Min(Folder1.Length, Folder2.Length)

        Dim i As Integer
        For i = 0 To MinLength - 1
            If Folder1(i) <> Folder2(i) Then
                Exit For
            End If
        Next

        ' i stays 0 when the first characters differ, as with different drives, or when either
        ' string is empty.
        If i > 0 Then
            Return Folder1.Substring(0, i)
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Returns the source folder relative to the shared prefix. For example, with dest "c:\out" and
    ''' source "c:\data\pics" the common part is "c:\", which gives "data\pics"; with dest
    ''' "c:\data\backup" it is "c:\data\", which gives "pics".
    ''' </summary>
    Private Function GetRelativeFolder(ByVal Folder1 As String, ByVal Folder2 As String) As String
        Dim CommonFolder As String = GetCommonParentFolder(Folder1, Folder2)

        If CommonFolder = "" Then
            ' Without a shared prefix the root is dropped. A path starting with two backslashes
            ' loses them, so "\\srv\share\x" gives "srv\share\x". Any other path loses three
            ' characters, so "d:\x" gives "x".
            Return IIf(Folder2.IndexOf("\\") = 0, Folder2.Substring(2), Folder2.Substring(3))
        Else
            ' The source (Folder2) is what lies below the shared part, whichever is longer.
            Dim StringToRemove As String = Folder2.Replace(CommonFolder, "")
            ' Replace strips the prefix wherever it occurs, and a separator left at the front is
            ' then trimmed. For example, dest "c:\data" and source "c:\data\pics" share "c:\data",
            ' which leaves "\pics" and so "pics".
            If StringToRemove.StartsWith("\") Then
                Return StringToRemove.Substring(1)
            Else
                Return StringToRemove
            End If
        End If
    End Function
    ''' <summary>
    ''' Deletes each folder from GetMarkedFolders(-1) that exists and directly holds no files, and
    ''' reports progress for every folder whether or not it was removed. GetFiles looks only at the
    ''' top level, so a folder with subfolders but no files passes the check; DeleteDirectory then
    ''' throws, and the Catch absorbs it.
    ''' </summary>
    Public Sub RemoveEmptyDir(ByRef worker As System.ComponentModel.BackgroundWorker)
        Dim FailedToRemoveNonEmptyDir As Boolean = False
        Dim DirArray() As String = mSearchDB.GetMarkedFolders(-1)

        ' numDir is the progress divisor; an empty array never enters the loop, so it is never
        ' zero there.
        Dim numDir As Long = DirArray.Length
        Dim iDir As Integer = 1
        For Each FolderPath As String In DirArray
            Try
                If My.Computer.FileSystem.DirectoryExists(FolderPath) Then
                    If My.Computer.FileSystem.GetFiles(FolderPath).Count = 0 Then
                        My.Computer.FileSystem.DeleteDirectory(FolderPath, FileIO.DeleteDirectoryOption.ThrowIfDirectoryNonEmpty)
                    End If
                End If
            Catch ex As Exception
                ' Any failure, such as a folder without access, passes on to the next folder. The
                ' non-empty case is recognised by its English message text.
                If ex.Message.IndexOf("The directory is not empty.") <> -1 Then
                    FailedToRemoveNonEmptyDir = True
                End If
            Finally
                ' iDir starts at 1, so the last folder reports 100, and the third of four reports
                ' 75.
                Dim Percentage As Integer = CInt(iDir / numDir * 100)
                ' ReportProgress throws when WorkerReportsProgress is False, so it is switched on
                ' before every report.
                worker.WorkerReportsProgress = True
                worker.ReportProgress(Percentage, String.Format(My.Resources.DialogMessage.FA_DeletingFolder, FolderPath))
                iDir = iDir + 1
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Moves each row's file into DestFolder, or, when CreateDirStruct is set, into DestFolder plus
    ''' the source folder's part relative to it. On a name clash it renames the file to a free "Copy
    ''' of" name, and with ReplaceShortCut it leaves a shortcut behind. Progress is measured against
    ''' numFile, the full count, while the reader gets the limit from RegHelper. Empty-folder
    ''' removal runs after all moves and before the surviving ids go to RemoveNonExistence2.
    ''' </summary>
    Public Sub MoveFiles(ByVal DestFolder As String, ByVal CreateDirStruct As Boolean, ByVal RemoveEmptyDirs As Boolean, ByRef Worker As System.ComponentModel.BackgroundWorker, ByVal ReplaceShortCut As Boolean)
        Dim numFile As Long = mSearchDB.GetNumberOfMarkedFile()
        Dim rLimit As Integer = RegHelper.CheckFileActionLimit(CInt(numFile))
        Dim r As OleDb.OleDbDataReader = mSearchDB.GetMarkedFilesReader(rLimit)
        Dim lFileId As New System.Collections.Specialized.StringCollection
        Dim iFile As Integer = 1

        ' And evaluates both sides, so Read runs even when cancellation is pending; the loop stops
        ' after the last row or once cancellation is seen.
        While r.Read() And Not Worker.CancellationPending
            Try
                Dim OldPath As String = My.Computer.FileSystem.CombinePath(r.Item("folderpath"), r.Item("FileName"))
                Dim RelativeFolder As String
                If CreateDirStruct Then
                    ' Both paths are lower-cased so the prefix match ignores case, which also
                    ' makes the created subfolders lower-case. For example, dest "D:\Backup" and
                    ' source "C:\Data\Pics" share nothing, giving "data\pics" and a target of
                    ' "D:\Backup\data\pics".
                    RelativeFolder = GetRelativeFolder(DestFolder.ToLower, r.Item("folderpath").ToLower)
                End If
                Dim NewFolder As String = My.Computer.FileSystem.CombinePath(DestFolder, RelativeFolder)

                Dim NewPath As String = My.Computer.FileSystem.CombinePath(NewFolder, r.Item("FileName"))
                ' A file already gone, or one whose target is its own path ignoring case, is left
                ' where it is.
                If System.IO.File.Exists(OldPath) And OldPath.ToLower <> NewPath.ToLower Then
                    Dim OriginalName As String = r.Item("FileName")
                    Dim i As Integer = 0
                    'Check if the destination file is exists, generate a new name and copy it.
                    While My.Computer.FileSystem.FileExists(NewPath)
                        ' The first clash tries "Copy of name" and later ones try "Copy (1) of
                        ' name", "Copy (2) of name" and so on, until no file has that name.
                        NewPath = My.Computer.FileSystem.CombinePath(NewFolder, GetCopyOfFileName(OriginalName, i))
                        i += 1
                    End While
                    ' A failed move is ignored here; whether the file reached NewPath or stayed at
                    ' OldPath decides the shortcut and id steps below.
                    Try
                        My.Computer.FileSystem.MoveFile(OldPath, NewPath, True)
                    Catch ex As Exception

                    End Try
                    ' The shortcut is made only when the file is found at NewPath, so a move that
                    ' failed leaves no link.
                    If ReplaceShortCut And System.IO.File.Exists(NewPath) Then
                        ' The shortcut to a moved file is left at the old location with the
                        ' extension swapped for ".lnk", so "c:\a\b.txt" becomes "c:\a\b.lnk".
                        ShellShortcut.CreateShortCut(NewPath, IO.Path.ChangeExtension(OldPath, ".lnk"))
                    End If
                End If
                ' Any file still at OldPath, whether its move failed or was not tried, has its id
                ' kept for RemoveNonExistence2.
                If System.IO.File.Exists(OldPath) Then
                    lFileId.Add(r.Item("FileId"))
                End If

                Dim Percentage As Integer = CInt(iFile / numFile * 100)
                Worker.WorkerReportsProgress = True
                Worker.ReportProgress(Percentage, String.Format(My.Resources.DialogMessage.FA_Moving, OldPath, NewPath))
                iFile = iFile + 1
            Catch ex As Exception
                ' A row that throws is logged, and since the counter step is skipped, iFile does
                ' not advance for it.
                AppLogHelper.LogException(ex, "")
            End Try

        End While
        If RemoveEmptyDirs Then
            RemoveEmptyDir(Worker)
        End If
        ' With no ids the upper bound is -1, which declares an empty array, so RemoveNonExistence2
        ' receives zero elements.
        Dim FileIdArr(lFileId.Count - 1) As String
        lFileId.CopyTo(FileIdArr, 0)
        mSearchDB.RemoveNonExistence2(FileIdArr)
    End Sub

    ''' <summary>
    ''' Num 0 gives "Copy of a.txt" and Num 2 gives "Copy (2) of a.txt"; the callers raise Num until
    ''' the name is free.
    ''' </summary>
    Public Function GetCopyOfFileName(ByVal FileName As String, ByVal Num As Integer) As String
        If Num = 0 Then
            Return "Copy of " & FileName
        Else
            Return "Copy (" & Num.ToString & ") of " & FileName
        End If
    End Function


    ''' <summary>
    ''' Picks target folders and clash names the same way as MoveFiles, but copies the file, leaves
    ''' the source in place, makes no shortcut and passes no ids back to the database.
    ''' </summary>
    Public Sub CopyFiles(ByVal DestFolder As String, ByVal CreateDirStruct As Boolean, ByRef worker As System.ComponentModel.BackgroundWorker)
        Dim numFile As Long = mSearchDB.GetNumberOfMarkedFile()
        Dim rLimit As Integer = RegHelper.CheckFileActionLimit(CInt(numFile))
        Dim iFile As Integer = 1
        Dim r As OleDb.OleDbDataReader = mSearchDB.GetMarkedFilesReader(rLimit)
        While r.Read() And Not worker.CancellationPending
            Try
                Dim OldPath As String = My.Computer.FileSystem.CombinePath(r.Item("folderpath"), r.Item("FileName"))
                Dim RelativeFolder As String
                If CreateDirStruct Then
                    RelativeFolder = GetRelativeFolder(DestFolder.ToLower, r.Item("folderpath").ToLower)
                End If
                Dim NewFolder As String = My.Computer.FileSystem.CombinePath(DestFolder, RelativeFolder)

                Dim NewPath As String = My.Computer.FileSystem.CombinePath(NewFolder, r.Item("FileName"))
                If System.IO.File.Exists(OldPath) And OldPath.ToLower <> NewPath.ToLower Then
                    Dim OriginalName As String = r.Item("FileName")
                    Dim i As Integer = 0
                    While My.Computer.FileSystem.FileExists(NewPath)
                        NewPath = My.Computer.FileSystem.CombinePath(NewFolder, GetCopyOfFileName(OriginalName, i))
                        i += 1
                    End While
                    ' CopyFile is called without overwrite because the loop above has already
                    ' found a free name. A failure goes to the outer Catch, which logs it and
                    ' skips the progress step.
                    My.Computer.FileSystem.CopyFile(OldPath, NewPath)
                End If
                Dim Percentage As Integer = CInt(iFile / numFile * 100)
                worker.WorkerReportsProgress = True
                worker.ReportProgress(Percentage, String.Format(My.Resources.DialogMessage.FA_Copying, OldPath, NewPath))
                iFile = iFile + 1
            Catch ex As Exception
                AppLogHelper.LogException(ex, "")
            End Try
        End While
    End Sub
    ''' <summary>
    ''' Deletes or recycles each row's file according to Recycle, and sums TotalNumFile and
    ''' TotalFileSize over the files actually removed. A file whose last-write time no longer
    ''' matches ModDate is removed only after the user accepts it.
    ''' </summary>
    Public Sub DeleteFiles(ByVal Recycle As FileIO.RecycleOption, ByVal RemoveEmptyDirs As Boolean, ByRef worker As System.ComponentModel.BackgroundWorker, ByVal ReplaceShortcut As Boolean, ByRef TotalNumFile As Integer, ByRef TotalFileSize As Long)
        TotalNumFile = 0
        TotalFileSize = 0
        Dim numFile As Long = mSearchDB.GetNumberOfMarkedFile()
        Dim rLimit As Integer = RegHelper.CheckFileActionLimit(CInt(numFile))
        Dim iFile As Integer = 1
        Dim r As OleDb.OleDbDataReader = mSearchDB.GetMarkedFilesReader(rLimit)
        Dim lFileId As New System.Collections.Specialized.StringCollection
        ' The answer is kept across rows: it starts as NotYetAnswered, and after OKForAll or
        ' NoForAll no further prompt is shown.
        Dim FileDialogResult As FileActionPromptDialog.FileActionDialogResult = FileActionPromptDialog.FileActionDialogResult.NotYetAnswered

        While r.Read() And Not worker.CancellationPending
            Try
                Dim FilePath As String = My.Computer.FileSystem.CombinePath(r.Item("folderpath"), r.Item("FileName"))
                ' bIsUnchanged stays True when the file matches the scan or no longer exists. It is
                ' set False for a changed file.
                Dim bIsUnchanged As Boolean = True
                Dim CurrentModifyDate As DateTime = GetFileModDate(FilePath)
                Dim DbModifyDate As DateTime = Convert.ToDateTime(r.Item("ModDate"))
                ' Dates are compared as formatted text, so times within the same second count as
                ' equal. A missing file gives Nothing and goes to the Else branch as unchanged.
                If (CurrentModifyDate.ToString <> DbModifyDate.ToString) And CurrentModifyDate <> Nothing Then
                    'Warning Modified File
                    bIsUnchanged = False
                    If FileDialogResult <> FileActionPromptDialog.FileActionDialogResult.NoForAll And FileDialogResult <> FileActionPromptDialog.FileActionDialogResult.OKForAll Then
                        Dim fDlgModified As New FileActionPromptDialog(String.Format(My.Resources.DialogMessage.FA_WarnFileModified, FilePath))
                        ' The dialog is shown through OnUIThread, and its answer replaces
                        ' FileDialogResult for this row and the following ones.
                        FileDialogResult = OnUIThread(Function() fDlgModified.ShowDialog())
                    End If
                Else
                    ' An unchanged file turns a one-time answer back into OK, so a single OK or No
                    ' covers only the file it was given for, while the answers for all are kept.
                    If FileDialogResult <> FileActionPromptDialog.FileActionDialogResult.OKForAll And FileDialogResult <> FileActionPromptDialog.FileActionDialogResult.NoForAll Then
                        FileDialogResult = FileActionPromptDialog.FileActionDialogResult.OK
                    End If
                End If

                ' Unchanged and missing files always pass; a changed file passes only after OK or
                ' OKForAll.
                If FileDialogResult = FileActionPromptDialog.FileActionDialogResult.OK Or FileDialogResult = FileActionPromptDialog.FileActionDialogResult.OKForAll Or bIsUnchanged Then

                    If System.IO.File.Exists(FilePath) Then
                        Try
                            My.Computer.FileSystem.DeleteFile(FilePath, FileIO.UIOption.OnlyErrorDialogs, Recycle)
                            TotalNumFile += 1
                            ' The size added is the stored filesize column, not the size read from
                            ' disk.
                            TotalFileSize += r.Item("filesize")
                        Catch ex As Exception
                            'noop
                        End Try
                    End If

                    ' Only accepted files that survive the delete are listed; a changed file the
                    ' user declined is not.
                    If System.IO.File.Exists(FilePath) Then
                        lFileId.Add(r.Item("FileId"))
                    End If
                End If

                Dim Percentage As Integer = CInt(iFile / numFile * 100)
                worker.WorkerReportsProgress = True
                worker.ReportProgress(Percentage, String.Format(My.Resources.DialogMessage.FA_Deleting, FilePath))
                iFile = iFile + 1
                ' This box is shown at most once, because the loop condition then ends the run
                ' before the next row.
                If worker.CancellationPending Then
                    MsgBox(My.Resources.DialogMessage.FA_Cancel)
                End If
            Catch ex As Exception
                AppLogHelper.LogException(ex, "")
            End Try
        End While
        ' Folder removal runs only after the file loop has ended, whether it ended normally or by
        ' cancellation.
        If RemoveEmptyDirs Then
            RemoveEmptyDir(worker)
        End If


        Dim FileIdArr(lFileId.Count - 1) As String
        lFileId.CopyTo(FileIdArr, 0)
        mSearchDB.RemoveNonExistence2(FileIdArr)
    End Sub

    Private WithEvents bgWorker As New System.ComponentModel.BackgroundWorker

    ''' <summary>
    ''' For each row of GetMarkedDuplicateGroup, the first accepted file of the group becomes the
    ''' reference, and each later accepted file is passed with it to NTFSFileHelper.HardLinkReplace.
    ''' TotalNumFile counts the reference and each linked file, while TotalFileSize adds only the
    ''' linked ones. Progress is reported once per group, and both database connections are closed
    ''' at the end.
    ''' </summary>
    Public Sub ReplaceByHardLink(ByRef worker As System.ComponentModel.BackgroundWorker, ByRef TotalNumFile As Integer, ByRef TotalFileSize As Long)
        TotalNumFile = 0
        TotalFileSize = 0
        Dim FileDialogResult As FileActionPromptDialog.FileActionDialogResult
        Dim numOfGroup As Integer = mSearchDB.GetNumOfMarkedDupeGroup()
        Dim rLimit As Integer = RegHelper.CheckFileActionLimitNTFSLink(numOfGroup)
        Dim r As OleDb.OleDbDataReader = mSearchDB.GetMarkedDuplicateGroup(rLimit)
        ' FileDialogResult is set to NotYetAnswered once and carries across groups, so an answer
        ' for all holds for the whole run.
        FileDialogResult = FileActionPromptDialog.FileActionDialogResult.NotYetAnswered

        Dim i As Integer = 1
        While r.Read() And Not worker.CancellationPending
            Dim GroupID As Integer = r.Item("DupeGroupID")
            Dim FirstFilePath As String 'Reference
            Dim DgrGetAllFileInGroup As OleDb.OleDbDataReader = mSearchDB.GetAllFileInDuplicateGroup(GroupID)
            ' FirstFile is reset for each group, so each group picks its own reference.
            Dim FirstFile As Boolean = True

            While DgrGetAllFileInGroup.Read()
                Try
                    Dim FilePath As String = My.Computer.FileSystem.CombinePath(DgrGetAllFileInGroup.Item("folderpath"), DgrGetAllFileInGroup.Item("FileName"))
                    Dim FileSize As Long = DgrGetAllFileInGroup.Item("filesize")
                    Dim bIsUnchanged As Boolean = True
                    Dim CurrentModifyDate As DateTime = GetFileModDate(FilePath)
                    Dim DbModifyDate As DateTime = Convert.ToDateTime(DgrGetAllFileInGroup.Item("ModDate"))
                    If (CurrentModifyDate.ToString <> DbModifyDate.ToString) And CurrentModifyDate <> Nothing Then
                        'Warning Modified File
                        bIsUnchanged = False
                        If FileDialogResult <> FileActionPromptDialog.FileActionDialogResult.NoForAll And FileDialogResult <> FileActionPromptDialog.FileActionDialogResult.OKForAll Then
                            Dim fDlgModified As New FileActionPromptDialog(String.Format(My.Resources.DialogMessage.FA_WarnFileModified, FilePath))
                            FileDialogResult = OnUIThread(Function() fDlgModified.ShowDialog())
                        End If
                    Else
                        If FileDialogResult <> FileActionPromptDialog.FileActionDialogResult.OKForAll And FileDialogResult <> FileActionPromptDialog.FileActionDialogResult.NoForAll Then
                            FileDialogResult = FileActionPromptDialog.FileActionDialogResult.OK
                        End If
                    End If

                    If FileDialogResult = FileActionPromptDialog.FileActionDialogResult.OK Or FileDialogResult = FileActionPromptDialog.FileActionDialogResult.OKForAll Or bIsUnchanged Then
                        ' A declined first file does not take the reference role, since FirstFile
                        ' changes only for accepted files; the next accepted file does.
                        If FirstFile Then
                            'Reference
                            FirstFilePath = FilePath
                            TotalNumFile += 1
                        Else
                            Try
                                ' Delete-Create Hard Link

                                If NTFSFileHelper.GetFileReferenceCount(FirstFilePath) >= NTFSFileHelper.GetFileReferenceCount(FilePath) Then
                                    ' The argument order follows link counts. With a count of 2
                                    ' for the reference and 1 for the other file, the call is
                                    ' (FirstFilePath, FilePath); with 1 against 3, the two swap.
                                    NTFSFileHelper.HardLinkReplace(FirstFilePath, FilePath)
                                Else
                                    NTFSFileHelper.HardLinkReplace(FilePath, FirstFilePath)
                                End If
                                ' The reference adds only to TotalNumFile, while each linked file
                                ' adds 1 to the count and its stored filesize to TotalFileSize.
                                TotalNumFile += 1
                                TotalFileSize += FileSize
                            Catch ex As Exception
                                ' A failed link is written to the application log with both paths
                                ' and counted in neither total.
                                My.Application.Log.WriteEntry("Failure in SaveSpace operation ((Replace by NTFS link)) in files: '" & FirstFilePath & "' & '" & FilePath & "'")
                            End Try

                        End If
                        FirstFile = False
                    End If
                Catch ex As Exception
                    AppLogHelper.LogException(ex, "")
                End Try
            End While
            ' Progress is per group, using i over numOfGroup; the files within a group are not
            ' reported separately.
            Dim Percentage As Integer = CInt(i / numOfGroup * 100)
            worker.WorkerReportsProgress = True
            worker.ReportProgress(Percentage, String.Format(My.Resources.DialogMessage.FA_HardLink, i.ToString))
            i = i + 1
        End While
        ' Both connections are closed only after every group has been read.
        mSearchDB.Disconnect2()
        mSearchDB.Disconnect1()
    End Sub

    ''' <summary>
    ''' For each marked duplicate group, picks a reference file, preferring an existing file from
    ''' GetOneUnMarkedFiles and otherwise taking the first accepted file. Each later accepted marked
    ''' file gets a .lnk beside it pointing to the reference and is then deleted or recycled
    ''' according to AllowUndo. The totals count only files actually removed, and the ids of marked
    ''' files that survive go to RemoveNonExistence2 after the connections close.
    ''' </summary>
    Public Sub ReplaceByShortCut(ByRef worker As System.ComponentModel.BackgroundWorker, ByVal AllowUndo As FileIO.RecycleOption, ByRef TotalNumFile As Integer, ByRef TotalFileSize As Long)
        Dim lFileId As New System.Collections.Specialized.StringCollection
        TotalNumFile = 0
        TotalFileSize = 0
        Dim FileDialogResult As FileActionPromptDialog.FileActionDialogResult
        Dim numOfGroup As Integer = mSearchDB.GetNumOfMarkedDupeGroup()
        Dim rLimit As Integer = RegHelper.CheckFileActionLimitNTFSLink(numOfGroup)
        Dim r As OleDb.OleDbDataReader = mSearchDB.GetMarkedDuplicateGroup(rLimit)
        FileDialogResult = FileActionPromptDialog.FileActionDialogResult.NotYetAnswered
        Dim i As Integer = 1
        While r.Read() And Not worker.CancellationPending
            Dim GroupID As Integer = CInt(r.Item("DupeGroupID"))
            Dim FirstFilePath As String
            Dim DgrGetAllFileInGroup As OleDb.OleDbDataReader = mSearchDB.GetAllFileInDuplicateGroup(GroupID)
            ' FirstFile starts True and is cleared before the loop when GetOneUnMarkedFiles
            ' returns a file that exists, so that file stays the reference.
            Dim FirstFile As Boolean = True
            ' Determine the reference file (first priority: unmarked file)
            FirstFilePath = mSearchDB.GetOneUnMarkedFiles(GroupID)
            ' With an unmarked reference found on disk, every accepted file becomes a candidate
            ' for replacement.
            If FirstFilePath <> "" And My.Computer.FileSystem.FileExists(FirstFilePath) Then FirstFile = False

            While DgrGetAllFileInGroup.Read()
                Try
                    Dim FilePath As String = My.Computer.FileSystem.CombinePath(DgrGetAllFileInGroup.Item("folderpath"), DgrGetAllFileInGroup.Item("FileName"))
                    Dim bIsUnchanged As Boolean = True
                    Dim CurrentModifyDate As DateTime = GetFileModDate(FilePath)
                    Dim DbModifyDate As DateTime = Convert.ToDateTime(DgrGetAllFileInGroup.Item("ModDate"))
                    If (CurrentModifyDate.ToString <> DbModifyDate.ToString) And CurrentModifyDate <> Nothing Then
                        'Warning Modified File
                        bIsUnchanged = False
                        If FileDialogResult <> FileActionPromptDialog.FileActionDialogResult.NoForAll And FileDialogResult <> FileActionPromptDialog.FileActionDialogResult.OKForAll Then
                            Dim fDlgModified As New FileActionPromptDialog(String.Format(My.Resources.DialogMessage.FA_WarnFileModified, FilePath))
                            FileDialogResult = OnUIThread(Function() fDlgModified.ShowDialog())
                        End If
                    Else
                        If FileDialogResult <> FileActionPromptDialog.FileActionDialogResult.OKForAll And FileDialogResult <> FileActionPromptDialog.FileActionDialogResult.NoForAll Then
                            FileDialogResult = FileActionPromptDialog.FileActionDialogResult.OK
                        End If
                    End If

                    ' A file gone since the scan (no date from GetFileModDate) is passed over: it
                    ' can be neither the reference nor replaced.
                    If (FileDialogResult = FileActionPromptDialog.FileActionDialogResult.OK Or FileDialogResult = FileActionPromptDialog.FileActionDialogResult.OKForAll Or bIsUnchanged) And CurrentModifyDate <> Nothing Then
                        ' Only a group without such a reference takes its first accepted, still
                        ' existing file here.
                        If FirstFile Then
                            'Reference
                            FirstFilePath = FilePath
                        Else
                            ' Unmarked rows, such as an unmarked reference listed in its own
                            ' group, are neither linked nor deleted.
                            If DgrGetAllFileInGroup.Item("Marked") = True Then ' Only replace marked files (not reference file)
                                ' Create shortcut
                                ShellShortcut.CreateShortCut(FirstFilePath, IO.Path.ChangeExtension(FilePath, ".lnk"))
                                ' The shortcut already exists before the delete, so a failed
                                ' delete leaves both the file and its .lnk in place.
                                Try
                                    My.Computer.FileSystem.DeleteFile(FilePath, FileIO.UIOption.OnlyErrorDialogs, AllowUndo)
                                    ' Counted only once the file is gone.
                                    TotalNumFile += 1
                                    TotalFileSize += DgrGetAllFileInGroup.Item("FileSize")
                                Catch ex As Exception
                                    'noop
                                End Try
                                ' A marked file still present after the delete attempt has its id
                                ' kept for RemoveNonExistence2.
                                If My.Computer.FileSystem.FileExists(FilePath) Then
                                    lFileId.Add(DgrGetAllFileInGroup.Item("FileId"))
                                End If
                                ' Progress is reported per replaced file but computed from the
                                ' group index i, so files in one group repeat the same percentage.
                                Dim Percentage As Integer = CInt(i / numOfGroup * 100)
                                worker.WorkerReportsProgress = True
                                worker.ReportProgress(Percentage, String.Format(My.Resources.DialogMessage.FA_Deleting, FilePath))
                            End If
                        End If
                        FirstFile = False
                    End If
                Catch ex As Exception
                    AppLogHelper.LogException(ex, "")
                End Try
            End While

            ' i advances once per group, whether or not any file in it was replaced.
            i = i + 1
        End While
        mSearchDB.Disconnect2()
        mSearchDB.Disconnect1()

        ' The surviving ids are passed only after both connections are closed; with none, an empty
        ' array is passed.
        Dim FileIdArr(lFileId.Count - 1) As String
        lFileId.CopyTo(FileIdArr, 0)
        mSearchDB.RemoveNonExistence2(FileIdArr)
    End Sub

    ''' <summary>
    ''' Returns the last write time, or Nothing (DateTime.MinValue) for a missing file; the callers
    ''' take Nothing to mean the file is gone.
    ''' </summary>
    Private Function GetFileModDate(ByVal FileName As String) As DateTime
        If My.Computer.FileSystem.FileExists(FileName) Then
            Return My.Computer.FileSystem.GetFileInfo(FileName).LastWriteTime
        Else
            Return Nothing
        End If
    End Function


End Class
