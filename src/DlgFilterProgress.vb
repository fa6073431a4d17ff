' Dialog that switches the current thread's UI culture to the saved language setting, then builds
' its controls, and closes with an OK or Cancel result.
Imports System.Threading
Imports System.Globalization
Imports System.Resources
Public Class dlgFilterProgress

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Public Sub New()
        ' This runs before InitializeComponent so that localized resources load in the chosen
        ' language.
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(My.Settings.Language)
        InitializeComponent()
    End Sub
End Class
