''' <summary>
''' Asks whether to quit when My.Settings.AskConfirmQuit is on. Yes lets the main window close,
''' No keeps it open; "Don't ask again" turns the setting off.
''' </summary>
Public Class QuitForm
    Inherits System.Windows.Forms.Form

    Private WithEvents chkDontAsk As New CheckBox
    Private WithEvents BtnYes As New Button
    Private WithEvents BtnNo As New Button

    Public Sub New()
        Me.Text = My.Application.Info.Title
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(300, 110)
        Dim lblAsk As New Label
        lblAsk.Text = My.Resources.DialogMessage.QF_ConfirmQuit
        lblAsk.SetBounds(12, 12, 276, 30)
        chkDontAsk.Text = My.Resources.DialogMessage.QF_DontAskAgain
        chkDontAsk.SetBounds(12, 45, 276, 20)
        BtnYes.Text = My.Resources.DialogMessage.Common_Yes
        BtnYes.DialogResult = DialogResult.Yes
        BtnYes.SetBounds(132, 75, 75, 25)
        BtnNo.Text = My.Resources.DialogMessage.Common_No
        BtnNo.DialogResult = DialogResult.No
        BtnNo.SetBounds(213, 75, 75, 25)
        Me.Controls.AddRange(New Control() {lblAsk, chkDontAsk, BtnYes, BtnNo})
        Me.AcceptButton = BtnYes
        Me.CancelButton = BtnNo
    End Sub

    Private Sub QuitForm_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        If Me.DialogResult = DialogResult.Yes AndAlso chkDontAsk.Checked Then My.Settings.AskConfirmQuit = False
    End Sub
End Class
