<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DlgTellFriend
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DlgTellFriend))
        Me.LabelMessage = New System.Windows.Forms.Label
        Me.BtnNoAgain = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.TxtYourName = New System.Windows.Forms.TextBox
        Me.TXTYourEmail = New System.Windows.Forms.TextBox
        Me.TxtFriendName = New System.Windows.Forms.TextBox
        Me.TextFriendEmail = New System.Windows.Forms.TextBox
        Me.Btn_Send = New System.Windows.Forms.Button
        Me.Btn_Cancel = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.Txtmessage = New System.Windows.Forms.TextBox
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser
        Me.BtnPreview = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.LnkMoreFirend = New System.Windows.Forms.LinkLabel
        Me.SuspendLayout()
        '
        'LabelMessage
        '
        resources.ApplyResources(Me.LabelMessage, "LabelMessage")
        Me.LabelMessage.Name = "LabelMessage"
        '
        'BtnNoAgain
        '
        resources.ApplyResources(Me.BtnNoAgain, "BtnNoAgain")
        Me.BtnNoAgain.Name = "BtnNoAgain"
        Me.BtnNoAgain.UseVisualStyleBackColor = True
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
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'TxtYourName
        '
        resources.ApplyResources(Me.TxtYourName, "TxtYourName")
        Me.TxtYourName.Name = "TxtYourName"
        '
        'TXTYourEmail
        '
        resources.ApplyResources(Me.TXTYourEmail, "TXTYourEmail")
        Me.TXTYourEmail.Name = "TXTYourEmail"
        '
        'TxtFriendName
        '
        resources.ApplyResources(Me.TxtFriendName, "TxtFriendName")
        Me.TxtFriendName.Name = "TxtFriendName"
        '
        'TextFriendEmail
        '
        resources.ApplyResources(Me.TextFriendEmail, "TextFriendEmail")
        Me.TextFriendEmail.Name = "TextFriendEmail"
        '
        'Btn_Send
        '
        resources.ApplyResources(Me.Btn_Send, "Btn_Send")
        Me.Btn_Send.Name = "Btn_Send"
        Me.Btn_Send.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        resources.ApplyResources(Me.Btn_Cancel, "Btn_Cancel")
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Txtmessage
        '
        resources.ApplyResources(Me.Txtmessage, "Txtmessage")
        Me.Txtmessage.Name = "Txtmessage"
        '
        'WebBrowser1
        '
        resources.ApplyResources(Me.WebBrowser1, "WebBrowser1")
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        '
        'BtnPreview
        '
        resources.ApplyResources(Me.BtnPreview, "BtnPreview")
        Me.BtnPreview.Name = "BtnPreview"
        Me.BtnPreview.UseVisualStyleBackColor = True
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'LnkMoreFirend
        '
        resources.ApplyResources(Me.LnkMoreFirend, "LnkMoreFirend")
        Me.LnkMoreFirend.Name = "LnkMoreFirend"
        Me.LnkMoreFirend.TabStop = True
        '
        'DlgTellFriend
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LnkMoreFirend)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.BtnPreview)
        Me.Controls.Add(Me.WebBrowser1)
        Me.Controls.Add(Me.Txtmessage)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_Send)
        Me.Controls.Add(Me.TextFriendEmail)
        Me.Controls.Add(Me.TxtFriendName)
        Me.Controls.Add(Me.TXTYourEmail)
        Me.Controls.Add(Me.TxtYourName)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.BtnNoAgain)
        Me.Controls.Add(Me.LabelMessage)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DlgTellFriend"
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelMessage As System.Windows.Forms.Label
    Friend WithEvents BtnNoAgain As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TxtYourName As System.Windows.Forms.TextBox
    Friend WithEvents TXTYourEmail As System.Windows.Forms.TextBox
    Friend WithEvents TxtFriendName As System.Windows.Forms.TextBox
    Friend WithEvents TextFriendEmail As System.Windows.Forms.TextBox
    Friend WithEvents Btn_Send As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Txtmessage As System.Windows.Forms.TextBox
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents BtnPreview As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents LnkMoreFirend As System.Windows.Forms.LinkLabel
End Class
