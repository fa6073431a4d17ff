''' <summary>
''' Options: the user settings the program reads and no other dialog sets (confirm quit, keep
''' the search criteria, show reports, language).
''' </summary>
Public Class DlgOption

    Private Sub DlgOption_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        chkAskConfirmQuit.Checked = My.Settings.AskConfirmQuit
        chkStoreSearchCriteria.Checked = My.Settings.StoreSearchCriteria
        chkShowReports.Checked = My.Settings.ShowReports
        cmbLanguage.Items.Add("en-US")
        If Not cmbLanguage.Items.Contains(My.Settings.Language) Then cmbLanguage.Items.Add(My.Settings.Language)
        cmbLanguage.SelectedItem = My.Settings.Language
    End Sub

    Private Sub DlgOption_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        If Me.DialogResult <> DialogResult.OK Then Exit Sub
        My.Settings.AskConfirmQuit = chkAskConfirmQuit.Checked
        My.Settings.StoreSearchCriteria = chkStoreSearchCriteria.Checked
        My.Settings.ShowReports = chkShowReports.Checked
        My.Settings.Language = CStr(cmbLanguage.SelectedItem)
    End Sub
End Class
