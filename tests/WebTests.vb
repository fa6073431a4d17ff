''' <summary>The update check, the newsletter and tell-a-friend against the web service stand-in.</summary>
Public Class WebTests
    Implements IDisposable

    ''' <summary>
    ''' This is the folder the server gets as Data, where the tests find subscribers.txt and the
    ''' outbox mails. It is declared before Server, whose initializer reads it.
    ''' </summary>
    Private ReadOnly Data As String = NewFolder()
    Private ReadOnly Server As New NoCloneServer.Server With {.Port = 8741, .Latest = "4.1.00", .Data = Data}

    ''' <summary>
    ''' xUnit runs the constructor before each test and Dispose after it, so each test has its own
    ''' server on port 8741 and its own Data folder.
    ''' </summary>
    Public Sub New()
        Server.Start()
        UseServer(8741)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Server.Stop()
    End Sub

    ''' <summary>
    ''' Points both web service settings of the program at the local server on this port.
    ''' </summary>
    Private Sub UseServer(ByVal port As Integer)
        NoClone.My.MySettings.Default("NoClone4_NoCloneService_Service") = "http://127.0.0.1:" & port & "/Service.asmx"
        NoClone.My.MySettings.Default("NoClone4_com_beltarix_service_SpreadWebService") = "http://127.0.0.1:" & port & "/SpreadWebService"
    End Sub

    <Fact>
    Public Sub UpdateCheckOffersANewerVersionAndFailsQuietlyWithNoServer()
        Using f As New MainForm
            NoClone.My.MySettings.Default.LastCheckUpdate = New Date(2000, 1, 1)
            ' "A new version is available ... download it now?" No: asked again tomorrow.
            AnswerDialog(DialogResult.No, Sub() f.CheckUpdate(False))
            ' Only the date part is compared, so the time of day of the stored value does not
            ' matter.
            Assert.Equal(Now.AddDays(-13).Date, NoClone.My.MySettings.Default.LastCheckUpdate.Date)
            ' No server is started on 8749 here, so the check fails; the error count is read after
            ' LogSearchStart.
            UseServer(8749)
            AppLogHelper.LogSearchStart()
            ' With no answers, any dialog would get Cancel and still be returned, so an empty list
            ' shows that no dialog came.
            Assert.Empty(AnswerDialogs({}, Nothing, Sub() f.CheckUpdate(False)))
            Assert.Equal(1, AppLogHelper.GetNumOfError())
        End Using
    End Sub

    <Fact>
    Public Sub SubscribingRecordsAValidAddressOnly()
        Using box As New UCSubscritpionBox
            box.txtEmail.Text = "not an address"
            AnswerDialog(DialogResult.OK, Sub() CallPrivate(box, "btnSubscribe_Click", Nothing, EventArgs.Empty))
            ' The dialog for the bad address is answered, and the server writes no subscriber
            ' file.
            Assert.False(File.Exists(Path.Combine(Data, "subscribers.txt")))
            box.txtEmail.Text = "joe@mail.example"
            AnswerDialog(DialogResult.OK, Sub() CallPrivate(box, "btnSubscribe_Click", Nothing, EventArgs.Empty))
            Assert.StartsWith("joe@mail.example", File.ReadAllText(Path.Combine(Data, "subscribers.txt")))
            Assert.True(NoClone.My.MySettings.Default.SuccessSubcribe)
        End Using
    End Sub

    <Fact>
    Public Sub TellAFriendDeliversToTheOutboxAndRefusesMissingFields()
        Using d As New DlgTellFriend(3, "12 KB", "Scan for Duplicate files")
            d.TxtYourName.Text = "Ann"
            d.TXTYourEmail.Text = "ann@mail.example"
            d.TextFriendEmail.Text = "bob@mail.example"
            AnswerDialog(DialogResult.OK, Sub() CallPrivate(d, "Btn_Send_Click", Nothing, EventArgs.Empty))
            ' The friend's name is left empty; the dialog is answered and the outbox stays empty.
            Assert.Empty(Directory.GetFiles(Path.Combine(Data, "outbox")))
        End Using
        Using d As New DlgTellFriend(3, "12 KB", "Scan for Duplicate files")
            d.TxtYourName.Text = "Ann"
            d.TXTYourEmail.Text = "ann@mail.example"
            d.TxtFriendName.Text = "Bob"
            d.TextFriendEmail.Text = "bob@mail.example"
            AnswerDialog(DialogResult.OK, Sub() CallPrivate(d, "Btn_Send_Click", Nothing, EventArgs.Empty))
        End Using
        ' The first attempt delivered nothing, so the one file in the outbox is this mail, built
        ' from the dialog's count and size.
        Dim mail As String = File.ReadAllText(Directory.GetFiles(Path.Combine(Data, "outbox"))(0))
        Assert.Contains("To: Bob <bob@mail.example>", mail)
        Assert.Contains("Ann found 3 duplicate files (12 KB)", mail)
    End Sub
End Class
