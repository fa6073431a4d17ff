''' <summary>
''' Duplicate e-mails in the stand-in Outlook store (a folder tree of .eml files), the mail
''' marker and the mail actions, through the program's classes.
''' </summary>
Public Class MailTests
    Implements IDisposable

    Private ReadOnly Store As String = NewFolder()
    Private ReadOnly SavedStore As String = Environment.GetEnvironmentVariable("NOCLONE_MAIL_STORE")
    Private ReadOnly DB As SearchDB = NewDatabase()

    Private Sub WriteMail(ByVal folder As String, ByVal name As String, ByVal from As String, ByVal subject As String, ByVal received As String, ByVal body As String)
        WriteFile(Store, "Personal Folders/" & folder & "/" & name & ".eml",
                  "From: " & from & vbCrLf & "To: me@home.example" & vbCrLf & "Subject: " & subject & vbCrLf & "Date: " & received & vbCrLf & vbCrLf & body)
    End Sub

    Public Sub New()
        Environment.SetEnvironmentVariable("NOCLONE_MAIL_STORE", Store)
        WriteMail("Inbox", "m1", "ann@mail.example", "Meeting", "Mon, 2 Mar 2026 10:00:00 +0000", "See you at ten.")
        WriteMail("Archive", "m2", "ann@mail.example", "Meeting", "Tue, 3 Mar 2026 10:00:00 +0000", "See you at ten.")
        WriteMail("Inbox", "m3", "bob@mail.example", "Meeting", "Wed, 4 Mar 2026 10:00:00 +0000", "Another meeting, other text.")
        WriteMail("Inbox", "m4", "bob@mail.example", "Lunch", "Thu, 5 Mar 2026 10:00:00 +0000", "Lunch at one?")
        WriteMail("Inbox", "m5", "cat@mail.example", "Lunch?", "Thu, 5 Mar 2026 11:00:00 +0000", "Lunch at one?")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.SetEnvironmentVariable("NOCLONE_MAIL_STORE", SavedStore)
    End Sub

    ''' <summary>Searches the whole store for mails with the same subject (and body).</summary>
    Private Sub ScanMail()
        Dim ol As New OLHelper
        Dim args As New SearchEngine.SearchArgs
        Dim p As New SearchEngine.SearchPath
        p.Path = "\\Personal Folders"
        p.EntryId = ol.GetFoldersEntryID(p.Path, ol.OLNS.Folders)
        p.SourceType = SearchEngine.enumSourceType.Emails
        p.Subfolder = True
        p.SearchMaster = True
        args.PathList = New SearchEngine.SearchPath() {p}
        args.ExclFolders = New String() {}
        args.mEmailArg.Valid = True
        args.mEmailArg.SameTitle = True
        DB.SrchArg = args
        Scan(args)
    End Sub

    ''' <summary>The mail groups of the result as "folder:sender" lists.</summary>
    Private Function MailGroups(ByVal db As SearchDB) As List(Of String)
        Dim byGroup As New SortedDictionary(Of Integer, List(Of String))
        For Each row As DataRow In db.GetUIResult(0, 100).Rows
            Dim g As Integer = CInt(row("DupeMailID"))
            If Not byGroup.ContainsKey(g) Then byGroup(g) = New List(Of String)
            byGroup(g).Add(CStr(row("MailFolder")) & ":" & CStr(row("FromAddr")))
        Next
        Dim r As New List(Of String)
        For Each l As List(Of String) In byGroup.Values
            l.Sort()
            r.Add(String.Join(",", l))
        Next
        r.Sort()
        Return r
    End Function

    <Fact>
    Public Sub EmailSearchFromTheSearchPanelFindsTheDuplicateMails()
        Using f As MainForm = StartMainWindow()
            Dim panel As SearchPanel = FindControl(Of SearchPanel)(f)
            ' Look for: duplicate e-mails, with no field ticked, so the bodies alone decide; the
            ' folder typed in the path box.
            panel.LstPredefined.SelectedIndex = 8
            panel.txtPath.Text = "\\Personal Folders"
            SearchFromTheMenu(f)
            Assert.Equal(New List(Of String) From {
                             "\\Personal Folders\Archive:ann@mail.example,\\Personal Folders\Inbox:ann@mail.example",
                             "\\Personal Folders\Inbox:bob@mail.example,\\Personal Folders\Inbox:cat@mail.example"}, MailGroups(MainLib.gSearchDB))
        End Using
    End Sub

    <Fact>
    Public Sub BodySizeTickedInTheDefinitionIsKept()
        ' Define what a duplicate is... (e-mail): Body size, OK.
        Using d As New DlgEmailDefine
            d.chkBodySize.Checked = True
            CallPrivate(d, "OK_Button_Click", Nothing, EventArgs.Empty)
        End Using
        ' The search and a saved session take it, and the dialog shows it when opened again.
        Dim stored As New SearchEngine.SearchArgs
        DB.GetCriteria(stored)
        Assert.True(stored.mEmailArg.SameBodySize)
        Using d As New DlgEmailDefine
            Assert.True(d.chkBodySize.Checked)
        End Using
    End Sub

    Private Function MarkedMails() As List(Of String)
        Dim r As New List(Of String)
        For Each row As DataRow In DB.GetAllMarkedMails().Rows
            r.Add(CStr(row("FromAddr")) & " " & CDate(row("ReceivedDate")).Day)
        Next
        r.Sort()
        Return r
    End Function

    <Fact>
    Public Sub MailMarkerMarksOnlyMailsOfDuplicateGroups()
        ScanMail()
        DB.MarkMail(New MarkMailArg With {.Older = True, .FolderID = "", .Sender = ""})
        Assert.Equal(New List(Of String) From {"ann@mail.example 2"}, MarkedMails())
        DB.ClearMarks()
        ' The Inbox also holds bob's mails, which are in no group.
        Dim ol As New OLHelper
        DB.MarkMail(New MarkMailArg With {.FolderID = ol.GetFoldersEntryID("\\Personal Folders\Inbox", ol.OLNS.Folders), .Sender = ""})
        Assert.Equal(New List(Of String) From {"ann@mail.example 2"}, MarkedMails())
        DB.ClearMarks()
        DB.MarkMail(New MarkMailArg With {.FolderID = "", .Sender = "bob*"})
        Assert.Empty(MarkedMails())
        ' Mark > Mail marker: Browse picked the Inbox, then the Archive typed in its place; Mark.
        Using m As New MailMarkerForm
            m.TxtFolder.Text = "\\Personal Folders\Inbox"
            SetPrivate(m, "mFolderEntryID", ol.GetFoldersEntryID("\\Personal Folders\Inbox", ol.OLNS.Folders))
            m.TxtFolder.Text = "\\Personal Folders\Archive"
            CallPrivate(m, "DoMailMark")
        End Using
        Assert.Equal(New List(Of String) From {"ann@mail.example 3"}, MarkedMails())
    End Sub

    <Fact>
    Public Sub DeleteMoveAndPermanentDeleteChangeTheStore()
        ScanMail()
        Dim ol As New OLHelper
        Dim ids As New List(Of String)
        For Each row As DataRow In DB.GetUIResult(0, 100).Rows
            ids.Add(CStr(row("EntryID")))
        Next
        ol.DeleteMail(ids(0))
        Assert.Equal(1, Directory.GetFiles(Path.Combine(Store, "Personal Folders", "Deleted Items")).Length)
        ol.MoveMail(ids(1), ol.GetFoldersEntryID("\\Personal Folders\Inbox", ol.OLNS.Folders))
        Assert.Equal(4, Directory.GetFiles(Path.Combine(Store, "Personal Folders", "Inbox")).Length)
        Dim moved As String = ol.GetFoldersEntryID("\\Personal Folders\Deleted Items", ol.OLNS.Folders)
        For Each mail As Outlook.MailItem In ol.EntryID2MAPIFolder(moved).Items
            ol.PermDeleteMail(mail.EntryID)
        Next
        Assert.Empty(Directory.GetFiles(Path.Combine(Store, "Personal Folders", "Deleted Items")))
    End Sub

    <Fact>
    Public Sub MovedMailsLeaveTheResultAsDeletedOnesDo()
        Using f As MainForm = StartMainWindow()
            Dim grid As ResultPanel = FindControl(Of ResultPanel)(f)
            ScanMail()
            grid.ShowResult(MainLib.gSearchDB, True)
            Assert.Equal(2, grid.dgvResult.RowCount)
            DB.MarkMail(New MarkMailArg With {.Older = True, .FolderID = "", .Sender = ""})
            ' Action > Move...: Browse picked the Inbox, then another folder typed in its place,
            ' OK.
            AnswerDialog(DialogResult.OK, Sub() CallPrivate(f, "MoveToolStripMenuItem_Click", Nothing, EventArgs.Empty),
                         Sub(d)
                             Dim action As MailActionForm = CType(d, MailActionForm)
                             Dim ol As New OLHelper
                             action.TxtPath.Text = "\\Personal Folders\Inbox"
                             SetPrivate(action, "MoveEntryID", ol.GetFoldersEntryID("\\Personal Folders\Inbox", ol.OLNS.Folders))
                             action.TxtPath.Text = "\\Personal Folders\Archive"
                             ' OK twice: the second press, while the first one's work runs, starts nothing.
                             CallPrivate(action, "BtnOK_Click", Nothing, EventArgs.Empty)
                             CallPrivate(action, "BtnOK_Click", Nothing, EventArgs.Empty)
                             PumpWhile(Function() action.BGWMailAction.IsBusy)
                         End Sub)
            Assert.Equal(2, Directory.GetFiles(Path.Combine(Store, "Personal Folders", "Archive")).Length)
            ' The group's other mail is left alone, so the group leaves the grid.
            Assert.Equal(0, grid.dgvResult.RowCount)
        End Using
    End Sub

    <Fact>
    Public Sub AMailGoneSinceTheScanStopsTheActionWithItsError()
        ScanMail()
        DB.MarkMail(New MarkMailArg With {.Older = True, .FolderID = "", .Sender = ""})
        File.Delete(Path.Combine(Store, "Personal Folders", "Inbox", "m1.eml"))
        ' Action > Save space: Deleted Items, OK. The error is shown, and the dialog stays open.
        Using action As New MailActionForm
            action.Show()
            AnswerDialog(DialogResult.OK, Sub()
                                              CallPrivate(action, "BtnOK_Click", Nothing, EventArgs.Empty)
                                              PumpWhile(Function() action.BGWMailAction.IsBusy)
                                          End Sub)
            Assert.Equal(DialogResult.None, action.DialogResult)
        End Using
    End Sub

    <Fact>
    Public Sub SavedMailSessionLoadsAfterAFileResultAndSearchesAgain()
        Dim session As String = Path.Combine(NewFolder(), "mail.mdb")
        Using f As MainForm = StartMainWindow()
            ' A mail search and Search session > Save as, then a file search, each result shown.
            Dim grid As ResultPanel = FindControl(Of ResultPanel)(f)
            ScanMail()
            grid.ShowResult(MainLib.gSearchDB, True)
            SetPrivate(f, "SavePath", session)
            CallPrivate(f, "SaveSearchSessionToolStripMenuItem_Click", Nothing, EventArgs.Empty)
            Dim folder As String = NewFolder()
            WriteFile(folder, "a.txt", "same")
            WriteFile(folder, "b.txt", "same")
            Scan(ArgsFor(folder))
            grid.ShowResult(MainLib.gSearchDB, True)
            ' Search session > Load search session: the mail result, with no error shown.
            Assert.Empty(AnswerDialogs({}, Nothing, Sub() CallPrivate(f, "LoadSession", session, False)))
            Assert.Equal(2, grid.dgvResult.RowCount)
            Assert.Equal("ann@mail.example", grid.dgvResult.Rows(0).Cells("FromAddr").Value)
            ' Back, and Search again: the loaded target is a mail folder searched with its
            ' sub-folders.
            CallPrivate(f, "OnBack", Nothing, EventArgs.Empty)
            SearchFromTheMenu(f)
            Assert.Equal(2, grid.dgvResult.RowCount)
        End Using
    End Sub

    <Fact>
    Public Sub EachMailFolderAddedKeepsItsOwnEntryID()
        Using f As MainForm = StartMainWindow()
            Dim panel As SearchPanel = FindControl(Of SearchPanel)(f)
            panel.LstPredefined.SelectedIndex = 8
            ' Browse, the Inbox picked, Add; then another folder typed, Add.
            AnswerDialog(DialogResult.OK, Sub() CallPrivate(panel, "cmdBrowseFolder_Click", Nothing, EventArgs.Empty),
                         Sub(d)
                             Dim tree As TreeView = FindControl(Of TreeView)(d)
                             tree.SelectedNode = tree.Nodes(0).Nodes.Cast(Of TreeNode).Single(Function(n) n.Text = "Inbox")
                         End Sub)
            TargetButton(panel, "Add").PerformClick()
            panel.txtPath.Text = "\\Personal Folders\Archive"
            TargetButton(panel, "Add").PerformClick()
            Dim ol As New OLHelper
            Assert.Equal(ol.GetFoldersEntryID("\\Personal Folders\Inbox", ol.OLNS.Folders), panel.lstTarget.Items(0).Tag)
            Assert.Equal(ol.GetFoldersEntryID("\\Personal Folders\Archive", ol.OLNS.Folders), panel.lstTarget.Items(1).Tag)
        End Using
    End Sub

    <Fact>
    Public Sub AMailScanThatFailsCountsAnError()
        Using f As MainForm = StartMainWindow()
            Dim panel As SearchPanel = FindControl(Of SearchPanel)(f)
            panel.LstPredefined.SelectedIndex = 8
            ' "Search targets" > Add a folder, which is then removed from the store, and Search.
            panel.txtPath.Text = "\\Personal Folders\Archive"
            TargetButton(panel, "Add").PerformClick()
            Directory.Delete(Path.Combine(Store, "Personal Folders", "Archive"), True)
            SearchFromTheMenu(f)
            Assert.Equal(1, AppLogHelper.GetNumOfError())
        End Using
    End Sub
End Class
