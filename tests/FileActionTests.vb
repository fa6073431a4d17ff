Imports Mono.Unix.Native

''' <summary>Save space, move and copy on marked duplicates, through FileAction and SearchDB.</summary>
Public Class FileActionTests

    ''' <summary>
    ''' Each test gets a fresh instance, so every test starts with its own folder and database built
    ''' by this constructor.
    ''' </summary>
    Private ReadOnly Folder As String = NewFolder()
    Private ReadOnly DB As SearchDB = NewDatabase()
    Private ReadOnly Worker As New ComponentModel.BackgroundWorker With {.WorkerReportsProgress = True, .WorkerSupportsCancellation = True}
    Private ReadOnly Action As FileAction
    ''' <summary>
    ''' Eight random hex characters added to each file name, so files and trash entries from other
    ''' tests or earlier runs never share the names these tests assert on.
    ''' </summary>
    Private ReadOnly Tag As String = Guid.NewGuid().ToString("N").Substring(0, 8)
    ''' <summary>
    ''' The action calls fill these two through their arguments, and the tests read them after each
    ''' call.
    ''' </summary>
    Private TotalNumFile As Integer
    Private TotalSize As Long

    ''' <summary>Two groups, each with its newer copy in a folder of its own; the newer copies are marked.</summary>
    Public Sub New()
        ' The keep copies are dated back to 2020, so the dupes copies, written now, are the newer
        ' ones in each group; the Newer mark below then picks exactly those two.
        File.SetLastWriteTime(WriteFile(Folder, "keep/a" & Tag & ".txt", "first text"), New Date(2020, 1, 1))
        WriteFile(Folder, "dupes/a" & Tag & ".txt", "first text")
        File.SetLastWriteTime(WriteFile(Folder, "keep/b" & Tag & ".txt", "second text"), New Date(2020, 1, 1))
        WriteFile(Folder, "dupes2/b" & Tag & ".txt", "second text")
        Scan(ArgsFor(Folder))
        DB.Mark(True, SearchDB.enumMarkDate.Newer, SearchDB.enumMarkFileNameLength.Unspecified, SearchDB.enumMarkSize.Unspecified, False, "", False)
        Action = New FileAction(DB)
    End Sub

    ''' <summary>
    ''' Gives the number of hard links to a path, as stat reports it: 1 for a plain file, and 2 on
    ''' each name of a hard-linked pair.
    ''' </summary>
    Private Function Links(ByVal path As String) As Long
        Dim st As Mono.Unix.Native.Stat
        Syscall.stat(path, st)
        Return CLng(st.st_nlink)
    End Function

    <Fact>
    Public Sub DeleteToTheTrashRemovesFilesRowsAndEmptyFolders()
        Action.DeleteFiles(FileIO.RecycleOption.SendToRecycleBin, True, Worker, False, TotalNumFile, TotalSize)
        Assert.Equal(2, TotalNumFile)
        ' One marked copy per group: "first text" is 10 bytes and "second text" is 11, so 10 + 11
        ' = 21.
        Assert.Equal(21L, TotalSize)
        ' This is the freedesktop trash: files/ holds the content and info/ holds a .trashinfo
        ' file whose Path= line gives the original location.
        Dim trash As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "Trash")
        Assert.Equal("first text", File.ReadAllText(Path.Combine(trash, "files", "a" & Tag & ".txt")))
        Assert.Contains("Path=" & Path.Combine(Folder, "dupes", "a" & Tag & ".txt"), File.ReadAllText(Path.Combine(trash, "info", "a" & Tag & ".txt.trashinfo")))
        ' The emptied dupes folder goes too, but the unmarked copy in keep stays.
        Assert.False(Directory.Exists(Path.Combine(Folder, "dupes")))
        Assert.True(File.Exists(Path.Combine(Folder, "keep", "a" & Tag & ".txt")))
        Assert.Equal(0L, DB.GetUIResultCount())
    End Sub

    ''' <summary>Save space as FileActionForm runs it: on a background worker, with the main window up.</summary>
    Private Sub SaveSpaceInBackground(ByVal ParamArray answers() As DialogResult)
        ' Runs the deletion on a worker thread while AnswerDialogs answers each dialog it raises,
        ' in order.
        Dim asked As List(Of Form) = AnswerDialogs(answers, Nothing, Sub() RunInBackground(Sub(w) Call New FileAction(MainLib.gSearchDB).DeleteFiles(FileIO.RecycleOption.DeletePermanently, False, w, False, TotalNumFile, TotalSize)))
        ' Exactly one dialog per given answer must appear, so an extra or a missing question fails
        ' the test.
        Assert.Equal(answers.Length, asked.Count)
    End Sub

    <Fact>
    Public Sub TrialQuestionFromTheWorkerIsAnsweredAndThirtyFilesAreDeleted()
        Using f As MainForm = StartMainWindow()
            Dim many As String = NewFolder()
            ' Writes 31 pairs, 62 files in all; after MarkAllExceptOne, 31 files are marked, one
            ' per group.
            For i As Integer = 1 To 31
                WriteFile(many, "a/" & i & ".txt", "copy " & i)
                WriteFile(many, "b/" & i & ".txt", "copy " & i)
            Next
            Scan(ArgsFor(many))
            MainLib.gSearchDB.MarkAllExceptOne()
            ' "The trial acts on at most 30 files. Buy now?" No: the action goes on with 30.
            SaveSpaceInBackground(DialogResult.No)
            Assert.Equal(30, TotalNumFile)
            ' The trial limit leaves 62 − 30 = 32 files on disk.
            Assert.Equal(32, Directory.GetFiles(many, "*", SearchOption.AllDirectories).Length)
        End Using
    End Sub

    ''' <summary>
    ''' Abort and Cancel both count as No for the changed-file question.
    ''' </summary>
    <Theory>
    <InlineData(DialogResult.Abort)>
    <InlineData(DialogResult.Cancel)>
    Public Sub FileChangedSinceTheScanIsKeptWhenTheAnswerIsNo(ByVal answer As DialogResult)
        Using f As MainForm = StartMainWindow()
            Scan(ArgsFor(Folder))
            MainLib.gSearchDB.Mark(True, SearchDB.enumMarkDate.Newer, SearchDB.enumMarkFileNameLength.Unspecified, SearchDB.enumMarkSize.Unspecified, False, "", False)
            Dim changed As String = Path.Combine(Folder, "dupes", "a" & Tag & ".txt")
            ' Changing the write time after the scan makes this marked copy differ from what the
            ' scan recorded.
            File.SetLastWriteTime(changed, New Date(2021, 5, 5))
            ' "The file has changed since the scan. Do you still want to process it?" No, or the
            ' close box.
            SaveSpaceInBackground(answer)
            Assert.True(File.Exists(changed))
            ' Only the unchanged b copy is deleted, so the count is 1.
            Assert.False(File.Exists(Path.Combine(Folder, "dupes2", "b" & Tag & ".txt")))
            Assert.Equal(1, TotalNumFile)
        End Using
    End Sub

    <Fact>
    Public Sub DeletePermanentlyLeavesNoCopy()
        Action.DeleteFiles(FileIO.RecycleOption.DeletePermanently, False, Worker, False, TotalNumFile, TotalSize)
        Assert.False(File.Exists(Path.Combine(Folder, "dupes", "a" & Tag & ".txt")))
        ' With these arguments the emptied dupes folder is left in place, unlike the trash case
        ' above.
        Assert.True(Directory.Exists(Path.Combine(Folder, "dupes")))
        Assert.Equal(0L, DB.GetNumberOfMarkedFile())
    End Sub

    <Fact>
    Public Sub HardLinkReplaceLeavesOneFileWithTwoLinks()
        Action.ReplaceByHardLink(Worker, TotalNumFile, TotalSize)
        Dim kept As String = Path.Combine(Folder, "keep", "a" & Tag & ".txt")
        Dim replaced As String = Path.Combine(Folder, "dupes", "a" & Tag & ".txt")
        ' Both names now point to one file on disk, and its content is still readable through the
        ' replaced name.
        Assert.Equal(2L, Links(kept))
        Assert.Equal(2L, Links(replaced))
        Assert.Equal("first text", File.ReadAllText(replaced))
    End Sub

    <Fact>
    Public Sub ShortcutReplaceLeavesALinkToTheKeptCopy()
        Action.ReplaceByShortCut(Worker, FileIO.RecycleOption.DeletePermanently, TotalNumFile, TotalSize)
        Dim link As String = Path.Combine(Folder, "dupes", "a" & Tag & ".lnk")
        Assert.False(File.Exists(Path.Combine(Folder, "dupes", "a" & Tag & ".txt")))
        ' Reading through the .lnk gives the kept copy's text. Both marked copies count as
        ' processed.
        Assert.Equal("first text", File.ReadAllText(link))
        Assert.Equal(2, TotalNumFile)
    End Sub

    <Fact>
    Public Sub ShortcutReplaceKeepsACopyWhenTheFirstFileOfAGroupIsGone()
        ' Both copies of a marked, and the one the group lists first removed since the scan.
        Dim ids As New List(Of String), group As Integer
        For Each row As DataRow In DB.GetUIResult(0, 100).Rows
            ' Collects both copies of a and their group ID; marking both leaves the group with no
            ' unmarked keeper.
            If CStr(row("FileName")).StartsWith("a") Then ids.Add(CStr(row("FileID"))) : group = CInt(row("DupeGroupID"))
        Next
        DB.MarkSelected(True, ids.ToArray())
        Dim listed = DB.GetAllFileInDuplicateGroup(group)
        ' The first row the group lists is the file deleted from disk below.
        listed.Read()
        Dim gone As String = Path.Combine(CStr(listed("FolderPath")), CStr(listed("FileName")))
        File.Delete(gone)
        Action.ReplaceByShortCut(Worker, FileIO.RecycleOption.DeletePermanently, TotalNumFile, TotalSize)
        ' Whichever copy was not deleted must survive the replace, so the group never loses its
        ' last copy.
        Dim other As String = Path.Combine(Folder, If(gone.Contains("keep"), "dupes", "keep"), "a" & Tag & ".txt")
        Assert.Equal("first text", File.ReadAllText(other))
    End Sub

    <Fact>
    Public Sub MoveKeepsTheStructureAndRenamesOnAClash()
        Dim dest As String = NewFolder()
        ' A file with the moved copy's name already sits in the destination, so the moved one must
        ' be renamed with the "Copy of " prefix.
        WriteFile(dest, "a" & Tag & ".txt", "already there")
        Action.MoveFiles(dest, False, False, Worker, False)
        Assert.Equal("first text", File.ReadAllText(Path.Combine(dest, "Copy of a" & Tag & ".txt")))
        Assert.False(File.Exists(Path.Combine(Folder, "dupes", "a" & Tag & ".txt")))
    End Sub

    <Fact>
    Public Sub CopyWithStructureLeavesTheOriginals()
        Dim dest As String = NewFolder()
        Action.CopyFiles(dest, True, Worker)
        Dim copies As String() = Directory.GetFiles(dest, "*.txt", SearchOption.AllDirectories)
        Assert.Equal(2, copies.Length)
        ' The structure is kept: b's copy lands under dupes2 inside the destination.
        Assert.Contains(copies, Function(c) c.EndsWith(Path.Combine("dupes2", "b" & Tag & ".txt")))
        Assert.True(File.Exists(Path.Combine(Folder, "dupes", "a" & Tag & ".txt")))
        ' Into a folder below the scanned one: the structure is the sources', not the
        ' destination's.
        Dim inside As String = Path.Combine(Folder, "backup")
        ' The destination lies inside the scanned folder, yet the copies still sit directly under
        ' it, by their source folders.
        Action.CopyFiles(inside, True, Worker)
        Assert.True(File.Exists(Path.Combine(inside, "dupes", "a" & Tag & ".txt")))
    End Sub

    <Fact>
    Public Sub ActionDialogMadeWithNoDatabaseStillOpens()
        Using f As New FileActionForm()
            ' Cancel answers the form that DelFiles shows, and AnswerDialog returns that form, so
            ' the test can check its type.
            Assert.IsType(Of FileActionForm)(AnswerDialog(DialogResult.Cancel, Sub() f.DelFiles()))
        End Using
    End Sub

    <Fact>
    Public Sub MoveWithNoDestinationAsksForOneAndStaysOpen()
        Using f As New FileActionForm(FileActionForm.enumOpType.OpTypeMove, DB)
            ' Button.PerformClick raises Click only on a visible, enabled button, so the form is
            ' shown first.
            f.Show()
            ' OK with the destination box empty: "Please choose a destination folder", and the
            ' dialog keeps no result that would close it.
            AnswerDialog(DialogResult.OK, Sub() f.OKButton.PerformClick())
            Assert.Equal(DialogResult.None, f.DialogResult)
        End Using
    End Sub
End Class
