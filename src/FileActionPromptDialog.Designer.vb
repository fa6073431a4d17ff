<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FileActionPromptDialog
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FileActionPromptDialog))
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.LabelMsg = New System.Windows.Forms.Label()
        Me.ButtonOKForAll = New System.Windows.Forms.Button()
        Me.ButtonNo = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        resources.ApplyResources(Me.OK_Button, "OK_Button")
        Me.OK_Button.Name = "OK_Button"
        '
        'LabelMsg
        '
        resources.ApplyResources(Me.LabelMsg, "LabelMsg")
        Me.LabelMsg.MaximumSize = New System.Drawing.Size(400, 0)
        Me.LabelMsg.Name = "LabelMsg"
        '
        'ButtonOKForAll
        '
        resources.ApplyResources(Me.ButtonOKForAll, "ButtonOKForAll")
        Me.ButtonOKForAll.Name = "ButtonOKForAll"
        Me.ButtonOKForAll.UseVisualStyleBackColor = True
        '
        'ButtonNo
        '
        resources.ApplyResources(Me.ButtonNo, "ButtonNo")
        Me.ButtonNo.Name = "ButtonNo"
        Me.ButtonNo.UseVisualStyleBackColor = True
        '
        'Button3
        '
        resources.ApplyResources(Me.Button3, "Button3")
        Me.Button3.Name = "Button3"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.warning
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'FileActionPromptDialog
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.ButtonNo)
        Me.Controls.Add(Me.ButtonOKForAll)
        Me.Controls.Add(Me.LabelMsg)
        Me.Controls.Add(Me.OK_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FileActionPromptDialog"
        Me.ShowInTaskbar = False
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents LabelMsg As System.Windows.Forms.Label
    Friend WithEvents ButtonOKForAll As System.Windows.Forms.Button
    Friend WithEvents ButtonNo As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
