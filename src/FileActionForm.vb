Imports System.Collections.ObjectModel
Imports System.Threading
Imports System.Globalization
Imports System.IO

Public Class FileActionForm

    ''' <summary>
    ''' Delete, move and copy are chosen by the caller. Hard link is entered only through
    ''' OptHardlink, and optypeShortcut only when a caller passes it.
    ''' </summary>
    Enum enumOpType
        OpTypeDel = 0
        OpTypeMove = 1
        OpTypeCopy = 2
        OpTypeHardLink = 3
        optypeShortcut = 4
    End Enum

    Public Property FileAction() As FileAction
        Get
        End Get
        Set(ByVal Value As FileAction)
        End Set
    End Property

    ''' <summary>
    ''' This sets the dialog up for moving and shows it modally. Any error is reported instead of
    ''' being thrown.
    ''' </summary>
    Sub MoveFiles()
        On Error GoTo ErrorHandler
        SetOpType(enumOpType.OpTypeMove)
        ShowDialog()
        Exit Sub
ErrorHandler:
        ReportError(Err.Number, My.Resources.DialogMessage.FAF_MoveFiles_Error)
    End Sub

    Sub CopyFiles()
        On Error GoTo ErrorHandler
        SetOpType(enumOpType.OpTypeCopy)
        ShowDialog()
        Exit Sub
ErrorHandler:
        ReportError(Err.Number, My.Resources.DialogMessage.FAF_CopyFilesError)
    End Sub

    Sub DelFiles()
        On Error GoTo ErrorHandler
        SetOpType(enumOpType.OpTypeDel)
        ShowDialog()
        Exit Sub
