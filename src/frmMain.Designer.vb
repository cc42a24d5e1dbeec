Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.menuStripFrmMain = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NewRecipeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EditSelectedRecipeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DeleteSelectedRecipeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PageSetupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.OptionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.menuSearchForUpdates = New System.Windows.Forms.ToolStripMenuItem
        Me.menyRegistrera = New System.Windows.Forms.ToolStripMenuItem
        Me.splitContainerFrmMain = New System.Windows.Forms.SplitContainer
        Me.pnlKategorier = New System.Windows.Forms.Panel
        Me.tabTree = New System.Windows.Forms.TabControl
        Me.tabRecept = New System.Windows.Forms.TabPage
        Me.treeViewRecept = New System.Windows.Forms.TreeView
        Me.imgListRecept = New System.Windows.Forms.ImageList(Me.components)
        Me.tabSearch = New System.Windows.Forms.TabPage
        Me.treeViewSearch = New System.Windows.Forms.TreeView
        Me.toolStripPnlKategorier = New System.Windows.Forms.ToolStrip
        Me.btnNewKategori = New System.Windows.Forms.ToolStripButton
        Me.btnEditKategori = New System.Windows.Forms.ToolStripButton
        Me.btnDeleteKategori = New System.Windows.Forms.ToolStripButton
        Me.btnNewRecipe = New System.Windows.Forms.ToolStripButton
        Me.btnEditRecipe = New System.Windows.Forms.ToolStripButton
        Me.btnDeleteRecipe = New System.Windows.Forms.ToolStripButton
        Me.pnlRecept = New System.Windows.Forms.Panel
        Me.splitContainerRecept = New System.Windows.Forms.SplitContainer
        Me.statusSearch = New System.Windows.Forms.StatusStrip
        Me.lblSearchStatus = New System.Windows.Forms.ToolStripStatusLabel
        Me.toolStripRecept = New System.Windows.Forms.ToolStrip
        Me.lblSearch = New System.Windows.Forms.ToolStripLabel
        Me.txtSearchRecipes = New System.Windows.Forms.ToolStripTextBox
        Me.lblBetyg = New System.Windows.Forms.ToolStripLabel
        Me.cmbRating = New System.Windows.Forms.ToolStripComboBox
        Me.cmdSearchRecipes = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.btnShowKalender = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.btnPrint = New System.Windows.Forms.ToolStripButton
        Me.btnInkopslista = New System.Windows.Forms.ToolStripButton
        Me.pnlKalender = New System.Windows.Forms.Panel
        Me.cmdShowRecept = New System.Windows.Forms.Button
        Me.cmdRemoveFromMatsedel = New System.Windows.Forms.Button
        Me.browserUpdater = New System.Windows.Forms.WebBrowser
        Me.lblMatsedelInfo = New System.Windows.Forms.Label
        Me.browserMatsedel = New System.Windows.Forms.WebBrowser
        Me.lblMatsedel6 = New System.Windows.Forms.Label
        Me.lblMatsedel5 = New System.Windows.Forms.Label
        Me.lblMatsedel4 = New System.Windows.Forms.Label
        Me.lblMatsedel3 = New System.Windows.Forms.Label
        Me.lblMatsedel2 = New System.Windows.Forms.Label
        Me.lblMatsedel1 = New System.Windows.Forms.Label
        Me.lblMatsedel0 = New System.Windows.Forms.Label
        Me.lstMatsedel6 = New System.Windows.Forms.ListBox
        Me.lstMatsedel5 = New System.Windows.Forms.ListBox
        Me.lstMatsedel4 = New System.Windows.Forms.ListBox
        Me.lstMatsedel3 = New System.Windows.Forms.ListBox
        Me.lstMatsedel2 = New System.Windows.Forms.ListBox
        Me.lstMatsedel1 = New System.Windows.Forms.ListBox
        Me.lstMatsedel0 = New System.Windows.Forms.ListBox
        Me.objKalender = New FennoZa.usrKalender
        Me.browserRecept = New System.Windows.Forms.WebBrowser
        Me.contextMenuBrowser = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.menuNewRecipe = New System.Windows.Forms.ToolStripMenuItem
        Me.menuEditRecipe = New System.Windows.Forms.ToolStripMenuItem
        Me.menuDeleteRecipe = New System.Windows.Forms.ToolStripMenuItem
        Me.RateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.StarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.StarsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.StarsToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.StarsToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.StarsToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem
        Me.ClearToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AddToFavoriteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.panelInkopslista = New System.Windows.Forms.Panel
        Me.panelRecipeButtons = New System.Windows.Forms.Panel
        Me.cmdErecept = New System.Windows.Forms.Button
        Me.cmdDownloadRecipes = New System.Windows.Forms.Button
        Me.cmdSubmitRecipe = New System.Windows.Forms.Button
        Me.cmdGetWebRatings = New System.Windows.Forms.Button
        Me.chkFavorite = New System.Windows.Forms.CheckBox
        Me.chkWebRank = New System.Windows.Forms.CheckBox
        Me.cmdResteRanking = New System.Windows.Forms.Button
        Me.picStar5 = New StarPictureBox
        Me.picStar4 = New StarPictureBox
        Me.picStar3 = New StarPictureBox
        Me.picStar2 = New StarPictureBox
        Me.picStar1 = New StarPictureBox
        Me.statusStrip = New System.Windows.Forms.StatusStrip
        Me.lblStatus = New System.Windows.Forms.ToolStripStatusLabel
        Me.lblSearchResult = New System.Windows.Forms.ToolStripStatusLabel
        Me.lblAntalRecept = New System.Windows.Forms.ToolStripStatusLabel
        Me.tmrStatusBar = New System.Windows.Forms.Timer(Me.components)
        Me.tmrTreeView = New System.Windows.Forms.Timer(Me.components)
        Me.menuStripFrmMain.SuspendLayout()
        Me.splitContainerFrmMain.Panel1.SuspendLayout()
        Me.splitContainerFrmMain.Panel2.SuspendLayout()
        Me.splitContainerFrmMain.SuspendLayout()
        Me.pnlKategorier.SuspendLayout()
        Me.tabTree.SuspendLayout()
        Me.tabRecept.SuspendLayout()
        Me.tabSearch.SuspendLayout()
        Me.toolStripPnlKategorier.SuspendLayout()
        Me.pnlRecept.SuspendLayout()
        Me.splitContainerRecept.Panel1.SuspendLayout()
        Me.splitContainerRecept.Panel2.SuspendLayout()
        Me.splitContainerRecept.SuspendLayout()
        Me.statusSearch.SuspendLayout()
        Me.toolStripRecept.SuspendLayout()
        Me.pnlKalender.SuspendLayout()
        Me.contextMenuBrowser.SuspendLayout()
        Me.panelRecipeButtons.SuspendLayout()
        CType(Me.picStar5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picStar4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picStar3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picStar2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picStar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.statusStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'menuStripFrmMain
        '
        Me.menuStripFrmMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ToolStripMenuItem1, Me.HelpToolStripMenuItem})
        Me.menuStripFrmMain.Location = New System.Drawing.Point(0, 0)
        Me.menuStripFrmMain.Name = "menuStripFrmMain"
        Me.menuStripFrmMain.Size = New System.Drawing.Size(948, 24)
        Me.menuStripFrmMain.TabIndex = 0
        Me.menuStripFrmMain.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewRecipeToolStripMenuItem, Me.EditSelectedRecipeToolStripMenuItem, Me.DeleteSelectedRecipeToolStripMenuItem, Me.PageSetupToolStripMenuItem, Me.PrintToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(35, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'NewRecipeToolStripMenuItem
        '
        Me.NewRecipeToolStripMenuItem.Name = "NewRecipeToolStripMenuItem"
        Me.NewRecipeToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.NewRecipeToolStripMenuItem.Text = "New recipe..."
        '
        'EditSelectedRecipeToolStripMenuItem
        '
        Me.EditSelectedRecipeToolStripMenuItem.Name = "EditSelectedRecipeToolStripMenuItem"
        Me.EditSelectedRecipeToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.EditSelectedRecipeToolStripMenuItem.Text = "Edit selected recipe..."
        '
        'DeleteSelectedRecipeToolStripMenuItem
        '
        Me.DeleteSelectedRecipeToolStripMenuItem.Name = "DeleteSelectedRecipeToolStripMenuItem"
        Me.DeleteSelectedRecipeToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.DeleteSelectedRecipeToolStripMenuItem.Text = "Delete selected recipe"
        '
        'PageSetupToolStripMenuItem
        '
        Me.PageSetupToolStripMenuItem.Name = "PageSetupToolStripMenuItem"
        Me.PageSetupToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.PageSetupToolStripMenuItem.Text = "Page setup..."
        '
        'PrintToolStripMenuItem
        '
        Me.PrintToolStripMenuItem.Name = "PrintToolStripMenuItem"
        Me.PrintToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.PrintToolStripMenuItem.Text = "Print..."
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OptionToolStripMenuItem})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(44, 20)
        Me.ToolStripMenuItem1.Text = "Tools"
        '
        'OptionToolStripMenuItem
        '
        Me.OptionToolStripMenuItem.Name = "OptionToolStripMenuItem"
        Me.OptionToolStripMenuItem.Size = New System.Drawing.Size(129, 22)
        Me.OptionToolStripMenuItem.Text = "Option..."
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutToolStripMenuItem, Me.HelpToolStripMenuItem1, Me.menuSearchForUpdates, Me.menyRegistrera})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(40, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.AboutToolStripMenuItem.Text = "About..."
        '
        'HelpToolStripMenuItem1
        '
        Me.HelpToolStripMenuItem1.Name = "HelpToolStripMenuItem1"
        Me.HelpToolStripMenuItem1.Size = New System.Drawing.Size(189, 22)
        Me.HelpToolStripMenuItem1.Text = "Help..."
        '
        'menuSearchForUpdates
        '
        Me.menuSearchForUpdates.Name = "menuSearchForUpdates"
        Me.menuSearchForUpdates.Size = New System.Drawing.Size(189, 22)
        Me.menuSearchForUpdates.Text = "Search for updates..."
        '
        'menyRegistrera
        '
        Me.menyRegistrera.Name = "menyRegistrera"
        Me.menyRegistrera.Size = New System.Drawing.Size(189, 22)
        Me.menyRegistrera.Text = "Register..."
        Me.menyRegistrera.Visible = False
        '
        'splitContainerFrmMain
        '
        Me.splitContainerFrmMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitContainerFrmMain.Location = New System.Drawing.Point(0, 24)
        Me.splitContainerFrmMain.Name = "splitContainerFrmMain"
        '
        'splitContainerFrmMain.Panel1
        '
        Me.splitContainerFrmMain.Panel1.Controls.Add(Me.pnlKategorier)
        '
        'splitContainerFrmMain.Panel2
        '
        Me.splitContainerFrmMain.Panel2.Controls.Add(Me.pnlRecept)
        Me.splitContainerFrmMain.Size = New System.Drawing.Size(948, 553)
        Me.splitContainerFrmMain.SplitterDistance = 248
        Me.splitContainerFrmMain.TabIndex = 2
        '
        'pnlKategorier
        '
        Me.pnlKategorier.Controls.Add(Me.tabTree)
        Me.pnlKategorier.Controls.Add(Me.toolStripPnlKategorier)
        Me.pnlKategorier.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlKategorier.Location = New System.Drawing.Point(0, 0)
        Me.pnlKategorier.Name = "pnlKategorier"
        Me.pnlKategorier.Size = New System.Drawing.Size(248, 553)
        Me.pnlKategorier.TabIndex = 0
        '
        'tabTree
        '
        Me.tabTree.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.tabTree.Controls.Add(Me.tabRecept)
        Me.tabTree.Controls.Add(Me.tabSearch)
        Me.tabTree.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabTree.Location = New System.Drawing.Point(0, 25)
        Me.tabTree.Name = "tabTree"
        Me.tabTree.SelectedIndex = 0
        Me.tabTree.Size = New System.Drawing.Size(248, 528)
        Me.tabTree.TabIndex = 6
        '
        'tabRecept
        '
        Me.tabRecept.Controls.Add(Me.treeViewRecept)
        Me.tabRecept.Location = New System.Drawing.Point(4, 4)
        Me.tabRecept.Name = "tabRecept"
        Me.tabRecept.Padding = New System.Windows.Forms.Padding(3)
        Me.tabRecept.Size = New System.Drawing.Size(240, 502)
        Me.tabRecept.TabIndex = 0
        Me.tabRecept.Text = "Recipes"
        Me.tabRecept.UseVisualStyleBackColor = True
        '
        'treeViewRecept
        '
        Me.treeViewRecept.Dock = System.Windows.Forms.DockStyle.Fill
        Me.treeViewRecept.HideSelection = False
        Me.treeViewRecept.ImageIndex = 2
        Me.treeViewRecept.ImageList = Me.imgListRecept
        Me.treeViewRecept.LabelEdit = True
        Me.treeViewRecept.Location = New System.Drawing.Point(3, 3)
        Me.treeViewRecept.Name = "treeViewRecept"
        Me.treeViewRecept.SelectedImageKey = "blank_white.bmp"
        Me.treeViewRecept.Size = New System.Drawing.Size(234, 496)
        Me.treeViewRecept.TabIndex = 6
        '
        'imgListRecept
        '
        Me.imgListRecept.ImageStream = CType(resources.GetObject("imgListRecept.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgListRecept.TransparentColor = System.Drawing.Color.Transparent
        Me.imgListRecept.Images.SetKeyName(0, "kokbok.bmp")
        Me.imgListRecept.Images.SetKeyName(1, "recept.bmp")
        Me.imgListRecept.Images.SetKeyName(2, "blank_white.bmp")
        '
        'tabSearch
        '
        Me.tabSearch.Controls.Add(Me.treeViewSearch)
        Me.tabSearch.Location = New System.Drawing.Point(4, 4)
        Me.tabSearch.Name = "tabSearch"
        Me.tabSearch.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSearch.Size = New System.Drawing.Size(240, 502)
        Me.tabSearch.TabIndex = 1
        Me.tabSearch.Text = "Searchresult"
        Me.tabSearch.UseVisualStyleBackColor = True
        '
        'treeViewSearch
        '
        Me.treeViewSearch.CheckBoxes = True
        Me.treeViewSearch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.treeViewSearch.HideSelection = False
        Me.treeViewSearch.ImageIndex = 2
        Me.treeViewSearch.ImageList = Me.imgListRecept
        Me.treeViewSearch.LabelEdit = True
        Me.treeViewSearch.Location = New System.Drawing.Point(3, 3)
        Me.treeViewSearch.Name = "treeViewSearch"
        Me.treeViewSearch.SelectedImageKey = "blank_white.bmp"
        Me.treeViewSearch.Size = New System.Drawing.Size(234, 496)
        Me.treeViewSearch.TabIndex = 7
        '
        'toolStripPnlKategorier
        '
        Me.toolStripPnlKategorier.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNewKategori, Me.btnEditKategori, Me.btnDeleteKategori, Me.btnNewRecipe, Me.btnEditRecipe, Me.btnDeleteRecipe})
        Me.toolStripPnlKategorier.Location = New System.Drawing.Point(0, 0)
        Me.toolStripPnlKategorier.Name = "toolStripPnlKategorier"
        Me.toolStripPnlKategorier.Size = New System.Drawing.Size(248, 25)
        Me.toolStripPnlKategorier.TabIndex = 4
        Me.toolStripPnlKategorier.Text = "ToolStrip1"
        '
        'btnNewKategori
        '
        Me.btnNewKategori.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnNewKategori.Image = CType(resources.GetObject("btnNewKategori.Image"), System.Drawing.Image)
        Me.btnNewKategori.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNewKategori.Name = "btnNewKategori"
        Me.btnNewKategori.Size = New System.Drawing.Size(23, 22)
        Me.btnNewKategori.Text = "Add new category"
        '
        'btnEditKategori
        '
        Me.btnEditKategori.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnEditKategori.Image = CType(resources.GetObject("btnEditKategori.Image"), System.Drawing.Image)
        Me.btnEditKategori.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEditKategori.Name = "btnEditKategori"
        Me.btnEditKategori.Size = New System.Drawing.Size(23, 22)
        Me.btnEditKategori.Text = "Edit category"
        '
        'btnDeleteKategori
        '
        Me.btnDeleteKategori.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnDeleteKategori.Image = CType(resources.GetObject("btnDeleteKategori.Image"), System.Drawing.Image)
        Me.btnDeleteKategori.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDeleteKategori.Name = "btnDeleteKategori"
        Me.btnDeleteKategori.Size = New System.Drawing.Size(23, 22)
        Me.btnDeleteKategori.Text = "Delete category"
        '
        'btnNewRecipe
        '
        Me.btnNewRecipe.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnNewRecipe.Image = CType(resources.GetObject("btnNewRecipe.Image"), System.Drawing.Image)
        Me.btnNewRecipe.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNewRecipe.Name = "btnNewRecipe"
        Me.btnNewRecipe.Size = New System.Drawing.Size(23, 22)
        Me.btnNewRecipe.Text = "Add new recipe"
        '
        'btnEditRecipe
        '
        Me.btnEditRecipe.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnEditRecipe.Image = CType(resources.GetObject("btnEditRecipe.Image"), System.Drawing.Image)
        Me.btnEditRecipe.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEditRecipe.Name = "btnEditRecipe"
        Me.btnEditRecipe.Size = New System.Drawing.Size(23, 22)
        Me.btnEditRecipe.Text = "Edit selected recipe"
        '
        'btnDeleteRecipe
        '
        Me.btnDeleteRecipe.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnDeleteRecipe.Image = CType(resources.GetObject("btnDeleteRecipe.Image"), System.Drawing.Image)
        Me.btnDeleteRecipe.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDeleteRecipe.Name = "btnDeleteRecipe"
        Me.btnDeleteRecipe.Size = New System.Drawing.Size(23, 22)
        Me.btnDeleteRecipe.Text = "Delete selected recipe"
        '
        'pnlRecept
        '
        Me.pnlRecept.Controls.Add(Me.splitContainerRecept)
        Me.pnlRecept.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlRecept.Location = New System.Drawing.Point(0, 0)
        Me.pnlRecept.Name = "pnlRecept"
        Me.pnlRecept.Size = New System.Drawing.Size(696, 553)
        Me.pnlRecept.TabIndex = 0
        '
        'splitContainerRecept
        '
        Me.splitContainerRecept.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitContainerRecept.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.splitContainerRecept.Location = New System.Drawing.Point(0, 0)
        Me.splitContainerRecept.Name = "splitContainerRecept"
        Me.splitContainerRecept.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splitContainerRecept.Panel1
        '
        Me.splitContainerRecept.Panel1.Controls.Add(Me.statusSearch)
        Me.splitContainerRecept.Panel1.Controls.Add(Me.toolStripRecept)
        Me.splitContainerRecept.Panel1.Controls.Add(Me.pnlKalender)
        Me.splitContainerRecept.Panel1.Controls.Add(Me.browserRecept)
        Me.splitContainerRecept.Panel1.Controls.Add(Me.panelInkopslista)
        '
        'splitContainerRecept.Panel2
        '
        Me.splitContainerRecept.Panel2.BackColor = System.Drawing.Color.White
        Me.splitContainerRecept.Panel2.Controls.Add(Me.panelRecipeButtons)
        Me.splitContainerRecept.Panel2.Controls.Add(Me.chkFavorite)
        Me.splitContainerRecept.Panel2.Controls.Add(Me.chkWebRank)
        Me.splitContainerRecept.Panel2.Controls.Add(Me.cmdResteRanking)
        Me.splitContainerRecept.Panel2.Controls.Add(Me.picStar5)
        Me.splitContainerRecept.Panel2.Controls.Add(Me.picStar4)
        Me.splitContainerRecept.Panel2.Controls.Add(Me.picStar3)
        Me.splitContainerRecept.Panel2.Controls.Add(Me.picStar2)
        Me.splitContainerRecept.Panel2.Controls.Add(Me.picStar1)
        Me.splitContainerRecept.Size = New System.Drawing.Size(696, 553)
        Me.splitContainerRecept.SplitterDistance = 477
        Me.splitContainerRecept.TabIndex = 0
        '
        'statusSearch
        '
        Me.statusSearch.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblSearchStatus})
        Me.statusSearch.Location = New System.Drawing.Point(0, 455)
        Me.statusSearch.Name = "statusSearch"
        Me.statusSearch.Size = New System.Drawing.Size(696, 22)
        Me.statusSearch.TabIndex = 6
        Me.statusSearch.Text = "StatusStrip1"
        Me.statusSearch.Visible = False
        '
        'lblSearchStatus
        '
        Me.lblSearchStatus.Name = "lblSearchStatus"
        Me.lblSearchStatus.Size = New System.Drawing.Size(0, 17)
        '
        'toolStripRecept
        '
        Me.toolStripRecept.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblSearch, Me.txtSearchRecipes, Me.lblBetyg, Me.cmbRating, Me.cmdSearchRecipes, Me.ToolStripSeparator1, Me.btnShowKalender, Me.ToolStripSeparator3, Me.btnPrint, Me.btnInkopslista})
        Me.toolStripRecept.Location = New System.Drawing.Point(0, 0)
        Me.toolStripRecept.Name = "toolStripRecept"
        Me.toolStripRecept.Size = New System.Drawing.Size(696, 25)
        Me.toolStripRecept.TabIndex = 4
        Me.toolStripRecept.Text = "ToolStrip1"
        '
        'lblSearch
        '
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.Size = New System.Drawing.Size(44, 22)
        Me.lblSearch.Text = "Search:"
        '
        'txtSearchRecipes
        '
        Me.txtSearchRecipes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSearchRecipes.Name = "txtSearchRecipes"
        Me.txtSearchRecipes.Size = New System.Drawing.Size(150, 25)
        ' Mono lays a tool strip's text box out at the width of its text: the box keeps its width.
        Me.txtSearchRecipes.TextBox.MinimumSize = New System.Drawing.Size(150, 0)
        '
        'lblBetyg
        '
        Me.lblBetyg.Name = "lblBetyg"
        Me.lblBetyg.Size = New System.Drawing.Size(33, 22)
        Me.lblBetyg.Text = "rated"
        Me.lblBetyg.ToolTipText = "Click to change between rating and webrating"
        '
        'cmbRating
        '
        Me.cmbRating.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRating.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmbRating.Name = "cmbRating"
        Me.cmbRating.Size = New System.Drawing.Size(140, 25)
        '
        'cmdSearchRecipes
        '
        Me.cmdSearchRecipes.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdSearchRecipes.Image = CType(resources.GetObject("cmdSearchRecipes.Image"), System.Drawing.Image)
        Me.cmdSearchRecipes.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdSearchRecipes.Name = "cmdSearchRecipes"
        Me.cmdSearchRecipes.Size = New System.Drawing.Size(23, 22)
        Me.cmdSearchRecipes.Text = "Search"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'btnShowKalender
        '
        Me.btnShowKalender.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnShowKalender.Image = CType(resources.GetObject("btnShowKalender.Image"), System.Drawing.Image)
        Me.btnShowKalender.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnShowKalender.Name = "btnShowKalender"
        Me.btnShowKalender.Size = New System.Drawing.Size(83, 22)
        Me.btnShowKalender.Text = "Show Calendar"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'btnPrint
        '
        Me.btnPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(45, 22)
        Me.btnPrint.Text = "Print..."
        '
        'btnInkopslista
        '
        Me.btnInkopslista.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnInkopslista.Image = CType(resources.GetObject("btnInkopslista.Image"), System.Drawing.Image)
        Me.btnInkopslista.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnInkopslista.Name = "btnInkopslista"
        Me.btnInkopslista.Size = New System.Drawing.Size(62, 22)
        Me.btnInkopslista.Text = "Grocerylist"
        Me.btnInkopslista.Visible = False
        '
        'pnlKalender
        '
        Me.pnlKalender.BackColor = System.Drawing.Color.White
        Me.pnlKalender.Controls.Add(Me.cmdShowRecept)
        Me.pnlKalender.Controls.Add(Me.cmdRemoveFromMatsedel)
        Me.pnlKalender.Controls.Add(Me.browserUpdater)
        Me.pnlKalender.Controls.Add(Me.lblMatsedelInfo)
        Me.pnlKalender.Controls.Add(Me.browserMatsedel)
        Me.pnlKalender.Controls.Add(Me.lblMatsedel6)
        Me.pnlKalender.Controls.Add(Me.lblMatsedel5)
        Me.pnlKalender.Controls.Add(Me.lblMatsedel4)
        Me.pnlKalender.Controls.Add(Me.lblMatsedel3)
        Me.pnlKalender.Controls.Add(Me.lblMatsedel2)
        Me.pnlKalender.Controls.Add(Me.lblMatsedel1)
        Me.pnlKalender.Controls.Add(Me.lblMatsedel0)
        Me.pnlKalender.Controls.Add(Me.lstMatsedel6)
        Me.pnlKalender.Controls.Add(Me.lstMatsedel5)
        Me.pnlKalender.Controls.Add(Me.lstMatsedel4)
        Me.pnlKalender.Controls.Add(Me.lstMatsedel3)
        Me.pnlKalender.Controls.Add(Me.lstMatsedel2)
        Me.pnlKalender.Controls.Add(Me.lstMatsedel1)
        Me.pnlKalender.Controls.Add(Me.lstMatsedel0)
        Me.pnlKalender.Controls.Add(Me.objKalender)
        Me.pnlKalender.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlKalender.Location = New System.Drawing.Point(0, 0)
        Me.pnlKalender.Name = "pnlKalender"
        Me.pnlKalender.Size = New System.Drawing.Size(696, 477)
        Me.pnlKalender.TabIndex = 12
        Me.pnlKalender.Visible = False
        '
        'cmdShowRecept
        '
        Me.cmdShowRecept.Enabled = False
        Me.cmdShowRecept.Location = New System.Drawing.Point(113, 387)
        Me.cmdShowRecept.Name = "cmdShowRecept"
        Me.cmdShowRecept.Size = New System.Drawing.Size(93, 23)
        Me.cmdShowRecept.TabIndex = 23
        Me.cmdShowRecept.Text = "Show"
        Me.cmdShowRecept.UseVisualStyleBackColor = True
        '
        'cmdRemoveFromMatsedel
        '
        Me.cmdRemoveFromMatsedel.Enabled = False
        Me.cmdRemoveFromMatsedel.Location = New System.Drawing.Point(14, 387)
        Me.cmdRemoveFromMatsedel.Name = "cmdRemoveFromMatsedel"
        Me.cmdRemoveFromMatsedel.Size = New System.Drawing.Size(93, 23)
        Me.cmdRemoveFromMatsedel.TabIndex = 22
        Me.cmdRemoveFromMatsedel.Text = "Remove"
        Me.cmdRemoveFromMatsedel.UseVisualStyleBackColor = True
        '
        'browserUpdater
        '
        Me.browserUpdater.IsWebBrowserContextMenuEnabled = False
        Me.browserUpdater.Location = New System.Drawing.Point(217, 387)
        Me.browserUpdater.MinimumSize = New System.Drawing.Size(20, 20)
        Me.browserUpdater.Name = "browserUpdater"
        Me.browserUpdater.Size = New System.Drawing.Size(130, 76)
        Me.browserUpdater.TabIndex = 4
        Me.browserUpdater.Visible = False
        Me.browserUpdater.WebBrowserShortcutsEnabled = False
        '
        'lblMatsedelInfo
        '
        Me.lblMatsedelInfo.Location = New System.Drawing.Point(11, 199)
        Me.lblMatsedelInfo.Name = "lblMatsedelInfo"
        Me.lblMatsedelInfo.Size = New System.Drawing.Size(200, 185)
        Me.lblMatsedelInfo.TabIndex = 21
        '
        'browserMatsedel
        '
        Me.browserMatsedel.Location = New System.Drawing.Point(331, 263)
        Me.browserMatsedel.MinimumSize = New System.Drawing.Size(20, 20)
        Me.browserMatsedel.Name = "browserMatsedel"
        Me.browserMatsedel.Size = New System.Drawing.Size(200, 153)
        Me.browserMatsedel.TabIndex = 20
        Me.browserMatsedel.Visible = False
        '
        'lblMatsedel6
        '
        Me.lblMatsedel6.AutoSize = True
        Me.lblMatsedel6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMatsedel6.Location = New System.Drawing.Point(214, 314)
        Me.lblMatsedel6.Name = "lblMatsedel6"
        Me.lblMatsedel6.Size = New System.Drawing.Size(45, 13)
        Me.lblMatsedel6.TabIndex = 19
        Me.lblMatsedel6.Text = "Label1"
        '
        'lblMatsedel5
        '
        Me.lblMatsedel5.AutoSize = True
        Me.lblMatsedel5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMatsedel5.Location = New System.Drawing.Point(214, 263)
        Me.lblMatsedel5.Name = "lblMatsedel5"
        Me.lblMatsedel5.Size = New System.Drawing.Size(45, 13)
        Me.lblMatsedel5.TabIndex = 18
        Me.lblMatsedel5.Text = "Label1"
        '
        'lblMatsedel4
        '
        Me.lblMatsedel4.AutoSize = True
        Me.lblMatsedel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMatsedel4.Location = New System.Drawing.Point(214, 211)
        Me.lblMatsedel4.Name = "lblMatsedel4"
        Me.lblMatsedel4.Size = New System.Drawing.Size(45, 13)
        Me.lblMatsedel4.TabIndex = 17
        Me.lblMatsedel4.Text = "Label1"
        '
        'lblMatsedel3
        '
        Me.lblMatsedel3.AutoSize = True
        Me.lblMatsedel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMatsedel3.Location = New System.Drawing.Point(214, 161)
        Me.lblMatsedel3.Name = "lblMatsedel3"
        Me.lblMatsedel3.Size = New System.Drawing.Size(45, 13)
        Me.lblMatsedel3.TabIndex = 16
        Me.lblMatsedel3.Text = "Label1"
        '
        'lblMatsedel2
        '
        Me.lblMatsedel2.AutoSize = True
        Me.lblMatsedel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMatsedel2.Location = New System.Drawing.Point(214, 108)
        Me.lblMatsedel2.Name = "lblMatsedel2"
        Me.lblMatsedel2.Size = New System.Drawing.Size(45, 13)
        Me.lblMatsedel2.TabIndex = 15
        Me.lblMatsedel2.Text = "Label1"
        '
        'lblMatsedel1
        '
        Me.lblMatsedel1.AutoSize = True
        Me.lblMatsedel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMatsedel1.Location = New System.Drawing.Point(214, 57)
        Me.lblMatsedel1.Name = "lblMatsedel1"
        Me.lblMatsedel1.Size = New System.Drawing.Size(45, 13)
        Me.lblMatsedel1.TabIndex = 14
        Me.lblMatsedel1.Text = "Label1"
        '
        'lblMatsedel0
        '
        Me.lblMatsedel0.AutoSize = True
        Me.lblMatsedel0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMatsedel0.Location = New System.Drawing.Point(214, 8)
        Me.lblMatsedel0.Name = "lblMatsedel0"
        Me.lblMatsedel0.Size = New System.Drawing.Size(45, 13)
        Me.lblMatsedel0.TabIndex = 13
        Me.lblMatsedel0.Text = "Label1"
        '
        'lstMatsedel6
        '
        Me.lstMatsedel6.AllowDrop = True
        Me.lstMatsedel6.FormattingEnabled = True
        Me.lstMatsedel6.Location = New System.Drawing.Point(217, 330)
        Me.lstMatsedel6.Name = "lstMatsedel6"
        Me.lstMatsedel6.Size = New System.Drawing.Size(385, 30)
        Me.lstMatsedel6.TabIndex = 12
        '
        'lstMatsedel5
        '
        Me.lstMatsedel5.AllowDrop = True
        Me.lstMatsedel5.FormattingEnabled = True
        Me.lstMatsedel5.Location = New System.Drawing.Point(217, 279)
        Me.lstMatsedel5.Name = "lstMatsedel5"
        Me.lstMatsedel5.Size = New System.Drawing.Size(385, 30)
        Me.lstMatsedel5.TabIndex = 10
        '
        'lstMatsedel4
        '
        Me.lstMatsedel4.AllowDrop = True
        Me.lstMatsedel4.FormattingEnabled = True
        Me.lstMatsedel4.Location = New System.Drawing.Point(217, 227)
        Me.lstMatsedel4.Name = "lstMatsedel4"
        Me.lstMatsedel4.Size = New System.Drawing.Size(385, 30)
        Me.lstMatsedel4.TabIndex = 9
        '
        'lstMatsedel3
        '
        Me.lstMatsedel3.AllowDrop = True
        Me.lstMatsedel3.FormattingEnabled = True
        Me.lstMatsedel3.Location = New System.Drawing.Point(217, 177)
        Me.lstMatsedel3.Name = "lstMatsedel3"
        Me.lstMatsedel3.Size = New System.Drawing.Size(385, 30)
        Me.lstMatsedel3.TabIndex = 8
        '
        'lstMatsedel2
        '
        Me.lstMatsedel2.AllowDrop = True
        Me.lstMatsedel2.FormattingEnabled = True
        Me.lstMatsedel2.Location = New System.Drawing.Point(217, 124)
        Me.lstMatsedel2.Name = "lstMatsedel2"
        Me.lstMatsedel2.Size = New System.Drawing.Size(385, 30)
        Me.lstMatsedel2.TabIndex = 7
        '
        'lstMatsedel1
        '
        Me.lstMatsedel1.AllowDrop = True
        Me.lstMatsedel1.FormattingEnabled = True
        Me.lstMatsedel1.Location = New System.Drawing.Point(217, 73)
        Me.lstMatsedel1.Name = "lstMatsedel1"
        Me.lstMatsedel1.Size = New System.Drawing.Size(385, 30)
        Me.lstMatsedel1.TabIndex = 6
        '
        'lstMatsedel0
        '
        Me.lstMatsedel0.AllowDrop = True
        Me.lstMatsedel0.FormattingEnabled = True
        Me.lstMatsedel0.Location = New System.Drawing.Point(217, 24)
        Me.lstMatsedel0.Name = "lstMatsedel0"
        Me.lstMatsedel0.Size = New System.Drawing.Size(385, 30)
        Me.lstMatsedel0.TabIndex = 5
        '
        'objKalender
        '
        Me.objKalender.BackColor = System.Drawing.Color.White
        Me.objKalender.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.objKalender.Location = New System.Drawing.Point(11, 12)
        Me.objKalender.Name = "objKalender"
        Me.objKalender.Size = New System.Drawing.Size(200, 184)
        Me.objKalender.TabIndex = 4
        '
        'browserRecept
        '
        Me.browserRecept.ContextMenuStrip = Me.contextMenuBrowser
        Me.browserRecept.Dock = System.Windows.Forms.DockStyle.Fill
        Me.browserRecept.IsWebBrowserContextMenuEnabled = False
        Me.browserRecept.Location = New System.Drawing.Point(0, 0)
        Me.browserRecept.MinimumSize = New System.Drawing.Size(20, 20)
        Me.browserRecept.Name = "browserRecept"
        Me.browserRecept.Size = New System.Drawing.Size(696, 477)
        Me.browserRecept.TabIndex = 5
        Me.browserRecept.WebBrowserShortcutsEnabled = False
        '
        'contextMenuBrowser
        '
        Me.contextMenuBrowser.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuNewRecipe, Me.menuEditRecipe, Me.menuDeleteRecipe, Me.RateToolStripMenuItem, Me.AddToFavoriteToolStripMenuItem})
        Me.contextMenuBrowser.Name = "contextMenuBrowser"
        Me.contextMenuBrowser.Size = New System.Drawing.Size(192, 114)
        '
        'menuNewRecipe
        '
        Me.menuNewRecipe.Name = "menuNewRecipe"
        Me.menuNewRecipe.Size = New System.Drawing.Size(191, 22)
        Me.menuNewRecipe.Text = "New recipe"
        '
        'menuEditRecipe
        '
        Me.menuEditRecipe.Name = "menuEditRecipe"
        Me.menuEditRecipe.Size = New System.Drawing.Size(191, 22)
        Me.menuEditRecipe.Text = "Edit selected recipe"
        '
        'menuDeleteRecipe
        '
        Me.menuDeleteRecipe.Name = "menuDeleteRecipe"
        Me.menuDeleteRecipe.Size = New System.Drawing.Size(191, 22)
        Me.menuDeleteRecipe.Text = "Delete selected recipe"
        '
        'RateToolStripMenuItem
        '
        Me.RateToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StarToolStripMenuItem, Me.StarsToolStripMenuItem, Me.StarsToolStripMenuItem1, Me.StarsToolStripMenuItem2, Me.StarsToolStripMenuItem3, Me.ClearToolStripMenuItem})
        Me.RateToolStripMenuItem.Name = "RateToolStripMenuItem"
        Me.RateToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.RateToolStripMenuItem.Text = "Rate recipe"
        '
        'StarToolStripMenuItem
        '
        Me.StarToolStripMenuItem.Name = "StarToolStripMenuItem"
        Me.StarToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.StarToolStripMenuItem.Text = "1 star"
        '
        'StarsToolStripMenuItem
        '
        Me.StarsToolStripMenuItem.Name = "StarsToolStripMenuItem"
        Me.StarsToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.StarsToolStripMenuItem.Text = "2 stars"
        '
        'StarsToolStripMenuItem1
        '
        Me.StarsToolStripMenuItem1.Name = "StarsToolStripMenuItem1"
        Me.StarsToolStripMenuItem1.Size = New System.Drawing.Size(147, 22)
        Me.StarsToolStripMenuItem1.Text = "3 stars"
        '
        'StarsToolStripMenuItem2
        '
        Me.StarsToolStripMenuItem2.Name = "StarsToolStripMenuItem2"
        Me.StarsToolStripMenuItem2.Size = New System.Drawing.Size(147, 22)
        Me.StarsToolStripMenuItem2.Text = "4 stars"
        '
        'StarsToolStripMenuItem3
        '
        Me.StarsToolStripMenuItem3.Name = "StarsToolStripMenuItem3"
        Me.StarsToolStripMenuItem3.Size = New System.Drawing.Size(147, 22)
        Me.StarsToolStripMenuItem3.Text = "5 stars"
        '
        'ClearToolStripMenuItem
        '
        Me.ClearToolStripMenuItem.Name = "ClearToolStripMenuItem"
        Me.ClearToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.ClearToolStripMenuItem.Text = "Reset Rating"
        '
        'AddToFavoriteToolStripMenuItem
        '
        Me.AddToFavoriteToolStripMenuItem.Name = "AddToFavoriteToolStripMenuItem"
        Me.AddToFavoriteToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.AddToFavoriteToolStripMenuItem.Text = "Add to Favorite"
        '
        'panelInkopslista
        '
        Me.panelInkopslista.BackColor = System.Drawing.Color.White
        Me.panelInkopslista.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelInkopslista.Location = New System.Drawing.Point(0, 0)
        Me.panelInkopslista.Name = "panelInkopslista"
        Me.panelInkopslista.Size = New System.Drawing.Size(696, 477)
        Me.panelInkopslista.TabIndex = 13
        '
        'panelRecipeButtons
        '
        Me.panelRecipeButtons.Controls.Add(Me.cmdErecept)
        Me.panelRecipeButtons.Controls.Add(Me.cmdDownloadRecipes)
        Me.panelRecipeButtons.Controls.Add(Me.cmdSubmitRecipe)
        Me.panelRecipeButtons.Controls.Add(Me.cmdGetWebRatings)
        Me.panelRecipeButtons.Dock = System.Windows.Forms.DockStyle.Right
        Me.panelRecipeButtons.Location = New System.Drawing.Point(470, 0)
        Me.panelRecipeButtons.Name = "panelRecipeButtons"
        Me.panelRecipeButtons.Size = New System.Drawing.Size(226, 72)
        Me.panelRecipeButtons.TabIndex = 9
        '
        'cmdErecept
        '
        Me.cmdErecept.Location = New System.Drawing.Point(26, 11)
        Me.cmdErecept.Name = "cmdErecept"
        Me.cmdErecept.Size = New System.Drawing.Size(93, 23)
        Me.cmdErecept.TabIndex = 12
        Me.cmdErecept.Tag = ""
        Me.cmdErecept.Text = "Mail recipe"
        Me.cmdErecept.UseVisualStyleBackColor = True
        '
        'cmdDownloadRecipes
        '
        Me.cmdDownloadRecipes.Location = New System.Drawing.Point(125, 37)
        Me.cmdDownloadRecipes.Name = "cmdDownloadRecipes"
        Me.cmdDownloadRecipes.Size = New System.Drawing.Size(94, 23)
        Me.cmdDownloadRecipes.TabIndex = 11
        Me.cmdDownloadRecipes.Tag = ""
        Me.cmdDownloadRecipes.Text = "Get recipes"
        Me.cmdDownloadRecipes.UseVisualStyleBackColor = True
        '
        'cmdSubmitRecipe
        '
        Me.cmdSubmitRecipe.Location = New System.Drawing.Point(26, 37)
        Me.cmdSubmitRecipe.Name = "cmdSubmitRecipe"
        Me.cmdSubmitRecipe.Size = New System.Drawing.Size(93, 23)
        Me.cmdSubmitRecipe.TabIndex = 9
        Me.cmdSubmitRecipe.Tag = ""
        Me.cmdSubmitRecipe.Text = "Submit recipe"
        Me.cmdSubmitRecipe.UseVisualStyleBackColor = True
        '
        'cmdGetWebRatings
        '
        Me.cmdGetWebRatings.Location = New System.Drawing.Point(125, 11)
        Me.cmdGetWebRatings.Name = "cmdGetWebRatings"
        Me.cmdGetWebRatings.Size = New System.Drawing.Size(94, 23)
        Me.cmdGetWebRatings.TabIndex = 8
        Me.cmdGetWebRatings.Tag = ""
        Me.cmdGetWebRatings.Text = "Webratings"
        Me.cmdGetWebRatings.UseVisualStyleBackColor = True
        '
        'chkFavorite
        '
        Me.chkFavorite.AutoSize = True
        Me.chkFavorite.Location = New System.Drawing.Point(11, 43)
        Me.chkFavorite.Name = "chkFavorite"
        Me.chkFavorite.Size = New System.Drawing.Size(64, 17)
        Me.chkFavorite.TabIndex = 8
        Me.chkFavorite.Text = "Favorite"
        Me.chkFavorite.UseVisualStyleBackColor = True
        '
        'chkWebRank
        '
        Me.chkWebRank.AutoSize = True
        Me.chkWebRank.Location = New System.Drawing.Point(218, 15)
        Me.chkWebRank.Name = "chkWebRank"
        Me.chkWebRank.Size = New System.Drawing.Size(138, 17)
        Me.chkWebRank.TabIndex = 6
        Me.chkWebRank.Text = "Submit rating to Internet"
        Me.chkWebRank.UseVisualStyleBackColor = True
        '
        'cmdResteRanking
        '
        Me.cmdResteRanking.Location = New System.Drawing.Point(7, 11)
        Me.cmdResteRanking.Name = "cmdResteRanking"
        Me.cmdResteRanking.Size = New System.Drawing.Size(80, 23)
        Me.cmdResteRanking.TabIndex = 5
        Me.cmdResteRanking.Text = "Reset Rating"
        Me.cmdResteRanking.UseVisualStyleBackColor = True
        '
        'picStar5
        '
        Me.picStar5.Image = CType(resources.GetObject("picStar5.Image"), System.Drawing.Image)
        Me.picStar5.Location = New System.Drawing.Point(185, 14)
        Me.picStar5.Name = "picStar5"
        Me.picStar5.Size = New System.Drawing.Size(21, 18)
        Me.picStar5.TabIndex = 4
        Me.picStar5.TabStop = False
        '
        'picStar4
        '
        Me.picStar4.Image = CType(resources.GetObject("picStar4.Image"), System.Drawing.Image)
        Me.picStar4.Location = New System.Drawing.Point(163, 14)
        Me.picStar4.Name = "picStar4"
        Me.picStar4.Size = New System.Drawing.Size(21, 18)
        Me.picStar4.TabIndex = 3
        Me.picStar4.TabStop = False
        '
        'picStar3
        '
        Me.picStar3.Image = CType(resources.GetObject("picStar3.Image"), System.Drawing.Image)
        Me.picStar3.Location = New System.Drawing.Point(141, 14)
        Me.picStar3.Name = "picStar3"
        Me.picStar3.Size = New System.Drawing.Size(21, 18)
        Me.picStar3.TabIndex = 2
        Me.picStar3.TabStop = False
        '
        'picStar2
        '
        Me.picStar2.Image = CType(resources.GetObject("picStar2.Image"), System.Drawing.Image)
        Me.picStar2.Location = New System.Drawing.Point(119, 14)
        Me.picStar2.Name = "picStar2"
        Me.picStar2.Size = New System.Drawing.Size(21, 18)
        Me.picStar2.TabIndex = 1
        Me.picStar2.TabStop = False
        '
        'picStar1
        '
        Me.picStar1.Image = CType(resources.GetObject("picStar1.Image"), System.Drawing.Image)
        Me.picStar1.Location = New System.Drawing.Point(97, 14)
        Me.picStar1.Name = "picStar1"
        Me.picStar1.Size = New System.Drawing.Size(21, 18)
        Me.picStar1.TabIndex = 0
        Me.picStar1.TabStop = False
        '
        'statusStrip
        '
        Me.statusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblStatus, Me.lblSearchResult, Me.lblAntalRecept})
        Me.statusStrip.Location = New System.Drawing.Point(0, 577)
        Me.statusStrip.Name = "statusStrip"
        Me.statusStrip.Size = New System.Drawing.Size(948, 22)
        Me.statusStrip.TabIndex = 4
        Me.statusStrip.Text = "Text"
        '
        'lblStatus
        '
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(58, 17)
        Me.lblStatus.Text = "                 "
        '
        'lblSearchResult
        '
        Me.lblSearchResult.Name = "lblSearchResult"
        Me.lblSearchResult.Size = New System.Drawing.Size(61, 17)
        Me.lblSearchResult.Text = "Sökresultat"
        Me.lblSearchResult.Visible = False
        '
        'lblAntalRecept
        '
        Me.lblAntalRecept.Name = "lblAntalRecept"
        Me.lblAntalRecept.Size = New System.Drawing.Size(875, 17)
        Me.lblAntalRecept.Spring = True
        Me.lblAntalRecept.Text = "Antal Recept"
        Me.lblAntalRecept.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'tmrStatusBar
        '
        Me.tmrStatusBar.Interval = 3000
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(948, 599)
        Me.Controls.Add(Me.splitContainerFrmMain)
        Me.Controls.Add(Me.menuStripFrmMain)
        Me.Controls.Add(Me.statusStrip)
        Me.Enabled = False
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.menuStripFrmMain
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FennoZa"
        Me.menuStripFrmMain.ResumeLayout(False)
        Me.menuStripFrmMain.PerformLayout()
        Me.splitContainerFrmMain.Panel1.ResumeLayout(False)
        Me.splitContainerFrmMain.Panel2.ResumeLayout(False)
        Me.splitContainerFrmMain.ResumeLayout(False)
        Me.pnlKategorier.ResumeLayout(False)
        Me.pnlKategorier.PerformLayout()
        Me.tabTree.ResumeLayout(False)
        Me.tabRecept.ResumeLayout(False)
        Me.tabSearch.ResumeLayout(False)
        Me.toolStripPnlKategorier.ResumeLayout(False)
        Me.toolStripPnlKategorier.PerformLayout()
        Me.pnlRecept.ResumeLayout(False)
        Me.splitContainerRecept.Panel1.ResumeLayout(False)
        Me.splitContainerRecept.Panel1.PerformLayout()
        Me.splitContainerRecept.Panel2.ResumeLayout(False)
        Me.splitContainerRecept.Panel2.PerformLayout()
        Me.splitContainerRecept.ResumeLayout(False)
        Me.statusSearch.ResumeLayout(False)
        Me.statusSearch.PerformLayout()
        Me.toolStripRecept.ResumeLayout(False)
        Me.toolStripRecept.PerformLayout()
        Me.pnlKalender.ResumeLayout(False)
        Me.pnlKalender.PerformLayout()
        Me.contextMenuBrowser.ResumeLayout(False)
        Me.panelRecipeButtons.ResumeLayout(False)
        CType(Me.picStar5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picStar4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picStar3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picStar2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picStar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.statusStrip.ResumeLayout(False)
        Me.statusStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
