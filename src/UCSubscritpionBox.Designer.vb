<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCSubscritpionBox
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UCSubscritpionBox))
        Me.Label2 = New System.Windows.Forms.Label
        Me.lnkSpread = New System.Windows.Forms.LinkLabel
        Me.lnkAllSubscriptions = New System.Windows.Forms.LinkLabel
        Me.btnSubscribe = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtEmail = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'lnkSpread
        '
        resources.ApplyResources(Me.lnkSpread, "lnkSpread")
        Me.lnkSpread.Name = "lnkSpread"
        Me.lnkSpread.TabStop = True
        '
        'lnkAllSubscriptions
        '
        resources.ApplyResources(Me.lnkAllSubscriptions, "lnkAllSubscriptions")
        Me.lnkAllSubscriptions.Name = "lnkAllSubscriptions"
        Me.lnkAllSubscriptions.TabStop = True
        '
        'btnSubscribe
        '
        resources.ApplyResources(Me.btnSubscribe, "btnSubscribe")
        Me.btnSubscribe.Name = "btnSubscribe"
        Me.btnSubscribe.UseVisualStyleBackColor = True
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'txtEmail
        '
        resources.ApplyResources(Me.txtEmail, "txtEmail")
        Me.txtEmail.Name = "txtEmail"
        '
        'UCSubscritpionBox
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lnkSpread)
        Me.Controls.Add(Me.lnkAllSubscriptions)
        Me.Controls.Add(Me.btnSubscribe)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtEmail)
        Me.Name = "UCSubscritpionBox"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lnkSpread As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkAllSubscriptions As System.Windows.Forms.LinkLabel
    Friend WithEvents btnSubscribe As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox

End Class
