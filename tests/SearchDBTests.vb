''' <summary>The Jet database as SearchDB uses it, on files made for each test.</summary>
Public Class SearchDBTests

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test gets its own empty folder and its
    ''' own database. NewDatabase also stores that database in MainLib.gSearchDB, which Scan and
    ''' ExportHelper work on.
    ''' </summary>
    Private ReadOnly Folder As String = NewFolder()
    Private ReadOnly DB As SearchDB = NewDatabase()

    ''' <summary>
    ''' Returns the column's values as sorted strings, so assertions do not depend on the order in
    ''' which the result rows come back.
    ''' </summary>
    Private Function Rows(ByVal t As DataTable, ByVal column As String) As List(Of String)
        Dim r As New List(Of String)
        For Each row As DataRow In t.Rows
            r.Add(CStr(row(column)))
        Next
        r.Sort()
        Return r
    End Function

    <Fact>
    Public Sub CriteriaAreSavedAndReadBack()
        Dim args As SearchEngine.SearchArgs = ArgsFor(Folder)
        args.SameFileName = True
        args.SameFileContent = False
        args.Similarity = 65
        args.DateChoice = -1
        args.StartDate = New Date(2024, 3, 5)
        args.MaxSize = 500
        ' The criteria are read into a new SearchArgs, so each value asserted below must come back
        ' from the database. SameFileSize and the path come from ArgsFor, and EndDate is never
        ' set.
        DB.SaveCriteria(args)
        Dim back As New SearchEngine.SearchArgs
        DB.GetCriteria(back)
        Assert.True(back.SameFileName)
        Assert.False(back.SameFileContent)
        Assert.True(back.SameFileSize)
        Assert.Equal(65, back.Similarity)
        Assert.Equal(New Date(2024, 3, 5), back.StartDate)
        Assert.Equal(Nothing, back.EndDate)
        Assert.Equal(500L, back.MaxSize)
        Assert.Equal(Folder & "\*.*", back.PathList(0).Path)
    End Sub
    <Fact>
    Public Sub ResultIsExportedAsCsvAndExcel()
        WriteFile(Folder, "a.txt", "same text")
        WriteFile(Folder, "b.txt", "same text")
        ' Both files hold the same 9 characters and form one group of two. The CSV is therefore a
        ' header and two rows with FileSize 9, and the two rows are joined because their order is
        ' not fixed.
        Scan(ArgsFor(Folder))
        Dim csv As String = Path.Combine(Folder, "result.csv")
        DB.ExportResult(csv, ExportHelper.EnumExportType.CSV)
        Dim lines() As String = File.ReadAllLines(csv)
        Assert.Equal(3, lines.Length)
        Assert.StartsWith("""Marked"",""FolderPath"",""FileName"",""FileSize""", lines(0))
        Assert.Contains("""b.txt"",9,", lines(1) & lines(2))
        Dim xls As String = Path.Combine(Folder, "result.xls")
        DB.ExportResult(xls, ExportHelper.EnumExportType.XLS)
        Using fs As New FileStream(xls, FileMode.Open)
            ' LastRowNum counts from zero, so 2 means the header and two rows. Cell 2 is FileName
            ' and cell 3 is the size as a number.
            Dim sheet = New NPOI.HSSF.UserModel.HSSFWorkbook(fs).GetSheet("SheetResult")
            Assert.Equal(2, sheet.LastRowNum)
            Assert.Equal("FileName", sheet.GetRow(0).GetCell(2).StringCellValue)
            Assert.Equal(9.0, sheet.GetRow(1).GetCell(3).NumericCellValue)
        End Using
        ' An export over that file which fails (here with no working database): the error is
        ' shown, and the old file is put back.
        MainLib.gSearchDB = Nothing
        ' Export works on MainLib.gSearchDB rather than DB, so clearing it makes this export fail;
        ' No answers the error dialog.
        AnswerDialog(DialogResult.No, Sub() ExportHelper.Export(csv, ExportHelper.EnumExportType.CSV))
        MainLib.gSearchDB = DB
        Assert.Equal(3, File.ReadAllLines(csv).Length)
    End Sub
    <Fact>
    Public Sub FilterNarrowsTheViewBySizeAndDate()
        File.SetLastWriteTime(WriteFile(Folder, "old/a.txt", "small"), New Date(2020, 1, 1))
        File.SetLastWriteTime(WriteFile(Folder, "old/b.txt", "small"), New Date(2020, 1, 1))
        WriteFile(Folder, "big/a.txt", New String("x"c, 3000))
        WriteFile(Folder, "big/b.txt", New String("x"c, 3000))
        Scan(ArgsFor(Folder))
        Assert.Equal(4L, DB.GetUIResultCount())
        ' Of the four rows, the minimum 2 drops the two 5-byte files and keeps the two 3000-byte
        ' ones, and MaxFileSize -1 leaves the upper end open.
        Dim filter As New SearchDB.FilterCriteria With {.MinFileSize = 2, .MaxFileSize = -1}
        DB.FilterExpression = DB.BuildFilterExpress(filter)
        DB.ClearPaging()
        Assert.Equal(2L, DB.GetUIResultCount())
        ' ToDate lies between the old files' backdated write time and the others' write time
        ' during this run, so only the old pair remains, as one group.
        filter = New SearchDB.FilterCriteria With {.MinFileSize = -1, .MaxFileSize = -1, .ToDate = New Date(2021, 1, 1)}
        DB.FilterExpression = DB.BuildFilterExpress(filter)
        DB.ClearPaging()
        Assert.Equal(New List(Of String) From {"a.txt", "b.txt"}, Rows(DB.GetUIResult(0, 100), "FileName"))
        Assert.Equal(1L, DB.GetDupeGroupCount())
        ' Marked files outside the view are all listed, as the file action dialog lists them.
        DB.FilterExpression = ""
        ' With no filter, one file of each of the two groups is marked. The later filter narrows
        ' the view, yet both marks are still counted.
        DB.MarkAllExceptOne()
        DB.FilterExpression = DB.BuildFilterExpress(New SearchDB.FilterCriteria With {.MinFileSize = 1000, .MaxFileSize = -1})
        Assert.Equal(2, DB.GetMarkedFiles().Count(Function(f) f IsNot Nothing))
    End Sub
    <Fact>
    Public Sub ASecondSearchCountsOnlyItsOwnGroups()
        WriteFile(Folder, "one/a.txt", "first")
        WriteFile(Folder, "one/b.txt", "first")
        WriteFile(Folder, "one/c.txt", "second")
        WriteFile(Folder, "one/d.txt", "second")
        WriteFile(Folder, "two/e.txt", "third")
        WriteFile(Folder, "two/f.txt", "third")
        Scan(ArgsFor(Path.Combine(Folder, "one")))
        Assert.Equal(2L, DB.GetDupeGroupCount())
        Assert.Equal(4, DB.GetUIResult(0, 100).Rows.Count)
        ' The second scan runs on the same database. Only the new folder's group is counted and
        ' listed, not the two groups from the first scan.
        Scan(ArgsFor(Path.Combine(Folder, "two")))
        Assert.Equal(1L, DB.GetDupeGroupCount())
        Assert.Equal(New List(Of String) From {"e.txt", "f.txt"}, Rows(DB.GetUIResult(0, 100), "FileName"))
    End Sub
End Class
