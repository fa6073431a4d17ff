' Keeps the duplicate-search data in a Jet database file and in FilesDS, an in-memory DataSet
' whose tables mirror the database tables through one data adapter each. Construction copies the
' template database from the application startup folder over the working copy when that copy is
' missing or outdated, or when a clear is asked for. Init then builds the adapters and table
' schemas, and GetCriteria loads the saved search settings into SrchArg. Scanning stages Files,
' Folders, mail, MP3 and NTFS rows in FilesDS, and the Update methods and Write2DB send them in
' bulk. GetSuspectedDupeCriteria builds TmpDupTable, GetAllSuspectedGroupTop1 reads candidate
' files against it, and UpdateDupeGroups1 with UpdateAllDupeGroups stores the groups. Display,
' counting, marking and export run SQL directly against the file, shaped by SrchArg, the filter
' text mFilter and the sort column mSortCol.
Imports System.Data
Imports System.Data.OleDb
Imports MAPIPROPLib
Imports dao
Imports Microsoft
Imports System.Security.Cryptography


''' <summary>
''' The database folder and file name are Shared, so the temp-folder fallback in NewProc also
''' changes what GetDBPath, DBisAvailibility, RecopyDBFile and CompactDB use for every instance.
''' Each instance has its own connection string, DataSet, filter, sort column and criteria.
''' </summary>
Public Class SearchDB

    ''' <summary>
    ''' One name is used for the template in the application startup folder and for the working copy
    ''' under DBPath. NewProc builds both full paths from it, and CompactDB names its temporary file
    ''' by adding ".tmp" to it.
    ''' </summary>
    Private Shared DBName As String = "NoClone.mdb"
    ''' <summary>
    ''' Starts as the current user's application data folder. NewProc replaces it with the temp
    ''' folder when the folder passed in does not exist, and every instance sees that change.
    ''' </summary>
    Private Shared DBPath As String = My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData
    ''' <summary>
    ''' Set once in NewProc. Every ConnectObj call builds a fresh connection from it, so a different
    ''' database location needs a new instance.
    ''' </summary>
    Private ConnString As String

    ''' <summary>
    ''' Opened by Init and passed to each data adapter it creates. GetMarkedDuplicateGroup and
    ''' GetFoldersReaders replace it with a new open connection backing the reader they return;
    ''' Disconnect1, Write2DB or CompactDB closes it. Many methods declare a local Conn1 that hides
    ''' this field.
    ''' </summary>
    Private Conn1 As OleDbConnection
    ''' <summary>
    ''' Replaced by GetAllFileInDuplicateGroup with the open connection behind its reader.
    ''' Disconnect2 or CompactDB closes it.
    ''' </summary>
    Private Conn2 As OleDbConnection

    ''' <summary>
    ''' Init fills it with schemas only, not data: tables Files, MailItems, Folders, MailFolders,
    ''' DupeMails, DupeGroups, FoldersToMark, NTFS and MP3Item. Rows are staged here by the Add and
    ''' Update methods and reach the database only when an adapter's Update runs.
    ''' </summary>
    Public FilesDS As New DataSet()
    Public NTFSFilesDs As New DataSet()
    ''' <summary>
    ''' Init creates each adapter below with a Select on one table and a table mapping into FilesDS.
    ''' An OleDbCommandBuilder is attached just before each Update, so the insert, update and delete
    ''' commands are generated from that select.
    ''' </summary>
    Private mAdpFiles As OleDbDataAdapter
    Private mAdpMailItems As OleDbDataAdapter
    Private mAdpFolders As OleDbDataAdapter
    Private mAdpMailFolders As OleDbDataAdapter
    Private mAdpDupeMails As OleDbDataAdapter
    Private mAdpDupeGroups As OleDbDataAdapter
    Private mAdpFoldersToMark As OleDbDataAdapter
    ''' <summary>
    ''' Init replaces its InsertCommand with an UPDATE of Files. Rows added to the NTFS table
    ''' therefore change existing Files rows rather than inserting new ones.
    ''' </summary>
    Private mAdpNTFS As OleDbDataAdapter
    Private mAdpMP3 As OleDbDataAdapter

    ''' <summary>
    ''' AddFolderNow and AddFileNow read one row back from the database after their first write on
    ''' this instance and then clear these flags, so that read happens once per instance.
    ''' </summary>
    Private mIsFolders1stRefill As Boolean = True
    Private mIsFiles1stRefill As Boolean = True
    ''' <summary>
    ''' Used as the ORDER BY text in GetResultDataSet and BuildPaging2. The SortColumn setter may
    ''' append " desc".
    ''' </summary>
    Private mSortCol As String = "DupeGroupID"
    ''' <summary>
    ''' Raw SQL condition over Files columns, added to many queries with "where" or "and". Tests
    ''' such as mFilter = "" are also true while it is Nothing, because VB string comparison treats
    ''' Nothing as empty, so an unset filter adds no condition.
    ''' </summary>
    Private mFilter As String
    ''' <summary>
    ''' Filled by GetCriteria during construction. Its flags pick which SQL variant the display,
    ''' count, mark and grouping methods build, and mEmailArg.Valid switches many of them from files
    ''' to mail items.
    ''' </summary>
    Public SrchArg As SearchEngine.SearchArgs

    ''' <summary>
    ''' Row count of the page last returned by GetSameSizeHash, not the total number of matches.
    ''' </summary>
    Private mSameSizeHashCount As Long

    ''' <summary>
    ''' An Unspecified value adds no condition to Mark. Newer or Older, Longer or Shorter, and
    ''' Larger or Smaller each pick one saved query in the database.
    ''' </summary>
    Public Enum enumMarkDate
        Unspecified
        Newer
        Older
    End Enum
    Public Enum enumMarkSize
        Unspecified
        Larger
        Smaller
    End Enum
    Public Enum enumMarkFileNameLength
        Unspecified
        Longer
        Shorter
    End Enum
    ''' <summary>
    ''' Input to BuildFilterExpress. Sizes are in kilobytes with -1 meaning no bound, and a date
    ''' left at the type's default value means no bound.
    ''' </summary>
    Public Structure FilterCriteria
        Public MinFileSize As Long
        Public MaxFileSize As Long
        Public FromDate As DateTime
        Public ToDate As DateTime
        Public UntilDate As DateTime
        Public SameFileName As Boolean
        Public SameFileExt As Boolean
        Public SameModDate As Boolean
        Public SameFileSize As Boolean
    End Structure

    Public Shared ReadOnly Property GetDBPath() As String
        Get
            Return DBPath
        End Get
    End Property

    Public Shared ReadOnly Property GetDBName() As String
        Get
            Return DBName
        End Get
    End Property

    ''' <summary>
    ''' Generate a new instance of OleDbConnection
    ''' </summary>
    ''' <returns>The OleDbConnetion instance</returns>
    ''' <remarks>Done like this due to the need to pass the datasource at runtime
    ''' So to use: Dim conn1 as OleDbConnection = searchdb.ConnectObj
    ''' </remarks>
    Public Function ConnectObj() As OleDbConnection
        ' Each call opens a new connection that the caller must close. When opening fails, the
        ' error is shown and the function ends without a return value, so the caller receives
        ' Nothing and fails at its first use of the connection.
        Try

            Dim conn As New System.Data.OleDb.OleDbConnection(ConnString)
            conn.Open()
            Return conn
        Catch e As Exception
            MsgBox(My.Resources.DialogMessage.DB_Error & vbCrLf & e.Message & vbCrLf & e.StackTrace)
        End Try
    End Function

    Private Sub Connect1()
        Try
            If Not Conn1 Is Nothing Then
                Conn1.Close()
            End If
            Conn1.Open()
        Catch e As Exception
            MsgBox(e.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Closing first lets Open succeed on a connection that is already open. Conn2 must have been
    ''' set by GetAllFileInDuplicateGroup before this is called.
    ''' </summary>
    Public Sub Connect2()
        Try
            Conn2.Close()
            Conn2.Open()
        Catch e As Exception
            MsgBox(e.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Releases the connection behind the readers from GetMarkedDuplicateGroup and
    ''' GetFoldersReaders; callers close the reader first.
    ''' </summary>
    Public Sub Disconnect1()
        'Return if the connection already closed
        If Conn1 Is Nothing OrElse Conn1.State = ConnectionState.Closed Then Return
        Conn1.Close()
    End Sub
    ''' <summary>
    ''' Counterpart of Disconnect1 for the reader returned by GetAllFileInDuplicateGroup.
    ''' </summary>
    Public Sub Disconnect2()
        If (Conn2 Is Nothing OrElse Conn2.State = ConnectionState.Closed) Then Return
        Conn2.Close()
    End Sub

    Public ReadOnly Property GetSameSizeHashCount() As Long
        Get
            Return mSameSizeHashCount
        End Get
    End Property

    ''' <summary>
    ''' Runs one statement on its own connection. Exceptions from the statement are not caught here
    ''' and reach the caller.
    ''' </summary>
    Public Sub ExecuteQuery(ByVal sql As String)

        ' This local hides the field of the same name, so the connection held for the adapters is
        ' not touched.
        Dim Conn1 As OleDbConnection = ConnectObj()

        Dim Cmd As New OleDbCommand(sql, Conn1)
        Cmd.ExecuteNonQuery()

        Conn1.Close()
        Conn1 = Nothing
        Cmd = Nothing


    End Sub

    ''' <summary>
    ''' Returns the first column of the first row. The result is Nothing when the query returns no
    ''' rows, and DBNull.Value when that value is null, as with max over an empty table. Callers
    ''' convert or test the Object themselves.
    ''' </summary>
    Public Function ExecuteScalar(ByVal sql As String) As Object

        Dim Conn1 As OleDbConnection = ConnectObj()
        Dim Cmd As New OleDbCommand(sql, Conn1)
        ExecuteScalar = Cmd.ExecuteScalar
        Cmd = Nothing


        Conn1.Close()
        Conn1 = Nothing
    End Function

    ''' <summary>
    ''' Any failure, such as a missing version table in an older file, gives "n/a". DBIsUpdated
    ''' treats that as out of date, so NewProc replaces the file.
    ''' </summary>
    Public Function GetDBVersionNumber()
        Try
            Return ExecuteScalar("select top 1 VersionNumber from version")
        Catch Ex As Exception
            Return "n/a"
        End Try

    End Function

    ''' <summary>
    ''' Adds one folder and returns its FolderID. The AutoIncrement column that Init seeds from the
    ''' database maximum assigns the id in memory, so it is known before the write. For example,
    ''' with a largest stored FolderID of 7, the first folder added gets 8.
    ''' </summary>
    Public Function AddFolderNow(ByVal sSourceType As SearchEngine.enumSourceType, ByVal sFolder As String) As Long
        Dim drItem As DataRow
        Dim folderTable As DataTable = FilesDS.Tables("Folders")
        drItem = folderTable.NewRow()
        drItem("SourceType") = sSourceType
        ' Only file-system folders get a FolderPath; mail folders keep their entry id in
        ' MailFolders instead.
        If sSourceType = SearchEngine.enumSourceType.FileSystem Then drItem("FolderPath") = sFolder
        drItem("MachineID") = 0

        folderTable.Rows.Add(drItem)

        If sSourceType = SearchEngine.enumSourceType.FileSystem Then
            ' The builder must exist before Update so that the adapter has generated insert and
            ' update commands for the Folders select.
            Dim builder2 As New OleDbCommandBuilder(Me.mAdpFolders)
            ' A copy of the changes is written; the row written here is then accepted, so a
            ' later call does not write it again.
            Me.mAdpFolders.Update(FilesDS.Tables("Folders").GetChanges)
            drItem.AcceptChanges()
            ' Fill with start 0 and count 1 loads at most one database row into Folders, merged by
            ' the FolderPath key. The flag limits this to the first written folder of the
            ' instance.
            If Me.mIsFolders1stRefill = True Then
                Me.mAdpFolders.Fill(FilesDS, 0, 1, "Folders")
                mIsFolders1stRefill = False
            End If
        End If

        'For outlook source
        If sSourceType = SearchEngine.enumSourceType.Emails Then
            Dim drMailItem As DataRow
            Dim mailfolderTable As DataTable = FilesDS.Tables("MailFolders")
            drMailItem = mailfolderTable.NewRow()
            ' The folder row just added is the last row, because Rows.Add appends; the return
            ' value below is read the same way.
            drMailItem("FolderID") = folderTable.Rows(folderTable.Rows.Count - 1)("FolderID")
            drMailItem("EntryID") = sFolder
            mailfolderTable.Rows.Add(drMailItem)

        End If
        AddFolderNow = folderTable.Rows(folderTable.Rows.Count - 1)("FolderID")

    End Function

    ''' <summary>
    ''' Stages a mail folder only. MailFolders is keyed by EntryID, so a second call with the same
    ''' entry id is ignored and the first name and IsTarget stay. IsTarget arrives as text and the
    ''' column converts it on assignment.
    ''' </summary>
    Public Sub AddMailFolder(ByVal sMailFolder As String, ByVal sEntryID As String, ByVal IsTarget As String)

        Dim drItem As DataRow
        Dim folderTable As DataTable = FilesDS.Tables("MailFolders")
        If folderTable.Rows.Contains(sEntryID) Then Exit Sub
        drItem = folderTable.NewRow()
        drItem("MailFolder") = sMailFolder
        drItem("EntryID") = sEntryID
        drItem("IsTarget") = IsTarget
        folderTable.Rows.Add(drItem)

    End Sub

    ''' <summary>
    ''' Stages one mail item keyed by EntryID. An entry id already staged is skipped, so the first
    ''' values stay. UpdateMailItems or Write2DB writes the row later.
    ''' </summary>
    Public Sub AddMailItem(ByVal MailItem As Outlook.MailItem, ByVal FolderID As String, ByVal IsTarget As Boolean, ByVal wrapper As MAPIPropWrapper)
        Dim mailItemTable As DataTable = FilesDS.Tables("MailItems")
        If mailItemTable.Rows.Contains(MailItem.EntryID) Then Exit Sub
        Dim drItem As DataRow
        drItem = mailItemTable.NewRow()
        With MailItem
            ' The values come from MAPI property tags read through the wrapper, not from the
            ' item's own properties, so the wrapper must be able to read this item.
            drItem("Title") = wrapper.GetOneProp(MailItem, &H37001E)
            drItem("ReceivedDate") = wrapper.GetOneProp(MailItem, &HE060040)
            drItem("FromAddr") = wrapper.GetOneProp(MailItem, &HC1F001E)
            drItem("ToAddr") = wrapper.GetOneProp(MailItem, &H76001E)
            ' BodySize is the character count of the text returned for the last tag, not a byte
            ' size. GetSuspectedDupeEmailCriteria only groups mails whose BodySize is above 0.
            drItem("BodySize") = CStr(wrapper.GetOneProp(MailItem, &H1000001E)).Length

            drItem("EntryID") = .EntryID
            drItem("FolderID") = FolderID
            drItem("IsTarget") = IsTarget
        End With

        mailItemTable.Rows.Add(drItem)

    End Sub

    ''' <summary>
    ''' Stages a folder for a scan. Folders is keyed by FolderPath, so a path already staged gains
    ''' the new file type instead of a second row, and its other columns keep their first values.
    ''' UpdateFolders writes the rows later.
    ''' </summary>
    Public Sub AddFolder(ByVal sSourceType As SearchEngine.enumSourceType, ByVal sFolder As String, ByVal sFileType As String, ByVal IsTarget As Boolean)
        Dim drItem As DataRow
        Dim folderTable As DataTable = FilesDS.Tables("Folders")

        drItem = folderTable.NewRow()
        drItem("SourceType") = sSourceType
        If sSourceType = SearchEngine.enumSourceType.FileSystem Then drItem("FolderPath") = sFolder
        drItem("MachineID") = 0
        drItem("FileType") = sFileType
        drItem("IsTarget") = IsTarget
        ' Contains and Find use the FolderPath key set by Init, so sFolder is the key for
        ' file-system folders.
        If Not folderTable.Rows.Contains(sFolder) Then
            folderTable.Rows.Add(drItem)
        Else
            Dim dr2 As DataRow
            dr2 = folderTable.Rows.Find(sFolder)
            ' File types accumulate with ";": staging "mp3" and then "wav" for one path leaves
            ' FileType "mp3;wav".
            dr2("FileType") &= ";" & sFileType
        End If
    End Sub

    ''' <summary>
    ''' Sends every pending row of Folders. The adapter accepts each row it writes, so a second call
    ''' sends nothing new.
    ''' </summary>
    Public Sub UpdateFolders()
        Dim builder2 As New OleDbCommandBuilder(Me.mAdpFolders)
        Me.mAdpFolders.Update(FilesDS.Tables("Folders"))
    End Sub

    ''' <summary>
    ''' Adds one file and writes the whole Files table at once, so the new FileID is in the database
    ''' before the caller uses it. Rows staged by AddFile and not yet written go out in the same
    ''' Update.
    ''' </summary>
    Public Sub AddFileNow(ByVal sSourceType As SearchEngine.enumSourceType, ByVal sName As String, ByVal nFolderID As Long, ByVal nFileSize As Long, ByVal sDirPath As String)


        Dim fileTable As DataTable = FilesDS.Tables("Files")
        Dim drItem As DataRow
        drItem = fileTable.NewRow
        If sSourceType = SearchEngine.enumSourceType.FileSystem Then
            drItem("FileName") = sName
        End If
        drItem("FolderID") = nFolderID
        drItem("FileSize") = nFileSize

        fileTable.Rows.Add(drItem)

        ' The builder generates the insert command from the adapter's "Select * from Files"; it
        ' must be attached before Update.
        Dim builder2 As New OleDbCommandBuilder(Me.mAdpFiles)

        Me.mAdpFiles.Update(FilesDS.Tables("Files"))

        ' As in AddFolderNow, one database row is read back into Files after the first write of
        ' the instance only, merged by the (FileName, FolderID) key.
        If Me.mIsFiles1stRefill = True Then
            Me.mAdpFiles.Fill(FilesDS, 0, 1, "Files")
            mIsFiles1stRefill = False
        End If

        'For outlook source
        If sSourceType = SearchEngine.enumSourceType.Emails Then
            Dim drMailItem As DataRow
            Dim mailItemTable As DataTable = FilesDS.Tables("MailItems")
            drMailItem = mailItemTable.NewRow()
            drMailItem("FileID") = fileTable.Rows(fileTable.Rows.Count - 1)("FileID")
            drMailItem("EntryID") = sName
            mailItemTable.Rows.Add(drMailItem)

            mailItemTable = Nothing
            drMailItem = Nothing
        End If

        drItem = Nothing

        fileTable = Nothing

    End Sub

    ''' <summary>
    ''' Stages one file row and returns its FileID without writing; UpdateFiles or Write2DB sends
    ''' the rows later. The edition limits are checked first, against the rows already staged in
    ''' this DataSet rather than the database.
    ''' </summary>
    Public Function AddFile(ByVal sSourceType As SearchEngine.enumSourceType, ByVal sName As String, ByVal nFolderID As Long, ByVal nFileSize As Long, ByVal dModDate As DateTime, ByVal IsTarget As Boolean, ByRef IsContinue As Boolean, Optional ByVal sDirPath As String = "") As Integer

        'Check Limitation for Home and Free version
        Dim fileTable As DataTable = FilesDS.Tables("Files")
        ' The check uses the count before this row. With 300000 rows staged, this call still adds
        ' one; the next call sees 300001 and throws.
        If RegHelper.GetEdition = RegHelper.FinalEdition.Home Then
            If fileTable.Rows.Count > 300000L Then
                Throw New HomeEditionLimitedException("Exceeded " & 300000L & " limited files to be scanned for home edition")
            Else
                IsContinue = False
            End If
        End If

        ' The same rule applies with 100000 rows for the free edition. IsContinue is written only
        ' by these two checks, and it is set to False only when the count is within the limit.
        If My.Settings.IsFreeEdition Then
            If fileTable.Rows.Count > 100000L Then
                Throw New HomeEditionLimitedException("Exceeded " & 100000L & " limited files to be scanned for free edition")
            Else
                IsContinue = False
            End If
        End If

        Dim drItem As DataRow


        drItem = fileTable.NewRow
        If sSourceType = SearchEngine.enumSourceType.FileSystem Then
            drItem("FileName") = sName
        End If
        drItem("FolderID") = nFolderID
        drItem("FileSize") = nFileSize
        drItem("ModDate") = dModDate
        ' ExtPos is the zero-based index of the last dot, or the name length when there is no dot.
        ' For "a.b.txt" it is 3, so Left(FileName, ExtPos) gives "a.b" and Right(FileName, Len -
        ' ExtPos) gives ".txt" in the grouping SQL. For "readme" it is 6, which gives "readme" and
        ' an empty extension. Mail rows have no FileName, so they take the length of sName.
        Dim ExtPos As Integer = drItem("FileName").ToString.LastIndexOf(".")
        If ExtPos = -1 Then
            drItem("ExtPos") = sName.Length
        Else
            drItem("ExtPos") = ExtPos
        End If

        ' The NTFS columns start at 0, meaning no index has been read yet.
        ' UpdateDupeGroupWithHardLink only uses files whose index values are above 0, and the NTFS
        ' table methods fill in the real values later.
        Dim NTFSIndexHigh As Integer = 0
        Dim NTFSIndexLow As Integer = 0
        Dim NTFSNumOfLinks As Integer = 0
        drItem("NTFSIndexHigh") = NTFSIndexHigh
        drItem("NTFSIndexLow") = NTFSIndexLow
        drItem("NTFSNumOfLinks") = NTFSNumOfLinks
        drItem("IsTarget") = IsTarget

        ' The key matches the (FileName, FolderID) primary key that Init sets on Files, so the
        ' same name may appear in different folders. When the key is already staged, nothing is
        ' added, and the FileID returned below is that of whichever row is last in the table.
        Dim PK(1) As Object
        PK(0) = sName
        PK(1) = nFolderID

        If Not fileTable.Rows.Contains(PK) Then fileTable.Rows.Add(drItem)

        'For outlook source
        If sSourceType = SearchEngine.enumSourceType.Emails Then
            Dim drMailItem As DataRow
            Dim mailItemTable As DataTable = FilesDS.Tables("MailItems")
            drMailItem = mailItemTable.NewRow()
            drMailItem("FileID") = fileTable.Rows(fileTable.Rows.Count - 1)("FileID")
            drMailItem("EntryID") = sName
            mailItemTable.Rows.Add(drMailItem)

            mailItemTable = Nothing
            drMailItem = Nothing

        End If

        ' The AutoIncrement seed from Init assigns FileID in memory. With a largest stored FileID
        ' of 41, the first file staged on a fresh instance gets 42.
        AddFile = fileTable.Rows(fileTable.Rows.Count - 1)("FileID")
    End Function


    ''' <summary>
    ''' Writes a copy of the pending Files rows. The rows in FilesDS keep their Added or Modified
    ''' state afterwards, so a later UpdateFiles, Write2DB or AddFileNow sends them again unless
    ''' something accepts them first, as UpdateNTFSFileIndexes does.
    ''' </summary>
    Public Sub UpdateFiles()

        Dim builder2 As New OleDbCommandBuilder(Me.mAdpFiles)
        Dim Tab As DataTable = FilesDS.Tables("Files").GetChanges

        If Not Tab Is Nothing Then Me.mAdpFiles.Update(Tab)

    End Sub

    ''' <summary>
    ''' Same pattern as UpdateFiles, for MailFolders: only a copy of the changes is written, and
    ''' FilesDS keeps the rows pending.
    ''' </summary>
    Public Sub UpdateMailFolders()

        Dim builder2 As New OleDbCommandBuilder(Me.mAdpMailFolders)
        Dim Tab As DataTable = FilesDS.Tables("MailFolders").GetChanges

        If Not Tab Is Nothing Then Me.mAdpMailFolders.Update(Tab)

    End Sub

    ''' <summary>
    ''' Same pattern as UpdateFiles, for MailItems.
    ''' </summary>
    Public Sub UpdateMailItems()
        Dim builder As New OleDbCommandBuilder(Me.mAdpMailItems)

        Dim Tab2 As DataTable = FilesDS.Tables("MailItems").GetChanges()

        If Not Tab2 Is Nothing Then Me.mAdpMailItems.Update(Tab2)

    End Sub


    ''' <summary>
    ''' Sends only the Modified rows of Files, through a new adapter and command builder on its own
    ''' connection, so rows still marked Added are left for the Files adapter. Errors are shown in a
    ''' message box and not raised.
    ''' </summary>
    Public Sub UpdateFilesModified()
        Try

            Dim oleDbDataAdapter1 As OleDbDataAdapter
            Dim cmdBuilder As OleDbCommandBuilder
            Dim Conn1 As OleDbConnection = ConnectObj()


            oleDbDataAdapter1 = New OleDbDataAdapter("Select * from Files", Conn1)
            oleDbDataAdapter1.TableMappings.Add("Files", "Files")
            oleDbDataAdapter1.FillSchema(FilesDS, SchemaType.Mapped)

            cmdBuilder = New OleDbCommandBuilder(oleDbDataAdapter1)

            Dim Tab As DataTable = FilesDS.Tables("Files").GetChanges(DataRowState.Modified)

            If Not Tab Is Nothing Then oleDbDataAdapter1.Update(Tab)

            Conn1.Close()
            Conn1 = Nothing

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' After this, FilesDS is Nothing, so every method that stages rows or writes through the
    ''' adapters fails on this instance. Init clears tables but does not create a new DataSet.
    ''' </summary>
    Public Sub DisposeFileDS()
        FilesDS.Tables.Clear()
        FilesDS = Nothing
    End Sub

    ''' <summary>
    ''' Clears only the staged folder rows in memory; the Folders table in the database is not
    ''' changed.
    ''' </summary>
    Public Sub DisposeFileFolderTable()

        FilesDS.Tables("Folders").Rows.Clear()

    End Sub

    ''' <summary>
    ''' Empties FoldersToMark in memory and in the database together, so the rows staged by
    ''' AddFolderToMark afterwards are the only folders Mark will use.
    ''' </summary>
    Public Sub DeleteAllFoldersToMark()
        FilesDS.Tables("FoldersToMark").Clear()
        Dim Conn As OleDbConnection = ConnectObj()

        Dim sql As String, cmd As OleDbCommand
        sql = "Delete from FoldersToMark"
        cmd = New OleDbCommand(sql, Conn)
        cmd.ExecuteNonQuery()
        cmd = Nothing

        Conn.Close()

    End Sub

    ''' <summary>
    ''' Duplicate folder ids are skipped. Rows.Contains needs a primary key on this table, and Init
    ''' sets none itself, so the key must come from the database table through FillSchema.
    ''' </summary>
    Public Sub AddFolderToMark(ByVal FolderID As String)
        Dim drItem As DataRow
        Dim foldersToMarkTable As DataTable = FilesDS.Tables("FoldersToMark")
        drItem = foldersToMarkTable.NewRow()
        drItem("FolderID") = FolderID
        If Not foldersToMarkTable.Rows.Contains(FolderID) Then
            foldersToMarkTable.Rows.Add(drItem)
        End If

    End Sub

    ''' <summary>
    ''' Mark with MarkFolder joins the database FoldersToMark table, so staged folders must be
    ''' written here before that call.
    ''' </summary>
    Public Sub UpdateFoldersToMark()
        Dim builder2 As New OleDbCommandBuilder(Me.mAdpFoldersToMark)

        Dim Tab As DataTable = FilesDS.Tables("FoldersToMark").GetChanges

        If Not Tab Is Nothing Then Me.mAdpFoldersToMark.Update(Tab)
    End Sub

    ''' <summary>
    ''' Add file or folder atribute for user to customize marked files before be deleted or moved
    ''' </summary>
    ''' <param name="Val"></param>
    ''' <param name="MarkDate"></param>
    ''' <param name="MarkFileNameLength"></param>
    ''' <param name="MarkSize"></param>
    ''' <param name="IfAllMarked"></param>
    ''' <param name="FileNamePattern"></param>
    ''' <param name="MarkFolder"></param>
    ''' <remarks></remarks>
    Public Sub Mark(ByVal Val As Boolean, ByVal MarkDate As enumMarkDate, ByVal MarkFileNameLength As enumMarkFileNameLength, ByVal MarkSize As enumMarkSize, ByVal IfAllMarked As Boolean, ByVal FileNamePattern As String, ByVal MarkFolder As Boolean)

        ' Marks the files that meet every chosen condition, or, with IfAllMarked, clears the marks
        ' of files in the saved Rescue queries. Conditions collect in WhereSQL and are joined with
        ' "and". Without IfAllMarked, each date, name-length or size choice is first copied from a
        ' saved query into a tmp table, which is then left joined to Files, so the condition
        ' becomes a non-null match.
        Dim SQL As String
        Dim SQL2 As String
        Dim SQL3 As String
        Dim FromSQL As String
        ' The sizes fit the most conditions that can be added. WhereSQL can take six: the group
        ' test, folder, pattern, date, name length and size. UpdateQuery and TmpMarkTable take at
        ' most three each.
        Dim WhereSQL(5) As String
        Dim UpdateQuery(3) As String
        Dim TmpMarkTable(2) As String
        Dim TotalWhere As Integer = 0
        Dim TotalUpdateQuery As Integer = 0
        Dim TotalTmpMarkTable As Integer = 0

        SQL = "Update Files [0] set Marked = " & Val
        SQL3 = "Update Files set Marked = False "
        ' {0} becomes the FROM chain built below; this statement sets marks to true and never
        ' clears them.
        SQL2 = "Update {0} set f.marked=true "
        ' Jet needs each further join wrapped in parentheses. That is why every step below wraps
        ' the chain so far as "(" & FromSQL & ")" before adding one left join.
        FromSQL = "Files f left join DupeGroups d on f.FileID=d.fileID"

        ' The group test is always the first condition. In unique-file mode, or with no criterion
        ' at all, only files with no DupeGroups row qualify; otherwise only grouped files do.
        If SrchArg.UniqueFiles Or Not (SrchArg.SameModDate Or SrchArg.SameFileSize Or SrchArg.SameFileName Or SrchArg.SameFileExt Or SrchArg.SameFileContent Or SrchArg.mMP3Arg.Valid) Then

            WhereSQL(TotalWhere) = "isnull(d.DupeGroupID)"
        Else
            WhereSQL(TotalWhere) = "not isnull(d.DupeGroupID)"
        End If
        TotalWhere += 1

        If MarkFolder Then
            WhereSQL(TotalWhere) = "not isnull(ftm.FolderID) "
            TotalWhere += 1
            SQL = SQL.Replace("[0]", ", FoldersToMark")
            FromSQL = "(" & FromSQL & ") left join FoldersToMark ftm on f.Folderid=ftm.Folderid"
        Else
            SQL = SQL.Replace("[0]", "")
        End If

        If FileNamePattern.Trim <> "" Then
            ' Patterns are separated by ";" and ORed in parentheses, so the other conditions
            ' hold for each. Quotes are doubled, "*" becomes "%", and "_" becomes "[_]" so an
            ' underscore in a name matches literally. For example, "*.tmp;a_b*" becomes
            ' (FileName like '%.tmp' or FileName like 'a[_]b%').
            Dim Str() As String = FileNamePattern.Split(";")
            Dim i As Integer

            For i = 0 To Str.Length - 1
                Str(i) = "FileName like '" & Str(i).Replace("'", "''").Replace("*", "%").Replace("_", "[_]").Trim & "'"
            Next
            WhereSQL(TotalWhere) = "(" & String.Join(" or ", Str) & ")"
            TotalWhere += 1
        End If

        ' The Rescue queries are saved in the database. SQL3 below clears the marks of files in
        ' any of them, limited only by mFilter.
        If IfAllMarked Then 'Mark for all files even it not displayed in the result
            If MarkDate = enumMarkDate.Newer Then
                UpdateQuery(TotalUpdateQuery) = "fileId in (select fileid from RescueNewer) "
                TotalUpdateQuery += 1
            ElseIf MarkDate = enumMarkDate.Older Then
                UpdateQuery(TotalUpdateQuery) = "fileId in (select fileid from RescueOlder) "
                TotalUpdateQuery += 1
            End If
            If MarkFileNameLength = enumMarkFileNameLength.Longer Then
                UpdateQuery(TotalUpdateQuery) = "fileId in (select fileid from RescueLonger) "
                TotalUpdateQuery += 1
            ElseIf MarkFileNameLength = enumMarkFileNameLength.Shorter Then
                UpdateQuery(TotalUpdateQuery) = "fileId in (select fileid from RescueShorter) "
                TotalUpdateQuery += 1
            End If
            If MarkSize = enumMarkSize.Larger Then
                UpdateQuery(TotalUpdateQuery) = "fileId in (select fileid from RescueLarger) "
                TotalUpdateQuery += 1
            ElseIf MarkSize = enumMarkSize.Smaller Then
                UpdateQuery(TotalUpdateQuery) = "fileId in (select fileid from RescueSmaller) "
                TotalUpdateQuery += 1
            End If

        Else

            ' Select into fails when the table already exists. The drop loop at the end must
            ' therefore finish before the next Mark call reaches this point.
            If MarkDate = enumMarkDate.Newer Then
                WhereSQL(TotalWhere) = "not isnull(tnew.FileID) "
                TotalWhere += 1
                TmpMarkTable(TotalTmpMarkTable) = "tmpNewer"
                TotalTmpMarkTable += 1
                ExecuteQuery("select * into tmpNewer from NewerFiles")
                FromSQL = "(" & FromSQL & ") left join tmpnewer tnew on f.fileID=tnew.FileID"
            ElseIf MarkDate = enumMarkDate.Older Then
                WhereSQL(TotalWhere) = "not isnull(told.FileID) "
                TotalWhere += 1
                TmpMarkTable(TotalTmpMarkTable) = "tmpOlder"
                TotalTmpMarkTable += 1
                ExecuteQuery("select * into tmpOlder from OlderFiles")
                FromSQL = "(" & FromSQL & ") left join tmpOlder told on f.fileID=told.FileID"
            End If

            If MarkFileNameLength = enumMarkFileNameLength.Longer Then
                WhereSQL(TotalWhere) = "not isnull(tLong.FileID) "
                TotalWhere += 1
                TmpMarkTable(TotalTmpMarkTable) = "tmpLonger"
                TotalTmpMarkTable += 1
                ExecuteQuery("select * into tmpLonger from LongerFiles")
                FromSQL = "(" & FromSQL & ") left join tmpLonger tLong on f.fileID=tLong.FileID"
            ElseIf MarkFileNameLength = enumMarkFileNameLength.Shorter Then
                WhereSQL(TotalWhere) = "not isnull(tShort.FileID) "
                TotalWhere += 1
                TmpMarkTable(TotalTmpMarkTable) = "tmpShorter"
                TotalTmpMarkTable += 1
                ExecuteQuery("select * into tmpShorter from ShorterFiles")
                FromSQL = "(" & FromSQL & ") left join tmpShorter tShort on f.fileID=tShort.FileID"
            End If
            If MarkSize = enumMarkSize.Larger Then
                WhereSQL(TotalWhere) = "not isnull(tLarge.FileID) "
                TotalWhere += 1
                TmpMarkTable(TotalTmpMarkTable) = "tmpLarger"
                TotalTmpMarkTable += 1
                ExecuteQuery("select * into tmpLarger from LargerFiles")
                FromSQL = "(" & FromSQL & ") left join tmpLarger tLarge on f.fileID=tLarge.FileID"
            ElseIf MarkSize = enumMarkSize.Smaller Then
                WhereSQL(TotalWhere) = "not isnull(tSmall.FileID) "
                TotalWhere += 1
                TmpMarkTable(TotalTmpMarkTable) = "tmpSmaller"
                TotalTmpMarkTable += 1
                ExecuteQuery("select * into tmpSmaller from SmallerFiles")
                FromSQL = "(" & FromSQL & ") left join tmpSmaller tSmall on f.fileID=tSmall.FileID"
            End If

        End If

        ' With no filter, and with WhereSQL holding the group test and one pattern, SQL2 ends as
        ' "... set f.marked=true where not isnull(d.DupeGroupID) and (FileName like '%.tmp')".
        If TotalWhere > 0 Then
            SQL = SQL & " where " & String.Join(" and ", WhereSQL, 0, TotalWhere) & " " & IIf(mFilter = "", "", " and " & mFilter)
            SQL2 = String.Format(SQL2, FromSQL) & " where " & String.Join(" and ", WhereSQL, 0, TotalWhere) & " " & IIf(mFilter = "", "", " and " & mFilter)
        Else
            SQL += IIf(mFilter = "", "", " where " & mFilter)
        End If

        If TotalUpdateQuery > 0 Then
            ' The UpdateQuery parts are ORed because a file in any rescue set is kept; the
            ' parentheses keep mFilter for each of them.
            SQL3 += " where (" & String.Join(" or ", UpdateQuery, 0, TotalUpdateQuery) & ")" & IIf(mFilter = "", "", " and " & mFilter)
        Else
            SQL3 += IIf(mFilter = "", "", " where " & mFilter)
        End If

        Dim Conn As OleDbConnection = ConnectObj()
        Dim Cmd As OleDbCommand

        Cmd = New OleDbCommand(SQL2, Conn)
        ' The counts are taken before and after the updates, each through its own connection. The
        ' stored statistic is therefore the net change in marked files that pass mFilter, and it
        ' can be negative.
        Dim OldCount As Integer = GetNumberOfMarkedFile()

        ' SQL2 runs only when a condition besides the group test was added. For example, Newer
        ' without IfAllMarked gives two conditions and marks the newer grouped files. IfAllMarked
        ' with no folder or pattern leaves one condition, so only SQL3 runs and marks are only
        ' cleared.
        If TotalWhere > 1 Then Cmd.ExecuteNonQuery()
        If IfAllMarked Then
            Cmd.CommandText = SQL3
            Cmd.ExecuteNonQuery()
        End If

        Cmd = Nothing
        Conn.Close()
        Dim NewCount As Integer = GetNumberOfMarkedFile()
        StatHelper.StoreMarkStat(NewCount - OldCount)

        ' The tmp tables are dropped last, after the updates that join them have run.
        For i As Integer = 0 To TotalTmpMarkTable - 1
            ExecuteQuery("drop table " & TmpMarkTable(i))
        Next

    End Sub

    ''' <summary>
    ''' Clears every mark in Files, regardless of mFilter, then marks each group member except the
    ''' one with the highest FileID. For a group with FileIDs 5, 9 and 12, files 5 and 9 are marked
    ''' and 12 stays unmarked. The filter applies only to which files get marked.
    ''' </summary>
    Public Sub MarkAllExceptOne()
        Dim OldCount As Integer = GetNumberOfMarkedFile()

        ExecuteQuery("update Files set marked=false")

        ' The left join against each group's highest FileID leaves m.MaxFileID null for the other
        ' members. A FileID that belongs to several groups stays unmarked if it is the highest of
        ' any one of them.
        Dim SQL As String = "update files set Marked=true where fileid in (select FileID from dupegroups g Left Join (Select max(fileid) as MaxFileID, dupegroupid from dupegroups g group by dupegroupid ) as m on g.fileid=m.MaxfileID where(m.Maxfileid Is null) ) " & IIf(mFilter = "", "", " and " & mFilter)

        ExecuteQuery(SQL)

        Dim NewCount As Integer = GetNumberOfMarkedFile()
        StatHelper.StoreMarkStat(NewCount - OldCount)

    End Sub

    ''' <summary>
    ''' Mail version of MarkAllExceptOne: in each DupeMails group, the entry with the greatest
    ''' EntryID, compared as text, stays unmarked. No filter is applied.
    ''' </summary>
    Public Sub MarkAllMailExceptOne()
        Dim OldCount As Integer = GetNumberOfMarkedMail()

        ExecuteQuery("update Mailitems set marked=false")

        Dim SQL As String = "update Mailitems set Marked=true where EntryId in (select EntryID from dupemails g Left Join (Select max(entryid) as MaxEntryID, dupemailid from dupemails g group by dupemailid ) as m on g.entryid=m.MaxEntryID where(m.MaxEntryid Is null) ) "

        ExecuteQuery(SQL)

        Dim NewCount As Integer = GetNumberOfMarkedMail()
        StatHelper.StoreMarkStat(NewCount - OldCount)

    End Sub

    ''' <summary>
    ''' Finds groups with no marked member and marks all but one member of each. SQL1 stores the
    ''' highest FileID of each such group in TmpUnMarkedGroup, SQL2 marks every member of those
    ''' groups, and SQL3 unmarks the stored file. For a group of FileIDs 3 and 7 with neither
    ''' marked, 3 ends marked and 7 unmarked. Groups that already have a mark are left alone.
    ''' </summary>
    Public Sub MarkAllUnSelectedGroups()

        Dim OldCount As Integer = GetNumberOfMarkedFile()
        Dim SQL1 As String, SQL2 As String, SQL3 As String

        ' Jet stores true as -1, so sum(f.Marked) = 0 means no member is marked. mFilter decides
        ' which files count toward that sum.
        SQL1 = "select max(FileID) as FFileID, d1.DupegroupId into TmpUnMarkedGroup from Dupegroups d1 left join (select DupeGroupID from DupeGroups d, Files f where d.FileID=F.FileID " & IIf(mFilter = "", "", "and " & mFilter) & " group by DupeGroupID having sum(f.Marked)= 0) d2 on d1.DupeGroupID=d2.DupeGroupID where not isnull(d2.DupeGroupID) group by d1.DupeGroupID"
        SQL2 = "update (Files f left join Dupegroups d on f.FileID=d.FileID) left join TmpUnMarkedGroup t on t.DupeGroupID=d.DupeGroupID set marked =true where not isnull(t.dupegroupID)"
        SQL3 = "update files f left join TmpUnMarkedGroup t on f.FileID=t.FFileID set f.marked=False where not isNull(t.FFileID)"

        ExecuteQuery(SQL1)
        ExecuteQuery(SQL2)
        ExecuteQuery(SQL3)
        ' The drop must run before this or MarkAllUnSelectedMailGroups can run again, because
        ' select into with this name fails while the table exists.
        ExecuteQuery("drop table TmpUnMarkedGroup")

        Dim NewCount As Integer = GetNumberOfMarkedFile()
        StatHelper.StoreMarkStat(NewCount - OldCount)

    End Sub

    ''' <summary>
    ''' Mail version of MarkAllUnSelectedGroups: in each unmarked DupeMails group, the entry with
    ''' the greatest EntryID stays unmarked. No filter is applied.
    ''' </summary>
    Public Sub MarkAllUnSelectedMailGroups()

        Dim OldCount As Integer = GetNumberOfMarkedMail()
        Dim SQL1 As String, SQL2 As String, SQL3 As String

        SQL1 = "select max(EntryID) as FEntryID, d1.DupeMailId into TmpUnMarkedGroup from DupeMails d1 left join (select DupeMailID from DupeMails d, MailItems f where d.EntryID=F.EntryID group by DupeMailID having sum(f.Marked)= 0) d2 on d1.DupeMailID=d2.DupeMailID where not isnull(d2.DupeMailID) group by d1.DupeMailID"
        SQL2 = "update (MailItems f left join DupeMails d on f.EntryID=d.EntryID) left join TmpUnMarkedGroup t on t.DupeMailID=d.DupeMailID set marked =true where not isnull(t.dupeMailID)"
        SQL3 = "update Mailitems f left join TmpUnMarkedGroup t on f.EntryID=t.FEntryID set f.marked=False where not isNull(t.FEntryID)"

        ExecuteQuery(SQL1)
        ExecuteQuery(SQL2)
        ExecuteQuery(SQL3)
        ExecuteQuery("drop table TmpUnMarkedGroup")

        Dim NewCount As Integer = GetNumberOfMarkedMail()
        StatHelper.StoreMarkStat(NewCount - OldCount)

    End Sub

    ''' <summary>
    ''' True when at least one group has every member marked. Because true is stored as -1,
    ''' sum(f.Marked) equals -count(f.Marked) only in that case: three marked files give -3 = -3,
    ''' while two marked out of three give -2 against -3.
    ''' </summary>
    Public Function ExistAllMarkedGroup() As Boolean 'Exist group that all file in group marked
        Dim ReturnVal As Object

        ReturnVal = ExecuteScalar("select d1.DupegroupId from Dupegroups d1 left join (select DupeGroupID from DupeGroups d, Files f where d.FileID=F.FileID " & IIf(mFilter = "", "", "and " & mFilter) & " group by DupeGroupID having sum(f.Marked)= - count(f.Marked)) d2 on d1.DupeGroupID=d2.DupeGroupID where not isnull(d2.DupeGroupID) group by d1.DupeGroupID")

        ' ExecuteScalar yields Nothing when no group qualifies and the query returns no rows.
        If ReturnVal Is DBNull.Value Or ReturnVal Is Nothing Then
            Return False
        End If
        Return True

    End Function

    ''' <summary>
    ''' Same test as ExistAllMarkedGroup over DupeMails and MailItems, without mFilter.
    ''' </summary>
    Public Function ExistAllMarkedMailGroup() As Boolean 'Exist group that all file in group marked
        Dim ReturnVal As Object

        ReturnVal = ExecuteScalar("select d1.DupeMailId from DupeMails d1 left join (select DupeMailID from DupeMails d, MailItems f where d.EntryID=F.EntryID group by DupeMailID having sum(f.Marked)= - count(f.Marked)) d2 on d1.DupeMailID=d2.DupeMailID where not isnull(d2.DupeMailID) group by d1.DupeMailID")

        If ReturnVal Is DBNull.Value Or ReturnVal Is Nothing Then
            Return False
        End If
        Return True

    End Function


    Public Function IsGroupAllMarked(ByVal DupeGroupID As Integer) As Boolean

        Dim ReturnVal1 As Object

        ReturnVal1 = ExecuteScalar("Select count(DupeGroupID) from Files")

    End Function

    ''' <summary>
    ''' Returns the ids of all groups whose members are all marked, using the same test as
    ''' ExistAllMarkedGroup, as a table named Result.
    ''' </summary>
    Public Function AllMarkedGroup() As DataTable

        Dim Conn As OleDbConnection = ConnectObj()
        Dim SQL As String = "select d1.DupegroupId from Dupegroups d1 left join (select DupeGroupID from DupeGroups d, Files f where d.FileID=F.FileID " & IIf(mFilter = "", "", "and " & mFilter) & " group by DupeGroupID having sum(f.Marked)= - count(f.Marked)) d2 on d1.DupeGroupID=d2.DupeGroupID where not isnull(d2.DupeGroupID) group by d1.DupeGroupID"

        Dim Adapter As New OleDbDataAdapter(SQL, Conn)
        Dim DS As New DataSet

        Adapter.Fill(DS, "Result")
        Conn.Close()

        Conn = Nothing
        Return DS.Tables("Result")

    End Function

    ''' <summary>
    ''' Mail version of AllMarkedGroup, without mFilter.
    ''' </summary>
    Public Function AllMarkedMailGroup() As DataTable

        Dim Conn As OleDbConnection = ConnectObj()
        Dim SQL As String = "select d1.DupeMailId from DupeMails d1 left join (select DupeMailID from DupeMails d, MailItems f where d.EntryID=F.EntryID group by DupeMailID having sum(f.Marked)= - count(f.Marked)) d2 on d1.DupeMailID=d2.DupeMailID where not isnull(d2.DupeMailID) group by d1.DupeMailID"

        Dim Adapter As New OleDbDataAdapter(SQL, Conn)
        Dim DS As New DataSet

        Adapter.Fill(DS, "Result")
        Conn.Close()

        Conn = Nothing
        Return DS.Tables("Result")

    End Function

    ''' <summary>
    ''' Unmarks one member in every fully marked group, the one with the highest FileID or greatest
    ''' EntryID, so no group is left with all members marked. In mail mode the mail branch runs
    ''' instead of the file branch.
    ''' </summary>
    Public Sub RescueAllMarkedGroup()

        If SrchArg.mEmailArg.Valid Then
            ' Uses the same TmpUnMarkedGroup name as MarkAllUnSelectedMailGroups; the drop below
            ' frees the name for that method.
            ExecuteQuery("select max(EntryID) as FEntryID, d1.DupeMailId into TmpUnMarkedGroup from DupeMails d1 left join (select DupeMailID from DupeMails d, MailItems f where d.EntryID=F.EntryID group by DupeMailID having sum(f.Marked)= - count(f.Marked)) d2 on d1.DupeMailID=d2.DupeMailID where not isnull(d2.DupeMailID) group by d1.DupeMailID")
            ExecuteQuery("update Mailitems f left join TmpUnMarkedGroup t on f.EntryID=t.FEntryID set f.marked=False where not isNull(t.FEntryID)")
            ExecuteQuery("drop table TmpUnMarkedGroup")
        Else
            ExecuteQuery("select max(FileID) as FFileID, d1.DupegroupId into TmpAllMarkedGroup from Dupegroups d1 left join (select DupeGroupID from DupeGroups d, Files f where d.FileID=F.FileID " & IIf(mFilter = "", "", "and " & mFilter) & " group by DupeGroupID having sum(f.Marked)= - count(f.Marked)) d2 on d1.DupeGroupID=d2.DupeGroupID where not isnull(d2.DupeGroupID) group by d1.DupeGroupID")
            ExecuteQuery("update files f left join TmpAllMarkedGroup t on f.FileID=t.FFileID set f.marked=False where not isNull(t.FFileID)")
            ExecuteQuery("drop table TmpAllMarkedGroup")
        End If

    End Sub

    ''' <summary>
    ''' Add file or folder atribute for user to customize marked emails before be deleted or moved
    ''' </summary>
    ''' <param name="MarkArg">parameters for this function</param>
    ''' <remarks>MarkArg</remarks>
    Public Sub MarkMail(ByVal MarkArg As MarkMailArg)

        ' Conditions are ANDed, and when none is set nothing runs. This method only sets
        ' marks, and only on mails of duplicate groups; it never clears any.
        Dim SQL As String
        ' At most four conditions can be added, and the five slots cover them.
        Dim WhereSQL(4) As String
        Dim TotalWhere As Integer = 0

        SQL = "update MailItems set Marked=true where EntryID in (select EntryID from DupeMails) and {0}"

        If MarkArg.Older Then
            WhereSQL(TotalWhere) = "EntryID in (select EntryId from OlderMail)"
            TotalWhere += 1
        End If

        If MarkArg.Newer Then
            WhereSQL(TotalWhere) = "EntryID in (select EntryID from NewerMail)"
            TotalWhere += 1
        End If

        ' FolderID holds the folder's entry id as text, matched against MailItems.FolderID, so
        ' both forms below quote it.
        If MarkArg.FolderID <> "" Then
            If MarkArg.SubFolder Then
                Dim Subfolders() As String
                Dim OLHelper As New OLHelper
                Dim sfolders As New ArrayList

                ' The folder ids that OLHelper.GetSubfolder collects for MarkArg.FolderID are
                ' quoted into an IN list. If it collects none, the list becomes FolderID in ('')
                ' and no mail matches this condition.
                OLHelper.GetSubfolder(MarkArg.FolderID, sfolders)

                Subfolders = New String(sfolders.Count - 1) {}
                sfolders.CopyTo(Subfolders)
                WhereSQL(TotalWhere) = "FolderID in ('" & String.Join("', '", Subfolders, 0, Subfolders.Length) & "')"
            Else
                WhereSQL(TotalWhere) = "FolderID = '" & MarkArg.FolderID & "'"
            End If
            TotalWhere += 1
        End If

        If MarkArg.Sender <> "" Then
            ' As in Mark, quotes are doubled and "*" becomes "%". Here "_" is left as the
            ' single-character wildcard, so a sender pattern "a_b*" also matches "axbc".
            WhereSQL(TotalWhere) = "FromAddr like '" & MarkArg.Sender.Replace("'", "''").Replace("*", "%").Trim & "'"
            TotalWhere += 1

        End If

        ' With two conditions, for example Older and a sender, {0} becomes "EntryID in (select
        ' EntryId from OlderMail) and FromAddr like '...'".
        If TotalWhere > 0 Then
            SQL = String.Format(SQL, String.Join(" and ", WhereSQL, 0, TotalWhere))

            ExecuteQuery(SQL)
        End If

    End Sub

    ''' <summary>
    ''' Flips Marked on the files currently in scope: grouped files in group mode, ungrouped files
    ''' in unique mode, and every file when no file criterion is set, each limited by mFilter. MP3
    ''' criteria are not part of this test, so with only MP3 criteria every file is in scope.
    ''' </summary>
    Public Sub InvertMarks()
        Dim SQL As String

        If SrchArg.SameFileContent Or SrchArg.SameModDate Or SrchArg.SameFileExt Or SrchArg.SameFileName Or SrchArg.SameFileSize Then

            'Prevent to pick up unique files
            If Not SrchArg.UniqueFiles Then
                SQL = "Update Files set Marked = Not Marked where FileID in (Select FileID from DupeGroups) " & IIf(mFilter = "", "", " and " & mFilter)
            Else
                SQL = "Update Files set Marked = Not Marked where FileID not in (Select FileID from DupeGroups) " & IIf(mFilter = "", "", " and " & mFilter)
            End If
        Else
            SQL = "Update Files set Marked = Not Marked" & IIf(mFilter = "", "", " where " & mFilter)
        End If

        ' In mail mode the file statement is replaced, so only mails in DupeMails are flipped and
        ' mFilter does not apply.
        If SrchArg.mEmailArg.Valid Then
            SQL = "Update Mailitems set Marked = Not Marked where EntryID in (Select EntryID from DupeMails)"
        End If


        ' An error in the statement is shown, and the connection is still closed afterwards.
        Dim Conn As OleDbConnection = ConnectObj()
        Try

            Dim Cmd As OleDbCommand = New OleDbCommand(SQL, Conn)
            Cmd.ExecuteNonQuery()

            Cmd = Nothing

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Conn.Close()

    End Sub

    ''' <summary>
    ''' Clears every mark in Files, or in MailItems in mail mode. mFilter is not applied, so marks
    ''' outside the current view are cleared too.
    ''' </summary>
    Public Sub ClearMarks()
        Dim SQL As String
        Dim Conn As OleDbConnection

        SQL = "Update Files set Marked = false"

        If SrchArg.mEmailArg.Valid Then
            SQL = "Update Mailitems set Marked = false"
        End If

        Conn = ConnectObj()
        Try

            Dim Cmd As OleDbCommand = New OleDbCommand(SQL, Conn)
            Cmd.ExecuteNonQuery()

            Cmd = Nothing

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Conn.Close()

    End Sub

    ''' <summary>
    ''' Mark selected files from the listview results
    ''' </summary>
    ''' <param name="Val"></param>
    ''' <param name="FileIDs"></param>
    ''' <remarks>Similar to Mark sub</remarks>
    Public Sub MarkSelected(ByVal Val As Boolean, ByVal FileIDs() As String)

        ' Val is written as True or False, which Jet SQL reads as boolean constants. The ids are
        ' joined without quotes, so each must be numeric text. An empty array produces "in ()",
        ' which Jet rejects, and the error is shown.
        Dim SQL As String = "Update Files set Marked = " & Val & " where FileId in (" & String.Join(", ", FileIDs) & ")"
        Dim Conn As OleDbConnection = ConnectObj()

        Try
            Dim Cmd As OleDbCommand = New OleDbCommand(SQL, Conn)
            Cmd.ExecuteNonQuery()

            Cmd = Nothing

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Conn.Close()

    End Sub

    ''' <summary>
    ''' Mark selected email from the listview results
    ''' </summary>
    ''' <param name="Val"></param>
    ''' <param name="EntryIDs"></param>
    ''' <remarks>Similar to Mark sub</remarks>
    Public Sub MarkSelectedMail(ByVal Val As Boolean, ByVal EntryIDs() As String)

        ' Entry ids are text, so each is wrapped in quotes: ("A", "B") gives EntryId in ('A',
        ' 'B').
        Dim SQL As String = "Update MailItems set Marked = " & Val & " where EntryId in ('" & String.Join("', '", EntryIDs) & "')"
        Dim Conn As OleDbConnection = ConnectObj()

        Try
            Dim Cmd As OleDbCommand = New OleDbCommand(SQL, Conn)
            Cmd.ExecuteNonQuery()

            Cmd = Nothing

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Conn.Close()

    End Sub
    ''' <summary>
    ''' Streams the marked files with their folder paths. n limits the rows through TOP, and -1
    ''' returns all of them.
    ''' </summary>
    Public Function GetMarkedFilesReader(Optional ByVal n As Integer = -1) As OleDbDataReader

        Dim SQL As String = "Select [0] FolderPath, FileName, FileId, ModDate, filesize from (Files f inner join Folders d on f.folderId=d.folderId) where Marked"
        If n = -1 Then
            SQL = SQL.Replace("[0]", "")
        Else
            SQL = SQL.Replace("[0]", "top " & n)
        End If

        Dim Conn As OleDbConnection = ConnectObj()
        Dim Cmd1 As OleDbCommand = New OleDbCommand(SQL, Conn)

        ' The caller owns the reader. Its connection is not closed here; it closes with the
        ' reader.
        GetMarkedFilesReader = Cmd1.ExecuteReader(CommandBehavior.CloseConnection)

    End Function

    ''' <summary>
    ''' Get all marked mails as a datatable
    ''' </summary>
    ''' <returns>Datatable containing EntryID, Title, FromAddr and ReceivedDate</returns>
    ''' <remarks></remarks>
    Public Function GetAllMarkedMails() As DataTable
        ' Unlike the file methods, this applies no filter and no group test: every marked mail is
        ' returned.
        Dim SQL As String = "select EntryID, Title, FromAddr, ReceivedDate from MailItems where marked = true"
        Dim Conn As OleDbConnection = ConnectObj()
        Dim Adapter As New OleDbDataAdapter(SQL, Conn)
        Dim DT As New DataTable

        Adapter.Fill(DT)
        Conn.Close()

        Return DT
    End Function

    ''' <summary>
    ''' Counts only the marked files that pass mFilter; Mark, MarkAllExceptOne and
    ''' MarkAllUnSelectedGroups use it for their before and after counts. A result that cannot be
    ''' converted gives 0.
    ''' </summary>
    Public Function GetNumberOfMarkedFile() As Long

        Dim SQL As String = "Select count(fileid) from files where marked" & IIf(mFilter = "", "", " and " & mFilter)
        Dim Conn As OleDbConnection = ConnectObj()
        Dim Rst As OleDbCommand = New OleDbCommand(SQL, Conn)
        Dim ResultObj As Object

        ResultObj = Rst.ExecuteScalar
        Conn.Close()
        Try
            Return Convert.ToInt64(ResultObj)
        Catch ex As Exception
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' Counts marked mails, with no filter.
    ''' </summary>
    Public Function GetNumberOfMarkedMail() As Long

        Dim SQL As String = "Select count(EntryId) from MailItems where marked"
        Dim Conn As OleDbConnection = ConnectObj()
        Dim Rst As OleDbCommand = New OleDbCommand(SQL, Conn)
        Dim ResultObj As Object

        ResultObj = Rst.ExecuteScalar
        Conn.Close()
        Try
            Return Convert.ToInt64(ResultObj)
        Catch ex As Exception
            Return 0
        End Try

    End Function
    ''' <summary>
    ''' Counts every file in the database, ignoring marks and mFilter.
    ''' </summary>
    Public Function GetNumberOfFiles() As Long

        Dim SQL As String = "Select count(fileid) from files"
        Dim Conn As OleDbConnection = ConnectObj()
        Dim Rst As OleDbCommand = New OleDbCommand(SQL, Conn)
        Dim ResultObj As Object

        ResultObj = Rst.ExecuteScalar
        Conn.Close()
        Try
            Return Convert.ToInt64(ResultObj)
        Catch ex As Exception
            Return 0
        End Try

    End Function


    ''' <summary>
    ''' Returns a reader for marked DupeGroupIDs
    ''' </summary>
    ''' <param name="n">no of marked DupeGroupIDs to return. Default value returns all</param>
    ''' <returns>a reader</returns>
    ''' <remarks></remarks>
    Public Function GetMarkedDuplicateGroup(Optional ByVal n As Integer = -1) As System.Data.OleDb.OleDbDataReader

        'Distinct ensures that each marked group is returned only once
        Dim SQL As String = "Select distinct [0] d.DupeGroupID from DupeGroups d, Files f where f.Marked and f.FileID=d.FileID"
        If n = -1 Then
            SQL = SQL.Replace("[0]", "")
        Else
            SQL = SQL.Replace("[0]", "top " & n)

        End If

        ' The reader is left open on the field Conn1, which is replaced here by a new connection.
        ' The caller closes the reader and then calls Disconnect1.
        Conn1 = ConnectObj()
        Dim Cmd1 As OleDbCommand = New OleDbCommand(SQL, Conn1)
        GetMarkedDuplicateGroup = Cmd1.ExecuteReader

    End Function

    ''' <summary>
    ''' Jet SQL has no count(distinct ...), so the distinct group ids are selected in a subquery and
    ''' counted outside it. mFilter is not applied.
    ''' </summary>
    Public Function GetNumOfMarkedDupeGroup() As Integer
        Dim Result As Integer

        'Distinct ensures that each marked group is counted only once
        Dim SQL As String = "select count(DupeGroupID) from (Select distinct d.DupeGroupID  from DupeGroups d, Files f where f.Marked and f.FileID=d.FileID)"

        Dim Conn As OleDbConnection = ConnectObj()
        Dim Rst As OleDbCommand = New OleDbCommand(SQL, Conn)

        ' The Object result is converted to Integer on assignment.
        Result = Rst.ExecuteScalar
        Conn.Close()

        Return Result
    End Function

    ''' <summary>
    ''' Returns a reader over the members of one group, with their folder paths and marks. It runs
    ''' on Conn2, which the caller releases with Disconnect2 after closing the reader.
    ''' </summary>
    Public Function GetAllFileInDuplicateGroup(ByVal DupeGroupID As Integer) As OleDbDataReader


        Dim SQL As String = "Select f.FileID, f.FileName, fo.FolderPath, f.ModDate, f.Marked, f.filesize from DupeGroups d, Files f, Folders fo where f.FileID=d.FileID and f.FolderID=fo.FolderID and d.DupeGroupID=" & DupeGroupID.ToString

        Conn2 = ConnectObj()
        Dim Cmd2 As OleDbCommand = New OleDbCommand(SQL, Conn2)
        GetAllFileInDuplicateGroup = Cmd2.ExecuteReader

    End Function

    ''' <summary>
    ''' Get the path of a file in a group which is not marked
    ''' </summary>
    ''' <param name="DupeGroupID"></param>
    ''' <returns>Return the path of a file in the group if found, else empty string.</returns>
    ''' <remarks></remarks>
    Public Function GetOneUnMarkedFiles(ByVal DupeGroupID As Integer) As String

        ' Returns one full path of an unmarked member, with the folder and name joined by a
        ' backslash. When every member is marked, ExecuteScalar gives Nothing and so does the
        ' result; "" comes only from an exception. A VB comparison with "" treats both the same.
        Try
            Dim SQL As String = "Select top 1 folderpath + '\' + FileName from Files f, Folders o, DupeGroups d where f.FileID=d.FileID and f.FolderID=o.FolderID and f.marked=false and d.dupegroupID=" & DupeGroupID
            Return ExecuteScalar(SQL)
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Counts marked files without mFilter, unlike GetNumberOfMarkedFile. On an error it reports
    ''' and returns 0; otherwise the database value is converted to Long on return.
    ''' </summary>
    Public Function GetMarkedFileCount() As Long
        Dim SQL As String = "Select Count(*) from Files where Marked"
        Dim Result As Object = 0
        Try
            Dim Conn As OleDbConnection = ConnectObj()
            Dim Cmd As New OleDbCommand(SQL, Conn)
            Result = Cmd.ExecuteScalar
            Conn.Close()
        Catch ex As Exception
            ExpHelper.ErrorReport(ex, "")
        End Try

        Return Result
    End Function

    ''' <summary>
    ''' Returns the full paths of marked files, built with CombinePath. n limits the query with TOP,
    ''' and -1 means all.
    ''' </summary>
    Public Function GetMarkedFiles(Optional ByVal n As Integer = -1) As String()

        Dim Conn As OleDbConnection = ConnectObj()
        Dim Adapter As OleDbDataAdapter
        Dim Rec As DataRow
        Dim DT As DataTable
        Dim counter As Integer
        Dim retStr() As String

        Dim SQL As String = "Select [0] FolderPath, FileName from (Files f inner join Folders d on f.folderId=d.folderId) where Marked"
        If n = -1 Then
            SQL = SQL.Replace("[0]", "")
        Else
            SQL = SQL.Replace("[0]", "top " & n)
        End If

        Adapter = New OleDbDataAdapter(SQL, Conn)
        Adapter.TableMappings.Add("Table", "Result")
        DT = New DataTable
        Adapter.Fill(DT)

        ' ReDim takes the upper bound, so the array has one slot more than the rows read. With
        ' 3 marked files it has 4 entries and the last stays Nothing, so callers must skip
        ' Nothing entries.
        ReDim retStr(IIf(n = -1, DT.Rows.Count, n))

        For Each Rec In DT.Rows
            retStr(counter) = My.Computer.FileSystem.CombinePath(CStr(Rec("FolderPath")), CStr(Rec("FileName")))
            counter = counter + 1
        Next

        Conn.Close()

        Return retStr
    End Function

    ''' <summary>
    ''' Returns each distinct folder that holds marked files. Descending order puts a subfolder
    ''' before its parent, because "C:\a\b" sorts after "C:\a". As in GetMarkedFiles, the array has
    ''' one trailing Nothing slot.
    ''' </summary>
    Public Function GetMarkedFolders(Optional ByVal n As Integer = -1) As String()

        Dim Conn As OleDbConnection
        Dim Adapter As OleDbDataAdapter
        Dim Rec As DataRow
        Dim DT As DataTable
        Dim counter As Integer
        Dim retStr() As String

        Dim SQL As String = "Select distinct [0] FolderPath from (Files f inner join Folders d on f.folderId=d.folderId) where Marked order by folderpath desc"
        If n = -1 Then
            SQL = SQL.Replace("[0]", "")
        Else
            SQL = SQL.Replace("[0]", "top " & n)
        End If

        Conn = ConnectObj()
        Adapter = New OleDbDataAdapter(SQL, Conn)
        Adapter.TableMappings.Add("Table", "Result")
        DT = New DataTable
        Adapter.Fill(DT)
        Conn.Close()

        ReDim retStr(DT.Rows.Count)

        For Each Rec In DT.Rows
            retStr(counter) = Rec("FolderPath")
            counter = counter + 1
        Next

        Return retStr
    End Function

    ''' <summary>
    ''' Reruns the Cache of data set
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetDS() As DataSet
        Return FilesDS
    End Function


    ''' <summary>
    ''' Returns one page of the result list. Paging holds the result's FileIDs in display order with
    ''' a PageNum and is built once by BuildPaging2. p is the last PageNum already shown and n is
    ''' the page size, so p = 100 and n = 50 return the next 50 entries after PageNum 100. Paging is
    ''' not rebuilt when SortColumn or mFilter change, so ClearPaging must run first for those
    ''' changes to show.
    ''' </summary>
    Public Function GetUIResult(ByVal p As Long, ByVal n As Long) As DataTable
        If Not TableExists("Paging") And Not SrchArg.mEmailArg.Valid Then BuildPaging2()

        Dim Adapter As OleDbDataAdapter
        Dim Conn1 As OleDbConnection
        Dim DT As DataTable
        Dim SQL As String

        If Not SrchArg.mEmailArg.Valid Then

            ' Grouped results inner join DupeGroups, so a file in two groups appears once per
            ' group. Unique results left join DupeGroups, keep only rows with no group, and show 0
            ' as DupeGroupID.
            If SrchArg.SameFileContent Or SrchArg.SameModDate Or SrchArg.SameFileExt Or SrchArg.SameFileName Or SrchArg.SameFileSize Or SrchArg.mMP3Arg.Valid Then
                If Not SrchArg.mMP3Arg.Valid Then
                    If Not SrchArg.UniqueFiles Then
                        SQL = String.Format("Select top {0} f.Marked, d.FolderPath, f.FileName, f.FileSize, f.FileID, f.ModDate, g.DupeGroupID, f.NTFSNumOfLinks from ((Files f inner join (Select Top {0} PageNum, f2.FileId from Paging pa, Files f2 where PageNum>{1} and pa.fileid=f2.fileid {2} order by PageNum ) as p on f.fileid=p.fileid) inner join Folders d on f.folderId=d.FolderId) inner join DupeGroups g on g.FileID=f.FileID Order by PageNum", n, p, IIf(mFilter = "", "", "and " & mFilter))
                    Else
                        ' Here mFilter is applied outside the page subquery, after TOP. A page can
                        ' therefore hold fewer than n rows when some of its files fail the filter.
                        SQL = String.Format("Select f.Marked, d.FolderPath, f.FileName, f.FileSize, f.FileID, f.ModDate, 0 as DupeGroupID, f.NTFSNumOfLinks from (((Files f inner join (Select Top {0} PageNum, f2.FileId from Paging pa, Files f2 where PageNum>{1} and pa.fileid=f2.fileid order by PageNum ) as p on f.fileid=p.fileid) inner join Folders d on f.folderId=d.FolderId) left join DupeGroups g on g.FileID=f.FileID) where isNull(DupeGroupID) ", n, p) & IIf(mFilter = "", "", "and " & mFilter)

                    End If
                Else
                    If Not SrchArg.UniqueFiles Then
                        SQL = String.Format("Select top {0} f.Marked, d.FolderPath, f.FileName, m.SongName, m.Artist, m.Album, m.Year, m.TrackNo, m.Genre, m.Comment, f.FileSize, f.FileID, f.ModDate, g.DupeGroupID, f.NTFSNumOfLinks from (((Files f inner join " _
                        & "(Select Top {0} PageNum, f2.FileId from Paging pa, Files f2 where PageNum>{1} and pa.fileid=f2.fileid {2} order by PageNum ) as p on f.fileid=p.fileid) " _
                        & "inner join MP3Item m on m.fileID=f.FIleID) " _
                        & "inner join Folders d on f.folderId=d.FolderId) " _
                        & "inner join DupeGroups g on g.FileID=f.FileID Order by PageNum", n, p, IIf(mFilter = "", "", "and " & mFilter))
                    Else
                        SQL = String.Format("Select f.Marked, d.FolderPath, f.FileName, m.SongName, m.Artist, m.Album, m.Year, m.TrackNo, m.Genre, m.Comment, f.FileSize, f.FileID, f.ModDate, 0 as DupeGroupID, f.NTFSNumOfLinks from ((((Files f inner join " _
                        & "(Select Top {0} PageNum, f2.FileId from Paging pa, Files f2 where PageNum>{1} and pa.fileid=f2.fileid order by PageNum ) as p on f.fileid=p.fileid) " _
                        & "inner join Folders d on f.folderId=d.FolderId) " _
                        & "inner join MP3Item m on f.FileID=m.FileID) " _
                        & "left join DupeGroups g on g.FileID=f.FileID) where isNull(DupeGroupID) ", n, p) & IIf(mFilter = "", "", "and " & mFilter)
                    End If

                End If
            Else
                If Not SrchArg.mMP3Arg.Valid Then
                    SQL = String.Format("Select f.Marked, d.FolderPath, f.FileName, f.FileSize, f.FileID, f.ModDate, 0 as DupeGroupID, f.NTFSNumOfLinks from ((Files f inner join (Select Top {0} PageNum, f2.FileId from Paging pa, Files f2 where PageNum>{1} and pa.fileid=f2.fileid order by PageNum ) as p on f.fileid=p.fileid) inner join Folders d on f.folderId=d.FolderId)", n, p)
                    If mFilter <> "" Then SQL = SQL & " where " & mFilter
                Else
                    SQL = String.Format("Select f.Marked, d.FolderPath, f.FileName, m.SongName, m.Artist, m.Album, m.Year, m.TrackNo, m.Genre, m.Comment, f.FileSize, f.FileID, f.ModDate, 0 as DupeGroupID, f.NTFSNumOfLinks from ((Files f inner join (Select Top {0} PageNum, f2.FileId from Paging pa, Files f2 where PageNum>{1} and pa.fileid=f2.fileid order by PageNum ) as p on f.fileid=p.fileid) inner join Folders d on f.folderId=d.FolderId) inner join mp3ITem on f.Fileid=m.Fileid", n, p)
                    If mFilter <> "" Then SQL = SQL & " where " & mFilter
                End If
            End If

        Else ' For Outlook file

            ' The assignment goes through the SortColumn setter; with mSortCol empty, it simply
            ' stores DupeMailID.
            If SortColumn = "" Then
                SortColumn = "DupeMailID"
            End If

            ' Mail results are read whole and ordered by SortColumn; p and n do not apply to them.
            SQL = "select m.Marked, m.EntryID, f.MailFolder, m.Title, m.FromAddr, m.ToAddr, m.ReceivedDate, m.BodySize, d.DupeMailID from (MailItems m inner join MailFolders f on m.FolderID=f.EntryID), DupeMails d where m.EntryID=d.EntryID order by " & SortColumn

        End If

        ' This local Conn1 hides the field.
        Conn1 = ConnectObj()
        Adapter = New OleDbDataAdapter(SQL, Conn1)
        DT = New DataTable()
        Adapter.Fill(DT)
        Conn1.Close()

        Return DT

    End Function

    ''' <summary>
    ''' Asks the provider's schema for a table of this name. In the restriction array, index 2 is
    ''' the table name, with catalog, schema and type left open. A schema error is reported and
    ''' counted as no table.
    ''' </summary>
    Private Function TableExists(ByVal TableName As String) As Boolean
        Dim Restriction(3) As String
        Restriction(2) = TableName

        Dim Tab As DataTable = Nothing
        Dim conn As OleDbConnection = ConnectObj()
        Try
            Tab = conn.GetSchema("Tables", Restriction)
        Catch ex As Exception
            ExpHelper.ErrorReport(ex, "")
        End Try
        conn.Close()

        If Tab Is Nothing Then
            Return False
        End If
        Return Not Tab.Rows.Count = 0

    End Function

    ''' <summary>
    ''' Creates Paging by running the saved procedure CreatePaging in the database, then fills it
    ''' with the FileIDs of the current result in sort order, filtered by mFilter. Several
    ''' CommandText assignments below can apply; the last one that matches is the one executed.
    ''' </summary>
    Private Sub BuildPaging2()
        Dim Conn As System.Data.OleDb.OleDbConnection = ConnectObj()
        Dim Cmd As OleDbCommand

        Cmd = New OleDbCommand("CreatePaging", Conn)
        Cmd.CommandType = CommandType.StoredProcedure
        Cmd.ExecuteNonQuery()

        Conn.Close()

        ' The same command is reused on the reopened connection, now as plain text instead of a
        ' procedure name.
        Conn.Open()

        Cmd.CommandType = CommandType.Text

        If Not SrchArg.UniqueFiles Then
            If SrchArg.SameFileContent Or SrchArg.SameModDate Or SrchArg.SameFileExt Or SrchArg.SameFileName Or SrchArg.SameFileSize Or SrchArg.mMP3Arg.Valid Then

                ' The setter adds " desc" only when the same name is set twice in a row, so this
                ' first default is stored as given.
                If SortColumn = "" Then SortColumn = "DupeGroupID"

                ' mFilter is spliced in with "and" because the base statement already has a where
                ' clause. The sort column is appended as raw text.
                Cmd.CommandText = String.Format("INSERT INTO Paging ( FileId ) SELECT g.Fileid FROM Dupegroups g, Files f where f.FileID=g.FileID {0} ORDER BY " & SortColumn, IIf(mFilter <> "", "and " & mFilter, ""))
                If SrchArg.mMP3Arg.Valid Then Cmd.CommandText = String.Format("INSERT INTO Paging ( FileId ) SELECT f.fileid FROM (Files f left join DupeGroups g on f.FileID=g.FileID) inner join mp3item m on m.fileid=f.fileid where not isnull(g.fileid) {0} ORDER BY " & SortColumn, IIf(mFilter <> "", "and " & mFilter, ""))

                ' A sort beginning with FolderPath, including "FolderPath desc", needs Folders
                ' joined. It therefore gets its own statement, which replaces the MP3 statement
                ' when both apply.
                If SortColumn.ToLower.IndexOf("folderpath") = 0 Then
                    Cmd.CommandText = String.Format("INSERT INTO Paging ( FileId ) SELECT g.Fileid FROM Dupegroups g, Files f, folders ff where f.FileID=g.FileID and f.FolderID=ff.FolderID {0} ORDER BY " & SortColumn, IIf(mFilter <> "", "and " & mFilter, ""))

                End If

            Else    'No duplicate grouping
                ' Without grouping criteria, every file is paged in sort order, by FileID by
                ' default.
                If SortColumn = "" Then SortColumn = "FileID"

                Cmd.CommandText = String.Format("INSERT INTO Paging ( FileId ) SELECT fileid from Files f {0} ORDER BY " & SortColumn, IIf(mFilter <> "", "where " & mFilter, ""))
                If SrchArg.mMP3Arg.Valid Then
                    ' FileID is ambiguous once Mp3Item is joined, so the sort column is qualified.
                    If SortColumn = "FileID" Then SortColumn = "m.FileID"
                    Cmd.CommandText = String.Format("INSERT INTO Paging ( FileId ) SELECT fileid from Files f, Mp3Item m where f.fileid=m.fileid {0} ORDER BY " & SortColumn, IIf(mFilter <> "", "where " & mFilter, ""))
                End If
                If SortColumn.ToLower.IndexOf("folderpath") = 0 Then
                    Cmd.CommandText = String.Format("INSERT INTO Paging ( FileId ) SELECT fileid from Files f, Folders ff where f.Folderid=ff.folderid {0} ORDER BY " & SortColumn, IIf(mFilter <> "", "and " & mFilter, ""))
                End If
            End If
        Else

            If SortColumn = "" Then SortColumn = "FileID"

            ' The sort column is prefixed with "f." here, so in unique mode it must name a Files
            ' column unless one of the statements below replaces this one.
            Cmd.CommandText = String.Format("INSERT INTO Paging ( FileId ) SELECT f.Fileid FROM Files f left join DupeGroups g on f.FileID=g.FileID where isnull(g.fileid) {0} ORDER BY f." & SortColumn, IIf(mFilter <> "", "and " & mFilter, ""))
            If SrchArg.mMP3Arg.Valid Then
                If SortColumn = "FileID" Then SortColumn = "m.FileID"
                Cmd.CommandText = String.Format("INSERT INTO Paging ( FileId ) SELECT f.Fileid FROM (Files f left join DupeGroups g on f.FileID=g.FileID) inner join mp3item m on m.fileid=f.fileid where isnull(g.fileid) {0} ORDER BY " & SortColumn, IIf(mFilter <> "", "and " & mFilter, ""))
            End If
            If SortColumn.ToLower.IndexOf("folderpath") = 0 Then
                Cmd.CommandText = String.Format("INSERT INTO Paging ( FileId ) SELECT f.Fileid FROM ((Files f inner join folders ff on f.folderid=ff.folderid) left join DupeGroups g on f.FileID=g.FileID)  where isnull(g.fileid) ORDER BY ff." & SortColumn, IIf(mFilter <> "", "and " & mFilter, ""))
            End If

        End If

        ' Runs whichever statement was assigned last.
        Cmd.ExecuteNonQuery()
        Conn.Close()
    End Sub

    ''' <summary>
    ''' Drops Paging so that the next GetUIResult rebuilds it with the current sort and filter.
    ''' Errors from the drop are ignored.
    ''' </summary>
    Public Sub ClearPaging()
        If TableExists("Paging") Then
            Dim Conn As OleDbConnection = ConnectObj()
            Try
                Dim Cmd As OleDbCommand = New OleDbCommand("Drop table Paging", Conn)
                Cmd.ExecuteNonQuery()

            Catch ex1 As NullReferenceException

            Catch ex As Exception

            End Try
            Conn.Close()
        End If
    End Sub

    ''' <summary>
    ''' Runs SQL with mFilter and ORDER BY mSortCol appended, filling one table named Result.
    ''' </summary>
    Public Function GetResultDataSet(ByVal p As Long, ByVal n As Long, ByVal SQL As String) As DataSet
        Dim Adapter As OleDbDataAdapter
        Dim Conn1 As OleDbConnection = ConnectObj()
        Dim DS As DataSet
        Dim SQL2 As String


        SQL2 = SQL

        If mFilter <> "" Then
            ' A where clause in SQL is detected only by the lowercase text "where", because
            ' Contains is case-sensitive. Callers must write that keyword in lowercase for the
            ' filter to be joined with "and".
            If Not SQL2.Contains("where") Then
                SQL2 += " where " & mFilter
            Else
                SQL2 += " and " & mFilter
            End If
        End If

        SQL2 += " Order by " & mSortCol

        Adapter = New OleDbDataAdapter(SQL2, Conn1)
        DS = New DataSet
        Adapter.TableMappings.Add("Table", "Result")
        ' Here p is a record offset, not a PageNum. Fill reads and skips the first p rows and then
        ' keeps n, so p = 200 and n = 100 return rows 201 to 300 of the ordered result.
        If n = -1 Then
            Adapter.Fill(DS)
        Else
            Adapter.Fill(DS, p, n, "Result")
        End If


        Conn1.Close()
        Return DS
    End Function

    ''' <summary>
    ''' Selects files whose size occurs more than once, with their folder columns and any paired
    ''' mail item columns.
    ''' </summary>
    Public Function GetResultDataSet(ByVal p As Long, ByVal n As Long) As DataSet
        Dim SQL As String = "Select * from (Files f inner join Folders d on f.folderId=d.folderId) left join MailItems m on m.fileid=f.fileid where FileSize in (Select  FileSize from Files  group by filesize having Count(FileSize)>1) "

        Return GetResultDataSet(p, n, SQL)

    End Function

    ''' <summary>
    ''' Passing -1 for both makes the call above fill every row.
    ''' </summary>
    Public Function GetResultDataSet() As DataSet
        Return GetResultDataSet(-1, -1)
    End Function

    Public Function GetFileSizeGroup(ByVal FileSize As Long) As DataTable
        Static DT As DataTable

        If DT Is Nothing Then
            Dim Conn As OleDbConnection = ConnectObj()
            Dim SQL As String = String.Format("Select * from (Files f inner join Folders d on f.folderId=d.folderId) left join DupeGroups g on f.FileId=g.FileID where FileSize = {0}", FileSize)
            Dim Adapter As OleDbDataAdapter

            Adapter = New OleDbDataAdapter(SQL, Conn)
            Adapter.TableMappings.Add("Table", "Result")
            DT = New DataTable
            Adapter.Fill(DT)
            Conn.Close()
        End If

        Dim RetTab As New DataTable
        Dim Rows As DataRow()

        Rows = DT.Select("FileSize=" & FileSize)

        For Each R As DataRow In Rows
        Next

        Return RetTab
    End Function


    ''' <summary>
    ''' Joins each file to every TmpDupTable row it matches on all enabled file criteria, sorted by
    ''' those criteria. The conditions must mirror the columns GetSuspectedDupeCriteria stores:
    ''' FileExt holds the text from the last dot, and FileNameNoExt holds the part before it.
    ''' </summary>
    Public Function GetAllSuspectedGroup() As DataTable
        'Return all group that the last column dupecriteriaID in tmpDupTable
        Dim SQL As String = "select f.FileID, f.FileName, fo.FolderPath, f.FileSize, t.DupeCriteriaID from files f inner join folders fo on f.folderid=fo.folderid , tmpduptable t where {0} order by {1}"
        Dim DupCriteria(3) As String
        Dim SortCriteria(3) As String
        Dim TotalCriteria As Integer = 0
        Dim Conn As OleDbConnection
        Dim Cmd As OleDbCommand
        Dim DS As DataSet
        Dim Adp As System.Data.OleDb.OleDbDataAdapter


        If SrchArg.SameFileSize Then
            DupCriteria(TotalCriteria) = "t.filesize=f.filesize"
            SortCriteria(TotalCriteria) = "t.FileSize"
            TotalCriteria += 1
        End If

        If SrchArg.SameFileExt Then
            ' For "a.b.txt" with ExtPos 3, this gives ".txt", matching the FileExt column stored
            ' in TmpDupTable.
            DupCriteria(TotalCriteria) = "t.FileExt=Right(f.filename, len(f.filename)-extpos)"
            SortCriteria(TotalCriteria) = "t.FileExt"
            TotalCriteria += 1
        End If

        If SrchArg.SameFileName Then
            DupCriteria(TotalCriteria) = "t.FileNameNoExt=Left(FileName, ExtPos)"
            SortCriteria(TotalCriteria) = "t.FileNameNoExt"
            TotalCriteria += 1
        End If

        If SrchArg.SameModDate Then
            DupCriteria(TotalCriteria) = "t.moddate=f.moddate"
            SortCriteria(TotalCriteria) = "t.ModDate"
            TotalCriteria += 1
        End If

        SQL = String.Format(SQL, String.Join(" and ", DupCriteria, 0, TotalCriteria), String.Join(",", SortCriteria, 0, TotalCriteria))
        Conn = ConnectObj()
        Cmd = New OleDbCommand(SQL, Conn)
        Adp = New System.Data.OleDb.OleDbDataAdapter(Cmd)
        DS = New DataSet()

        Adp.Fill(DS, "Result")
        Conn.Close()

        GetAllSuspectedGroup = DS.Tables("Result")

    End Function

    ''' <summary>
    ''' Same join, limited to the TmpDupTable rows whose DupeCriteriaID lies from DCIDFirst to
    ''' DCIDLast inclusive. The leading "and" added at format time follows the range test.
    ''' </summary>
    Public Function GetAllSuspectedGroup(ByVal DCIDFirst As Integer, ByVal DCIDLast As Integer) As DataTable
        'Return all group that the last column dupecriteriaID in tmpDupTable
        Dim SQL As String = "select f.FileID, f.FileName, fo.FolderPath, f.FileSize, t.DupeCriteriaID from files f inner join folders fo on f.folderid=fo.folderid , tmpduptable t where DupeCriteriaID>={2} and DupeCriteriaID<={3} {0} order by {1}"
        Dim DupCriteria(3) As String
        Dim SortCriteria(3) As String
        Dim TotalCriteria As Integer = 0
        Dim Conn As OleDbConnection
        Dim Cmd As OleDbCommand
        Dim DS As DataSet
        Dim Adp As System.Data.OleDb.OleDbDataAdapter


        If SrchArg.SameFileSize Then
            DupCriteria(TotalCriteria) = "t.filesize=f.filesize"
            SortCriteria(TotalCriteria) = "t.FileSize"
            TotalCriteria += 1
        End If

        If SrchArg.SameFileExt Then
            DupCriteria(TotalCriteria) = "t.FileExt=Right(f.filename, len(f.filename)-extpos)"
            SortCriteria(TotalCriteria) = "t.FileExt"
            TotalCriteria += 1
        End If

        If SrchArg.SameFileName Then
            DupCriteria(TotalCriteria) = "t.FileNameNoExt=Left(FileName, ExtPos)"
            SortCriteria(TotalCriteria) = "t.FileNameNoExt"
            TotalCriteria += 1
        End If

        If SrchArg.SameModDate Then
            DupCriteria(TotalCriteria) = "t.moddate=f.moddate"
            SortCriteria(TotalCriteria) = "t.ModDate"
            TotalCriteria += 1
        End If

        SQL = String.Format(SQL, "and " & String.Join(" and ", DupCriteria, 0, TotalCriteria), String.Join(",", SortCriteria, 0, TotalCriteria), DCIDFirst, DCIDLast)
        Conn = ConnectObj()
        Cmd = New OleDbCommand(SQL, Conn)
        Adp = New System.Data.OleDb.OleDbDataAdapter(Cmd)
        DS = New DataSet()

        Adp.Fill(DS, "Result")
        Conn.Close()

        GetAllSuspectedGroup = DS.Tables("Result")

    End Function

    ''' <summary>
    ''' Reads the files for a range of criteria rows. The range is first copied into table t1, after
    ''' dropping any t1 from an earlier call, so the main join runs over that small table. Rows come
    ''' back ordered by DupeCriteriaID, which keeps the files of each candidate group together.
    ''' </summary>
    Public Function GetAllSuspectedGroupTop1(ByVal DCIDFirst As Integer, ByVal DCIDLast As Integer) As DataTable
        Dim Cmd, Cmd2, Cmd3 As OleDbCommand
        Dim Conn As OleDbConnection
        Dim Adp As OleDbDataAdapter
        Dim DS As DataSet
        Dim SQL As String
        Dim Total As Integer
        Dim SortCriteria() As String
        Dim DupCriteria() As String

        SQL = "Drop table t1"

        Conn = ConnectObj()
        Cmd2 = New OleDbCommand(SQL, Conn)

        Try
            Cmd2.ExecuteNonQuery()
            Conn.Close()
        Catch ex As Exception
            'ignore error, only for drop existing table if exist
        Finally
            Cmd2 = Nothing
            Conn.Close()
        End Try

        ' TOP takes the size of the inclusive range: DCIDFirst 11 and DCIDLast 20 copy at most 10
        ' rows.
        SQL = String.Format("Select top {2} * into t1 from tmpduptable where dupecriteriaid>={0} and dupecriteriaid<={1}", DCIDFirst, DCIDLast, DCIDLast - DCIDFirst + 1)
        Cmd3 = New OleDbCommand(SQL, Conn)
        ' The Finally block closed the connection, so it is reopened for the copy.
        Conn.Open()

        Cmd3.ExecuteNonQuery()
        Conn.Close()
        Cmd3 = Nothing

        SQL = "select f.FileID, f.FileName, fo.FolderPath, f.FileSize, t.DupeCriteriaID, f.NTFSIndexHigh, f.NTFSIndexLow, f.NTFSNumOfLinks, f.IsTarget from files f inner join folders fo on f.folderid=fo.folderid , t1 t where {0} order by t.DupeCriteriaID"
        ReDim DupCriteria(10), SortCriteria(10)
        Total = 0

        ' Text tags are compared in lowercase on the Mp3Item side, to match the lowercased values
        ' GetSuspectedDupeCriteria stored. Genre, Trackno and Year are compared as stored.
        If SrchArg.mMP3Arg.Valid Then
            SQL = "select f.FileID, f.FileName, fo.FolderPath, f.FileSize, t.DupeCriteriaID, f.NTFSIndexHigh, f.NTFSIndexLow, f.NTFSNumOfLinks, f.IsTarget from (files f inner join MP3Item m on f.FileID=m.FileID ) inner join folders fo on f.folderid=fo.folderid , t1 t where {0} order by t.DupeCriteriaID"
            If SrchArg.mMP3Arg.SameAlbum Then
                DupCriteria(Total) = "t.[Album]=lcase(m.[Album])"
                'Sort on t. to avoid an ambiguous field error
                SortCriteria(Total) = "t.[Album]"
                Total = Total + 1
            End If

            If SrchArg.mMP3Arg.SameArtist Then
                DupCriteria(Total) = "t.[Artist]=lcase(m.[Artist])"
                SortCriteria(Total) = "t.[Artist]"
                Total = Total + 1
            End If

            If SrchArg.mMP3Arg.SameComment Then
                DupCriteria(Total) = "t.[Comment]=lcase(m.[Comment])"
                SortCriteria(Total) = "t.[Comment]"
                Total = Total + 1
            End If

            If SrchArg.mMP3Arg.SameGenre Then
                DupCriteria(Total) = "t.[Genre]=m.[Genre]"
                SortCriteria(Total) = "t.[Genre]"
                Total = Total + 1
            End If

            If SrchArg.mMP3Arg.SameSongName Then
                DupCriteria(Total) = "t.[SongName]=lcase(m.[SongName])"
                SortCriteria(Total) = "t.[SongName]"
                Total = Total + 1
            End If

            If SrchArg.mMP3Arg.SameTrack Then
                DupCriteria(Total) = "t.[Trackno]=m.[Trackno]"
                SortCriteria(Total) = "t.[Trackno]"
                Total = Total + 1
            End If

            If SrchArg.mMP3Arg.SameYear Then
                DupCriteria(Total) = "t.[Year]=m.[Year]"
                SortCriteria(Total) = "t.[Year]"
                Total = Total + 1
            End If
        End If

        If SrchArg.SameFileSize Then
            DupCriteria(Total) = "t.filesize=f.filesize"
            SortCriteria(Total) = "t.FileSize"
            Total = Total + 1
        End If

        If SrchArg.SameFileExt Then
            ' lcase matches the lowercased FileExt and FileNameNoExt values, so "Song.MP3" and
            ' "song.mp3" join the same criteria row.
            DupCriteria(Total) = "t.FileExt=lcase(right(f.filename, len(f.filename)-extpos))"
            SortCriteria(Total) = "t.FileExt"
            Total = Total + 1
        End If

        If SrchArg.SameFileName Then
            DupCriteria(Total) = "t.FileNameNoExt=lcase(Left(FileName, ExtPos))"
            SortCriteria(Total) = "t.FileNameNoExt"
            Total = Total + 1
        End If

        If SrchArg.SameModDate Then
            DupCriteria(Total) = "t.moddate=f.moddate"
            SortCriteria(Total) = "t.ModDate"
            Total = Total + 1
        End If

        ' Only the first placeholder is used; String.Format ignores the extra arguments.
        If Total > 0 Then

            SQL = String.Format(SQL, String.Join(" and ", DupCriteria, 0, Total), String.Join(",", SortCriteria, 0, Total), DCIDFirst, DCIDLast)
        Else
            ' With no criterion, every file comes back with DupeCriteriaID 0.
            SQL = "select f.FileID, f.FileName, fo.FolderPath, f.FileSize, 0 as DupeCriteriaID, f.NTFSIndexHigh, f.NTFSIndexLow, f.NTFSNumOfLinks, f.IsTarget from files f inner join folders fo on f.folderid=fo.folderid"
        End If

        Cmd = New OleDbCommand(SQL, Conn)
        Adp = New System.Data.OleDb.OleDbDataAdapter(Cmd)
        DS = New DataSet()
        Conn.Open()
        Adp.Fill(DS, "Result")
        Conn.Close()

        GetAllSuspectedGroupTop1 = DS.Tables("Result")

    End Function

    ''' <summary>
    ''' Counts the file-to-criteria matches over the whole TmpDupTable. With no criterion, it counts
    ''' every file.
    ''' </summary>
    Public Function GetNumberOfAllSuspectedGroup() As Long
        Dim SQL As String = "select count(f.FileID) from files f inner join folders fo on f.folderid=fo.folderid , tmpduptable t where {0}"
        Dim DupCriteria(3) As String
        Dim SortCriteria(3) As String
        Dim Total As Integer = 0

        Dim Conn As OleDbConnection
        Dim Cmd As OleDbCommand
        Dim ResultObj As Object


        If SrchArg.SameFileSize Then
            DupCriteria(Total) = "t.filesize=f.filesize"
            SortCriteria(Total) = "t.FileSize"
            Total += 1
        End If

        If SrchArg.SameFileExt Then
            DupCriteria(Total) = "t.FileExt=Right(f.filename, len(f.filename)-extpos)"
            SortCriteria(Total) = "t.FileExt"
            Total += 1
        End If

        If SrchArg.SameFileName Then
            DupCriteria(Total) = "t.FileNameNoExt=Left(FileName, ExtPos)"
            SortCriteria(Total) = "t.FileNameNoExt"
            Total += 1
        End If

        If SrchArg.SameModDate Then
            DupCriteria(Total) = "t.moddate=f.moddate"
            SortCriteria(Total) = "t.ModDate"
            Total += 1
        End If

        If Total > 0 Then
            SQL = String.Format(SQL, String.Join(" and ", DupCriteria, 0, Total))
        Else
            SQL = "Select count(FileID) from Files"
        End If
        Conn = ConnectObj()
        Cmd = New OleDbCommand(SQL, Conn)
        ResultObj = Cmd.ExecuteScalar
        Conn.Close()
        Try
            Return Convert.ToInt64(ResultObj)
        Catch
            Return 0
        End Try

    End Function

    Public Function GetSameSizeHash(ByVal p As Long, ByVal n As Long) As DataSet
        'A FileSize can reference more than one hash value, since filesize is not stored in the
        'Hashes table. For the same hash value, a file size must be the same.

        Dim SQL As String = "Select * from (Folders d inner join Files f on d.FolderID=f.FolderID) inner join Hashes h on h.FileID=f.FileID where HashValue & FileSize in (SELECT HashValue & FileSize FROM Files AS f INNER JOIN Hashes AS h ON h.FileId=f.FileId GROUP BY HashValue, FileSize having count(HashValue & FileSize)>1) "

        ' The concatenated key pairs hash and size: hash "AB" with size 100 becomes "AB100", and
        ' only keys shared by more than one file are kept.
        GetSameSizeHash = GetResultDataSet(p, n, SQL)
        ' Counts only the rows of the page just filled, so with n = 50 it is at most 50.
        mSameSizeHashCount = GetSameSizeHash.Tables(0).Rows.Count

    End Function

    ''' <summary>
    ''' Builds the size list for a selector: "(All)" with 0 sorts first, then each size of a grouped
    ''' file once, because UNION removes duplicate rows. The "(All)" part selects from Files, so an
    ''' empty Files table gives no "(All)" row.
    ''' </summary>
    Public Function GetUIFileSize() As DataSet
        Dim Conn As OleDbConnection
        Dim Adp As OleDbDataAdapter
        Dim DS As DataSet
        Dim SQL As String


        SQL = "Select '(All)' as FileSizeStr, 0 as FileSizeNum from Files f union (SELECT CStr(f.FileSize) as FileSizeStr, f.filesize as FileSizeNum FROM Files AS f INNER JOIN DupeGroups g on f.FileID=g.FileID) order by FileSizeNum, FileSizeStr"
        Conn = ConnectObj()
        Adp = New OleDbDataAdapter(SQL, Conn)
        DS = New DataSet()

        Adp.TableMappings.Add("Table", "Result")
        Adp.Fill(DS)
        Conn.Close()

        Return DS

    End Function

    ''' <summary>
    ''' Returns the sizes shared by two or more files; empty files are left out.
    ''' </summary>
    Public Function GetFileSizes() As DataTable
        Dim Conn As OleDbConnection = ConnectObj()
        Dim SQL As String = "SELECT FileSize FROM Files AS f where FileSize>0 GROUP BY FileSize having count(FileSize)>1"

        Dim DTFileSize As DataTable
        Dim Adapter As New OleDbDataAdapter(SQL, Conn)

        DTFileSize = New DataTable()
        Adapter.TableMappings.Add("Table", "Result")
        Adapter.Fill(DTFileSize)
        Conn.Close()

        Return DTFileSize

    End Function

    ''' <summary>
    ''' Streams TmpDupTable as GetSuspectedDupeEmailCriteria left it, including the DupeCriteriaID
    ''' counter column.
    ''' </summary>
    Public Function EmailCriteriaReader() As OleDbDataReader
        Dim SQL As String = "Select * from TmpDupTable"

        Dim Conn As OleDbConnection = ConnectObj()
        Dim Cmd As OleDbCommand = New OleDbCommand(SQL, Conn)
        Dim ResultReader As OleDbDataReader = Cmd.ExecuteReader

        EmailCriteriaReader = ResultReader

    End Function

    ''' <summary>
    ''' Returns the entry ids and target flags of the mails that match one criteria row on every
    ''' enabled field.
    ''' </summary>
    Public Function GetEmailItems(ByVal DupeCriteriaID As Integer) As DataTable
        Dim Conn As OleDbConnection
        Dim Adapter As OleDbDataAdapter
        Dim DS As DataSet
        Dim SQL As String = "select m.EntryID, m.IsTarget from MailItems m, TmpDupTable t where t.DupeCriteriaID={0} and {1}"
        Dim DupCriteria(5) As String
        Dim Total As Integer = 0

        If SrchArg.mEmailArg.SameTitle Then
            DupCriteria(Total) = "m.Title=t.Title"
            Total += 1
        End If
        If SrchArg.mEmailArg.SameReceivedDate Then
            DupCriteria(Total) = "m.ReceivedDate=t.ReceivedDate"
            Total += 1
        End If
        If SrchArg.mEmailArg.SameFrom Then
            DupCriteria(Total) = "m.FromAddr=t.FromAddr"
            Total += 1
        End If
        If SrchArg.mEmailArg.SameTo Then
            DupCriteria(Total) = "m.ToAddr=t.ToAddr"
            Total += 1
        End If
        If SrchArg.mEmailArg.SameBodySize Then
            DupCriteria(Total) = "m.BodySize=t.BodySize"
            Total += 1
        End If

        ' With no field enabled, the one criteria row stands for every mail, and the bodies
        ' alone decide.
        If Total = 0 Then DupCriteria(0) = "true" : Total = 1
        SQL = String.Format(SQL, DupeCriteriaID, String.Join(" and ", DupCriteria, 0, Total))

        Conn = ConnectObj()
        Adapter = New OleDbDataAdapter(SQL, Conn)
        DS = New DataSet

        Adapter.Fill(DS, "result")
        Adapter.Dispose()
        Conn.Close()
        Conn.Dispose()
        Return DS.Tables(0)

    End Function

    ''' <summary>
    ''' Rebuilds TmpDupTable with one row per combination of enabled mail fields shared by more than
    ''' one mail with a body. It then numbers the rows with a counter column and returns the highest
    ''' number. A combination is kept only if a target mail is in it: Jet stores true as -1, so one
    ''' target gives sum(IsTarget) = -1.
    ''' </summary>
    Public Function GetSuspectedDupeEmailCriteria() As Integer
        'Return all group that the last column DupeCriteriaID in tmpDupTable
        'Email criteria are stored in the DB

        Dim SQL As String = "SELECT {0} into TmpDupTable FROM MailItems where BodySize>0 GROUP BY {1} having sum(IsTarget)<0 and {2} order by {1}"
        Dim SortCriteria(5) As String
        Dim DupeCriteria(5) As String
        Dim DupeListEmpty(5) As String
        Dim TotalSortCriteria As Integer = 0
        Dim TotalSortCriteriaEmpty As Integer = 0
        Dim Conn As OleDbConnection
        Dim Cmd As OleDbCommand
        Dim Cmd2 As OleDbCommand
        Dim Cmd3 As OleDbCommand
        Dim TheMax As Integer

        ' count of a field counts only non-null values, so mails whose field is null never form a
        ' group on that field.
        If SrchArg.mEmailArg.SameTitle Then
            ' the field that you select with
            SortCriteria(TotalSortCriteria) = "Title"
            ' the field that you group with
            DupeCriteria(TotalSortCriteria) = SortCriteria(TotalSortCriteria)
            ' the condition that you use in the having
            DupeListEmpty(TotalSortCriteria) = "count(Title)>1"
            TotalSortCriteria += 1

        End If

        If SrchArg.mEmailArg.SameReceivedDate Then

            DupeCriteria(TotalSortCriteria) = "ReceivedDate"
            SortCriteria(TotalSortCriteria) = DupeCriteria(TotalSortCriteria)
            DupeListEmpty(TotalSortCriteria) = "count(ReceivedDate)>1"

            TotalSortCriteria += 1
        End If

        If SrchArg.mEmailArg.SameFrom Then
            DupeCriteria(TotalSortCriteria) = "FromAddr"
            SortCriteria(TotalSortCriteria) = "FromAddr"
            DupeListEmpty(TotalSortCriteria) = "count(FromAddr)>1"
            TotalSortCriteria += 1
        End If

        If SrchArg.mEmailArg.SameTo Then
            DupeCriteria(TotalSortCriteria) = "ToAddr"
            SortCriteria(TotalSortCriteria) = DupeCriteria(TotalSortCriteria)
            DupeListEmpty(TotalSortCriteria) = "count(ToAddr)>1"
            TotalSortCriteria += 1
        End If

        If SrchArg.mEmailArg.SameBodySize Then
            DupeCriteria(TotalSortCriteria) = "BodySize"
            SortCriteria(TotalSortCriteria) = DupeCriteria(TotalSortCriteria)
            DupeListEmpty(TotalSortCriteria) = "count(BodySize)>1"
            TotalSortCriteria += 1
        End If

        ' With Title and From enabled, the statement reads "SELECT Title,FromAddr into TmpDupTable
        ' ... GROUP BY Title,FromAddr having sum(IsTarget)<0 and count(Title)>1 and
        ' count(FromAddr)>1 order by Title,FromAddr".
        If TotalSortCriteria > 0 Then
            SQL = String.Format(SQL, String.Join(",", SortCriteria, 0, TotalSortCriteria), String.Join(",", DupeCriteria, 0, TotalSortCriteria), String.Join(" and ", DupeListEmpty, 0, TotalSortCriteria))

        Else
            ' With no field enabled, the statement creates a one-row table, so the counter below
            ' numbers a single row and 1 is returned.
            SQL = "select 0 into TmpDupTable"
        End If

        Conn = ConnectObj()

        ' Drop table tmpduptable if it exist
        Cmd2 = New OleDbCommand("drop table tmpduptable", Conn)
        ' Select into cannot overwrite a table, so the old table is dropped first; an error here
        ' means there was no old table.
        Try
            Cmd2.ExecuteNonQuery()
        Catch ex As Exception
            'ignore if no table old temp exist
        End Try
        Conn.Close()

        Cmd = New OleDbCommand(SQL, Conn)

        ' Open the database
        Conn.Open()

        ' Create a new table with the criteria
        Try
            Cmd.ExecuteNonQuery()
        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try


        Conn.Close()

        ' add the new column now, this time create a column for increment
        Cmd3 = New OleDbCommand("alter table tmpduptable add column DupeCriteriaID counter", Conn)
        ' The counter column numbers the rows already written by the select into.
        Conn.Open()

        Try
            Cmd3.ExecuteNonQuery()
        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try
        Conn.Close()


        ' Get the maximum value of the dupecriteriaID
        Try
            ' An empty table gives DBNull, which fails the conversion and returns 0. So 0 means no
            ' candidate group or a failed read.
            TheMax = ExecuteScalar("select max(DupeCriteriaID) from tmpduptable")
        Catch ex As Exception
            TheMax = 0
        End Try

        Return TheMax

    End Function

    ''' <summary>
    ''' File version of GetSuspectedDupeEmailCriteria. It builds one TmpDupTable row per combination
    ''' of enabled criteria shared by at least two non-empty files that include a target file. It
    ''' then removes rows with empty tags and adds the counter column. It always returns Nothing;
    ''' callers read the table instead.
    ''' </summary>
    Public Function GetSuspectedDupeCriteria() As DataTable
        'Return all group that the last column DupeCriteriaID in tmpDupTable

        Dim SQL As String = "SELECT {0} into TmpDupTable FROM Files AS f where FileSize>0 GROUP BY {1} having sum(f.IsTarget)<0 and {2} order by {1}"
        Dim DupeCriteria(10) As String
        Dim SortCriteria(10) As String
        Dim DupeListEmpty(10) As String
        Dim ArrTempDupCri(6) As String
        Dim TotalSortCriteria As Integer = 0
        Dim TotalSortCriteriaEmpty As Integer = 0
        Dim Conn As OleDbConnection
        Dim Cmd As OleDbCommand
        Dim Cmd2 As OleDbCommand
        Dim Cmd3 As OleDbCommand

        If SrchArg.mMP3Arg.Valid Then
            SQL = "SELECT {0} into TmpDupTable FROM (Files f inner join MP3Item m on f.FileID=m.FileID) where FileSize>0 GROUP BY {1} having sum(f.IsTarget)<0 and {2} order by {1}"
            If SrchArg.mMP3Arg.SameAlbum Then
                ' Text tags are grouped in lowercase and stored under their own names, which
                ' GetAllSuspectedGroupTop1 compares against lcase of the Mp3Item values.
                SortCriteria(TotalSortCriteria) = "lcase([Album])"
                DupeCriteria(TotalSortCriteria) = SortCriteria(TotalSortCriteria) & " as [Album]"
                DupeListEmpty(TotalSortCriteria) = "count(lcase([Album]))>1"
                ' ArrTempDupCri collects, for each enabled tag, the value treated as empty; these
                ' are used after the table is built.
                ArrTempDupCri(TotalSortCriteria) = "[Album]=''"
                TotalSortCriteriaEmpty += 1
                TotalSortCriteria += 1
            End If
            If SrchArg.mMP3Arg.SameArtist Then
                SortCriteria(TotalSortCriteria) = "lcase([Artist])"
                DupeCriteria(TotalSortCriteria) = SortCriteria(TotalSortCriteria) & " as [Artist]"
                DupeListEmpty(TotalSortCriteria) = "count(lcase([Artist]))>1"
                ArrTempDupCri(TotalSortCriteria) = "[Artist]=''"
                TotalSortCriteriaEmpty += 1
                TotalSortCriteria += 1
            End If
            If SrchArg.mMP3Arg.SameComment Then
                SortCriteria(TotalSortCriteria) = "lcase([Comment])"
                DupeCriteria(TotalSortCriteria) = SortCriteria(TotalSortCriteria) & " as [Comment]"
                DupeListEmpty(TotalSortCriteria) = "count([Comment])>1"
                ArrTempDupCri(TotalSortCriteria) = "[Comment]=''"
                TotalSortCriteriaEmpty += 1
                TotalSortCriteria += 1
            End If
            If SrchArg.mMP3Arg.SameGenre Then
                SortCriteria(TotalSortCriteria) = "[Genre]"
                DupeCriteria(TotalSortCriteria) = SortCriteria(TotalSortCriteria)
                DupeListEmpty(TotalSortCriteria) = "count([Genre])>1"
                ArrTempDupCri(TotalSortCriteria) = "[Genre]=255"
                TotalSortCriteriaEmpty += 1
                TotalSortCriteria += 1
            End If
            If SrchArg.mMP3Arg.SameSongName Then
                SortCriteria(TotalSortCriteria) = "lcase([SongName])"
                DupeCriteria(TotalSortCriteria) = SortCriteria(TotalSortCriteria) & " as [SongName]"
                DupeListEmpty(TotalSortCriteria) = "count([SongName])>1"
                ArrTempDupCri(TotalSortCriteria) = "[SongName]=''"
                TotalSortCriteriaEmpty += 1
                TotalSortCriteria += 1
            End If
            If SrchArg.mMP3Arg.SameTrack Then
                DupeCriteria(TotalSortCriteria) = "[TrackNo]"
                SortCriteria(TotalSortCriteria) = DupeCriteria(TotalSortCriteria)
                DupeListEmpty(TotalSortCriteria) = "count([TrackNo])>1"
                ArrTempDupCri(TotalSortCriteria) = "[TrackNo]=0"
                TotalSortCriteria += 1
                TotalSortCriteriaEmpty += 1
            End If
            If SrchArg.mMP3Arg.SameYear Then
                DupeCriteria(TotalSortCriteria) = "[Year]"
                SortCriteria(TotalSortCriteria) = DupeCriteria(TotalSortCriteria)
                DupeListEmpty(TotalSortCriteria) = "count([Year])>1"
                ArrTempDupCri(TotalSortCriteria) = "[Year]=''"
                TotalSortCriteriaEmpty += 1
                TotalSortCriteria += 1
            End If
        End If

        ' DupeCriteria feeds the SELECT list with aliases, SortCriteria feeds GROUP BY and ORDER
        ' BY without them, and DupeListEmpty feeds the HAVING tests.
        If SrchArg.SameFileSize Then
            DupeCriteria(TotalSortCriteria) = "FileSize"
            SortCriteria(TotalSortCriteria) = DupeCriteria(TotalSortCriteria)
            DupeListEmpty(TotalSortCriteria) = "count(FileSize)>1"
            TotalSortCriteria += 1
        End If

        If SrchArg.SameFileExt Then
            ' The extension is the text from the last dot, lowercased: "Photo.JPG" with ExtPos 5
            ' gives ".jpg".
            SortCriteria(TotalSortCriteria) = "lcase(right(filename, len(filename)-extpos))"
            DupeCriteria(TotalSortCriteria) = SortCriteria(TotalSortCriteria) & " As FileExt"
            DupeListEmpty(TotalSortCriteria) = "count(lcase(right(filename, len(filename)-extpos)))>1"
            TotalSortCriteria += 1
        End If

        If SrchArg.SameFileName Then
            ' With ExtPos 5, "Photo.JPG" gives "photo" as FileNameNoExt.
            SortCriteria(TotalSortCriteria) = "lcase(Left(FileName, ExtPos))"
            DupeCriteria(TotalSortCriteria) = SortCriteria(TotalSortCriteria) & " As FileNameNoExt"
            DupeListEmpty(TotalSortCriteria) = "count(lcase(Left(FileName, ExtPos)))>1"
            TotalSortCriteria += 1
        End If

        If SrchArg.SameModDate Then
            SortCriteria(TotalSortCriteria) = "ModDate"
            DupeCriteria(TotalSortCriteria) = SortCriteria(TotalSortCriteria)
            DupeListEmpty(TotalSortCriteria) = "count(ModDate)>1"
            TotalSortCriteria += 1
        End If

        ' With size and name enabled, the statement groups by FileSize and lcase(Left(FileName,
        ' ExtPos)) and stores the columns FileSize and FileNameNoExt.
        If TotalSortCriteria > 0 Then
            SQL = String.Format(SQL, String.Join(",", DupeCriteria, 0, TotalSortCriteria), String.Join(",", SortCriteria, 0, TotalSortCriteria), String.Join(" and ", DupeListEmpty, 0, TotalSortCriteria))

        Else
            SQL = "select 0 into TmpDupTable"
        End If

        Conn = ConnectObj()

        'Delete the tmp table
        Cmd2 = New OleDbCommand("drop table tmpduptable", Conn)
        Try
            Cmd2.ExecuteNonQuery()
        Catch ex As Exception
            'ignore if no table old temp exist
        End Try
        Conn.Close()

        Cmd = New OleDbCommand(SQL, Conn)

        ' Open the database
        Conn.Open()

        Try
            Cmd.ExecuteNonQuery()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

        Conn.Close()

        'Remove empty tag values from the table
        Conn.Open()

        ' The conditions are joined with "or", so a row is removed when any enabled tag holds its
        ' empty value. With Album and Artist enabled, a row with an empty Album and a named Artist
        ' is removed.
        If TotalSortCriteriaEmpty > 0 Then
            Dim Cmd4 As New OleDbCommand("delete from tmpduptable where " & String.Join(" or ", ArrTempDupCri, 0, TotalSortCriteriaEmpty), Conn)
            Cmd4.ExecuteNonQuery()
        End If

        Conn.Close()

        ' The counter is added after the removal, so only the remaining rows receive a
        ' DupeCriteriaID.
        Cmd3 = New OleDbCommand("alter table tmpduptable add column DupeCriteriaID counter", Conn)
        Conn.Open()

        Try
            Cmd3.ExecuteNonQuery()

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try

        Conn.Close()
        Return Nothing


    End Function

    ''' <summary>
    ''' Returns each folder with at least one file in the current result: grouped files in group
    ''' mode, ungrouped files otherwise. mFilter is not applied.
    ''' </summary>
    Public Function GetFolders() As DataTable
        Dim Conn As OleDbConnection = ConnectObj()

        Dim DT As DataTable
        Dim isDupe As Boolean = Not (SrchArg.UniqueFiles) And (SrchArg.SameModDate Or SrchArg.SameFileSize Or SrchArg.SameFileName Or SrchArg.SameFileExt Or SrchArg.SameFileContent Or SrchArg.mMP3Arg.Valid)
        Dim SQL As String = "Select distinct d.FolderID, FolderPath from (Folders d inner join Files f on f.FolderId=d.FolderID) left join DupeGroups g on g.FileID=f.FileID where " & IIf(isDupe, "not isnull(g.fileid)", "isnull(g.fileid)")
        Dim Adapter As New OleDbDataAdapter(SQL, Conn)

        DT = New DataTable()
        Adapter.TableMappings.Add("Table", "Result")
        ' Closing before Fill does no harm, because Fill opens a closed connection itself and
        ' closes it again.
        Conn.Close()
        Adapter.Fill(DT)

        GetFolders = DT
    End Function

    ''' <summary>
    ''' Same query without distinct, so a folder appears once per matching file. The reader runs on
    ''' the field Conn1, which Disconnect1 releases.
    ''' </summary>
    Public Function GetFoldersReaders() As OleDbDataReader
        Conn1 = ConnectObj()
        Dim isDupe As Boolean = Not (SrchArg.UniqueFiles) And (SrchArg.SameModDate Or SrchArg.SameFileSize Or SrchArg.SameFileName Or SrchArg.SameFileExt Or SrchArg.SameFileContent Or SrchArg.mMP3Arg.Valid)
        Dim SQL As String = "Select d.FolderID, FolderPath from (Folders d inner join Files f on f.FolderId=d.FolderID) left join DupeGroups g on g.FileID=f.FileID where " & IIf(isDupe, "not isnull(g.fileid)", "isnull(g.fileid)")
        Dim Cmd4 As OleDbCommand = New OleDbCommand(SQL, Conn1)

        GetFoldersReaders = Cmd4.ExecuteReader
    End Function


    'The following is for UI paging

    Public Function GetPageOfData(ByVal lowerPageBoundary As Integer, ByVal rowsPerPage As Integer) As DataTable
        GetPageOfData = GetUIResult(lowerPageBoundary, rowsPerPage)
    End Function

    ''' <summary>
    ''' Counts files with more than one hard link, limited by mFilter. In unique mode only ungrouped
    ''' files count; otherwise all files count.
    ''' </summary>
    Public Function GetNumberOfMultiSI() As Long 'Multi Single Instance
        Dim SQL As String
        Dim ResultObj As Object
        Dim Conn1 As OleDbConnection
        Dim Rst As OleDbCommand

        If SrchArg.SameFileContent Or SrchArg.SameModDate Or SrchArg.SameFileExt Or SrchArg.SameFileName Or SrchArg.SameFileSize Then
            If Not SrchArg.UniqueFiles Then

                SQL = String.Format("Select count(FileID) from files where NTFSNumOfLinks>1 {0}", IIf(mFilter = "", "", "and " & mFilter))

            Else
                'Query the current records directly instead of a tmp table with old records
                SQL = "Select count(f.FileID) from (Files f left join DupeGroups g on g.FileID=f.FileID) where f.NTFSNumOfLinks>1 and isNull(DupeGroupID) " _
                & IIf(mFilter = "", "", "and " & mFilter)
            End If
        Else
            SQL = String.Format("Select count(FileID) from Files where NTFSNumOfLinks>1 {0}", IIf(mFilter = "", "", "and " & mFilter))
        End If

        Conn1 = ConnectObj()
        Rst = New OleDbCommand(SQL, Conn1)
        ResultObj = Rst.ExecuteScalar
        Conn1.Close()

        ' The Object is converted to Long on return, inside the Try, so a value that cannot be
        ' converted returns 0.
        Try
            Return ResultObj
        Catch
            Return 0
        End Try
    End Function

    Private columnsValue As DataColumnCollection

    ''' <summary>
    ''' Reruns the current columns names of the file data set
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Columns() As DataColumnCollection
        Get
            ' Runs a one-row page to learn the current result columns. In file mode, this builds
            ' Paging if it does not exist yet.
            Dim dt As DataTable = GetUIResult(0, 1)
            columnsValue = dt.Columns
            Return columnsValue
        End Get
    End Property

    ''' <summary>
    ''' Hold the name of the current sort column in the data set 
    ''' </summary>
    ''' <remarks></remarks>
    Public Property SortColumn() As String
        Get
            Return mSortCol
        End Get
        Set(ByVal value As String)
            ' Setting the same column twice toggles the direction: "FileName" then "FileName"
            ' gives "FileName desc". A third "FileName" no longer equals "FileName desc", so it
            ' resets to ascending.
            If mSortCol = value Then
                mSortCol = mSortCol & " desc"
            Else
                mSortCol = value
            End If


        End Set
    End Property

    Public Property FilterExpression() As String
        Get
            Return mFilter
        End Get
        Set(value As String)
            ' The value is stored as given; callers supply a SQL condition over the result's
            ' columns.
            mFilter = value
        End Set
    End Property


    ''' <summary>
    ''' Build the SQL string for FileSize criteria from the GUI interface
    ''' </summary>
    ''' <param name="Filter"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>

    Public Function BuildFilterExpress(ByVal Filter As FilterCriteria)
        ' Joins every part that is set with "and", stores the text in mFilter and returns it. With
        ' nothing set, both become an empty string.
        Dim SQL As String
        Dim Total As Integer

        Dim Where(9) As String
        Dim US As System.Globalization.CultureInfo

        Total = 0

        ' Sizes are converted from kilobytes to bytes: MinFileSize 10 gives "FileSize>=10240".
        If Filter.MinFileSize <> -1 Then
            Where(Total) = "FileSize>=" & Filter.MinFileSize * 1024
            Total += 1
        End If

        If Filter.MaxFileSize <> -1 Then
            Where(Total) = "FileSize<=" & Filter.MaxFileSize * 1024
            Total += 1
        End If

        ' Dates are written with en-US month abbreviations between # signs, so Jet reads the day
        ' and month the same way under any regional setting.
        US = New System.Globalization.CultureInfo("en-us")

        If Filter.FromDate <> #12:00:00 AM# Then
            Where(Total) = "ModDate>=#" & Filter.FromDate.ToString("dd/MMM/yyyy", US) & "#"
            Total += 1
        End If

        If Filter.ToDate <> #12:00:00 AM# Then
            ' The end bound is the next day with "<", so files changed at any time on ToDate are
            ' included.
            Where(Total) = "ModDate<#" & Filter.ToDate.AddDays(1).ToString("dd/MMM/yyyy", US) & "#"
            Total += 1
        End If

        If Filter.UntilDate <> #12:00:00 AM# Then
            Where(Total) = "ModDate>=#" & Filter.UntilDate.ToString("dd/MMM/yyyy", US) & "#"
            Total += 1
        End If


        If Filter.SameFileExt Then
            Where(Total) = "count(Right(filename, len(filename)-extpos))>1"
            Total += 1
        End If

        If Filter.SameFileName Then
            Where(Total) = "count(Left(FileName, ExtPos))>1"
            Total += 1
        End If

        If Filter.SameFileSize Then
            Where(Total) = "count(Filesize)>1"
            Total += 1
        End If

        If Filter.SameModDate Then
            Where(Total) = "count(ModDate)>1"
            Total += 1
        End If


        ' The ten slots cover the nine parts that can be set.
        SQL = String.Join(" and ", Where, 0, Total)
        mFilter = SQL

        Return SQL

    End Function

    ''' <summary>
    ''' Fixed diagnostic query over criteria rows 0 to 20, matching on size and extension.
    ''' </summary>
    Public Function tester() As DataTable
        Dim Conn As OleDbConnection = ConnectObj()
        Dim sql As String = "select f.FileID, f.FileName, fo.FolderPath, f.FileSize, t.DupeCriteriaID from files f inner join folders fo on f.folderid=fo.folderid , tmpduptable t where DupeCriteriaID>=0 and DupeCriteriaID<=20 and t.filesize=f.filesize and t.FileExt=Right(f.filename, len(f.filename)-extpos) order by t.DupeCriteriaID"
        Dim Cmd As New OleDbCommand(sql, Conn)
        Dim Adapter As New OleDbDataAdapter(Cmd)
        Dim DS As New DataSet()

        Adapter.Fill(DS)
        Conn.Close()

        Return DS.Tables(0)

    End Function

    ''' <summary>
    ''' Fixed diagnostic query: the first 20 TmpDupTable rows joined to files of the same size.
    ''' </summary>
    Public Function tester1() As DataTable
        Dim Conn As OleDbConnection = ConnectObj()
        Dim SQL As String = "select top 20 * from tmpduptable t inner join files f on t.filesize=f.filesize"
        Dim Cmd As New OleDbCommand(SQL, Conn)
        Dim Adp As New OleDbDataAdapter(Cmd)
        Dim DS As New DataSet

        Adp.Fill(DS)

        Conn.Close()

        Return DS.Tables(0)

    End Function

    ''' <summary>
    ''' Counts the rows the result list shows: grouped files in group mode, every file without
    ''' criteria, and ungrouped files in unique mode, each limited by mFilter. In mail mode it
    ''' counts every DupeMails row, unfiltered.
    ''' </summary>
    Public Function GetUIResultCount() As Long
        Dim Conn As OleDbConnection
        Dim Rst As OleDbCommand
        Dim ResultObj As Object
        Dim SQL As String

        If Not SrchArg.mEmailArg.Valid Then
            If SrchArg.SameFileContent Or SrchArg.SameModDate Or SrchArg.SameFileExt Or SrchArg.SameFileName Or SrchArg.SameFileSize Or SrchArg.mMP3Arg.Valid Then
                SQL = "Select count(*) from (Folders d inner join Files f on d.FolderID=f.FolderID) inner join DupeGroups g on g.FileID=f.FileID"
            Else
                SQL = "Select count(*) from (Folders d inner join Files f on d.FolderID=f.FolderID) "
            End If

            If mFilter <> "" Then
                SQL += " where " & mFilter
            End If

            ' Unique mode replaces the statement built above.
            If SrchArg.UniqueFiles Then
                SQL = "Select count(*) from (Folders d inner join Files f on d.FolderID=f.FolderID) left join DupeGroups g on g.FileID=f.FileID where IsNull(DupegroupID) " _
                & IIf(mFilter = "", "", "and " & mFilter)
            End If
        Else
            SQL = "select count(*) from DupeMails"
        End If

        Conn = ConnectObj()
        Rst = New OleDbCommand(SQL, Conn)
        ResultObj = Rst.ExecuteScalar
        Conn.Close()

        Try
            Return Convert.ToInt64(ResultObj)
        Catch
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Counts groups through a grouped subquery, because Jet SQL has no count(distinct ...). With
    ''' mFilter set, only groups with at least one file passing it are counted.
    ''' </summary>
    Public Function GetDupeGroupCount() As Long
        Dim SQL As String = "Select count(DupeGroupCount) from (Select count(dupegroupid) as DupeGroupCount from DupeGroups g {0} group by g.DupeGroupID)"
        Dim Conn As OleDbConnection
        Dim Cmd As OleDbCommand

        SQL = String.Format(SQL, IIf(mFilter = "", "", ", Files f where f.FileID=g.FileID and " & mFilter))

        ' The mail test reads SrchArg from MainLib.gSearchDB rather than from this instance.
        If MainLib.gSearchDB.SrchArg.mEmailArg.Valid Then

            SQL = "Select count(DupeGroupCount) from (Select count(dupemailid) as DupeGroupCount from DupeMails g group by g.DupemailID)"
        End If

        Conn = ConnectObj()
        Cmd = New OleDbCommand(SQL, Conn)
        GetDupeGroupCount = Cmd.ExecuteScalar
        Conn.Close()

    End Function

    ''' <summary>
    ''' Sums, over all groups, each group's total size minus its largest member: sizes 100, 100 and
    ''' 40 give 240 - 100 = 140. mFilter limits which members are summed.
    ''' </summary>
    Public Function GetMaxRecoverable() As Long
        Dim SQL As String = "select sum(MaxRecover) from (select sum(filesize)-max(filesize) as MaxRecover from dupegroups d inner join files f  on d.fileid=f.fileid {0} group by dupegroupid)"
        Dim ReturnVal As Object
        Dim Conn As OleDbConnection
        Dim Cmd As OleDbCommand

        SQL = String.Format(SQL, IIf(mFilter = "", "", "where " & mFilter))

        Conn = ConnectObj()
        Cmd = New OleDbCommand(SQL, Conn)
        Try
            ReturnVal = Cmd.ExecuteScalar
        Catch ex As Exception
            MsgBox("GetMaxRecoverable SQL error!" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace)

        End Try

        Conn.Close()

        ' No groups give DBNull and so 0. After a failed query, ReturnVal is still Nothing, which
        ' IsDBNull does not catch, and Convert.ToInt64(Nothing) also gives 0.
        If IsDBNull(ReturnVal) Then
            Return 0
        End If

        GetMaxRecoverable = Convert.ToInt64(ReturnVal)

    End Function

    ''' <summary>
    ''' Writes group rows taken from a result table into DupeGroups on its own adapter, skipping
    ''' rows whose DupeGroupID is null.
    ''' </summary>
    Public Sub UpdateDupeGroups(ByRef dtResult As DataTable)
        Dim SQL As String
        Dim Conn As OleDbConnection
        Dim Adapter As OleDbDataAdapter
        Dim DT As DataTable
        Dim Rec, Rec2 As DataRow
        Dim cmdBuilder As OleDbCommandBuilder


        SQL = "Select * from DupeGroups"
        Conn = ConnectObj()
        Adapter = New OleDbDataAdapter(SQL, Conn)
        DT = New DataTable()
        Adapter.TableMappings.Add("Table", "Result")

        Adapter.FillSchema(DT, SchemaType.Mapped)

        For Each Rec In dtResult.Rows
            Rec2 = DT.NewRow
            Rec2("DupeGroupID") = Rec("DupeGroupID")
            ' The result table comes from a joined "select *", where the duplicated column name
            ' appears as f.FileID.
            Rec2("FileID") = Rec("f.FileID")
            If Not IsDBNull(Rec("DupeGroupID")) Then
                DT.Rows.Add(Rec2)
            End If

        Next

        cmdBuilder = New OleDbCommandBuilder(Adapter)
        Adapter.Update(DT)

        Conn.Close()
    End Sub

    ''' <summary>
    ''' Stages one DupeGroups row per result whose SameAs is 0 or more and whose FileID is set,
    ''' using SameAs as the group id. UpdateAllDupeGroups writes the rows.
    ''' </summary>
    Public Sub UpdateDupeGroups1(ByRef SrchResult() As DuplicateComparer.FileProp)
        Dim I As Integer
        Dim Rec2 As DataRow
        For I = 0 To SrchResult.Length - 1
            If SrchResult(I).SameAs >= 0 And SrchResult(I).FileID <> 0 Then
                Rec2 = FilesDS.Tables("DupeGroups").NewRow
                Rec2("DupeGroupID") = SrchResult(I).SameAs
                Rec2("FileID") = SrchResult(I).FileID
                FilesDS.Tables("DupeGroups").Rows.Add(Rec2)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Mail counterpart: entries with SameAs of 0 or more become DupeMails rows, which
    ''' UpdateAllDupeMails writes later.
    ''' </summary>
    Public Sub UpdateMailDupes(ByVal MailResults() As DuplicateComparer.EmailProp)

        Dim Rec2 As DataRow

        For I As Integer = 0 To MailResults.Length - 1
            If MailResults(I).SameAs >= 0 Then
                Rec2 = FilesDS.Tables("DupeMails").NewRow
                Rec2("DupeMailID") = MailResults(I).SameAs
                Rec2("EntryID") = MailResults(I).EntryID
                FilesDS.Tables("DupeMails").Rows.Add(Rec2)
            End If
        Next

    End Sub

    'Update in bulks to avoid deadlocks
    Public Sub UpdateAllDupeMails(ByVal worker As System.ComponentModel.BackgroundWorker)
        Dim DT As DataTable
        Dim builder2 As OleDbCommandBuilder
        Dim BulkSize As Integer = 100
        Dim RowsToOneBulkOp As DataRow()
        Dim TotalRowsToProcess As Integer
        Dim RowsToUpdate() As DataRow
        Dim i As Integer


        ' Writes the pending DupeMails rows in batches of 100 through a copy of the changes,
        ' reporting progress after each batch. An error in one batch is logged and the loop moves
        ' on to the next. With 250 rows the batches are 100, 100 and 50, and progress reads 40, 80
        ' and 100.
        builder2 = New OleDbCommandBuilder(Me.mAdpDupeMails)
        DT = FilesDS.Tables("DupeMails").GetChanges

        If DT Is Nothing Then Exit Sub

        RowsToOneBulkOp = DT.Select

        i = 0
        TotalRowsToProcess = RowsToOneBulkOp.Length

        ReDim RowsToUpdate(BulkSize - 1)

        While i < TotalRowsToProcess

            Try

                If TotalRowsToProcess - i >= BulkSize Then
                    Array.Copy(RowsToOneBulkOp, i, RowsToUpdate, 0, BulkSize)
                    i += BulkSize
                Else
                    Array.Copy(RowsToOneBulkOp, i, RowsToUpdate, 0, TotalRowsToProcess - i)
                    i += TotalRowsToProcess - i
                End If

                ' In a short final batch, the upper slots still hold rows from the previous batch.
                ' When that batch succeeded, the previous Update accepted those rows, so the
                ' adapter does not send them again.
                If RowsToUpdate.Length > 0 Then Me.mAdpDupeMails.Update(RowsToUpdate)

                worker.ReportProgress(CInt(i / TotalRowsToProcess * 100), My.Resources.DialogMessage.DC_IndexResult)

            Catch ex As Exception
                'Log the error and keep running
                AppLogHelper.LogException(ex, "")
            End Try
        End While
    End Sub



    'Update in bulks to avoid deadlocks
    Public Sub UpdateAllDupeGroups(ByVal worker As System.ComponentModel.BackgroundWorker)
        ' Same batching for DupeGroups: 100 rows per Update, with errors logged per batch.
        Dim DT As DataTable
        Dim builder2 As OleDbCommandBuilder
        Dim BulkSize As Integer = 100
        Dim RowsToOneBulkOp As DataRow()
        Dim TotalRowsToProcess As Integer
        Dim RowsToUpdate() As DataRow
        Dim i As Integer


        builder2 = New OleDbCommandBuilder(Me.mAdpDupeGroups)
        DT = FilesDS.Tables("DupeGroups").GetChanges

        If DT Is Nothing Then Exit Sub

        RowsToOneBulkOp = DT.Select

        i = 0
        TotalRowsToProcess = RowsToOneBulkOp.Length

        ReDim RowsToUpdate(BulkSize - 1)

        While i < TotalRowsToProcess

            Try

                If TotalRowsToProcess - i >= BulkSize Then
                    Array.Copy(RowsToOneBulkOp, i, RowsToUpdate, 0, BulkSize)
                    i += BulkSize
                Else
                    Array.Copy(RowsToOneBulkOp, i, RowsToUpdate, 0, TotalRowsToProcess - i)
                    i += TotalRowsToProcess - i
                End If

                If RowsToUpdate.Length > 0 Then Me.mAdpDupeGroups.Update(RowsToUpdate)

                worker.ReportProgress(CInt(i / TotalRowsToProcess * 100), My.Resources.DialogMessage.DC_IndexResult)

            Catch ex As Exception
                'Log the error and keep running
                AppLogHelper.LogException(ex, "")

            End Try
        End While
    End Sub

    ''' <summary>
    ''' The adapter and table are Static, so they are built on this instance's first call and reused
    ''' after that. Update opens the adapter's own connection when it needs it.
    ''' </summary>
    Public Sub UpdateDupeGroups2(ByRef SrchResult() As DuplicateComparer.FileProp)
        Static DupeGroupsOleDbDataAdapter As OleDbDataAdapter
        Static DupeGroupsNewDT As DataTable
        Dim SQL As String
        Dim Conn As OleDbConnection
        Dim Rec2 As DataRow
        Dim cmdBuilder As OleDbCommandBuilder


        SQL = "Select * from DupeGroups"
        Conn = ConnectObj()
        'only build it once
        If DupeGroupsOleDbDataAdapter Is Nothing Then
            DupeGroupsOleDbDataAdapter = New OleDbDataAdapter(SQL, Conn)
            DupeGroupsOleDbDataAdapter.TableMappings.Add("Table", "Result")

            DupeGroupsNewDT = New DataTable()

            DupeGroupsOleDbDataAdapter.FillSchema(DupeGroupsNewDT, SchemaType.Mapped)
        End If

        ' The table is cleared on each call, so only this call's results are written.
        DupeGroupsNewDT.Rows.Clear()

        For i As Integer = 0 To SrchResult.Length - 1
            If SrchResult(i).SameAs >= 0 Then
                Rec2 = DupeGroupsNewDT.NewRow
                Rec2("DupeGroupID") = SrchResult(i).SameAs
                Rec2("FileID") = SrchResult(i).FileID
                DupeGroupsNewDT.Rows.Add(Rec2)
            End If
        Next

        cmdBuilder = New OleDbCommandBuilder(DupeGroupsOleDbDataAdapter)
        DupeGroupsOleDbDataAdapter.Update(DupeGroupsNewDT)

        Conn.Close()
    End Sub

    ''' <summary>
    ''' Quotes in the name are doubled for the SQL literal.
    ''' </summary>
    Public Sub UpdateFile(ByVal FileID As Integer, ByVal FileName As String, ByVal Marked As Boolean)
        Dim SQL As String
        Dim Conn As OleDbConnection
        Dim Cmd As OleDbCommand

        SQL = String.Format("Update Files set Marked={0}, FileName='{1}' where FileID={2}", Marked, Replace(FileName, "'", "''"), FileID)
        Conn = ConnectObj()
        Cmd = New OleDbCommand(SQL, Conn)
        Cmd.ExecuteNonQuery()
        Conn.Close()
    End Sub

    ''' <summary>
    ''' Sets one mail's mark; the entry id is placed between quotes as given.
    ''' </summary>
    Public Sub UpdateMailItem(ByVal EntryID As String, ByVal Marked As Boolean)
        Dim SQL As String
        Dim Conn As OleDbConnection
        Dim Cmd As OleDbCommand

        SQL = String.Format("Update MailItems set Marked={0} where entryID='{1}'", Marked, EntryID)
        Conn = ConnectObj()
        Cmd = New OleDbCommand(SQL, Conn)
        Cmd.ExecuteNonQuery()
        Conn.Close()
    End Sub

    ''' <summary>
    ''' Deletes the given FileIDs from Files, in chunks of 100 per statement. It then removes the
    ''' DupeGroups rows those files leave behind and every group reduced to one member, since a
    ''' single file is no longer a duplicate.
    ''' </summary>
    Public Sub RemoveNonExistence(ByVal FileIds() As String)
        'Remove non-existing files and the groups they leave behind
        If FileIds.Length = 0 Then Exit Sub

        Dim StartPos As Integer
        Dim CurrentFileIds As String
        Dim FILEIDS_AT_ONE_GO As Integer = 100
        Dim SQL As String

        StartPos = 0
        CurrentFileIds = ""

        ' With 250 ids, the chunks cover positions 0 to 99, 100 to 199 and 200 to 249. A failing
        ' chunk is shown and the next chunk still runs.
        If FileIds.Length < FILEIDS_AT_ONE_GO Then
            CurrentFileIds = String.Join(",", FileIds, StartPos, FileIds.Length)
        Else
            CurrentFileIds = String.Join(",", FileIds, StartPos, FILEIDS_AT_ONE_GO)
        End If


        While CurrentFileIds <> ""
            Dim Conn As OleDbConnection = ConnectObj()
            SQL = "Delete * from Files where FileId in ( " & CurrentFileIds & ")"
            Try
                Dim Cmd As OleDbCommand = New OleDbCommand(SQL, Conn)


                Cmd.ExecuteNonQuery()

                Cmd = Nothing

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
            Conn.Close()

            StartPos += FILEIDS_AT_ONE_GO

            If StartPos >= FileIds.Length Then
                CurrentFileIds = ""
            ElseIf StartPos + FILEIDS_AT_ONE_GO >= FileIds.Length Then
                CurrentFileIds = String.Join(",", FileIds, StartPos, FileIds.Length - StartPos)
            Else
                CurrentFileIds = String.Join(",", FileIds, StartPos, FILEIDS_AT_ONE_GO)
            End If

        End While

        'Remove all lost groups, otherwise the values here do not reflect
        'the real values in the listview and the duplicate group tree view
        Try
            Dim Conn As OleDbConnection = ConnectObj()
            Dim Cmd As OleDbCommand

            ' The first statement removes group rows whose file is gone; only then does the second
            ' find the groups with exactly one row left, so the order matters.
            Cmd = New OleDbCommand("delete from dupegroups where fileid in (select d.fileid from dupegroups d left join files f on d.fileid=f.fileid where isnull(f.fileid))", Conn)
            Cmd.ExecuteNonQuery()

            Cmd.CommandText = "Delete * from Dupegroups where DupegroupId in (Select DupeGroupId from Dupegroups group by DupeGroupid having count(*)=1)"
            Cmd.ExecuteNonQuery()
            Conn.Close()
        Catch ex As Exception
            MsgBox(ex.ToString & vbCrLf & ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Removes the given entries from DupeMails, then the groups left with one entry, then every
    ''' marked mail item. The ids are inserted as given, so each must already be a quoted SQL text
    ''' literal.
    ''' </summary>
    Public Sub RemoveNonExistMail(ByVal EntryIds() As String)
        Try
            ExecuteQuery("delete from dupemails where entryid in (" & String.Join(", ", EntryIds, 0, EntryIds.Length) & ")")

            ExecuteQuery("Delete from dupemails where DupemailId in (Select DupemailId from dupemails group by Dupemailid having count(Dupemailid)=1)")
            ExecuteQuery("delete from Mailitems where marked=true")
        Catch ex As Exception
            MsgBox(ex.ToString & vbCrLf & ex.StackTrace)
        End Try


    End Sub

    ''' <summary>
    ''' Net effect: every marked file not in FileIds is deleted from Files, groups are cleaned as in
    ''' RemoveNonExistence, and the listed files remain and end up marked. The listed files are
    ''' unmarked first so that the delete of marked files skips them. With marked files 1, 2 and 3
    ''' and FileIds {2}, files 1 and 3 are deleted and 2 stays marked.
    ''' </summary>
    Public Sub RemoveNonExistence2(ByVal FileIds() As String)

        If FileIds.Length <> 0 Then
            Dim StartPos As Integer
            Dim CurrentFileIds As String
            Dim FILEIDS_AT_ONE_GO As Integer = 100
            Dim SQL As String

            StartPos = 0
            CurrentFileIds = ""

            If FileIds.Length < FILEIDS_AT_ONE_GO Then
                CurrentFileIds = String.Join(",", FileIds, StartPos, FileIds.Length)
            Else
                CurrentFileIds = String.Join(",", FileIds, StartPos, FILEIDS_AT_ONE_GO)
            End If


            While CurrentFileIds <> ""
                Dim Conn As OleDbConnection = ConnectObj()
                SQL = "update files set marked=false where FileId in ( " & CurrentFileIds & ")"
                Try
                    Dim Cmd As OleDbCommand = New OleDbCommand(SQL, Conn)

                    Cmd.ExecuteNonQuery()

                    Cmd = Nothing

                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
                Conn.Close()


                StartPos += FILEIDS_AT_ONE_GO

                If StartPos >= FileIds.Length Then
                    CurrentFileIds = ""
                ElseIf StartPos + FILEIDS_AT_ONE_GO >= FileIds.Length Then
                    CurrentFileIds = String.Join(",", FileIds, StartPos, FileIds.Length - StartPos)
                Else
                    CurrentFileIds = String.Join(",", FileIds, StartPos, FILEIDS_AT_ONE_GO)
                End If

            End While
        End If


        'Remove all lost groups, otherwise the values here do not reflect
        'the real values in the listview and the duplicate group tree view
        Try
            Dim Conn As OleDbConnection = ConnectObj()
            Dim Cmd As OleDbCommand

            Cmd = New OleDbCommand("delete from files where marked=true", Conn)
            Cmd.ExecuteNonQuery()

            Cmd.CommandText = "delete from dupegroups where fileid in (select d.fileid from dupegroups d left join files f on d.fileid=f.fileid where isnull(f.fileid))"
            Cmd.ExecuteNonQuery()

            Cmd.CommandText = "Delete * from Dupegroups where DupegroupId in (Select DupeGroupId from Dupegroups group by DupeGroupid having count(*)=1)"
            Cmd.ExecuteNonQuery()
            Conn.Close()
        Catch ex As Exception
            MsgBox(ex.ToString & vbCrLf & ex.StackTrace)
        End Try

        If FileIds.Length <> 0 Then
            Dim StartPos As Integer
            Dim CurrentFileIds As String
            Dim FILEIDS_AT_ONE_GO As Integer = 100
            Dim SQL As String

            StartPos = 0
            CurrentFileIds = ""

            If FileIds.Length < FILEIDS_AT_ONE_GO Then
                CurrentFileIds = String.Join(",", FileIds, StartPos, FileIds.Length)
            Else
                CurrentFileIds = String.Join(",", FileIds, StartPos, FILEIDS_AT_ONE_GO)
            End If


            While CurrentFileIds <> ""
                Dim Conn As OleDbConnection = ConnectObj()
                ' Restores the mark on the listed files, in the same chunks of 100. Listed files
                ' that were unmarked before the call also end up marked.
                SQL = "update files set marked=true where FileId in ( " & CurrentFileIds & ")"
                Try
                    Dim Cmd As OleDbCommand = New OleDbCommand(SQL, Conn)


                    Cmd.ExecuteNonQuery()

                    Cmd = Nothing

                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
                Conn.Close()

                StartPos += FILEIDS_AT_ONE_GO

                If StartPos >= FileIds.Length Then
                    CurrentFileIds = ""
                ElseIf StartPos + FILEIDS_AT_ONE_GO >= FileIds.Length Then
                    CurrentFileIds = String.Join(",", FileIds, StartPos, FileIds.Length - StartPos)
                Else
                    CurrentFileIds = String.Join(",", FileIds, StartPos, FILEIDS_AT_ONE_GO)
                End If

            End While
        End If
    End Sub

    ''' <summary>
    ''' Empties both duplicate tables, in the database and in FilesDS.
    ''' </summary>
    Public Sub RemoveAllDupes()
        Dim SQL As String
        Dim Conn As OleDbConnection
        Dim Cmd As OleDbCommand

        SQL = "Delete from DupeGroups"
        Conn = ConnectObj()
        Cmd = New OleDbCommand(SQL, Conn)
        Cmd.ExecuteNonQuery()
        Conn.Close()

        Conn.Open()

        Cmd.CommandText = "Delete from DupeMails"
        Cmd.ExecuteNonQuery()
        Conn.Close()
        Cmd = Nothing

        FilesDS.Tables("DupeGroups").Rows.Clear()
        FilesDS.Tables("DupeMails").Rows.Clear()

    End Sub

    ''' <summary>
    ''' Sets the NTFS values on the staged Files row. Select returns an empty array when the FileID
    ''' is not staged, and indexing that array then throws.
    ''' </summary>
    Public Sub UpdateNTFSFileIndex(ByVal FileID As Integer, ByVal IndexHigh As Integer, ByVal IndexLow As Integer, ByVal NumberOfLinks As Integer)
        Dim Tab As DataTable
        Dim Rec As DataRow


        Tab = FilesDS.Tables("Files")

        ' The key is (FileName, FolderID), so the row is found by its FileID column.
        Rec = Tab.Select("FileID=" & FileID)(0)
        Rec("NTFSIndexHigh") = IndexHigh
        Rec("NTFSIndexLow") = IndexLow
        Rec("NTFSNumOfLinks") = NumberOfLinks

    End Sub

    ''' <summary>
    ''' Rows.Add with values fills columns by position, so the order must stay FileID,
    ''' NTFSIndexHigh, NTFSIndexLow, NTFSNumOfLinks, NTFSDriveSN, as in Init's select. The new row
    ''' is Added, so UpdateNTFSFileIndexes1 sends it through mAdpNTFS's InsertCommand, which updates
    ''' the Files row.
    ''' </summary>
    Public Sub UpdateNTFSFileIndex2(ByVal FileID As Integer, ByVal IndexHigh As Integer, ByVal IndexLow As Integer, ByVal NumberOfLinks As Integer, ByVal DriveSN As Integer)
        Dim Tab As DataTable

        'The drive serial number is part of the index
        Tab = FilesDS.Tables("NTFS")
        Tab.Rows.Add(FileID, IndexHigh, IndexLow, NumberOfLinks, DriveSN)
    End Sub

    ''' <summary>
    ''' Writes the values straight to the database, bypassing FilesDS.
    ''' </summary>
    Public Sub UpdateNTFSFileIndexDirect(ByVal FileID As Integer, ByVal IndexHigh As Integer, ByVal IndexLow As Integer, ByVal NumberOfLinks As Integer)
        Dim SQL As String = "update Files set NTFSIndexHigh={0}, NTFSIndexLow={1}, NTFSNumOfLinks={2} where FileID={3}"
        Dim Cmd As OleDbCommand
        Dim Conn As OleDbConnection

        SQL = String.Format(SQL, IndexHigh, IndexLow, NumberOfLinks, FileID)
        Conn = ConnectObj()
        Cmd = New OleDbCommand(SQL, Conn)
        Cmd.ExecuteNonQuery()
        Conn.Close()

    End Sub

    ''' <summary>
    ''' Same as UpdateNTFSFileIndex2 but with no serial number, so the NTFSDriveSN column is left
    ''' unset in the new row.
    ''' </summary>
    Public Sub UpdateNTFSFileIndex1(ByVal FileID As Integer, ByVal IndexHigh As Integer, ByVal IndexLow As Integer, ByVal NumberOfLinks As Integer)
        Dim Tab As DataTable

        Tab = FilesDS.Tables("NTFS")
        Tab.Rows.Add(FileID, IndexHigh, IndexLow, NumberOfLinks)

    End Sub

    ''' <summary>
    ''' Sends the Modified Files rows through an adapter whose select has only FileID and the NTFS
    ''' columns, so the generated UPDATE writes only those columns. FilesDS.AcceptChanges then
    ''' accepts every table in the DataSet, so rows still pending elsewhere, such as staged
    ''' DupeGroups, are no longer sent by later updates. Call it after those writes.
    ''' </summary>
    Public Sub UpdateNTFSFileIndexes()
        Dim oleDbDataAdapter1 As OleDbDataAdapter
        Dim cmdBuilder As OleDbCommandBuilder
        Dim Tab As DataTable
        Dim Conn1 As OleDbConnection = ConnectObj()

        oleDbDataAdapter1 = New OleDbDataAdapter("Select FileID, NTFSIndexHigh, NTFSIndexLow, NTFSNumOfLinks from Files", Conn1)
        oleDbDataAdapter1.TableMappings.Add("Table", "Files")
        oleDbDataAdapter1.FillSchema(FilesDS, SchemaType.Mapped)

        cmdBuilder = New OleDbCommandBuilder(oleDbDataAdapter1)

        Tab = FilesDS.Tables("Files").GetChanges(DataRowState.Modified)

        If Not Tab Is Nothing Then
            oleDbDataAdapter1.Update(Tab)
            FilesDS.AcceptChanges()
        End If

        Conn1.Close()
        Conn1 = Nothing

    End Sub


    ''' <summary>
    ''' Writes the NTFS rows in batches of 1000. With 2500 rows the batches are 1000, 1000 and 500,
    ''' and progress reads 40, 80 and 100. An error in one batch is logged and the remaining batches
    ''' continue.
    ''' </summary>
    Public Sub UpdateNTFSFileIndexes1(ByVal worker As System.ComponentModel.BackgroundWorker)

        Dim Tab As DataTable
        Dim CurrentRows As DataRow()
        Dim i As Integer
        Dim TotalRows As Integer
        Dim BulkSize As Integer = 1000
        Dim RowsToUpdate() As DataRow

        Tab = FilesDS.Tables("NTFS").GetChanges()
        If Tab Is Nothing Then Exit Sub

        CurrentRows = Tab.Select
        i = 0
        TotalRows = CurrentRows.Length
        ReDim RowsToUpdate(BulkSize - 1)
        While i < TotalRows

            Try
                If TotalRows - i >= BulkSize Then
                    Array.Copy(CurrentRows, i, RowsToUpdate, 0, BulkSize)
                    i += BulkSize
                Else
                    Array.Copy(CurrentRows, i, RowsToUpdate, 0, TotalRows - i)
                    i = TotalRows
                End If

                If RowsToUpdate.Length > 0 Then Me.mAdpNTFS.Update(RowsToUpdate)
                worker.ReportProgress(CInt(i / TotalRows * 100), My.Resources.DialogMessage.DC_IndexResult)
            Catch ex As Exception
                'For now just log the error if any
                AppLogHelper.LogException(ex, "")

            End Try
        End While
    End Sub

    ''' <summary>
    ''' Adds to DupeGroups every file that shares an NTFS index pair, drive serial number and
    ''' ModDate with a grouped file that has more than one link, giving it that file's group. Files
    ''' already in any group are skipped. Index values of 0 mean no index was read, so those files
    ''' are left out.
    ''' </summary>
    Public Sub UpdateDupeGroupWithHardLink()
        ' The insert has no column list, so the selected fileid and dupegroupid must stay in the
        ' column order of the DupeGroups table.
        Dim SQL As String = "insert into dupegroups select d2.fileid, d2.dupegroupid from (select FileID, g.DupeGroupID from (select f1.NTFSIndexHigh, f1.NTFSIndexLow, f1.NTFSNumofLinks, f1.NTFSDriveSN, f1.moddate, g.DupeGroupID from (select FileID, DupeGroupID from dupegroups) as g, Files f1 where g.FileID=f1.FileID and f1.NTFSIndexHigh>0 and f1.NTFSIndexLow>0 and f1.NTFSNumOfLinks>1) as fj  inner join Files f2 on fj.NTFSIndexHigh=f2.NTFSIndexHigh and fj.NTFSIndexLow=f2.NTFSIndexLow and fj.NTFSDriveSN=f2.NTFSDriveSN and fj.Moddate=f2.moddate where f2.NTFSNumOfLinks>1 ) as d2 left join dupegroups d3 on d2.fileid=d3.fileid where d3.dupegroupid is null "
        Dim Conn As OleDbConnection
        Dim Cmd As OleDbCommand

        Conn = ConnectObj()
        Cmd = New OleDbCommand(SQL, Conn)
        Cmd.ExecuteNonQuery()
        Conn.Close()
    End Sub

    ''' <summary>
    ''' Uses the given folder, or the temp folder if the given folder does not exist.
    ''' </summary>
    Public Sub New(ByVal _DBPath As String)
        NewProc(_DBPath)
    End Sub
    ''' <summary>
    ''' This is for clear DB
    ''' Copy the DB from Application.startup path and use it
    ''' </summary>
    ''' <param name="ClearPreviousDB">Recopy the DB if value is true.</param>
    ''' <remarks></remarks>
    Public Sub New(Optional ByVal ClearPreviousDB As Boolean = False)
        ' Uses the shared DBPath, which is the user application data folder by default;
        ' ClearPreviousDB forces a fresh copy of the template.
        NewProc(DBPath, ClearPreviousDB)
    End Sub
    ''' <summary>
    ''' Compares the database version with the DBVersion setting; "n/a" from a failed read counts as
    ''' outdated.
    ''' </summary>
    Private Function DBIsUpdated() As Boolean
        Dim VersionNumberInDB As String = GetDBVersionNumber()
        Dim VersionNumberInSrc As String = My.Settings.DBVersion

        If VersionNumberInDB = "n/a" Or VersionNumberInDB <> VersionNumberInSrc Then
            Return False
        Else
            Return True
        End If

    End Function
    ''' <summary>
    ''' Checks a database file by path without an instance. Any error opening or reading it means
    ''' the file is not up to date.
    ''' </summary>
    Public Shared Function DBIsUpdated(ByVal DBFullpath As String) As Boolean
        Dim Conn As New OleDbConnection("Data Source=" & DBFullpath & ";Provider=Microsoft.Jet.OLEDB.4.0")
        Dim cmd = New OleDbCommand("select top 1 versionNumber from version", Conn)
        Dim ResultFromDB As String
        Dim DBVersionNumber As String

        'If any error, DB is definitely not updated
        Try
            Conn.Open()
            ResultFromDB = cmd.ExecuteScalar
            Conn.Close()
        Catch
            Return False
        End Try

        DBVersionNumber = My.Settings.DBVersion

        If ResultFromDB = "n/a" Or ResultFromDB <> DBVersionNumber Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Order matters here: the connection string is set before DBIsUpdated, which connects through
    ''' ConnectObj, and the file copy finishes before Init opens the file.
    ''' </summary>
    Private Sub NewProc(ByVal _DBPath As String, Optional ByVal ClearPreviousDB As Boolean = False)
        Dim _DBFullPath As String

        'If the database folder is missing, fall back to the temp directory
        With My.Computer.FileSystem
            ' The fallback also rewrites the shared DBPath, which affects every instance and the
            ' shared checks.
            If Not .DirectoryExists(_DBPath) Then
                _DBPath = .SpecialDirectories.Temp
                DBPath = _DBPath
            End If
        End With

        _DBFullPath = _DBPath & "\" & DBName

        ConnString = "Data Source=" & _DBPath & "\" & DBName & ";Provider=Microsoft.Jet.OLEDB.4.0"

        With My.Computer.FileSystem
            ' AndAlso stops at the first false part, so DBIsUpdated is called only when the file
            ' exists and no clear was requested. In every other case the template is copied over
            ' the file.
            If .FileExists(_DBFullPath) AndAlso (Not ClearPreviousDB AndAlso DBIsUpdated()) Then
                'The existing DB is up to date, so it continues to be used
            Else

                'In case of clear DB or an outdated DB, the existing DB is overwritten here
                .CopyFile(Application.StartupPath & "\" & DBName, _
                                        _DBFullPath, True)
            End If
        End With

        Init()

        ' GetCriteria fills SrchArg by reference and also assigns it at its end.
        GetCriteria(SrchArg)

    End Sub

    Public Function GetConnString() As String
        Return ConnString
    End Function

    ''' <summary>
    ''' Builds FilesDS. For each table it creates the adapter and loads the schema with FillSchema.
    ''' For Files and Folders it also seeds the AutoIncrement id from the database maximum and sets
    ''' the primary keys the Add methods use. Any failure is reported and ends Init, so the adapters
    ''' after that step stay Nothing.
    ''' </summary>
    Public Sub Init()

        Try
            ' Clearing the tables lets Init run again on the same instance without duplicate table
            ' names.
            FilesDS.Tables.Clear()
            Conn1 = ConnectObj()

        Catch e As Exception
            ExpHelper.ErrorReport(e, "SearchDB:Init:FilesDS.Tables.Clear, init conn")
            Exit Sub
        End Try

        Try
            Dim SQL As String = "Select * from Files"
            mAdpFiles = New OleDbDataAdapter(SQL, Conn1)
            mAdpFiles.TableMappings.Add("Table", "Files")
            mAdpFiles.FillSchema(FilesDS, SchemaType.Mapped)
        Catch e As Exception
            ExpHelper.ErrorReport(e, "SearchDB:Init:SQLFiles")
            Exit Sub
        End Try

        Dim SQLMaxID As String
        Dim Cmd As OleDbCommand
        Dim oFileId As Object

        Try
            SQLMaxID = "Select Max(FileId) from Files"
            Cmd = New OleDbCommand(SQLMaxID, Conn1)
            ' FillSchema leaves an already open connection open, so it is normally open here. It
            ' is closed afterwards, and the later FillSchema calls open and close it themselves.
            If Conn1.State <> ConnectionState.Open Then Conn1.Open()
            oFileId = Cmd.ExecuteScalar
            Conn1.Close()

            FilesDS.Tables("Files").Columns("FileId").AutoIncrement = True
        Catch e As Exception
            ExpHelper.ErrorReport(e, "SearchDB:Init:SQLMaxFileId")
            Exit Sub
        End Try

        Try
            Dim nMaxFileId As Long


            ' An empty Files table gives DBNull, which leaves the maximum at 0 and the seed at 1.
            If Not IsDBNull(oFileId) Then nMaxFileId = CLng(oFileId)

            FilesDS.Tables("Files").Columns("FileId").AutoIncrementSeed = nMaxFileId + 1

            Dim DC(1) As DataColumn
            DC(0) = FilesDS.Tables("Files").Columns("FileName")

            DC(1) = FilesDS.Tables("Files").Columns("FolderID")
            ' The key is (FileName, FolderID), so a name may appear in many folders but only once
            ' per folder; AddFile relies on this.
            FilesDS.Tables("Files").PrimaryKey = DC

        Catch e As Exception
            ExpHelper.ErrorReport(e, "SearchDB:Init:nMaxFileId")
            Exit Sub
        End Try

        ' Add source MailItems
        Try
            Dim SQL As String = "Select * from MailItems"
            mAdpMailItems = New OleDbDataAdapter(SQL, Conn1)
            mAdpMailItems.TableMappings.Add("Table", "MailItems")
            mAdpMailItems.FillSchema(FilesDS, SchemaType.Mapped)

            Dim DC(0) As DataColumn
            DC(0) = FilesDS.Tables("MailItems").Columns("EntryID")
            ' EntryID keys MailItems, which AddMailItem uses to skip duplicates.
            FilesDS.Tables("MailItems").PrimaryKey = DC

        Catch e As Exception
            ExpHelper.ErrorReport(e, "SearchDB:Init:SQLMailItems")
            Exit Sub
        End Try

        Dim SQLFolderMaxID As String
        Dim CmdFolder As OleDbCommand
        Dim oFolderId As Object
        Try

            Dim SQLFolder As String = "Select * from Folders"

            mAdpFolders = New OleDbDataAdapter(SQLFolder, Conn1)
            mAdpFolders.TableMappings.Add("Table", "Folders")
            mAdpFolders.FillSchema(FilesDS, SchemaType.Mapped)

            SQLFolderMaxID = "Select Max(FolderId) from Folders"
            CmdFolder = New OleDbCommand(SQLFolderMaxID, Conn1)

            Conn1.Open()
            oFolderId = CmdFolder.ExecuteScalar
            Conn1.Close()
            Dim nMaxFolderId As Long

            ' Same seeding for folders: with no folder stored, the first FolderID is 1.
            If Not IsDBNull(oFolderId) Then nMaxFolderId = CLng(oFolderId)

            FilesDS.Tables("Folders").Columns("FolderId").AutoIncrement = True
            FilesDS.Tables("Folders").Columns("FolderId").AutoIncrementSeed = nMaxFolderId + 1

            Dim DC(0) As DataColumn
            DC(0) = FilesDS.Tables("Folders").Columns("FolderPath")
            ' FolderPath keys Folders for the Contains and Find calls in AddFolder.
            FilesDS.Tables("Folders").PrimaryKey = DC

        Catch e As Exception
            ExpHelper.ErrorReport(e, "SearchDB:Init:SQLFolders")
            Exit Sub
        End Try

        ' Add source MailFolders
        Try
            Dim SQLMailFolder As String = "Select * from MailFolders"
            mAdpMailFolders = New OleDbDataAdapter(SQLMailFolder, Conn1)
            mAdpMailFolders.TableMappings.Add("Table", "MailFolders")
            mAdpMailFolders.FillSchema(FilesDS, SchemaType.Mapped)

            Dim DC(0) As DataColumn
            DC(0) = FilesDS.Tables("MailFolders").Columns("EntryID")
            ' EntryID keys MailFolders for AddMailFolder.
            FilesDS.Tables("MailFolders").PrimaryKey = DC

        Catch e As Exception
            ExpHelper.ErrorReport(e, "SearchDB:Init:SQLMailFolders")
            Exit Sub
        End Try

        ' Add source for DupeMails
        Try
            Dim SQLDupeMails As String = "Select * from DupeMails"
            mAdpDupeMails = New OleDbDataAdapter(SQLDupeMails, Conn1)
            mAdpDupeMails.TableMappings.Add("Table", "DupeMails")
            mAdpDupeMails.FillSchema(FilesDS, SchemaType.Mapped)
        Catch e As Exception
            ExpHelper.ErrorReport(e, "SearchDB:Init:SQLDupeMails")
            Exit Sub
        End Try

        Try
            Dim SQLDupeGroups As String = "Select * from DupeGroups"
            mAdpDupeGroups = New OleDbDataAdapter(SQLDupeGroups, Conn1)
            mAdpDupeGroups.TableMappings.Add("Table", "DupeGroups")
            ' No key or seed is set for the duplicate tables; rows are added as given.
            mAdpDupeGroups.FillSchema(FilesDS, SchemaType.Mapped)

        Catch e As Exception
            ExpHelper.ErrorReport(e, "SearchDB:Init:SQLDupeGroups")
            Exit Sub
        End Try

        Try

            Dim SQLFoldersToMark As String = "Select * from FoldersToMark"
            mAdpFoldersToMark = New OleDbDataAdapter(SQLFoldersToMark, Conn1)
            mAdpFoldersToMark.TableMappings.Add("Table", "FoldersToMark")
            mAdpFoldersToMark.FillSchema(FilesDS, SchemaType.Mapped)
        Catch e As Exception
            ExpHelper.ErrorReport(e, "SearchDB:Init:SQLFoldersToMark")
            Exit Sub
        End Try

        Try
            'Two-step updating: first insert data to a temporary dataset table, then update the table in Files.
            'The insert command has no matching table for FileID, so it is written as an update.
            Dim SQLNTFS As String = "Select FileID, NTFSIndexHigh, NTFSIndexLow, NTFSNumOfLinks, NTFSDriveSN from Files"
            mAdpNTFS = New OleDbDataAdapter(SQLNTFS, Conn1)
            mAdpNTFS.TableMappings.Add("Table", "NTFS")
            mAdpNTFS.FillSchema(FilesDS, SchemaType.Mapped)
            'Add drive serial no
            mAdpNTFS.InsertCommand = New OleDbCommand("update Files set NTFSIndexHigh=?, NTFSIndexLow=? ,NTFSNumOfLinks=?, NTFSDriveSN=? where FileID=?", Conn1)

            ' OleDb uses positional ? placeholders, so these parameters must be added in the order
            ' they appear in the statement; their names play no part in binding.
            mAdpNTFS.InsertCommand.Parameters.Add("NTFSIndexHigh", OleDbType.Integer, 4, "NTFSIndexHigh")
            mAdpNTFS.InsertCommand.Parameters.Add("NTFSIndexLow", OleDbType.Integer, 4, "NTFSIndexLow")
            mAdpNTFS.InsertCommand.Parameters.Add("NTFSNumOfLinks", OleDbType.Integer, 4, "NTFSNumOfLinks")
            mAdpNTFS.InsertCommand.Parameters.Add("NTFSDriveSN", OleDbType.Integer, 4, "NTFSDriveSN")
            mAdpNTFS.InsertCommand.Parameters.Add("FileID", OleDbType.Integer, 4, "FileID")
        Catch e As Exception
            ExpHelper.ErrorReport(e, "SearchDB:Init:SQLNTFS")
            Exit Sub
        End Try

        Try
            Dim SQLMP3 As String = "select * from MP3Item"
            mAdpMP3 = New OleDbDataAdapter(SQLMP3, Conn1)
            mAdpMP3.TableMappings.Add("Table", "MP3Item")
            ' MP3Item rows are staged by AddMP3 and written by UpdateAllMp3.
            mAdpMP3.FillSchema(FilesDS, SchemaType.Mapped)
        Catch e As Exception
            ExpHelper.ErrorReport(e, "SearchDB:Init:SQLMP3")
            Exit Sub
        End Try

        Try
            Conn1.Close()
        Catch e As Exception
            ExpHelper.ErrorReport(e, "SearchDB:Init:Conn.Close")
        End Try
    End Sub

    'This sub is a backup routine to re-copy the empty database file
    'for the case when the database file is broken and unable to compact
    Public Sub RecopyDBFile()
        ' Copies the template from the startup folder over the working file. The dialog options
        ' make the copy show only errors and do nothing if the user cancels.
        Try
            My.Computer.FileSystem.CopyFile(Application.StartupPath & "\noclone.mdb", DBPath & "\" & DBName, FileIO.UIOption.OnlyErrorDialogs, FileIO.UICancelOption.DoNothing)

        Catch ex As Exception
            MsgBox("Clear DD Error! Please reinstall NoClone!", MsgBoxStyle.Exclamation)
        End Try

    End Sub

    Public Sub ClearDBAll()


        ' Deletes the rows of each table in the listed order. An error in any delete reaches the
        ' caller, and the remaining tables keep their rows.
        Dim Conn As OleDbConnection = ConnectObj()
        Dim TableName(8) As String
        Dim cmd As OleDbCommand
        Dim sql As String

        TableName(0) = "folders"
        TableName(1) = "mailfolders"
        TableName(2) = "files"
        TableName(3) = "mailitems"
        TableName(4) = "DupeGroups"
        TableName(5) = "hashes"
        TableName(6) = "FoldersToMark"
        TableName(7) = "MP3item"
        TableName(8) = "DupeMails"

        ' Deletes the rows of each table, and Paging is dropped afterwards. Of FilesDS only the
        ' duplicate rows are cleared, as in RemoveAllDupes: the batch writes send every row
        ' still pending there, so an earlier search's groups would come back.
        For Each s As String In TableName
            sql = "Delete from " & s
            cmd = New OleDbCommand(sql, Conn)
            cmd.ExecuteNonQuery()
            cmd = Nothing
        Next

        Conn.Close()
        FilesDS.Tables("DupeGroups").Rows.Clear()
        FilesDS.Tables("DupeMails").Rows.Clear()

        ClearPaging()

    End Sub

    ''' <summary>
    ''' Sends all pending Files, MailItems, MailFolders and MP3Item rows, then closes Conn1. Errors
    ''' writing Files are caught, so mail and MP3 rows are still written; errors after that reach
    ''' the caller.
    ''' </summary>
    Public Sub Write2DB()
        Dim builder2 As New OleDbCommandBuilder(Me.mAdpFiles)

        Try

            Me.mAdpFiles.Update(FilesDS.Tables("Files"))

        Catch
            If FilesDS.Tables("Files").HasErrors Then
                Dim r As DataRow
                System.Console.WriteLine("Errors In Table " + FilesDS.Tables("Files").TableName)
                For Each r In FilesDS.Tables("Files").GetErrors()


                Next
            End If
        End Try

        ' Update the Emails
        builder2 = New OleDbCommandBuilder(Me.mAdpMailItems)
        builder2 = New OleDbCommandBuilder(Me.mAdpMailFolders)
        ' MailItems is written before MailFolders.
        Me.mAdpMailItems.Update(FilesDS.Tables("MailItems"))
        Me.mAdpMailFolders.Update(FilesDS.Tables("MailFolders"))

        'Update MP3 Tag

        UpdateAllMp3()


        Disconnect1()

    End Sub

    ''' <summary>
    ''' Computes an MD5 hash of each file-system file returned by GetResultDataSet, which lists
    ''' files whose size is shared, and writes one Hashes row per readable file. A file that cannot
    ''' be opened is reported and skipped.
    ''' </summary>
    Public Sub ComputeHash()
        Dim Conn As OleDbConnection = ConnectObj()
        Dim SQL As String = "Select * from Hashes"
        Dim Adapter As OleDbDataAdapter = New OleDbDataAdapter(SQL, Conn)
        Dim DS As DataSet
        Dim HashProvider As MD5CryptoServiceProvider
        Dim cmdBuilder As OleDbCommandBuilder

        DS = New DataSet()
        ' All existing Hashes rows are loaded first, so the adapter's Update inserts only the rows
        ' added here.
        Adapter.Fill(DS)

        'Must be instantiated only once
        'So moved out of the loop
        HashProvider = New MD5CryptoServiceProvider

        With GetResultDataSet()
            Dim rec As DataRow
            Dim FilePath As String
            Dim f As System.IO.FileStream
            Dim hash As Byte()
            Dim RR As DataRow

            For Each rec In .Tables(0).Rows
                ' Mail rows and other source types are skipped.
                If rec("SourceType") = SearchEngine.enumSourceType.FileSystem Then
                    FilePath = rec("FolderPath") & "\" & rec("FileName")

                    f = Nothing
                    Try
                        f = New System.IO.FileStream(FilePath, IO.FileMode.Open)
                    Catch ex As Exception
                        MsgBox(ex.Message)
                    End Try
                    If Not f Is Nothing Then
                        RR = DS.Tables(0).NewRow
                        ' The joined "select *" exposes the Files key as f.FileID.
                        RR("FileID") = rec("f.FileID")
                        hash = HashProvider.ComputeHash(f)
                        ' The hash is stored as hexadecimal text without separators: bytes 0A and
                        ' FF become "0AFF".
                        RR("HashValue") = Replace(BitConverter.ToString(hash), "-", "")
                        DS.Tables(0).Rows.Add(RR)
                        f.Close()
                        f = Nothing

                    End If

                End If
                ' DoEvents runs once per row, so the user interface keeps responding during a long
                ' hashing loop.
                System.Windows.Forms.Application.DoEvents()
            Next

        End With
        cmdBuilder = New OleDbCommandBuilder(Adapter)
        Adapter.Update(DS)

        Conn.Close()
    End Sub

    Public Sub CompareDuplicates()

    End Sub

    ''' <summary>
    ''' ASCII encoding produces one byte per character and turns each character outside ASCII into
    ''' "?".
    ''' </summary>
    Public Shared Function Str2ByteArray(ByVal str As String) As Byte()

        Dim ae As New System.Text.ASCIIEncoding

        Return ae.GetBytes(str)

    End Function

    Public Sub ExportResult(ByVal path As String, ByVal ExportType As ExportHelper.EnumExportType)
        Dim SQLExport As String
        Dim Cmd As OleDbCommand
        Dim Conn As OleDbConnection

        ' Mail mode exports DupeMails rows with their folder names, and file mode exports
        ' DupeGroups rows with their folder paths. Both are ordered by group id and include marked
        ' and unmarked members alike.
        If SrchArg.mEmailArg.Valid Then
            Select Case ExportType
                Case ExportHelper.EnumExportType.CSV
                    ' The Text driver takes the folder as DATABASE and the file name as the
                    ' table, so "D:\x\r.csv" gives DATABASE=D:\x and table [r.csv]. XLS
                    ' writes a SheetResult sheet into the workbook at path; any other type
                    ' leaves the statement empty.
                    SQLExport = "Select distinctrow m.Marked, m.EntryID, m.Title, m.FromAddr, m.ToAddr, m.ReceivedDate, m.BodySize, d.MailFolder, g.DupeMailID into [Text;DATABASE=" & path.Substring(0, path.LastIndexOf(IO.Path.DirectorySeparatorChar)) & "].[" & path.Substring(path.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1) & "] from (MailItems m inner join MailFolders d on m.folderId=d.EntryId) inner join DupeMails g on g.EntryID=m.EntryID Order by g.DupemailID"
                Case ExportHelper.EnumExportType.XLS
                    SQLExport = "Select distinctrow m.Marked, m.EntryID, m.Title, m.FromAddr, m.ToAddr, m.ReceivedDate, m.BodySize, d.MailFolder, g.DupeMailID into [Excel 8.0;DATABASE=" & path & "].[SheetResult] from (MailItems m inner join MailFolders d on m.folderId=d.EntryId) inner join DupeMails g on g.EntryID=m.EntryID Order by g.DupemailID"
            End Select
        Else
            Select Case ExportType
                Case ExportHelper.EnumExportType.CSV
                    ' FileSize passes through Int(CDbl()), and SingleInstanced is the text "True"
                    ' or "False" derived from the link count, so the exported columns hold plain
                    ' values.
                    SQLExport = "Select distinctrow f.Marked, d.FolderPath, f.FileName, Int(CDbl(f.FileSize)) as FileSize, f.FileID, f.ModDate, iif(f.NTFSNumOfLinks>1, 'True', 'False') as SingleInstanced, f.NTFSNumOfLinks, g.DupeGroupID into [Text;DATABASE=" & path.Substring(0, path.LastIndexOf(IO.Path.DirectorySeparatorChar)) & "].[" & path.Substring(path.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1) & "] from (Files f inner join Folders d on f.folderId=d.FolderId) inner join DupeGroups g on g.FileID=f.FileID Order by g.DupeGroupID"
                Case ExportHelper.EnumExportType.XLS
                    SQLExport = "Select distinctrow f.Marked, d.FolderPath, f.FileName, Int(CDbl(f.FileSize)) as FileSize, f.FileID, f.ModDate, iif(f.NTFSNumOfLinks>1, 'True', 'False') as SingleInstanced, f.NTFSNumOfLinks, g.DupeGroupID into [Excel 8.0;DATABASE=" & path & "].[SheetResult] from (Files f inner join Folders d on f.folderId=d.FolderId) inner join DupeGroups g on g.FileID=f.FileID Order by g.DupeGroupID"
            End Select
        End If

        ' An error from the export statement reaches the caller.
        Conn = ConnectObj()
        Cmd = New OleDbCommand(SQLExport, Conn)
        Cmd.ExecuteNonQuery()
        Conn.Close()
        Cmd = Nothing
    End Sub

    Public Function ExportDataTable()
        Dim SQLExport As String
        Dim Cmd As OleDbCommand
        Dim Conn As OleDbConnection
        Dim Adapter As OleDbDataAdapter
        Dim DS As DataSet

        ' Returns the same mail columns as the export, held in memory as the table Result.
        SQLExport = "Select distinctrow m.Marked, m.EntryID, m.Title, m.FromAddr, m.ToAddr, m.ReceivedDate, m.BodySize, d.MailFolder, g.DupeMailID from (MailItems m inner join MailFolders d on m.folderId=d.EntryId) inner join DupeMails g on g.EntryID=m.EntryID Order by g.DupemailID"
        Conn = ConnectObj()
        Cmd = New OleDbCommand(SQLExport, Conn)
        Adapter = New OleDbDataAdapter(Cmd)
        DS = New DataSet()
        Adapter.Fill(DS, "Result")
        Conn.Close()

        Adapter = Nothing
        Cmd = Nothing

        Return DS.Tables("Result")

    End Function

    ''' <summary>
    ''' Save a criteria for search into the database
    ''' </summary>
    ''' <param name="Path">Full path of the search folder</param>
    ''' <param name="IsTarget">Is target or source folder</param>
    ''' <param name="IsExclude">Is Excluded folder</param>
    ''' <param name="SubFolder">Is sub folder of master folder included in search</param>
    ''' <remarks></remarks>
    Public Sub SavePath(ByVal Path As String, ByVal IsTarget As Boolean, ByVal IsExclude As Boolean, ByVal SubFolder As Boolean)
        Dim SQL As String

        ' Adds one path row; quotes in the path are doubled and the flags are written as True or
        ' False.
        SQL = "Insert into PathList (Path, IsTarget, IsExcluded, SubFolder) values ('{0}',{1},{2},{3})"
        SQL = String.Format(SQL, Path.Replace("'", "''"), IsTarget.ToString, IsExclude.ToString, SubFolder.ToString)
        ExecuteQuery(SQL)
    End Sub

    Public Sub SaveCriteria(ByVal SrchArg As SearchEngine.SearchArgs)
        Dim SQL As String
        Dim SQL1 As String
        Dim SQL2 As String
        Dim SQL3 As String
        Dim SQL4 As String
        Dim US As New System.Globalization.CultureInfo("en-us")
        Dim Path As SearchEngine.SearchPath

        ' {11} and {12} carry SimilarContent and Similarity even though they appear early in the
        ' text. The date parts {7} and {8} each end in a comma and are empty for a default date,
        ' which leaves the stored date unchanged.
        SQL = "update SearchCriteria set SameFileSize={0}, SameFileExt={1}, SameFileName={2}, sameFileContent={3}, SameModDate={4}, SimilarContent={11}, Similarity={12}, Uniquefiles={5}, DateChoice={6}, {7} {8} MaxSize={9}, Minsize={10} where CriteriaID=1"

        SQL = String.Format(SQL _
        , SrchArg.SameFileSize _
        , SrchArg.SameFileExt _
        , SrchArg.SameFileName _
        , SrchArg.SameFileContent _
        , SrchArg.SameModDate _
        , SrchArg.UniqueFiles _
        , SrchArg.DateChoice _
        , IIf(SrchArg.StartDate = #12:00:00 AM#, "", "StartDate='" & SrchArg.StartDate.ToString("dd/MMM/yyyy", US) & "',") _
        , IIf(SrchArg.EndDate = #12:00:00 AM#, "", "EndDate='" & SrchArg.EndDate.ToString("dd/MMM/yyyy", US) & "',") _
        , SrchArg.MaxSize _
        , SrchArg.MinSize _
        , SrchArg.SimilarContent _
        , SrchArg.Similarity _
        )

        ExecuteQuery(SQL)


        ' Only the row with ArgID 1 is updated, so that row must already exist for the values to
        ' be saved.
        SQL1 = "update MP3Arg set SameSongName={0}, SameArtist={1}, SameAlbum={2}, sameYear={3}, SameComment={4}, SameGenre={5}, SameTrack={6}, Valid={7} where ArgID=1"

        SQL1 = String.Format(SQL1 _
        , SrchArg.mMP3Arg.SameSongName _
        , SrchArg.mMP3Arg.SameArtist.ToString _
        , SrchArg.mMP3Arg.SameAlbum _
        , SrchArg.mMP3Arg.SameYear _
        , SrchArg.mMP3Arg.SameComment _
        , SrchArg.mMP3Arg.SameGenre _
        , SrchArg.mMP3Arg.SameTrack _
        , SrchArg.mMP3Arg.Valid _
        )

        ExecuteQuery(SQL1)

        SQL2 = "update EmailArg set SameTitle={0}, SameReceivedDate={1}, SameMailBody={2}, SameAttachment={3}, SimilarBody={4}, SameFrom={5}, SameTo={6}, SameBodySize={7}, Valid={8} where ArgID=1"

        SQL2 = String.Format(SQL2 _
        , SrchArg.mEmailArg.SameTitle _
        , SrchArg.mEmailArg.SameReceivedDate _
        , SrchArg.mEmailArg.SameMailBody _
        , SrchArg.mEmailArg.SameAttachment _
        , SrchArg.mEmailArg.SimilarBody _
        , SrchArg.mEmailArg.SameFrom _
        , SrchArg.mEmailArg.SameTo _
        , SrchArg.mEmailArg.SameBodySize _
        , SrchArg.mEmailArg.Valid _
         )

        ExecuteQuery(SQL2)


        ' Both path tables are emptied before the current paths are inserted, so the database
        ' holds only this search's paths.
        ClearAllPath()


        SQL3 = "insert into PathList (path, istarget, isexcluded, subfolder) values ('{0}',{1},{2},{3})"


        SQL4 = "insert into MailPathList (MailFolder, istarget, EntryID, subFolder) values ('{0}',{1},'{2}', {3})"

        ' Mail searches write MailPathList; other searches write PathList rows with IsExcluded set
        ' to False.
        If Not SrchArg.PathList Is Nothing Then

            If SrchArg.mEmailArg.Valid Then ' Send path info to database
                For Each Path In SrchArg.PathList
                    ExecuteQuery(String.Format(SQL4, Path.Path.Replace("'", "''"), Path.SearchMaster, Path.EntryId, Path.Subfolder))
                Next

            Else

                For Each Path In SrchArg.PathList
                    ExecuteQuery(String.Format(SQL3, Path.Path.Replace("'", "''"), Path.SearchMaster, "False", Path.Subfolder))
                Next
            End If

        End If


        Dim Str As String

        If SrchArg.ExclFolders Is Nothing Then Exit Sub

        For Each Str In SrchArg.ExclFolders
            ' Excluded folders are saved with IsTarget and IsExcluded true. SubFolder comes from
            ' Path, which after the loop above holds the last search path, or its default value
            ' when PathList is Nothing.
            ExecuteQuery(String.Format(SQL3, Str.Replace("'", "''"), "true", "true", Path.Subfolder))
        Next


    End Sub

    ''' <summary>
    ''' Read the search criteria back from database and put into memory
    ''' </summary>
    ''' <param name="pSrchArg">new search criteria pass in for example by value in searchengine and external program</param>
    ''' <remarks></remarks>
    Sub GetCriteria(ByRef pSrchArg As SearchEngine.SearchArgs)
        ' Reads the first row of SearchCriteria, MP3Arg and EmailArg into pSrchArg, then the
        ' search and excluded paths, and finally copies the result into SrchArg. Any error shows a
        ' message and leaves pSrchArg partly filled and SrchArg unchanged.
        Try
            Dim SQL As String
            Dim Cmd As OleDbCommand
            Dim Conn1 As OleDbConnection
            Dim Count As Integer
            Dim ExclFolders() As String
            Dim CountExcl As Integer
            Dim ResultReader As OleDbDataReader

            'Read back search criteria
            SQL = "select * from SearchCriteria"
            Conn1 = ConnectObj()
            Cmd = New OleDbCommand(SQL, Conn1)
            ResultReader = Cmd.ExecuteReader

            If ResultReader.Read Then
                pSrchArg.SameFileContent = ResultReader("SameFileContent")
                pSrchArg.SameFileExt = ResultReader("SameFileExt")
                pSrchArg.SameFileName = ResultReader("SameFileName")
                pSrchArg.SameFileSize = ResultReader("SameFileSize")
                pSrchArg.SameModDate = ResultReader("SameModDate")
                pSrchArg.SimilarContent = ResultReader("SimilarContent")
                pSrchArg.Similarity = ResultReader("Similarity")
                pSrchArg.UniqueFiles = ResultReader("UniqueFiles")
                pSrchArg.DateChoice = ResultReader("DateChoice")
                ' A null date becomes Nothing, which is the default date that SaveCriteria treats
                ' as unset.
                pSrchArg.StartDate = IIf(ResultReader("StartDate") Is DBNull.Value, Nothing, ResultReader("StartDate"))
                pSrchArg.EndDate = IIf(ResultReader("EndDate") Is DBNull.Value, Nothing, ResultReader("EndDate"))
                pSrchArg.MaxSize = ResultReader("MaxSize")
                pSrchArg.MinSize = ResultReader("MinSize")
            End If

            ResultReader.Close()

            SQL = "select * from MP3Arg"
            Cmd.CommandText = SQL
            ResultReader = Cmd.ExecuteReader

            If ResultReader.Read Then
                pSrchArg.mMP3Arg.SameSongName = ResultReader("SameSongName")
                pSrchArg.mMP3Arg.SameArtist = ResultReader("SameArtist")
                pSrchArg.mMP3Arg.SameAlbum = ResultReader("SameAlbum")
                pSrchArg.mMP3Arg.SameYear = ResultReader("SameYear")
                pSrchArg.mMP3Arg.SameComment = ResultReader("SameComment")
                pSrchArg.mMP3Arg.SameGenre = ResultReader("SameGenre")
                pSrchArg.mMP3Arg.SameTrack = ResultReader("SameTrack")
                pSrchArg.mMP3Arg.Valid = ResultReader("Valid")
            End If
            ResultReader.Close()


            SQL = "select * from EmailArg"
            Cmd.CommandText = SQL
            ResultReader = Cmd.ExecuteReader

            If ResultReader.Read Then
                pSrchArg.mEmailArg.SameAttachment = ResultReader("SameAttachment")
                pSrchArg.mEmailArg.SameBodySize = ResultReader("SameBodySize")
                pSrchArg.mEmailArg.SameFrom = ResultReader("SameFrom")
                pSrchArg.mEmailArg.SameMailBody = ResultReader("SameMailBody")
                pSrchArg.mEmailArg.SameReceivedDate = ResultReader("SameReceivedDate")
                pSrchArg.mEmailArg.SameTitle = ResultReader("SameTitle")
                pSrchArg.mEmailArg.SameTo = ResultReader("SameTo")
                pSrchArg.mEmailArg.SimilarBody = ResultReader("SimilarBody")
                pSrchArg.mEmailArg.Valid = ResultReader("Valid")

            End If
            ResultReader.Close()

            If pSrchArg.mEmailArg.Valid Then ' Read back email paths
                SQL = "Select * from MailPathList"

                ' The array is sized from a separate count. With no rows, Total is 0 and
                ' PathList(-1) gives an empty array.
                Dim Total As Integer = ExecuteScalar("Select count(EntryID) from MailPathList")

                Cmd.CommandText = SQL
                ResultReader = Cmd.ExecuteReader
                Dim PathList(Total - 1) As SearchEngine.SearchPath

                Count = 0

                While ResultReader.Read
                    PathList(Count).Path = ResultReader("MailFolder")
                    PathList(Count).EntryId = ResultReader("EntryId")
                    ' Comparing with True converts the database value to a Boolean.
                    PathList(Count).Subfolder = (ResultReader("subFolder") = True)
                    PathList(Count).SearchMaster = ResultReader("IsTarget")
                    PathList(Count).SourceType = SearchEngine.enumSourceType.Emails
                    Count += 1

                End While
                ResultReader.Close()

                pSrchArg.PathList = PathList

            Else

                'Read back path to search
                SQL = "Select * from PathList where isExcluded=false"

                Dim Total As Integer = ExecuteScalar("Select count(PathID) from PathList where isExcluded=false")

                Cmd.CommandText = SQL
                ResultReader = Cmd.ExecuteReader
                Dim PathList(Total - 1) As SearchEngine.SearchPath

                Count = 0

                While ResultReader.Read
                    PathList(Count).Path = ResultReader("Path")
                    PathList(Count).Subfolder = (ResultReader("SubFolder") = True)
                    PathList(Count).SearchMaster = ResultReader("IsTarget")
                    PathList(Count).SourceType = SearchEngine.enumSourceType.FileSystem
                    Count += 1

                End While
                ResultReader.Close()

                pSrchArg.PathList = PathList

            End If

            SQL = "Select * from PathList where isExcluded=true"
            CountExcl = ExecuteScalar("Select count(PathID) from PathList where isExcluded=true")
            Cmd.CommandText = SQL
            ResultReader = Cmd.ExecuteReader
            ' ReDim to CountExcl - 1 gives an empty array when no folder is excluded.
            ReDim ExclFolders(CountExcl - 1)

            Count = 0

            While ResultReader.Read
                ExclFolders(Count) = ResultReader("Path")
                Count += 1
            End While


            pSrchArg.ExclFolders = ExclFolders
            ResultReader.Close()

            'keep the loaded criteria in this instance as well
            SrchArg = pSrchArg
            Conn1.Close()

        Catch ex As Exception
            MsgBox(ex.Message & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Empties both path tables; SaveCriteria calls this before writing paths.
    ''' </summary>
    Public Sub ClearAllPath()
        'Clear path information
        ExecuteQuery("delete from PathList")
        ExecuteQuery("delete from MailPathList")
    End Sub

    ''' <summary>
    ''' Reads the tags from the file at path and stages one MP3Item row for the FileID; UpdateAllMp3
    ''' writes it.
    ''' </summary>
    Public Sub AddMP3(ByVal path As String, ByVal FileID As Integer)
        Dim MP3Tag As MP3Helper.MP3Tag
        Dim drMP3 As DataRow

        MP3Tag = MP3Helper.GetMP3Tag(path)

        drMP3 = FilesDS.Tables("MP3Item").NewRow
        drMP3("SongName") = MP3Tag.SongName
        drMP3("Album") = MP3Tag.Album
        drMP3("Artist") = MP3Tag.Artist
        drMP3("Year") = MP3Tag.Year
        drMP3("Comment") = MP3Tag.Comment
        drMP3("TrackNo") = MP3Tag.TrackNo
        drMP3("Genre") = MP3Tag.Genre
        drMP3("FileID") = FileID
        FilesDS.Tables("MP3Item").Rows.Add(drMP3)
    End Sub

    ''' <summary>
    ''' Update the mp3 table if have
    ''' </summary>
    ''' <remarks></remarks>

    Public Sub UpdateAllMp3()

        ' Bracket quoting lets the generated statements accept column names that clash with Jet
        ' SQL names, such as Year.
        Dim cmdbuilder As New OleDbCommandBuilder(mAdpMP3)
        Dim Tab As DataTable

        cmdbuilder.QuotePrefix = "["
        cmdbuilder.QuoteSuffix = "]"
        Tab = FilesDS.Tables("MP3Item")

        ' The whole table is sent. Rows it writes are accepted, so a second call sends only rows
        ' added since.
        If Not Tab Is Nothing Then mAdpMP3.Update(Tab)

    End Sub

    ''' <summary>
    ''' Compacts the database through DAO: the compacted copy goes to a .tmp file beside it, which
    ''' then replaces the original. The held connections are closed first because compaction needs
    ''' the file free. Errors are ignored, which leaves the original file in place.
    ''' </summary>
    Public Sub CompactDB()
        If Not Conn1 Is Nothing Then Conn1.Close()
        If Not Conn2 Is Nothing Then Conn2.Close()

        Try
            Dim DB As DBEngine
            Dim TempFile As String
            TempFile = DBPath & "\" & DBName & ".tmp"

            ' A leftover temp file is deleted first, because CompactDatabase does not write over
            ' an existing file.
            If My.Computer.FileSystem.FileExists(TempFile) Then
                My.Computer.FileSystem.DeleteFile(TempFile, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently)
            End If

            DB = New DBEngineClass
            DB.CompactDatabase(DBPath & "\" & DBName, TempFile, Reflection.Missing.Value, Reflection.Missing.Value, Reflection.Missing.Value)

            My.Computer.FileSystem.MoveFile(TempFile, DBPath & "\" & DBName, True)

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Returns True when the working file does not exist yet, or when it opens. Any other exception
    ''' deletes the file under the user application data folder and returns False.
    ''' </summary>
    Public Shared Function DBisAvailibility() As Boolean
        Dim con
        Try
            If Not My.Computer.FileSystem.FileExists(DBPath & "\" & DBName) Then
                Return True
            End If

            con = New OleDbConnection("Data Source=" & DBPath & "\" & DBName & ";Provider=Microsoft.Jet.OLEDB.4.0")
            con.Open()
            con.Close()
            Return True
        Catch NotFoundEx As IO.FileNotFoundException
            ' On a FileNotFoundException, an assembly file is copied from the runtime directory to
            ' a fixed path under windir. If that copy fails, the user is offered a download and
            ' the application exits. This branch ends without a Return, so the function gives
            ' False.
            Dim fileToWindowPath As String = Environment.GetEnvironmentVariable("windir") & "\WinSxS\x86_System.EnterpriseServices_b03f5f7f11d50a3a_2.0.0.0_x-ww_7d5f3790\System.EnterpriseServices.Wrapper.dll"
            Dim fileToSystem64Path As String = System.Runtime.InteropServices.RuntimeEnvironment.GetRuntimeDirectory() & "System.EnterpriseServices.Wrapper.dll"
            Try

                With My.Computer.FileSystem
                    If .FileExists(fileToSystem64Path) Then
                        .CopyFile(fileToSystem64Path, fileToWindowPath, True)
                    End If
                End With
            Catch ex As Exception
                If MsgBox("Error repairing missing assembly EnterpriseServices.dll! (DBisAvailibility)" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace & vbCrLf & vbCrLf & "NoClone will be closed. " & vbCrLf & "Please re-Install Microsoft .Net Framework 2.0. Do you want to download it now?", MsgBoxStyle.Critical Or MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxSetForeground) = MsgBoxResult.Yes Then
                    Process.Start(My.Resources.Resources.Lnk_DotNet2)
                End If

                Application.Exit()

            End Try

        Catch ex As Exception
            With My.Computer.FileSystem
                .DeleteFile(.SpecialDirectories.CurrentUserApplicationData & "\noclone.mdb", FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
            End With

            Return False

        End Try
    End Function

End Class
