<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DlgDefine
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DlgDefine))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.GrpDupe = New System.Windows.Forms.GroupBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.TxtSim = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.RadSimilar = New System.Windows.Forms.RadioButton
        Me.RadExactContent = New System.Windows.Forms.RadioButton
        Me.ChkSimilar = New System.Windows.Forms.CheckBox
        Me.chkMP3 = New System.Windows.Forms.CheckBox
        Me.grpMP3 = New System.Windows.Forms.GroupBox
        Me.chkTrack = New System.Windows.Forms.CheckBox
        Me.chkSongName = New System.Windows.Forms.CheckBox
        Me.chkGenre = New System.Windows.Forms.CheckBox
        Me.chkArtist = New System.Windows.Forms.CheckBox
        Me.chkComment = New System.Windows.Forms.CheckBox
        Me.chkAlbum = New System.Windows.Forms.CheckBox
        Me.chkYear = New System.Windows.Forms.CheckBox
        Me.chkSameFileExt = New System.Windows.Forms.CheckBox
        Me.ChkDateModified = New System.Windows.Forms.CheckBox
        Me.chkFilename = New System.Windows.Forms.CheckBox
        Me.chkFileSize = New System.Windows.Forms.CheckBox
        Me.chkFileContent = New System.Windows.Forms.CheckBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.RadAll = New System.Windows.Forms.RadioButton
        Me.RadDuplicate = New System.Windows.Forms.RadioButton
        Me.RadUnique = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.LstPredefined = New System.Windows.Forms.ComboBox
        Me.DateTo = New System.Windows.Forms.DateTimePicker
        Me.DateFrom = New System.Windows.Forms.DateTimePicker
        Me.RadDateRange = New System.Windows.Forms.RadioButton
        Me.RadLastDate = New System.Windows.Forms.RadioButton
        Me.txtMaxSz = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtMinSz = New System.Windows.Forms.TextBox
        Me.cmbDate = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.GrpCriteria = New System.Windows.Forms.GroupBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.LabelNotice = New System.Windows.Forms.Label
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker
        Me.ChkRememberSetting = New System.Windows.Forms.CheckBox
        Me.ButtonDefault = New System.Windows.Forms.Button
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GrpDupe.SuspendLayout()
        Me.grpMP3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GrpCriteria.SuspendLayout()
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
        'GrpDupe
        '
        resources.ApplyResources(Me.GrpDupe, "GrpDupe")
        Me.GrpDupe.BackColor = System.Drawing.SystemColors.Control
        Me.GrpDupe.Controls.Add(Me.Label10)
        Me.GrpDupe.Controls.Add(Me.TxtSim)
        Me.GrpDupe.Controls.Add(Me.Label8)
        Me.GrpDupe.Controls.Add(Me.RadSimilar)
        Me.GrpDupe.Controls.Add(Me.RadExactContent)
        Me.GrpDupe.Controls.Add(Me.ChkSimilar)
        Me.GrpDupe.Controls.Add(Me.chkMP3)
        Me.GrpDupe.Controls.Add(Me.grpMP3)
        Me.GrpDupe.Controls.Add(Me.chkSameFileExt)
        Me.GrpDupe.Controls.Add(Me.ChkDateModified)
        Me.GrpDupe.Controls.Add(Me.chkFilename)
        Me.GrpDupe.Controls.Add(Me.chkFileSize)
        Me.GrpDupe.Controls.Add(Me.chkFileContent)
        Me.GrpDupe.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GrpDupe.Name = "GrpDupe"
        Me.GrpDupe.TabStop = False
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'TxtSim
        '
        resources.ApplyResources(Me.TxtSim, "TxtSim")
        Me.TxtSim.Name = "TxtSim"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'RadSimilar
        '
        resources.ApplyResources(Me.RadSimilar, "RadSimilar")
        Me.RadSimilar.Name = "RadSimilar"
        Me.RadSimilar.UseVisualStyleBackColor = True
        '
        'RadExactContent
        '
        resources.ApplyResources(Me.RadExactContent, "RadExactContent")
        Me.RadExactContent.Name = "RadExactContent"
        Me.RadExactContent.UseVisualStyleBackColor = True
        '
        'ChkSimilar
        '
        resources.ApplyResources(Me.ChkSimilar, "ChkSimilar")
        Me.ChkSimilar.Name = "ChkSimilar"
        Me.ChkSimilar.UseVisualStyleBackColor = True
        '
        'chkMP3
        '
        resources.ApplyResources(Me.chkMP3, "chkMP3")
        Me.chkMP3.Name = "chkMP3"
        Me.chkMP3.UseVisualStyleBackColor = True
        '
        'grpMP3
        '
        resources.ApplyResources(Me.grpMP3, "grpMP3")
        Me.grpMP3.Controls.Add(Me.chkTrack)
        Me.grpMP3.Controls.Add(Me.chkSongName)
        Me.grpMP3.Controls.Add(Me.chkGenre)
        Me.grpMP3.Controls.Add(Me.chkArtist)
        Me.grpMP3.Controls.Add(Me.chkComment)
        Me.grpMP3.Controls.Add(Me.chkAlbum)
        Me.grpMP3.Controls.Add(Me.chkYear)
        Me.grpMP3.Name = "grpMP3"
        Me.grpMP3.TabStop = False
        '
        'chkTrack
        '
        resources.ApplyResources(Me.chkTrack, "chkTrack")
        Me.chkTrack.Name = "chkTrack"
        Me.chkTrack.UseVisualStyleBackColor = True
        '
        'chkSongName
        '
        resources.ApplyResources(Me.chkSongName, "chkSongName")
        Me.chkSongName.Name = "chkSongName"
        Me.chkSongName.UseVisualStyleBackColor = True
        '
        'chkGenre
        '
        resources.ApplyResources(Me.chkGenre, "chkGenre")
        Me.chkGenre.Name = "chkGenre"
        Me.chkGenre.UseVisualStyleBackColor = True
        '
        'chkArtist
        '
        resources.ApplyResources(Me.chkArtist, "chkArtist")
        Me.chkArtist.Name = "chkArtist"
        Me.chkArtist.UseVisualStyleBackColor = True
        '
        'chkComment
        '
        resources.ApplyResources(Me.chkComment, "chkComment")
        Me.chkComment.Name = "chkComment"
        Me.chkComment.UseVisualStyleBackColor = True
        '
        'chkAlbum
        '
        resources.ApplyResources(Me.chkAlbum, "chkAlbum")
        Me.chkAlbum.Name = "chkAlbum"
        Me.chkAlbum.UseVisualStyleBackColor = True
        '
        'chkYear
        '
        resources.ApplyResources(Me.chkYear, "chkYear")
        Me.chkYear.Name = "chkYear"
        Me.chkYear.UseVisualStyleBackColor = True
        '
        'chkSameFileExt
        '
        resources.ApplyResources(Me.chkSameFileExt, "chkSameFileExt")
        Me.chkSameFileExt.BackColor = System.Drawing.SystemColors.Control
        Me.chkSameFileExt.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSameFileExt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSameFileExt.Name = "chkSameFileExt"
        Me.chkSameFileExt.UseVisualStyleBackColor = False
        '
        'ChkDateModified
        '
        resources.ApplyResources(Me.ChkDateModified, "ChkDateModified")
        Me.ChkDateModified.Name = "ChkDateModified"
        Me.ChkDateModified.UseVisualStyleBackColor = True
        '
        'chkFilename
        '
        resources.ApplyResources(Me.chkFilename, "chkFilename")
        Me.chkFilename.BackColor = System.Drawing.SystemColors.Control
        Me.chkFilename.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFilename.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFilename.Name = "chkFilename"
        Me.chkFilename.UseVisualStyleBackColor = False
        '
        'chkFileSize
        '
        resources.ApplyResources(Me.chkFileSize, "chkFileSize")
        Me.chkFileSize.BackColor = System.Drawing.SystemColors.Control
        Me.chkFileSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFileSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFileSize.Name = "chkFileSize"
        Me.chkFileSize.UseVisualStyleBackColor = False
        '
        'chkFileContent
        '
        resources.ApplyResources(Me.chkFileContent, "chkFileContent")
        Me.chkFileContent.BackColor = System.Drawing.SystemColors.Control
        Me.chkFileContent.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFileContent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFileContent.Name = "chkFileContent"
        Me.chkFileContent.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.RadAll)
        Me.Panel1.Controls.Add(Me.RadDuplicate)
        Me.Panel1.Controls.Add(Me.RadUnique)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Name = "Panel1"
        '
        'RadAll
        '
        resources.ApplyResources(Me.RadAll, "RadAll")
        Me.RadAll.Name = "RadAll"
        Me.RadAll.TabStop = True
        Me.RadAll.UseVisualStyleBackColor = True
        '
        'RadDuplicate
        '
        resources.ApplyResources(Me.RadDuplicate, "RadDuplicate")
        Me.RadDuplicate.Checked = True
        Me.RadDuplicate.Name = "RadDuplicate"
        Me.RadDuplicate.TabStop = True
        Me.RadDuplicate.UseVisualStyleBackColor = True
        '
        'RadUnique
        '
        resources.ApplyResources(Me.RadUnique, "RadUnique")
        Me.RadUnique.Name = "RadUnique"
        Me.RadUnique.UseVisualStyleBackColor = True
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'LstPredefined
        '
        resources.ApplyResources(Me.LstPredefined, "LstPredefined")
        Me.LstPredefined.DropDownHeight = 150
        Me.LstPredefined.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.LstPredefined.FormattingEnabled = True
        Me.LstPredefined.Items.AddRange(New Object() {resources.GetString("LstPredefined.Items"), resources.GetString("LstPredefined.Items1"), resources.GetString("LstPredefined.Items2"), resources.GetString("LstPredefined.Items3"), resources.GetString("LstPredefined.Items4"), resources.GetString("LstPredefined.Items5"), resources.GetString("LstPredefined.Items6"), resources.GetString("LstPredefined.Items7"), resources.GetString("LstPredefined.Items8")})
        Me.LstPredefined.Name = "LstPredefined"
        '
        'DateTo
        '
        resources.ApplyResources(Me.DateTo, "DateTo")
        Me.DateTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTo.Name = "DateTo"
        Me.DateTo.ShowCheckBox = True
        '
        'DateFrom
        '
        resources.ApplyResources(Me.DateFrom, "DateFrom")
        Me.DateFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateFrom.Name = "DateFrom"
        Me.DateFrom.ShowCheckBox = True
        '
        'RadDateRange
        '
        resources.ApplyResources(Me.RadDateRange, "RadDateRange")
        Me.RadDateRange.Name = "RadDateRange"
        '
        'RadLastDate
        '
        Me.RadLastDate.Checked = True
        resources.ApplyResources(Me.RadLastDate, "RadLastDate")
        Me.RadLastDate.Name = "RadLastDate"
        Me.RadLastDate.TabStop = True
        '
        'txtMaxSz
        '
        Me.txtMaxSz.AcceptsReturn = True
        Me.txtMaxSz.BackColor = System.Drawing.SystemColors.Window
        Me.txtMaxSz.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtMaxSz, "txtMaxSz")
        Me.txtMaxSz.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMaxSz.Name = "txtMaxSz"
        '
        'Label3
        '
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Name = "Label3"
        '
        'Label6
        '
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Name = "Label6"
        '
        'Label5
        '
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Name = "Label5"
        '
        'txtMinSz
        '
        Me.txtMinSz.AcceptsReturn = True
        Me.txtMinSz.BackColor = System.Drawing.SystemColors.Window
        Me.txtMinSz.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtMinSz, "txtMinSz")
        Me.txtMinSz.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMinSz.Name = "txtMinSz"
        '
        'cmbDate
        '
        resources.ApplyResources(Me.cmbDate, "cmbDate")
        Me.cmbDate.BackColor = System.Drawing.SystemColors.Window
        Me.cmbDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbDate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbDate.Items.AddRange(New Object() {resources.GetString("cmbDate.Items"), resources.GetString("cmbDate.Items1"), resources.GetString("cmbDate.Items2"), resources.GetString("cmbDate.Items3"), resources.GetString("cmbDate.Items4")})
        Me.cmbDate.Name = "cmbDate"
        '
        'Label7
        '
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Name = "Label7"
        '
        'GrpCriteria
        '
        resources.ApplyResources(Me.GrpCriteria, "GrpCriteria")
        Me.GrpCriteria.Controls.Add(Me.Label9)
        Me.GrpCriteria.Controls.Add(Me.Label4)
        Me.GrpCriteria.Controls.Add(Me.Label2)
        Me.GrpCriteria.Controls.Add(Me.RadLastDate)
        Me.GrpCriteria.Controls.Add(Me.DateTo)
        Me.GrpCriteria.Controls.Add(Me.txtMinSz)
        Me.GrpCriteria.Controls.Add(Me.DateFrom)
        Me.GrpCriteria.Controls.Add(Me.RadDateRange)
        Me.GrpCriteria.Controls.Add(Me.Label7)
        Me.GrpCriteria.Controls.Add(Me.cmbDate)
        Me.GrpCriteria.Controls.Add(Me.txtMaxSz)
        Me.GrpCriteria.Controls.Add(Me.Label5)
        Me.GrpCriteria.Controls.Add(Me.Label3)
        Me.GrpCriteria.Controls.Add(Me.Label6)
        Me.GrpCriteria.Name = "GrpCriteria"
        Me.GrpCriteria.TabStop = False
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'LabelNotice
        '
        resources.ApplyResources(Me.LabelNotice, "LabelNotice")
        Me.LabelNotice.ForeColor = System.Drawing.Color.Red
        Me.LabelNotice.Name = "LabelNotice"
        '
        'BackgroundWorker1
        '
        '
        'ChkRememberSetting
        '
        resources.ApplyResources(Me.ChkRememberSetting, "ChkRememberSetting")
        Me.ChkRememberSetting.Name = "ChkRememberSetting"
        Me.ChkRememberSetting.UseVisualStyleBackColor = True
        '
        'ButtonDefault
        '
        resources.ApplyResources(Me.ButtonDefault, "ButtonDefault")
        Me.ButtonDefault.Name = "ButtonDefault"
        Me.ButtonDefault.UseVisualStyleBackColor = True
        '
        'DlgDefine
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ButtonDefault)
        Me.Controls.Add(Me.ChkRememberSetting)
        Me.Controls.Add(Me.LabelNotice)
        Me.Controls.Add(Me.GrpCriteria)
        Me.Controls.Add(Me.LstPredefined)
        Me.Controls.Add(Me.GrpDupe)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DlgDefine"
        Me.ShowInTaskbar = False
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GrpDupe.ResumeLayout(False)
        Me.GrpDupe.PerformLayout()
        Me.grpMP3.ResumeLayout(False)
        Me.grpMP3.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GrpCriteria.ResumeLayout(False)
        Me.GrpCriteria.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Public WithEvents GrpDupe As System.Windows.Forms.GroupBox
    Friend WithEvents ChkDateModified As System.Windows.Forms.CheckBox
    Public WithEvents chkFilename As System.Windows.Forms.CheckBox
    Public WithEvents chkSameFileExt As System.Windows.Forms.CheckBox
    Public WithEvents chkFileSize As System.Windows.Forms.CheckBox
    Public WithEvents chkFileContent As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LstPredefined As System.Windows.Forms.ComboBox
    Friend WithEvents DateTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents RadDateRange As System.Windows.Forms.RadioButton
    Friend WithEvents RadLastDate As System.Windows.Forms.RadioButton
    Public WithEvents txtMaxSz As System.Windows.Forms.TextBox
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents txtMinSz As System.Windows.Forms.TextBox
    Public WithEvents cmbDate As System.Windows.Forms.ComboBox
    Public WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GrpCriteria As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents RadUnique As System.Windows.Forms.RadioButton
    Friend WithEvents RadDuplicate As System.Windows.Forms.RadioButton
    Friend WithEvents LabelNotice As System.Windows.Forms.Label
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents ChkRememberSetting As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonDefault As System.Windows.Forms.Button
    Friend WithEvents RadAll As System.Windows.Forms.RadioButton
    Friend WithEvents chkGenre As System.Windows.Forms.CheckBox
    Friend WithEvents chkComment As System.Windows.Forms.CheckBox
    Friend WithEvents chkYear As System.Windows.Forms.CheckBox
    Friend WithEvents chkAlbum As System.Windows.Forms.CheckBox
    Friend WithEvents chkArtist As System.Windows.Forms.CheckBox
    Friend WithEvents chkSongName As System.Windows.Forms.CheckBox
    Friend WithEvents grpMP3 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents chkTrack As System.Windows.Forms.CheckBox
    Friend WithEvents chkMP3 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkSimilar As System.Windows.Forms.CheckBox
    Friend WithEvents RadSimilar As System.Windows.Forms.RadioButton
    Friend WithEvents RadExactContent As System.Windows.Forms.RadioButton
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TxtSim As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
End Class
