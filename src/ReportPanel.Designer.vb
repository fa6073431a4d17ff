<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReportPanel
    Inherits NoClone.BasePane

    'Component overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReportPanel))
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblReport = New System.Windows.Forms.Label
        Me.btnBack = New System.Windows.Forms.Button
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.LabelErrors = New System.Windows.Forms.Label
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.LabelSearchCriteria = New System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.LnkTellFriends = New System.Windows.Forms.LinkLabel
        Me.GrpCurrent = New System.Windows.Forms.GroupBox
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel
        Me.Label_AccumSize = New System.Windows.Forms.Label
        Me.Label_AccumNum = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label_TotalFileSize = New System.Windows.Forms.Label
        Me.Label_NumberOfFiles = New System.Windows.Forms.Label
        Me.LnkSaveSpace = New System.Windows.Forms.LinkLabel
        Me.LnkSmartMarker = New System.Windows.Forms.LinkLabel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btnNewSearch = New System.Windows.Forms.Button
        Me.PictureBoxClose = New System.Windows.Forms.PictureBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.GrpCurrent.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBoxClose, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'lblReport
        '
        resources.ApplyResources(Me.lblReport, "lblReport")
        Me.lblReport.Name = "lblReport"
        '
        'btnBack
        '
        resources.ApplyResources(Me.btnBack, "btnBack")
        Me.btnBack.Name = "btnBack"
        Me.btnBack.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel3, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.LabelErrors)
        Me.Panel2.Controls.Add(Me.LinkLabel1)
        Me.Panel2.Controls.Add(Me.LabelSearchCriteria)
        Me.Panel2.Controls.Add(Me.lblReport)
        Me.Panel2.Name = "Panel2"
        '
        'LabelErrors
        '
        resources.ApplyResources(Me.LabelErrors, "LabelErrors")
        Me.LabelErrors.ForeColor = System.Drawing.Color.Green
        Me.LabelErrors.Name = "LabelErrors"
        '
        'LinkLabel1
        '
        resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabStop = True
        '
        'LabelSearchCriteria
        '
        resources.ApplyResources(Me.LabelSearchCriteria, "LabelSearchCriteria")
        Me.LabelSearchCriteria.Name = "LabelSearchCriteria"
        '
        'Panel3
        '
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Controls.Add(Me.LnkTellFriends)
        Me.Panel3.Controls.Add(Me.GrpCurrent)
        Me.Panel3.Controls.Add(Me.LnkSaveSpace)
        Me.Panel3.Controls.Add(Me.LnkSmartMarker)
        Me.Panel3.Name = "Panel3"
        '
        'LnkTellFriends
        '
        resources.ApplyResources(Me.LnkTellFriends, "LnkTellFriends")
        Me.LnkTellFriends.Name = "LnkTellFriends"
        Me.LnkTellFriends.TabStop = True
        '
        'GrpCurrent
        '
        Me.GrpCurrent.Controls.Add(Me.LinkLabel2)
        Me.GrpCurrent.Controls.Add(Me.Label_AccumSize)
        Me.GrpCurrent.Controls.Add(Me.Label_AccumNum)
        Me.GrpCurrent.Controls.Add(Me.Label6)
        Me.GrpCurrent.Controls.Add(Me.Label2)
        Me.GrpCurrent.Controls.Add(Me.Label3)
        Me.GrpCurrent.Controls.Add(Me.Label_TotalFileSize)
        Me.GrpCurrent.Controls.Add(Me.Label_NumberOfFiles)
        resources.ApplyResources(Me.GrpCurrent, "GrpCurrent")
        Me.GrpCurrent.Name = "GrpCurrent"
        Me.GrpCurrent.TabStop = False
        '
        'LinkLabel2
        '
        resources.ApplyResources(Me.LinkLabel2, "LinkLabel2")
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.TabStop = True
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
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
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
        'Label_TotalFileSize
        '
        resources.ApplyResources(Me.Label_TotalFileSize, "Label_TotalFileSize")
        Me.Label_TotalFileSize.Name = "Label_TotalFileSize"
        '
        'Label_NumberOfFiles
        '
        resources.ApplyResources(Me.Label_NumberOfFiles, "Label_NumberOfFiles")
        Me.Label_NumberOfFiles.Name = "Label_NumberOfFiles"
        '
        'LnkSaveSpace
        '
        resources.ApplyResources(Me.LnkSaveSpace, "LnkSaveSpace")
        Me.LnkSaveSpace.Name = "LnkSaveSpace"
        Me.LnkSaveSpace.TabStop = True
        '
        'LnkSmartMarker
        '
        resources.ApplyResources(Me.LnkSmartMarker, "LnkSmartMarker")
        Me.LnkSmartMarker.Name = "LnkSmartMarker"
        Me.LnkSmartMarker.TabStop = True
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.btnBack)
        Me.Panel1.Controls.Add(Me.btnNewSearch)
        Me.Panel1.Name = "Panel1"
        '
        'btnNewSearch
        '
        resources.ApplyResources(Me.btnNewSearch, "btnNewSearch")
        Me.btnNewSearch.Name = "btnNewSearch"
        Me.btnNewSearch.UseVisualStyleBackColor = True
        '
        'PictureBoxClose
        '
        resources.ApplyResources(Me.PictureBoxClose, "PictureBoxClose")
        Me.PictureBoxClose.BackColor = System.Drawing.Color.Transparent
        Me.PictureBoxClose.Name = "PictureBoxClose"
        Me.PictureBoxClose.TabStop = False
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'ReportPanel
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PictureBoxClose)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "ReportPanel"
        Me.Controls.SetChildIndex(Me.TableLayoutPanel1, 0)
        Me.Controls.SetChildIndex(Me.PictureBoxClose, 0)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.GrpCurrent.ResumeLayout(False)
        Me.GrpCurrent.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBoxClose, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblReport As System.Windows.Forms.Label
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnNewSearch As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents LnkSaveSpace As System.Windows.Forms.LinkLabel
    Friend WithEvents LnkSmartMarker As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents LabelSearchCriteria As System.Windows.Forms.Label
    Friend WithEvents Label_AccumSize As System.Windows.Forms.Label
    Friend WithEvents Label_AccumNum As System.Windows.Forms.Label
    Friend WithEvents GrpCurrent As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label_TotalFileSize As System.Windows.Forms.Label
    Friend WithEvents Label_NumberOfFiles As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents LnkTellFriends As System.Windows.Forms.LinkLabel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents PictureBoxClose As System.Windows.Forms.PictureBox
    Friend WithEvents LabelErrors As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
End Class
