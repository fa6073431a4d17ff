''' <summary>
''' Options: the user settings the program reads and no other dialog sets (confirm quit, keep
''' the search criteria, show reports, language).
''' </summary>
Public Class DlgOption
    Inherits System.Windows.Forms.Form

    Private chkAskConfirmQuit As New CheckBox
    Private chkStoreSearchCriteria As New CheckBox
    Private chkShowReports As New CheckBox
    Private cmbLanguage As New ComboBox

    Public Sub New()
        Me.Text = My.Resources.DialogMessage.DO_Title
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(340, 175)
        chkAskConfirmQuit.Text = My.Resources.DialogMessage.DO_AskConfirmQuit
        chkAskConfirmQuit.Checked = My.Settings.AskConfirmQuit
        chkAskConfirmQuit.SetBounds(12, 12, 316, 22)
        chkStoreSearchCriteria.Text = My.Resources.DialogMessage.DO_StoreSearchCriteria
        chkStoreSearchCriteria.Checked = My.Settings.StoreSearchCriteria
        chkStoreSearchCriteria.SetBounds(12, 38, 316, 22)
        chkShowReports.Text = My.Resources.DialogMessage.DO_ShowReports
        chkShowReports.Checked = My.Settings.ShowReports
        chkShowReports.SetBounds(12, 64, 316, 22)
        Dim lblLanguage As New Label With {.Text = My.Resources.DialogMessage.DO_Language}
        lblLanguage.SetBounds(12, 96, 120, 20)
        cmbLanguage.DropDownStyle = ComboBoxStyle.DropDownList
        cmbLanguage.Items.Add("en-US")
        If Not cmbLanguage.Items.Contains(My.Settings.Language) Then cmbLanguage.Items.Add(My.Settings.Language)
        cmbLanguage.SelectedItem = My.Settings.Language
        cmbLanguage.SetBounds(138, 93, 190, 22)
        Dim BtnOK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
        BtnOK.SetBounds(172, 140, 75, 25)
        Dim BtnCancel As New Button With {.Text = My.Resources.DialogMessage.Common_Cancel, .DialogResult = DialogResult.Cancel}
        BtnCancel.SetBounds(253, 140, 75, 25)
        Me.Controls.AddRange(New Control() {chkAskConfirmQuit, chkStoreSearchCriteria, chkShowReports, lblLanguage, cmbLanguage, BtnOK, BtnCancel})
        Me.AcceptButton = BtnOK
        Me.CancelButton = BtnCancel
    End Sub

    Private Sub DlgOption_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        If Me.DialogResult <> DialogResult.OK Then Exit Sub
        My.Settings.AskConfirmQuit = chkAskConfirmQuit.Checked
        My.Settings.StoreSearchCriteria = chkStoreSearchCriteria.Checked
        My.Settings.ShowReports = chkShowReports.Checked
        My.Settings.Language = CStr(cmbLanguage.SelectedItem)
    End Sub
End Class
