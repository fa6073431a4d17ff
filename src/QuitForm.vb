''' <summary>
''' Asks whether to quit when My.Settings.AskConfirmQuit is on. Yes lets the main window close,
''' No keeps it open; "Don't ask again" turns the setting off.
''' </summary>
Public Class QuitForm

    Private Sub QuitForm_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        If Me.DialogResult = DialogResult.Yes AndAlso chkDontAsk.Checked Then My.Settings.AskConfirmQuit = False
    End Sub
End Class
