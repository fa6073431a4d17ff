''' <summary>Helpers the tests share: a fresh working database and folders of files to scan.</summary>
Public Module TestSupport

    ''' <summary>A new working database copied from the template, as a new session makes it.</summary>
    Public Function NewDatabase() As SearchDB
        MainLib.gSearchDB = New SearchDB(True)
        Return MainLib.gSearchDB
    End Function

    ''' <summary>A new empty folder under the temp folder.</summary>
    Public Function NewFolder() As String
        Dim p As String = Path.Combine(Path.GetTempPath(), "noclone-test-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(p)
        Return p
    End Function

    ''' <summary>Writes a file with the given text (folders made as needed) and returns its path.</summary>
    Public Function WriteFile(ByVal folder As String, ByVal name As String, ByVal text As String) As String
        Dim p As String = Path.Combine(folder, name)
        Directory.CreateDirectory(Path.GetDirectoryName(p))
        File.WriteAllText(p, text)
        Return p
    End Function

    ''' <summary>The button with this caption in the "Search targets" box, opened as a user opens it.</summary>
    Public Function TargetButton(ByVal panel As SearchPanel, ByVal caption As String) As Button
        If Not panel.pnlPaths.Visible Then CallPrivate(panel, "LinkLabel1_LinkClicked", Nothing, Nothing)
        Return panel.pnlPaths.Controls.OfType(Of Button)().Single(Function(b) b.Text = caption)
    End Function

    ''' <summary>The first control of type T inside a control, searched depth first.</summary>
    Public Function FindControl(Of T As Control)(ByVal parent As Control) As T
        For Each c As Control In parent.Controls
            If TypeOf c Is T Then Return CType(c, T)
            Dim found As T = FindControl(Of T)(c)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function
End Module

Public Module ScanSupport

    ''' <summary>Search arguments as MainForm.OnSearch builds them for one folder with sub-folders.</summary>
    Public Function ArgsFor(ByVal folder As String) As SearchEngine.SearchArgs
        Dim args As New SearchEngine.SearchArgs
        Dim p As SearchEngine.SearchPath
        p.Path = folder & "\*.*"
        p.Subfolder = True
        p.SearchMaster = True
        p.SourceType = SearchEngine.enumSourceType.FileSystem
        args.PathList = New SearchEngine.SearchPath() {p}
        args.MinSize = -1
        args.MaxSize = Int32.MaxValue
        args.ExclFolders = New String() {}
        args.SameFileContent = True
        args.SameFileSize = True
        args.SameFileExt = True
        args.Similarity = 80
        Return args
    End Function

    ''' <summary>Runs a scan as MainForm's worker does (SearchSession.DoSearch) on the working database.</summary>
    Public Sub Scan(ByVal args As SearchEngine.SearchArgs)
        MainLib.gSearchDB.SaveCriteria(args)
        Dim worker As New ComponentModel.BackgroundWorker With {.WorkerReportsProgress = True, .WorkerSupportsCancellation = True}
        Dim session As New SearchSession()
        session.DoSearch(worker, New ComponentModel.DoWorkEventArgs(args))
    End Sub
End Module

Public Module PresetSupport
    ''' <summary>
    ''' The search arguments of a LstPredefined preset, as SearchPanel sets them: DlgDefine built
    ''' for the preset fills SrchArg; the scan is not a post-scan.
    ''' </summary>
    Public Function PresetArgs(ByVal folder As String, ByVal preset As DlgDefine.DefineType) As SearchEngine.SearchArgs
        Dim args As SearchEngine.SearchArgs = ArgsFor(folder)
        Using d As New DlgDefine(preset, False)
            d.ModifySearchArgs(args)
        End Using
        args.PostScan = False
        If args.MaxSize = -1 Then args.MaxSize = Int32.MaxValue
        Return args
    End Function

    ''' <summary>The duplicate groups of the result as "name,name" lines, sorted.</summary>
    Public Function Groups(ByVal db As SearchDB) As List(Of String)
        Dim byGroup As New SortedDictionary(Of Integer, List(Of String))
        For Each row As DataRow In db.GetUIResult(0, 10000).Rows
            Dim g As Integer = CInt(row("DupeGroupID"))
            If Not byGroup.ContainsKey(g) Then byGroup(g) = New List(Of String)
            byGroup(g).Add(CStr(row("FileName")))
        Next
        Dim r As New List(Of String)
        For Each l As List(Of String) In byGroup.Values
            l.Sort()
            r.Add(String.Join(",", l))
        Next
        r.Sort()
        Return r
    End Function
End Module

Public Module PrivateSupport
    ''' <summary>Runs a private member of the program as its menu or start-up handler does.</summary>
    Public Function CallPrivate(ByVal target As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Dim t As Type = If(TypeOf target Is Type, CType(target, Type), target.GetType())
        Return t.GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Static).Invoke(If(TypeOf target Is Type, Nothing, target), args)
    End Function

    Public Sub SetPrivate(ByVal target As Object, ByVal name As String, ByVal value As Object)
        target.GetType().GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(target, value)
    End Sub
