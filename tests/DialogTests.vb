''' <summary>Options, the quit confirmation and the warnings with "don't show again".</summary>
Public Class DialogTests

    <Fact>
    Public Sub OptionsTurnTheQuitConfirmationOn()
        Using f As New MainForm
            f.Show()
            ' Search session > Options: tick "Ask for confirmation before quitting", OK.
            AnswerNextDialog(DialogResult.OK, Sub(d) FindControl(Of CheckBox)(d).Checked = True)
            CallPrivate(f, "OptionToolStripMenuItem_Click", Nothing, EventArgs.Empty)
            Assert.True(NoClone.My.MySettings.Default.AskConfirmQuit)
            ' Search session > Quit, answered No: closing is cancelled.
            Dim closing As New FormClosingEventArgs(CloseReason.UserClosing, False)
            AnswerNextDialog(DialogResult.No)
            CallPrivate(f, "MainForm_FormClosing", f, closing)
            Assert.True(closing.Cancel)
            ' Yes with "Don't ask me again": the window closes and the option is off.
            closing = New FormClosingEventArgs(CloseReason.UserClosing, False)
            AnswerNextDialog(DialogResult.Yes, Sub(d) FindControl(Of CheckBox)(d).Checked = True)
            CallPrivate(f, "MainForm_FormClosing", f, closing)
            Assert.False(closing.Cancel)
            Assert.False(NoClone.My.MySettings.Default.AskConfirmQuit)
        End Using
    End Sub

    <Fact>
    Public Sub DontShowAgainKeepsAWarningAway()
        Dim dontShow As Boolean = False
        AnswerNextDialog(DialogResult.OK, Sub(d)
                                              CType(d, frmMyMsgBox).chkDontShow.Checked = True
                                              CType(d, frmMyMsgBox).OKButton.PerformClick()
                                          End Sub)
        MyMsgBoxNSettings(dontShow, "Protected", "Title", frmMyMsgBox.enumIconType.icoTips)
        Assert.True(dontShow)
        ' No dialog comes now: nothing answers it, and the call returns.
        MyMsgBoxNSettings(dontShow, "Protected", "Title", frmMyMsgBox.enumIconType.icoTips)
    End Sub
End Class
