' Main window of a duplicate file and duplicate mail finder. It collects paths and options from
' the search panel, runs the scan on the MainBgWork background worker, then passes the shared
' database MainLib.gSearchDB to the result grid, the report panel, and the marking and action
' dialogs. A search runs OnSearch, then MainBgWork_DoWork (SearchSession.DoSearch), then
' MainBgWork_RunWorkerCompleted, which shows the result and swaps the search panel for the report
' panel. State is shared through MainLib globals (gSearchDB, gHaveScanned, gUIContext,
' gMainWindow), so the constructor must set them before any worker starts. Startup jobs (splash,
' registration, update check, subscription) run on their own background workers and reach the
' window only through gUIContext.Send or ReportProgress. Most menu handlers branch on whether the
' current search is a mail search (SrchArg.mEmailArg.Valid).
Imports System.Threading
Imports System.Management

Public Class MainForm

    ''' <summary>
    ''' Both panels are placed in pnlSearch and take turns in the same space. The search panel shows
    ''' while a search is set up and the report panel after a scan ends. NewSession, OnBack and
    ''' MainBgWork_RunWorkerCompleted swap their Visible flags.
    ''' </summary>
    Private mMainSearchPanel As New SearchPanel
    Private mReportPanel As New ReportPanel

    ''' <summary>
    ''' Criteria of the current search. OnSearch starts from gSearchDB.SrchArg, fills it from the
    ''' panels and dialogs, stores it with SaveCriteria and hands it to the worker. After the scan,
    ''' the report panel reads it again to describe the search.
    ''' </summary>
    Public MySearchArgs As SearchEngine.SearchArgs

    ''' <summary>
    ''' Target file for Save. Empty means the next Save must ask for a name first. LoadSession, Save
    ''' and Save As set it, and CheckArg clears it.
    ''' </summary>
    Dim SavePath As String
    ''' <summary>
    ''' Set in OnSearch just before the worker starts; RunWorkerCompleted subtracts it from Now to
    ''' report the elapsed time.
    ''' </summary>
    Dim SearchStart As Date
    Private ThumbnailSize As Integer = 168
    Public dlgFP As dlgFilterProgress
    Private Shared HaveScanned As Boolean
    ''' <summary>
    ''' Remember what was last right-clicked in the result grid: OnRightClick stores the folder and
    ''' file name, and OnMailRightClick stores the mail entry ID.
    ''' </summary>
    Private HiddenPath As String
    Private Hiddenfilename As String
    Private HiddenEntryID As String

    ''' <summary>
    ''' Windows API from sfc.dll that reports whether a file is covered by system file protection.
    ''' The first argument is an RPC handle, which its caller passes as 0.
    ''' </summary>
    Public Declare Function SfcIsFileProtected Lib "sfc.dll" (ByVal hRpc As Integer, ByVal ProtFileName As String) As Boolean

    Public Sub New()
        ' The UI culture must be set before InitializeComponent, because the localized resources
        ' for the form's controls are loaded under the culture current at that moment.
        Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo(My.Settings.Language)
        InitializeComponent()
        ' Other code reaches this window and its UI thread only through these globals, so they are
        ' set before InitControls and before Load starts any background worker.
        MainLib.gMainWindow = Me
        ' Captured on the thread that builds the form. BGWorkSplashScreen and CheckUpdate later
        ' use Send on it to run Show, Close and Refresh calls on that thread while they themselves
        ' run on worker threads.
        MainLib.gUIContext = SynchronizationContext.Current
        InitControls()
    End Sub

    ''' <summary>
    ''' Adds both side panels to pnlSearch and routes their events and the result and preview
    ''' panels' events to handlers here. Nothing is raised before this runs, so a handler added
    ''' elsewhere must also be added here.
    ''' </summary>
    Private Sub InitControls()

        '
        ' pnlSearch
        '
        Me.pnlSearch.Controls.Add(mMainSearchPanel)
        Me.pnlSearch.Controls.Add(mReportPanel)

        '
        ' mMainSearchPanel
        '
        AddHandler mMainSearchPanel.OnSearch, AddressOf OnSearch
        AddHandler mMainSearchPanel.OnCancel, AddressOf OnCancel
        AddHandler mMainSearchPanel.OnDefine, AddressOf OnDefine

        '
        ' mReportPanel
        '
        AddHandler mReportPanel.OnBack, AddressOf OnBack
        AddHandler mReportPanel.OnNewSearch, AddressOf OnNewSearch

        '
        ' pnlResult
        '
        AddHandler pnlResult.OnRightClick, AddressOf OnRightClick
        AddHandler pnlResult.OnMailRightClick, AddressOf OnMailRightClick
        AddHandler pnlResult.OnStatCounted, AddressOf OnStatCounted
        AddHandler pnlResult.OnOpen, AddressOf OnOpen
        AddHandler pnlResult.OnOpenMail, AddressOf OnOpenMail
        AddHandler pnlResult.onColumnSort, AddressOf OnColumnSort

        '
        ' pnlSearch
        '
        AddHandler mMainSearchPanel.OnPanelResize, AddressOf OnPanelResize
        AddHandler mReportPanel.OnPanelResize, AddressOf OnPanelResize
        AddHandler pnlPreview.OnPreviewResize, AddressOf OnPreviewResize

    End Sub

    ''' <summary>
    ''' Starts over without restarting: the search panel returns, the grid is cleared, and a fresh
    ''' database replaces gSearchDB, so any previous result and marks are dropped unless they were
    ''' saved first.
    ''' </summary>
    Private Sub NewSession()

        ' Cleared so that the first OnStatCounted after the next scan stores that scan's totals in
        ' the statistics again.
        MainLib.gHaveScanned = False

        mMainSearchPanel.Visible = True
        mReportPanel.Visible = False
        mMainSearchPanel.NewSession()
        pnlResult.NewResult()

        ' New database
        MainLib.gSearchDB = New SearchDB(True)
        ' The grid is refreshed against the new, empty database so no rows from the old session
        ' stay visible.
        pnlResult.RefreshResult(MainLib.gSearchDB, True, Nothing, False)

    End Sub

    ''' <summary>
    ''' Closing is guarded twice: while a scan runs, the user must confirm leaving it. Otherwise the
    ''' quit dialog appears only when the AskConfirmQuit setting is on, and a No answer from it
    ''' cancels closing.
    ''' </summary>
    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If MainBgWork.IsBusy Then
            ' A Yes here closes the form while MainBgWork is still busy; the worker is not asked
            ' to cancel first.
            If MsgBox(My.Resources.DialogMessage.MM_ScanningStillExit, MsgBoxStyle.Information + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                e.Cancel = False
            Else
                e.Cancel = True
            End If
        Else
            If My.Settings.AskConfirmQuit Then
                Dim dlgQuit As New QuitForm()
                If dlgQuit.ShowDialog = Windows.Forms.DialogResult.No Then
                    e.Cancel = True
                Else
                    e.Cancel = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Must be called from BGWorkerUpdate's DoWork. Progress value 1 is the signal
    ''' BGWorkerUpdate_ProgressChanged handles, and that handler updates the registration menus on
    ''' the UI thread.
    ''' </summary>
    Private Sub InitReg()
        BGWorkerUpdate.ReportProgress(1)
    End Sub

    ''' <summary>
    ''' Opens the working database in the user's application data folder if none exists. If it still
    ''' holds duplicate groups, it offers to restore that scan: the criteria go back into
    ''' MySearchArgs, the grid shows the groups, and gHaveScanned is set so the restored totals are
    ''' not stored as a new scan.
    ''' </summary>
    Private Sub InitDB()

        With My.Computer.FileSystem
            If MainLib.gSearchDB Is Nothing Then
                MainLib.gSearchDB = New SearchDB(.SpecialDirectories.CurrentUserApplicationData())
            End If

            If MainLib.gSearchDB.GetDupeGroupCount > 0 Then
                If MsgBox(My.Resources.DialogMessage.DB_LoadPreviousScan, MsgBoxStyle.Information + MsgBoxStyle.YesNo + MsgBoxStyle.MsgBoxSetForeground) = MsgBoxResult.Yes Then

                    ' Init data
                    MainLib.gSearchDB.GetCriteria(MySearchArgs)
                    pnlResult.ShowResult(MainLib.gSearchDB, True)
                    MainLib.gHaveScanned = True
                End If
            End If
        End With

    End Sub

    ''' <summary>
    ''' Checks for a newer version and offers the download. It runs on BGWorkerUpdate at startup
    ''' (AtStartup True) and on the UI thread from the menu. The wait dialog is always shown and
    ''' closed through gUIContext.Send. Every exit path closes it, including the Catch, which only
    ''' logs the error, so a failed check never stops startup.
    ''' </summary>
    Public Sub CheckUpdate(ByVal AtStartup As Boolean)
        Dim dlgUpdate As New DlgMarking(My.Resources.DialogMessage.DM_Updating, My.Resources.DialogMessage.DM_WaitWhileUpdate)
        Try
            Dim Version As System.Version
            Version = My.Application.Info.Version
            ' The build number is padded to two digits: version 4.2.7 becomes "4.2.07". The update
            ' service compares against this exact text.
            Dim CurrentVersion As String = String.Format("{0}.{1}.{2:00}", Version.Major, Version.Minor, Version.Build)
            Dim diff As TimeSpan
            diff = Now - My.Settings.LastCheckUpdate
            Dim Fortnight As New TimeSpan(14, 0, 0, 0)
            ' A manual check always goes ahead. At startup it runs only when more than 14 days
            ' have passed since LastCheckUpdate. For example, a check 10 days ago skips it, and
            ' one 15 days ago runs it.
            If diff > Fortnight Or Not AtStartup Then
                'did we recently check for an update - or was this call at startup
                ' The wait dialog shows and closes on the window's thread, as the splash does.
                gUIContext.Send(Sub(State) dlgUpdate.Show(), Nothing)
                gUIContext.Send(Sub(State) dlgUpdate.Refresh(), Nothing)
                ' With no network, the user may be reminded. Answering Yes keeps the reminder for
                ' later runs, and No turns RemindNoConn off so later checks return silently.
                If My.Computer.Network.IsAvailable = False Then
                    If My.Settings.RemindNoConn() Then
                        If OnUIThread(Function() MsgBox(My.Resources.DialogMessage.MF_NoNetwork, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, "NoClone 4 Auto Update")) = MsgBoxResult.Yes Then
                            My.Settings.RemindNoConn = True
                        Else
                            My.Settings.RemindNoConn = False
                        End If
                    End If
                    gUIContext.Send(Sub(State) dlgUpdate.Close(), Nothing)
                    Exit Sub
                End If
                Dim svc As New NoCloneService.Service
                ' A False answer from IsUpdates leads to the update offer, and True leads to the
                ' already-current branch. The detail text and the critical flag both come from the
                ' same service for the same version string.
                If svc.IsUpdates(CurrentVersion) = False Then
                    Dim msg As String
                    If svc.IsCriticalUpdate(CurrentVersion) = True Then
                        msg = String.Format(My.Resources.DialogMessage.VC_UpdateCritical, vbCrLf, svc.GetUpdateDetail(CurrentVersion))
                    Else
                        msg = String.Format(My.Resources.DialogMessage.VC_Update, vbCrLf, svc.GetUpdateDetail(CurrentVersion))
                    End If
                    gUIContext.Send(Sub(State) dlgUpdate.Close(), Nothing)
                    If OnUIThread(Function() MsgBox(msg, MsgBoxStyle.YesNo Or MsgBoxStyle.Information Or MsgBoxStyle.MsgBoxSetForeground)) = MsgBoxResult.Yes Then
                        ' Accepting records the check time, so the next startup check waits the
                        ' full 14 days.
                        My.Settings.LastCheckUpdate = Now
                        Dim Url As String
                        ' Edition "H" selects one of two download targets; any other edition value
                        ' gets the other.
                        Url = IIf(My.Settings.Edition = "H", "http://download.example/noclone-home.exe", "http://download.example/noclone-enterprise.exe")
                        System.Diagnostics.Process.Start(Url)
                        ' Closing still goes through MainForm_FormClosing, so a quit confirmation
                        ' can keep the application open. It runs on the window's own thread.
                        gUIContext.Send(Sub(State) Me.Close(), Nothing)
                        Exit Sub
                    Else
                        ' Declining backdates the check by 13 days. The 14-day test at startup
                        ' then passes again after about one more day, so the offer returns the
                        ' next day instead of in two weeks.
                        My.Settings.LastCheckUpdate = Now.AddDays(-13)
                        Exit Sub
                    End If
                Else
                    ' At startup an up-to-date result stays silent; only a manual check tells the
                    ' user.
                    If AtStartup = False Then
                        MsgBox(My.Resources.DialogMessage.VC_AlreadyUpdated, MsgBoxStyle.Information + MsgBoxStyle.MsgBoxSetForeground)
                    End If
                End If
                gUIContext.Send(Sub(State) dlgUpdate.Close(), Nothing)
            End If
        Catch ex As Exception
            gUIContext.Send(Sub(State) dlgUpdate.Close(), Nothing)
            AppLogHelper.LogException(ex, "")
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Reads the command line: argument 1 is a saved session file and argument 2 an optional source
    ''' switch. It returns 0 when no arguments were given and 1 otherwise, whether or not a session
    ''' was loaded.
    ''' </summary>
    Private Function CheckArg() As Integer

        SavePath = ""

        If System.Environment.GetCommandLineArgs.Length > 1 Then
            Dim DBPath As String
            'command line
            Dim SourceList As String
            DBPath = System.Environment.GetCommandLineArgs()(1)
            ' Missing arguments 2 or 3 raise an index exception that the empty Catch absorbs, so
            ' "app session.mdb" with no switch still loads the session.
            Try
                SourceList = System.Environment.GetCommandLineArgs()(2)
                ' /email selects the e-mail preset. /path selects entry 0 and takes the folder
                ' from the third argument, with its quotes stripped.
                If SourceList = "/email" Then
                    mMainSearchPanel.LstPredefined.SelectedIndex = DlgDefine.DefineType.Email
                End If
                If SourceList = "/path" Then
                    mMainSearchPanel.LstPredefined.SelectedIndex = 0
                    mMainSearchPanel.txtPath.Text = System.Environment.GetCommandLineArgs()(3).Replace("""", "")
                End If
            Catch ex As Exception

            End Try
            ' An empty or "null" first argument skips loading a session but keeps any source
            ' option. SavePath then stays empty, so the first Save asks for a file name; only a
            ' session that loads sets it (LoadSession).
            If DBPath <> "" And DBPath <> "null" Then
                LoadSession(DBPath, True)
            Else
                Return 1
            End If
            Return 1
        Else
            Return 0
        End If
    End Function
    ''' <summary>
    ''' Sends the stored subscription address once. It runs only when no earlier attempt succeeded,
    ''' an address is set and the network is up. A True reply sets SuccessSubcribe, so later
    ''' startups skip the call, while a False reply leaves it for the next startup.
    ''' </summary>
    Private Sub TrySubcribe()
        If My.Settings.SuccessSubcribe = False And My.Settings.SubcribeEmail <> "" Then
            If My.Computer.Network.IsAvailable = True Then
                Dim svc As New com.beltarix.service.SpreadWebService
                If svc.addSubscriberByEmail(My.Resources.Spread_LoginEmail, My.Resources.Spread_LoginPassword, My.Settings.SubcribeEmail, My.Resources.Spread_Subscription, com.beltarix.service.DoubleOptIn.On) = True Then
                    My.Settings.SuccessSubcribe = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the grid's context menu from copies of main-menu entries that share their texts and
    ''' Click handlers, so both menus do the same thing. Items are later addressed by position
    ''' (OnRightClick, OnMailRightClick), so the order of these Add calls matters.
    ''' </summary>
    Private Sub BuildCMSResult()
        TSMIPreviewWhole.Checked = My.Settings.PreviewWholeGroup
        CMSResult.Items.Add(New ToolStripMenuItem(Me.OpenToolStripMenuItem.Text, Nothing, AddressOf OpenToolStripMenuItem1_Click))
        CMSResult.Items.Add(New ToolStripMenuItem(Me.OpenWithdefaultEditorToolStripMenuItem.Text, Nothing, AddressOf OpenWithdefaultEditorToolStripMenuItem_Click))
        CMSResult.Items.Add(New ToolStripMenuItem(Me.OpenFolderToolStripMenuItem.Text, Nothing, AddressOf OpenFolderToolStripMenuItem1_Click))
        CMSResult.Items.Add(New ToolStripMenuItem(Me.FilePropertiesToolStripMenuItem.Text, Nothing, AddressOf FilePropertiesToolStripMenuItem_Click))
        CMSResult.Items.Add(New ToolStripSeparator)
        CMSResult.Items.Add(New ToolStripMenuItem(Me.SmartMarkerToolStripMenuItem.Text, Nothing, AddressOf SmartMarkerToolStripMenuItem_Click))
        CMSResult.Items(7).Enabled = Not My.Settings.IsFreeEdition
        CMSResult.Items.Add(New ToolStripMenuItem(Me.AllExceptOneToolStripMenuItem.Text, Nothing, AddressOf AllExceptOneToolStripMenuItem_Click))
        CMSResult.Items.Add(New ToolStripMenuItem(Me.ClearToolStripMenuItem.Text, Nothing, AddressOf ClearToolStripMenuItem_Click))

    End Sub
    ''' <summary>
    ''' Applies the free edition's limits at load: the preview and side panel are hidden, report
    ''' definition, copy and whole-group preview are disabled, and purchase entries read "Upgrade
    ''' Now". Later handlers also check IsFreeEdition on their own.
    ''' </summary>
    Private Sub FreeEditionConstraint()
        Me.Text &= " Free Edition"
        Me.pnlPreview.Visible = False
        Me.Panel1.Visible = False
        Me.StatusMsg.Text = My.Resources.DialogMessage.MM_FreeEditionRecom
        Me.DefinereportToolStripMenuItem.Enabled = False
        Me.CopyToolStripMenuItem.Enabled = False
        Me.TSMIPreviewWhole.Enabled = False
        Me.BuyNowToolStripMenuItem.Text = "Upgrade Now"
        Me.BuyNowToolStripMenuItem1.Text = "Upgrade Now"
        Me.TBtnVersion.Visible = True
    End Sub

    ''' <summary>
    ''' Startup order: free-edition limits, monthly statistics check, then the splash and update
    ''' workers start, and the context menu is built. Fresh search arguments come next, and then the
    ''' command line. The two workers run alongside the rest of Load and reach the UI only through
    ''' gUIContext.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If My.Settings.IsFreeEdition Then
            FreeEditionConstraint()
        End If

        StatHelper.CheckMonth()
        ' Both workers are started from the UI thread, so their ProgressChanged and
        ' RunWorkerCompleted events return to it.
        Me.BGWorkSplashScreen.RunWorkerAsync()
        Me.BGWorkerUpdate.RunWorkerAsync()
        BuildCMSResult()

        MainLib.gHaveScanned = False

        mMainSearchPanel.Dock = DockStyle.Fill
        mReportPanel.Dock = DockStyle.Fill
        mReportPanel.Visible = False

        MySearchArgs = New SearchEngine.SearchArgs
        ' The panel is reset before CheckArg, so command-line switches and a loaded session
        ' override its defaults rather than being overwritten.
        mMainSearchPanel.NewSession()

        'setup search session
        If CheckArg() = 0 Then
        End If

        ' The help file is expected beside the program, in the folder the path helper returns.
        Me.HlpMain.HelpNamespace = Compatibility.VB6.Support.GetPath & "\NoClone.chm"

        ' DoWork on the splash worker never reads CancellationPending, so the splash still keeps
        ' its fixed delay; Dispose releases the component without waiting for it.
        BGWorkSplashScreen.WorkerSupportsCancellation = True
        BGWorkSplashScreen.CancelAsync()
        BGWorkSplashScreen.Dispose()
    End Sub

#Region "Search Panel Events"

    ''' <summary>
    ''' Turns the two path lists and the define and exclusion dialogs into MySearchArgs, saves those
    ''' criteria in gSearchDB and starts MainBgWork. It returns early, with the Search button
    ''' restored, when no path is listed. Values the dialogs leave empty fall back to unlimited
    ''' sizes, default system-folder exclusions and the saved compare settings.
    ''' </summary>
    Private Sub OnSearch(ByVal sender As Object, ByVal e As EventArgs)

        ' Prepare the search session
        pnlResult.NewResult()
        ' The arguments object is the one held by gSearchDB. The old path array is cleared and
        ' detached from both references so the list built below replaces it completely.
        MySearchArgs = MainLib.gSearchDB.SrchArg
        If Not MySearchArgs.PathList Is Nothing Then
            System.Array.Clear(MySearchArgs.PathList, 0, MySearchArgs.PathList.Length)
        End If
        MySearchArgs.PathList = Nothing
        MainLib.gSearchDB.SrchArg.PathList = Nothing

        AppLogHelper.LogSearchStart()

        SearchStart = Now

        ' Source folders (lstPath) and target folders (lstTarget) share one array, with sources
        ' first.
        Dim PathCount As Integer = mMainSearchPanel.lstPath.Items.Count + _
                            mMainSearchPanel.lstTarget.Items.Count

        Dim i As Integer
        Dim PathIndex As Integer
        ' With both lists empty, PathCount is 0 and PathList(-1) gives a zero-length array. The Length check
        ' below handles that case by restoring the search buttons and leaving.
        Dim PathList(PathCount - 1) As SearchEngine.SearchPath

        ' Each list item's ImageIndex doubles as the source type. Mail sources carry their entry
        ' ID in Tag; file sources get "0". Subfolder is on when the second column shows the
        ' localized Yes text.
        For PathIndex = 0 To mMainSearchPanel.lstPath.Items.Count - 1
            PathList(PathIndex).Path = mMainSearchPanel.lstPath.Items(PathIndex).Text
            PathList(PathIndex).SourceType = mMainSearchPanel.lstPath.Items(PathIndex).ImageIndex
            If PathList(PathIndex).SourceType = SearchEngine.enumSourceType.Emails Then
                PathList(PathIndex).EntryId = CType(mMainSearchPanel.lstPath.Items(PathIndex).Tag, String)
            Else
                PathList(PathIndex).EntryId = "0"
            End If
            PathList(PathIndex).Subfolder = (mMainSearchPanel.lstPath.Items(PathIndex).SubItems(1).Text = My.Resources.DialogMessage.Common_Yes)
            ' Sources count as masters only when no targets are listed, while targets are always
            ' masters. With targets present, sources are therefore marked as non-master.
            PathList(PathIndex).SearchMaster = (mMainSearchPanel.lstTarget.Items.Count = 0)
        Next
        ' After the first loop, PathIndex equals the lstPath count (0 when that list is empty), so
        ' target entries fill the remaining slots. Example: 2 paths and 3 targets give PathCount = 5. The
        ' paths go into PathList(0..1), and the targets go into PathList(2..4), read from lstTarget item i -
        ' 2.
        For i = PathIndex To PathCount - 1
            PathList(i).Path = mMainSearchPanel.lstTarget.Items(i - PathIndex).Text
            PathList(i).SourceType = mMainSearchPanel.lstTarget.Items(i - PathIndex).ImageIndex
            If PathList(i).SourceType = SearchEngine.enumSourceType.Emails Then
                PathList(i).EntryId = CType(mMainSearchPanel.lstTarget.Items(i - PathIndex).Tag, String)

            Else
                PathList(i).EntryId = "0"
                PathList(i).Subfolder = (mMainSearchPanel.lstTarget.Items(i - PathIndex).SubItems(1).Text = My.Resources.DialogMessage.Common_Yes)
            End If
            PathList(i).Subfolder = (mMainSearchPanel.lstTarget.Items(i - PathIndex).SubItems(1).Text = My.Resources.DialogMessage.Common_Yes)
            PathList(i).SearchMaster = True
        Next

        If PathList.Length = 0 Then
            mMainSearchPanel.BtnSearch.Visible = True
            mMainSearchPanel.BtnCancel.Visible = False
            mMainSearchPanel.BtnSearch.Enabled = True
            Exit Sub
        End If

        ' Fetch the defined searching options
        MySearchArgs.PathList = PathList
        MySearchArgs.PostScan = False

        ' Empty size boxes mean no limit: minimum -1 and maximum Int32.MaxValue. Other text is
        ' converted to the numeric fields implicitly, so these boxes are expected to hold numbers.
        With mMainSearchPanel.mdlgDefine
            If Not mMainSearchPanel.mdlgDefine Is Nothing Then
                If .txtMinSz.Text = "" Then
                    MySearchArgs.MinSize = -1
                Else
                    MySearchArgs.MinSize = .txtMinSz.Text
                End If

                If .txtMaxSz.Text = "" Then
                    MySearchArgs.MaxSize = Int32.MaxValue
                Else
                    MySearchArgs.MaxSize = .txtMaxSz.Text
                End If

                ' In "last period" mode, the start date is taken from cmbDate.Tag, and only when
                ' an entry past index 0 is chosen. In range mode, each picker applies only when
                ' its box is checked, so an unchecked end leaves the range open.
                If .RadLastDate.Checked Then
                    If .cmbDate.SelectedIndex > 0 Then
                        MySearchArgs.StartDate = .cmbDate.Tag
                    End If
                Else
                    If .DateFrom.Checked Then
                        MySearchArgs.StartDate = .DateFrom.Text
                    End If
                    If .DateTo.Checked Then
                        MySearchArgs.EndDate = .DateTo.Text
                    End If
                End If
            Else
                MySearchArgs.MinSize = -1
                MySearchArgs.MaxSize = Int32.MaxValue
            End If
        End With

        'Populate the result grid with the newly search result
        Me.StatusProgress.Visible = True

        ' Paths are lowercased because the exclusion patterns built from them are compared as
        ' text. SystemRoot is preferred, and windir is used only when it is absent.
        Dim ProgramFiles, Windir As String
        ProgramFiles = My.Computer.FileSystem.SpecialDirectories.ProgramFiles.ToLower
        If Environment.GetEnvironmentVariable("SystemRoot") Is Nothing Then
            Windir = Environment.GetEnvironmentVariable("windir").ToLower
        Else
            Windir = Environment.GetEnvironmentVariable("SystemRoot").ToLower
        End If

        ' With the protect option on, the Program Files and Windows patterns are added to the
        ' user's list, and Contains keeps repeated searches from adding them twice. Example:
        ' "c:\windows" yields "c:\windows\*.*".
        If Not mMainSearchPanel.mdlgExclusion Is Nothing Then
            With mMainSearchPanel.mdlgExclusion
                If .chkProtectSystemFiles.Checked Then
                    With .LstExclude.Items
                        If Not .Contains(ProgramFiles & "\*.*") Then .Add(ProgramFiles & "\*.*")
                        If Not .Contains(Windir & "\*.*") Then .Add(Windir & "\*.*")
                    End With
                End If
                ' An empty exclusion list gives ReDim to -1, which is a zero-length array, so
                ' CopyTo copies nothing and no folder is excluded.
                ReDim MySearchArgs.ExclFolders(.LstExclude.Items.Count - 1)
                .LstExclude.Items.CopyTo(MySearchArgs.ExclFolders, 0)
            End With
        Else
            ' If the exclusion dialog was never opened, both system folders are excluded by
            ' default.
            ReDim MySearchArgs.ExclFolders(1)
            MySearchArgs.ExclFolders(0) = ProgramFiles & "\*.*"
            MySearchArgs.ExclFolders(1) = Windir & "\*.*"
        End If

        ' Search for hidden file
        MySearchArgs.IncludedHidden = If(Not mMainSearchPanel.mdlgExclusion Is Nothing, _
                                        Not mMainSearchPanel.mdlgExclusion.chkHidden.Checked, _
                                        False)

        ' The grid is disabled while the worker fills the database, so it cannot be sorted or
        ' marked during the scan.
        pnlResult.dgvResult.Enabled = False

        'CheckOnSettings
        If mMainSearchPanel.mdlgDefine IsNot Nothing Then
            MySearchArgs.SameFileContent = mMainSearchPanel.mdlgDefine.chkFileContent.Checked
            MySearchArgs.SameFileExt = mMainSearchPanel.mdlgDefine.chkSameFileExt.Checked
            MySearchArgs.SameFileName = mMainSearchPanel.mdlgDefine.chkFilename.Checked
            MySearchArgs.SameFileSize = mMainSearchPanel.mdlgDefine.chkFileSize.Checked
            MySearchArgs.SameModDate = mMainSearchPanel.mdlgDefine.ChkDateModified.Checked
            MySearchArgs.UniqueFiles = mMainSearchPanel.mdlgDefine.RadUnique.Checked
        Else
            MySearchArgs.SameFileContent = My.Settings.SameFileContent
            MySearchArgs.SameFileExt = My.Settings.SameFileExt
            MySearchArgs.SameFileName = My.Settings.SameFileName
            MySearchArgs.SameFileSize = My.Settings.SameFileSize
            MySearchArgs.SameModDate = My.Settings.SameFileDate
            MySearchArgs.UniqueFiles = My.Settings.UniqueFiles
        End If
        MainLib.gSearchDB.SaveCriteria(MySearchArgs)

        ' A second Search while a scan runs is ignored rather than queued, because RunWorkerAsync
        ' would throw on a busy worker.
        If Not MainBgWork.IsBusy Then
            MainBgWork.RunWorkerAsync(MySearchArgs)
        End If
    End Sub

    ''' <summary>
    ''' Only requests cancellation; the scan stops when SearchSession.DoSearch checks the worker's
    ''' pending flag. Cancel is disabled so the request cannot be sent twice, and RunWorkerCompleted
    ''' then restores the buttons.
    ''' </summary>
    Private Sub OnCancel(ByVal sender As Object, ByVal e As EventArgs)
        If MsgBox(My.Resources.DialogMessage.DC_Cancel, MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            MainBgWork.CancelAsync()
            mMainSearchPanel.BtnCancel.Enabled = False
        End If
    End Sub

#End Region

#Region "Search Process"

    ''' <summary>
    ''' Runs on a pool thread. A new SearchSession is made per scan and given the worker, for
    ''' progress and the cancel flag, and the event args, whose Argument is MySearchArgs from
    ''' RunWorkerAsync.
    ''' </summary>
    Private Sub MainBgWork_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles MainBgWork.DoWork

        Dim worker As System.ComponentModel.BackgroundWorker = _
            CType(sender, System.ComponentModel.BackgroundWorker)

        '----------
        ' Perform a time consuming operation and report progress.

        Dim Session As New SearchSession()
        Session.DoSearch(worker, e)

        '----------
    End Sub

    ''' <summary>
    ''' Runs on the UI thread. The percentage drives the status bar and an optional text in
    ''' UserState replaces the status message.
    ''' </summary>
    Private Sub MainBgWork_ProgressChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles MainBgWork.ProgressChanged
        StatusProgress.Value = e.ProgressPercentage

        If Not e.UserState Is Nothing Then
            StatusMsg.Text = e.UserState
        End If

    End Sub

    ''' <summary>
    ''' Runs on the UI thread once DoWork ends. The SearchStart value set in OnSearch gives the elapsed time.
    ''' </summary>
    Private Sub MainBgWork_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles MainBgWork.RunWorkerCompleted
        ' An exception that ended the scan reaches only this handler; logged, it is counted in
        ' the report's errors.
        If e.Error IsNot Nothing Then AppLogHelper.LogException(e.Error, "")
        pnlResult.ShowResult(MainLib.gSearchDB, True)

        'Trim down memory
        MemoryHelper.TrimDownMemory()

        ' The elapsed span is formatted by TimeSpan.ToString, for example "00:01:23.4560000" for a
        ' scan of about 83 seconds.
        StatusMsg.Text = String.Format(My.Resources.DialogMessage.MF_TimeElapse, (Now - SearchStart).ToString)
        mMainSearchPanel.BtnCancel.Visible = False
        mMainSearchPanel.BtnSearch.Visible = True
        ' The report panel replaces the search panel. The Search button is enabled again only at
        ' the end, after the report text has been filled in.
        mMainSearchPanel.Visible = False
        mReportPanel.Visible = True
        StatusProgress.Visible = False

        AppLogHelper.LogSearchComplete()
        ' The report's text, made anew for this search, serves as the format string, with {0}
        ' filled by the logged error count.
        mReportPanel.RefreshSearchCriteria(MySearchArgs)
        mReportPanel.lblReport.Text = String.Format(mReportPanel.lblReport.Text, AppLogHelper.GetNumOfError)
        mReportPanel.Refresh()
        mMainSearchPanel.BtnSearch.Enabled = True

    End Sub

#End Region

#Region "Report Panel Events"

    ''' <summary>
    ''' Returns to the search panel to change criteria. gSearchDB.Init runs so the next scan starts
    ''' from a reset database instead of adding to the shown result.
    ''' </summary>
    Private Sub OnBack(ByVal sender As Object, ByVal e As EventArgs)
        mReportPanel.Visible = False
        mMainSearchPanel.Visible = True
        mMainSearchPanel.pnlPaths.Visible = True

        ' Re-init DB for changing the searching criteria
        MainLib.gSearchDB.Init()
    End Sub

    ''' <summary>
    ''' Same reset as the New Search menu entry.
    ''' </summary>
    Private Sub OnNewSearch(ByVal sender As Object, ByVal e As EventArgs)
        NewSession()
    End Sub

    ''' <summary>
    ''' Called by the result panel after it counts the shown files. The report labels are always
    ''' updated, but the totals are added to the long-running statistics only once per scan, guarded
    ''' by gHaveScanned.
    ''' </summary>
    Private Sub OnStatCounted(ByVal TotalNumFile As Integer, ByVal TotalFileSize As Long)
        mReportPanel.Label_NumberOfFiles.Text = TotalNumFile
        mReportPanel.Label_TotalFileSize.Text = MainLib.FormatFileSize(TotalFileSize)

        ' NewSession clears this flag, while LoadSession and a confirmed restore in InitDB set it.
        ' Showing a reloaded or restored scan therefore does not count its files again.
        If Not MainLib.gHaveScanned Then
            MainLib.gHaveScanned = True
            StatHelper.StoreDupeStat(TotalNumFile, TotalFileSize)
        End If

        Dim AccumNum As Integer, AccumNumRemoved As Integer, AccumNumMarked As Integer
        Dim AccumSize As Long, AccumSizeRemoved As Long
        ' Accumulated figures over all stored scans; only the count and size are shown, and the
        ' removed and marked totals are read but unused here.
        StatHelper.GetAccumStat(AccumNum, AccumSize, AccumNumRemoved, AccumSizeRemoved, AccumNumMarked)

        mReportPanel.Label_AccumNum.Text = AccumNum
        mReportPanel.Label_AccumSize.Text = MainLib.FormatFileSize(AccumSize)

    End Sub

    ''' <summary>
    ''' Fills the preview strip with thumbnails for the current selection. The free edition does
    ''' nothing. PreviewX is the slot passed to each inserted preview, counting up from 0. It works
    ''' only while the grid has a FolderPath column.
    ''' </summary>
    Public Sub LoadPreview()
        If My.Settings.IsFreeEdition Then Exit Sub
        Const PREVIEW_X_START As Integer = 0
        Dim PreviewX As Integer = PREVIEW_X_START

        pnlPreview.ClearContent()

        ' Extensions are compared after ToLower, so "PHOTO.JPG" matches ".jpg".
        Dim ImageFileExt() As String = {".jpg", ".jpeg", ".gif", ".bmp", ".tif", ".tiff", ".png"}
        Dim DocumentFileExt() As String = {".doc", ".txt", ".rtf"}

        If pnlResult.dgvResult.SelectedRows.Count > 0 Then
            If pnlResult.dgvResult.Columns.Contains("FolderPath") Then
                ' Whole-group preview relies on duplicate groups, so it is skipped when the result
                ' has none: then the grid has no group column (ResultPanel.FillDupes). Only
                ' SelectedRows(0) is used.
                If My.Settings.PreviewWholeGroup And pnlResult.dgvResult.Columns.Contains("DupeGroupID") Then
                    ' The whole-group preview starts only when the first selected row is an image.
                    ' It then walks down from that row and afterwards up from the row above it,
                    ' while the group ID matches, so the group's rows must be adjacent in the
                    ' grid.
                    Dim row As DataGridViewRow = pnlResult.dgvResult.SelectedRows(0)
                    Dim idx As Integer = row.Index
                    Dim i As Integer = idx
                    Dim groupid As Integer = CType(row.Cells("dupegroupid").Value, Integer)
                    Dim filepath As String = pnlResult.dgvResult.Rows(i).Cells("FolderPath").Value & "\" & pnlResult.dgvResult.Rows(i).Cells("FileName").Value
                    If Array.IndexOf(ImageFileExt, System.IO.Path.GetExtension(filepath).ToLower) >= 0 Then
                        ' Example: a group fills rows 4 to 7 and row 6 is selected. Rows 6 and 7
                        ' go to slots 0 and 1, then rows 5 and 4 to slots 2 and 3. Other members
                        ' are added without checking their extension or whether the file exists.
                        While i <= pnlResult.dgvResult.RowCount - 1 AndAlso pnlResult.dgvResult.Rows(i).Cells("dupegroupid").Value = groupid
                            filepath = pnlResult.dgvResult.Rows(i).Cells("FolderPath").Value & "\" & pnlResult.dgvResult.Rows(i).Cells("FileName").Value
                            pnlPreview.InsertControl(filepath, pnlResult.dgvResult.Rows(i).Cells("FileName").Value, PreviewX)
                            PreviewX += 1
                            i += 1
                        End While
                        i = idx - 1
                        While i >= 0 AndAlso pnlResult.dgvResult.Rows(i).Cells("dupegroupid").Value = groupid
                            filepath = pnlResult.dgvResult.Rows(i).Cells("FolderPath").Value & "\" & pnlResult.dgvResult.Rows(i).Cells("FileName").Value
                            pnlPreview.InsertControl(filepath, pnlResult.dgvResult.Rows(i).Cells("FileName").Value, PreviewX)
                            PreviewX += 1
                            i -= 1
                        End While
                    End If

                Else
                    ' Without whole-group mode, every selected row is tried, skipping missing
                    ' files and non-images. A failing file shows its error and the loop goes on
                    ' with the next one.
                    Dim row As DataGridViewRow
                    For Each row In pnlResult.dgvResult.SelectedRows
                        Dim filepath As String = row.Cells("FolderPath").Value & "\" & row.Cells("FileName").Value
                        If My.Computer.FileSystem.FileExists(filepath) Then
                            If Array.IndexOf(ImageFileExt, System.IO.Path.GetExtension(filepath).ToLower) >= 0 Then
                                Try
                                    pnlPreview.InsertControl(filepath, row.Cells("FileName").Value, PreviewX)
                                    PreviewX += 1
                                Catch ex As Exception
                                    MsgBox(ex.Message)
                                End Try
                            End If
                        End If
                    Next
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' The preview is rebuilt on selection change only while its panel is expanded, which avoids
    ''' loading images nobody can see.
    ''' </summary>
    Private Sub pnlResult_OnSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlResult.OnSelectedIndexChanged
        If Not pnlPreview.expanded Then Exit Sub

        LoadPreview()
    End Sub

#End Region

    ''' <summary>
    ''' Manual update check from the menu. CheckUpdate already logs its own failures, and this catch
    ''' shows anything that escapes it.
    ''' </summary>
    Private Sub ChkUpdate()
        Try
            CheckUpdate(False)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the automatic marking dialog matching the search kind, mail or file, and rebuilds the
    ''' grid only when that dialog returns OK.
    ''' </summary>
    Public Sub DoSmartMarker()
        If MainLib.gSearchDB.SrchArg.mEmailArg.Valid Then
            Dim SmartMarkerForm As New MailMarkerForm()
            If SmartMarkerForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                pnlResult.RefreshResult(MainLib.gSearchDB, False, Nothing, True)
            End If
        Else
            Dim SmartMarkerForm As New SmartMarkerForm(MainLib.gSearchDB)
            If SmartMarkerForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                pnlResult.RefreshResult(MainLib.gSearchDB, False, Nothing, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Acts on marked items, deleting files or handling mails through the action form. First it
    ''' warns about groups whose every member is marked, because acting on them would keep no copy.
    ''' </summary>
    Public Sub DoSaveSpace()
        If MainLib.gSearchDB.SrchArg.mEmailArg.Valid Then
            Dim bRefreshRequired As Boolean = False
            With MainLib.gSearchDB.AllMarkedMailGroup
                ' The group IDs are joined with a leading ", " that Substring(2) drops: IDs 3 and
                ' 7 give ", 3, 7", shown as "3, 7". Cancel aborts, Yes unmarks via
                ' RescueAllMarkedGroup, and No continues.
                If .Rows.Count > 0 Then
                    Dim str As String = ""
                    For i As Integer = 0 To .Rows.Count - 1
                        str &= ", " & .Rows(i)(0)
                    Next
                    Dim Answer As MsgBoxResult = MsgBox(String.Format("Warning! Group(s) {0} are all marked. Do you want to rescus these groups?", str.Substring(2)), MsgBoxStyle.Exclamation + MsgBoxStyle.YesNoCancel)
                    If Answer = MsgBoxResult.Cancel Then Exit Sub
                    If Answer = MsgBoxResult.Yes Then
                        MainLib.gSearchDB.RescueAllMarkedGroup()
                        bRefreshRequired = True
                    End If
                End If
            End With
            Dim ActionForm As New MailActionForm(False)

            ' The mail form signals completion with OK and the file form with Yes. A rescue alone
            ' also forces a refresh, because marks changed even if the action form is dismissed.
            If ActionForm.ShowDialog() = System.Windows.Forms.DialogResult.OK Or bRefreshRequired Then
                pnlResult.RefreshResult(MainLib.gSearchDB, True, Nothing, True)
            End If
        Else
            Dim bRefreshRequired As Boolean = False
            With MainLib.gSearchDB.AllMarkedGroup
                If .Rows.Count > 0 Then
                    Dim str As String = ""
                    For i As Integer = 0 To .Rows.Count - 1
                        str &= ", " & .Rows(i)(0)
                    Next
                    Dim Answer As MsgBoxResult = MsgBox(String.Format("Warning! Group(s) {0} are all marked. Do you want to rescus these groups?", str.Substring(2)), MsgBoxStyle.Exclamation + MsgBoxStyle.YesNoCancel)
                    If Answer = MsgBoxResult.Cancel Then Exit Sub
                    If Answer = MsgBoxResult.Yes Then
                        MainLib.gSearchDB.RescueAllMarkedGroup()
                        bRefreshRequired = True
                    End If
                End If
            End With
            Dim ActionForm As New FileActionForm(FileActionForm.enumOpType.OpTypeDel, MainLib.gSearchDB)

            If ActionForm.ShowDialog() = System.Windows.Forms.DialogResult.Yes Or bRefreshRequired Then
                pnlResult.RefreshResult(MainLib.gSearchDB, True, Nothing, True)
            End If
        End If
    End Sub

#Region "ResultPanel Events"

    Public Property SearchSession() As SearchSession
        Get
        End Get
        Set(ByVal value As SearchSession)
        End Set
    End Property

    ''' <summary>
    ''' Opens the definition dialog of the selected preset: DlgEmailDefine for e-mail, else
    ''' DlgDefine, whose OK re-compares after a scan; then the view is filtered again. The
    ''' callers disable Search first, so it is enabled again here.
    ''' </summary>
    Public Sub OnDefine(ByVal IsMP3 As Boolean, ByVal Selected As Integer)
        If Selected = DlgDefine.DefineType.Email Then
            If mMainSearchPanel.mdlgEmailDefine Is Nothing Then mMainSearchPanel.mdlgEmailDefine = New DlgEmailDefine()
            If mMainSearchPanel.mdlgEmailDefine.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then pnlResult.RefreshResult(MainLib.gSearchDB, True, Nothing, True)
        ElseIf mMainSearchPanel.mdlgDefine.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            RefreshResult()
        End If
        mMainSearchPanel.BtnSearch.Enabled = True
    End Sub

    ''' <summary>
    ''' Rebuilds the database filter from the define dialog without rescanning. Empty size boxes
    ''' become -1, and the range dates apply only in range mode with their box checked; an unset
    ''' date holds Date's default value.
    ''' </summary>
    Public Sub RefreshResult()
        Dim filter As SearchDB.FilterCriteria
        filter.MaxFileSize = CType(IIf(mMainSearchPanel.mdlgDefine.txtMaxSz.Text <> "", mMainSearchPanel.mdlgDefine.txtMaxSz.Text, -1), Long)
        filter.MinFileSize = CType(IIf(mMainSearchPanel.mdlgDefine.txtMinSz.Text <> "", mMainSearchPanel.mdlgDefine.txtMinSz.Text, -1), Long)
        filter.FromDate = CType(IIf(mMainSearchPanel.mdlgDefine.DateFrom.Checked And mMainSearchPanel.mdlgDefine.RadDateRange.Checked, mMainSearchPanel.mdlgDefine.DateFrom.Value, Nothing), Date)
        filter.ToDate = CType(IIf(mMainSearchPanel.mdlgDefine.DateTo.Checked And mMainSearchPanel.mdlgDefine.RadDateRange.Checked, mMainSearchPanel.mdlgDefine.DateTo.Value, Nothing), Date)
        If Not mMainSearchPanel.mdlgDefine.RadDateRange.Checked Then
            ' The period index maps to a cutoff: 1 is one day, 2 is seven days, 3 is one month and
            ' 4 is one year before now. Index 2 at noon on the 10th gives noon on the 3rd. Index 0
            ' or any other value clears it.
            Select Case mMainSearchPanel.mdlgDefine.cmbDate.SelectedIndex
                Case 1
                    filter.UntilDate = Now.AddDays(-1)
                Case 2
                    filter.UntilDate = Now.AddDays(-7)
                Case 3
                    filter.UntilDate = Now.AddMonths(-1)
                Case 4
                    filter.UntilDate = Now.AddYears(-1)
                Case Else
                    filter.UntilDate = Nothing
            End Select
        Else
            filter.UntilDate = Nothing
        End If

        MainLib.gSearchDB.FilterExpression = MainLib.gSearchDB.BuildFilterExpress(filter)
        ' The grid is refreshed here only while DlgDefine.HasChangedDefinition is False.
        If Not DlgDefine.HasChangedDefinition Then pnlResult.RefreshResult(MainLib.gSearchDB, True, Nothing, True)
    End Sub

#End Region

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim dlg As New OpenFileDialog
        dlg.ShowDialog()
        Dim FileName As String
        FileName = dlg.FileName
        MsgBox(FileName & ":" & SfcIsFileProtected(0, FileName))

    End Sub


    ''' <summary>
    ''' Toolbar buttons are told apart by ImageIndex: 0 is search, 1 smart marking, 2 save space and
    ''' 3 export. The version button is matched by name instead.
    ''' </summary>
    Private Sub tlbMain_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tlbMain.ButtonClick
        If e.Button.ImageIndex = 0 Then mMainSearchPanel.SearchEvent(sender, e)
        If e.Button.ImageIndex = 1 Then DoSmartMarker()
        If e.Button.ImageIndex = 2 Then DoSaveSpace()
        If e.Button.ImageIndex = 3 Then
            If dlgExport.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' FilterIndex in a file dialog starts at 1, so subtracting 1 gives the zero-based
                ' export format.
                ExportHelper.Export(dlgExport.FileName, dlgExport.FilterIndex - 1)
            End If
        End If

        If e.Button.Name = "TBtnVersion" Then
            Process.Start(My.Resources.Resources.Lnk_NoCloneVersion)
        End If
    End Sub

    ''' <summary>
    ''' Copies a saved session file over the working database and reloads everything from it. It
    ''' asks before loading a file that is not updated, and restores the criteria, the path list,
    ''' the grid and SavePath. Any failure is reported with the full exception, and the current
    ''' state up to that point is kept.
    ''' </summary>
    Private Sub LoadSession(ByVal FileName As String, Optional ByVal Atstartup As Boolean = False)
        Try
            Dim DBPath As String = SearchDB.GetDBPath & "\" & SearchDB.GetDBName
            If Not SearchDB.DBIsUpdated(FileName) Then
                If MsgBox(My.Resources.DialogMessage.MF_LoadDBNotUpdate, MsgBoxStyle.OkCancel Or MsgBoxStyle.Question Or MsgBoxStyle.Critical) = MsgBoxResult.Cancel Then Exit Sub
            End If

            ' The copy is skipped when the file already is the working database, compared
            ' case-insensitively, because copying a file onto itself would fail.
            If FileName.ToLower <> DBPath.ToLower Then
                My.Computer.FileSystem.CopyFile(FileName, DBPath, True)
            End If
            ' At startup the database object is always rebuilt, and later only if none exists.
            ' Otherwise the existing object is reused and rereads the copied file through
            ' GetCriteria and ShowResult.
            If Atstartup Or (gSearchDB Is Nothing) Then gSearchDB = New SearchDB(False)
            gSearchDB.GetCriteria(gSearchDB.SrchArg)
            ' The loaded result starts unsorted, as a new search's does (SearchSession.DoSearch):
            ' a file column kept from before would not be in a mail result.
            If gSearchDB.SortColumn <> "" Then gSearchDB.SortColumn = ""
            mMainSearchPanel.FillPath(gSearchDB.SrchArg.PathList)
            gHaveScanned = True
            pnlResult.ShowResult(gSearchDB, True)
            SavePath = FileName

        Catch ex As Exception
            MsgBox(My.Resources.DialogMessage.MF_LoadFailure & vbCrLf & ex.ToString, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    Private Sub BGWorkSplashScreen_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles BGWorkSplashScreen.Disposed

    End Sub

    ''' <summary>
    ''' The splash is created on this worker thread but shown and closed on the UI thread through
    ''' Send. The worker's sleep keeps the UI thread free during the delay.
    ''' </summary>
    Private Sub BGWorkSplashScreen_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BGWorkSplashScreen.DoWork
        Dim splash As New SplashScreenNoClone
        gUIContext.Send(Sub(State) splash.Show(), Nothing)
        ' The splash stays for a fixed 2000 ms, however long loading takes.
        Thread.Sleep(2000)
        gUIContext.Send(Sub(State) splash.Close(), Nothing)
    End Sub

    ''' <summary>
    ''' Checks whether the mail helper's wrapper is registered and offers to register it when it is
    ''' not.
    ''' </summary>
    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        'test register OLWrapper
        Dim WrapperRegistered As Boolean
        WrapperRegistered = OLHelper.IsWrapperRegistered()
        If WrapperRegistered Then
        Else
            If MsgBox("No wrapper registered. Install?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                OLHelper.RegisterWrapper()
            End If
        End If
    End Sub

    Public Sub OnRightClick(ByVal location As Point, ByVal path As String, ByVal Filename As String)
        ' The file entries that OnMailRightClick turns off come back (the preview toggle as the
        ' edition allows it).
        CMSResult.Items(0).Enabled = Not My.Settings.IsFreeEdition
        CMSResult.Items(3).Enabled = True
        CMSResult.Items(5).Enabled = True
        CMSResult.Show(location)
        HiddenPath = path
        Hiddenfilename = Filename
    End Sub
    ''' <summary>
    ''' Disables the context entries at positions 0, 3 and 5 for a mail row, and OnRightClick
    ''' enables them again for files. Only the entry ID is kept, and HiddenPath keeps its earlier
    ''' value.
    ''' </summary>
    Public Sub OnMailRightClick(ByVal location As Point, ByVal EntryID As String)
        'filename contain EntryID, HiddenPath not used
        CMSResult.Items(0).Enabled = False
        CMSResult.Items(3).Enabled = False
        CMSResult.Items(5).Enabled = False
        CMSResult.Show(location)
        HiddenEntryID = EntryID
    End Sub

    ''' <summary>
    ''' Runs after Load starts it, off the UI thread. Registration is checked first, so the menu
    ''' update signalled by InitReg reflects it; then come the update check (startup rules) and the
    ''' subscription attempt.
    ''' </summary>
    Private Sub BGWorkerUpdate_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BGWorkerUpdate.DoWork
        RegHelper.CheckReg()
        InitReg()
        CheckUpdate(True)
        TrySubcribe()
    End Sub

    ''' <summary>
    ''' Value 1 from InitReg is the only signal handled here; it runs on the UI thread, so the menus
    ''' can be changed directly.
    ''' </summary>
    Private Sub BGWorkerUpdate_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BGWorkerUpdate.ProgressChanged
        If e.ProgressPercentage = 1 Then
            Dim RegCode As New CRegCode
            ' Buy Now shows for unregistered copies or the free edition. Upgrade shows only for a
            ' Home registration outside the free edition.
            BuyNowToolStripMenuItem.Visible = RegCode.GetRegType = CRegCode.enumRegType.rtNotReg Or My.Settings.IsFreeEdition
            UpgradeToolStripMenuItem.Visible = (RegCode.GetRegType = CRegCode.enumRegType.rtHome And Not My.Settings.IsFreeEdition)
            TBtnExport.Enabled = Not My.Settings.IsFreeEdition
            TBtnMark.Enabled = Not My.Settings.IsFreeEdition
        End If
    End Sub

    ''' <summary>
    ''' The update worker runs once per start, so it is disposed when done.
    ''' </summary>
    Private Sub BGWorkerUpdate_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BGWorkerUpdate.RunWorkerCompleted
        BGWorkerUpdate.Dispose()
    End Sub

    ''' <summary>
    ''' The menu search first lets the panel prepare its state, then runs the same path as the
    ''' panel's Search button.
    ''' </summary>
    Private Sub SearchToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SearchToolStripMenuItem.Click
        mMainSearchPanel.InitSearch()
        OnSearch(sender, e)
    End Sub

    Private Sub NewSearchToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewSearchToolStripMenuItem.Click
        NewSession()
    End Sub

    ''' <summary>
    ''' Reloads the working database kept in the user's application data folder, which holds the
    ''' last scan's result.
    ''' </summary>
    Private Sub LoadLastSessionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadLastSessionToolStripMenuItem.Click
        LoadSession(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData & "\noclone.mdb")
    End Sub

    ''' <summary>
    ''' A cancelled dialog leaves the current session untouched.
    ''' </summary>
    Private Sub LoadSearchSessionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadSearchSessionToolStripMenuItem.Click
        If OpenFileDialog.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
        Dim path As String
        path = OpenFileDialog.FileName
        LoadSession(path)
    End Sub

    ''' <summary>
    ''' Saves by copying the working database file. The first save without a SavePath asks for a
    ''' name, and later saves reuse it silently. The dialog is created once and kept, starting in My
    ''' Documents.
    ''' </summary>
    Private Sub SaveSearchSessionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveSearchSessionToolStripMenuItem.Click
        Dim DBPath As String
        DBPath = SavePath
        If SaveSearchDialog Is Nothing Then
            SaveSearchDialog = New SaveFileDialog()
            SaveSearchDialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments()
        End If
        If DBPath = "" Then
            If SaveSearchDialog.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
            DBPath = SaveSearchDialog.FileName
            SavePath = DBPath
        End If

        StatusMsg.Text = My.Resources.DialogMessage.MS_Saving
        ' Saving onto the working database itself is skipped, because the data is already there.
        Dim OldDBPath As String = SearchDB.GetDBPath & "\" & SearchDB.GetDBName
        If OldDBPath.ToLower <> DBPath.ToLower Then My.Computer.FileSystem.CopyFile(SearchDB.GetDBPath & "\" & SearchDB.GetDBName, DBPath, True)
        StatusMsg.Text = My.Resources.DialogMessage.MS_Saved
    End Sub

    ''' <summary>
    ''' Always asks for a name and makes it the new SavePath, so a later plain Save writes to the
    ''' same file.
    ''' </summary>
    Private Sub SaveSearchSessionAsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveSearchSessionAsToolStripMenuItem.Click
        If SaveSearchDialog Is Nothing Then
            SaveSearchDialog = New SaveFileDialog()
            SaveSearchDialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments()
        End If
        If SaveSearchDialog.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
        StatusMsg.Text = My.Resources.DialogMessage.MS_Saving
        Dim DBPath As String
        DBPath = SaveSearchDialog.FileName
        My.Computer.FileSystem.CopyFile(SearchDB.GetDBPath & "\" & SearchDB.GetDBName, DBPath, True)
        SavePath = DBPath
        StatusMsg.Text = My.Resources.DialogMessage.MS_Saved
    End Sub

    Private Sub ExportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportToolStripMenuItem.Click
        If dlgExport.ShowDialog = Windows.Forms.DialogResult.OK Then
            ExportHelper.Export(dlgExport.FileName, dlgExport.FilterIndex - 1)
        End If
    End Sub

    ''' <summary>
    ''' Clears the stored path, file type and marking histories and has the search panel reload its
    ''' lists; a collection that was never created is skipped.
    ''' </summary>
    Private Sub ClearHistoryToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearHistoryToolStripMenuItem.Click
        With My.Settings
            If Not .PathListHistory Is Nothing Then .PathListHistory.Clear()
            If Not .FileTypeHistory Is Nothing Then .FileTypeHistory.Clear()
            If Not .SmartMarkerHistory Is Nothing Then .SmartMarkerHistory.Clear()
        End With
        mMainSearchPanel.RefreshHistory()
    End Sub

    Private Sub QuitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QuitToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens each selected row with its registered program; mail rows open through the mail helper
    ''' by entry ID. From 8 rows up the user is asked first, and rows whose file no longer exists
    ''' are skipped. The first error ends the loop and is shown.
    ''' </summary>
    Private Sub OpenToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click
        Try
            If pnlResult.dgvResult.SelectedRows.Count > 0 Then
                If pnlResult.dgvResult.SelectedRows.Count >= 8 Then
                    If MsgBox(String.Format(My.Resources.DialogMessage.MF_OpenManyFiles, pnlResult.dgvResult.SelectedRows.Count), MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                        Exit Sub
                    End If
                End If
                For Each row As DataGridViewRow In pnlResult.dgvResult.SelectedRows
                    If MainLib.gSearchDB.SrchArg.mEmailArg.Valid Then
                        Dim EntryID As String = CType(row.Cells("EntryID").Value, String)
                        Dim ol As New OLHelper
                        ol.OpenEmail(EntryID)

                    Else
                        Dim filepath As String = System.IO.Path.Combine(row.Cells("FolderPath").Value, row.Cells("FileName").Value)
                        If IO.File.Exists(filepath) Then Process.Start(filepath)
                    End If
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub


    Private Sub OpenWithdefaultEditorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenWithdefaultEditorToolStripMenuItem.Click
        Try
            If pnlResult.dgvResult.SelectedRows.Count > 0 Then
                If pnlResult.dgvResult.SelectedRows.Count >= 8 Then
                    If MsgBox(String.Format(My.Resources.DialogMessage.MF_OpenManyFiles, pnlResult.dgvResult.SelectedRows.Count), MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                        Exit Sub
                    End If
                End If
                For Each row As DataGridViewRow In pnlResult.dgvResult.SelectedRows
                    If MainLib.gSearchDB.SrchArg.mEmailArg.Valid Then
                        Dim EntryID As String = CType(row.Cells("EntryID").Value, String)
                        Dim ol As New OLHelper
                        ol.OpenEmail(EntryID)
                    Else
                        ' Files open in Notepad from the Windows folder, with the path quoted so
                        ' spaces survive.
                        Dim app As String = System.IO.Path.Combine(System.Environment.GetEnvironmentVariable("windir"), "notepad.exe")
                        Dim filepath As String = System.IO.Path.Combine(row.Cells("FolderPath").Value, row.Cells("FileName").Value)
                        If IO.File.Exists(filepath) Then
                            Process.Start(app, " """ & filepath & """")
                        End If
                    End If
                Next
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the containing folder of each selected row, or the mail folder for mail rows. Rows
    ''' sharing a folder open it once per row.
    ''' </summary>
    Private Sub OpenFolderToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenFolderToolStripMenuItem.Click
        Try
            If pnlResult.dgvResult.SelectedRows.Count > 0 Then
                If pnlResult.dgvResult.SelectedRows.Count >= 8 Then
                    If MsgBox(String.Format(My.Resources.DialogMessage.MF_OpenManyFiles, pnlResult.dgvResult.SelectedRows.Count), MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                        Exit Sub
                    End If
                End If

                For Each row As DataGridViewRow In pnlResult.dgvResult.SelectedRows
                    If MainLib.gSearchDB.SrchArg.mEmailArg.Valid Then
                        Dim EntryID As String = CType(row.Cells("MailFolder").Value, String)
                        Dim ol As New OLHelper
                        ol.OpenFolder(EntryID)
                    Else
                        Dim filepath As String = CType(row.Cells("FolderPath").Value, String)
                        Diagnostics.Process.Start(filepath)
                    End If

                Next
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the shell properties sheet of each selected existing file, with no owner window
    ''' (handle 0). Mail rows have no file path, so for them Path.Combine gets no file to show.
    ''' </summary>
    Private Sub FilePropertiesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FilePropertiesToolStripMenuItem.Click

        Try
            If pnlResult.dgvResult.SelectedRows.Count > 0 Then
                If pnlResult.dgvResult.SelectedRows.Count >= 8 Then
                    If MsgBox(String.Format(My.Resources.DialogMessage.MF_OpenManyFiles, pnlResult.dgvResult.SelectedRows.Count), MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                        Exit Sub
                    End If
                End If
                For Each row As DataGridViewRow In pnlResult.dgvResult.SelectedRows
                    Dim filepath As String = System.IO.Path.Combine(row.Cells("FolderPath").Value, row.Cells("FileName").Value)
                    If IO.File.Exists(filepath) Then
                        Dim hwnd As Integer = 0
                        PropPage.ShowProperties(hwnd, filepath)
                    End If
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub SmartMarkerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SmartMarkerToolStripMenuItem.Click
        DoSmartMarker()
    End Sub

    ''' <summary>
    ''' The status text is set and the form repainted before the possibly slow marking call, so the
    ''' message is visible while the UI thread is busy.
    ''' </summary>
    Private Sub AllExceptOneToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AllExceptOneToolStripMenuItem.Click
        StatusMsg.Text = My.Resources.DialogMessage.MF_WaitWhileMarking
        Me.Refresh()
        ' In each group, every member but one is marked; the mail and file versions work on their
        ' own tables.
        If MainLib.gSearchDB.SrchArg.mEmailArg.Valid Then
            MainLib.gSearchDB.MarkAllMailExceptOne()
        Else
            MainLib.gSearchDB.MarkAllExceptOne()
        End If

        pnlResult.RefreshResult(MainLib.gSearchDB, False, Nothing, True)
        StatusMsg.Text = My.Resources.DialogMessage.MF_Done
    End Sub

    ''' <summary>
    ''' Marks groups in which the user has selected nothing yet, using the mail or file tables to
    ''' match the search kind.
    ''' </summary>
    Private Sub UnmarkedGroupsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UnmarkedGroupsToolStripMenuItem.Click
        StatusMsg.Text = My.Resources.DialogMessage.MF_WaitWhileMarking
        Me.Refresh()
        If MainLib.gSearchDB.SrchArg.mEmailArg.Valid Then
            MainLib.gSearchDB.MarkAllUnSelectedMailGroups()
        Else
            MainLib.gSearchDB.MarkAllUnSelectedGroups()
        End If
        pnlResult.RefreshResult(MainLib.gSearchDB, False, Nothing, True)
        StatusMsg.Text = My.Resources.DialogMessage.MF_Done
    End Sub

    ''' <summary>
    ''' Marks only the selected rows by their IDs. Instead of rebuilding the result, it invalidates
    ''' the grid's row cache, repaints and recounts, so the scroll position is kept.
    ''' </summary>
    Private Sub SelectedToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectedToolStripMenuItem.Click
        StatusMsg.Text = My.Resources.DialogMessage.MF_WaitWhileMarking
        Me.Refresh()
        Try
            Dim i As Integer
            If MainLib.gSearchDB.SrchArg.mEmailArg.Valid Then
                If pnlResult.dgvResult.SelectedRows.Count > 0 Then
                    ' Each array is sized exactly to the selection, and the counter fills it in
                    ' the order the grid returns the selected rows.
                    Dim EntryIDs(pnlResult.dgvResult.SelectedRows.Count - 1) As String
                    For Each row As DataGridViewRow In pnlResult.dgvResult.SelectedRows
                        EntryIDs(i) = CType(row.Cells("EntryId").Value, String)
                        i += 1
                    Next

                    MainLib.gSearchDB.MarkSelectedMail(True, EntryIDs)

                    pnlResult.memoryCache.Invalidate()
                    pnlResult.dgvResult.Refresh()
                    pnlResult.UpdateNumOfMarked()
                End If
            Else
                If pnlResult.dgvResult.SelectedRows.Count > 0 Then
                    Dim FileIDs(pnlResult.dgvResult.SelectedRows.Count - 1) As String
                    Dim p As Integer
                    For Each row As DataGridViewRow In pnlResult.dgvResult.SelectedRows
                        FileIDs(p) = CType(row.Cells("FileId").Value, String)
                        p += 1
                    Next
                    MainLib.gSearchDB.MarkSelected(True, FileIDs)
                    pnlResult.memoryCache.Invalidate()
                    pnlResult.dgvResult.Refresh()
                    pnlResult.UpdateNumOfMarked()
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        StatusMsg.Text = My.Resources.DialogMessage.MF_Done
    End Sub

    ''' <summary>
    ''' Inverts every mark in the database and redraws the grid from it.
    ''' </summary>
    Private Sub InvertToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InvertToolStripMenuItem.Click
        StatusMsg.Text = My.Resources.DialogMessage.MF_WaitWhileMarking
        Me.Refresh()
        MainLib.gSearchDB.InvertMarks()
        pnlResult.RefreshResult(MainLib.gSearchDB, False, Nothing, True)
        StatusMsg.Text = My.Resources.DialogMessage.MF_Done
    End Sub

    ''' <summary>
    ''' Removes every mark and redraws the grid from the database.
    ''' </summary>
    Private Sub ClearToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearToolStripMenuItem.Click
        StatusMsg.Text = My.Resources.DialogMessage.MF_WaitWhileMarking
        Me.Refresh()
        MainLib.gSearchDB.ClearMarks()
        pnlResult.RefreshResult(MainLib.gSearchDB, False, Nothing, True)
        StatusMsg.Text = My.Resources.DialogMessage.MF_Done
    End Sub

    Private Sub SaveSpaceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveSpaceToolStripMenuItem.Click
        DoSaveSpace()

    End Sub

    ''' <summary>
    ''' Moves marked mails or files; as in DoSaveSpace, the mail form reports success with OK and
    ''' the file form with Yes.
    ''' </summary>
    Private Sub MoveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MoveToolStripMenuItem.Click

        If MainLib.gSearchDB.SrchArg.mEmailArg.Valid Then
            Dim ActionForm As New MailActionForm(True)
            If ActionForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                pnlResult.RefreshResult(MainLib.gSearchDB, True, Nothing, True)
            End If
        Else
            Dim ActionForm As New FileActionForm(FileActionForm.enumOpType.OpTypeMove, MainLib.gSearchDB)
            If ActionForm.ShowDialog() = Windows.Forms.DialogResult.Yes Then
                pnlResult.RefreshResult(MainLib.gSearchDB, True, Nothing, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies marked files; only the file action form is used, since the action menu enables copy
    ''' only when files are marked.
    ''' </summary>
    Private Sub CopyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToolStripMenuItem.Click
        Dim ActionForm As New FileActionForm(FileActionForm.enumOpType.OpTypeCopy, MainLib.gSearchDB)
        If ActionForm.ShowDialog() = Windows.Forms.DialogResult.Yes Then
            pnlResult.RefreshResult(MainLib.gSearchDB, True, Nothing, False)
        End If
    End Sub

    ''' <summary>
    ''' The "file::/page" form addresses a page inside the compiled help file, here the quick start
    ''' topic.
    ''' </summary>
    Private Sub ContentAndIndexToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContentAndIndexToolStripMenuItem.Click
        Dim HelpTopic As String
        HelpTopic = Application.StartupPath & "\NoClone.chm::/quickstart.htm"
        Call HTMLHelp_BaseCall(IntPtr.Zero, HelpTopic, 0, 0)
    End Sub

    ''' <summary>
    ''' The link comes from resources and errors are only shown, so a missing browser does not end
    ''' the program.
    ''' </summary>
    Private Sub OnlineSupportForumToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OnlineSupportForumToolStripMenuItem.Click
        Try
            NavigateURL(My.Resources.Resources.IDR_SUPPORT_FORUM, Me.Handle.ToInt32)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub NoCloneWebSiteHttpNoClonenetToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NoCloneWebSiteHttpNoClonenetToolStripMenuItem.Click
        Try
            NavigateURL(My.Resources.Resources.IDR_HOMEPAGE, Me.Handle.ToInt32)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the default mail client with a prepared subject; failures go to the error reporter
    ''' rather than a message box.
    ''' </summary>
    Private Sub EmailNoClonecsCyriliocomToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EmailNoClonecsCyriliocomToolStripMenuItem.Click
        Try
            Process.Start("mailto:" & My.Resources.Resources.IDR_EMAIL & "?subject=NoClone feedback")
        Catch ex As Exception
            ExpHelper.ErrorReport(ex, "")
        End Try
    End Sub

    Private Sub TipsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TipsToolStripMenuItem.Click
        Dim Tip As New frmTip
        Tip.ShowDialog()
    End Sub

    Private Sub CheckUpdatesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckUpdatesToolStripMenuItem.Click
        ChkUpdate()
    End Sub

    Private Sub AboutNoCloneToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutNoCloneToolStripMenuItem.Click
        Dim About As New AboutForm
        About.Show()
    End Sub

    ''' <summary>
    ''' After the registration dialog, OK hides Buy Now, and Upgrade shows only when the registered
    ''' edition is Home.
    ''' </summary>
    Private Sub RegisterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegisterToolStripMenuItem.Click
        Dim reg As New RegForm
        Dim Reg_Res As Windows.Forms.DialogResult
        Reg_Res = reg.ShowDialog()
        BuyNowToolStripMenuItem.Visible = Reg_Res <> Windows.Forms.DialogResult.OK
        UpgradeToolStripMenuItem.Visible = Reg_Res = Windows.Forms.DialogResult.OK And RegHelper.GetEdition = RegHelper.FinalEdition.Home
    End Sub

    Private Sub BuyNowToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BuyNowToolStripMenuItem1.Click
        RegHelper.BuyOnline()
    End Sub

    ''' <summary>
    ''' Set each time the menu opens: export needs rows and a paid edition, and loading or saving
    ''' sessions needs a paid edition.
    ''' </summary>
    Private Sub SearchSessionToolStripMenuItem_DropDownOpening(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SearchSessionToolStripMenuItem.DropDownOpening
        Dim EnableExport As Boolean = pnlResult.dgvResult.RowCount > 0 And Not My.Settings.IsFreeEdition
        ExportToolStripMenuItem.Enabled = EnableExport
        Dim EnableSemEd As Boolean = Not My.Settings.IsFreeEdition
        LoadSearchSessionToolStripMenuItem.Enabled = EnableSemEd
        SaveSearchSessionToolStripMenuItem.Enabled = EnableSemEd
        SaveSearchSessionAsToolStripMenuItem.Enabled = EnableSemEd

    End Sub

    ''' <summary>
    ''' Group-based marking needs at least one compare criterion or a valid MP3 definition, and none
    ''' when the search lists unique files. With UniqueFiles on, All-except-one and Unmarked-groups
    ''' stay disabled even when the grid has rows.
    ''' </summary>
    Private Sub MarkToolStripMenuItem_DropDownOpening(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MarkToolStripMenuItem.DropDownOpening
        Dim IsDefined As Boolean
        Dim EnableMark As Boolean = pnlResult.dgvResult.RowCount > 0
        Dim EnableSemEd As Boolean = Not My.Settings.IsFreeEdition
        If gSearchDB Is Nothing Then
            IsDefined = False
        Else
            With gSearchDB
                IsDefined = .SrchArg.SameFileContent Or .SrchArg.SameModDate Or .SrchArg.SameFileExt Or .SrchArg.SameFileName Or .SrchArg.SameFileSize Or .SrchArg.mMP3Arg.Valid
                IsDefined = IsDefined And Not .SrchArg.UniqueFiles
            End With
        End If

        SmartMarkerToolStripMenuItem.Enabled = EnableMark And EnableSemEd

        ClearToolStripMenuItem.Enabled = EnableMark
        SelectedToolStripMenuItem.Enabled = EnableMark
        InvertToolStripMenuItem.Enabled = EnableMark
        AllExceptOneToolStripMenuItem.Enabled = EnableMark And IsDefined
        UnmarkedGroupsToolStripMenuItem.Enabled = EnableMark And IsDefined And EnableSemEd

    End Sub

    ''' <summary>
    ''' Move and Save Space enable for marked files shown in the grid or for any marked mail. Copy
    ''' requires marked files with rows and a paid edition, since it only handles files.
    ''' </summary>
    Private Sub ActionToolStripMenuItem_DropDownOpening(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActionToolStripMenuItem.DropDownOpening
        Dim EnableMark As Boolean
        If gSearchDB Is Nothing Then
            EnableMark = False
        Else
            EnableMark = gSearchDB.GetNumberOfMarkedFile > 0 And pnlResult.dgvResult.RowCount > 0
        End If
        Dim EnableFileOrMail As Boolean = EnableMark OrElse (gSearchDB IsNot Nothing AndAlso gSearchDB.GetNumberOfMarkedMail > 0)
        MoveToolStripMenuItem.Enabled = EnableFileOrMail
        CopyToolStripMenuItem.Enabled = EnableMark And Not My.Settings.IsFreeEdition
        SaveSpaceToolStripMenuItem.Enabled = EnableFileOrMail
    End Sub

    Private Sub DefinereportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DefinereportToolStripMenuItem.Click
        mMainSearchPanel.BtnSearch.Enabled = False
        ' Search is disabled before the define dialog opens. The first argument is True only when
        ' the MP3 preset is selected.
        OnDefine(mMainSearchPanel.LstPredefined.SelectedIndex = DlgDefine.DefineType.DuplicateMP3, mMainSearchPanel.LstPredefined.SelectedIndex)
    End Sub

    ''' <summary>
    ''' File review entries need at least one selected row.
    ''' </summary>
    Private Sub ReviewToolStripMenuItem_DropDownOpening(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReviewToolStripMenuItem.DropDownOpening
        Dim EnableReview As Boolean = pnlResult.dgvResult.SelectedRows.Count > 0
        OpenToolStripMenuItem.Enabled = EnableReview
        OpenFolderToolStripMenuItem.Enabled = EnableReview
        OpenWithdefaultEditorToolStripMenuItem.Enabled = EnableReview
        FilePropertiesToolStripMenuItem.Enabled = EnableReview
    End Sub

    Private Sub SubcribeNoCloneToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubcribeNoCloneToolStripMenuItem.Click
        Dim FrmSub As New SubscriptionForm
        FrmSub.ShowDialog()
    End Sub


    Private Sub StatisticsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StatisticsToolStripMenuItem.Click
        Dim DlgStat As New DlgStat
        DlgStat.ShowDialog()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Application.Exit()
    End Sub

    Private Sub OptionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptionToolStripMenuItem.Click
        Dim Opt As New DlgOption
        Opt.ShowDialog()
    End Sub

#Region "ResizePanel"

    ''' <summary>
    ''' The widths are in twips and converted with integer division. At 96 DPI, where a pixel is 15
    ''' twips, the collapsed 330 twips give 22 pixels and the expanded 4710 twips give 314.
    ''' </summary>
    Public Sub OnPanelResize(ByVal expand As Boolean)
        If Not expand Then
            Dim FORMWIDTH As Integer = 330 'In twips
            Dim PIXEL_X As Integer = CType(Compatibility.VB6.Support.TwipsPerPixelX(), Integer)
            Dim iWidth As Integer = FORMWIDTH \ PIXEL_X
            Me.pnlSearch.Width = iWidth
            Me.mMainSearchPanel.Width = iWidth
        Else
            Dim FORMWIDTH As Integer = 4710 'In twips
            Dim PIXEL_X As Integer = CType(Compatibility.VB6.Support.TwipsPerPixelX(), Integer)
            Dim iWidth As Integer = FORMWIDTH \ PIXEL_X
            Me.pnlSearch.Width = iWidth
            Me.mMainSearchPanel.Width = iWidth
        End If
    End Sub

    ''' <summary>
    ''' The same conversion for the preview height: at 15 twips per pixel, 300 twips collapse it to
    ''' 20 pixels and 2025 expand it to 135.
    ''' </summary>
    Public Sub OnPreviewResize(ByVal expand As Boolean)
        If Not expand Then
            Dim FORMHEIGHT As Integer = 300 'In twips
            Dim PIXEL_Y As Integer = CType(Compatibility.VB6.Support.TwipsPerPixelY(), Integer)

            Dim iHeight As Integer = FORMHEIGHT \ PIXEL_Y
            Me.pnlPreview.Height = iHeight
        Else
            Dim FORMHEIGHT As Integer = 2025 'In twips
            Dim PIXEL_Y As Integer = CType(Compatibility.VB6.Support.TwipsPerPixelY(), Integer)

            Dim iHeight As Integer = FORMHEIGHT \ PIXEL_Y
            Me.pnlPreview.Height = iHeight
        End If
    End Sub

    ''' <summary>
    ''' Only flips the setting; LoadPreview reads it on the next selection change.
    ''' </summary>
    Private Sub TSMIPreviewWhole_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSMIPreviewWhole.Click
        My.Settings.PreviewWholeGroup = Not My.Settings.PreviewWholeGroup
    End Sub

#End Region

    Private Sub Button1_Click_2(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Opens a double-clicked file row with its registered program if the file still exists,
    ''' showing any error with its stack trace.
    ''' </summary>
    Private Sub OnOpen(ByVal Path As String, ByVal Filename As String)
        Try
            Dim filepath As String = System.IO.Path.Combine(Path, Filename)
            If IO.File.Exists(filepath) Then Process.Start(filepath)
        Catch ex As Exception
            MsgBox(ex.Message & ex.StackTrace, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Opens a double-clicked mail row through the mail helper by its entry ID.
    ''' </summary>
    Private Sub OnOpenMail(ByVal EntryID As String)
        Try
            Dim ol As New OLHelper
            ol.OpenEmail(EntryID)
        Catch ex As Exception
            MsgBox(ex.Message & ex.StackTrace, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Stores the sort column in the database and rebuilds the grid, so sorting happens in the
    ''' query, not in the grid.
    ''' </summary>
    Private Sub OnColumnSort(ByVal ColumnName As String)
        MainLib.gSearchDB.SortColumn = ColumnName
        pnlResult.ShowResult(MainLib.gSearchDB, True)
    End Sub

    ''' <summary>
    ''' Both upgrade menu entries share this handler, and a completed upgrade hides the upgrade
    ''' menu.
    ''' </summary>
    Private Sub UpgradeToEnterpriseToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpgradeToEnterpriseToolStripMenuItem1.Click, UpgradeToEnterpriseToolStripMenuItem.Click
        Dim dlgUpgrad As New dlgUpgrade
        If dlgUpgrad.ShowDialog = Windows.Forms.DialogResult.OK Then
            UpgradeToolStripMenuItem.Visible = False
        End If
    End Sub

    Private Sub ToolStripStatusLabelVersion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Process.Start("http://www.vendor.example/versions.aspx")
    End Sub
End Class
