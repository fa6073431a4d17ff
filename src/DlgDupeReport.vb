Imports System.Windows.Forms

Public Class DlgDupeReport
	Dim mtotalsize As Long
	Private Sub Btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click

        My.Settings.ShowReports = Not Chk_NotAgain.Checked
        Me.Close()
    End Sub

	Private Sub Btn_TellMyFriend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_TellMyFriend.Click
        My.Settings.ShowReports = Not Chk_NotAgain.Checked

        Dim dlg As DlgTellFriend = New DlgTellFriend(CInt(Label_NumberOfFiles.Text), FormatFileSize(mtotalsize), LabelAction.Text, False)
		dlg.ShowDialog()
		dlg.Dispose()


        Me.Close()
    End Sub

    Sub New(ByVal action As String, ByVal NumOfFile As Long, ByVal TotalSize As Long)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        LabelAction.Text = action
        Label_NumberOfFiles.Text = CStr(NumOfFile)
        Label_TotalFileSize.Text = FormatFileSize(TotalSize)
		' Raw byte count is kept because the label only holds formatted text.
		mtotalsize = TotalSize
		' Nothing to share when no files or no bytes were involved, so Tell-a-friend stays off.
		If (NumOfFile = 0) Or (TotalSize = 0) Then
			Btn_TellMyFriend.Enabled = False
		End If
        ' adjust accumulative savings
        If action.IndexOf(My.Resources.DialogMessage.RD_SaveSpaceAction) = 0 Then
            ' An action text starting with RD_SaveSpaceAction counts as a removal. A scan's
            ' totals are counted once, by MainForm.OnStatCounted, before its report is made.
            StoreRemoveStat(CInt(NumOfFile), mtotalsize)
        End If
        Dim accumnum As Integer
        Dim accumsize As Long
        Dim MarkedNum As Integer
        Dim RemovedNum As Integer
        Dim RemovedSize As Long
        ' enter accumulative savings
        GetAccumStat(accumnum, accumsize, RemovedNum, RemovedSize, MarkedNum)
        If action.IndexOf(My.Resources.DialogMessage.RD_SaveSpaceAction) = 0 Then
            ' Removal reports show RemovedNum and RemovedSize; all other actions show accumnum and
            ' accumsize.
            Label_AccumNum.Text = CStr(RemovedNum)
            Label_AccumSize.Text = FormatFileSize(RemovedSize)
        Else
            Label_AccumNum.Text = CStr(accumnum)
            Label_AccumSize.Text = FormatFileSize(accumsize)
        End If

    End Sub

    
End Class
