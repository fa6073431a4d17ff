' Dialog where the user picks marking criteria (an Outlook folder, a sender and a received-date
' option) and applies them to the shared gSearchDB marks. The folder is held as an EntryID from
' the Outlook picker, or resolved from the typed path when that ID is empty. Mark, All-except-one
' and Cancel close the dialog with OK or Cancel.
Option Strict On
Option Explicit On 
Public Class MailMarkerForm
    Private mOLHelper As OLHelper
    Private mFolderEntryID As String

    Public Sub New()


        ' Set before InitializeComponent so the form's localized resources load in the configured
        ' language.
        Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo(My.Settings.Language)
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        mOLHelper = New OLHelper()

    End Sub


    Private Sub BtnBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnBrowse.Click
        Dim lFolder As Outlook.MAPIFolder
        Dim lApp As New Outlook.Application()

        ' PickFolder returns Nothing when the user cancels, leaving the earlier folder in place.
        lFolder = (lApp.GetNamespace("MAPI").PickFolder())
        If (lFolder Is Nothing) = False Then
            TxtFolder.Text = lFolder.FolderPath
            ' Must follow the Text assignment, because that fires TextChanged, which empties
            ' mFolderEntryID.
            mFolderEntryID = lFolder.EntryID
        End If

      
    End Sub

    Private Sub TxtFolder_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtFolder.TextChanged
        ' A folder typed after Browse is looked up again by its path in DoMailMark.
        mFolderEntryID = ""
    End Sub

    Private Sub BtnAllExceptOne_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAllExceptOne.Click
        gSearchDB.ClearMarks()
        gSearchDB.MarkAllMailExceptOne()
    
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub BtnMark_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnMark.Click
       
        ' The user is asked only when marks already exist; answering No clears them before the new
        ' marking.
        If gSearchDB.GetNumberOfMarkedMail > 0 Then
            If MsgBox(My.Resources.DialogMessage.MMF_KeepResult, MsgBoxStyle.YesNo Or MsgBoxStyle.Information) = MsgBoxResult.No Then
                gSearchDB.ClearMarks()
            End If
        End If
        DoMailMark()

        ' These steps run after DoMailMark, so they act on its marks.
        If chkKeepOne.Checked Then
            gSearchDB.RescueAllMarkedGroup()
        End If

        If chkMarkAll.Checked Then
            gSearchDB.MarkAllUnSelectedMailGroups()
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
        
    End Sub


    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub DoMailMark()
        Dim lArg As MarkMailArg

        ' Index 1 sets Older and 2 sets Newer; any other index leaves both at their defaults.
        If ComboBoxReceived.SelectedIndex = 1 Then
            lArg.Older = True
        End If

        If ComboBoxReceived.SelectedIndex = 2 Then
            lArg.Newer = True
        End If

        ' An empty ID means the path was typed, so it is resolved from the namespace's top-level
        ' folders.
        If mFolderEntryID = "" Then
            mFolderEntryID = mOLHelper.GetFoldersEntryID(TxtFolder.Text, mOLHelper.OLNS.Folders)
        End If

        lArg.FolderID = mFolderEntryID
        lArg.SubFolder = chkSubFolder.Checked

        lArg.Sender = TxtSender.Text.Trim
        gSearchDB.MarkMail(lArg)
    End Sub
End Class
