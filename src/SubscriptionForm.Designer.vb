<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SubscriptionForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SubscriptionForm))
        Me.UcSubscritpionBox1 = New NoClone.UCSubscritpionBox
        Me.SuspendLayout()
        '
        'UcSubscritpionBox1
        '
        resources.ApplyResources(Me.UcSubscritpionBox1, "UcSubscritpionBox1")
        Me.UcSubscritpionBox1.Name = "UcSubscritpionBox1"
        '
        'SubscriptionForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.UcSubscritpionBox1)
        Me.Name = "SubscriptionForm"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UcSubscritpionBox1 As NoClone.UCSubscritpionBox
End Class
