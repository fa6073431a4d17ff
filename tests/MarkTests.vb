''' <summary>The Smart Marker's rules and the Mark menu, through SearchDB on a scanned folder.</summary>
Public Class MarkTests

    ''' <summary>
    ''' A fresh folder and database back each test; every test below reads the groups that the
    ''' constructor's scan of this folder leaves in DB.
    ''' </summary>
    Private ReadOnly Folder As String = NewFolder()
    Private ReadOnly DB As SearchDB = NewDatabase()

    ''' <summary>
    ''' Two groups: x.txt (old, newer, newest copies) and y.txt (old and new copies); q_1.txt is in
    ''' no group.
    ''' </summary>
    Public Sub New()
        ' Each spec's third field is a day offset from this date. So the x copies are dated Jan 1
        ' (x.txt), Jan 6 (long name x.txt) and Jan 10 (a/x.txt), the y copies Jan 4 (y.txt) and
        ' Jan 2 (b/y.txt), and q_1.txt Jan 3.
        Dim Day As New Date(2024, 1, 1)
        ' Fields are relative path, content and day offset; equal content makes a group, and "q"
        ' appears once, so q_1.txt stays out of every group.
        For Each spec As String() In New String()() {
                New String() {"x.txt", "x", "0"}, New String() {"long name x.txt", "x", "5"}, New String() {"a/x.txt", "x", "9"},
                New String() {"y.txt", "yy", "3"}, New String() {"b/y.txt", "yy", "1"}, New String() {"q_1.txt", "q", "2"}}
            ' WriteFile's returned path gets its date before the scan below, so the scan sees
            ' these dates.
            File.SetLastWriteTime(WriteFile(Folder, spec(0), spec(1)), Day.AddDays(CInt(spec(2))))
        Next
        Scan(ArgsFor(Folder))
    End Sub

    ''' <summary>Names of the marked files, sorted, as "folder/name" relative to the scanned folder.</summary>
    Private Function Marked() As List(Of String)
        Dim r As New List(Of String)
        For Each f As String In DB.GetMarkedFiles()
            ' Nothing entries in the returned array are skipped; the folder prefix and its
            ' separator are cut off.
            If f IsNot Nothing Then r.Add(f.Substring(Folder.Length + 1).Replace("\", "/"))
        Next
        r.Sort()
        Return r
    End Function

    <Fact>
    Public Sub MarkNewerLeavesTheOldestOfEachGroup()
        ' With Newer, each group keeps its oldest file. x.txt (day 0) and b/y.txt (day 1) stay
        ' unmarked, and the three later copies are marked.
        DB.Mark(True, SearchDB.enumMarkDate.Newer, SearchDB.enumMarkFileNameLength.Unspecified, SearchDB.enumMarkSize.Unspecified, False, "", False)
        Assert.Equal(New List(Of String) From {"a/x.txt", "long name x.txt", "y.txt"}, Marked())
        Assert.False(DB.ExistAllMarkedGroup())
    End Sub

    <Fact>
    Public Sub MarkOlderAndLongerNamesCombine()
        ' Only files that meet both rules are marked. long name x.txt is older than a/x.txt and
        ' has its group's longest name. Both y copies are named y.txt, so neither name is longer.
        DB.Mark(True, SearchDB.enumMarkDate.Older, SearchDB.enumMarkFileNameLength.Longer, SearchDB.enumMarkSize.Unspecified, False, "", False)
        Assert.Equal(New List(Of String) From {"long name x.txt"}, Marked())
    End Sub

    <Fact>
    Public Sub NamePatternMarksMatchingFilesOnly()
        ' The patterns are separated by semicolons; q_1.txt matches "q_*" but belongs to no group,
        ' so it stays unmarked.
        DB.Mark(True, SearchDB.enumMarkDate.Unspecified, SearchDB.enumMarkFileNameLength.Unspecified, SearchDB.enumMarkSize.Unspecified, False, "long*;q_*", False)
        Assert.Equal(New List(Of String) From {"long name x.txt"}, Marked())
    End Sub

    <Fact>
    Public Sub AllExceptOneInvertAndClear()
        ' Five grouped files in two groups, with one kept per group, gives 3 marks; one inversion
        ' leaves 2.
        DB.MarkAllExceptOne()
        Assert.Equal(3L, DB.GetNumberOfMarkedFile())
        Assert.False(DB.ExistAllMarkedGroup())
        DB.InvertMarks()
        Assert.Equal(2L, DB.GetNumberOfMarkedFile())
        DB.InvertMarks()
        ' Two more inversions return to 2 marks, one in each group, so no group lacks a mark and
        ' the count stays 2.
        DB.InvertMarks()
        DB.MarkAllUnSelectedGroups()
        Assert.Equal(2L, DB.GetNumberOfMarkedFile())
        DB.ClearMarks()
        Assert.Equal(0L, DB.GetNumberOfMarkedFile())
    End Sub

    <Fact>
    Public Sub WholeGroupMarkedIsFoundAndRescued()
        Dim ids As New List(Of String)
        For Each row As DataRow In DB.GetUIResult(0, 100).Rows
            ' FileName holds the name without its folder, so both y.txt and b/y.txt match and the
            ' whole group gets marked.
            If CStr(row("FileName")) = "y.txt" Then ids.Add(CStr(row("FileID")))
        Next
        DB.MarkSelected(True, ids.ToArray())
        Assert.True(DB.ExistAllMarkedGroup())
        Assert.Equal(1, DB.AllMarkedGroup().Rows.Count)
        ' Rescuing leaves one file of the fully marked group unmarked, so 1 of its 2 marks
        ' remains.
        DB.RescueAllMarkedGroup()
        Assert.Equal(1L, DB.GetNumberOfMarkedFile())
        Assert.False(DB.ExistAllMarkedGroup())
    End Sub

    <Fact>
    Public Sub SmartMarkerMarksTheFilesOfTheTickedFolder()
        Using f As New SmartMarkerForm(DB)
            f.Show()
            ' The folder tree is filled by a background worker; Find would miss "a" before it
            ' finishes.
            PumpWhile(Function() f.BGWorkFillFolders.IsBusy)
            ' Advanced > Choose folders: tick "a", untick the safety box, then Mark. "Keep one
            ' file of each of those groups unmarked?" Yes, on the marking thread.
            f.TvwFolders.Nodes.Find("a", True).Single().Checked = True
            AnswerDialog(DialogResult.OK, Sub() f.chkIfAllMarked.Checked = False)
            CallPrivate(f, "cmdMark_Click", Nothing, EventArgs.Empty)
            ' The question is raised from the marking thread. Any open form needing Invoke is
            ' answered Yes on its own thread, and the loop runs until the mark worker stops;
            ' ToArray snapshots OpenForms while forms close.
            PumpWhile(Function()
                          For Each d As Form In Application.OpenForms.Cast(Of Form).ToArray()
                              If d.InvokeRequired AndAlso Not d.IsDisposed Then d.Invoke(Sub() d.DialogResult = DialogResult.Yes)
                          Next
                          Return f.BGWorkMark.IsBusy
                      End Function)
        End Using
        Assert.Equal(New List(Of String) From {"a/x.txt"}, Marked())
    End Sub
End Class
