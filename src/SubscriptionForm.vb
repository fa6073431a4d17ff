Public Class SubscriptionForm
    Public Sub New()

        ' Set before InitializeComponent so the resources applied there use the chosen language.
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(My.Settings.Language)
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        AddHandler UcSubscritpionBox1.HasPressButton, AddressOf HasPressButton

    End Sub

    Private Sub HasPressButton()
        Me.Close()
    End Sub
End Class
