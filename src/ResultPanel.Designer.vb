<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ResultPanel
    Inherits NoClone.BasePane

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

    Friend WithEvents tmrUpdateCache As System.Windows.Forms.Timer
    Friend WithEvents imlResult As System.Windows.Forms.ImageList
    Friend WithEvents dgvResult As System.Windows.Forms.DataGridView
    Friend WithEvents lblDupeCount As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ResultPanel))
        Me.imlResult = New System.Windows.Forms.ImageList(Me.components)
        Me.tmrUpdateCache = New System.Windows.Forms.Timer(Me.components)
        Me.dgvResult = New System.Windows.Forms.DataGridView
        Me.lblDupeCount = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker
        CType(Me.dgvResult, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'imlResult
        '
        Me.imlResult.ImageStream = CType(resources.GetObject("imlResult.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlResult.TransparentColor = System.Drawing.Color.Transparent
        Me.imlResult.Images.SetKeyName(0, "")
        Me.imlResult.Images.SetKeyName(1, "")
        '
        'tmrUpdateCache
        '
        Me.tmrUpdateCache.Enabled = True
        Me.tmrUpdateCache.Interval = 5000
        '
        'dgvResult
        '
        Me.dgvResult.AllowUserToAddRows = False
        resources.ApplyResources(Me.dgvResult, "dgvResult")
        Me.dgvResult.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvResult.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnKeystroke
        Me.dgvResult.Name = "dgvResult"
        Me.dgvResult.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvResult.ShowEditingIcon = False
        '
        'lblDupeCount
        '
        Me.lblDupeCount.AutoEllipsis = True
        resources.ApplyResources(Me.lblDupeCount, "lblDupeCount")
        Me.lblDupeCount.Name = "lblDupeCount"
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.BackColor = System.Drawing.SystemColors.Control
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'BackgroundWorker1
        '
        '
        'ResultPanel
        '
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.dgvResult)
        Me.Controls.Add(Me.lblDupeCount)
        Me.Name = "ResultPanel"
        resources.ApplyResources(Me, "$this")
        Me.Controls.SetChildIndex(Me.lblDupeCount, 0)
        Me.Controls.SetChildIndex(Me.dgvResult, 0)
        Me.Controls.SetChildIndex(Me.Button1, 0)
        CType(Me.dgvResult, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
