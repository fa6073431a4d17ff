' Shows search results in a virtual-mode grid that reads each cell through a DBCache over a
' SearchDB, and keeps a statistics label up to date using a background worker. ShowResult stores
' the SearchDB, rebuilds the columns in FillDupes, then calls RefreshResult to set the row count
' and start the counter. After that the grid pulls cells through CellValueNeeded and pushes
' "Marked" edits back through CellValuePushed. DoWork packs the counts into a five-element array
' for ProgressChanged, which writes the label and shows the report once per result. FillDupes must
' run first, because RefreshResult exits while the grid has at most one column and the handlers
' read memoryCache.
Imports System.ComponentModel

Public Class ResultPanel
    Inherits BasePane

    Public Sub New()
        ' The UI culture is set before InitializeComponent so that the resources loaded there use
        ' the configured language.
        Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo(My.Settings.Language)
        ' This call is required by the GUI Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        CaptionText = "Search Result"

    End Sub

    Public Event OnSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event OnResultFilesRClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    Public Event OnStatCounted(ByVal TotalNumFile As Integer, ByVal TotalFileSize As Long)

    ''' <summary>
    ''' The SearchDB being shown. Load sets it to gSearchDB, and ShowResult and RefreshResult
    ''' replace it.
    ''' </summary>
    Private mSrchDB As SearchDB
    Private dlgLoading As DlgResultLoading
    ''' <summary>
    ''' Replaced on every FillDupes, so it always belongs to the SearchDB whose columns the grid
    ''' shows.
    ''' </summary>
    Public memoryCache As DBCache
    ''' <summary>
    ''' These totals come from the last DoWork run with argument True. A run with False leaves them
    ''' as they are and reuses them.
    ''' </summary>
    Private Shared DupeGroupCount, FileCount, MaxRecoverable As Long
    ''' <summary>
    ''' Stored by ShowResult, so a False value also silences every later RefreshResult until the
    ''' next ShowResult.
    ''' </summary>
    Private mRefreshCount As Boolean
    ''' <summary>
    ''' Nothing means the report for the current result has not been shown yet.
    ''' </summary>
    Private dlgreport As DlgDupeReport

    ''' <summary>
    ''' RefreshCount False shows the rows without starting the statistics worker.
    ''' </summary>
    Public Sub ShowResult(ByRef SrchDB As SearchDB, Optional ByVal RefreshCount As Boolean = True)

        mRefreshCount = RefreshCount 'User choose whether they want initial scan result or display a search result

        If Not dgvResult.Enabled Then dgvResult.Enabled = True

        If DesignMode Then Exit Sub
        mSrchDB = SrchDB
        ' SrchArg is reloaded before FillDupes because the choice of visible columns depends on
        ' its flags.
        mSrchDB.GetCriteria(mSrchDB.SrchArg) 'Reload SrchArg, restoring saved search

        FillDupes()
        ' Passing True for ClearPagingTable and Invalidate resets the paging and discards all
        ' buffered cell values for the new column layout.
        RefreshResult(SrchDB, True, , True)
    End Sub

    ''' <summary>
    ''' ClearPagingTable False keeps the current row count, for cases that only re-sort or drop a
    ''' filter.
    ''' </summary>
    Public Sub RefreshResult(ByRef SrchDB As SearchDB, ByVal ClearPagingTable As Boolean, Optional ByRef BGWorkFilter As BackgroundWorker = Nothing, Optional ByVal Invalidate As Boolean = False)
        ' Exits when the columns have not been built, for example after NewResult has set
        ' ColumnCount to 0.
        If dgvResult.ColumnCount <= 1 Then Exit Sub

        mSrchDB = SrchDB
        If ClearPagingTable Then 'sometime we only rmove filtering, sort cases we just resort existing collection
            mSrchDB.ClearPaging()
            dgvResult.RowCount = mSrchDB.GetUIResultCount
        End If

        If Invalidate Then
            ' Drops the buffered values so that the next CellValueNeeded fetches fresh data.
            memoryCache.Invalidate()
        End If

        ' Placeholder text that stays until ProgressChanged writes the real figures.
        lblDupeCount.Text = My.Resources.DialogMessage.DB_GetStat

        If mRefreshCount Then
            ' True makes DoWork recompute the group count, file count and maximum recoverable
            ' size. If the worker is busy, the request is dropped, not queued.
            If Not BackgroundWorker1.IsBusy Then BackgroundWorker1.RunWorkerAsync(True) 'update UI Data count
            dgvResult.Refresh()
        End If
    End Sub

    Private Sub FillDupes()
        If DesignMode Then Exit Sub

        ' The 1000 is passed to the new cache, which is bound to the current SearchDB.
        memoryCache = New DBCache(mSrchDB, 1000)

        Try
            ' A NullReferenceException while clearing is ignored so the rebuild goes on.
            dgvResult.Columns.Clear()
        Catch ex1 As NullReferenceException
        End Try

        ' The hard-link column is shown only when GetNumberOfMultiSI is above zero.
        Dim HasHardLinks As Boolean = mSrchDB.GetNumberOfMultiSI > 0

        For Each DC As DataColumn In mSrchDB.Columns
            Dim DCol As DataGridViewColumn

            ' Boolean data columns become check boxes; all other columns are text.
            If DC.DataType Is GetType(Boolean) Then
                DCol = New DataGridViewCheckBoxColumn()
                DCol.CellTemplate = New DataGridViewCheckBoxCell()
            Else
                DCol = New DataGridViewTextBoxColumn()
                DCol.CellTemplate = New DataGridViewTextBoxCell()

                Select Case DC.ColumnName
                    Case "ModDate"
                        DCol.HeaderText = My.Resources.DialogMessage.RC_ModifiedDate
                    Case Else
                        DCol.HeaderText = DC.ColumnName
                End Select
            End If

            DCol.Name = DC.ColumnName

            If DC.ColumnName = "FileID" Then DCol.Visible = False

            ' Only "Marked" is editable, so CellValuePushed receives edits for that column alone.
            If DC.ColumnName = "Marked" Then
                DCol.ReadOnly = False
            Else
                DCol.ReadOnly = True
            End If

            ' These assignments run after the Select Case and override it. For example, "FileSize"
            ' gets RC_FileSize, and any name not listed keeps its own name as the header.
            If DC.ColumnName = "ModDate" Then DCol.HeaderText = My.Resources.DialogMessage.RC_ModifiedDate
            If DC.ColumnName = "FileName" Then DCol.HeaderText = My.Resources.DialogMessage.RC_FileName
            If DC.ColumnName = "FolderPath" Then DCol.HeaderText = My.Resources.DialogMessage.RC_FolderPath
            If DC.ColumnName = "FileSize" Then DCol.HeaderText = My.Resources.DialogMessage.RC_FileSize
            If DC.ColumnName = "NTFSNumOfLinks" Then DCol.HeaderText = My.Resources.DialogMessage.RC_NTFS
            If DC.ColumnName = "DupeGroupID" Then DCol.HeaderText = My.Resources.DialogMessage.RC_DupeGroup

            If DC.ColumnName = "Album" Then DCol.HeaderText = My.Resources.DialogMessage.RP_Album
            If DC.ColumnName = "Artist" Then DCol.HeaderText = My.Resources.DialogMessage.RP_Artist
            If DC.ColumnName = "Comment" Then DCol.HeaderText = My.Resources.DialogMessage.RP_Comment
            If DC.ColumnName = "Genre" Then DCol.HeaderText = My.Resources.DialogMessage.RP_Genre
            If DC.ColumnName = "TrackNo" Then DCol.HeaderText = My.Resources.DialogMessage.RP_TrackNo
            If DC.ColumnName = "SongName" Then DCol.HeaderText = My.Resources.DialogMessage.RP_SongName
            If DC.ColumnName = "Year" Then DCol.HeaderText = My.Resources.DialogMessage.RP_Year

            ' These mail columns use fixed English headers, not resource strings.
            If DC.ColumnName = "EntryID" Then DCol.Visible = False
            If DC.ColumnName = "Title" Then DCol.HeaderText = "Subject"
            If DC.ColumnName = "ReceivedDate" Then DCol.HeaderText = "Received"
            If DC.ColumnName = "FromAddr" Then DCol.HeaderText = "From"
            If DC.ColumnName = "ToAddr" Then DCol.HeaderText = "To"
            If DC.ColumnName = "BodySize" Then DCol.HeaderText = "Mail body Size"
            If DC.ColumnName = "DupeMailID" Then DCol.HeaderText = "Duplicate Groups"

            ' The Tag keeps the data column name, and onColumnSort later raises it.
            DCol.Tag = DC.ColumnName

            With mSrchDB
                ' Every column except NTFSNumOfLinks and DupeGroupID is added. NTFSNumOfLinks is
                ' added only when hard links exist. DupeGroupID is added only when UniqueFiles is
                ' off and at least one Same* flag or the MP3 argument is set.
                If (DC.ColumnName <> "NTFSNumOfLinks" And DC.ColumnName <> "DupeGroupID") Or _
                   (DC.ColumnName = "NTFSNumOfLinks" And HasHardLinks) Or _
                   (DC.ColumnName = "DupeGroupID" And (.SrchArg.UniqueFiles = False And _
                                      (.SrchArg.SameFileContent Or _
                                      .SrchArg.SameModDate Or _
                                      .SrchArg.SameFileExt Or _
                                      .SrchArg.SameFileName Or _
                                      .SrchArg.SameFileSize Or _
                                      .SrchArg.mMP3Arg.Valid = True))) Then 'Do not display NTFS Column if there is no hard link
                    dgvResult.Columns.Add(DCol)
                End If
            End With
        Next

        ' In virtual mode the grid holds no data itself; every visible cell is requested through
        ' CellValueNeeded.
        dgvResult.VirtualMode = True
        dgvResult.RowCount = mSrchDB.GetUIResultCount
    End Sub

    Private Sub ResultPanel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If DesignMode Then Exit Sub
        ' Until ShowResult runs, the panel points at the global gSearchDB.
        mSrchDB = gSearchDB
    End Sub

    Private Sub dgvResult_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvResult.CellClick
    End Sub

    Private Sub dgvResult_CellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvResult.CellValidated
    End Sub

    Private Sub dgvResult_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvResult.CellValueChanged
    End Sub

    ''' <summary>
    ''' Called for each cell the grid draws; the cache is addressed by grid row index and grid
    ''' column index.
    ''' </summary>
    Private Sub dgvResult_CellValueNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValueEventArgs) Handles dgvResult.CellValueNeeded
        'this event occurs when datagridview need to (re)draw a cell on the screen
        e.Value = memoryCache.RetrieveElement(e.RowIndex, e.ColumnIndex) 'this one is buffered

        Exit Sub
    End Sub

    Private Sub dgvResult_CellValuePushed(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValueEventArgs) Handles dgvResult.CellValuePushed
        Dim RowCells As DataGridViewCellCollection = dgvResult.Rows(e.RowIndex).Cells 'Return entire row, so can be referred to column name
        ' A negative column index is a row-header cell and carries no value to store.
        If e.ColumnIndex < 0 Then Exit Sub
        Dim ColumnName As String = dgvResult.Columns(e.ColumnIndex).Name
        If ColumnName = "Marked" Then
            Dim Marked As Boolean = CType(e.Value, Boolean)
            ' The cache is updated first, so a redraw shows the new check state without fetching
            ' it again.
            memoryCache.InvalidateCell(e.RowIndex, e.ColumnIndex, Marked)
            ' Files are updated by FileID and FileName, and mail items by EntryID.
            If mSrchDB.SrchArg.mEmailArg.Valid = False Then
                mSrchDB.UpdateFile(RowCells("FileID").Value, RowCells("FileName").Value, Marked)
            Else
                Dim EntryID As String = RowCells("EntryID").Value
                mSrchDB.UpdateMailItem(EntryID, Marked)
            End If

            ' Recounts the marked items without recomputing the shared totals.
            UpdateNumOfMarked()
        End If
    End Sub

    Private Sub dgvResult_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvResult.DataError
    End Sub

    'Why not just using CellValueNeed Event: it doesnt fire when re-sort

    Private Sub dgvResult_RowPrePaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPrePaintEventArgs) Handles dgvResult.RowPrePaint
        ' The back color alternates between FloralWhite and LightSteelBlue each time the group ID
        ' differs from the previous row's. For example, IDs 5,5,7,7,9 paint white, white, blue,
        ' blue, white. The previous row's style is read, so the result depends on the rows above
        ' having been painted.
        Try
            Dim dupeColName As String
            ' Mail results group by DupeMailID; file results group by DupeGroupID.
            dupeColName = IIf(MainLib.gSearchDB.SrchArg.mEmailArg.Valid = True, "DupeMailID", "DupeGroupID")

            If e.RowIndex = 0 Then
                dgvResult.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.FloralWhite 'reset color to default for first row
            ElseIf dgvResult.Rows(e.RowIndex).Cells(dupeColName).Value <> dgvResult.Rows(e.RowIndex - 1).Cells(dupeColName).Value Then
                If dgvResult.Rows(e.RowIndex - 1).DefaultCellStyle.BackColor = Color.LightSteelBlue Then
                    dgvResult.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.FloralWhite
                Else
                    dgvResult.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.LightSteelBlue
                End If
            Else
                dgvResult.Rows(e.RowIndex).DefaultCellStyle.BackColor = dgvResult.Rows(e.RowIndex - 1).DefaultCellStyle.BackColor
            End If
        Catch ex As Exception
            ' Any exception, such as the group column not having been added, is swallowed and
            ' leaves the row's color unchanged.
            ex = ex
        End Try

    End Sub

    Private Sub dgvResult_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvResult.SelectionChanged
        RaiseEvent OnSelectedIndexChanged(sender, e)
    End Sub

    Public Property DBCache() As DBCache
        Get

        End Get
        Set(ByVal value As DBCache)

        End Set
    End Property

    Private Sub PushItem(ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)

    End Sub

    ''' <summary>
    ''' Argument False reuses the stored totals and recounts only the marked and selected items; the
    ''' call is dropped while the worker is busy.
    ''' </summary>
    Public Sub UpdateNumOfMarked()
        If BackgroundWorker1.IsBusy = False Then BackgroundWorker1.RunWorkerAsync(False)
    End Sub

    ''' <summary>
    ''' Runs on the worker thread; the figures reach the UI only through ReportProgress.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        If CType(e.Argument, Boolean) Then
            'need to be recreated when user choose a new scan
            DupeGroupCount = mSrchDB.GetDupeGroupCount()
            FileCount = mSrchDB.GetUIResultCount
            MaxRecoverable = mSrchDB.GetMaxRecoverable
        End If

        Dim numOfMarked As Long = IIf(MainLib.gSearchDB.SrchArg.mEmailArg.Valid = True, MainLib.gSearchDB.GetNumberOfMarkedMail, MainLib.gSearchDB.GetNumberOfMarkedFile)
        Dim numOfSelected As Long = dgvResult.SelectedRows.Count

        ' The array order must match the indices ProgressChanged reads: groups, files, recoverable
        ' size, marked, selected.
        Dim params(4) As Long
        params(0) = DupeGroupCount 'Total num of dupe group
        params(1) = FileCount
        params(2) = MaxRecoverable
        params(3) = numOfMarked
        params(4) = numOfSelected

        ' ReportProgress throws InvalidOperationException unless WorkerReportsProgress is True, so
        ' the flag is set just before the call.
        BackgroundWorker1.WorkerReportsProgress = True
        BackgroundWorker1.ReportProgress(0, params)
    End Sub

    ''' <summary>
    ''' Resetting dlgreport lets the next result show its report again.
    ''' </summary>
    Public Sub NewResult()
        dlgreport = Nothing
        ' The rows go first: Mono removes the columns one by one, and a selected row would
        ' raise SelectionChanged (and so the preview) with half the columns gone.
        dgvResult.RowCount = 0
        dgvResult.ColumnCount = 0
        ' The label is cleared so no figures from the previous result remain.
        lblDupeCount.Text = ""
    End Sub

    ''' <summary>
    ''' Runs on the UI thread and unpacks the array that DoWork packed.
    ''' </summary>
    Private Sub BackgroundWorker1_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        Dim DupeGroupCount As Long = e.UserState(0)
        Dim FileCount As Long = e.UserState(1)
        Dim MaxRecoverable As Long = e.UserState(2)
        Dim numOfMarked As Long = e.UserState(3)
        Dim numOfSelected As Long = e.UserState(4)

        ' Three formats are used: file duplicates, plain file results, and mail duplicates.
        With mSrchDB
            If .SrchArg.mEmailArg.Valid = False Then
                If (.SrchArg.SameFileContent Or _
                  .SrchArg.SameModDate Or _
                  .SrchArg.SameFileExt Or _
                  .SrchArg.SameFileName Or _
                  .SrchArg.SameFileSize Or _
                  .SrchArg.mMP3Arg.Valid) And .SrchArg.UniqueFiles = False Then

                    ' The first value is the number of redundant files. For example, 10 files in 3
                    ' groups gives 10 - 3 = 7.
                    lblDupeCount.Text = String.Format(My.Resources.DialogMessage.RP_DupeStat, FileCount - DupeGroupCount, _
                                                      DupeGroupCount, FileCount, FormatFileSize(MaxRecoverable), numOfMarked, numOfSelected)
                Else
                    lblDupeCount.Text = String.Format(My.Resources.DialogMessage.RP_ResultStat, FileCount, numOfMarked, numOfSelected)
                End If
            Else
                lblDupeCount.Text = String.Format(My.Resources.DialogMessage.RP_DupeMailStat, FileCount - DupeGroupCount, _
                                                  DupeGroupCount, FileCount, numOfMarked, numOfSelected)
            End If
        End With

        ' The report dialog and OnStatCounted happen only once per result. NewResult sets
        ' dlgreport back to Nothing, which allows them again. OnStatCounted counts the scan, so
        ' the report shows totals that include it.
        If (dlgreport Is Nothing) And (My.Settings.ShowReports) Then
            RaiseEvent OnStatCounted(FileCount, MaxRecoverable)
            dlgreport = New DlgDupeReport(IIf(mSrchDB.SrchArg.mEmailArg.Valid, "Scan for duplicate email", "Scan for duplicate files"),
                                          FileCount, MaxRecoverable)
            ' ShowDialog is modal, so this handler does not return until the report is closed.
            dlgreport.ShowDialog()
        End If
    End Sub

    Private Sub dgvResult_ColumnHeaderMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvResult.ColumnHeaderMouseDoubleClick
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
    End Sub

    Private Sub dgvResult_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgvResult.MouseClick
    End Sub

    Public Event OnRightClick(ByVal location As Point, ByVal path As String, ByVal filename As String)
    Public Event OnMailRightClick(ByVal location As Point, ByVal EntryID As String)
    Public Event OnOpen(ByVal path As String, ByVal filename As String)
    Public Event OnOpenMail(ByVal EntryID As String)
    Public Event onColumnSort(ByVal Column As String)

    ''' <summary>
    ''' A right click on a data row reads cache columns 1 and 2 as the path and file name, or column
    ''' 1 as the EntryID in mail mode. The location sent is the screen mouse position, not the
    ''' cell-relative one.
    ''' </summary>
    Private Sub dgvResult_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvResult.CellMouseClick, dgvResult.ColumnHeaderMouseClick
        If e.Button = Windows.Forms.MouseButtons.Right And e.RowIndex >= 0 Then
            If MainLib.gSearchDB.SrchArg.mEmailArg.Valid = False Then
                Dim path As String = memoryCache.RetrieveElement(e.RowIndex, 1) 'this one is buffered
                Dim filename As String = memoryCache.RetrieveElement(e.RowIndex, 2) 'this one is buffered

                RaiseEvent OnRightClick(Control.MousePosition, path, filename)
            Else
                Dim EntryID As String = memoryCache.RetrieveElement(e.RowIndex, 1) 'this one is buffered

                RaiseEvent OnMailRightClick(Control.MousePosition, EntryID)
            End If
        End If

        ' A RowIndex below zero means the column header was clicked. Mono raises only
        ' ColumnHeaderMouseClick for a header, so this handler takes both events.
        If e.Button = Windows.Forms.MouseButtons.Left And e.RowIndex < 0 And e.ColumnIndex >= 0 Then
            ' The Tag carries the data column name, so the sort receives the data column name, not
            ' the localized header text.
            RaiseEvent onColumnSort(dgvResult.Columns(e.ColumnIndex).Tag)
        End If

    End Sub

    ''' <summary>
    ''' A double click on a data row reads the same cache columns as the right click and raises the
    ''' matching open event; header double clicks, with RowIndex below zero, are ignored.
    ''' </summary>
    Private Sub dgvResult_CellMouseDoubleClick(sender As Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvResult.CellMouseDoubleClick
        If e.RowIndex >= 0 Then
            If MainLib.gSearchDB.SrchArg.mEmailArg.Valid = False Then
                Dim path As String = memoryCache.RetrieveElement(e.RowIndex, 1) 'this one is buffered
                Dim filename As String = memoryCache.RetrieveElement(e.RowIndex, 2) 'this one is buffered

                RaiseEvent OnOpen(path, filename)
            Else
                Dim EntryID As String = memoryCache.RetrieveElement(e.RowIndex, 1) 'this one is buffered

                RaiseEvent OnOpenMail(EntryID)
            End If
        End If
    End Sub
End Class
