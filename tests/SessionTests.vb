''' <summary>Search sessions (save, new search, load) and the statistics, through MainForm.</summary>
Public Class SessionTests

    <Fact>
    Public Sub SavedSessionLoadsBackWithItsPathsCriteriaAndResult()
        Dim folder As String = NewFolder()
        WriteFile(folder, "a.txt", "same")
        WriteFile(folder, "b.txt", "same")
        Dim session As String = Path.Combine(folder, "session.mdb")
        Using f As MainForm = StartMainWindow()
            Dim args As SearchEngine.SearchArgs = ArgsFor(folder)
            args.SameFileName = False
            Scan(args)
            ' Search session > Save, with the file already chosen.
            SetPrivate(f, "SavePath", session)
            CallPrivate(f, "SaveSearchSessionToolStripMenuItem_Click", Nothing, EventArgs.Empty)
            ' Search session > New search empties the working database.
            CallPrivate(f, "NewSession")
            Assert.Equal(0L, MainLib.gSearchDB.GetNumberOfFiles())
            ' Search session > Load search session.
            CallPrivate(f, "LoadSession", session, False)
            Assert.Equal(1L, MainLib.gSearchDB.GetDupeGroupCount())
            Assert.Equal(folder & "\*.*", MainLib.gSearchDB.SrchArg.PathList(0).Path)
            Dim grid As ResultPanel = FindControl(Of ResultPanel)(f)
            Assert.Equal(2, grid.dgvResult.RowCount)
            Dim panel As SearchPanel = FindControl(Of SearchPanel)(f)
            Assert.Equal(folder & "\*.*", panel.lstTarget.Items(0).Text)
            f.Close()
        End Using
    End Sub
    <Fact>
    Public Sub StatisticsDialogShowsTheMarksJustMade()
        Dim folder As String = NewFolder()
        WriteFile(folder, "a.txt", "same")
        WriteFile(folder, "b.txt", "same")
        Dim db As SearchDB = NewDatabase()
        Scan(ArgsFor(folder))
        Dim before As Integer = MarksInDialog()
        db.Mark(True, SearchDB.enumMarkDate.Unspecified, SearchDB.enumMarkFileNameLength.Unspecified, SearchDB.enumMarkSize.Unspecified, False, "a*", False)
        Assert.Equal(before + 1, MarksInDialog())
    End Sub

    ''' <summary>The total of marked files that Search session > Statistics shows.</summary>
    Private Function MarksInDialog() As Integer
        Using d As New DlgStat
            d.Show()
            Dim list As ListView = FindControl(Of ListView)(d)
            Return CInt(list.Items(4).SubItems(1).Text)
        End Using
    End Function

    <Fact>
    Public Sub FailedFileActionIsLoggedAndCounted()
        Dim folder As String = NewFolder()
        WriteFile(folder, "a.txt", "same")
        WriteFile(folder, "b.txt", "same")
        Dim db As SearchDB = NewDatabase()
        Scan(ArgsFor(folder))
        db.MarkAllExceptOne()
        ' Copying into a "folder" that is a file fails for the marked file.
        Dim notAFolder As String = WriteFile(folder, "not a folder", "")
        AppLogHelper.LogFileActionStart()
        Call New FileAction(db).CopyFiles(notAFolder, False, New ComponentModel.BackgroundWorker With {.WorkerReportsProgress = True})
        Assert.Equal(1, AppLogHelper.GetNumOfError())
        Assert.Contains(notAFolder, File.ReadAllText(AppLogHelper.LogFile))
    End Sub

    <Fact>
    Public Sub AFileScanAfterAnEmailRunIsReportedAndCountedOnce()
        Dim folder As String = NewFolder()
        WriteFile(folder, "a.txt", "same")
        WriteFile(folder, "b.txt", "same")
        Dim before, after, removed, quota As Integer
        Dim size, removedSize As Long
        StatHelper.GetAccumStat(before, size, removed, removedSize, quota)
        ' The last run searched e-mails: its criteria are left in the working database, while
        ' the window opens on a file preset.
        Dim last As SearchDB = NewDatabase()
        last.SrchArg.mEmailArg.Valid = True
        last.SaveCriteria(last.SrchArg)
        Using f As MainForm = StartMainWindow()
            NoClone.My.MySettings.Default.ShowReports = True
            Try
                ' Search session > Search on the folder in the path box; the report follows the
                ' result's counts line.
                FindControl(Of SearchPanel)(f).txtPath.Text = folder
                Dim report As Form = AnswerDialog(DialogResult.OK, Sub() SearchFromTheMenu(f))
                Assert.IsType(Of DlgDupeReport)(report)
                ' The report panel gives this search's error count.
                Assert.EndsWith(String.Format(NoClone.My.Resources.DialogMessage.RP_MainReport5, 0), FindControl(Of ReportPanel)(f).lblReport.Text)
            Finally
                NoClone.My.MySettings.Default.ShowReports = False
            End Try
        End Using
        StatHelper.GetAccumStat(after, size, removed, removedSize, quota)
        Assert.Equal(before + 2, after)
    End Sub
End Class
