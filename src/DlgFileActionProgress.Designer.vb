<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DlgFileActionProgress
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DlgFileActionProgress))
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.LabelFile = New System.Windows.Forms.Label
        Me.LabelRemain = New System.Windows.Forms.Label
        Me.PicAnimation = New System.Windows.Forms.PictureBox
        CType(Me.PicAnimation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Cancel_Button
        '
        resources.ApplyResources(Me.Cancel_Button, "Cancel_Button")
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Name = "Cancel_Button"
        '
        'ProgressBar1
        '
        resources.ApplyResources(Me.ProgressBar1, "ProgressBar1")
        Me.ProgressBar1.Name = "ProgressBar1"
        '
        'LabelFile
        '
        resources.ApplyResources(Me.LabelFile, "LabelFile")
        Me.LabelFile.Name = "LabelFile"
        '
        'LabelRemain
        '
        resources.ApplyResources(Me.LabelRemain, "LabelRemain")
        Me.LabelRemain.Name = "LabelRemain"
        '
        'PicAnimation
        '
        Me.PicAnimation.Image = My.Resources.Resources.FILEDELR_16
        resources.ApplyResources(Me.PicAnimation, "PicAnimation")
        Me.PicAnimation.Name = "PicAnimation"
        Me.PicAnimation.TabStop = False
        '
        'DlgFileActionProgress
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PicAnimation)
        Me.Controls.Add(Me.LabelRemain)
        Me.Controls.Add(Me.LabelFile)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DlgFileActionProgress"
        Me.ShowInTaskbar = False
        CType(Me.PicAnimation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Public WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Public WithEvents LabelFile As System.Windows.Forms.Label
    Public WithEvents LabelRemain As System.Windows.Forms.Label
    Public WithEvents PicAnimation As System.Windows.Forms.PictureBox
End Class
