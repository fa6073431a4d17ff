<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DlgExclusion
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DlgExclusion))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.chkProtectSystemFiles = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.chkHidden = New System.Windows.Forms.CheckBox
        Me.txtFolder = New System.Windows.Forms.TextBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.TxtFileType = New System.Windows.Forms.TextBox
        Me.BtnAdd = New System.Windows.Forms.Button
        Me.BtnRemove = New System.Windows.Forms.Button
        Me.LstExclude = New System.Windows.Forms.ListBox
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'OK_Button
        '
        resources.ApplyResources(Me.OK_Button, "OK_Button")
        Me.OK_Button.Name = "OK_Button"
        '
        'Cancel_Button
        '
        resources.ApplyResources(Me.Cancel_Button, "Cancel_Button")
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Name = "Cancel_Button"
        '
        'chkProtectSystemFiles
        '
        resources.ApplyResources(Me.chkProtectSystemFiles, "chkProtectSystemFiles")
        Me.chkProtectSystemFiles.Checked = True
        Me.chkProtectSystemFiles.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkProtectSystemFiles.Name = "chkProtectSystemFiles"
        Me.chkProtectSystemFiles.UseVisualStyleBackColor = True
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'chkHidden
        '
        resources.ApplyResources(Me.chkHidden, "chkHidden")
        Me.chkHidden.Checked = True
        Me.chkHidden.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkHidden.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkHidden.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkHidden.Name = "chkHidden"
        '
        'txtFolder
        '
        resources.ApplyResources(Me.txtFolder, "txtFolder")
        Me.txtFolder.Name = "txtFolder"
        '
        'Button2
        '
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.Name = "Button2"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'TxtFileType
        '
        resources.ApplyResources(Me.TxtFileType, "TxtFileType")
        Me.TxtFileType.Name = "TxtFileType"
        '
        'BtnAdd
        '
        resources.ApplyResources(Me.BtnAdd, "BtnAdd")
        Me.BtnAdd.Name = "BtnAdd"
        Me.BtnAdd.UseVisualStyleBackColor = True
        '
        'BtnRemove
        '
        resources.ApplyResources(Me.BtnRemove, "BtnRemove")
        Me.BtnRemove.Name = "BtnRemove"
        Me.BtnRemove.UseVisualStyleBackColor = True
        '
        'LstExclude
        '
        Me.LstExclude.FormattingEnabled = True
        resources.ApplyResources(Me.LstExclude, "LstExclude")
        Me.LstExclude.Name = "LstExclude"
        '
        'DlgExclusion
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.LstExclude)
        Me.Controls.Add(Me.BtnRemove)
        Me.Controls.Add(Me.BtnAdd)
        Me.Controls.Add(Me.TxtFileType)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.txtFolder)
        Me.Controls.Add(Me.chkHidden)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.chkProtectSystemFiles)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DlgExclusion"
        Me.ShowInTaskbar = False
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents chkProtectSystemFiles As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents chkHidden As System.Windows.Forms.CheckBox
    Friend WithEvents txtFolder As System.Windows.Forms.TextBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents TxtFileType As System.Windows.Forms.TextBox
    Friend WithEvents BtnAdd As System.Windows.Forms.Button
    Friend WithEvents BtnRemove As System.Windows.Forms.Button
    Friend WithEvents LstExclude As System.Windows.Forms.ListBox
End Class
