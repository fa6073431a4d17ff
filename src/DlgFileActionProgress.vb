' Progress dialog for a file operation that runs on a BackgroundWorker supplied by the caller. The
' constructor keeps that worker and picks an animation image matching the operation type. Cancel
' asks the same worker to stop and then closes the dialog.
Imports System.Threading
Imports System.Globalization

Public Class DlgFileActionProgress

    Private mworker As System.ComponentModel.BackgroundWorker

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = Windows.Forms.DialogResult.OK

        Me.Close()
    End Sub


    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' CancelAsync throws InvalidOperationException when WorkerSupportsCancellation is False,
        ' so the flag is turned on first.
        mworker.WorkerSupportsCancellation = True
        mworker.CancelAsync()
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Sub New(ByRef worker As ComponentModel.BackgroundWorker, ByVal OpType As FileActionForm.enumOpType)

        Thread.CurrentThread.CurrentUICulture = New CultureInfo(My.Settings.Language)

        ' This call is required by the Windows Form Designer. 
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call. 
        mworker = worker

        ' An OpType not listed here leaves PicAnimation.Image as it was.
        Select Case OpType
            Case FileActionForm.enumOpType.OpTypeCopy
                PicAnimation.Image = My.Resources.FILECOPY_16

            Case FileActionForm.enumOpType.OpTypeDel
                PicAnimation.Image = My.Resources.FILEDELR_16

            Case FileActionForm.enumOpType.OpTypeMove
                PicAnimation.Image = My.Resources.FILEMOVE_00

            Case FileActionForm.enumOpType.OpTypeHardLink
                PicAnimation.Image = My.Resources.update2_00

            Case FileActionForm.enumOpType.optypeShortcut
                PicAnimation.Image = My.Resources.Shortcut
        End Select

    End Sub

End Class
