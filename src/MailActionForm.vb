' Applies one action to every mail marked in the search database (delete, permanent delete, or
' move to a chosen Outlook folder) and lists those mails in a grid when the form loads. OK
' validates the move target, opens a progress dialog and passes a MailActionArg to the
' BackgroundWorker. DoWork hands it to one of three loops. Each loop acts on each row through
' OLHelper, reports progress, then removes the handled entry IDs from the search database.
' MoveEntryID is shared by Browse, the path box, validation and the move loop, and the completion
' handler closes the form with OK only when the run succeeded.
Imports System.ComponentModel

Public Class MailActionForm

    Private mOLHelper As OLHelper
    ''' <summary>
    ''' Entry ID of the move target folder; an empty string means no folder has been resolved for
    ''' the current path.
    ''' </summary>
    Private MoveEntryID As String
    ''' <summary>
    ''' Marked mails loaded once in Load; every worker loop reads its EntryID column.
    ''' </summary>
    Private MailList As DataTable
    ''' <summary>
    ''' Created for each run, updated by ProgressChanged and closed by RunWorkerCompleted.
    ''' </summary>
    Private mDlgProgress As DlgMailActionProgress

    Private Sub RadMoveToFolder_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadMoveToFolder.CheckedChanged
        ' The path box and Browse are usable only while the move option is chosen.
        TxtPath.Enabled = RadMoveToFolder.Checked
        BtnBrowse.Enabled = RadMoveToFolder.Checked

    End Sub

    Private Sub MailActionForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The grid is bound to the same table the worker later walks, so exactly the listed rows
        ' are processed.
        MailList = gSearchDB.GetAllMarkedMails()
        dgvMarked.DataSource = MailList
        dgvMarked.Refresh()

    End Sub

    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        Dim lRet As Boolean

        lRet = CtrlValidate()
        ' While the worker runs, the progress dialog is up and OK starts nothing more.
        If lRet And Not BGWMailAction.IsBusy Then
            DoMailAction()
        End If
    End Sub

    Private Function CtrlValidate() As Boolean
        ' A folder picked with Browse has already set MoveEntryID, so the typed path is looked up
        ' only when nothing was picked or the path was edited since. Once found, it is reused on
        ' the next OK.
        If RadMoveToFolder.Checked And MoveEntryID = "" Then
            ' Looks up the typed path starting from the namespace's top-level folders and returns
            ' an empty string when the path is not found.
            MoveEntryID = mOLHelper.GetFoldersEntryID(TxtPath.Text, mOLHelper.OLNS.Folders)
            If MoveEntryID = "" Then
                MsgBox(My.Resources.DialogMessage.MAF_FolderNotExist, MsgBoxStyle.Exclamation)
                TxtPath.Focus()
                Return False
            End If
        End If
        Return True
    End Function

    Private Sub DoMailAction()
        Dim lMailActionArg As MailActionArg

        mDlgProgress = New DlgMailActionProgress(BGWMailAction)
        ' The dialog is shown modeless, so this form keeps handling the worker's progress and
        ' completion events.
        mDlgProgress.Show()

        If RadDeleteToBin.Checked Then
            lMailActionArg.ActionType = MailActionType.Delete
            lMailActionArg.EntryID = ""
            BGWMailAction.RunWorkerAsync(lMailActionArg)
        End If

        If RadPermDelete.Checked Then
            lMailActionArg.ActionType = MailActionType.PermDelete
            lMailActionArg.EntryID = ""
            BGWMailAction.RunWorkerAsync(lMailActionArg)
        End If

        ' The move branch passes the folder that CtrlValidate or Browse resolved.
        If RadMoveToFolder.Checked Then
            lMailActionArg.ActionType = MailActionType.Move
            lMailActionArg.EntryID = MoveEntryID
            BGWMailAction.RunWorkerAsync(lMailActionArg)
        End If

    End Sub

    Private Sub BGWMailAction_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) _
    Handles BGWMailAction.DoWork
        Dim lMailActionArg As MailActionArg

        ' Unboxes the MailActionArg that DoMailAction passed to RunWorkerAsync.
        lMailActionArg = e.Argument
        Select Case lMailActionArg.ActionType
            Case MailActionType.Delete
                DeleteMails()
            Case MailActionType.PermDelete
                PermDeleteMails()
            Case MailActionType.Move
                MoveMails()
        End Select
    End Sub

    Private Sub PermDeleteMails()
        Dim lMailRow As DataRow
        Dim lEntryID As String
        Dim lCount As Integer
        Dim lNMail As Integer
        Dim lNonExistMailEntryID() As String

        ' The array holds one slot per row; with zero rows ReDim(-1) gives an empty array and the
        ' loop never divides by zero.
        lNMail = MailList.Rows.Count
        ReDim lNonExistMailEntryID(lNMail - 1)
        lCount = 0
        For Each lMailRow In MailList.Rows
            lEntryID = lMailRow.Item("EntryID")
            mOLHelper.PermDeleteMail(lEntryID)
            ' The percentage is computed before lCount increases, so 4 mails report 0, 25, 50 and
            ' 75.
            BGWMailAction.ReportProgress(CInt(lCount / lNMail * 100), "Deleting entry: " & lEntryID)
            ' Each ID is quoted for RemoveNonExistMail, so ABC is stored as 'ABC'.
            lNonExistMailEntryID(lCount) = "'" & lEntryID & "'"
            lCount = lCount + 1
        Next
        gSearchDB.RemoveNonExistMail(lNonExistMailEntryID)

    End Sub

    ''' <summary>
    ''' Same pattern as PermDeleteMails, but it calls DeleteMail.
    ''' </summary>
    Private Sub DeleteMails()
        Dim lMailRow As DataRow
        Dim lEntryID As String
        Dim lCount As Integer
        Dim lNMail As Integer
        Dim lNonExistMailEntryID() As String

        lNMail = MailList.Rows.Count
        ReDim lNonExistMailEntryID(lNMail - 1)
        lCount = 0

        For Each lMailRow In MailList.Rows
            lEntryID = lMailRow.Item("EntryID")
            mOLHelper.DeleteMail(lEntryID)
            BGWMailAction.ReportProgress(CInt(lCount / lNMail * 100), "Deleting entry: " & lEntryID)
            lNonExistMailEntryID(lCount) = "'" & lEntryID & "'"
            lCount = lCount + 1
        Next
        gSearchDB.RemoveNonExistMail(lNonExistMailEntryID)
    End Sub
    Private Sub MoveMails()
        Dim lMailRow As DataRow
        Dim lEntryID As String
        Dim lCount As Integer
        Dim lNMail As Integer
        Dim lNonExistMailEntryID() As String

        lNMail = MailList.Rows.Count
        ReDim lNonExistMailEntryID(lNMail - 1)
        lCount = 0
        For Each lMailRow In MailList.Rows
            lEntryID = lMailRow.Item("EntryID")
            ' MoveEntryID is read on the worker thread, so it must be set before the run starts.
            mOLHelper.MoveMail(lEntryID, MoveEntryID)
            BGWMailAction.ReportProgress(CInt(lCount / lNMail * 100), "Moving entry: " & lEntryID)
            lNonExistMailEntryID(lCount) = "'" & lEntryID & "'"
            lCount = lCount + 1
        Next
        ' A moved mail has left the folder it was found in, so it leaves the result as a deleted
        ' one does (and as moved files do).
        gSearchDB.RemoveNonExistMail(lNonExistMailEntryID)
    End Sub

    Public Sub New(Optional ByVal IsMove As Boolean = False)
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        mOLHelper = New OLHelper

        ' Preselects the move option when the caller opens the form for moving.
        If IsMove Then
            RadMoveToFolder.Checked = True
            RadDeleteToBin.Checked = False
        End If
    End Sub

    Private Sub BtnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBrowse.Click
        Dim olApp As New Outlook.Application()
        Dim olNameSpace As Outlook.NameSpace
        Dim fFolder As Outlook.MAPIFolder

        olNameSpace = olApp.GetNamespace("MAPI")
        ' PickFolder returns Nothing on cancel, which leaves the earlier path and entry ID
        ' unchanged.
        fFolder = olNameSpace.PickFolder
        If fFolder Is Nothing Then
            Exit Sub
        Else
            ' Setting the text raises TextChanged, which clears MoveEntryID, so the ID must be
            ' assigned after the text.
            TxtPath.Text = fFolder.FolderPath
            MoveEntryID = fFolder.EntryID
        End If
    End Sub

    Private Sub TxtPath_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtPath.TextChanged
        ' A folder typed after Browse is looked up again by its path in CtrlValidate.
        MoveEntryID = ""
    End Sub

    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click

        ' The form closes without changing any mail.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub BGWMailAction_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BGWMailAction.ProgressChanged
        ' Runs on the UI thread, so the dialog's controls can be set directly; UserState carries
        ' the message string built in the loop.
        mDlgProgress.ProgressBar1.Value = e.ProgressPercentage
        mDlgProgress.LabelMessage.Text = e.UserState
    End Sub

    Private Sub BGWMailAction_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BGWMailAction.RunWorkerCompleted
        mDlgProgress.Close()
        ' A failed run is reported and leaves this form open: the caller is not told it is done.
        If e.Error IsNot Nothing Then
            MsgBox(e.Error.Message, MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' The caller sees OK only after a run that did not fail.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