ErrorHandler:
        ReportError(Err.Number, My.Resources.DialogMessage.FAF_DelFilesError)
    End Sub


    Private m_OpType As enumOpType
    Private mFileTo As String
    Private mSearchDB As SearchDB     'Reference to search db

    Private mFileAction As FileAction    'this module contains method execute file delete, move, copy

    ''' <summary>
    ''' This is the number of marked file names shown at the top of the confirmation text.
    ''' </summary>
    Private Const mPrevSize As Byte = 10

    Dim mdlgActionProgress As DlgFileActionProgress
    Dim NumberOfMarkedFiles As Integer

    Dim TotalFilesize As Long
    Dim TotalNumFile As Integer
    Private Sub SetOpType(ByRef OpType As enumOpType)

        Me.m_OpType = OpType 'set operation type: move, copy, delete...
        txtDestination.Text = mFileTo

        ' Copy and move need a destination and hide the delete options. Only move offers to remove
        ' empty folders or leave shortcuts.
        If OpType = enumOpType.OpTypeMove Or OpType = enumOpType.OpTypeCopy Then
            'Copy/move
            fraDest.Visible = True
            chkDirStruct.Visible = True
            chkOpenDestDir.Visible = True

            fraDel.Visible = False

            If OpType = enumOpType.OpTypeMove Then
                chkRemoveEmptyDir.Visible = True
                chkShortCut.Visible = True
                Me.Text = My.Resources.DialogMessage.FA_MoveFiles
                chkRemoveEmptyDir.Text = My.Resources.DialogMessage.FA_RemoveEmptyAfterMoving
                chkDirStruct.Text = My.Resources.DialogMessage.FA_MoveWithDirStruct
                chkOpenDestDir.Text = My.Resources.DialogMessage.FA_OpenDestinationFolderAfterMoving
                lblMsg.Text = My.Resources.DialogMessage.FA_MoveMarkedFile2DesFolderQ
            Else
                chkRemoveEmptyDir.Visible = False
                chkShortCut.Visible = False
                Me.Text = My.Resources.DialogMessage.FA_CopyFiles
                chkDirStruct.Text = My.Resources.DialogMessage.FA_CopyWithDirNStruct
                chkOpenDestDir.Text = My.Resources.DialogMessage.FA_OpenDestFolderAfterCopying
                lblMsg.Text = My.Resources.DialogMessage.FA_CopyMarkedFiles2DestFolderQ
            End If
        ElseIf OpType = enumOpType.OpTypeDel Then
            'File Deletion
            Me.imgWarning.Visible = True
            Me.fraDest.Visible = False
            Me.chkDirStruct.Visible = False
            Me.chkOpenDestDir.Visible = False
            Me.chkRemoveEmptyDir.Visible = True
            chkShortCut.Visible = True
            Me.fraDel.Visible = True

            Me.Text = My.Resources.DialogMessage.FA_DeleteFiles
            Me.chkRemoveEmptyDir.Text = My.Resources.DialogMessage.FA_RemoveEmptyDirAfterDel
            Me.lblMsg.Text = My.Resources.DialogMessage.FA_DeleteMarkedFilesQ
        End If

        ' The hard link mode hides every extra option, since it needs no destination and no delete
        ' settings.
        If OpType = enumOpType.OpTypeHardLink Then
            'Replace file by link 
            Me.fraDel.Visible = False
            fraDest.Visible = False

            chkDirStruct.Visible = False
            chkOpenDestDir.Visible = False
            chkRemoveEmptyDir.Visible = False
            chkShortCut.Visible = False
        End If

        If mSearchDB IsNot Nothing Then
            'Get marked files
            lblMsg.Text &= vbNewLine & String.Join(vbNewLine, mSearchDB.GetMarkedFiles(mPrevSize))


            NumberOfMarkedFiles = mSearchDB.GetNumberOfMarkedFile



            ' The first mPrevSize names are already listed above. For example, 25 marked files give
            ' "and 15 more", followed by those 15 names. 1500 marked files give "and 1490 more", but
            ' only 1000 of those names are listed.
            If NumberOfMarkedFiles > mPrevSize Then
                'add right number of not show items 
                lblMsg.Text &= vbNewLine & String.Format(My.Resources.DialogMessage.FAF_AndMoreFile, NumberOfMarkedFiles - mPrevSize) & vbNewLine
                'add max 1000 more items
                lblMsg.Text &= vbNewLine & String.Join(vbNewLine, mSearchDB.GetMarkedFiles(-1), mPrevSize, _
                                                       CInt(IIf(NumberOfMarkedFiles - mPrevSize > 1000, 1000, NumberOfMarkedFiles - mPrevSize)))
            End If
        End If


        Me.ActiveControl = BtnNo
    End Sub

    ''' <summary>
    ''' The form is only hidden here, so the caller can still read DialogResult.No.
    ''' </summary>
    Private Sub BtnNo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtnNo.Click
        Try

            Me.Hide()
            Me.DialogResult = System.Windows.Forms.DialogResult.No
        Catch ex As Exception
            ReportError(Err.Number, My.Resources.DialogMessage.FA_CancelButtonClickError)
        End Try
    End Sub

    Private Sub cmdBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowse.Click
        On Error GoTo ErrorHandler
        If mFileTo = "" Then mFileTo = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        If DlgFolderBrowser.ShowDialog() = Windows.Forms.DialogResult.OK Then
            mFileTo = DlgFolderBrowser.SelectedPath
            txtDestination.Text = mFileTo
        End If

        Exit Sub
