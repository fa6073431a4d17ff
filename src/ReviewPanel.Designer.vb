<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReviewPanel
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents ButtonPreview As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents PanelContent As System.Windows.Forms.Panel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReviewPanel))
        Me.ButtonPreview = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PanelContent = New System.Windows.Forms.Panel
        Me.SuspendLayout()
        '
        'ButtonPreview
        '
        resources.ApplyResources(Me.ButtonPreview, "ButtonPreview")
        Me.ButtonPreview.BackgroundImage = My.Resources.Resources.FillDownHS1
        Me.ButtonPreview.FlatAppearance.BorderSize = 0
        Me.ButtonPreview.Name = "ButtonPreview"
        Me.ToolTip1.SetToolTip(Me.ButtonPreview, resources.GetString("ButtonPreview.ToolTip"))
        Me.ButtonPreview.UseVisualStyleBackColor = True
        '
        'ToolTip1
        '
        resources.ApplyResources(Me.ToolTip1, "ToolTip1")
        '
        'PanelContent
        '
        resources.ApplyResources(Me.PanelContent, "PanelContent")
        Me.PanelContent.Name = "PanelContent"
        '
        'ReviewPanel
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.PanelContent)
        Me.Controls.Add(Me.ButtonPreview)
        Me.Name = "ReviewPanel"
        Me.ResumeLayout(False)

    End Sub

End Class
