''' <summary>Options, the quit confirmation and the warnings with "don't show again".</summary>
Public Class DialogTests

    <Fact>
    Public Sub OptionsTurnTheQuitConfirmationOn()
        Using f As MainForm = StartMainWindow()
            ' Search session > Options: tick "Ask for confirmation before quitting", OK.
            AnswerDialog(DialogResult.OK, Sub() CallPrivate(f, "OptionToolStripMenuItem_Click", Nothing, EventArgs.Empty),
                         Sub(d) FindControl(Of CheckBox)(d).Checked = True)
            Assert.True(NoClone.My.MySettings.Default.AskConfirmQuit)
            ' Search session > Quit, answered No: closing is cancelled.
            Dim closing As New FormClosingEventArgs(CloseReason.UserClosing, False)
            AnswerDialog(DialogResult.No, Sub() CallPrivate(f, "MainForm_FormClosing", f, closing))
            Assert.True(closing.Cancel)
            ' Yes with "Don't ask me again": the window closes and the option is off.
            closing = New FormClosingEventArgs(CloseReason.UserClosing, False)
            AnswerDialog(DialogResult.Yes, Sub() CallPrivate(f, "MainForm_FormClosing", f, closing),
                         Sub(d) FindControl(Of CheckBox)(d).Checked = True)
            Assert.False(closing.Cancel)
            Assert.False(NoClone.My.MySettings.Default.AskConfirmQuit)
        End Using
    End Sub

    <Fact>
    Public Sub DefinitionDialogKeepsItsSettingsAndCustomOpensWithThem()
        NewDatabase()
        MainLib.gHaveScanned = False
        ' Similar files, then Exact duplicate files, "Remember these settings", a similarity of
        ' 70, OK; first with the similarity box empty: the message, and the dialog stays.
        Using d As New DlgDefine(DlgDefine.DefineType.SimilarFiles, False)
            d.LstPredefined.SelectedIndex = DlgDefine.DefineType.ExactDupesFiles
            d.ChkRememberSetting.Checked = True
            d.TxtSim.Text = ""
            AnswerDialog(DialogResult.OK, Sub() CallPrivate(d, "OK_Button_Click", Nothing, EventArgs.Empty))
            Assert.Equal(DialogResult.None, d.DialogResult)
            d.TxtSim.Text = "70"
            CallPrivate(d, "OK_Button_Click", Nothing, EventArgs.Empty)
        End Using
        Assert.False(NoClone.My.MySettings.Default.SimilarContent)
        Assert.Equal(70, NoClone.My.MySettings.Default.Similarity)
        ' Custom opens with the remembered settings, not with the current search's.
        MainLib.gSearchDB.SrchArg.SameFileName = True
        Using d As New DlgDefine(DlgDefine.DefineType.Custom, False)
            CallPrivate(d, "DlgDefine_Load", Nothing, EventArgs.Empty)
            Assert.False(d.chkFilename.Checked)
        End Using
    End Sub

    <Fact>
    Public Sub SettingsLastFromOneRunToTheNext()
        NoClone.My.MySettings.Default.UserName = "Ann"
        ' What the program's shutdown runs (SaveMySettingsOnExit).
        CallPrivate(GetType(NoClone.My.MySettings), "AutoSaveSettings", Nothing, EventArgs.Empty)
        Dim nextRun As New NoClone.My.MySettings
        Assert.Equal("Ann", nextRun.UserName)
        ' Settings left at their defaults read back as those defaults.
        Assert.Equal("E", nextRun.Edition)
        Assert.Equal(NoClone.My.MySettings.Default.DBVersion, nextRun.DBVersion)
    End Sub

    <Fact>
    Public Sub LogAndLinksAreHandedToTheDesktopsOpener()
        ' xdg-open hands what no desktop program takes to BROWSER: here a script that notes it.
        Dim folder As String = NewFolder()
        Dim opened As String = Path.Combine(folder, "opened.txt")
        Dim browser As String = WriteFile(folder, "browser", "#!/bin/sh" & vbLf & "echo ""$1"" >> """ & opened & """" & vbLf)
        Mono.Unix.Native.Syscall.chmod(browser, Mono.Unix.Native.FilePermissions.ACCESSPERMS)
        Dim saved() As String = {Environment.GetEnvironmentVariable("BROWSER"), Environment.GetEnvironmentVariable("XDG_DATA_DIRS")}
        Environment.SetEnvironmentVariable("BROWSER", browser)
        Environment.SetEnvironmentVariable("XDG_DATA_DIRS", folder)
        Try
            ' Report panel > View log, and Buy Now > Buy online (which shows any failure).
            AppLogHelper.OpenLogFile()
            Assert.Empty(AnswerDialogs({}, Nothing, Sub() RegHelper.BuyOnline()))
            PumpWhile(Function() Not File.Exists(opened) OrElse File.ReadAllLines(opened).Length < 2)
        Finally
            Environment.SetEnvironmentVariable("BROWSER", saved(0))
            Environment.SetEnvironmentVariable("XDG_DATA_DIRS", saved(1))
        End Try
        Dim lines As String() = File.ReadAllLines(opened)
        Assert.Contains(AppLogHelper.LogFile, lines)
        Assert.Contains(lines, Function(l) l.EndsWith(NoClone.My.Resources.Resources.IDR_MY_BUY_URL))
    End Sub
End Class