ErrorHandler:
        ReportError(Err.Number, My.Resources.DialogMessage.FA_cmdBrowseClickError)
    End Sub

    Private Sub OKButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click
        Try
            Dim bOpenDestFolder, bRemoveEmptyDirAfterOp As Boolean
            Dim CreateDirStruct As Boolean
            Dim RecycleOpt As Microsoft.VisualBasic.FileIO.RecycleOption
            Dim sDestFolder As String

            sDestFolder = txtDestination.Text
            bRemoveEmptyDirAfterOp = Me.chkRemoveEmptyDir.Checked

            If m_OpType = enumOpType.OpTypeCopy Or m_OpType = enumOpType.OpTypeMove Then
                'check destination folder
                If sDestFolder.Trim = "" Then
                    MsgBox(My.Resources.DialogMessage.FA_EmptyDir, MsgBoxStyle.Exclamation)
                    Exit Sub
                End If

                ' Answering Yes goes on even though the destination folder does not exist yet.
                If Not System.IO.Directory.Exists(sDestFolder) Then
                    If MsgBoxResult.No = MsgBox(My.Resources.DialogMessage.FA_DestPathNotExistContinueQ, MsgBoxStyle.YesNo Or MsgBoxStyle.Question) Then
                        txtDestination.Focus()
                        Exit Sub
                    End If
                End If

                CreateDirStruct = (chkDirStruct.CheckState = CheckState.Checked)

            End If

            If mFileAction Is Nothing Then
                mFileAction = New FileAction(mSearchDB)
            End If

            Select Case m_OpType
                Case enumOpType.OpTypeMove
                    bOpenDestFolder = chkOpenDestDir.Checked
                    ' Each key must match the name DoWork reads back. VB Collection keys ignore
                    ' case, so "chkShortCut" and "chkShortcut" find the same item.
                    Dim oArgs As New Collection
                    oArgs.Add(sDestFolder, "sDestFolder")
                    oArgs.Add(CreateDirStruct, "CreateDirStruct")
                    oArgs.Add(bOpenDestFolder, "bOpenDestFolder")
                    oArgs.Add(chkRemoveEmptyDir.Checked, "chkRemoveEmptyDir")

                    ' Progress and completion events are posted to this UI thread. They cannot run
                    ' before mdlgActionProgress is assigned on the next line, as long as nothing
                    ' between here and ShowDialog pumps messages.
                    BackgroundWorker1.RunWorkerAsync(oArgs)
                    Me.mdlgActionProgress = New DlgFileActionProgress(BackgroundWorker1, enumOpType.OpTypeMove)

                    mdlgActionProgress.ShowDialog()
                Case enumOpType.OpTypeCopy
                    bOpenDestFolder = chkOpenDestDir.Checked
                    Dim oArgs As New Collection
                    oArgs.Add(sDestFolder, "sDestFolder")
                    oArgs.Add(CreateDirStruct, "CreateDirStruct")
                    oArgs.Add(bOpenDestFolder, "bOpenDestFolder")

                    BackgroundWorker1.RunWorkerAsync(oArgs)
                    Me.mdlgActionProgress = New DlgFileActionProgress(BackgroundWorker1, enumOpType.OpTypeCopy)
                    ' DoWork opens the destination folder when asked to, as for a move.
                    mdlgActionProgress.ShowDialog()

                Case enumOpType.OpTypeDel
                    ' Deleting more than 100 files needs the user to type the exact count. A wrong
                    ' answer asks again, and an empty answer (which is also what Cancel returns)
                    ' aborts before any work starts.
                    If NumberOfMarkedFiles > 100 Then
                        Dim Answer As String = InputBox(String.Format(My.Resources.DialogMessage.FAF_ConfirmDelete, NumberOfMarkedFiles))
                        'Confirm for deletion
                        While Answer <> NumberOfMarkedFiles.ToString And Answer <> ""
                            MsgBox(My.Resources.DialogMessage.FAF_ConfirmDeleteFail, MsgBoxStyle.Exclamation)
                            Answer = InputBox(String.Format(My.Resources.DialogMessage.FAF_ConfirmDelete, NumberOfMarkedFiles))
                        End While

                        If Answer = "" Then Exit Sub
                    End If

                    'Perform deletion if user confirm delete 
                    'move to recycle bin or ... 
                    If optRecycleBin.Checked Then
                        RecycleOpt = FileIO.RecycleOption.SendToRecycleBin
                    Else
                        RecycleOpt = FileIO.RecycleOption.DeletePermanently
                    End If

                    Dim oArgs As New Collection
                    ' The "AllowUndo" key carries a RecycleOption value, not a Boolean.
                    oArgs.Add(RecycleOpt, "AllowUndo")
                    oArgs.Add(chkRemoveEmptyDir.Checked, "chkRemoveEmptyDir")
                    oArgs.Add(chkShortCut.Checked, "chkShortCut")

                    BackgroundWorker1.RunWorkerAsync(oArgs)
                    Me.mdlgActionProgress = New DlgFileActionProgress(BackgroundWorker1, enumOpType.OpTypeDel)
                    mdlgActionProgress.ShowDialog()

                Case enumOpType.OpTypeHardLink
                    ' Hard link and shortcut operations take no arguments, and DoWork reads none
                    ' for them.
                    BackgroundWorker1.RunWorkerAsync()
                    Me.mdlgActionProgress = New DlgFileActionProgress(BackgroundWorker1, enumOpType.OpTypeHardLink)

                    mdlgActionProgress.ShowDialog()
                Case enumOpType.optypeShortcut
                    BackgroundWorker1.RunWorkerAsync()
                    Me.mdlgActionProgress = New DlgFileActionProgress(BackgroundWorker1, enumOpType.optypeShortcut)

                    mdlgActionProgress.ShowDialog()
            End Select

            ' This is reached only after the progress dialog has closed. Yes tells the caller that
            ' the action ran; OK sets it here rather than as the button's DialogResult, which
            ' Windows Forms applies at the click, closing the dialog even when a check above
            ' failed.
            Me.DialogResult = DialogResult.Yes

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    Public Sub New()
        ' The UI culture must be set before InitializeComponent, because ApplyResources reads the
        ' localized strings and layout at that point.
        Threading.Thread.CurrentThread.CurrentUICulture = New CultureInfo(My.Settings.Language)
        InitializeComponent()
    End Sub

    Public Sub New(ByVal OpType As enumOpType, ByRef SrchDB As SearchDB)
        Threading.Thread.CurrentThread.CurrentUICulture = New CultureInfo(My.Settings.Language)
        InitializeComponent()

        mSearchDB = SrchDB

        TotalFilesize = 0
        TotalNumFile = 0

        SetOpType(OpType)
    End Sub

    ''' <summary>
    ''' The options in fraDel are radio buttons, so m_OpType follows whichever option was checked
    ''' last. Here it switches to the hard link operation, and the other two options switch it back
    ''' to deletion.
    ''' </summary>
    Private Sub OptHardlink_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptHardlink.CheckedChanged
        chkRemoveEmptyDir.Visible = Not OptHardlink.Checked
        chkShortCut.Visible = Not OptHardlink.Checked

        If OptHardlink.Checked Then
            m_OpType = enumOpType.OpTypeHardLink
        End If
    End Sub

#Region "Replace by NTFS hardlink"
    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) _
                        Handles BackgroundWorker1.DoWork

        AppLogHelper.LogFileActionStart()

        Select Case m_OpType
            Case enumOpType.OpTypeHardLink

                mFileAction.ReplaceByHardLink(BackgroundWorker1, TotalNumFile, TotalFilesize)

            Case enumOpType.optypeShortcut

            Case enumOpType.OpTypeMove
                Dim Args As Collection = e.Argument
                Dim sDestFolder As String = Args("sDestFolder")
                Dim bOpenDestFolder, bRemoveEmptyDirAfterOp, CreateDirStruct As Boolean
                CreateDirStruct = Args("CreateDirStruct")
                bOpenDestFolder = Args("bOpenDestFolder")
                bRemoveEmptyDirAfterOp = Args("chkRemoveEmptyDir")

                mFileAction.MoveFiles(sDestFolder, CreateDirStruct, bRemoveEmptyDirAfterOp, BackgroundWorker1, chkShortCut.Checked)

                If bOpenDestFolder Then 'open destination folder
                    Process.Start(sDestFolder)
                End If

                If bRemoveEmptyDirAfterOp Then
                    mFileAction.RemoveEmptyDir(BackgroundWorker1)
                End If

            Case enumOpType.OpTypeCopy
                Dim Args As Collection = e.Argument
                Dim sDestFolder As String = Args("sDestFolder")
                Dim bOpenDestFolder, CreateDirStruct As Boolean
                CreateDirStruct = Args("CreateDirStruct")
                bOpenDestFolder = Args("bOpenDestFolder")

                mFileAction.CopyFiles(sDestFolder, CreateDirStruct, BackgroundWorker1)

                If bOpenDestFolder Then 'open destination folder
                    Process.Start(sDestFolder)
                End If

            Case enumOpType.OpTypeDel
                Dim Args As Collection = e.Argument
                Dim RecycleOpt As FileIO.RecycleOption = Args("AllowUndo")
                Dim bRemoveEmptyDirAfterOp As Boolean = Args("chkRemoveEmptyDir")
                Dim bUseShortcut As Boolean = Args("chkShortcut")

                ' Replacing by shortcut takes precedence over plain deletion, and empty folders
                ' are still removed afterwards in either case.
                If bUseShortcut Then
                    mFileAction.ReplaceByShortCut(BackgroundWorker1, RecycleOpt, TotalNumFile, TotalFilesize)
                Else
                    mFileAction.DeleteFiles(RecycleOpt, bRemoveEmptyDirAfterOp, BackgroundWorker1, chkShortCut.Checked, TotalNumFile, TotalFilesize)
                End If

                If bRemoveEmptyDirAfterOp Then
                    mFileAction.RemoveEmptyDir(BackgroundWorker1)
                End If
        End Select

    End Sub

    Private Sub BackgroundWorker1_ProgressChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) _
    Handles BackgroundWorker1.ProgressChanged
        ' ProgressPercentage must lie within the bar's range (0 to 100 by default). UserState must
        ' not be Nothing, because ToString is called on it.
        mdlgActionProgress.ProgressBar1.Value = e.ProgressPercentage
        mdlgActionProgress.LabelFile.Text = e.UserState.ToString
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) _
Handles BackgroundWorker1.RunWorkerCompleted
        If e.Cancelled Then
            mdlgActionProgress.Dispose()
        End If

        ' An exception that ended the work is logged, so the dialog below counts it and names it.
        If e.Error IsNot Nothing Then AppLogHelper.LogException(e.Error, "")
        AppLogHelper.LogFileActionComplete()

        ' Closing the progress dialog returns control from its ShowDialog in OKButton_Click once
        ' this handler ends. (Disposing it instead leaves Mono's modal loop running.)
        mdlgActionProgress.Close()

        ' A zero count shows only a completion message and no space-saving report. Move and copy
        ' pass no totals to FileAction, so they never add to the count.
        If TotalNumFile = 0 Or e.Error IsNot Nothing Then
            Dim ErrorDialog As New DlgError(If(e.Error Is Nothing, "File Action Complete", e.Error.Message))
            ErrorDialog.ShowDialog()
        Else
            Dim sTitle As String

            ' Any other operation falls back to the deletion title. Shortcut replacement runs
            ' under OpTypeDel, so it reports as deletion as well.
            Select Case m_OpType
                Case enumOpType.OpTypeDel
                    sTitle = " (Deletion)"
                Case enumOpType.OpTypeHardLink
                    sTitle = " (Replace by NTFS Link)"
                Case Else
                    sTitle = " (Deletion)"
            End Select
            sTitle = My.Resources.DialogMessage.RD_SaveSpaceAction & sTitle

            Dim Report As New DlgDupeReport(sTitle, TotalNumFile, TotalFilesize)
            Report.ShowDialog()
        End If
    End Sub
#End Region

  
    Private Sub FileActionForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A hard link makes one file stand in for another, so it is offered only when the search
        ' compared file content. It is also off for unique-file searches and in the free edition.
        OptHardlink.Enabled = MainLib.gSearchDB.SrchArg.SameFileContent And Not MainLib.gSearchDB.SrchArg.UniqueFiles And Not My.Settings.IsFreeEdition
        chkRemoveEmptyDir.Enabled = Not My.Settings.IsFreeEdition
        chkShortCut.Enabled = Not My.Settings.IsFreeEdition
    End Sub

    Private Sub optRecycleBin_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optRecycleBin.CheckedChanged
        ' Visibility is taken from OptHardlink, so the empty-folder option comes back once the
        ' hard link option is left.
        chkRemoveEmptyDir.Visible = Not OptHardlink.Checked

        If optRecycleBin.Checked Then
            m_OpType = enumOpType.OpTypeDel
        End If
    End Sub

    Private Sub optDelPermanently_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDelPermanently.CheckedChanged
        chkRemoveEmptyDir.Visible = Not OptHardlink.Checked
        If optDelPermanently.Checked Then
            m_OpType = enumOpType.OpTypeDel
        End If
    End Sub

 

    Private Sub LnkHardlink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LnkHardlink.LinkClicked
        ' The help file is looked up next to the executable.
        HTMLHelp_BaseCall(IntPtr.Zero, Application.StartupPath & "\NoClone.chm::/hardlink.htm", 0, 0)
    End Sub

   
End Class
