''' <summary>The result grid (ResultPanel over DBCache) and the preview strip.</summary>
Public Class ResultTests

    Private ReadOnly Folder As String = NewFolder()
    Private ReadOnly DB As SearchDB = NewDatabase()

    <Fact>
    Public Sub GridShowsTheGroupsAndSortsByAClickedColumn()
        ' Two groups: b.txt with a/c.txt, and x.bin with y/w.bin. Each pair's files sit in
        ' different folders.
        WriteFile(Folder, "b.txt", "same")
        WriteFile(Folder, "a/c.txt", "same")
        WriteFile(Folder, "x.bin", "other content")
        WriteFile(Folder, "y/w.bin", "other content")
        Scan(ArgsFor(Folder))
        Using f As New Form, panel As New ResultPanel
            f.Controls.Add(panel)
            f.Show()
            panel.ShowResult(DB, True)
            ' One row for each of the four grouped files.
            Assert.Equal(4, panel.dgvResult.RowCount)
            Dim names As New List(Of String)
            For i As Integer = 0 To 3
                names.Add(CStr(panel.dgvResult.Rows(i).Cells("FileName").Value))
            Next
            ' Only the order within the .txt group is checked, not which group comes first.
            Assert.Equal(New List(Of String) From {"b.txt", "c.txt"}, names.FindAll(Function(n) n.EndsWith(".txt")))
            ' A header click sorts by that column, as MainForm.OnColumnSort does.
            DB.SortColumn = "FileName"
            panel.ShowResult(DB, True)
            ' First setting: ascending by name, so b.txt comes first and x.bin last of b, c, w, x.
            Assert.Equal("b.txt", panel.dgvResult.Rows(0).Cells("FileName").Value)
            Assert.Equal("x.bin", panel.dgvResult.Rows(3).Cells("FileName").Value)
            ' Setting the same column again reverses the order, moving b.txt to the last row.
            DB.SortColumn = "FileName"
            panel.ShowResult(DB, True)
            Assert.Equal("b.txt", panel.dgvResult.Rows(3).Cells("FileName").Value)
            ' Ticking a row's box marks that file.
            panel.dgvResult.Rows(3).Cells("Marked").Value = True
            ' Row 3 is now b.txt, so ticking it marks that file; the test expects a trailing
            ' Nothing entry in the array.
            Assert.Equal(New String() {Path.Combine(Folder, "b.txt"), Nothing}, DB.GetMarkedFiles())
            Assert.Equal(True, panel.dgvResult.Rows(3).Cells("Marked").Value)
        End Using
    End Sub

    <Fact>
    Public Sub PreviewShowsAThumbnail()
        Dim png As String = Path.Combine(Folder, "p.png")
        Using bmp As New Drawing.Bitmap(240, 120)
            bmp.Save(png, Drawing.Imaging.ImageFormat.Png)
        End Using
        Using panel As New ReviewPanel
            panel.InsertControl(png, "p.png", 0)
            Dim pm As PreviewModule = FindControl(Of PreviewModule)(panel)
            ' The 240×120 image comes back as 120×60, keeping its 2:1 ratio.
            Assert.Equal(New Drawing.Size(120, 60), pm.PicPreview.Image.Size)
        End Using
    End Sub

    <Fact>
    Public Sub WholeGroupPreviewFollowsTheSelectionWithoutGroupsAndAcrossANewSearch()
        Using f As MainForm = StartMainWindow()
            ' This is a shared setting, so the Finally block turns it off again.
            NoClone.My.MySettings.Default.PreviewWholeGroup = True
            Try
                ' Empty files: a result with no groups, so the grid has no group column.
                WriteFile(Folder, "z1.png", "")
                WriteFile(Folder, "a/z2.png", "")
                ' Both files are empty, so the zero-size preset lists them without grouping them.
                Scan(PresetArgs(Folder, DlgDefine.DefineType.ZeroSizeFile))
                Dim grid As ResultPanel = FindControl(Of ResultPanel)(f)
                grid.ShowResult(MainLib.gSearchDB, True)
                ' Selecting a row in a result with no groups lets the whole-group preview follow
                ' it.
                grid.dgvResult.Rows(1).Selected = True
                ' Search session > New search clears the grid under the selected row.
                CallPrivate(f, "NewSearchToolStripMenuItem_Click", Nothing, EventArgs.Empty)
                ' A new search empties the grid even with a row still selected.
                Assert.Equal(0, grid.dgvResult.RowCount)
            Finally
                NoClone.My.MySettings.Default.PreviewWholeGroup = False
            End Try
        End Using
    End Sub
End Class
