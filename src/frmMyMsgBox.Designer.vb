<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMyMsgBox
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents chkDontShow As System.Windows.Forms.CheckBox
    Public WithEvents OKButton As System.Windows.Forms.Button
    Public WithEvents lblMsg As System.Windows.Forms.Label
    Public WithEvents imgWarning As System.Windows.Forms.PictureBox
    Public WithEvents imgTips As System.Windows.Forms.PictureBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMyMsgBox))
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.chkDontShow = New System.Windows.Forms.CheckBox
        Me.OKButton = New System.Windows.Forms.Button
        Me.lblMsg = New System.Windows.Forms.Label
        Me.imgWarning = New System.Windows.Forms.PictureBox
        Me.imgTips = New System.Windows.Forms.PictureBox
        Me.SuspendLayout()
        Me.ToolTip1.Active = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Text = "Dialog"
        Me.ClientSize = New System.Drawing.Size(357, 183)
        Me.Location = New System.Drawing.Point(184, 250)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ControlBox = True
        Me.Enabled = True
        Me.KeyPreview = False
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpButton = False
        Me.WindowState = System.Windows.Forms.FormWindowState.Normal
        Me.Name = "frmMyMsgBox"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CancelButton = Me.cmdCancel
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
        Me.cmdCancel.Location = New System.Drawing.Point(184, 152)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.CausesValidation = True
        Me.cmdCancel.Enabled = True
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.TabStop = True
        Me.cmdCancel.Name = "cmdCancel"
        Me.chkDontShow.Text = "Don't show this dialog again."
        Me.chkDontShow.Size = New System.Drawing.Size(297, 17)
        Me.chkDontShow.Location = New System.Drawing.Point(48, 128)
        Me.chkDontShow.TabIndex = 2
        Me.chkDontShow.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkDontShow.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.chkDontShow.BackColor = System.Drawing.SystemColors.Control
        Me.chkDontShow.CausesValidation = True
        Me.chkDontShow.Enabled = True
        Me.chkDontShow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDontShow.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDontShow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDontShow.Appearance = System.Windows.Forms.Appearance.Normal
        Me.chkDontShow.TabStop = True
        Me.chkDontShow.CheckState = System.Windows.Forms.CheckState.Unchecked
        Me.chkDontShow.Visible = True
        Me.chkDontShow.Name = "chkDontShow"
        Me.OKButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.OKButton.Text = "OK"
        Me.OKButton.Size = New System.Drawing.Size(81, 25)
        Me.OKButton.Location = New System.Drawing.Point(96, 152)
        Me.OKButton.TabIndex = 0
        Me.OKButton.BackColor = System.Drawing.SystemColors.Control
        Me.OKButton.CausesValidation = True
        Me.OKButton.Enabled = True
        Me.OKButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OKButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.OKButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OKButton.TabStop = True
        Me.OKButton.Name = "OKButton"
        Me.lblMsg.Size = New System.Drawing.Size(289, 105)
        Me.lblMsg.Location = New System.Drawing.Point(48, 16)
        Me.lblMsg.TabIndex = 1
        Me.lblMsg.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lblMsg.BackColor = System.Drawing.SystemColors.Control
        Me.lblMsg.Enabled = True
        Me.lblMsg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMsg.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMsg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMsg.UseMnemonic = True
        Me.lblMsg.Visible = True
        Me.lblMsg.AutoSize = False
        Me.lblMsg.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblMsg.Name = "lblMsg"
        Me.imgWarning.Size = New System.Drawing.Size(32, 32)
        Me.imgWarning.Location = New System.Drawing.Point(8, 16)
        Me.imgWarning.Image = CType(resources.GetObject("imgWarning.Image"), System.Drawing.Image)
        Me.imgWarning.Visible = False
        Me.imgWarning.Enabled = True
        Me.imgWarning.Cursor = System.Windows.Forms.Cursors.Default
        Me.imgWarning.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Normal
        Me.imgWarning.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.imgWarning.Name = "imgWarning"
        Me.imgTips.Size = New System.Drawing.Size(32, 32)
        Me.imgTips.Location = New System.Drawing.Point(8, 16)
        Me.imgTips.Image = CType(resources.GetObject("imgTips.Image"), System.Drawing.Image)
        Me.imgTips.Visible = False
        Me.imgTips.Enabled = True
        Me.imgTips.Cursor = System.Windows.Forms.Cursors.Default
        Me.imgTips.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Normal
        Me.imgTips.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.imgTips.Name = "imgTips"
        Me.Controls.Add(cmdCancel)
        Me.Controls.Add(chkDontShow)
        Me.Controls.Add(OKButton)
        Me.Controls.Add(lblMsg)
        Me.Controls.Add(imgWarning)
        Me.Controls.Add(imgTips)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
#End Region 
End Class
