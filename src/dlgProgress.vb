''' <summary>A small progress window for DlgDefine's background work.</summary>
Public Class dlgProgress
    Inherits System.Windows.Forms.Form

    Public ProgressBar1 As New ProgressBar

    Public Sub New()
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.ControlBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(300, 45)
        ProgressBar1.SetBounds(12, 12, 276, 20)
        Me.Controls.Add(ProgressBar1)
    End Sub
End Class
