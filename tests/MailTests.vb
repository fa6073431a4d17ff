''' <summary>
''' Duplicate e-mails in the stand-in Outlook store (a folder tree of .eml files), the mail
''' marker and the mail actions, through the program's classes.
''' </summary>
Public Class MailTests

    Private ReadOnly Store As String = NewFolder()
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
    End Sub

    ''' <summary>Searches the whole store with the e-mail criteria given, as the e-mail preset does.</summary>
    Private Sub ScanMail(ByVal sameBody As Boolean)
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
        args.mEmailArg.SameMailBody = sameBody
        DB.SrchArg = args
        Scan(args)
    End Sub

    Private Function MailGroups() As List(Of String)
        Dim byGroup As New SortedDictionary(Of Integer, List(Of String))
        For Each row As DataRow In DB.GetUIResult(0, 100).Rows
            Dim g As Integer = CInt(row("DupeMailID"))
            If Not byGroup.ContainsKey(g) Then byGroup(g) = New List(Of String)
            byGroup(g).Add(CStr(row("MailFolder")) & ":" & CStr(row("FromAddr")))
        Next
        Dim r As New List(Of String)
        For Each l As List(Of String) In byGroup.Values
            l.Sort()
            r.Add(String.Join(",", l))
        Next
        Return r
    End Function

    <Fact>
    Public Sub SameSubjectAndBodyAreDuplicates()
        Assert.True(OLHelper.IsOLAvailable())
        ScanMail(True)
        Assert.Equal(New List(Of String) From {"\\Personal Folders\Archive:ann@mail.example,\\Personal Folders\Inbox:ann@mail.example"}, MailGroups())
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
    Public Sub MailMarkerMarksOlderInAFolderAndBySender()
        ScanMail(False)
        ' Bodies are always compared, so the other "Meeting" mail is in no group.
        Assert.Equal(1, MailGroups().Count)
        DB.MarkMail(New MarkMailArg With {.Older = True, .FolderID = "", .Sender = ""})
        Assert.Equal(New List(Of String) From {"ann@mail.example 2"}, MarkedMails())
        DB.ClearMarks()
        Dim ol As New OLHelper
        DB.MarkMail(New MarkMailArg With {.FolderID = ol.GetFoldersEntryID("\\Personal Folders\Archive", ol.OLNS.Folders), .Sender = ""})
        Assert.Equal(New List(Of String) From {"ann@mail.example 3"}, MarkedMails())
        DB.ClearMarks()
        DB.MarkMail(New MarkMailArg With {.FolderID = "", .Sender = "bob*"})
        Assert.Equal(New List(Of String) From {"bob@mail.example 4", "bob@mail.example 5"}, MarkedMails())
    End Sub

    <Fact>
    Public Sub DeleteMoveAndPermanentDeleteChangeTheStore()
        ScanMail(True)
        Dim ol As New OLHelper
        Dim ids As New List(Of String)
        For Each row As DataRow In DB.GetUIResult(0, 100).Rows
            ids.Add(CStr(row("EntryID")))
        Next
        ol.DeleteMail(ids(0))
        Assert.Equal(1, Directory.GetFiles(Path.Combine(Store, "Personal Folders", "Deleted Items")).Length)
        ol.MoveMail(ids(1), ol.GetFoldersEntryID("\\Personal Folders\Inbox", ol.OLNS.Folders))
        Assert.Equal(3, Directory.GetFiles(Path.Combine(Store, "Personal Folders", "Inbox")).Length)
        Dim moved As String = ol.GetFoldersEntryID("\\Personal Folders\Deleted Items", ol.OLNS.Folders)
        For Each mail As Outlook.MailItem In ol.EntryID2MAPIFolder(moved).Items
            ol.PermDeleteMail(mail.EntryID)
        Next
        Assert.Empty(Directory.GetFiles(Path.Combine(Store, "Personal Folders", "Deleted Items")))
        ' The rows of deleted mails leave the result, as MailActionForm has it.
        DB.RemoveNonExistMail(New String() {"'" & ids(0) & "'"})
        Assert.Empty(MailGroups())
    End Sub
End Class
