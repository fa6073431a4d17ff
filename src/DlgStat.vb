''' <summary>Statistics: the totals of all scans, marks and file actions, and of this month (StatHelper).</summary>
Public Class DlgStat
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = My.Resources.DialogMessage.DS_Title
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(420, 190)
        Dim NumOfDupe, NumOfRemove, NumOfMark As Integer
        Dim SizeOfDupe, SizeOfRemove As Long
        Dim Grid As New ListView With {.View = View.Details, .FullRowSelect = True, .HeaderStyle = ColumnHeaderStyle.Nonclickable}
        Grid.SetBounds(12, 12, 396, 130)
        Grid.Columns.Add("", 180)
        Grid.Columns.Add(My.Resources.DialogMessage.DS_Total, 100)
        Grid.Columns.Add(My.Resources.DialogMessage.DS_ThisMonth, 100)
        StatHelper.GetAccumStat(NumOfDupe, SizeOfDupe, NumOfRemove, SizeOfRemove, NumOfMark)
        Dim Total() As String = {NumOfDupe.ToString, FormatFileSize(SizeOfDupe), NumOfRemove.ToString, FormatFileSize(SizeOfRemove), NumOfMark.ToString}
        StatHelper.GetMonthlyStat(NumOfDupe, SizeOfDupe, NumOfRemove, SizeOfRemove, NumOfMark)
        Dim Month() As String = {NumOfDupe.ToString, FormatFileSize(SizeOfDupe), NumOfRemove.ToString, FormatFileSize(SizeOfRemove), NumOfMark.ToString}
        Dim Names() As String = {My.Resources.DialogMessage.DS_NumOfDupe, My.Resources.DialogMessage.DS_SizeOfDupe, My.Resources.DialogMessage.DS_NumOfRemove, My.Resources.DialogMessage.DS_SizeOfRemove, My.Resources.DialogMessage.DS_NumOfMark}
        For i As Integer = 0 To Names.Length - 1
            Grid.Items.Add(New ListViewItem(New String() {Names(i), Total(i), Month(i)}))
        Next
        Dim BtnOK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
        BtnOK.SetBounds(333, 152, 75, 25)
        Me.Controls.AddRange(New Control() {Grid, BtnOK})
        Me.AcceptButton = BtnOK
    End Sub
End Class
