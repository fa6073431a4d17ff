<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DlgMoreFriends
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DlgMoreFriends))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TxtName1 = New System.Windows.Forms.TextBox()
        Me.TxtEmail1 = New System.Windows.Forms.TextBox()
        Me.TxtEmail2 = New System.Windows.Forms.TextBox()
        Me.TxtName2 = New System.Windows.Forms.TextBox()
        Me.TxtEmail3 = New System.Windows.Forms.TextBox()
        Me.TxtName3 = New System.Windows.Forms.TextBox()
        Me.TxtEmail4 = New System.Windows.Forms.TextBox()
        Me.TxtName4 = New System.Windows.Forms.TextBox()
        Me.TxtEmail5 = New System.Windows.Forms.TextBox()
        Me.TxtName5 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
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
        'TxtName1
        '
        resources.ApplyResources(Me.TxtName1, "TxtName1")
        Me.TxtName1.Name = "TxtName1"
        '
        'TxtEmail1
        '
        resources.ApplyResources(Me.TxtEmail1, "TxtEmail1")
        Me.TxtEmail1.Name = "TxtEmail1"
        '
        'TxtEmail2
        '
        resources.ApplyResources(Me.TxtEmail2, "TxtEmail2")
        Me.TxtEmail2.Name = "TxtEmail2"
        '
        'TxtName2
        '
        resources.ApplyResources(Me.TxtName2, "TxtName2")
        Me.TxtName2.Name = "TxtName2"
        '
        'TxtEmail3
        '
        resources.ApplyResources(Me.TxtEmail3, "TxtEmail3")
        Me.TxtEmail3.Name = "TxtEmail3"
        '
        'TxtName3
        '
        resources.ApplyResources(Me.TxtName3, "TxtName3")
        Me.TxtName3.Name = "TxtName3"
        '
        'TxtEmail4
        '
        resources.ApplyResources(Me.TxtEmail4, "TxtEmail4")
        Me.TxtEmail4.Name = "TxtEmail4"
        '
        'TxtName4
        '
        resources.ApplyResources(Me.TxtName4, "TxtName4")
        Me.TxtName4.Name = "TxtName4"
        '
        'TxtEmail5
        '
        resources.ApplyResources(Me.TxtEmail5, "TxtEmail5")
        Me.TxtEmail5.Name = "TxtEmail5"
        '
        'TxtName5
        '
        resources.ApplyResources(Me.TxtName5, "TxtName5")
        Me.TxtName5.Name = "TxtName5"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'DlgMoreFriends
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TxtEmail5)
        Me.Controls.Add(Me.TxtName5)
        Me.Controls.Add(Me.TxtEmail4)
        Me.Controls.Add(Me.TxtName4)
        Me.Controls.Add(Me.TxtEmail3)
        Me.Controls.Add(Me.TxtName3)
        Me.Controls.Add(Me.TxtEmail2)
        Me.Controls.Add(Me.TxtName2)
        Me.Controls.Add(Me.TxtEmail1)
        Me.Controls.Add(Me.TxtName1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DlgMoreFriends"
        Me.ShowInTaskbar = False
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TxtName1 As System.Windows.Forms.TextBox
    Friend WithEvents TxtEmail1 As System.Windows.Forms.TextBox
    Friend WithEvents TxtEmail2 As System.Windows.Forms.TextBox
    Friend WithEvents TxtName2 As System.Windows.Forms.TextBox
    Friend WithEvents TxtEmail3 As System.Windows.Forms.TextBox
    Friend WithEvents TxtName3 As System.Windows.Forms.TextBox
    Friend WithEvents TxtEmail4 As System.Windows.Forms.TextBox
    Friend WithEvents TxtName4 As System.Windows.Forms.TextBox
    Friend WithEvents TxtEmail5 As System.Windows.Forms.TextBox
    Friend WithEvents TxtName5 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label

End Class
