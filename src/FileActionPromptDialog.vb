Public Class FileActionPromptDialog

    Public Enum FileActionDialogResult
        NotYetAnswered = 5
        OK = 1
        OKForAll = 6
        No = 3
        NoForAll = 4
    End Enum

    ''' <summary>
    ''' Each button closes with its own DialogResult: OK, Yes for OK-for-all, Abort for No, Retry
    ''' for Button3. Callers can tell the choices apart only by these values; the close box gives
    ''' Cancel, which is none of them, so the file is not processed and the next one asks again.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub ButtonOKForAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOKForAll.Click
        DialogResult = DialogResult.Yes
        Me.Close()
    End Sub

    Private Sub ButtonNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNo.Click
        DialogResult = DialogResult.Abort
        Me.Close()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        DialogResult = DialogResult.Retry
        Me.Close()
    End Sub

    Public Sub New(ByVal Msg As String)
        InitializeComponent()
        LabelMsg.Text = Msg
    End Sub

End Class
