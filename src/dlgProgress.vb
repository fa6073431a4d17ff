''' <summary>A small progress window for DlgDefine's background work.</summary>
Public Class dlgProgress
End Class
