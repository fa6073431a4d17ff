<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class QuitForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(QuitForm))
        Me.chkDontAsk = New System.Windows.Forms.CheckBox
        Me.lblAsk = New System.Windows.Forms.Label
        Me.BtnYes = New System.Windows.Forms.Button
        Me.BtnNo = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'chkDontAsk
        '
        resources.ApplyResources(Me.chkDontAsk, "chkDontAsk")
        Me.chkDontAsk.Name = "chkDontAsk"
        '
        'lblAsk
        '
        resources.ApplyResources(Me.lblAsk, "lblAsk")
        Me.lblAsk.Name = "lblAsk"
        '
        'BtnYes
        '
        Me.BtnYes.DialogResult = System.Windows.Forms.DialogResult.Yes
        resources.ApplyResources(Me.BtnYes, "BtnYes")
        Me.BtnYes.Name = "BtnYes"
        '
        'BtnNo
        '
        Me.BtnNo.DialogResult = System.Windows.Forms.DialogResult.No
        resources.ApplyResources(Me.BtnNo, "BtnNo")
        Me.BtnNo.Name = "BtnNo"
        '
        'QuitForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.chkDontAsk)
        Me.Controls.Add(Me.lblAsk)
        Me.Controls.Add(Me.BtnYes)
        Me.Controls.Add(Me.BtnNo)
        Me.AcceptButton = Me.BtnYes
        Me.CancelButton = Me.BtnNo
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.Name = "QuitForm"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkDontAsk As System.Windows.Forms.CheckBox
    Friend WithEvents lblAsk As System.Windows.Forms.Label
    Friend WithEvents BtnYes As System.Windows.Forms.Button
    Friend WithEvents BtnNo As System.Windows.Forms.Button

End Class
