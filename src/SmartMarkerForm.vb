' A dialog that lets the user pick marking criteria (date, size and length choices, a text
' pattern, and folders checked in a tree) and marks files through the SearchDB it is given. When
' it loads, a background worker reads folder paths from the database and reports each one, split
' into segments. The progress handler then builds the folder tree on the UI thread and stores each
' folder's ID in the Tag of the path's last node. Clicking Mark copies the form's choices into a
' MarkArguments value and runs a second worker. That worker records the checked folders, asks the
' user about existing marks, calls the database marking steps, and closes the form with OK once it
' succeeds.
Imports System.ComponentModel

Friend Class SmartMarkerForm
    Inherits System.Windows.Forms.Form

    Dim mSearchDB As SearchDB
    ''' <summary>
    ''' The UI culture is set from the Language setting before InitializeComponent, so the localized
    ''' resources load in that language.
    ''' </summary>
    Public Sub New(ByRef SrchDB As SearchDB)
        MyBase.New()
        Dim Culture As New Globalization.CultureInfo(My.Settings.Language)
        Threading.Thread.CurrentThread.CurrentUICulture = Culture
        InitializeComponent()
        mSearchDB = SrchDB
    End Sub

    Private CurFrame As Short
    ''' <summary>
    ''' The wait dialog that cmdMark_Click opens; BGWorkMark_RunWorkerCompleted closes it, which is
    ''' why it is kept in a field.
    ''' </summary>
    Dim MarkingDialog As DlgMarking

    Private Sub CancelButton_Renamed_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelButton_Renamed.Click
        ' The folder fill is asked to stop before the form closes; an error raised while closing
        ' is reported through MainLib.ReportError.
        BGWorkFillFolders.CancelAsync()
        On Error GoTo ErrHandler
        Me.Close()
        Exit Sub
ErrHandler:
        MainLib.ReportError(Err.Number, My.Resources.DialogMessage.SMF_CancelButtonClickError)

    End Sub
    Private Sub cmbPattern_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        On Error GoTo ErrHandler

        Exit Sub
