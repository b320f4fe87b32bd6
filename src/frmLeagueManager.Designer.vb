Partial Class frmLeagueManager
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents pnlMainTop As System.Windows.Forms.Panel
    Friend WithEvents cmnuLeagues As System.Windows.Forms.ContextMenu
    Friend WithEvents lblTopBanner As System.Windows.Forms.Label
    Friend WithEvents cmnuLeaguesActivate As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuMainRankTier As System.Windows.Forms.MenuItem
    Friend WithEvents splTop As System.Windows.Forms.Splitter
    Friend WithEvents pnlLeft As System.Windows.Forms.Panel
    Friend WithEvents trvLeagues As System.Windows.Forms.TreeView
    Friend WithEvents plnLeftLeagueTop As System.Windows.Forms.Panel
    Friend WithEvents lblLeagues As System.Windows.Forms.Label
    Friend WithEvents splLeftHorizontal As System.Windows.Forms.Splitter
    Friend WithEvents pnlLeftBottom As System.Windows.Forms.Panel
    Friend WithEvents trvFighterMgmt As System.Windows.Forms.TreeView
    Friend WithEvents lblLeagueItems As System.Windows.Forms.Label
    Friend WithEvents splLeft As System.Windows.Forms.Splitter
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents lvMain As System.Windows.Forms.ListView
    Friend WithEvents lvcOne As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvcTwo As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvcThree As System.Windows.Forms.ColumnHeader
    Friend WithEvents tbTool As System.Windows.Forms.ToolBar
    Friend WithEvents tbbNew As System.Windows.Forms.ToolBarButton
    Friend WithEvents imgList As System.Windows.Forms.ImageList
    Friend WithEvents tbbDelete As System.Windows.Forms.ToolBarButton
    Friend WithEvents cmnuMainRankColor As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuMainSortByRank As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuLeaguesDelete As System.Windows.Forms.MenuItem
    Friend WithEvents tbbViewEvent As System.Windows.Forms.ToolBarButton
    Friend WithEvents cmnuSort As System.Windows.Forms.ContextMenu
    Friend WithEvents tbbSort As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbQuarterlyMaintenance As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbTrain As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbTeams As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbAvgs As System.Windows.Forms.ToolBarButton
    Friend WithEvents cmnuFighters As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuFighterAddNew As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuFighterRetire As System.Windows.Forms.MenuItem
    Friend WithEvents tbbOptions As System.Windows.Forms.ToolBarButton
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmLeagueManager))
        Me.cmnuLeagues = New System.Windows.Forms.ContextMenu
        Me.cmnuLeaguesActivate = New System.Windows.Forms.MenuItem
        Me.cmnuLeaguesDelete = New System.Windows.Forms.MenuItem
        Me.cmnuSort = New System.Windows.Forms.ContextMenu
        Me.cmnuMainSortByRank = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.cmnuMainRankColor = New System.Windows.Forms.MenuItem
        Me.cmnuMainRankTier = New System.Windows.Forms.MenuItem
        Me.pnlMainTop = New System.Windows.Forms.Panel
        Me.lblTopBanner = New System.Windows.Forms.Label
        Me.tbTool = New System.Windows.Forms.ToolBar
        Me.tbbNew = New System.Windows.Forms.ToolBarButton
        Me.tbbDelete = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.tbbSort = New System.Windows.Forms.ToolBarButton
        Me.tbbViewEvent = New System.Windows.Forms.ToolBarButton
        Me.tbbQuarterlyMaintenance = New System.Windows.Forms.ToolBarButton
        Me.tbbTrain = New System.Windows.Forms.ToolBarButton
        Me.tbbTeams = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.tbbAvgs = New System.Windows.Forms.ToolBarButton
        Me.imgList = New System.Windows.Forms.ImageList(Me.components)
        Me.splTop = New System.Windows.Forms.Splitter
        Me.pnlLeft = New System.Windows.Forms.Panel
        Me.trvLeagues = New System.Windows.Forms.TreeView
        Me.plnLeftLeagueTop = New System.Windows.Forms.Panel
        Me.lblLeagues = New System.Windows.Forms.Label
        Me.splLeftHorizontal = New System.Windows.Forms.Splitter
        Me.pnlLeftBottom = New System.Windows.Forms.Panel
        Me.trvFighterMgmt = New System.Windows.Forms.TreeView
        Me.lblLeagueItems = New System.Windows.Forms.Label
        Me.splLeft = New System.Windows.Forms.Splitter
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.lvMain = New System.Windows.Forms.ListView
        Me.lvcOne = New System.Windows.Forms.ColumnHeader
        Me.lvcTwo = New System.Windows.Forms.ColumnHeader
        Me.lvcThree = New System.Windows.Forms.ColumnHeader
        Me.cmnuFighters = New System.Windows.Forms.ContextMenu
        Me.cmnuFighterAddNew = New System.Windows.Forms.MenuItem
        Me.cmnuFighterRetire = New System.Windows.Forms.MenuItem
        Me.tbbOptions = New System.Windows.Forms.ToolBarButton
        Me.pnlMainTop.SuspendLayout()
        Me.pnlLeft.SuspendLayout()
        Me.plnLeftLeagueTop.SuspendLayout()
        Me.pnlLeftBottom.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmnuLeagues
        '
        Me.cmnuLeagues.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuLeaguesActivate, Me.cmnuLeaguesDelete})
        '
        'cmnuLeaguesActivate
        '
        Me.cmnuLeaguesActivate.Index = 0
        Me.cmnuLeaguesActivate.Text = "&Set As Active"
        '
        'cmnuLeaguesDelete
        '
        Me.cmnuLeaguesDelete.Index = 1
        Me.cmnuLeaguesDelete.Text = "Delete"
        '
        'cmnuSort
        '
        Me.cmnuSort.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuMainSortByRank, Me.MenuItem1, Me.cmnuMainRankColor, Me.cmnuMainRankTier})
        '
        'cmnuMainSortByRank
        '
        Me.cmnuMainSortByRank.Checked = True
        Me.cmnuMainSortByRank.Index = 0
        Me.cmnuMainSortByRank.Text = "Sort By Rank"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 1
        Me.MenuItem1.Text = "-"
        '
        'cmnuMainRankColor
        '
        Me.cmnuMainRankColor.Checked = True
        Me.cmnuMainRankColor.Index = 2
        Me.cmnuMainRankColor.Text = "Colorize Tiers"
        '
        'cmnuMainRankTier
        '
        Me.cmnuMainRankTier.Checked = True
        Me.cmnuMainRankTier.Index = 3
        Me.cmnuMainRankTier.Text = "Group by Tier"
        '
        'pnlMainTop
        '
        Me.pnlMainTop.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlMainTop.Controls.Add(Me.lblTopBanner)
        Me.pnlMainTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlMainTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlMainTop.Name = "pnlMainTop"
        Me.pnlMainTop.Size = New System.Drawing.Size(629, 32)
        Me.pnlMainTop.TabIndex = 2
        '
        'lblTopBanner
        '
        Me.lblTopBanner.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTopBanner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTopBanner.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTopBanner.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblTopBanner.Location = New System.Drawing.Point(0, 0)
        Me.lblTopBanner.Name = "lblTopBanner"
        Me.lblTopBanner.Size = New System.Drawing.Size(627, 30)
        Me.lblTopBanner.TabIndex = 0
        Me.lblTopBanner.Text = "Label1"
        Me.lblTopBanner.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tbTool
        '
        Me.tbTool.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbbNew, Me.tbbDelete, Me.ToolBarButton1, Me.tbbSort, Me.tbbViewEvent, Me.tbbQuarterlyMaintenance, Me.tbbTrain, Me.tbbTeams, Me.ToolBarButton2, Me.tbbOptions, Me.ToolBarButton3, Me.tbbAvgs})
        Me.tbTool.ButtonSize = New System.Drawing.Size(23, 22)
        Me.tbTool.DropDownArrows = True
        Me.tbTool.ImageList = Me.imgList
        Me.tbTool.Location = New System.Drawing.Point(0, 0)
        Me.tbTool.Name = "tbTool"
        Me.tbTool.ShowToolTips = True
        Me.tbTool.Size = New System.Drawing.Size(792, 28)
        Me.tbTool.TabIndex = 5
        '
        'tbbNew
        '
        Me.tbbNew.ImageIndex = 0
        Me.tbbNew.ToolTipText = "New Item"
        '
        'tbbDelete
        '
        Me.tbbDelete.ImageIndex = 22
        Me.tbbDelete.ToolTipText = "Delete Item"
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbbSort
        '
        Me.tbbSort.DropDownMenu = Me.cmnuSort
        Me.tbbSort.ImageIndex = 11
        Me.tbbSort.Style = System.Windows.Forms.ToolBarButtonStyle.DropDownButton
        Me.tbbSort.ToolTipText = "Sort Fighter List"
        '
        'tbbViewEvent
        '
        Me.tbbViewEvent.Enabled = False
        Me.tbbViewEvent.ImageIndex = 26
        Me.tbbViewEvent.ToolTipText = "View Event"
        '
        'tbbQuarterlyMaintenance
        '
        Me.tbbQuarterlyMaintenance.ImageIndex = 28
        Me.tbbQuarterlyMaintenance.ToolTipText = "Quarterly Maintenance"
        '
        'tbbTrain
        '
        Me.tbbTrain.ImageIndex = 27
        Me.tbbTrain.ToolTipText = "Train"
        '
        'tbbTeams
        '
        Me.tbbTeams.ImageIndex = 29
        Me.tbbTeams.ToolTipText = "Team Rosters"
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbbAvgs
        '
        Me.tbbAvgs.ToolTipText = "Get Avgs"
        '
        'imgList
        '
        Me.imgList.ImageSize = New System.Drawing.Size(16, 16)
        Me.imgList.ImageStream = CType(resources.GetObject("imgList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgList.TransparentColor = System.Drawing.Color.Empty
        '
        'splTop
        '
        Me.splTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.splTop.Enabled = False
        Me.splTop.Location = New System.Drawing.Point(0, 28)
        Me.splTop.Name = "splTop"
        Me.splTop.Size = New System.Drawing.Size(792, 3)
        Me.splTop.TabIndex = 6
        Me.splTop.TabStop = False
        '
        'pnlLeft
        '
        Me.pnlLeft.Controls.Add(Me.trvLeagues)
        Me.pnlLeft.Controls.Add(Me.plnLeftLeagueTop)
        Me.pnlLeft.Controls.Add(Me.splLeftHorizontal)
        Me.pnlLeft.Controls.Add(Me.pnlLeftBottom)
        Me.pnlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlLeft.Location = New System.Drawing.Point(0, 31)
        Me.pnlLeft.Name = "pnlLeft"
        Me.pnlLeft.Size = New System.Drawing.Size(160, 455)
        Me.pnlLeft.TabIndex = 7
        '
        'trvLeagues
        '
        Me.trvLeagues.ContextMenu = Me.cmnuLeagues
        Me.trvLeagues.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trvLeagues.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.trvLeagues.HideSelection = False
        Me.trvLeagues.ImageIndex = -1
        Me.trvLeagues.Location = New System.Drawing.Point(0, 24)
        Me.trvLeagues.Name = "trvLeagues"
        Me.trvLeagues.SelectedImageIndex = -1
        Me.trvLeagues.Size = New System.Drawing.Size(160, 123)
        Me.trvLeagues.TabIndex = 5
        '
        'plnLeftLeagueTop
        '
        Me.plnLeftLeagueTop.Controls.Add(Me.lblLeagues)
        Me.plnLeftLeagueTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.plnLeftLeagueTop.Location = New System.Drawing.Point(0, 0)
        Me.plnLeftLeagueTop.Name = "plnLeftLeagueTop"
        Me.plnLeftLeagueTop.Size = New System.Drawing.Size(160, 24)
        Me.plnLeftLeagueTop.TabIndex = 3
        '
        'lblLeagues
        '
        Me.lblLeagues.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblLeagues.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLeagues.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblLeagues.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLeagues.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblLeagues.Location = New System.Drawing.Point(0, 0)
        Me.lblLeagues.Name = "lblLeagues"
        Me.lblLeagues.Size = New System.Drawing.Size(160, 24)
        Me.lblLeagues.TabIndex = 3
        Me.lblLeagues.Text = "Leagues"
        Me.lblLeagues.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'splLeftHorizontal
        '
        Me.splLeftHorizontal.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.splLeftHorizontal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.splLeftHorizontal.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.splLeftHorizontal.Location = New System.Drawing.Point(0, 147)
        Me.splLeftHorizontal.Name = "splLeftHorizontal"
        Me.splLeftHorizontal.Size = New System.Drawing.Size(160, 4)
        Me.splLeftHorizontal.TabIndex = 1
        Me.splLeftHorizontal.TabStop = False
        '
        'pnlLeftBottom
        '
        Me.pnlLeftBottom.Controls.Add(Me.trvFighterMgmt)
        Me.pnlLeftBottom.Controls.Add(Me.lblLeagueItems)
        Me.pnlLeftBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlLeftBottom.Location = New System.Drawing.Point(0, 151)
        Me.pnlLeftBottom.Name = "pnlLeftBottom"
        Me.pnlLeftBottom.Size = New System.Drawing.Size(160, 304)
        Me.pnlLeftBottom.TabIndex = 0
        '
        'trvFighterMgmt
        '
        Me.trvFighterMgmt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trvFighterMgmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.trvFighterMgmt.HideSelection = False
        Me.trvFighterMgmt.ImageIndex = -1
        Me.trvFighterMgmt.Location = New System.Drawing.Point(0, 24)
        Me.trvFighterMgmt.Name = "trvFighterMgmt"
        Me.trvFighterMgmt.Nodes.AddRange(New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("Fighters"), New System.Windows.Forms.TreeNode("Events")})
        Me.trvFighterMgmt.SelectedImageIndex = -1
        Me.trvFighterMgmt.Size = New System.Drawing.Size(160, 280)
        Me.trvFighterMgmt.TabIndex = 1
        '
        'lblLeagueItems
        '
        Me.lblLeagueItems.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblLeagueItems.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLeagueItems.ContextMenu = Me.cmnuLeagues
        Me.lblLeagueItems.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblLeagueItems.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLeagueItems.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblLeagueItems.Location = New System.Drawing.Point(0, 0)
        Me.lblLeagueItems.Name = "lblLeagueItems"
        Me.lblLeagueItems.Size = New System.Drawing.Size(160, 24)
        Me.lblLeagueItems.TabIndex = 0
        Me.lblLeagueItems.Text = "Fighter Management"
        Me.lblLeagueItems.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'splLeft
        '
        Me.splLeft.Location = New System.Drawing.Point(160, 31)
        Me.splLeft.Name = "splLeft"
        Me.splLeft.Size = New System.Drawing.Size(3, 455)
        Me.splLeft.TabIndex = 8
        Me.splLeft.TabStop = False
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.lvMain)
        Me.pnlMain.Controls.Add(Me.pnlMainTop)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(163, 31)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(629, 455)
        Me.pnlMain.TabIndex = 9
        '
        'lvMain
        '
        Me.lvMain.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.lvcOne, Me.lvcTwo, Me.lvcThree})
        Me.lvMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvMain.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvMain.FullRowSelect = True
        Me.lvMain.GridLines = True
        Me.lvMain.Location = New System.Drawing.Point(0, 32)
        Me.lvMain.Name = "lvMain"
        Me.lvMain.Size = New System.Drawing.Size(629, 423)
        Me.lvMain.SmallImageList = Me.imgList
        Me.lvMain.TabIndex = 5
        Me.lvMain.View = System.Windows.Forms.View.Details
        '
        'lvcOne
        '
        Me.lvcOne.Text = "Rank"
        '
        'lvcTwo
        '
        Me.lvcTwo.Text = "Fighter"
        Me.lvcTwo.Width = 300
        '
        'lvcThree
        '
        Me.lvcThree.Text = ""
        Me.lvcThree.Width = 100
        '
        'cmnuFighters
        '
        Me.cmnuFighters.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuFighterAddNew, Me.cmnuFighterRetire})
        '
        'cmnuFighterAddNew
        '
        Me.cmnuFighterAddNew.Index = 0
        Me.cmnuFighterAddNew.Text = "Add New"
        '
        'cmnuFighterRetire
        '
        Me.cmnuFighterRetire.Index = 1
        Me.cmnuFighterRetire.Text = "Retire"
        '
        'tbbOptions
        '
        Me.tbbOptions.ImageIndex = 21
        Me.tbbOptions.ToolTipText = "Options"
        '
        'frmLeagueManager
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(792, 486)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.splLeft)
        Me.Controls.Add(Me.pnlLeft)
        Me.Controls.Add(Me.splTop)
        Me.Controls.Add(Me.tbTool)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmLeagueManager"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "League Manager"
        Me.pnlMainTop.ResumeLayout(False)
        Me.pnlLeft.ResumeLayout(False)
        Me.plnLeftLeagueTop.ResumeLayout(False)
        Me.pnlLeftBottom.ResumeLayout(False)
        Me.pnlMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
