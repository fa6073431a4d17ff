''' <summary>Statistics: the totals of all scans, marks and file actions, and of this month (StatHelper).</summary>
Public Class DlgStat

    Private Sub DlgStat_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Dim NumOfDupe, NumOfRemove, NumOfMark As Integer
        Dim SizeOfDupe, SizeOfRemove As Long
        StatHelper.GetAccumStat(NumOfDupe, SizeOfDupe, NumOfRemove, SizeOfRemove, NumOfMark)
        ' Total is turned into text before GetMonthlyStat runs, because the monthly call reuses
        ' the same five variables; sizes go through FormatFileSize, so 1536 bytes shows as 1.5 KB.
        Dim Total() As String = {NumOfDupe.ToString, FormatFileSize(SizeOfDupe), NumOfRemove.ToString, FormatFileSize(SizeOfRemove), NumOfMark.ToString}
        StatHelper.GetMonthlyStat(NumOfDupe, SizeOfDupe, NumOfRemove, SizeOfRemove, NumOfMark)
        Dim Month() As String = {NumOfDupe.ToString, FormatFileSize(SizeOfDupe), NumOfRemove.ToString, FormatFileSize(SizeOfRemove), NumOfMark.ToString}
        Dim Names() As String = {My.Resources.DialogMessage.DS_NumOfDupe, My.Resources.DialogMessage.DS_SizeOfDupe, My.Resources.DialogMessage.DS_NumOfRemove, My.Resources.DialogMessage.DS_SizeOfRemove, My.Resources.DialogMessage.DS_NumOfMark}
        ' Names, Total and Month share one order, so row i pairs a label with its all-time and
        ' monthly value; reordering one array mislabels the rows.
        For i As Integer = 0 To Names.Length - 1
            lstStat.Items.Add(New ListViewItem(New String() {Names(i), Total(i), Month(i)}))
        Next
    End Sub
End Class
