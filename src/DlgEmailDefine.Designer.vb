<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DlgEmailDefine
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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DlgEmailDefine))
		Me.OK_Button = New System.Windows.Forms.Button
		Me.GroupBox1 = New System.Windows.Forms.GroupBox
		Me.chkBodySize = New System.Windows.Forms.CheckBox
		Me.chkAttachment = New System.Windows.Forms.CheckBox
		Me.RadSimilar = New System.Windows.Forms.RadioButton
		Me.RadExact = New System.Windows.Forms.RadioButton
		Me.chkReceived = New System.Windows.Forms.CheckBox
		Me.chkTO = New System.Windows.Forms.CheckBox
		Me.chkFrom = New System.Windows.Forms.CheckBox
		Me.chkBodyContent = New System.Windows.Forms.CheckBox
		Me.chkTitle = New System.Windows.Forms.CheckBox
		Me.BtnCancel = New System.Windows.Forms.Button
		Me.GroupBox1.SuspendLayout()
		Me.SuspendLayout()
		'
		'OK_Button
		'
		resources.ApplyResources(Me.OK_Button, "OK_Button")
		Me.OK_Button.Name = "OK_Button"
		'
		'GroupBox1
		'
		resources.ApplyResources(Me.GroupBox1, "GroupBox1")
		Me.GroupBox1.Controls.Add(Me.chkBodySize)
		Me.GroupBox1.Controls.Add(Me.chkAttachment)
		Me.GroupBox1.Controls.Add(Me.RadSimilar)
		Me.GroupBox1.Controls.Add(Me.RadExact)
		Me.GroupBox1.Controls.Add(Me.chkReceived)
		Me.GroupBox1.Controls.Add(Me.chkTO)
		Me.GroupBox1.Controls.Add(Me.chkFrom)
		Me.GroupBox1.Controls.Add(Me.chkBodyContent)
		Me.GroupBox1.Controls.Add(Me.chkTitle)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.TabStop = False
		'
		'chkBodySize
		'
		resources.ApplyResources(Me.chkBodySize, "chkBodySize")
		Me.chkBodySize.Name = "chkBodySize"
		Me.chkBodySize.UseVisualStyleBackColor = True
		'
		'chkAttachment
		'
		resources.ApplyResources(Me.chkAttachment, "chkAttachment")
		Me.chkAttachment.Name = "chkAttachment"
		Me.chkAttachment.UseVisualStyleBackColor = True
		'
		'RadSimilar
		'
		resources.ApplyResources(Me.RadSimilar, "RadSimilar")
		Me.RadSimilar.Name = "RadSimilar"
		Me.RadSimilar.TabStop = True
		Me.RadSimilar.UseVisualStyleBackColor = True
		'
		'RadExact
		'
		resources.ApplyResources(Me.RadExact, "RadExact")
		Me.RadExact.Name = "RadExact"
		Me.RadExact.TabStop = True
		Me.RadExact.UseVisualStyleBackColor = True
		'
		'chkReceived
		'
		resources.ApplyResources(Me.chkReceived, "chkReceived")
		Me.chkReceived.Name = "chkReceived"
		Me.chkReceived.UseVisualStyleBackColor = True
		'
		'chkTO
		'
		resources.ApplyResources(Me.chkTO, "chkTO")
		Me.chkTO.Name = "chkTO"
		Me.chkTO.UseVisualStyleBackColor = True
		'
		'chkFrom
		'
		resources.ApplyResources(Me.chkFrom, "chkFrom")
		Me.chkFrom.Name = "chkFrom"
		Me.chkFrom.UseVisualStyleBackColor = True
		'
		'chkBodyContent
		'
		resources.ApplyResources(Me.chkBodyContent, "chkBodyContent")
		Me.chkBodyContent.Name = "chkBodyContent"
		Me.chkBodyContent.UseVisualStyleBackColor = True
		'
		'chkTitle
		'
		resources.ApplyResources(Me.chkTitle, "chkTitle")
		Me.chkTitle.Name = "chkTitle"
		Me.chkTitle.UseVisualStyleBackColor = True
		'
		'BtnCancel
		'
		resources.ApplyResources(Me.BtnCancel, "BtnCancel")
		Me.BtnCancel.Name = "BtnCancel"
		Me.BtnCancel.UseVisualStyleBackColor = True
		'
		'DlgEmailDefine
		'
		resources.ApplyResources(Me, "$this")
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.Controls.Add(Me.BtnCancel)
		Me.Controls.Add(Me.OK_Button)
		Me.Controls.Add(Me.GroupBox1)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "DlgEmailDefine"
		Me.ShowInTaskbar = False
		Me.GroupBox1.ResumeLayout(False)
		Me.GroupBox1.PerformLayout()
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents OK_Button As System.Windows.Forms.Button
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents chkTitle As System.Windows.Forms.CheckBox
	Friend WithEvents chkFrom As System.Windows.Forms.CheckBox
	Friend WithEvents chkBodyContent As System.Windows.Forms.CheckBox
	Friend WithEvents chkReceived As System.Windows.Forms.CheckBox
	Friend WithEvents chkTO As System.Windows.Forms.CheckBox
	Friend WithEvents RadSimilar As System.Windows.Forms.RadioButton
	Friend WithEvents RadExact As System.Windows.Forms.RadioButton
	Friend WithEvents chkAttachment As System.Windows.Forms.CheckBox
	Friend WithEvents chkBodySize As System.Windows.Forms.CheckBox
	Friend WithEvents BtnCancel As System.Windows.Forms.Button

End Class
