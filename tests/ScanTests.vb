''' <summary>
''' The scan with each preset of the search panel (DlgDefine fills the arguments as SearchPanel
''' has it do), on one folder holding each kind of duplicate.
''' </summary>
Public Class ScanTests

    Private ReadOnly Folder As String = NewFolder()
    Private ReadOnly DB As SearchDB = NewDatabase()

    ''' <summary>An MP3 file: random sound bytes and an ID3v1.1 tag.</summary>
    Private Sub WriteMp3(ByVal name As String, ByVal size As Integer, ByVal title As String, ByVal track As Byte)
        Dim sound(size - 1) As Byte
        Dim r As New Random(size)
        r.NextBytes(sound)
        Dim tag(127) As Byte
        Text.Encoding.ASCII.GetBytes("TAG" & title.PadRight(30, ChrW(0)) & "Band".PadRight(30, ChrW(0)) & "Album".PadRight(30, ChrW(0)) & "1999").CopyTo(tag, 0)
        tag(126) = track
        tag(127) = 17
        Dim bytes As New List(Of Byte)(sound)
        bytes.AddRange(tag)
        File.WriteAllBytes(Path.Combine(Folder, name), bytes.ToArray())
    End Sub

    Public Sub New()
        Dim body As String = String.Concat(Enumerable.Repeat("The quick brown fox jumps over the lazy dog. ", 40))
        WriteFile(Folder, "docs/report.txt", body)
        WriteFile(Folder, "docs/report copy.doc", body)
        WriteFile(Folder, "other/report.txt", body)
        WriteFile(Folder, "docs/notes.txt", "notes one")
        WriteFile(Folder, "other/notes.txt", "other notes entirely")
        WriteFile(Folder, "docs/.hidden.txt", body)
        WriteFile(Folder, "excluded/report.txt", body)
        ' Log files, kept out by a file pattern whatever the case of their names, and a file
        ' with no extension in the excluded folder.
        WriteFile(Folder, "docs/trace.LOG", "log line")
        WriteFile(Folder, "other/trace.LOG", "log line")
        WriteFile(Folder, "excluded/LICENSE", "licence text")
        WriteFile(Folder, "other/LICENSE", "licence text")
        Dim words As New Text.StringBuilder
        Dim r As New Random(3)
        For i As Integer = 1 To 800
            words.Append({"alpha", "beta", "gamma", "delta", "omega", "sigma"}(r.Next(6))).Append(" ")
        Next
        WriteFile(Folder, "docs/draft1.txt", words.ToString())
        WriteFile(Folder, "docs/draft2.txt", words.ToString(0, words.Length - 40) & "and a small change at the end")
        Directory.CreateDirectory(Path.Combine(Folder, "music"))
        WriteMp3("music/song.mp3", 3000, "Song", 3)
        WriteMp3("music/song (2).mp3", 3100, "Song", 3)
        WriteMp3("music/other.mp3", 2900, "Other", 4)
        ' Large files (the presets' 1024 KB and more): a copied one and an unrelated one of
        ' random bytes, and two empty files.
        Dim big(1100000) As Byte
        r.NextBytes(big)
        File.WriteAllBytes(Path.Combine(Folder, "docs/big.bin"), big)
        File.WriteAllBytes(Path.Combine(Folder, "other/big.bin"), big)
        Dim noise(1200000) As Byte
        r.NextBytes(noise)
        File.WriteAllBytes(Path.Combine(Folder, "docs/noise.bin"), noise)
        ' Two unrelated program-like files, random bytes between zero padding, and a near copy
        ' of one (a few bytes changed).
        Dim program1 As Byte() = Padded(r), program2 As Byte() = Padded(r)
        File.WriteAllBytes(Path.Combine(Folder, "docs/program1.bin"), program1)
        File.WriteAllBytes(Path.Combine(Folder, "other/program2.bin"), program2)
        program1(500) = 1 : program1(90000) = 2
        File.WriteAllBytes(Path.Combine(Folder, "other/program1 copy.bin"), program1)
        WriteFile(Folder, "docs/empty1.txt", "")
        WriteFile(Folder, "other/empty2.txt", "")
    End Sub

    Private Function Padded(ByVal r As Random) As Byte()
        Dim bytes(1000 * 164 - 1) As Byte
        For i As Integer = 0 To bytes.Length - 1 Step 164
            Dim block(99) As Byte
            r.NextBytes(block)
            block.CopyTo(bytes, i)
        Next
        Return bytes
    End Function

    Private Function ScanWith(ByVal preset As DlgDefine.DefineType) As List(Of String)
        Dim args As SearchEngine.SearchArgs = PresetArgs(Folder, preset)
        args.ExclFolders = New String() {Path.Combine(Folder, "excluded").ToLower() & "\*.*", "*.log"}
        Scan(args)
        Return Groups(DB)
    End Function

    <Fact>
    Public Sub ExactDuplicatesHaveTheSameContentAndExtension()
        ' Not the .doc copy (other extension), the hidden file, the excluded folder, the log
        ' files or empty files.
        Assert.Equal(New List(Of String) From {"big.bin,big.bin", "report.txt,report.txt"}, ScanWith(DlgDefine.DefineType.ExactDupesFiles))
    End Sub

    <Fact>
    Public Sub SameNameFindsNamesWhateverTheContent()
        Assert.Equal(New List(Of String) From {"big.bin,big.bin", "notes.txt,notes.txt", "report.txt,report.txt"}, ScanWith(DlgDefine.DefineType.SameNameExactDupeFiles))
    End Sub

    <Fact>
    Public Sub Mp3SongsWithTheSameTags()
        Assert.Equal(New List(Of String) From {"song (2).mp3,song.mp3"}, ScanWith(DlgDefine.DefineType.DuplicateMP3))
    End Sub

    <Fact>
    Public Sub SimilarContentGroupsNearlyEqualFiles()
        ' Not the unrelated random file, near the copied one in size, nor the unrelated padded one.
        Assert.Equal(New List(Of String) From {"big.bin,big.bin", "draft1.txt,draft2.txt", "program1 copy.bin,program1.bin", "report.txt,report.txt"}, ScanWith(DlgDefine.DefineType.SimilarFiles))
        ' Exact match finds nothing in docs; the definition dialog's OK then compares the scanned
        ' files again by similar content, and the result rows show.
        Scan(PresetArgs(Path.Combine(Folder, "docs"), DlgDefine.DefineType.ExactDupesFiles))
        Assert.Equal(0L, DB.GetUIResultCount())
        Dim again As SearchEngine.SearchArgs = PresetArgs(Path.Combine(Folder, "docs"), DlgDefine.DefineType.SimilarFiles)
        again.PostScan = True
        Scan(again)
        Assert.Equal(New List(Of String) From {"draft1.txt,draft2.txt"}, Groups(DB))
    End Sub

    <Fact>
    Public Sub SizePresetsTakeLargeOrEmptyFilesOnly()
        Assert.Equal(New List(Of String) From {"big.bin,big.bin"}, ScanWith(DlgDefine.DefineType.LargeDupeFiles))
        ' Without a criterion nothing is grouped: the result is one list of the files found.
        Assert.Equal(New List(Of String) From {"big.bin,big.bin,noise.bin"}, ScanWith(DlgDefine.DefineType.LargeFiles))
        Assert.Equal(New List(Of String) From {"empty1.txt,empty2.txt"}, ScanWith(DlgDefine.DefineType.ZeroSizeFile))
    End Sub

    <Fact>
    Public Sub SimilarContentPassesOverAFileGoneSinceTheScan()
        ' A file removed between the scan and the comparison: the comparison ends, without it.
        DB.SrchArg.Similarity = 80
        Dim files() As DuplicateComparer.FileProp = {
            New DuplicateComparer.FileProp With {.Path = Path.Combine(Folder, "docs/draft1.txt"), .size = 4000, .SameAs = -1},
            New DuplicateComparer.FileProp With {.Path = Path.Combine(Folder, "docs/gone.txt"), .size = 4010, .SameAs = -1},
            New DuplicateComparer.FileProp With {.Path = Path.Combine(Folder, "docs/draft2.txt"), .size = 4020, .SameAs = -1}}
        Dim compare As Threading.Tasks.Task = Threading.Tasks.Task.Run(Sub() Call New DuplicateComparer(DB).CompareSimilarFiles(files, 0))
        Assert.True(compare.Wait(TimeSpan.FromSeconds(30)))
        Assert.Equal(-1L, files(1).SameAs)
    End Sub

    <Fact>
    Public Sub PagedContentCompareGroupsOnlyFilesEqualOnEveryPage()
        ' Three files of three 100 KB pages: a and c the same, b other on the first page only.
        Dim a(250000) As Byte
        Call New Random(5).NextBytes(a)
        Dim b As Byte() = CType(a.Clone(), Byte())
        b(10) = CByte(b(10) Xor 1)
        Dim t As New DataTable
        t.Columns.Add("FolderPath")
        t.Columns.Add("FileName")
        t.Columns.Add("FileSize", GetType(Long))
        t.Columns.Add("DupeGroupID", GetType(Long))
        t.Columns.Add("Idx", GetType(Integer))
        For Each name As String In {"a", "b", "c"}
            File.WriteAllBytes(Path.Combine(Folder, name & ".page"), If(name = "b", b, a))
            t.Rows.Add(Folder, name & ".page", a.Length)
        Next
        Call New DuplicateComparer(DB).CompareFileContent(t, 0)
        Assert.Equal(t.Rows(0)("DupeGroupID"), t.Rows(2)("DupeGroupID"))
        Assert.Equal(-1L, t.Rows(1)("DupeGroupID"))
    End Sub

    <Fact>
    Public Sub HardLinksOfADuplicateJoinItsGroup()
        WriteFile(Folder, "docs/linked.bin", "linked data")
        WriteFile(Folder, "other/linked.bin", "linked data")
        Assert.Equal(0, Mono.Unix.Native.Syscall.link(Path.Combine(Folder, "docs/linked.bin"), Path.Combine(Folder, "docs/linked-hard.bin")))
        Assert.Contains("linked.bin,linked.bin,linked-hard.bin", ScanWith(DlgDefine.DefineType.ExactDupesFiles))
    End Sub
End Class
