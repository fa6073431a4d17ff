''' <summary>Help > About: the program's name, version, copyright and home page.</summary>
Public Class AboutForm
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = My.Resources.DialogMessage.AF_Title
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(360, 150)
        Dim lblInfo As New Label
        lblInfo.Text = My.Application.Info.Title & vbCrLf & "Version " & My.Application.Info.Version.ToString & vbCrLf & My.Application.Info.Copyright & vbCrLf & My.Application.Info.Description
        lblInfo.SetBounds(12, 12, 336, 75)
        Dim lnkHome As New LinkLabel With {.Text = My.Resources.Resources.IDR_HOMEPAGE}
        lnkHome.SetBounds(12, 90, 336, 20)
        AddHandler lnkHome.LinkClicked, Sub() NavigateURL(My.Resources.Resources.IDR_HOMEPAGE, 0)
        Dim BtnOK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
        BtnOK.SetBounds(273, 115, 75, 25)
        AddHandler BtnOK.Click, Sub() Me.Close()
        Me.Controls.AddRange(New Control() {lblInfo, lnkHome, BtnOK})
        Me.AcceptButton = BtnOK
    End Sub
End Class
