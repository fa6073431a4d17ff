' Error notice dialog: on load it shows the error count from AppLogHelper and the action text
' given to the constructor; one button only closes it, and the other closes it and then asks
' AppLogHelper to open the log file.
Imports System.Threading
Imports System.Globalization

Public Class DlgError

    Private ActionWord As String


    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()

        AppLogHelper.OpenLogFile()

    End Sub

    Private Sub DlgError_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.LabelNumOfError.Text = AppLogHelper.GetNumOfError()
        Me.LabelAction.Text = ActionWord
    End Sub

    Public Sub New(ByVal Action As String)


        ' The UI culture is set before InitializeComponent so the localized form resources load in
        ' the configured language.
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(My.Settings.Language)

        ' This call is required by the Windows Form Designer. 
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call. 
        ActionWord = Action

    End Sub

End Class