End Module

Public Module DialogSupport
    ''' <summary>
    ''' Runs an action of the program and answers the modal dialogs that it shows on this thread,
    ''' in turn: act (when given) on each, then each its answer; any dialog past the answers gets
    ''' Cancel, so a test ends rather than hangs on a dialog it did not expect. Returns the
    ''' dialogs that came.
    ''' </summary>
    Public Function AnswerDialogs(ByVal answers() As DialogResult, ByVal act As Action(Of Form), ByVal run As Action) As List(Of Form)
        Dim seen As New List(Of Form)
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   If f.Modal AndAlso f.Visible AndAlso Not f.InvokeRequired AndAlso Not seen.Contains(f) Then
                                       seen.Add(f)
                                       If act IsNot Nothing Then act(f)
                                       If f.Visible Then f.DialogResult = If(seen.Count <= answers.Length, answers(seen.Count - 1), DialogResult.Cancel)
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            run()
        Finally
            t.Dispose()
        End Try
        Return seen
    End Function

    ''' <summary>Runs an action that must show one modal dialog, and answers it.</summary>
    Public Function AnswerDialog(ByVal answer As DialogResult, ByVal run As Action, Optional ByVal act As Action(Of Form) = Nothing) As Form
        Return Assert.Single(AnswerDialogs({answer}, act, run))
    End Function

    ''' <summary>Lets this thread's windows work until the condition ends (30 seconds at most).</summary>
    Public Sub PumpWhile(ByVal busy As Func(Of Boolean))
        Dim until As Date = Now.AddSeconds(30)
        Do While busy() AndAlso Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Assert.False(busy())
    End Sub

    ''' <summary>Runs work on a background worker, as the program's forms do, until it ends.</summary>
    Public Sub RunInBackground(ByVal work As Action(Of ComponentModel.BackgroundWorker))
        Dim worker As New ComponentModel.BackgroundWorker With {.WorkerReportsProgress = True, .WorkerSupportsCancellation = True}
        AddHandler worker.DoWork, Sub() work(worker)
        worker.RunWorkerAsync()
        PumpWhile(Function() worker.IsBusy)
    End Sub

    ''' <summary>
    ''' Search session > Search, then waits until the grid shows the result's counts line (after
    ''' "Getting statistics"), so nothing of the search is left to arrive in a later test.
    ''' </summary>
    Public Sub SearchFromTheMenu(ByVal f As MainForm)
        CallPrivate(f, "SearchToolStripMenuItem_Click", Nothing, EventArgs.Empty)
        Dim grid As ResultPanel = FindControl(Of ResultPanel)(f)
        PumpWhile(Function() f.MainBgWork.IsBusy OrElse grid.lblDupeCount.Text = "" OrElse grid.lblDupeCount.Text = NoClone.My.Resources.DialogMessage.DB_GetStat)
    End Sub

    ''' <summary>
    ''' Starts the main window as the program does, gets past the register dialog as a user does
    ''' (Try), and waits for the start-up work and the splash to end.
    ''' </summary>
    Public Function StartMainWindow() As MainForm
        ' The update check has its own test; here it would depend on this machine's network.
        NoClone.My.MySettings.Default.LastCheckUpdate = Now
        ' As in a new process, the search panel opens the working database itself.
        MainLib.gSearchDB = Nothing
        Dim f As New MainForm
        Dim reg As Form = AnswerDialog(DialogResult.Cancel,
                                       Sub()
                                           f.Show()
                                           PumpWhile(Function() f.BGWorkerUpdate.IsBusy OrElse f.BGWorkSplashScreen.IsBusy)
                                       End Sub,
                                       Sub(d) If TypeOf d Is RegForm Then CType(d, RegForm).cmdTry.PerformClick())
        Assert.IsType(Of RegForm)(reg)
        Return f
    End Function
End Module
