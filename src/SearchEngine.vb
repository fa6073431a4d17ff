#Region "Imports"
Imports System.IO
Imports System.Runtime.InteropServices.Marshal
Imports System.Data.SqlClient
#End Region

''' <summary>
''' Exclusion entries are matched case-sensitively against lowercased paths, so they only take
''' effect when stored in lowercase. An entry is either a folder ("c:\tmp"), a folder with a
''' pattern ("c:\tmp\*.log"), or a bare file pattern with no backslash ("*.bak").
''' </summary>
Public Class SearchEngine
    Private mFileType As String 'user can define various filetypes
    Private mSearchDB As SearchDB
    Private mOLHelper As OLHelper
    Private mWorker As System.ComponentModel.BackgroundWorker
    Private mWorkEvtArg As System.ComponentModel.DoWorkEventArgs
    Private mWorkingPath As SearchPath
    Private mExclFolders As New Specialized.StringCollection

    ''' <summary>
    ''' SearchArgs.DateChoice: the index of DlgDefine's cmbDate (0 to 4), or NotSet (-1) when
    ''' a date range is given instead.
    ''' </summary>
    Public Enum DateChoice
        NotSet = -1
        NoChoice = 0
        Today
        ThisWeek
        ThisMonth
        CustomRange
    End Enum

    Public Enum enumSourceType
        FileSystem
        Emails
    End Enum

    Structure EmailArg
        Dim Valid As Boolean
        Dim SameTitle As Boolean
        Dim SameReceivedDate As Boolean
        Dim SameMailBody As Boolean
        Dim SameAttachment As Boolean
        Dim SimilarBody As Boolean
        Dim SameFrom As Boolean
        Dim SameTo As Boolean
        Dim SameBodySize As Boolean
    End Structure

    Structure MP3Arg
        Dim Valid As Boolean
        Dim SameSongName As Boolean
        Dim SameArtist As Boolean
        Dim SameAlbum As Boolean
        Dim SameYear As Boolean
        Dim SameComment As Boolean
        Dim SameTrack As Boolean
        Dim SameGenre As Boolean
    End Structure
    Structure SearchArgs
        Dim PathList() As SearchPath 'path to be searched
        Dim TargetList() As SearchPath 'search duplicates from target path list
        ''' <summary>
        ''' MinSize and MaxSize are in kB. FilesSearch multiplies them by 1024 before comparing
        ''' them with file lengths.
        ''' </summary>
        Dim MinSize As Long
        Dim MaxSize As Long
        Dim StartDate As Date
        Dim EndDate As Date
        Dim ExclFolders() As String
        Dim PostScan As Boolean
        Dim IncludedHidden As Boolean
        Dim DateChoice As Integer
        Dim SameFileSize As Boolean
        Dim SameFileContent As Boolean
        Dim SameModDate As Boolean
        Dim SameFileName As Boolean
        Dim SameFileExt As Boolean
        Dim SimilarContent As Boolean
        Dim Similarity As Integer
        Dim UniqueFiles As Boolean

        Dim mMP3Arg As MP3Arg
        Dim mEmailArg As EmailArg
        Dim Fuzzy As Boolean
    End Structure

    ''' <summary>
    ''' For FileSystem sources, Path holds a folder plus a file pattern, such as
    ''' "C:\Docs\*.txt". For Emails sources, Path is the Outlook folder path and EntryId
    ''' identifies that folder.
    ''' </summary>
    Structure SearchPath
        Dim Path As String
        Dim Subfolder As Boolean
        Dim SearchMaster As Boolean 'flag to indicate whether search master or search duplicates from master
        Dim SourceType As enumSourceType 'source type
        Dim EntryId As String 'for outlook source type, path -> folder name, folder display path, EntryId -> folder id
    End Structure

    Public Function Search(ByVal SrchArgs As SearchArgs, ByVal worker As System.ComponentModel.BackgroundWorker, ByVal e As System.ComponentModel.DoWorkEventArgs) As DataSet

        ' The scans below call ReportProgress before WorkerReportsProgress is set further
        ' down. ReportProgress throws InvalidOperationException when that flag is False, so
        ' the caller must enable it first.
        mWorker = worker
        mWorkEvtArg = e

        InitSearchDB()
        Dim TmpPath As String
        Dim tmpSearchPath As SearchPath

        'search master
        For Each tmpSearchPath In SrchArgs.PathList
            ' "C:\Docs\*.txt" splits into the pattern "*.txt" and the folder "C:\Docs".
            ' Multiple patterns may be joined with ';'.
            mFileType = System.IO.Path.GetFileName(tmpSearchPath.Path)
            TmpPath = System.IO.Path.GetDirectoryName(tmpSearchPath.Path)
            If tmpSearchPath.SourceType = enumSourceType.FileSystem Then
                StartDirSearch(TmpPath, tmpSearchPath.Subfolder, SrchArgs.IncludedHidden, tmpSearchPath.SearchMaster)
            Else
                'start email directory search
                'path is a folder path, entryid is encryted foldername + unique folder id
                EmailDirSearch(tmpSearchPath.Path, tmpSearchPath.EntryId, tmpSearchPath.SearchMaster, tmpSearchPath.Subfolder)
            End If
        Next
        ' This reads the global SrchArg, which DoSearch sets before calling Search. Email
        ' searches return here and skip the file scan and Write2DB.
        If MainLib.gSearchDB.SrchArg.mEmailArg.Valid Then
            mSearchDB.UpdateMailFolders() ''update folder master/target
            mSearchDB.UpdateMailItems() 'update mail items master/target
            Return mSearchDB.GetDS '' return DB pointer
        End If

        'search target
        worker.WorkerReportsProgress = True
        If SrchArgs.SimilarContent Then worker.ReportProgress(0, My.Resources.DialogMessage.DC_ProgressMsgS1) Else worker.ReportProgress(0, My.Resources.DialogMessage.DC_ProgressMsg1)

        ' FilesSearch walks the rows of the "folders" table filled by the directory pass
        ' above, so that pass must finish first.
        mSearchDB.UpdateFolders()
        FilesSearch(SrchArgs)

        worker.WorkerReportsProgress = True
        If SrchArgs.SimilarContent Then worker.ReportProgress(0, My.Resources.DialogMessage.DC_ProgressMsgS2) Else worker.ReportProgress(0, My.Resources.DialogMessage.DC_ProgressMsg2)
        mSearchDB.Write2DB()

        mSearchDB.DisposeFileFolderTable()
        Return mSearchDB.GetDS '' return DB pointer

    End Function

    Private Sub InitSearchDB()


        mSearchDB = MainLib.gSearchDB
    End Sub

    Private Sub InitOLHelper()
        ' One OLHelper is created lazily and reused for every Outlook source in the same
        ' search.
        If mOLHelper Is Nothing Then mOLHelper = New OLHelper
    End Sub


    ''' <summary>
    '''     search outlook email directory
    ''' </summary>
    ''' <param name="sDir">folder path</param>
    ''' <param name="EntryID">folder id</param>
    ''' <param name="IsTarget">boolean indicating whether it's in the source folder ( for similar search)</param>
    ''' <param name="SubFolder">boolean indicating whether include subfolders</param>
    ''' <remarks></remarks>
    Private Sub EmailDirSearch(ByVal sDir As String, ByVal EntryID As String, ByVal IsTarget As Boolean, ByVal SubFolder As Boolean)

        InitSearchDB()
        InitOLHelper()
        mSearchDB.AddMailFolder(sDir, EntryID, IsTarget)
        mWorker.ReportProgress(0, "Scanning folder " + sDir)

        ' AddMailItem uses this wrapper for every item during the whole recursion, so it must
        ' be initialized before the scan starts and uninitialized only after it ends.
        wrapper = New MAPIPROPLib.MAPIPropWrapper
        wrapper.Initialize()
        Try
            EmailDirRecSearch(mOLHelper.EntryID2MAPIFolder(EntryID), IsTarget, EntryID, SubFolder) 'start scaninng
        Finally
            wrapper.Uninitialize()
        End Try

    End Sub
    ''' <summary>
    ''' This field is shared with the recursive scan and replaced for each Outlook source.
    ''' </summary>
    Private wrapper As MAPIPROPLib.MAPIPropWrapper
    '''<summary>
    ''' Recursively scan outlook email directory
    ''' </summary>
    ''' <param name="fldFolder">outlook folder object</param>
    ''' <param name="IsTarget">Boolean value indicating whether it is master folder or target of similar mail search</param>
    ''' <param name="FolderID">folder id</param>
    ''' <param name="SubFolder">boolean indicating whether include subfolders</param>
    ''' <remarks>recursiviely read Outlook email items, add email to db, email fields: subject,then add folder id and IsTarget to table</remarks>
    Private Sub EmailDirRecSearch(ByVal fldFolder As Outlook.MAPIFolder, ByVal IsTarget As Boolean, ByVal FolderID As String, ByVal SubFolder As Boolean)
        Dim itmItem As Outlook.MailItem
        Try
            For Each mi As Object In fldFolder.Items

                ' Returning here also skips this folder's subfolders. Enclosing levels go on
                ' to their next subfolder.
                If mWorker.CancellationPending Then Return

                Try
                    ' Items that are not a MailItem fail this cast. The empty Catch skips
                    ' them, along with any item that AddMailItem rejects.
                    itmItem = CType(mi, Outlook.MailItem)
                    mSearchDB.AddMailItem(itmItem, FolderID, IsTarget, wrapper)
                    mWorker.ReportProgress(0, itmItem.Subject)


                Catch ex As Exception
                End Try
            Next mi
        Catch ex As System.Runtime.InteropServices.COMException
            ' A COM error while enumerating items aborts the rest of this folder. Its
            ' subfolders are still scanned.
            MsgBox(ex.Message)
        End Try
        'start recuresively scanning sub folder
        If SubFolder Then
            For Each fld As Outlook.MAPIFolder In fldFolder.Folders
                ' Each subfolder is recorded with its own EntryID, and its mails are tagged
                ' with that id.
                mSearchDB.AddMailFolder(fld.FolderPath, fld.EntryID, IsTarget) 'add folder path 
                EmailDirRecSearch(fld, IsTarget, fld.EntryID, SubFolder)
            Next
        End If
    End Sub

    ''' <summary>
    '''     recursively search the master path and add subdirs to table, subdir returned by calling DirSearch()
    '''     and add master folder to table
    ''' </summary>
    ''' <param name="sDir">folder path</param>
    ''' <param name="bSubfolder">boolean indicating whether include subfolders</param>
    ''' <param name="IncludedHidden">boolean indicating whether include hidden subfolders</param>
    ''' <param name="IsTarget">boolean indicating whether it's in the source folder ( for similar search)</param>
    ''' <remarks></remarks>
    Private Sub StartDirSearch(ByVal sDir As String, ByVal bSubfolder As Boolean, ByVal IncludedHidden As Boolean, ByVal IsTarget As Boolean)
        If mWorker.CancellationPending Then
            mWorkEvtArg.Cancel = True
            Return
        End If

        ' With subfolders, DirSearch adds the root itself. IsRootFolder is True there, so a
        ' hidden root is still scanned.
        If bSubfolder Then
            DirSearch(sDir, IncludedHidden, IsTarget, True)
        Else
            'Add root folder path into the table
            'Exclude the Search Folder itself
            If Not mExclFolders.Contains(sDir.ToLower + "\*.*") And Not mExclFolders.Contains(sDir.ToLower) Then
                mSearchDB.AddFolder(enumSourceType.FileSystem, sDir, mFileType, IsTarget)
            End If
        End If
    End Sub

    ''' <summary>
    ''' This matches the lowercased folder part of each entry as a prefix of StrTarget. For
    ''' example, "c:\data\*.*" yields "c:\data", which is also a prefix of "c:\database". Only
    ''' whole-folder entries (ending in "*.*") count, and file patterns without a folder are
    ''' left to GetFileExclusionList. The loop does not stop at the first match.
    ''' </summary>
    Private Function PathContain(ByVal StrColl As Specialized.StringCollection, ByVal StrTarget As String) As Boolean
        Dim s As String
        PathContain = False
        For Each s In StrColl
            If s.IndexOf("\") >= 0 AndAlso StrTarget.ToLower.IndexOf(s.Substring(0, s.LastIndexOf("\")).ToLower) = 0 And s.Substring(s.LastIndexOf("\") + 1) = "*.*" Then
                PathContain = True
            End If
        Next
    End Function

    ''' <summary>
    '''     recursively search directories
    ''' </summary>
    ''' <param name="sDir">folder path</param>
    ''' <param name="IncludedHidden">boolean indicating whether include hidden subfolders</param>
    ''' <param name="IsTarget">boolean indicating whether it's in the source folder ( for similar search)</param>
    ''' <remarks></remarks>
    Private Sub DirSearch(ByVal sDir As String, ByVal IncludedHidden As Boolean, ByVal IsTarget As Boolean, ByVal IsRootFolder As Boolean)

        If mWorker.CancellationPending Then
            mWorkEvtArg.Cancel = True
            Exit Sub
        End If


        ' Any error, such as access denied on GetDirectories, is logged. The rest of this
        ' subtree is skipped, and sibling folders continue.
        Try
            'sub dir under the progam files foloder is not added to the db for mass search lib
            If PathContain(mExclFolders, sDir) Then Exit Sub
            Dim di As New IO.DirectoryInfo(sDir)
            ' And binds tighter than Or. A folder is scanned if hidden folders are wanted, if
            ' it is not hidden, or if it is the root. Skipping a hidden folder also skips
            ' everything beneath it.
            If IncludedHidden Or Not IncludedHidden And Not (di.Attributes And System.IO.FileAttributes.Hidden) = System.IO.FileAttributes.Hidden Or IsRootFolder Then
                ' Each parent row is added before its children, so folders appear in the table
                ' in depth-first order.
                mSearchDB.AddFolder(enumSourceType.FileSystem, sDir, mFileType, IsTarget)
                For Each SubDir As String In IO.Directory.GetDirectories(sDir)
                    DirSearch(SubDir, IncludedHidden, IsTarget, False)
                    ' Progress for a subfolder is reported only after its whole subtree has
                    ' been scanned.
                    mWorker.ReportProgress(0, My.Resources.DialogMessage.DC_ScanDir + " " + SubDir)
                Next
            End If
        Catch ex As Exception
            AppLogHelper.LogException(ex, "")
        End Try

    End Sub

    ''' <summary>
    ''' Entries without a backslash are file patterns that apply in every folder. A folder entry
    ''' applies to CurrentDirectory and everything below it, and yields only its pattern part.
    ''' For example, "c:\temp\*.log" in "c:\temp\sub" yields "*.log".
    ''' </summary>
    Private Function GetFileExclusionList(ByVal ExclFolders As Specialized.StringCollection, ByVal CurrentDirectory As String) As Specialized.StringCollection
        Dim TmpExclFolder As String
        Dim ExclSubfolder As String
        GetFileExclusionList = New Specialized.StringCollection
        Try
            ''add excluded sub folders under the current directory to the db

            For Each TmpExclFolder In ExclFolders
                If TmpExclFolder.IndexOf("\") < 0 Then
                    GetFileExclusionList.Add(TmpExclFolder)
                Else
                    ExclSubfolder = TmpExclFolder.Substring(0, TmpExclFolder.LastIndexOf("\")).ToLower
                    If CurrentDirectory.IndexOf(ExclSubfolder) = 0 Then
                        'remove the excluded sub folder path from the excluded folder path
                        GetFileExclusionList.Add(TmpExclFolder.Substring(ExclSubfolder.Length + 1))
                    End If
                End If
            Next
        Catch ex As Exception
            AppLogHelper.LogException(ex, "")
        End Try
    End Function


    ''' <summary>
    ''' "C:\x" gives "C:", and "\\srv\share\dir" gives "\\srv\share". A UNC path needs a
    ''' backslash after the share name, and any path needs at least two characters, or this
    ''' throws.
    ''' </summary>
    Private Function GetDriveName(ByVal FolderPath As String) As String
        If FolderPath(1) = ":" Then
            Return FolderPath.Substring(0, 2)
        End If
        Return FolderPath.Substring(0, FolderPath.IndexOf("\", FolderPath.IndexOf("\", 2) + 1))
    End Function

    ''' <summary>
    '''     search files and add files to table, check duplicates based on file name to avoid same file under the same dir
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FilesSearch(ByVal SrchArgs As SearchArgs)
        Dim TmpExcl As String
        Dim TmpExclFileTypes As Specialized.StringCollection

        Dim sFile As String
        Dim tmpFiles() As String

        Dim prevPercentage As Integer
        Dim currentPercentage As Integer
        Dim count As Long = 0
        Dim total As Long = 0


        Dim FolderFilesDT As DataTable = mSearchDB.FilesDS.Tables("folders")
        total = FolderFilesDT.Rows.Count

        Dim FileName As String
        For Each filerow As DataRow In FolderFilesDT.Rows
            count += 1

            TmpExclFileTypes = New Specialized.StringCollection
            ' In MP3 mode, each folder's stored pattern is replaced by "*.mp3".
            mFileType = filerow.Item("FileType")
            If SrchArgs.mMP3Arg.Valid Then
                mFileType = "*.mp3"
            End If

            Try
                '' get exclusion file types
                TmpExclFileTypes = GetFileExclusionList(mExclFolders, filerow.Item("FolderPath").ToLower) 'remove the excluded file folders
                ' Patterns are split on ';' and trimmed, so "*.jpg; *.png" gives two GetFiles
                ' calls.
                For Each strFileSelection As String In mFileType.Split(";"c)
                    strFileSelection = strFileSelection.Trim(" "c)
                    tmpFiles = IO.Directory.GetFiles(filerow.Item("folderpath"), strFileSelection)
                    ''for each files 
                    For Each sFile In tmpFiles
                        Try
                            If mWorker.CancellationPending Then
                                mWorkEvtArg.Cancel = True
                                ' Cancelling leaves all folders, not just the current file
                                ' loop.
                                Return
                            End If

                            FileName = Path.GetFileName(sFile)
                            Dim TmpExcludeFile As Boolean = False
                            For Each TmpExcl In TmpExclFileTypes
                                ' A file matching any exclusion pattern is excluded. The patterns
                                ' are lower case, as DlgExclusion stores them.
                                If FileName.ToLower Like TmpExcl Then TmpExcludeFile = True
                            Next
                            'get file info and add the file to the table, and only files under the master folders is added
                            Dim FileEntry As New System.IO.FileInfo(sFile)
                            ' True converts to -1, with all bits set. The And therefore keeps
                            ' the Hidden bit only when hidden files are not wanted.
                            If (Not SrchArgs.IncludedHidden And (FileEntry.Attributes And IO.FileAttributes.Hidden)) <> 0 Then TmpExcludeFile = True
                            ' This is always True here.
                            Dim IsFirstRun As Boolean = True

                            If IO.File.Exists(sFile) And Not TmpExcludeFile Then
                                ' Both size bounds are inclusive. MinSize 10 and MaxSize 2048
                                ' keep files of 10240 to 2097152 bytes, and MaxSize 0 keeps
                                ' only empty files.
                                Dim FileInfo As New IO.FileInfo(sFile)
                                'IO.FileInfo.Length has to be converted to kB
                                If FileInfo.Length >= SrchArgs.MinSize * 1024 AndAlso _
                              FileInfo.Length <= SrchArgs.MaxSize * 1024 Then
                                    'Use LastWriteTime _as per german keyboard version
                                    If (SrchArgs.StartDate = Nothing And SrchArgs.EndDate = Nothing) OrElse _
                                    (((SrchArgs.StartDate <> Nothing AndAlso FileInfo.LastWriteTime >= SrchArgs.StartDate) OrElse SrchArgs.StartDate = Nothing) AndAlso _
                                    ((SrchArgs.EndDate <> Nothing AndAlso FileInfo.LastWriteTime <= SrchArgs.EndDate) OrElse SrchArgs.EndDate = Nothing)) Then
                                        ' The date check uses LastWriteTime with inclusive
                                        ' bounds. A bound left at Nothing (Date.MinValue)
                                        ' means no limit on that side.
                                        Dim FileID As Integer = mSearchDB.AddFile(enumSourceType.FileSystem, FileInfo.Name, filerow.Item("FolderID"), _
                                                                                         FileInfo.Length, FileInfo.LastWriteTime, filerow.Item("IsTarget"), IsFirstRun, FileInfo.DirectoryName)
                                        ' MP3 tags are linked to the file row through the id
                                        ' returned by AddFile.
                                        If SrchArgs.mMP3Arg.Valid Then mSearchDB.AddMP3(sFile, FileID)
                                    End If
                                End If
                                FileInfo = Nothing
                            End If

                        Catch ex As HomeEditionLimitedException
                            ' The edition limit ends the whole file scan, while other errors
                            ' skip only the current file.
                            AppLogHelper.LogException(ex, "")
                            Return
                        Catch ex As Exception
                            AppLogHelper.LogException(ex, sFile)
                        End Try
                    Next
                Next

                ' The / operator divides as Double and then rounds into Integer, so folder 1
                ' of 3 gives 33. Progress is reported at most once per percentage step, per
                ' folder.
                currentPercentage = (count / total) * 100

                If currentPercentage > prevPercentage Then
                    prevPercentage = currentPercentage
                    mWorker.ReportProgress(currentPercentage, My.Resources.DialogMessage.DC_ScanFile + " " & filerow.Item("folderpath"))
                End If
            Catch ex As Exception
                AppLogHelper.LogException(ex, "")
            End Try
            TmpExclFileTypes = Nothing
        Next
    End Sub


    Public Sub New(ByVal MySrchDB As SearchDB, ByVal ExclFolders() As String)
        mSearchDB = MySrchDB

        ' A Nothing list means no folders are excluded.
        If ExclFolders IsNot Nothing Then
            mExclFolders.AddRange(ExclFolders)
        End If

    End Sub

End Class

Public Class SearchSession
    Public IsDirty As Boolean
    Public Sub LoadSession()

    End Sub

    Public Sub SaveSession()

    End Sub

    Public Sub NewSession()

    End Sub

    Public Sub DoSearch(ByVal worker As System.ComponentModel.BackgroundWorker, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Dim mySrchArgs As SearchEngine.SearchArgs
        Dim myPath As SearchEngine.SearchPath

        ' e.Argument must hold a SearchArgs, or CType throws.
        mySrchArgs = CType(e.Argument, SearchEngine.SearchArgs)

        ' This must be set before Search, which reads SrchArg to detect email mode.
        MainLib.gSearchDB.SrchArg = mySrchArgs
        If MainLib.gSearchDB.SortColumn <> "" Then MainLib.gSearchDB.SortColumn = ""

        ' A post-scan keeps the scanned rows and only clears marks and duplicates before
        ' comparing again.
        If Not mySrchArgs.PostScan Then
            ''do not do the first master search unless it's not a postscan or the target path for similar files search is changed
            Dim TheSearchEngine As New SearchEngine(MainLib.gSearchDB, mySrchArgs.ExclFolders)
            MainLib.gSearchDB.ClearDBAll()
            TheSearchEngine.Search(mySrchArgs, worker, e)
            TheSearchEngine = Nothing
            MemoryHelper.TrimDownMemory()
        Else
            ''IsFirstRun for similar files search will be false
            ''for similar search omly
            MainLib.gSearchDB.ClearMarks()
            MainLib.gSearchDB.RemoveAllDupes()

        End If

        MainLib.gSearchDB.CompactDB()

        ' Email criteria take precedence over file criteria. If no criterion is set, no
        ' comparison runs.
        If mySrchArgs.mEmailArg.Valid Then
            Dim TheDuplicateComparer As New DuplicateComparer(MainLib.gSearchDB)
            TheDuplicateComparer.CompareEmail(worker, mySrchArgs.PostScan, e)
        ElseIf mySrchArgs.SameFileContent Or mySrchArgs.SameModDate Or _
             mySrchArgs.SameFileExt Or mySrchArgs.SameFileName Or _
             mySrchArgs.SameFileSize Or mySrchArgs.mMP3Arg.Valid Then

            Dim TheDuplicateComparer As New DuplicateComparer(MainLib.gSearchDB)
            TheDuplicateComparer.CompareAllFileContents3(worker, mySrchArgs.PostScan, e)
            TheDuplicateComparer = Nothing
        End If

        If mySrchArgs.SimilarContent Then
            'after the postscan
        End If
        MemoryHelper.TrimDownMemory()
        ''compact the db after these operations
        MainLib.gSearchDB.CompactDB()
    End Sub

End Class
