''' <summary>
''' Dialog whose caption and label text come from the constructor's two arguments.
''' </summary>
Public Class DlgMarking
    Public Sub New(ByVal Caption As String, ByVal message As String)
        InitializeComponent()
        Me.Text = Caption
        Me.Label1.Text = message
    End Sub
End Class
