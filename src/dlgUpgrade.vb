''' <summary>
''' Checks a user name and registration code with CRegCode; on success both are saved under the
''' application title's "Reg" settings and the dialog closes with OK, otherwise a message is shown
''' and the name box is refocused. A link opens the upgrade page, and one key handler serves both
''' boxes.
''' </summary>
Public Class dlgUpgrade
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim cupgrade As CRegCode
        cupgrade = New CRegCode
        Dim UserName As String
        Dim RegCode As String
        UserName = txtRegName.Text
        RegCode = TxtRegCode.Text

        ' Only a passing check writes settings, so a wrong entry leaves the stored values
        ' untouched.
        If cupgrade.isValRegCode(UserName, RegCode) Then
            SaveSetting(My.Application.Info.Title, "Reg", "UserName", UserName)
            SaveSetting(My.Application.Info.Title, "Reg", "RegCode", RegCode)

            MsgBox(String.Format(My.Resources.DialogMessage.RF_ThxPurchase, My.Resources.DialogMessage.Enterprise_Edition, MsgBoxStyle.Information, My.Resources.DialogMessage.RF_Registered))
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
            Exit Sub
        Else
            MsgBox(My.Resources.frmReg_cmdOK_Click_InvalidRegCode & My.Resources.IDR_EMAIL & vbCrLf & My.Resources.DialogMessage.RF_PreventMistake, MsgBoxStyle.Information, My.Resources.DialogMessage.RF_Registration)
        End If
        ' Selecting the whole name lets the next attempt overwrite it.
        txtRegName.Focus()
        txtRegName.SelectAll()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub LnkGetUpgradeCode_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LnkGetUpgradeCode.LinkClicked
        System.Diagnostics.Process.Start(My.Resources.IDR_UPGRADE_URL)
    End Sub

    Private Sub txtRegCode_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TxtRegCode.KeyPress, txtRegName.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        On Error Resume Next
        ' The length test reads the code box even for keys typed in the name box, so once the code
        ' reaches 17 characters neither box uppercases.
        If Len(TxtRegCode.Text) < 17 Then
            KeyAscii = Asc(UCase(Chr(KeyAscii)))
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
    End Sub
End Class
