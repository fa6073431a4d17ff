<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MailMarkerForm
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MailMarkerForm))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ComboBoxReceived = New System.Windows.Forms.ComboBox()
        Me.TxtSender = New System.Windows.Forms.TextBox()
        Me.TxtFolder = New System.Windows.Forms.TextBox()
        Me.BtnBrowse = New System.Windows.Forms.Button()
        Me.BtnAllExceptOne = New System.Windows.Forms.Button()
        Me.BtnMark = New System.Windows.Forms.Button()
        Me.BtnCancel = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkKeepOne = New System.Windows.Forms.CheckBox()
        Me.chkMarkAll = New System.Windows.Forms.CheckBox()
        Me.chkSubFolder = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'ComboBoxReceived
        '
        Me.ComboBoxReceived.FormattingEnabled = True
        Me.ComboBoxReceived.Items.AddRange(New Object() {resources.GetString("ComboBoxReceived.Items"), resources.GetString("ComboBoxReceived.Items1"), resources.GetString("ComboBoxReceived.Items2")})
        resources.ApplyResources(Me.ComboBoxReceived, "ComboBoxReceived")
        Me.ComboBoxReceived.Name = "ComboBoxReceived"
        '
        'TxtSender
        '
        resources.ApplyResources(Me.TxtSender, "TxtSender")
        Me.TxtSender.Name = "TxtSender"
        Me.ToolTip1.SetToolTip(Me.TxtSender, resources.GetString("TxtSender.ToolTip"))
        '
        'TxtFolder
        '
        resources.ApplyResources(Me.TxtFolder, "TxtFolder")
        Me.TxtFolder.Name = "TxtFolder"
        '
        'BtnBrowse
        '
        resources.ApplyResources(Me.BtnBrowse, "BtnBrowse")
        Me.BtnBrowse.Name = "BtnBrowse"
        Me.BtnBrowse.UseVisualStyleBackColor = True
        '
        'BtnAllExceptOne
        '
        resources.ApplyResources(Me.BtnAllExceptOne, "BtnAllExceptOne")
        Me.BtnAllExceptOne.Name = "BtnAllExceptOne"
        Me.BtnAllExceptOne.UseVisualStyleBackColor = True
        '
        'BtnMark
        '
        resources.ApplyResources(Me.BtnMark, "BtnMark")
        Me.BtnMark.Name = "BtnMark"
        Me.BtnMark.UseVisualStyleBackColor = True
        '
        'BtnCancel
        '
        resources.ApplyResources(Me.BtnCancel, "BtnCancel")
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.UseVisualStyleBackColor = True
        '
        'chkKeepOne
        '
        resources.ApplyResources(Me.chkKeepOne, "chkKeepOne")
        Me.chkKeepOne.Checked = True
        Me.chkKeepOne.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkKeepOne.Name = "chkKeepOne"
        Me.chkKeepOne.UseVisualStyleBackColor = True
        '
        'chkMarkAll
        '
        resources.ApplyResources(Me.chkMarkAll, "chkMarkAll")
        Me.chkMarkAll.Name = "chkMarkAll"
        Me.chkMarkAll.UseVisualStyleBackColor = True
        '
        'chkSubFolder
        '
        resources.ApplyResources(Me.chkSubFolder, "chkSubFolder")
        Me.chkSubFolder.Name = "chkSubFolder"
        Me.chkSubFolder.UseVisualStyleBackColor = True
        '
        'MailMarkerForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.chkSubFolder)
        Me.Controls.Add(Me.chkMarkAll)
        Me.Controls.Add(Me.chkKeepOne)
        Me.Controls.Add(Me.BtnCancel)
        Me.Controls.Add(Me.BtnMark)
        Me.Controls.Add(Me.BtnAllExceptOne)
        Me.Controls.Add(Me.BtnBrowse)
        Me.Controls.Add(Me.TxtFolder)
        Me.Controls.Add(Me.TxtSender)
        Me.Controls.Add(Me.ComboBoxReceived)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Name = "MailMarkerForm"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxReceived As System.Windows.Forms.ComboBox
    Friend WithEvents TxtSender As System.Windows.Forms.TextBox
    Friend WithEvents TxtFolder As System.Windows.Forms.TextBox
    Friend WithEvents BtnBrowse As System.Windows.Forms.Button
    Friend WithEvents BtnAllExceptOne As System.Windows.Forms.Button
    Friend WithEvents BtnMark As System.Windows.Forms.Button
    Friend WithEvents BtnCancel As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents chkKeepOne As System.Windows.Forms.CheckBox
    Friend WithEvents chkMarkAll As System.Windows.Forms.CheckBox
    Friend WithEvents chkSubFolder As System.Windows.Forms.CheckBox
End Class
