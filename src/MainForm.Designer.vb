Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents tlbMain As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Private WithEvents imlMain As System.Windows.Forms.ImageList
    Private WithEvents pnlSearch As System.Windows.Forms.Panel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents MnuRegister As System.Windows.Forms.MenuItem
    Friend WithEvents pnlResult As NoClone.ResultPanel
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    Friend WithEvents HlpMain As System.Windows.Forms.HelpProvider
    Friend WithEvents MainStatus As System.Windows.Forms.StatusStrip
    Friend WithEvents StatusProgress As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents StatusMsg As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents MainBgWork As System.ComponentModel.BackgroundWorker
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents BtnSearch As System.Windows.Forms.ToolBarButton
    Friend WithEvents dlgExport As System.Windows.Forms.SaveFileDialog
    Friend WithEvents MenuItem21 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem22 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuReg As System.Windows.Forms.MenuItem
    Friend WithEvents SaveSearchDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents pnlPreview As NoClone.ReviewPanel
    Friend WithEvents Splitter4 As System.Windows.Forms.Splitter
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Splitter3 As System.Windows.Forms.Splitter
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents BGWorkSplashScreen As System.ComponentModel.BackgroundWorker
    Friend WithEvents BGWorkerUpdate As System.ComponentModel.BackgroundWorker
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents SearchSessionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SearchToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewSearchToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LoadLastSessionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LoadSearchSessionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReviewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MarkToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ActionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BuyNowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SaveSearchSessionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveSearchSessionAsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ClearHistoryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents QuitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenWithdefaultEditorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenFolderToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FilePropertiesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SmartMarkerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AllExceptOneToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UnmarkedGroupsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SelectedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InvertToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClearToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveSpaceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MoveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContentAndIndexToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents OnlineSupportForumToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NoCloneWebSiteHttpNoClonenetToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EmailNoClonecsCyriliocomToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TipsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckUpdatesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AboutNoCloneToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RegisterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CMSResult As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents SubcribeNoCloneToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DefinereportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatisticsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMIPreviewWhole As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents UpgradeToEnterpriseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TBtnMark As System.Windows.Forms.ToolBarButton
    Friend WithEvents TBtnSS As System.Windows.Forms.ToolBarButton
    Friend WithEvents TBtnSearch As System.Windows.Forms.ToolBarButton
    Friend WithEvents TBtnExport As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents UpgradeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UpgradeToEnterpriseToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TBtnVersion As System.Windows.Forms.ToolBarButton
    Friend WithEvents BuyNowToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.MnuRegister = New System.Windows.Forms.MenuItem
        Me.tlbMain = New System.Windows.Forms.ToolBar
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.TBtnMark = New System.Windows.Forms.ToolBarButton
        Me.TBtnSS = New System.Windows.Forms.ToolBarButton
        Me.TBtnExport = New System.Windows.Forms.ToolBarButton
        Me.TBtnVersion = New System.Windows.Forms.ToolBarButton
        Me.imlMain = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.pnlResult = New NoClone.ResultPanel
        Me.Splitter4 = New System.Windows.Forms.Splitter
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.pnlPreview = New NoClone.ReviewPanel
        Me.Splitter3 = New System.Windows.Forms.Splitter
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Splitter2 = New System.Windows.Forms.Splitter
        Me.pnlSearch = New System.Windows.Forms.Panel
        Me.HlpMain = New System.Windows.Forms.HelpProvider
        Me.MainStatus = New System.Windows.Forms.StatusStrip
        Me.StatusProgress = New System.Windows.Forms.ToolStripProgressBar
        Me.StatusMsg = New System.Windows.Forms.ToolStripStatusLabel
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.SearchSessionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SearchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.NewSearchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LoadLastSessionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LoadSearchSessionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveSearchSessionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveSearchSessionAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.ExportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.ClearHistoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.StatisticsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.QuitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OptionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ReviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OpenWithdefaultEditorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OpenFolderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FilePropertiesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DefinereportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MarkToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SmartMarkerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AllExceptOneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.UnmarkedGroupsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.SelectedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.InvertToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ClearToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ActionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveSpaceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MoveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ContentAndIndexToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.OnlineSupportForumToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NoCloneWebSiteHttpNoClonenetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EmailNoClonecsCyriliocomToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TipsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CheckUpdatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SubcribeNoCloneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.UpgradeToEnterpriseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.AboutNoCloneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BuyNowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RegisterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BuyNowToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.UpgradeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.UpgradeToEnterpriseToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.CMSResult = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TSMIPreviewWhole = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.Button1 = New System.Windows.Forms.Button
        Me.MainBgWork = New System.ComponentModel.BackgroundWorker
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.dlgExport = New System.Windows.Forms.SaveFileDialog
        Me.MenuItem21 = New System.Windows.Forms.MenuItem
        Me.MenuItem22 = New System.Windows.Forms.MenuItem
        Me.MenuReg = New System.Windows.Forms.MenuItem
        Me.SaveSearchDialog = New System.Windows.Forms.SaveFileDialog
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog
        Me.BGWorkSplashScreen = New System.ComponentModel.BackgroundWorker
        Me.BGWorkerUpdate = New System.ComponentModel.BackgroundWorker
        Me.pnlMain.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.MainStatus.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.CMSResult.SuspendLayout()
        Me.SuspendLayout()
        '
        'MnuRegister
        '
        Me.MnuRegister.Index = 0
        resources.ApplyResources(Me.MnuRegister, "MnuRegister")
        '
        'tlbMain
        '
        resources.ApplyResources(Me.tlbMain, "tlbMain")
        Me.tlbMain.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton2, Me.TBtnMark, Me.TBtnSS, Me.TBtnExport, Me.TBtnVersion})
        Me.tlbMain.ImageList = Me.imlMain
        Me.tlbMain.Name = "tlbMain"
        Me.HlpMain.SetShowHelp(Me.tlbMain, CType(resources.GetObject("tlbMain.ShowHelp"), Boolean))
        '
        'ToolBarButton2
        '
        resources.ApplyResources(Me.ToolBarButton2, "ToolBarButton2")
        Me.ToolBarButton2.Name = "ToolBarButton2"
        '
        'TBtnMark
        '
        resources.ApplyResources(Me.TBtnMark, "TBtnMark")
        Me.TBtnMark.Name = "TBtnMark"
        '
        'TBtnSS
        '
        resources.ApplyResources(Me.TBtnSS, "TBtnSS")
        Me.TBtnSS.Name = "TBtnSS"
        '
        'TBtnExport
        '
        resources.ApplyResources(Me.TBtnExport, "TBtnExport")
        Me.TBtnExport.Name = "TBtnExport"
        '
        'TBtnVersion
        '
        Me.TBtnVersion.Name = "TBtnVersion"
        resources.ApplyResources(Me.TBtnVersion, "TBtnVersion")
        '
        'imlMain
        '
        Me.imlMain.ImageStream = CType(resources.GetObject("imlMain.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlMain.TransparentColor = System.Drawing.Color.Transparent
        Me.imlMain.Images.SetKeyName(0, "wi0009-48.gif")
        Me.imlMain.Images.SetKeyName(1, "wi0062-48.gif")
        Me.imlMain.Images.SetKeyName(2, "delete_16x.ico")
        Me.imlMain.Images.SetKeyName(3, "wi0054-48.gif")
        '
        'ToolBarButton1
        '
        resources.ApplyResources(Me.ToolBarButton1, "ToolBarButton1")
        Me.ToolBarButton1.Name = "ToolBarButton1"
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.pnlResult)
        Me.pnlMain.Controls.Add(Me.Splitter4)
        Me.pnlMain.Controls.Add(Me.Panel1)
        Me.pnlMain.Controls.Add(Me.Splitter1)
        Me.pnlMain.Controls.Add(Me.Panel2)
        Me.pnlMain.Controls.Add(Me.pnlSearch)
        resources.ApplyResources(Me.pnlMain, "pnlMain")
        Me.pnlMain.Name = "pnlMain"
        Me.HlpMain.SetShowHelp(Me.pnlMain, CType(resources.GetObject("pnlMain.ShowHelp"), Boolean))
        '
        'pnlResult
        '
        resources.ApplyResources(Me.pnlResult, "pnlResult")
        Me.pnlResult.CaptionText = "Search Result"
        Me.pnlResult.DBCache = Nothing
        Me.pnlResult.Name = "pnlResult"
        Me.HlpMain.SetShowHelp(Me.pnlResult, CType(resources.GetObject("pnlResult.ShowHelp"), Boolean))
        '
        'Splitter4
        '
        Me.Splitter4.Cursor = System.Windows.Forms.Cursors.HSplit
        resources.ApplyResources(Me.Splitter4, "Splitter4")
        Me.Splitter4.Name = "Splitter4"
        Me.HlpMain.SetShowHelp(Me.Splitter4, CType(resources.GetObject("Splitter4.ShowHelp"), Boolean))
        Me.Splitter4.TabStop = False
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.pnlPreview)
        Me.Panel1.Controls.Add(Me.Splitter3)
        Me.Panel1.Name = "Panel1"
        Me.HlpMain.SetShowHelp(Me.Panel1, CType(resources.GetObject("Panel1.ShowHelp"), Boolean))
        '
        'pnlPreview
        '
        resources.ApplyResources(Me.pnlPreview, "pnlPreview")
        Me.pnlPreview.MainForm = Nothing
        Me.pnlPreview.Name = "pnlPreview"
        Me.HlpMain.SetShowHelp(Me.pnlPreview, CType(resources.GetObject("pnlPreview.ShowHelp"), Boolean))
        '
        'Splitter3
        '
        resources.ApplyResources(Me.Splitter3, "Splitter3")
        Me.Splitter3.Name = "Splitter3"
        Me.HlpMain.SetShowHelp(Me.Splitter3, CType(resources.GetObject("Splitter3.ShowHelp"), Boolean))
        Me.Splitter3.TabStop = False
        '
        'Splitter1
        '
        resources.ApplyResources(Me.Splitter1, "Splitter1")
        Me.Splitter1.Name = "Splitter1"
        Me.HlpMain.SetShowHelp(Me.Splitter1, CType(resources.GetObject("Splitter1.ShowHelp"), Boolean))
        Me.Splitter1.TabStop = False
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Controls.Add(Me.Splitter2)
        Me.Panel2.Name = "Panel2"
        Me.HlpMain.SetShowHelp(Me.Panel2, CType(resources.GetObject("Panel2.ShowHelp"), Boolean))
        '
        'Splitter2
        '
        resources.ApplyResources(Me.Splitter2, "Splitter2")
        Me.Splitter2.Name = "Splitter2"
        Me.HlpMain.SetShowHelp(Me.Splitter2, CType(resources.GetObject("Splitter2.ShowHelp"), Boolean))
        Me.Splitter2.TabStop = False
        '
        'pnlSearch
        '
        resources.ApplyResources(Me.pnlSearch, "pnlSearch")
        Me.pnlSearch.MaximumSize = New System.Drawing.Size(500, 1000)
        Me.pnlSearch.Name = "pnlSearch"
        Me.HlpMain.SetShowHelp(Me.pnlSearch, CType(resources.GetObject("pnlSearch.ShowHelp"), Boolean))
        '
        'MainStatus
        '
        Me.MainStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusProgress, Me.StatusMsg})
        resources.ApplyResources(Me.MainStatus, "MainStatus")
        Me.MainStatus.Name = "MainStatus"
        Me.HlpMain.SetShowHelp(Me.MainStatus, CType(resources.GetObject("MainStatus.ShowHelp"), Boolean))
        '
        'StatusProgress
        '
        Me.StatusProgress.Name = "StatusProgress"
        resources.ApplyResources(Me.StatusProgress, "StatusProgress")
        '
        'StatusMsg
        '
        Me.StatusMsg.Name = "StatusMsg"
        resources.ApplyResources(Me.StatusMsg, "StatusMsg")
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SearchSessionToolStripMenuItem, Me.ReviewToolStripMenuItem, Me.MarkToolStripMenuItem, Me.ActionToolStripMenuItem, Me.HelpToolStripMenuItem, Me.BuyNowToolStripMenuItem, Me.UpgradeToolStripMenuItem})
        resources.ApplyResources(Me.MenuStrip1, "MenuStrip1")
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.HlpMain.SetShowHelp(Me.MenuStrip1, CType(resources.GetObject("MenuStrip1.ShowHelp"), Boolean))
        '
        'SearchSessionToolStripMenuItem
        '
        Me.SearchSessionToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.SearchSessionToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SearchToolStripMenuItem, Me.ToolStripSeparator3, Me.NewSearchToolStripMenuItem, Me.LoadLastSessionToolStripMenuItem, Me.LoadSearchSessionToolStripMenuItem, Me.SaveSearchSessionToolStripMenuItem, Me.SaveSearchSessionAsToolStripMenuItem, Me.ToolStripSeparator4, Me.ExportToolStripMenuItem, Me.ToolStripSeparator5, Me.ClearHistoryToolStripMenuItem, Me.StatisticsToolStripMenuItem, Me.QuitToolStripMenuItem, Me.OptionToolStripMenuItem})
        Me.SearchSessionToolStripMenuItem.Name = "SearchSessionToolStripMenuItem"
        resources.ApplyResources(Me.SearchSessionToolStripMenuItem, "SearchSessionToolStripMenuItem")
        '
        'SearchToolStripMenuItem
        '
        Me.SearchToolStripMenuItem.Name = "SearchToolStripMenuItem"
        resources.ApplyResources(Me.SearchToolStripMenuItem, "SearchToolStripMenuItem")
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
        '
        'NewSearchToolStripMenuItem
        '
        Me.NewSearchToolStripMenuItem.Name = "NewSearchToolStripMenuItem"
        resources.ApplyResources(Me.NewSearchToolStripMenuItem, "NewSearchToolStripMenuItem")
        '
        'LoadLastSessionToolStripMenuItem
        '
        Me.LoadLastSessionToolStripMenuItem.Name = "LoadLastSessionToolStripMenuItem"
        resources.ApplyResources(Me.LoadLastSessionToolStripMenuItem, "LoadLastSessionToolStripMenuItem")
        '
        'LoadSearchSessionToolStripMenuItem
        '
        Me.LoadSearchSessionToolStripMenuItem.Name = "LoadSearchSessionToolStripMenuItem"
        resources.ApplyResources(Me.LoadSearchSessionToolStripMenuItem, "LoadSearchSessionToolStripMenuItem")
        '
        'SaveSearchSessionToolStripMenuItem
        '
        Me.SaveSearchSessionToolStripMenuItem.Name = "SaveSearchSessionToolStripMenuItem"
        resources.ApplyResources(Me.SaveSearchSessionToolStripMenuItem, "SaveSearchSessionToolStripMenuItem")
        '
        'SaveSearchSessionAsToolStripMenuItem
        '
        Me.SaveSearchSessionAsToolStripMenuItem.Name = "SaveSearchSessionAsToolStripMenuItem"
        resources.ApplyResources(Me.SaveSearchSessionAsToolStripMenuItem, "SaveSearchSessionAsToolStripMenuItem")
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        resources.ApplyResources(Me.ToolStripSeparator4, "ToolStripSeparator4")
        '
        'ExportToolStripMenuItem
        '
        Me.ExportToolStripMenuItem.Name = "ExportToolStripMenuItem"
        resources.ApplyResources(Me.ExportToolStripMenuItem, "ExportToolStripMenuItem")
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        resources.ApplyResources(Me.ToolStripSeparator5, "ToolStripSeparator5")
        '
        'ClearHistoryToolStripMenuItem
        '
        Me.ClearHistoryToolStripMenuItem.Name = "ClearHistoryToolStripMenuItem"
        resources.ApplyResources(Me.ClearHistoryToolStripMenuItem, "ClearHistoryToolStripMenuItem")
        '
        'StatisticsToolStripMenuItem
        '
        Me.StatisticsToolStripMenuItem.Name = "StatisticsToolStripMenuItem"
        resources.ApplyResources(Me.StatisticsToolStripMenuItem, "StatisticsToolStripMenuItem")
        '
        'QuitToolStripMenuItem
        '
        Me.QuitToolStripMenuItem.Name = "QuitToolStripMenuItem"
        resources.ApplyResources(Me.QuitToolStripMenuItem, "QuitToolStripMenuItem")
        '
        'OptionToolStripMenuItem
        '
        Me.OptionToolStripMenuItem.Name = "OptionToolStripMenuItem"
        resources.ApplyResources(Me.OptionToolStripMenuItem, "OptionToolStripMenuItem")
        '
        'ReviewToolStripMenuItem
        '
        Me.ReviewToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ReviewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenToolStripMenuItem, Me.OpenWithdefaultEditorToolStripMenuItem, Me.OpenFolderToolStripMenuItem, Me.FilePropertiesToolStripMenuItem, Me.DefinereportToolStripMenuItem})
        Me.ReviewToolStripMenuItem.Name = "ReviewToolStripMenuItem"
        resources.ApplyResources(Me.ReviewToolStripMenuItem, "ReviewToolStripMenuItem")
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        resources.ApplyResources(Me.OpenToolStripMenuItem, "OpenToolStripMenuItem")
        '
        'OpenWithdefaultEditorToolStripMenuItem
        '
        Me.OpenWithdefaultEditorToolStripMenuItem.Name = "OpenWithdefaultEditorToolStripMenuItem"
        resources.ApplyResources(Me.OpenWithdefaultEditorToolStripMenuItem, "OpenWithdefaultEditorToolStripMenuItem")
        '
        'OpenFolderToolStripMenuItem
        '
        Me.OpenFolderToolStripMenuItem.Name = "OpenFolderToolStripMenuItem"
        resources.ApplyResources(Me.OpenFolderToolStripMenuItem, "OpenFolderToolStripMenuItem")
        '
        'FilePropertiesToolStripMenuItem
        '
        Me.FilePropertiesToolStripMenuItem.Name = "FilePropertiesToolStripMenuItem"
        resources.ApplyResources(Me.FilePropertiesToolStripMenuItem, "FilePropertiesToolStripMenuItem")
        '
        'DefinereportToolStripMenuItem
        '
        Me.DefinereportToolStripMenuItem.Name = "DefinereportToolStripMenuItem"
        resources.ApplyResources(Me.DefinereportToolStripMenuItem, "DefinereportToolStripMenuItem")
        '
        'MarkToolStripMenuItem
        '
        Me.MarkToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.MarkToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SmartMarkerToolStripMenuItem, Me.AllExceptOneToolStripMenuItem, Me.UnmarkedGroupsToolStripMenuItem, Me.ToolStripSeparator6, Me.SelectedToolStripMenuItem, Me.InvertToolStripMenuItem, Me.ClearToolStripMenuItem})
        Me.MarkToolStripMenuItem.Name = "MarkToolStripMenuItem"
        resources.ApplyResources(Me.MarkToolStripMenuItem, "MarkToolStripMenuItem")
        '
        'SmartMarkerToolStripMenuItem
        '
        Me.SmartMarkerToolStripMenuItem.Name = "SmartMarkerToolStripMenuItem"
        resources.ApplyResources(Me.SmartMarkerToolStripMenuItem, "SmartMarkerToolStripMenuItem")
        '
        'AllExceptOneToolStripMenuItem
        '
        Me.AllExceptOneToolStripMenuItem.Name = "AllExceptOneToolStripMenuItem"
        resources.ApplyResources(Me.AllExceptOneToolStripMenuItem, "AllExceptOneToolStripMenuItem")
        '
        'UnmarkedGroupsToolStripMenuItem
        '
        Me.UnmarkedGroupsToolStripMenuItem.Name = "UnmarkedGroupsToolStripMenuItem"
        resources.ApplyResources(Me.UnmarkedGroupsToolStripMenuItem, "UnmarkedGroupsToolStripMenuItem")
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        resources.ApplyResources(Me.ToolStripSeparator6, "ToolStripSeparator6")
        '
        'SelectedToolStripMenuItem
        '
        Me.SelectedToolStripMenuItem.Name = "SelectedToolStripMenuItem"
        resources.ApplyResources(Me.SelectedToolStripMenuItem, "SelectedToolStripMenuItem")
        '
        'InvertToolStripMenuItem
        '
        Me.InvertToolStripMenuItem.Name = "InvertToolStripMenuItem"
        resources.ApplyResources(Me.InvertToolStripMenuItem, "InvertToolStripMenuItem")
        '
        'ClearToolStripMenuItem
        '
        Me.ClearToolStripMenuItem.Name = "ClearToolStripMenuItem"
        resources.ApplyResources(Me.ClearToolStripMenuItem, "ClearToolStripMenuItem")
        '
        'ActionToolStripMenuItem
        '
        Me.ActionToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ActionToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveSpaceToolStripMenuItem, Me.MoveToolStripMenuItem, Me.CopyToolStripMenuItem})
        Me.ActionToolStripMenuItem.Name = "ActionToolStripMenuItem"
        resources.ApplyResources(Me.ActionToolStripMenuItem, "ActionToolStripMenuItem")
        '
        'SaveSpaceToolStripMenuItem
        '
        Me.SaveSpaceToolStripMenuItem.Name = "SaveSpaceToolStripMenuItem"
        resources.ApplyResources(Me.SaveSpaceToolStripMenuItem, "SaveSpaceToolStripMenuItem")
        '
        'MoveToolStripMenuItem
        '
        Me.MoveToolStripMenuItem.Name = "MoveToolStripMenuItem"
        resources.ApplyResources(Me.MoveToolStripMenuItem, "MoveToolStripMenuItem")
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        resources.ApplyResources(Me.CopyToolStripMenuItem, "CopyToolStripMenuItem")
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ContentAndIndexToolStripMenuItem, Me.ToolStripSeparator7, Me.OnlineSupportForumToolStripMenuItem, Me.NoCloneWebSiteHttpNoClonenetToolStripMenuItem, Me.EmailNoClonecsCyriliocomToolStripMenuItem, Me.TipsToolStripMenuItem, Me.CheckUpdatesToolStripMenuItem, Me.SubcribeNoCloneToolStripMenuItem, Me.UpgradeToEnterpriseToolStripMenuItem, Me.ToolStripSeparator8, Me.AboutNoCloneToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        resources.ApplyResources(Me.HelpToolStripMenuItem, "HelpToolStripMenuItem")
        '
        'ContentAndIndexToolStripMenuItem
        '
        Me.ContentAndIndexToolStripMenuItem.Name = "ContentAndIndexToolStripMenuItem"
        resources.ApplyResources(Me.ContentAndIndexToolStripMenuItem, "ContentAndIndexToolStripMenuItem")
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        resources.ApplyResources(Me.ToolStripSeparator7, "ToolStripSeparator7")
        '
        'OnlineSupportForumToolStripMenuItem
        '
        Me.OnlineSupportForumToolStripMenuItem.Name = "OnlineSupportForumToolStripMenuItem"
        resources.ApplyResources(Me.OnlineSupportForumToolStripMenuItem, "OnlineSupportForumToolStripMenuItem")
        '
        'NoCloneWebSiteHttpNoClonenetToolStripMenuItem
        '
        Me.NoCloneWebSiteHttpNoClonenetToolStripMenuItem.Name = "NoCloneWebSiteHttpNoClonenetToolStripMenuItem"
        resources.ApplyResources(Me.NoCloneWebSiteHttpNoClonenetToolStripMenuItem, "NoCloneWebSiteHttpNoClonenetToolStripMenuItem")
        '
        'EmailNoClonecsCyriliocomToolStripMenuItem
        '
        Me.EmailNoClonecsCyriliocomToolStripMenuItem.Name = "EmailNoClonecsCyriliocomToolStripMenuItem"
        resources.ApplyResources(Me.EmailNoClonecsCyriliocomToolStripMenuItem, "EmailNoClonecsCyriliocomToolStripMenuItem")
        '
        'TipsToolStripMenuItem
        '
        Me.TipsToolStripMenuItem.Name = "TipsToolStripMenuItem"
        resources.ApplyResources(Me.TipsToolStripMenuItem, "TipsToolStripMenuItem")
        '
        'CheckUpdatesToolStripMenuItem
        '
        Me.CheckUpdatesToolStripMenuItem.Name = "CheckUpdatesToolStripMenuItem"
        resources.ApplyResources(Me.CheckUpdatesToolStripMenuItem, "CheckUpdatesToolStripMenuItem")
        '
        'SubcribeNoCloneToolStripMenuItem
        '
        Me.SubcribeNoCloneToolStripMenuItem.Name = "SubcribeNoCloneToolStripMenuItem"
        resources.ApplyResources(Me.SubcribeNoCloneToolStripMenuItem, "SubcribeNoCloneToolStripMenuItem")
        '
        'UpgradeToEnterpriseToolStripMenuItem
        '
        Me.UpgradeToEnterpriseToolStripMenuItem.Name = "UpgradeToEnterpriseToolStripMenuItem"
        resources.ApplyResources(Me.UpgradeToEnterpriseToolStripMenuItem, "UpgradeToEnterpriseToolStripMenuItem")
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        resources.ApplyResources(Me.ToolStripSeparator8, "ToolStripSeparator8")
        '
        'AboutNoCloneToolStripMenuItem
        '
        Me.AboutNoCloneToolStripMenuItem.Name = "AboutNoCloneToolStripMenuItem"
        resources.ApplyResources(Me.AboutNoCloneToolStripMenuItem, "AboutNoCloneToolStripMenuItem")
        '
        'BuyNowToolStripMenuItem
        '
        Me.BuyNowToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BuyNowToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RegisterToolStripMenuItem, Me.BuyNowToolStripMenuItem1})
        Me.BuyNowToolStripMenuItem.Name = "BuyNowToolStripMenuItem"
        resources.ApplyResources(Me.BuyNowToolStripMenuItem, "BuyNowToolStripMenuItem")
        '
        'RegisterToolStripMenuItem
        '
        Me.RegisterToolStripMenuItem.Name = "RegisterToolStripMenuItem"
        resources.ApplyResources(Me.RegisterToolStripMenuItem, "RegisterToolStripMenuItem")
        '
        'BuyNowToolStripMenuItem1
        '
        Me.BuyNowToolStripMenuItem1.Name = "BuyNowToolStripMenuItem1"
        resources.ApplyResources(Me.BuyNowToolStripMenuItem1, "BuyNowToolStripMenuItem1")
        '
        'UpgradeToolStripMenuItem
        '
        Me.UpgradeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UpgradeToEnterpriseToolStripMenuItem1})
        Me.UpgradeToolStripMenuItem.Name = "UpgradeToolStripMenuItem"
        resources.ApplyResources(Me.UpgradeToolStripMenuItem, "UpgradeToolStripMenuItem")
        '
        'UpgradeToEnterpriseToolStripMenuItem1
        '
        Me.UpgradeToEnterpriseToolStripMenuItem1.Name = "UpgradeToEnterpriseToolStripMenuItem1"
        resources.ApplyResources(Me.UpgradeToEnterpriseToolStripMenuItem1, "UpgradeToEnterpriseToolStripMenuItem1")
        '
        'CMSResult
        '
        Me.CMSResult.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSMIPreviewWhole, Me.ToolStripSeparator1})
        Me.CMSResult.Name = "CMSResult"
        Me.HlpMain.SetShowHelp(Me.CMSResult, CType(resources.GetObject("CMSResult.ShowHelp"), Boolean))
        resources.ApplyResources(Me.CMSResult, "CMSResult")
        '
        'TSMIPreviewWhole
        '
        Me.TSMIPreviewWhole.CheckOnClick = True
        Me.TSMIPreviewWhole.Name = "TSMIPreviewWhole"
        resources.ApplyResources(Me.TSMIPreviewWhole, "TSMIPreviewWhole")
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.HlpMain.SetShowHelp(Me.Button1, CType(resources.GetObject("Button1.ShowHelp"), Boolean))
        Me.Button1.UseVisualStyleBackColor = True
        '
        'MainBgWork
        '
        Me.MainBgWork.WorkerReportsProgress = True
        Me.MainBgWork.WorkerSupportsCancellation = True
        '
        'dlgExport
        '
        resources.ApplyResources(Me.dlgExport, "dlgExport")
        '
        'MenuItem21
        '
        Me.MenuItem21.Index = -1
        resources.ApplyResources(Me.MenuItem21, "MenuItem21")
        '
        'MenuItem22
        '
        Me.MenuItem22.Index = -1
        resources.ApplyResources(Me.MenuItem22, "MenuItem22")
        '
        'MenuReg
        '
        Me.MenuReg.Index = -1
        Me.MenuReg.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuRegister})
        resources.ApplyResources(Me.MenuReg, "MenuReg")
        '
        'SaveSearchDialog
        '
        resources.ApplyResources(Me.SaveSearchDialog, "SaveSearchDialog")
        '
        'OpenFileDialog
        '
        resources.ApplyResources(Me.OpenFileDialog, "OpenFileDialog")
        '
        'BGWorkSplashScreen
        '
        '
        'BGWorkerUpdate
        '
        Me.BGWorkerUpdate.WorkerReportsProgress = True
        '
        'MainForm
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.tlbMain)
        Me.Controls.Add(Me.MainStatus)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "MainForm"
        Me.HlpMain.SetShowHelp(Me, CType(resources.GetObject("$this.ShowHelp"), Boolean))
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.MainStatus.ResumeLayout(False)
        Me.MainStatus.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.CMSResult.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
