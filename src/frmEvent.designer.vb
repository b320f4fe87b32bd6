<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEvent
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents cboEvent As System.Windows.Forms.ComboBox
    Friend WithEvents lblSelectEvent As System.Windows.Forms.Label
    Friend WithEvents lblEventNumber As System.Windows.Forms.Label
    Friend WithEvents cmdAddFight As System.Windows.Forms.Button
    Friend WithEvents lblEventTitle As System.Windows.Forms.Label
    Friend WithEvents lblRounds As System.Windows.Forms.Label
    Friend WithEvents gbMatchup As System.Windows.Forms.GroupBox
    Friend WithEvents cboTier As System.Windows.Forms.ComboBox
    Friend WithEvents lblTier As System.Windows.Forms.Label
    Friend WithEvents lblWtClass1 As System.Windows.Forms.Label
    Friend WithEvents cmnuFList As System.Windows.Forms.ContextMenu
    Friend WithEvents cboWtClass1 As System.Windows.Forms.ComboBox
    Friend WithEvents lblFighter1 As System.Windows.Forms.Label
    Friend WithEvents lblWtClass2 As System.Windows.Forms.Label
    Friend WithEvents lblFighter2 As System.Windows.Forms.Label
    Friend WithEvents cboWtClass2 As System.Windows.Forms.ComboBox
    Friend WithEvents txtRandomSpan As System.Windows.Forms.TextBox
    Friend WithEvents cmnuCardClear As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuCard As System.Windows.Forms.ContextMenu
    Friend WithEvents chkTitleFight As System.Windows.Forms.CheckBox
    Friend WithEvents txtNumRounds As System.Windows.Forms.TextBox
    Friend WithEvents cmnuCardScoutMU As System.Windows.Forms.MenuItem
    Friend WithEvents txtEventNumber As System.Windows.Forms.TextBox
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents lstCard As System.Windows.Forms.ListBox
    Friend WithEvents gbCard As System.Windows.Forms.GroupBox
    Friend WithEvents lblRankSpan As System.Windows.Forms.Label
    Friend WithEvents lvcOne As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvcTwo As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvcThree As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvFighter1 As System.Windows.Forms.ListView
    Friend WithEvents lvFighter2 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdProcessResults As System.Windows.Forms.Button
    Friend WithEvents cmdCreateCardFiles As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmnuFListScout As System.Windows.Forms.MenuItem
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmEvent))
        Me.pnlTop = New System.Windows.Forms.Panel
        Me.txtTitle = New System.Windows.Forms.TextBox
        Me.txtEventNumber = New System.Windows.Forms.TextBox
        Me.lblSelectEvent = New System.Windows.Forms.Label
        Me.cboEvent = New System.Windows.Forms.ComboBox
        Me.lblEventNumber = New System.Windows.Forms.Label
        Me.lblEventTitle = New System.Windows.Forms.Label
        Me.lblRounds = New System.Windows.Forms.Label
        Me.txtNumRounds = New System.Windows.Forms.TextBox
        Me.gbMatchup = New System.Windows.Forms.GroupBox
        Me.lvFighter1 = New System.Windows.Forms.ListView
        Me.lvcOne = New System.Windows.Forms.ColumnHeader
        Me.lvcTwo = New System.Windows.Forms.ColumnHeader
        Me.lvcThree = New System.Windows.Forms.ColumnHeader
        Me.lblRankSpan = New System.Windows.Forms.Label
        Me.chkTitleFight = New System.Windows.Forms.CheckBox
        Me.cmdAddFight = New System.Windows.Forms.Button
        Me.txtRandomSpan = New System.Windows.Forms.TextBox
        Me.lblFighter1 = New System.Windows.Forms.Label
        Me.lblTier = New System.Windows.Forms.Label
        Me.cboTier = New System.Windows.Forms.ComboBox
        Me.lblWtClass1 = New System.Windows.Forms.Label
        Me.cboWtClass1 = New System.Windows.Forms.ComboBox
        Me.lblWtClass2 = New System.Windows.Forms.Label
        Me.lblFighter2 = New System.Windows.Forms.Label
        Me.cboWtClass2 = New System.Windows.Forms.ComboBox
        Me.lvFighter2 = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.cmnuFList = New System.Windows.Forms.ContextMenu
        Me.cmnuFListScout = New System.Windows.Forms.MenuItem
        Me.gbCard = New System.Windows.Forms.GroupBox
        Me.lstCard = New System.Windows.Forms.ListBox
        Me.cmnuCard = New System.Windows.Forms.ContextMenu
        Me.cmnuCardClear = New System.Windows.Forms.MenuItem
        Me.cmnuCardScoutMU = New System.Windows.Forms.MenuItem
        Me.cmdCreateCardFiles = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdProcessResults = New System.Windows.Forms.Button
        Me.pnlTop.SuspendLayout()
        Me.gbMatchup.SuspendLayout()
        Me.gbCard.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlTop
        '
        Me.pnlTop.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlTop.Controls.Add(Me.txtTitle)
        Me.pnlTop.Controls.Add(Me.txtEventNumber)
        Me.pnlTop.Controls.Add(Me.lblSelectEvent)
        Me.pnlTop.Controls.Add(Me.cboEvent)
        Me.pnlTop.Controls.Add(Me.lblEventNumber)
        Me.pnlTop.Controls.Add(Me.lblEventTitle)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(584, 48)
        Me.pnlTop.TabIndex = 0
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(296, 16)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(280, 20)
        Me.txtTitle.TabIndex = 5
        Me.txtTitle.Text = ""
        '
        'txtEventNumber
        '
        Me.txtEventNumber.Location = New System.Drawing.Point(216, 16)
        Me.txtEventNumber.Name = "txtEventNumber"
        Me.txtEventNumber.Size = New System.Drawing.Size(32, 20)
        Me.txtEventNumber.TabIndex = 4
        Me.txtEventNumber.Text = ""
        Me.txtEventNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblSelectEvent
        '
        Me.lblSelectEvent.AutoSize = True
        Me.lblSelectEvent.Location = New System.Drawing.Point(0, 0)
        Me.lblSelectEvent.Name = "lblSelectEvent"
        Me.lblSelectEvent.Size = New System.Drawing.Size(68, 16)
        Me.lblSelectEvent.TabIndex = 0
        Me.lblSelectEvent.Text = "Select Event"
        '
        'cboEvent
        '
        Me.cboEvent.Location = New System.Drawing.Point(8, 16)
        Me.cboEvent.Name = "cboEvent"
        Me.cboEvent.Size = New System.Drawing.Size(200, 21)
        Me.cboEvent.TabIndex = 3
        '
        'lblEventNumber
        '
        Me.lblEventNumber.AutoSize = True
        Me.lblEventNumber.Location = New System.Drawing.Point(216, 0)
        Me.lblEventNumber.Name = "lblEventNumber"
        Me.lblEventNumber.Size = New System.Drawing.Size(76, 16)
        Me.lblEventNumber.TabIndex = 1
        Me.lblEventNumber.Text = "Event Number"
        '
        'lblEventTitle
        '
        Me.lblEventTitle.AutoSize = True
        Me.lblEventTitle.Location = New System.Drawing.Point(296, 0)
        Me.lblEventTitle.Name = "lblEventTitle"
        Me.lblEventTitle.Size = New System.Drawing.Size(26, 16)
        Me.lblEventTitle.TabIndex = 2
        Me.lblEventTitle.Text = "Title"
        '
        'lblRounds
        '
        Me.lblRounds.AutoSize = True
        Me.lblRounds.Location = New System.Drawing.Point(192, 16)
        Me.lblRounds.Name = "lblRounds"
        Me.lblRounds.Size = New System.Drawing.Size(99, 16)
        Me.lblRounds.TabIndex = 2
        Me.lblRounds.Text = "Number of Rounds"
        '
        'txtNumRounds
        '
        Me.txtNumRounds.Location = New System.Drawing.Point(304, 16)
        Me.txtNumRounds.Name = "txtNumRounds"
        Me.txtNumRounds.Size = New System.Drawing.Size(32, 20)
        Me.txtNumRounds.TabIndex = 3
        Me.txtNumRounds.Text = "3"
        Me.txtNumRounds.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'gbMatchup
        '
        Me.gbMatchup.Controls.Add(Me.lvFighter1)
        Me.gbMatchup.Controls.Add(Me.lblRankSpan)
        Me.gbMatchup.Controls.Add(Me.chkTitleFight)
        Me.gbMatchup.Controls.Add(Me.cmdAddFight)
        Me.gbMatchup.Controls.Add(Me.txtRandomSpan)
        Me.gbMatchup.Controls.Add(Me.lblFighter1)
        Me.gbMatchup.Controls.Add(Me.lblTier)
        Me.gbMatchup.Controls.Add(Me.cboTier)
        Me.gbMatchup.Controls.Add(Me.lblWtClass1)
        Me.gbMatchup.Controls.Add(Me.cboWtClass1)
        Me.gbMatchup.Controls.Add(Me.lblWtClass2)
        Me.gbMatchup.Controls.Add(Me.lblFighter2)
        Me.gbMatchup.Controls.Add(Me.cboWtClass2)
        Me.gbMatchup.Controls.Add(Me.txtNumRounds)
        Me.gbMatchup.Controls.Add(Me.lblRounds)
        Me.gbMatchup.Controls.Add(Me.lvFighter2)
        Me.gbMatchup.Location = New System.Drawing.Point(8, 56)
        Me.gbMatchup.Name = "gbMatchup"
        Me.gbMatchup.Size = New System.Drawing.Size(568, 304)
        Me.gbMatchup.TabIndex = 0
        Me.gbMatchup.TabStop = False
        Me.gbMatchup.Text = "Matchup"
        '
        'lvFighter1
        '
        Me.lvFighter1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.lvcOne, Me.lvcTwo, Me.lvcThree})
        Me.lvFighter1.ContextMenu = Me.cmnuFList
        Me.lvFighter1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvFighter1.FullRowSelect = True
        Me.lvFighter1.GridLines = True
        Me.lvFighter1.HideSelection = False
        Me.lvFighter1.Location = New System.Drawing.Point(8, 96)
        Me.lvFighter1.MultiSelect = False
        Me.lvFighter1.Name = "lvFighter1"
        Me.lvFighter1.Size = New System.Drawing.Size(264, 168)
        Me.lvFighter1.TabIndex = 17
        Me.lvFighter1.View = System.Windows.Forms.View.Details
        '
        'lvcOne
        '
        Me.lvcOne.Text = "Rank"
        Me.lvcOne.Width = 40
        '
        'lvcTwo
        '
        Me.lvcTwo.Text = "Fighter"
        Me.lvcTwo.Width = 144
        '
        'lvcThree
        '
        Me.lvcThree.Text = "Record"
        Me.lvcThree.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.lvcThree.Width = 70
        '
        'lblRankSpan
        '
        Me.lblRankSpan.Location = New System.Drawing.Point(352, 16)
        Me.lblRankSpan.Name = "lblRankSpan"
        Me.lblRankSpan.Size = New System.Drawing.Size(144, 23)
        Me.lblRankSpan.TabIndex = 16
        Me.lblRankSpan.Text = "Random fighter rank span:"
        '
        'chkTitleFight
        '
        Me.chkTitleFight.Location = New System.Drawing.Point(240, 272)
        Me.chkTitleFight.Name = "chkTitleFight"
        Me.chkTitleFight.Size = New System.Drawing.Size(80, 24)
        Me.chkTitleFight.TabIndex = 14
        Me.chkTitleFight.Text = "Title Fight"
        '
        'cmdAddFight
        '
        Me.cmdAddFight.Location = New System.Drawing.Point(488, 272)
        Me.cmdAddFight.Name = "cmdAddFight"
        Me.cmdAddFight.TabIndex = 15
        Me.cmdAddFight.Text = "Add Fight"
        '
        'txtRandomSpan
        '
        Me.txtRandomSpan.Location = New System.Drawing.Point(504, 16)
        Me.txtRandomSpan.Name = "txtRandomSpan"
        Me.txtRandomSpan.Size = New System.Drawing.Size(32, 20)
        Me.txtRandomSpan.TabIndex = 5
        Me.txtRandomSpan.Text = "5"
        Me.txtRandomSpan.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblFighter1
        '
        Me.lblFighter1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFighter1.Location = New System.Drawing.Point(72, 40)
        Me.lblFighter1.Name = "lblFighter1"
        Me.lblFighter1.Size = New System.Drawing.Size(72, 24)
        Me.lblFighter1.TabIndex = 6
        Me.lblFighter1.Text = "Fighter 1"
        Me.lblFighter1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTier
        '
        Me.lblTier.AutoSize = True
        Me.lblTier.Location = New System.Drawing.Point(8, 16)
        Me.lblTier.Name = "lblTier"
        Me.lblTier.Size = New System.Drawing.Size(54, 16)
        Me.lblTier.TabIndex = 0
        Me.lblTier.Text = "Tier Level"
        '
        'cboTier
        '
        Me.cboTier.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTier.Items.AddRange(New Object() {"All", "Newcomer (1)", "Veteran (2)", "Elite (3)"})
        Me.cboTier.Location = New System.Drawing.Point(72, 16)
        Me.cboTier.Name = "cboTier"
        Me.cboTier.Size = New System.Drawing.Size(112, 21)
        Me.cboTier.TabIndex = 1
        '
        'lblWtClass1
        '
        Me.lblWtClass1.AutoSize = True
        Me.lblWtClass1.Location = New System.Drawing.Point(16, 64)
        Me.lblWtClass1.Name = "lblWtClass1"
        Me.lblWtClass1.Size = New System.Drawing.Size(71, 16)
        Me.lblWtClass1.TabIndex = 8
        Me.lblWtClass1.Text = "Weight Class"
        '
        'cboWtClass1
        '
        Me.cboWtClass1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWtClass1.Items.AddRange(New Object() {"Heavyweight", "Light Heavyweight", "Middleweight", "Welterweight", "Lightweight"})
        Me.cboWtClass1.Location = New System.Drawing.Point(88, 64)
        Me.cboWtClass1.Name = "cboWtClass1"
        Me.cboWtClass1.Size = New System.Drawing.Size(168, 21)
        Me.cboWtClass1.TabIndex = 9
        '
        'lblWtClass2
        '
        Me.lblWtClass2.AutoSize = True
        Me.lblWtClass2.Location = New System.Drawing.Point(288, 64)
        Me.lblWtClass2.Name = "lblWtClass2"
        Me.lblWtClass2.Size = New System.Drawing.Size(71, 16)
        Me.lblWtClass2.TabIndex = 10
        Me.lblWtClass2.Text = "Weight Class"
        '
        'lblFighter2
        '
        Me.lblFighter2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFighter2.Location = New System.Drawing.Point(352, 40)
        Me.lblFighter2.Name = "lblFighter2"
        Me.lblFighter2.Size = New System.Drawing.Size(72, 24)
        Me.lblFighter2.TabIndex = 7
        Me.lblFighter2.Text = "Fighter 2"
        Me.lblFighter2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboWtClass2
        '
        Me.cboWtClass2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWtClass2.Items.AddRange(New Object() {"Heavyweight", "Light Heavyweight", "Middleweight", "Welterweight", "Lightweight"})
        Me.cboWtClass2.Location = New System.Drawing.Point(360, 64)
        Me.cboWtClass2.Name = "cboWtClass2"
        Me.cboWtClass2.Size = New System.Drawing.Size(160, 21)
        Me.cboWtClass2.TabIndex = 11
        '
        'lvFighter2
        '
        Me.lvFighter2.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3})
        Me.lvFighter2.ContextMenu = Me.cmnuFList
        Me.lvFighter2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvFighter2.FullRowSelect = True
        Me.lvFighter2.GridLines = True
        Me.lvFighter2.HideSelection = False
        Me.lvFighter2.Location = New System.Drawing.Point(296, 96)
        Me.lvFighter2.MultiSelect = False
        Me.lvFighter2.Name = "lvFighter2"
        Me.lvFighter2.Size = New System.Drawing.Size(264, 168)
        Me.lvFighter2.TabIndex = 17
        Me.lvFighter2.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Rank"
        Me.ColumnHeader1.Width = 40
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Fighter"
        Me.ColumnHeader2.Width = 144
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Record"
        Me.ColumnHeader3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader3.Width = 70
        '
        'cmnuFList
        '
        Me.cmnuFList.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuFListScout})
        '
        'cmnuFListScout
        '
        Me.cmnuFListScout.Index = 0
        Me.cmnuFListScout.Text = "Scouting Report"
        '
        'gbCard
        '
        Me.gbCard.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.gbCard.Controls.Add(Me.lstCard)
        Me.gbCard.Location = New System.Drawing.Point(8, 360)
        Me.gbCard.Name = "gbCard"
        Me.gbCard.Size = New System.Drawing.Size(568, 248)
        Me.gbCard.TabIndex = 1
        Me.gbCard.TabStop = False
        Me.gbCard.Text = "Card"
        '
        'lstCard
        '
        Me.lstCard.ContextMenu = Me.cmnuCard
        Me.lstCard.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstCard.Location = New System.Drawing.Point(3, 16)
        Me.lstCard.Name = "lstCard"
        Me.lstCard.Size = New System.Drawing.Size(562, 225)
        Me.lstCard.TabIndex = 0
        '
        'cmnuCard
        '
        Me.cmnuCard.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuCardClear, Me.cmnuCardScoutMU})
        '
        'cmnuCardClear
        '
        Me.cmnuCardClear.Index = 0
        Me.cmnuCardClear.Text = "Clear"
        '
        'cmnuCardScoutMU
        '
        Me.cmnuCardScoutMU.Index = 1
        Me.cmnuCardScoutMU.Text = "Scout Matchup"
        '
        'cmdCreateCardFiles
        '
        Me.cmdCreateCardFiles.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCreateCardFiles.Location = New System.Drawing.Point(264, 616)
        Me.cmdCreateCardFiles.Name = "cmdCreateCardFiles"
        Me.cmdCreateCardFiles.Size = New System.Drawing.Size(112, 23)
        Me.cmdCreateCardFiles.TabIndex = 3
        Me.cmdCreateCardFiles.Text = "Create Card Files"
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.Location = New System.Drawing.Point(504, 616)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.TabIndex = 4
        Me.cmdClose.Text = "Close"
        '
        'cmdProcessResults
        '
        Me.cmdProcessResults.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdProcessResults.Enabled = False
        Me.cmdProcessResults.Location = New System.Drawing.Point(384, 616)
        Me.cmdProcessResults.Name = "cmdProcessResults"
        Me.cmdProcessResults.Size = New System.Drawing.Size(96, 23)
        Me.cmdProcessResults.TabIndex = 4
        Me.cmdProcessResults.Text = "Process Results"
        '
        'frmEvent
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(584, 646)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdCreateCardFiles)
        Me.Controls.Add(Me.gbCard)
        Me.Controls.Add(Me.gbMatchup)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.cmdProcessResults)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmEvent"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Event"
        Me.pnlTop.ResumeLayout(False)
        Me.gbMatchup.ResumeLayout(False)
        Me.gbCard.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
