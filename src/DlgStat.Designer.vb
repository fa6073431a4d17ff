<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DlgStat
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DlgStat))
        Me.colName = New System.Windows.Forms.ColumnHeader
        Me.colTotal = New System.Windows.Forms.ColumnHeader
        Me.colThisMonth = New System.Windows.Forms.ColumnHeader
        Me.lstStat = New System.Windows.Forms.ListView
        Me.BtnOK = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'colName
        '
        resources.ApplyResources(Me.colName, "colName")
        '
        'colTotal
        '
        resources.ApplyResources(Me.colTotal, "colTotal")
        '
        'colThisMonth
        '
        resources.ApplyResources(Me.colThisMonth, "colThisMonth")
        '
        'lstStat
        '
        Me.lstStat.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colName, Me.colTotal, Me.colThisMonth})
        Me.lstStat.FullRowSelect = True
        Me.lstStat.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lstStat.View = System.Windows.Forms.View.Details
        resources.ApplyResources(Me.lstStat, "lstStat")
        Me.lstStat.Name = "lstStat"
        '
        'BtnOK
        '
        Me.BtnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        resources.ApplyResources(Me.BtnOK, "BtnOK")
        Me.BtnOK.Name = "BtnOK"
        '
        'DlgStat
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lstStat)
        Me.Controls.Add(Me.BtnOK)
        Me.AcceptButton = Me.BtnOK
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.Name = "DlgStat"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents colName As System.Windows.Forms.ColumnHeader
    Friend WithEvents colTotal As System.Windows.Forms.ColumnHeader
    Friend WithEvents colThisMonth As System.Windows.Forms.ColumnHeader
    Friend WithEvents lstStat As System.Windows.Forms.ListView
    Friend WithEvents BtnOK As System.Windows.Forms.Button

End Class
