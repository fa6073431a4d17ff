<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MailActionForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MailActionForm))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.BtnBrowse = New System.Windows.Forms.Button()
        Me.TxtPath = New System.Windows.Forms.TextBox()
        Me.RadMoveToFolder = New System.Windows.Forms.RadioButton()
        Me.RadPermDelete = New System.Windows.Forms.RadioButton()
        Me.RadDeleteToBin = New System.Windows.Forms.RadioButton()
        Me.BtnOK = New System.Windows.Forms.Button()
        Me.BtnCancel = New System.Windows.Forms.Button()
        Me.dgvMarked = New System.Windows.Forms.DataGridView()
        Me.BGWMailAction = New System.ComponentModel.BackgroundWorker()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgvMarked, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Controls.Add(Me.BtnBrowse)
        Me.GroupBox1.Controls.Add(Me.TxtPath)
        Me.GroupBox1.Controls.Add(Me.RadMoveToFolder)
        Me.GroupBox1.Controls.Add(Me.RadPermDelete)
        Me.GroupBox1.Controls.Add(Me.RadDeleteToBin)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'BtnBrowse
        '
        resources.ApplyResources(Me.BtnBrowse, "BtnBrowse")
        Me.BtnBrowse.Name = "BtnBrowse"
        Me.BtnBrowse.UseVisualStyleBackColor = True
        '
        'TxtPath
        '
        resources.ApplyResources(Me.TxtPath, "TxtPath")
        Me.TxtPath.Name = "TxtPath"
        '
        'RadMoveToFolder
        '
        resources.ApplyResources(Me.RadMoveToFolder, "RadMoveToFolder")
        Me.RadMoveToFolder.Name = "RadMoveToFolder"
        Me.RadMoveToFolder.TabStop = True
        Me.RadMoveToFolder.UseVisualStyleBackColor = True
        '
        'RadPermDelete
        '
        resources.ApplyResources(Me.RadPermDelete, "RadPermDelete")
        Me.RadPermDelete.Name = "RadPermDelete"
        Me.RadPermDelete.TabStop = True
        Me.RadPermDelete.UseVisualStyleBackColor = True
        '
        'RadDeleteToBin
        '
        resources.ApplyResources(Me.RadDeleteToBin, "RadDeleteToBin")
        Me.RadDeleteToBin.Checked = True
        Me.RadDeleteToBin.Name = "RadDeleteToBin"
        Me.RadDeleteToBin.TabStop = True
        Me.RadDeleteToBin.UseVisualStyleBackColor = True
        '
        'BtnOK
        '
        resources.ApplyResources(Me.BtnOK, "BtnOK")
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.UseVisualStyleBackColor = True
        '
        'BtnCancel
        '
        resources.ApplyResources(Me.BtnCancel, "BtnCancel")
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.UseVisualStyleBackColor = True
        '
        'dgvMarked
        '
        Me.dgvMarked.AllowUserToAddRows = False
        Me.dgvMarked.AllowUserToDeleteRows = False
        resources.ApplyResources(Me.dgvMarked, "dgvMarked")
        Me.dgvMarked.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvMarked.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgvMarked.Name = "dgvMarked"
        Me.dgvMarked.ReadOnly = True
        '
        'BGWMailAction
        '
        Me.BGWMailAction.WorkerReportsProgress = True
        '
        'MailActionForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.dgvMarked)
        Me.Controls.Add(Me.BtnCancel)
        Me.Controls.Add(Me.BtnOK)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label1)
        Me.Name = "MailActionForm"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.dgvMarked, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents BtnBrowse As System.Windows.Forms.Button
    Friend WithEvents TxtPath As System.Windows.Forms.TextBox
    Friend WithEvents RadMoveToFolder As System.Windows.Forms.RadioButton
    Friend WithEvents RadPermDelete As System.Windows.Forms.RadioButton
    Friend WithEvents RadDeleteToBin As System.Windows.Forms.RadioButton
    Friend WithEvents BtnOK As System.Windows.Forms.Button
    Friend WithEvents BtnCancel As System.Windows.Forms.Button
    Friend WithEvents dgvMarked As System.Windows.Forms.DataGridView
    Friend WithEvents BGWMailAction As System.ComponentModel.BackgroundWorker
End Class
