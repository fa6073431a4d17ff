' Dialog bound to a caller's BackgroundWorker that localizes itself from the saved language
' setting and cancels that worker when closed by Cancel.
Imports System.Threading
Imports System.Globalization
Imports System.Resources
Public Class DlgMailActionProgress
    Private mWorker As System.ComponentModel.BackgroundWorker
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' CancelAsync only raises a cancellation request; the worker's own code must check it and
        ' stop.
        mWorker.CancelAsync()
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Public Sub New(ByRef worker As System.ComponentModel.BackgroundWorker)
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(My.Settings.Language)
        InitializeComponent()
        mWorker = worker
    End Sub
End Class
