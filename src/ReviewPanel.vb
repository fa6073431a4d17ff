' Shows a collapsible strip of preview thumbnails. Each button click toggles between collapsed and
' expanded: collapsed is 20 pixels high with the content hidden; expanded is 135 high and asks the
' parent form to load previews, which the host adds through InsertControl and removes with
' ClearContent.
Imports System.Threading

Public Class ReviewPanel
    Public expanded As Boolean

    Public Sub New()
        MyBase.New()
        ' The UI culture is set before InitializeComponent so the designer's localized resources
        ' load in the configured language.
        Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(My.Settings.Language)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        expanded = True
    End Sub

#Region " ********************************************************* MAINFORM DEFINITION "
    Public Property MainForm() As MainForm
        Get
            Return MainForm
        End Get
        Set(ByVal value As MainForm)

        End Set
    End Property
#End Region

#Region "******************************************************************* PUBLIC EVENTS "
    ' Create a custom event ------ CUSTOM EVENT -------
    Public Event OnPreviewResize(ByVal expand As Boolean)
#End Region

    Private Sub ButtonPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPreview.Click
        ' The event carries the state before the toggle, so True means the panel is about to
        ' collapse.
        RaiseEvent OnPreviewResize(expanded)
        If expanded Then
            Me.Parent.Height = 20
            Me.Width = Me.Parent.Width
            ButtonPreview.BackgroundImage = My.Resources.search4doc
            PanelContent.Visible = False
            ToolTip1.SetToolTip(ButtonPreview, "Show preview panel")
        Else
            Me.Parent.Height = 135
            Me.Height = 135
            ButtonPreview.BackgroundImage = My.Resources.FillDownHS1
            ToolTip1.SetToolTip(ButtonPreview, "Hide preview panel")
            PanelContent.Visible = True
            ' The parent form must be a MainForm, or the cast throws.
            CType(Me.ParentForm, MainForm).LoadPreview()
        End If
        expanded = Not expanded
    End Sub

    Public Sub ClearContent()
        ' Disposing a preview takes it off the panel and frees its window.
        Do While PanelContent.Controls.Count > 0
            ' Index 0 is used because each dispose shrinks the collection.
            PanelContent.Controls(0).Dispose()
        Loop
    End Sub

    Public Sub InsertControl(ByVal PicPath As String, ByVal Filename As String, ByVal offset As Integer)
        Dim pm As New PreviewModule(PicPath, Filename)
        pm.Name = "pm" & offset
        pm.TabIndex = offset
        ' Thumbnails sit 122 pixels apart, so offset 3 lands at x = 366.
        pm.Location = New Point(offset * 122, 0)
        PanelContent.Controls.Add(pm)
        Application.DoEvents()
        ToolTip1.SetToolTip(pm.PicPreview, PicPath)
    End Sub
End Class
