<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class DlgDupeReport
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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DlgDupeReport))
		Me.Btn_OK = New System.Windows.Forms.Button
		Me.Btn_TellMyFriend = New System.Windows.Forms.Button
		Me.Chk_NotAgain = New System.Windows.Forms.CheckBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label_NumberOfFiles = New System.Windows.Forms.Label
		Me.Label_TotalFileSize = New System.Windows.Forms.Label
		Me.LabelAction = New System.Windows.Forms.Label
		Me.GrpCurrent = New System.Windows.Forms.GroupBox
		Me.GrpAccumulating = New System.Windows.Forms.GroupBox
		Me.Label_AccumSize = New System.Windows.Forms.Label
		Me.Label_AccumNum = New System.Windows.Forms.Label
		Me.Label5 = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.GrpCurrent.SuspendLayout()
		Me.GrpAccumulating.SuspendLayout()
		Me.SuspendLayout()
		'
		'Btn_OK
		'
		resources.ApplyResources(Me.Btn_OK, "Btn_OK")
		Me.Btn_OK.Name = "Btn_OK"
		Me.Btn_OK.UseVisualStyleBackColor = True
		'
		'Btn_TellMyFriend
		'
		resources.ApplyResources(Me.Btn_TellMyFriend, "Btn_TellMyFriend")
		Me.Btn_TellMyFriend.Name = "Btn_TellMyFriend"
		Me.Btn_TellMyFriend.UseVisualStyleBackColor = True
		'
		'Chk_NotAgain
		'
		resources.ApplyResources(Me.Chk_NotAgain, "Chk_NotAgain")
		Me.Chk_NotAgain.Name = "Chk_NotAgain"
		Me.Chk_NotAgain.UseVisualStyleBackColor = True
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
		'Label_NumberOfFiles
		'
		resources.ApplyResources(Me.Label_NumberOfFiles, "Label_NumberOfFiles")
		Me.Label_NumberOfFiles.Name = "Label_NumberOfFiles"
		'
		'Label_TotalFileSize
		'
		resources.ApplyResources(Me.Label_TotalFileSize, "Label_TotalFileSize")
		Me.Label_TotalFileSize.Name = "Label_TotalFileSize"
		'
		'LabelAction
		'
		resources.ApplyResources(Me.LabelAction, "LabelAction")
		Me.LabelAction.Name = "LabelAction"
		'
		'GrpCurrent
		'
		Me.GrpCurrent.Controls.Add(Me.Label2)
		Me.GrpCurrent.Controls.Add(Me.Label3)
		Me.GrpCurrent.Controls.Add(Me.Label_TotalFileSize)
		Me.GrpCurrent.Controls.Add(Me.Label_NumberOfFiles)
		resources.ApplyResources(Me.GrpCurrent, "GrpCurrent")
		Me.GrpCurrent.Name = "GrpCurrent"
		Me.GrpCurrent.TabStop = False
		'
		'GrpAccumulating
		'
		Me.GrpAccumulating.Controls.Add(Me.Label_AccumSize)
		Me.GrpAccumulating.Controls.Add(Me.Label_AccumNum)
		Me.GrpAccumulating.Controls.Add(Me.Label5)
		Me.GrpAccumulating.Controls.Add(Me.Label4)
		resources.ApplyResources(Me.GrpAccumulating, "GrpAccumulating")
		Me.GrpAccumulating.Name = "GrpAccumulating"
		Me.GrpAccumulating.TabStop = False
		'
		'Label_AccumSize
		'
		resources.ApplyResources(Me.Label_AccumSize, "Label_AccumSize")
		Me.Label_AccumSize.Name = "Label_AccumSize"
		'
		'Label_AccumNum
		'
		resources.ApplyResources(Me.Label_AccumNum, "Label_AccumNum")
		Me.Label_AccumNum.Name = "Label_AccumNum"
		'
		'Label5
		'
		resources.ApplyResources(Me.Label5, "Label5")
		Me.Label5.Name = "Label5"
		'
		'Label4
		'
		resources.ApplyResources(Me.Label4, "Label4")
		Me.Label4.Name = "Label4"
		'
		'DlgDupeReport
		'
		resources.ApplyResources(Me, "$this")
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.Controls.Add(Me.GrpAccumulating)
		Me.Controls.Add(Me.GrpCurrent)
		Me.Controls.Add(Me.LabelAction)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.Chk_NotAgain)
		Me.Controls.Add(Me.Btn_TellMyFriend)
		Me.Controls.Add(Me.Btn_OK)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "DlgDupeReport"
		Me.ShowInTaskbar = False
		Me.GrpCurrent.ResumeLayout(False)
		Me.GrpCurrent.PerformLayout()
		Me.GrpAccumulating.ResumeLayout(False)
		Me.GrpAccumulating.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents Btn_OK As System.Windows.Forms.Button
	Friend WithEvents Btn_TellMyFriend As System.Windows.Forms.Button
	Friend WithEvents Chk_NotAgain As System.Windows.Forms.CheckBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents Label_NumberOfFiles As System.Windows.Forms.Label
	Friend WithEvents Label_TotalFileSize As System.Windows.Forms.Label
	Friend WithEvents LabelAction As System.Windows.Forms.Label
	Friend WithEvents GrpCurrent As System.Windows.Forms.GroupBox
	Friend WithEvents GrpAccumulating As System.Windows.Forms.GroupBox
	Friend WithEvents Label_AccumSize As System.Windows.Forms.Label
	Friend WithEvents Label_AccumNum As System.Windows.Forms.Label
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents Label4 As System.Windows.Forms.Label
End Class