ErrHandler:
        MainLib.ReportError(Err.Number, My.Resources.DialogMessage.SMF_PatternClickError)
    End Sub
    Private Sub cmdGetSelections_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        On Error Resume Next

    End Sub
    ''' <summary>
    ''' Walks the tree depth-first and lists each parent before its descendants. A checked child is
    ''' included even when its parent is unchecked: if A is unchecked and its children B and C are
    ''' checked, the result is {B, C}.
    ''' </summary>
    Private Function GetCheckedNodes(ByVal node As TreeNodeCollection) As List(Of TreeNode)
        Dim CheckedNodes As New List(Of TreeNode)
        For Each NextNode As TreeNode In node
            If NextNode.Checked Then
                CheckedNodes.Add(NextNode)
            End If
            CheckedNodes.AddRange(GetCheckedNodes(NextNode.Nodes))
        Next
        Return CheckedNodes
    End Function
    Private Sub cmdMark_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMark.Click
        Try
            ' A run still busy keeps its wait dialog, and this click starts nothing.
            If BGWorkMark.IsBusy Then Exit Sub
            ' The folder fill is asked to stop, so marking does not run while the tree is still
            ' being built.
            BGWorkFillFolders.CancelAsync()
            MarkingDialog = New DlgMarking(My.Resources.DialogMessage.DM_Smarker, My.Resources.DialogMessage.DM_WaitWhileMarking)
            MarkingDialog.Show()
            MarkingDialog.Refresh()
            Dim MarkArg As MarkArguments
            ' The list indexes are passed straight to SearchDB.Mark. Init sets each to 0 when the
            ' form loads.
            MarkArg.LengthSelect = lstFileLength.SelectedIndex
            MarkArg.SizeSelect = lstSize.SelectedIndex
            MarkArg.DateSelect = lstDate.SelectedIndex
            MarkArg.PatternText = lstPattern.Text.Trim
            ' The checked nodes are gathered here on the UI thread, and the worker only reads this
            ' list and each node's Tag.
            MarkArg.CheckedNodes = GetCheckedNodes(Me.TvwFolders.Nodes)
            MarkArg.MarkAllUnselect = ChkFillUnselectedGroup.Checked
            MarkArg.NotMarkAll = chkIfAllMarked.Checked
            ' MarkArguments is a structure, so the worker receives a boxed copy, and later changes
            ' on the form do not reach it.
            BGWorkMark.RunWorkerAsync(MarkArg)
        Catch ex As Exception
            ' Failures that occur before the worker starts are shown together with their stack
            ' trace.
            MsgBox(ex.ToString + vbCrLf + ex.StackTrace, MsgBoxStyle.Exclamation)
        End Try
    End Sub
    Private Sub SmartMarkerForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Me.Init()
        ' The history collection is created here if the settings have none, because
        ' BGWorkMark_DoWork later adds to it without a null check.
        If My.Settings.SmartMarkerHistory Is Nothing Then
            My.Settings.SmartMarkerHistory = New Specialized.StringCollection()
        End If
        If My.Settings.SmartMarkerHistory.Count > 0 Then
            For Each value As Object In My.Settings.SmartMarkerHistory
                lstPattern.Items.Add(value)
            Next
        End If

        ' This test reads the global gSearchDB, not mSearchDB. In unique-files mode, or when no
        ' comparison criterion is set, the group-based options are disabled and the second tab is
        ' selected.
        With gSearchDB.SrchArg
            If .UniqueFiles = True Or _
            (.SameFileContent = False And _
             .SameFileExt = False And _
             .SameFileName = False And _
             .SameFileSize = False And _
             .SameModDate = False And _
             .mMP3Arg.Valid = False) Then
                lstDate.Enabled = False
                lstSize.Enabled = False
                lstFileLength.Enabled = False
                ChkFillUnselectedGroup.Enabled = False
                chkIfAllMarked.Enabled = False
                BtnMarkAllExceptOne.Enabled = False
                TabControlSmartMarker.SelectedIndex = 1
                Exit Sub
            End If
        End With
    End Sub

    ''' <summary>
    ''' Without a worker, the tree is built directly from a DataTable. With a worker, rows are read
    ''' through a data reader and each path is reported as progress 50. The tree itself changes only
    ''' in BGWorkFillFolders_ProgressChanged.
    ''' </summary>
    Private Sub InitFolders(Optional ByRef Worker As BackgroundWorker = Nothing)
        If Worker Is Nothing Then
            If mSearchDB Is Nothing Then Exit Sub
            Dim Folders As DataTable = mSearchDB.GetFolders
            Dim p As String
            Dim Ds() As String
            Dim n As TreeNode
            TvwFolders.BeginUpdate()
            For Each row As DataRow In Folders.Rows
                p = row.Item("FolderPath")
                ' A UNC path loses its leading "\\" so the server becomes the root node. For
                ' example, "\\srv\share\a" splits into {"srv","share","a"}, and "C:\a\b" splits
                ' into {"C:","a","b"}; here "/a/b" splits into {"","a","b"}.
                If p.IndexOf("\\") = 0 Then
                    p = p.Substring(2)
                End If
                Ds = p.Split(New Char() {IO.Path.DirectorySeparatorChar})
                ' Root nodes are looked up by key, so every path that starts with the same drive
                ' or server shares one root.
                n = TvwFolders.Nodes.Item(Ds(0))
                If n Is Nothing Then
                    n = TvwFolders.Nodes.Add(Ds(0), Ds(0))
                End If
                AddPathRecursive(n, Ds, row.Item("FolderID"))
            Next
            TvwFolders.EndUpdate()
        Else
            If mSearchDB Is Nothing Then Exit Sub
            Dim dr As System.Data.OleDb.OleDbDataReader = mSearchDB.GetFoldersReaders
            Dim p As String
            Dim Ds() As String
            Worker.ReportProgress(0)
            ' NodeAdded is a structure, and ReportProgress boxes a copy of it. Each report
            ' therefore keeps its own segments even though Folder is reused on the next row.
            Dim Folder As NodeAdded = Nothing
            While dr.Read
                p = dr.Item("FolderPath")
                If p.IndexOf("\\") = 0 Then
                    p = p.Substring(2)
                End If
                Ds = p.Split(New Char() {IO.Path.DirectorySeparatorChar})
                Folder.ds = Ds
                Folder.FolderID = dr.Item("FolderID")
                Worker.ReportProgress(50, Folder)
            End While
            Worker.ReportProgress(100)
            ' Disconnect1 is called only after the reader has returned its last row.
            mSearchDB.Disconnect1()
        End If
    End Sub
    ''' <summary>
    ''' Ds(lev) is the segment for the child's depth, because roots have Level 0 and match Ds(0); Ds
    ''' needs at least n.Level + 2 segments. For "C:\a\b", the root "C:" gets "a" with lev 1, then
    ''' "b" with lev 2, which equals Length - 1, so only "b" receives the FolderID. Intermediate
    ''' nodes stay untagged unless some other folder ends there.
    ''' </summary>
    Private Sub AddPathRecursive(ByVal n As TreeNode, ByVal Ds() As String, ByVal FolderID As Long)
        Dim lev As Integer = n.Level + 1
        If n.Nodes.Item(Ds(lev)) Is Nothing Then
            n = n.Nodes.Add(Ds(lev), Ds(lev))
        Else
            n = n.Nodes.Item(Ds(lev))
        End If
        If lev < Ds.Length - 1 Then
            AddPathRecursive(n, Ds, FolderID)
        Else
            n.Tag = FolderID
        End If
    End Sub

    ''' <summary>
    ''' The lists start at their first entry, the folder fill starts, and up to five pattern-history
    ''' values stored under keys 0 to 4 are added, skipping empty ones. SmartMarkerForm_Load adds
    ''' the My.Settings history after this.
    ''' </summary>
    Private Sub Init()
        lstSize.SelectedIndex = 0
        lstDate.SelectedIndex = 0
        lstFileLength.SelectedIndex = 0
        BGWorkFillFolders.RunWorkerAsync()

        Dim i As Integer
        For i = 0 To 4
            If GetSetting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, "PatternHistory", i) <> "" Then
                Me.lstPattern.Items.Add(GetSetting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, "PatternHistory", i))
            End If
        Next i

    End Sub

    Private Sub DecomposeFolders(ByRef Path As String, ByRef Folders As Collection)
        On Error Resume Next
        Dim BackSlashPos As Short

        BackSlashPos = InStrRev(Path, "\")
        If BackSlashPos > 2 Then
            Folders.Add(Strings.Left(Path, BackSlashPos), Strings.Left(Path, BackSlashPos))
            If Err.Number = 0 Then
                DecomposeFolders(Strings.Left(Path, BackSlashPos - 1), Folders)
            End If
        End If
    End Sub
    Private Sub SelectAllorNone(ByRef AllorNone As Boolean)
        On Error Resume Next

    End Sub

    Private Sub LnkShowFolders_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LnkShowFolders.LinkClicked
        Dim Vis As Boolean
        With PnlFolders
            Vis = .Visible
            ' Toggles the visibility of the folder panel.
            .Visible = Not Vis
        End With
    End Sub

    Private Sub TvwFolders_AfterCheck(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TvwFolders.AfterCheck
        ' Setting Checked from code raises AfterCheck with Action Unknown. This test stops each
        ' descendant set by MarkFolders from starting its own cascade, since MarkFolders already
        ' recurses through them.
        If e.Action <> TreeViewAction.Unknown And chkSubFolder.Checked = True Then
            MarkFolders(e.Node, e.Node.Checked)
        End If
    End Sub

    Private Sub TvwFolders_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TvwFolders.AfterSelect
        ' Selecting a node expands it, which reveals the next level.
        e.Node.Expand()
    End Sub

    Private Sub TvwFolders_NodeMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TvwFolders.NodeMouseClick
    End Sub

    Private Sub LnkExpand_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LnkExpand.LinkClicked
        TvwFolders.ExpandAll()
    End Sub

    Private Sub LnkCollapse_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LnkCollapse.LinkClicked
        TvwFolders.CollapseAll()
    End Sub

    ''' <summary>
    ''' Sets the node and then every descendant, depth-first.
    ''' </summary>
    Private Sub MarkFolders(ByVal p As TreeNode, ByVal Mark As Boolean)
        p.Checked = Mark
        For Each N As TreeNode In p.Nodes
            MarkFolders(N, Mark)
        Next
    End Sub

    Private Sub LnkClearMarks_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LnkClearMarks.LinkClicked
        ' Every root is cleared with its subtree; AfterCheck ignores these changes because they
        ' are made from code.
        For Each N As TreeNode In TvwFolders.Nodes
            MarkFolders(N, False)
        Next
    End Sub

    Private Sub TableLayoutPanel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs)

    End Sub

    Private Sub chkIfAllMarked_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIfAllMarked.CheckedChanged
        If Not chkIfAllMarked.Checked Then
            ' A warning is shown only when the safety option is turned off.
            MsgBox(My.Resources.DialogMessage.SM_WarnMarkAll, MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub BtnMarkAllExceptOne_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnMarkAllExceptOne.Click
        BGWorkFillFolders.CancelAsync()
        ' This bypasses every criterion and the marking worker: it runs on the UI thread and
        ' closes the form with OK.
        mSearchDB.MarkAllExceptOne()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' One folder row, carried from the fill worker to the progress handler.
    ''' </summary>
    Private Structure NodeAdded
        Dim ds() As String
        Dim FolderID As Integer
    End Structure
    Private Sub BGWorkFillFolders_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BGWorkFillFolders.DoWork
        ' Passing the worker selects the reporting branch of InitFolders.
        InitFolders(BGWorkFillFolders)
    End Sub

    Private Sub BGWorkFillFolders_ProgressChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BGWorkFillFolders.ProgressChanged
        ' Progress codes are 0 at the start (no action), 50 for each folder and 100 at the end,
        ' which hides LabelBuilding.
        If e.ProgressPercentage = 0 Then
        End If
        If e.ProgressPercentage = 100 Then
            LabelBuilding.Visible = False
        End If
        If e.ProgressPercentage = 50 Then
            ' This runs on the UI thread, so each reported path is added to the tree through the
            ' same AddPathRecursive that the synchronous branch uses.
            Dim Folder As NodeAdded = e.UserState
            Dim FirstNode As TreeNode = TvwFolders.Nodes.Item(Folder.ds(0))
            If FirstNode Is Nothing Then
                FirstNode = TvwFolders.Nodes.Add(Folder.ds(0), Folder.ds(0))
            End If
            AddPathRecursive(FirstNode, Folder.ds, Folder.FolderID)
        End If
    End Sub

    ''' <summary>
    ''' A snapshot of the form's choices, so the worker reads no controls.
    ''' </summary>
    Private Structure MarkArguments
        Public CheckedNodes As List(Of TreeNode)
        Public PatternText As String
        Public NotMarkAll As Boolean
        Public MarkAllUnselect As Boolean
        Public DateSelect As Integer
        Public SizeSelect As Integer
        Public LengthSelect As Integer
    End Structure
    Private Sub BGWorkMark_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BGWorkMark.DoWork
        Dim MarkArg As MarkArguments = e.Argument
        ' The set of folders to mark is rebuilt from scratch on each run and committed by
        ' UpdateFoldersToMark before any marking.
        mSearchDB.DeleteAllFoldersToMark()
        Dim MarkFolder As Boolean = False
        ' Only nodes with a Tag are real folders from the search. Intermediate path nodes are
        ' skipped, and MarkFolder stays False unless at least one tagged folder was checked.
        For Each crNode As TreeNode In MarkArg.CheckedNodes
            If Not crNode.Tag Is Nothing Then
                MarkFolder = True
                mSearchDB.AddFolderToMark(crNode.Tag)
            End If
        Next
        mSearchDB.UpdateFoldersToMark()

        ' Folder or pattern marking without the safety option asks first. Answering Yes turns the
        ' safety option on, so one file of each group is left unmarked below.
        If (MarkFolder = True Or MarkArg.PatternText <> String.Empty) And MarkArg.NotMarkAll = False Then
            If MsgBox(My.Resources.DialogMessage.SM_MarkAll1 + vbCrLf + _
                          My.Resources.DialogMessage.SM_MarkAll2 + vbCrLf + _
                          My.Resources.DialogMessage.SM_MarkAll3, MsgBoxStyle.YesNo Or MsgBoxStyle.MsgBoxSetForeground Or MsgBoxStyle.Critical) = MsgBoxResult.Yes Then
                MarkArg.NotMarkAll = True
            End If
        End If

        'Keep all previous marks
        Dim ErrorCheckingCount As Boolean = False
        ' If counting fails, the code behaves as if marks already exist, so the user is still
        ' asked whether to keep them.
        Dim MarkedCount As Long
        Try
            MarkedCount = mSearchDB.GetMarkedFileCount
        Catch ex As Exception
            ErrorCheckingCount = True
        End Try
        If (MarkedCount > 0 Or ErrorCheckingCount = True) Then
            If (MsgBox(My.Resources.DialogMessage.SM_KeepExist1 + vbCrLf + My.Resources.DialogMessage.SM_KeepExist2, MsgBoxStyle.YesNo Or MsgBoxStyle.MsgBoxSetForeground Or MsgBoxStyle.Exclamation) = MsgBoxResult.No) Then
                mSearchDB.ClearMarks()
            End If
        End If
        ' MarkFolder tells Mark whether to use the committed folder set.
        mSearchDB.Mark(True, MarkArg.DateSelect, MarkArg.LengthSelect, MarkArg.SizeSelect, False, MarkArg.PatternText, MarkFolder)
        With mSearchDB.SrchArg
            ' Group steps run only when files are compared in groups, the same condition that
            ' enables these options when the form loads. Filling unselected groups runs before the
            ' safety step.
            If .UniqueFiles = False And _
            (.SameModDate = True Or _
             .SameFileSize = True Or _
             .SameFileName = True Or _
             .SameFileExt = True Or _
             .SameFileContent = True Or _
             .mMP3Arg.Valid) Then
                If MarkArg.MarkAllUnselect Then ' Fill unselected groups
                    mSearchDB.MarkAllUnSelectedGroups()
                End If
                If MarkArg.NotMarkAll Then ' Safety locking
                    mSearchDB.RescueAllMarkedGroup()
                End If
            End If
        End With
        ' The trimmed pattern is stored once, even when it is empty; the settings are not saved
        ' here.
        If Not My.Settings.SmartMarkerHistory.Contains(MarkArg.PatternText) Then
            My.Settings.SmartMarkerHistory.Add(MarkArg.PatternText)
        End If

    End Sub


    Private Sub BGWorkMark_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BGWorkMark.RunWorkerCompleted
        ' A failed run is reported and leaves this dialog open: the caller is not told it marked.
        If e.Error IsNot Nothing Then
            MarkingDialog.Close()
            MsgBox(e.Error.Message, MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' DialogResult is set to OK before Close, so the caller sees that marking finished.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        MarkingDialog.Close()
        Me.Close()
    End Sub

    Private Sub BGWorkFillFolders_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BGWorkFillFolders.RunWorkerCompleted
        ' LabelBDS is hidden however the fill ended, whether it finished normally, was cancelled
        ' or failed.
        LabelBDS.Visible = False
    End Sub
End Class
