Partial Class frmFighter
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmFighter))
        Me.lblFName = New System.Windows.Forms.Label
        Me.txtFName = New System.Windows.Forms.TextBox
        Me.pnlTop = New System.Windows.Forms.Panel
        Me.txtTeam = New System.Windows.Forms.TextBox
        Me.nudWt = New System.Windows.Forms.NumericUpDown
        Me.nudHt = New System.Windows.Forms.NumericUpDown
        Me.nudAge = New System.Windows.Forms.NumericUpDown
        Me.cmdRandomLName = New System.Windows.Forms.Button
        Me.cmdRandomFName = New System.Windows.Forms.Button
        Me.txtNickName = New System.Windows.Forms.TextBox
        Me.lblNickName = New System.Windows.Forms.Label
        Me.txtLName = New System.Windows.Forms.TextBox
        Me.lblLName = New System.Windows.Forms.Label
        Me.lblWt = New System.Windows.Forms.Label
        Me.lblHt = New System.Windows.Forms.Label
        Me.lblAge = New System.Windows.Forms.Label
        Me.lblTeam = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tabStats = New System.Windows.Forms.TabPage
        Me.pnlStats = New System.Windows.Forms.Panel
        Me.nudPunching = New System.Windows.Forms.NumericUpDown
        Me.nudKicking = New System.Windows.Forms.NumericUpDown
        Me.lblKicking = New System.Windows.Forms.Label
        Me.nudClinching = New System.Windows.Forms.NumericUpDown
        Me.lblClinching = New System.Windows.Forms.Label
        Me.lbl9 = New System.Windows.Forms.Label
        Me.nudTakedowns = New System.Windows.Forms.NumericUpDown
        Me.Label10 = New System.Windows.Forms.Label
        Me.nudSprawl = New System.Windows.Forms.NumericUpDown
        Me.Label11 = New System.Windows.Forms.Label
        Me.nudGroundPos = New System.Windows.Forms.NumericUpDown
        Me.Label12 = New System.Windows.Forms.Label
        Me.nudGroundStrike = New System.Windows.Forms.NumericUpDown
        Me.nudSubs = New System.Windows.Forms.NumericUpDown
        Me.lblEfficiency = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.nudKillerInstinct = New System.Windows.Forms.NumericUpDown
        Me.Label14 = New System.Windows.Forms.Label
        Me.nudHeart = New System.Windows.Forms.NumericUpDown
        Me.Label15 = New System.Windows.Forms.Label
        Me.nudToughness = New System.Windows.Forms.NumericUpDown
        Me.nudIntelligence = New System.Windows.Forms.NumericUpDown
        Me.Label16 = New System.Windows.Forms.Label
        Me.nudEfficiency = New System.Windows.Forms.NumericUpDown
        Me.cboWtClass = New System.Windows.Forms.ComboBox
        Me.nudStrength = New System.Windows.Forms.NumericUpDown
        Me.nudConditioning = New System.Windows.Forms.NumericUpDown
        Me.lblStrength = New System.Windows.Forms.Label
        Me.lblConditioning = New System.Windows.Forms.Label
        Me.lblSpeed = New System.Windows.Forms.Label
        Me.nudSpeed = New System.Windows.Forms.NumericUpDown
        Me.lblAggressiveness = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.nudAggressiveness = New System.Windows.Forms.NumericUpDown
        Me.lblPunching = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblStatTotal = New System.Windows.Forms.Label
        Me.tabCareer = New System.Windows.Forms.TabPage
        Me.pnlTrain = New System.Windows.Forms.Panel
        Me.txtOtherCost = New System.Windows.Forms.TextBox
        Me.nudIm1 = New System.Windows.Forms.NumericUpDown
        Me.lblStat1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.nudCoachLevel = New System.Windows.Forms.NumericUpDown
        Me.chkTeamDiscount = New System.Windows.Forms.CheckBox
        Me.cboTrain = New System.Windows.Forms.ComboBox
        Me.chkEquipDiscount = New System.Windows.Forms.CheckBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblCurVal1 = New System.Windows.Forms.Label
        Me.lblNewVal1 = New System.Windows.Forms.Label
        Me.lblCost1 = New System.Windows.Forms.Label
        Me.lblCost2 = New System.Windows.Forms.Label
        Me.lblCurVal2 = New System.Windows.Forms.Label
        Me.nudIm2 = New System.Windows.Forms.NumericUpDown
        Me.lblNewVal2 = New System.Windows.Forms.Label
        Me.lblStat2 = New System.Windows.Forms.Label
        Me.lblCurVal3 = New System.Windows.Forms.Label
        Me.nudIm3 = New System.Windows.Forms.NumericUpDown
        Me.lblCost3 = New System.Windows.Forms.Label
        Me.lblStat3 = New System.Windows.Forms.Label
        Me.lblNewVal3 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.txtTotalCost = New System.Windows.Forms.TextBox
        Me.txtCareerEarnings = New System.Windows.Forms.TextBox
        Me.lblCareerEarnings = New System.Windows.Forms.Label
        Me.txtCash = New System.Windows.Forms.TextBox
        Me.lblCurrentCash = New System.Windows.Forms.Label
        Me.txtSP = New System.Windows.Forms.TextBox
        Me.lblStarPoints = New System.Windows.Forms.Label
        Me.txtBasePurse = New System.Windows.Forms.TextBox
        Me.lblBasePurse = New System.Windows.Forms.Label
        Me.lblEventPurse = New System.Windows.Forms.Label
        Me.txtEventPurse = New System.Windows.Forms.TextBox
        Me.lblX = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.tabFightHistory = New System.Windows.Forms.TabPage
        Me.pnlHistory = New System.Windows.Forms.Panel
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.lblTypeHistory = New System.Windows.Forms.Label
        Me.lvFightHistory = New System.Windows.Forms.ListView
        Me.colResult = New System.Windows.Forms.ColumnHeader
        Me.colOpp = New System.Windows.Forms.ColumnHeader
        Me.colMethod = New System.Windows.Forms.ColumnHeader
        Me.colEvent = New System.Windows.Forms.ColumnHeader
        Me.colTime = New System.Windows.Forms.ColumnHeader
        Me.colPurse = New System.Windows.Forms.ColumnHeader
        Me.colNotes = New System.Windows.Forms.ColumnHeader
        Me.cmnuFightHistory = New System.Windows.Forms.ContextMenu
        Me.cmnuHistoryAddNote = New System.Windows.Forms.MenuItem
        Me.pnlBottom = New System.Windows.Forms.Panel
        Me.lblTitle = New System.Windows.Forms.Label
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.chkFocus = New System.Windows.Forms.CheckBox
        Me.pnlTop.SuspendLayout()
        CType(Me.nudWt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudHt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudAge, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.tabStats.SuspendLayout()
        Me.pnlStats.SuspendLayout()
        CType(Me.nudPunching, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudKicking, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudClinching, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTakedowns, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudSprawl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudGroundPos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudGroundStrike, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudSubs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudKillerInstinct, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudHeart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudToughness, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudIntelligence, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudEfficiency, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudStrength, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudConditioning, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudSpeed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudAggressiveness, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabCareer.SuspendLayout()
        Me.pnlTrain.SuspendLayout()
        CType(Me.nudIm1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudCoachLevel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudIm2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudIm3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabFightHistory.SuspendLayout()
        Me.pnlHistory.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblFName
        '
        Me.lblFName.AutoSize = True
        Me.lblFName.Location = New System.Drawing.Point(8, 8)
        Me.lblFName.Name = "lblFName"
        Me.lblFName.Size = New System.Drawing.Size(59, 16)
        Me.lblFName.TabIndex = 0
        Me.lblFName.Text = "First Name"
        '
        'txtFName
        '
        Me.txtFName.Location = New System.Drawing.Point(8, 24)
        Me.txtFName.Name = "txtFName"
        Me.txtFName.Size = New System.Drawing.Size(128, 20)
        Me.txtFName.TabIndex = 1
        Me.txtFName.Text = ""
        '
        'pnlTop
        '
        Me.pnlTop.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlTop.Controls.Add(Me.txtTeam)
        Me.pnlTop.Controls.Add(Me.nudWt)
        Me.pnlTop.Controls.Add(Me.nudHt)
        Me.pnlTop.Controls.Add(Me.nudAge)
        Me.pnlTop.Controls.Add(Me.cmdRandomLName)
        Me.pnlTop.Controls.Add(Me.cmdRandomFName)
        Me.pnlTop.Controls.Add(Me.txtFName)
        Me.pnlTop.Controls.Add(Me.lblFName)
        Me.pnlTop.Controls.Add(Me.txtNickName)
        Me.pnlTop.Controls.Add(Me.lblNickName)
        Me.pnlTop.Controls.Add(Me.txtLName)
        Me.pnlTop.Controls.Add(Me.lblLName)
        Me.pnlTop.Controls.Add(Me.lblWt)
        Me.pnlTop.Controls.Add(Me.lblHt)
        Me.pnlTop.Controls.Add(Me.lblAge)
        Me.pnlTop.Controls.Add(Me.lblTeam)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(672, 88)
        Me.pnlTop.TabIndex = 2
        '
        'txtTeam
        '
        Me.txtTeam.Location = New System.Drawing.Point(312, 54)
        Me.txtTeam.Name = "txtTeam"
        Me.txtTeam.Size = New System.Drawing.Size(200, 20)
        Me.txtTeam.TabIndex = 8
        Me.txtTeam.Text = "none"
        '
        'nudWt
        '
        Me.nudWt.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudWt.Location = New System.Drawing.Point(136, 54)
        Me.nudWt.Maximum = New Decimal(New Integer() {265, 0, 0, 0})
        Me.nudWt.Minimum = New Decimal(New Integer() {141, 0, 0, 0})
        Me.nudWt.Name = "nudWt"
        Me.nudWt.Size = New System.Drawing.Size(48, 20)
        Me.nudWt.TabIndex = 7
        Me.nudWt.Value = New Decimal(New Integer() {200, 0, 0, 0})
        '
        'nudHt
        '
        Me.nudHt.Location = New System.Drawing.Point(48, 54)
        Me.nudHt.Maximum = New Decimal(New Integer() {87, 0, 0, 0})
        Me.nudHt.Minimum = New Decimal(New Integer() {66, 0, 0, 0})
        Me.nudHt.Name = "nudHt"
        Me.nudHt.Size = New System.Drawing.Size(40, 20)
        Me.nudHt.TabIndex = 6
        Me.nudHt.Value = New Decimal(New Integer() {72, 0, 0, 0})
        '
        'nudAge
        '
        Me.nudAge.Location = New System.Drawing.Point(224, 54)
        Me.nudAge.Maximum = New Decimal(New Integer() {35, 0, 0, 0})
        Me.nudAge.Minimum = New Decimal(New Integer() {21, 0, 0, 0})
        Me.nudAge.Name = "nudAge"
        Me.nudAge.Size = New System.Drawing.Size(40, 20)
        Me.nudAge.TabIndex = 5
        Me.nudAge.Value = New Decimal(New Integer() {21, 0, 0, 0})
        '
        'cmdRandomLName
        '
        Me.cmdRandomLName.Location = New System.Drawing.Point(488, 26)
        Me.cmdRandomLName.Name = "cmdRandomLName"
        Me.cmdRandomLName.Size = New System.Drawing.Size(24, 16)
        Me.cmdRandomLName.TabIndex = 4
        Me.cmdRandomLName.Text = "..."
        '
        'cmdRandomFName
        '
        Me.cmdRandomFName.Location = New System.Drawing.Point(144, 26)
        Me.cmdRandomFName.Name = "cmdRandomFName"
        Me.cmdRandomFName.Size = New System.Drawing.Size(24, 16)
        Me.cmdRandomFName.TabIndex = 3
        Me.cmdRandomFName.Text = "..."
        '
        'txtNickName
        '
        Me.txtNickName.Location = New System.Drawing.Point(176, 24)
        Me.txtNickName.Name = "txtNickName"
        Me.txtNickName.Size = New System.Drawing.Size(128, 20)
        Me.txtNickName.TabIndex = 1
        Me.txtNickName.Text = ""
        '
        'lblNickName
        '
        Me.lblNickName.AutoSize = True
        Me.lblNickName.Location = New System.Drawing.Point(176, 8)
        Me.lblNickName.Name = "lblNickName"
        Me.lblNickName.Size = New System.Drawing.Size(59, 16)
        Me.lblNickName.TabIndex = 0
        Me.lblNickName.Text = "Nick Name"
        '
        'txtLName
        '
        Me.txtLName.Location = New System.Drawing.Point(320, 24)
        Me.txtLName.Name = "txtLName"
        Me.txtLName.Size = New System.Drawing.Size(160, 20)
        Me.txtLName.TabIndex = 1
        Me.txtLName.Text = ""
        '
        'lblLName
        '
        Me.lblLName.AutoSize = True
        Me.lblLName.Location = New System.Drawing.Point(320, 8)
        Me.lblLName.Name = "lblLName"
        Me.lblLName.Size = New System.Drawing.Size(59, 16)
        Me.lblLName.TabIndex = 0
        Me.lblLName.Text = "Last Name"
        '
        'lblWt
        '
        Me.lblWt.AutoSize = True
        Me.lblWt.Location = New System.Drawing.Point(96, 56)
        Me.lblWt.Name = "lblWt"
        Me.lblWt.Size = New System.Drawing.Size(39, 16)
        Me.lblWt.TabIndex = 0
        Me.lblWt.Text = "Weight"
        '
        'lblHt
        '
        Me.lblHt.AutoSize = True
        Me.lblHt.Location = New System.Drawing.Point(8, 56)
        Me.lblHt.Name = "lblHt"
        Me.lblHt.Size = New System.Drawing.Size(37, 16)
        Me.lblHt.TabIndex = 0
        Me.lblHt.Text = "Height"
        '
        'lblAge
        '
        Me.lblAge.AutoSize = True
        Me.lblAge.Location = New System.Drawing.Point(192, 56)
        Me.lblAge.Name = "lblAge"
        Me.lblAge.Size = New System.Drawing.Size(24, 16)
        Me.lblAge.TabIndex = 0
        Me.lblAge.Text = "Age"
        '
        'lblTeam
        '
        Me.lblTeam.AutoSize = True
        Me.lblTeam.Location = New System.Drawing.Point(272, 56)
        Me.lblTeam.Name = "lblTeam"
        Me.lblTeam.Size = New System.Drawing.Size(33, 16)
        Me.lblTeam.TabIndex = 0
        Me.lblTeam.Text = "Team"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabStats)
        Me.TabControl1.Controls.Add(Me.tabCareer)
        Me.TabControl1.Controls.Add(Me.tabFightHistory)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 88)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(672, 294)
        Me.TabControl1.TabIndex = 3
        '
        'tabStats
        '
        Me.tabStats.Controls.Add(Me.pnlStats)
        Me.tabStats.Location = New System.Drawing.Point(4, 22)
        Me.tabStats.Name = "tabStats"
        Me.tabStats.Size = New System.Drawing.Size(664, 268)
        Me.tabStats.TabIndex = 0
        Me.tabStats.Text = "Stats"
        '
        'pnlStats
        '
        Me.pnlStats.Controls.Add(Me.nudPunching)
        Me.pnlStats.Controls.Add(Me.nudKicking)
        Me.pnlStats.Controls.Add(Me.lblKicking)
        Me.pnlStats.Controls.Add(Me.nudClinching)
        Me.pnlStats.Controls.Add(Me.lblClinching)
        Me.pnlStats.Controls.Add(Me.lbl9)
        Me.pnlStats.Controls.Add(Me.nudTakedowns)
        Me.pnlStats.Controls.Add(Me.Label10)
        Me.pnlStats.Controls.Add(Me.nudSprawl)
        Me.pnlStats.Controls.Add(Me.Label11)
        Me.pnlStats.Controls.Add(Me.nudGroundPos)
        Me.pnlStats.Controls.Add(Me.Label12)
        Me.pnlStats.Controls.Add(Me.nudGroundStrike)
        Me.pnlStats.Controls.Add(Me.nudSubs)
        Me.pnlStats.Controls.Add(Me.lblEfficiency)
        Me.pnlStats.Controls.Add(Me.Label13)
        Me.pnlStats.Controls.Add(Me.nudKillerInstinct)
        Me.pnlStats.Controls.Add(Me.Label14)
        Me.pnlStats.Controls.Add(Me.nudHeart)
        Me.pnlStats.Controls.Add(Me.Label15)
        Me.pnlStats.Controls.Add(Me.nudToughness)
        Me.pnlStats.Controls.Add(Me.nudIntelligence)
        Me.pnlStats.Controls.Add(Me.Label16)
        Me.pnlStats.Controls.Add(Me.nudEfficiency)
        Me.pnlStats.Controls.Add(Me.cboWtClass)
        Me.pnlStats.Controls.Add(Me.nudStrength)
        Me.pnlStats.Controls.Add(Me.nudConditioning)
        Me.pnlStats.Controls.Add(Me.lblStrength)
        Me.pnlStats.Controls.Add(Me.lblConditioning)
        Me.pnlStats.Controls.Add(Me.lblSpeed)
        Me.pnlStats.Controls.Add(Me.nudSpeed)
        Me.pnlStats.Controls.Add(Me.lblAggressiveness)
        Me.pnlStats.Controls.Add(Me.Label17)
        Me.pnlStats.Controls.Add(Me.nudAggressiveness)
        Me.pnlStats.Controls.Add(Me.lblPunching)
        Me.pnlStats.Controls.Add(Me.Label3)
        Me.pnlStats.Controls.Add(Me.lblStatTotal)
        Me.pnlStats.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlStats.Location = New System.Drawing.Point(0, 0)
        Me.pnlStats.Name = "pnlStats"
        Me.pnlStats.Size = New System.Drawing.Size(664, 268)
        Me.pnlStats.TabIndex = 8
        '
        'nudPunching
        '
        Me.nudPunching.DecimalPlaces = 1
        Me.nudPunching.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.nudPunching.Location = New System.Drawing.Point(96, 208)
        Me.nudPunching.Maximum = New Decimal(New Integer() {18, 0, 0, 0})
        Me.nudPunching.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudPunching.Name = "nudPunching"
        Me.nudPunching.Size = New System.Drawing.Size(48, 20)
        Me.nudPunching.TabIndex = 6
        Me.nudPunching.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'nudKicking
        '
        Me.nudKicking.DecimalPlaces = 1
        Me.nudKicking.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.nudKicking.Location = New System.Drawing.Point(248, 48)
        Me.nudKicking.Maximum = New Decimal(New Integer() {18, 0, 0, 0})
        Me.nudKicking.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudKicking.Name = "nudKicking"
        Me.nudKicking.Size = New System.Drawing.Size(48, 20)
        Me.nudKicking.TabIndex = 6
        Me.nudKicking.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblKicking
        '
        Me.lblKicking.AutoSize = True
        Me.lblKicking.Location = New System.Drawing.Point(160, 48)
        Me.lblKicking.Name = "lblKicking"
        Me.lblKicking.Size = New System.Drawing.Size(41, 16)
        Me.lblKicking.TabIndex = 0
        Me.lblKicking.Text = "Kicking"
        '
        'nudClinching
        '
        Me.nudClinching.DecimalPlaces = 1
        Me.nudClinching.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.nudClinching.Location = New System.Drawing.Point(248, 80)
        Me.nudClinching.Maximum = New Decimal(New Integer() {18, 0, 0, 0})
        Me.nudClinching.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudClinching.Name = "nudClinching"
        Me.nudClinching.Size = New System.Drawing.Size(48, 20)
        Me.nudClinching.TabIndex = 6
        Me.nudClinching.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblClinching
        '
        Me.lblClinching.AutoSize = True
        Me.lblClinching.Location = New System.Drawing.Point(160, 80)
        Me.lblClinching.Name = "lblClinching"
        Me.lblClinching.Size = New System.Drawing.Size(51, 16)
        Me.lblClinching.TabIndex = 0
        Me.lblClinching.Text = "Clinching"
        '
        'lbl9
        '
        Me.lbl9.AutoSize = True
        Me.lbl9.Location = New System.Drawing.Point(160, 112)
        Me.lbl9.Name = "lbl9"
        Me.lbl9.Size = New System.Drawing.Size(62, 16)
        Me.lbl9.TabIndex = 0
        Me.lbl9.Text = "Takedowns"
        '
        'nudTakedowns
        '
        Me.nudTakedowns.DecimalPlaces = 1
        Me.nudTakedowns.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.nudTakedowns.Location = New System.Drawing.Point(248, 112)
        Me.nudTakedowns.Maximum = New Decimal(New Integer() {18, 0, 0, 0})
        Me.nudTakedowns.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudTakedowns.Name = "nudTakedowns"
        Me.nudTakedowns.Size = New System.Drawing.Size(48, 20)
        Me.nudTakedowns.TabIndex = 6
        Me.nudTakedowns.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(160, 144)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(39, 16)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Sprawl"
        '
        'nudSprawl
        '
        Me.nudSprawl.DecimalPlaces = 1
        Me.nudSprawl.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.nudSprawl.Location = New System.Drawing.Point(248, 144)
        Me.nudSprawl.Maximum = New Decimal(New Integer() {18, 0, 0, 0})
        Me.nudSprawl.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudSprawl.Name = "nudSprawl"
        Me.nudSprawl.Size = New System.Drawing.Size(48, 20)
        Me.nudSprawl.TabIndex = 6
        Me.nudSprawl.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(160, 176)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(64, 16)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "Ground Pos"
        '
        'nudGroundPos
        '
        Me.nudGroundPos.DecimalPlaces = 1
        Me.nudGroundPos.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.nudGroundPos.Location = New System.Drawing.Point(248, 176)
        Me.nudGroundPos.Maximum = New Decimal(New Integer() {18, 0, 0, 0})
        Me.nudGroundPos.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudGroundPos.Name = "nudGroundPos"
        Me.nudGroundPos.Size = New System.Drawing.Size(48, 20)
        Me.nudGroundPos.TabIndex = 6
        Me.nudGroundPos.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(160, 208)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(83, 16)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "Ground Striking"
        '
        'nudGroundStrike
        '
        Me.nudGroundStrike.DecimalPlaces = 1
        Me.nudGroundStrike.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.nudGroundStrike.Location = New System.Drawing.Point(248, 208)
        Me.nudGroundStrike.Maximum = New Decimal(New Integer() {18, 0, 0, 0})
        Me.nudGroundStrike.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudGroundStrike.Name = "nudGroundStrike"
        Me.nudGroundStrike.Size = New System.Drawing.Size(48, 20)
        Me.nudGroundStrike.TabIndex = 6
        Me.nudGroundStrike.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'nudSubs
        '
        Me.nudSubs.DecimalPlaces = 1
        Me.nudSubs.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.nudSubs.Location = New System.Drawing.Point(384, 48)
        Me.nudSubs.Maximum = New Decimal(New Integer() {18, 0, 0, 0})
        Me.nudSubs.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudSubs.Name = "nudSubs"
        Me.nudSubs.Size = New System.Drawing.Size(48, 20)
        Me.nudSubs.TabIndex = 6
        Me.nudSubs.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblEfficiency
        '
        Me.lblEfficiency.AutoSize = True
        Me.lblEfficiency.Location = New System.Drawing.Point(8, 80)
        Me.lblEfficiency.Name = "lblEfficiency"
        Me.lblEfficiency.Size = New System.Drawing.Size(53, 16)
        Me.lblEfficiency.TabIndex = 0
        Me.lblEfficiency.Text = "Efficiency"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(312, 48)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(69, 16)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "Submissions"
        '
        'nudKillerInstinct
        '
        Me.nudKillerInstinct.DecimalPlaces = 1
        Me.nudKillerInstinct.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.nudKillerInstinct.Location = New System.Drawing.Point(384, 80)
        Me.nudKillerInstinct.Maximum = New Decimal(New Integer() {18, 0, 0, 0})
        Me.nudKillerInstinct.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudKillerInstinct.Name = "nudKillerInstinct"
        Me.nudKillerInstinct.Size = New System.Drawing.Size(48, 20)
        Me.nudKillerInstinct.TabIndex = 6
        Me.nudKillerInstinct.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(312, 80)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(69, 16)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "Killer Instinct"
        '
        'nudHeart
        '
        Me.nudHeart.DecimalPlaces = 1
        Me.nudHeart.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.nudHeart.Location = New System.Drawing.Point(384, 176)
        Me.nudHeart.Maximum = New Decimal(New Integer() {18, 0, 0, 0})
        Me.nudHeart.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudHeart.Name = "nudHeart"
        Me.nudHeart.Size = New System.Drawing.Size(48, 20)
        Me.nudHeart.TabIndex = 6
        Me.nudHeart.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(312, 112)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(62, 16)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "Intelligence"
        '
        'nudToughness
        '
        Me.nudToughness.DecimalPlaces = 1
        Me.nudToughness.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.nudToughness.Location = New System.Drawing.Point(384, 144)
        Me.nudToughness.Maximum = New Decimal(New Integer() {18, 0, 0, 0})
        Me.nudToughness.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudToughness.Name = "nudToughness"
        Me.nudToughness.Size = New System.Drawing.Size(48, 20)
        Me.nudToughness.TabIndex = 6
        Me.nudToughness.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'nudIntelligence
        '
        Me.nudIntelligence.DecimalPlaces = 1
        Me.nudIntelligence.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.nudIntelligence.Location = New System.Drawing.Point(384, 112)
        Me.nudIntelligence.Maximum = New Decimal(New Integer() {18, 0, 0, 0})
        Me.nudIntelligence.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudIntelligence.Name = "nudIntelligence"
        Me.nudIntelligence.Size = New System.Drawing.Size(48, 20)
        Me.nudIntelligence.TabIndex = 6
        Me.nudIntelligence.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(312, 144)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(60, 16)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "Toughness"
        '
        'nudEfficiency
        '
        Me.nudEfficiency.DecimalPlaces = 1
        Me.nudEfficiency.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.nudEfficiency.Location = New System.Drawing.Point(96, 80)
        Me.nudEfficiency.Maximum = New Decimal(New Integer() {18, 0, 0, 0})
        Me.nudEfficiency.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudEfficiency.Name = "nudEfficiency"
        Me.nudEfficiency.Size = New System.Drawing.Size(48, 20)
        Me.nudEfficiency.TabIndex = 6
        Me.nudEfficiency.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'cboWtClass
        '
        Me.cboWtClass.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWtClass.Items.AddRange(New Object() {"Heavyweight", "Light Heavyweight", "Middleweight", "Welterweight", "Lightweight"})
        Me.cboWtClass.Location = New System.Drawing.Point(8, 8)
        Me.cboWtClass.Name = "cboWtClass"
        Me.cboWtClass.Size = New System.Drawing.Size(121, 21)
        Me.cboWtClass.TabIndex = 7
        '
        'nudStrength
        '
        Me.nudStrength.DecimalPlaces = 1
        Me.nudStrength.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.nudStrength.Location = New System.Drawing.Point(96, 112)
        Me.nudStrength.Maximum = New Decimal(New Integer() {18, 0, 0, 0})
        Me.nudStrength.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudStrength.Name = "nudStrength"
        Me.nudStrength.Size = New System.Drawing.Size(48, 20)
        Me.nudStrength.TabIndex = 6
        Me.nudStrength.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'nudConditioning
        '
        Me.nudConditioning.DecimalPlaces = 1
        Me.nudConditioning.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.nudConditioning.Location = New System.Drawing.Point(96, 48)
        Me.nudConditioning.Maximum = New Decimal(New Integer() {18, 0, 0, 0})
        Me.nudConditioning.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudConditioning.Name = "nudConditioning"
        Me.nudConditioning.Size = New System.Drawing.Size(48, 20)
        Me.nudConditioning.TabIndex = 6
        Me.nudConditioning.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblStrength
        '
        Me.lblStrength.AutoSize = True
        Me.lblStrength.Location = New System.Drawing.Point(8, 112)
        Me.lblStrength.Name = "lblStrength"
        Me.lblStrength.Size = New System.Drawing.Size(47, 16)
        Me.lblStrength.TabIndex = 0
        Me.lblStrength.Text = "Strength"
        '
        'lblConditioning
        '
        Me.lblConditioning.AutoSize = True
        Me.lblConditioning.Location = New System.Drawing.Point(8, 48)
        Me.lblConditioning.Name = "lblConditioning"
        Me.lblConditioning.Size = New System.Drawing.Size(67, 16)
        Me.lblConditioning.TabIndex = 0
        Me.lblConditioning.Text = "Conditioning"
        '
        'lblSpeed
        '
        Me.lblSpeed.AutoSize = True
        Me.lblSpeed.Location = New System.Drawing.Point(8, 144)
        Me.lblSpeed.Name = "lblSpeed"
        Me.lblSpeed.Size = New System.Drawing.Size(37, 16)
        Me.lblSpeed.TabIndex = 0
        Me.lblSpeed.Text = "Speed"
        '
        'nudSpeed
        '
        Me.nudSpeed.DecimalPlaces = 1
        Me.nudSpeed.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.nudSpeed.Location = New System.Drawing.Point(96, 144)
        Me.nudSpeed.Maximum = New Decimal(New Integer() {18, 0, 0, 0})
        Me.nudSpeed.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudSpeed.Name = "nudSpeed"
        Me.nudSpeed.Size = New System.Drawing.Size(48, 20)
        Me.nudSpeed.TabIndex = 6
        Me.nudSpeed.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblAggressiveness
        '
        Me.lblAggressiveness.AutoSize = True
        Me.lblAggressiveness.Location = New System.Drawing.Point(8, 176)
        Me.lblAggressiveness.Name = "lblAggressiveness"
        Me.lblAggressiveness.Size = New System.Drawing.Size(84, 16)
        Me.lblAggressiveness.TabIndex = 0
        Me.lblAggressiveness.Text = "Aggressiveness"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(312, 176)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(32, 16)
        Me.Label17.TabIndex = 0
        Me.Label17.Text = "Heart"
        '
        'nudAggressiveness
        '
        Me.nudAggressiveness.DecimalPlaces = 1
        Me.nudAggressiveness.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.nudAggressiveness.Location = New System.Drawing.Point(96, 176)
        Me.nudAggressiveness.Maximum = New Decimal(New Integer() {18, 0, 0, 0})
        Me.nudAggressiveness.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudAggressiveness.Name = "nudAggressiveness"
        Me.nudAggressiveness.Size = New System.Drawing.Size(48, 20)
        Me.nudAggressiveness.TabIndex = 6
        Me.nudAggressiveness.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblPunching
        '
        Me.lblPunching.AutoSize = True
        Me.lblPunching.Location = New System.Drawing.Point(8, 208)
        Me.lblPunching.Name = "lblPunching"
        Me.lblPunching.Size = New System.Drawing.Size(51, 16)
        Me.lblPunching.TabIndex = 0
        Me.lblPunching.Text = "Punching"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(312, 208)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Total"
        '
        'lblStatTotal
        '
        Me.lblStatTotal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStatTotal.Location = New System.Drawing.Point(384, 208)
        Me.lblStatTotal.Name = "lblStatTotal"
        Me.lblStatTotal.Size = New System.Drawing.Size(40, 16)
        Me.lblStatTotal.TabIndex = 0
        '
        'tabCareer
        '
        Me.tabCareer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabCareer.Controls.Add(Me.pnlTrain)
        Me.tabCareer.Controls.Add(Me.txtCareerEarnings)
        Me.tabCareer.Controls.Add(Me.lblCareerEarnings)
        Me.tabCareer.Controls.Add(Me.txtCash)
        Me.tabCareer.Controls.Add(Me.lblCurrentCash)
        Me.tabCareer.Controls.Add(Me.txtSP)
        Me.tabCareer.Controls.Add(Me.lblStarPoints)
        Me.tabCareer.Controls.Add(Me.txtBasePurse)
        Me.tabCareer.Controls.Add(Me.lblBasePurse)
        Me.tabCareer.Controls.Add(Me.lblEventPurse)
        Me.tabCareer.Controls.Add(Me.txtEventPurse)
        Me.tabCareer.Controls.Add(Me.lblX)
        Me.tabCareer.Controls.Add(Me.Label1)
        Me.tabCareer.Location = New System.Drawing.Point(4, 22)
        Me.tabCareer.Name = "tabCareer"
        Me.tabCareer.Size = New System.Drawing.Size(664, 268)
        Me.tabCareer.TabIndex = 1
        Me.tabCareer.Text = "Career"
        '
        'pnlTrain
        '
        Me.pnlTrain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlTrain.Controls.Add(Me.chkFocus)
        Me.pnlTrain.Controls.Add(Me.txtOtherCost)
        Me.pnlTrain.Controls.Add(Me.nudIm1)
        Me.pnlTrain.Controls.Add(Me.lblStat1)
        Me.pnlTrain.Controls.Add(Me.Label2)
        Me.pnlTrain.Controls.Add(Me.nudCoachLevel)
        Me.pnlTrain.Controls.Add(Me.chkTeamDiscount)
        Me.pnlTrain.Controls.Add(Me.cboTrain)
        Me.pnlTrain.Controls.Add(Me.chkEquipDiscount)
        Me.pnlTrain.Controls.Add(Me.Label6)
        Me.pnlTrain.Controls.Add(Me.Label7)
        Me.pnlTrain.Controls.Add(Me.Label4)
        Me.pnlTrain.Controls.Add(Me.Label5)
        Me.pnlTrain.Controls.Add(Me.lblCurVal1)
        Me.pnlTrain.Controls.Add(Me.lblNewVal1)
        Me.pnlTrain.Controls.Add(Me.lblCost1)
        Me.pnlTrain.Controls.Add(Me.lblCost2)
        Me.pnlTrain.Controls.Add(Me.lblCurVal2)
        Me.pnlTrain.Controls.Add(Me.nudIm2)
        Me.pnlTrain.Controls.Add(Me.lblNewVal2)
        Me.pnlTrain.Controls.Add(Me.lblStat2)
        Me.pnlTrain.Controls.Add(Me.lblCurVal3)
        Me.pnlTrain.Controls.Add(Me.nudIm3)
        Me.pnlTrain.Controls.Add(Me.lblCost3)
        Me.pnlTrain.Controls.Add(Me.lblStat3)
        Me.pnlTrain.Controls.Add(Me.lblNewVal3)
        Me.pnlTrain.Controls.Add(Me.Label29)
        Me.pnlTrain.Controls.Add(Me.Label30)
        Me.pnlTrain.Controls.Add(Me.Label33)
        Me.pnlTrain.Controls.Add(Me.txtTotalCost)
        Me.pnlTrain.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlTrain.Enabled = False
        Me.pnlTrain.Location = New System.Drawing.Point(0, 66)
        Me.pnlTrain.Name = "pnlTrain"
        Me.pnlTrain.Size = New System.Drawing.Size(662, 200)
        Me.pnlTrain.TabIndex = 9
        '
        'txtOtherCost
        '
        Me.txtOtherCost.Location = New System.Drawing.Point(408, 144)
        Me.txtOtherCost.Name = "txtOtherCost"
        Me.txtOtherCost.Size = New System.Drawing.Size(80, 20)
        Me.txtOtherCost.TabIndex = 6
        Me.txtOtherCost.Text = ""
        Me.txtOtherCost.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'nudIm1
        '
        Me.nudIm1.DecimalPlaces = 1
        Me.nudIm1.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudIm1.Location = New System.Drawing.Point(232, 72)
        Me.nudIm1.Maximum = New Decimal(New Integer() {10, 0, 0, 65536})
        Me.nudIm1.Name = "nudIm1"
        Me.nudIm1.Size = New System.Drawing.Size(48, 20)
        Me.nudIm1.TabIndex = 5
        '
        'lblStat1
        '
        Me.lblStat1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStat1.Location = New System.Drawing.Point(8, 72)
        Me.lblStat1.Name = "lblStat1"
        Me.lblStat1.Size = New System.Drawing.Size(80, 16)
        Me.lblStat1.TabIndex = 4
        Me.lblStat1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(152, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(67, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Coach Level"
        '
        'nudCoachLevel
        '
        Me.nudCoachLevel.Location = New System.Drawing.Point(232, 8)
        Me.nudCoachLevel.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.nudCoachLevel.Minimum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.nudCoachLevel.Name = "nudCoachLevel"
        Me.nudCoachLevel.Size = New System.Drawing.Size(40, 20)
        Me.nudCoachLevel.TabIndex = 2
        Me.nudCoachLevel.Value = New Decimal(New Integer() {6, 0, 0, 0})
        '
        'chkTeamDiscount
        '
        Me.chkTeamDiscount.Location = New System.Drawing.Point(296, 6)
        Me.chkTeamDiscount.Name = "chkTeamDiscount"
        Me.chkTeamDiscount.TabIndex = 1
        Me.chkTeamDiscount.Text = "Team Discount"
        '
        'cboTrain
        '
        Me.cboTrain.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTrain.Items.AddRange(New Object() {"Aggressiveness", "Clinching", "Conditioning", "Efficiency", "GroundPos", "GroundStrike", "Heart", "Intelligence", "Kicking", "Killer Instinct", "Punching", "Submissions", "TakeDowns", "Toughness", "Speed", "Strength", "Sprawl", "Muay Thai", "Wrestling", "BJJ", "Boxing", "Personal Training", "Mental Conditioning"})
        Me.cboTrain.Location = New System.Drawing.Point(8, 8)
        Me.cboTrain.Name = "cboTrain"
        Me.cboTrain.Size = New System.Drawing.Size(121, 21)
        Me.cboTrain.TabIndex = 0
        '
        'chkEquipDiscount
        '
        Me.chkEquipDiscount.Location = New System.Drawing.Point(424, 2)
        Me.chkEquipDiscount.Name = "chkEquipDiscount"
        Me.chkEquipDiscount.Size = New System.Drawing.Size(80, 32)
        Me.chkEquipDiscount.TabIndex = 1
        Me.chkEquipDiscount.Text = "Equipment Discount"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(224, 48)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(70, 16)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Improvement"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(120, 48)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(74, 16)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = "Current Value"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(312, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(59, 16)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "New Value"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(408, 48)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(27, 16)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Cost"
        '
        'lblCurVal1
        '
        Me.lblCurVal1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCurVal1.Location = New System.Drawing.Point(136, 72)
        Me.lblCurVal1.Name = "lblCurVal1"
        Me.lblCurVal1.Size = New System.Drawing.Size(40, 16)
        Me.lblCurVal1.TabIndex = 4
        Me.lblCurVal1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNewVal1
        '
        Me.lblNewVal1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNewVal1.Location = New System.Drawing.Point(320, 72)
        Me.lblNewVal1.Name = "lblNewVal1"
        Me.lblNewVal1.Size = New System.Drawing.Size(40, 16)
        Me.lblNewVal1.TabIndex = 4
        Me.lblNewVal1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCost1
        '
        Me.lblCost1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCost1.Location = New System.Drawing.Point(408, 72)
        Me.lblCost1.Name = "lblCost1"
        Me.lblCost1.Size = New System.Drawing.Size(80, 16)
        Me.lblCost1.TabIndex = 4
        Me.lblCost1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCost2
        '
        Me.lblCost2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCost2.Location = New System.Drawing.Point(408, 96)
        Me.lblCost2.Name = "lblCost2"
        Me.lblCost2.Size = New System.Drawing.Size(80, 16)
        Me.lblCost2.TabIndex = 4
        Me.lblCost2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCurVal2
        '
        Me.lblCurVal2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCurVal2.Location = New System.Drawing.Point(136, 96)
        Me.lblCurVal2.Name = "lblCurVal2"
        Me.lblCurVal2.Size = New System.Drawing.Size(40, 16)
        Me.lblCurVal2.TabIndex = 4
        Me.lblCurVal2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudIm2
        '
        Me.nudIm2.DecimalPlaces = 1
        Me.nudIm2.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudIm2.Location = New System.Drawing.Point(232, 96)
        Me.nudIm2.Maximum = New Decimal(New Integer() {10, 0, 0, 65536})
        Me.nudIm2.Name = "nudIm2"
        Me.nudIm2.Size = New System.Drawing.Size(48, 20)
        Me.nudIm2.TabIndex = 5
        '
        'lblNewVal2
        '
        Me.lblNewVal2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNewVal2.Location = New System.Drawing.Point(320, 96)
        Me.lblNewVal2.Name = "lblNewVal2"
        Me.lblNewVal2.Size = New System.Drawing.Size(40, 16)
        Me.lblNewVal2.TabIndex = 4
        Me.lblNewVal2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblStat2
        '
        Me.lblStat2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStat2.Location = New System.Drawing.Point(8, 96)
        Me.lblStat2.Name = "lblStat2"
        Me.lblStat2.Size = New System.Drawing.Size(80, 16)
        Me.lblStat2.TabIndex = 4
        Me.lblStat2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCurVal3
        '
        Me.lblCurVal3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCurVal3.Location = New System.Drawing.Point(136, 120)
        Me.lblCurVal3.Name = "lblCurVal3"
        Me.lblCurVal3.Size = New System.Drawing.Size(40, 16)
        Me.lblCurVal3.TabIndex = 4
        Me.lblCurVal3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudIm3
        '
        Me.nudIm3.DecimalPlaces = 1
        Me.nudIm3.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudIm3.Location = New System.Drawing.Point(232, 120)
        Me.nudIm3.Maximum = New Decimal(New Integer() {10, 0, 0, 65536})
        Me.nudIm3.Name = "nudIm3"
        Me.nudIm3.Size = New System.Drawing.Size(48, 20)
        Me.nudIm3.TabIndex = 5
        '
        'lblCost3
        '
        Me.lblCost3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCost3.Location = New System.Drawing.Point(408, 120)
        Me.lblCost3.Name = "lblCost3"
        Me.lblCost3.Size = New System.Drawing.Size(80, 16)
        Me.lblCost3.TabIndex = 4
        Me.lblCost3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblStat3
        '
        Me.lblStat3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStat3.Location = New System.Drawing.Point(8, 120)
        Me.lblStat3.Name = "lblStat3"
        Me.lblStat3.Size = New System.Drawing.Size(80, 16)
        Me.lblStat3.TabIndex = 4
        Me.lblStat3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNewVal3
        '
        Me.lblNewVal3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNewVal3.Location = New System.Drawing.Point(320, 120)
        Me.lblNewVal3.Name = "lblNewVal3"
        Me.lblNewVal3.Size = New System.Drawing.Size(40, 16)
        Me.lblNewVal3.TabIndex = 4
        Me.lblNewVal3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(336, 144)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(64, 16)
        Me.Label29.TabIndex = 4
        Me.Label29.Text = "Other Costs"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(8, 48)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(24, 16)
        Me.Label30.TabIndex = 4
        Me.Label30.Text = "Stat"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(336, 168)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(56, 16)
        Me.Label33.TabIndex = 4
        Me.Label33.Text = "Total Cost"
        '
        'txtTotalCost
        '
        Me.txtTotalCost.Location = New System.Drawing.Point(408, 168)
        Me.txtTotalCost.Name = "txtTotalCost"
        Me.txtTotalCost.Size = New System.Drawing.Size(80, 20)
        Me.txtTotalCost.TabIndex = 6
        Me.txtTotalCost.Text = ""
        Me.txtTotalCost.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCareerEarnings
        '
        Me.txtCareerEarnings.Location = New System.Drawing.Point(256, 40)
        Me.txtCareerEarnings.Name = "txtCareerEarnings"
        Me.txtCareerEarnings.ReadOnly = True
        Me.txtCareerEarnings.Size = New System.Drawing.Size(120, 20)
        Me.txtCareerEarnings.TabIndex = 1
        Me.txtCareerEarnings.Text = ""
        Me.txtCareerEarnings.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblCareerEarnings
        '
        Me.lblCareerEarnings.AutoSize = True
        Me.lblCareerEarnings.Location = New System.Drawing.Point(160, 42)
        Me.lblCareerEarnings.Name = "lblCareerEarnings"
        Me.lblCareerEarnings.Size = New System.Drawing.Size(87, 16)
        Me.lblCareerEarnings.TabIndex = 0
        Me.lblCareerEarnings.Text = "Career Earnings"
        '
        'txtCash
        '
        Me.txtCash.Location = New System.Drawing.Point(48, 40)
        Me.txtCash.Name = "txtCash"
        Me.txtCash.ReadOnly = True
        Me.txtCash.TabIndex = 1
        Me.txtCash.Text = ""
        Me.txtCash.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblCurrentCash
        '
        Me.lblCurrentCash.AutoSize = True
        Me.lblCurrentCash.Location = New System.Drawing.Point(8, 42)
        Me.lblCurrentCash.Name = "lblCurrentCash"
        Me.lblCurrentCash.Size = New System.Drawing.Size(31, 16)
        Me.lblCurrentCash.TabIndex = 0
        Me.lblCurrentCash.Text = "Cash"
        '
        'txtSP
        '
        Me.txtSP.Location = New System.Drawing.Point(72, 8)
        Me.txtSP.Name = "txtSP"
        Me.txtSP.ReadOnly = True
        Me.txtSP.Size = New System.Drawing.Size(40, 20)
        Me.txtSP.TabIndex = 1
        Me.txtSP.Text = ""
        Me.txtSP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblStarPoints
        '
        Me.lblStarPoints.AutoSize = True
        Me.lblStarPoints.Location = New System.Drawing.Point(0, 10)
        Me.lblStarPoints.Name = "lblStarPoints"
        Me.lblStarPoints.Size = New System.Drawing.Size(60, 16)
        Me.lblStarPoints.TabIndex = 0
        Me.lblStarPoints.Text = "Star Points"
        '
        'txtBasePurse
        '
        Me.txtBasePurse.Location = New System.Drawing.Point(216, 8)
        Me.txtBasePurse.Name = "txtBasePurse"
        Me.txtBasePurse.ReadOnly = True
        Me.txtBasePurse.Size = New System.Drawing.Size(64, 20)
        Me.txtBasePurse.TabIndex = 1
        Me.txtBasePurse.Text = ""
        Me.txtBasePurse.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBasePurse
        '
        Me.lblBasePurse.AutoSize = True
        Me.lblBasePurse.Location = New System.Drawing.Point(144, 10)
        Me.lblBasePurse.Name = "lblBasePurse"
        Me.lblBasePurse.Size = New System.Drawing.Size(63, 16)
        Me.lblBasePurse.TabIndex = 0
        Me.lblBasePurse.Text = "Base Purse"
        '
        'lblEventPurse
        '
        Me.lblEventPurse.AutoSize = True
        Me.lblEventPurse.Location = New System.Drawing.Point(320, 10)
        Me.lblEventPurse.Name = "lblEventPurse"
        Me.lblEventPurse.Size = New System.Drawing.Size(66, 16)
        Me.lblEventPurse.TabIndex = 0
        Me.lblEventPurse.Text = "Event Purse"
        '
        'txtEventPurse
        '
        Me.txtEventPurse.Location = New System.Drawing.Point(400, 8)
        Me.txtEventPurse.Name = "txtEventPurse"
        Me.txtEventPurse.ReadOnly = True
        Me.txtEventPurse.TabIndex = 1
        Me.txtEventPurse.Text = ""
        Me.txtEventPurse.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblX
        '
        Me.lblX.AutoSize = True
        Me.lblX.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblX.Location = New System.Drawing.Point(120, 10)
        Me.lblX.Name = "lblX"
        Me.lblX.Size = New System.Drawing.Size(20, 17)
        Me.lblX.TabIndex = 0
        Me.lblX.Text = " X "
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(288, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(19, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = " ="
        '
        'tabFightHistory
        '
        Me.tabFightHistory.Controls.Add(Me.pnlHistory)
        Me.tabFightHistory.Location = New System.Drawing.Point(4, 22)
        Me.tabFightHistory.Name = "tabFightHistory"
        Me.tabFightHistory.Size = New System.Drawing.Size(664, 268)
        Me.tabFightHistory.TabIndex = 2
        Me.tabFightHistory.Text = "FightHistory"
        '
        'pnlHistory
        '
        Me.pnlHistory.Controls.Add(Me.Splitter1)
        Me.pnlHistory.Controls.Add(Me.lblTypeHistory)
        Me.pnlHistory.Controls.Add(Me.lvFightHistory)
        Me.pnlHistory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlHistory.Location = New System.Drawing.Point(0, 0)
        Me.pnlHistory.Name = "pnlHistory"
        Me.pnlHistory.Size = New System.Drawing.Size(664, 268)
        Me.pnlHistory.TabIndex = 3
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(184, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(3, 268)
        Me.Splitter1.TabIndex = 3
        Me.Splitter1.TabStop = False
        '
        'lblTypeHistory
        '
        Me.lblTypeHistory.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTypeHistory.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblTypeHistory.Font = New System.Drawing.Font("Lucida Sans Typewriter", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTypeHistory.Location = New System.Drawing.Point(0, 0)
        Me.lblTypeHistory.Name = "lblTypeHistory"
        Me.lblTypeHistory.Size = New System.Drawing.Size(184, 268)
        Me.lblTypeHistory.TabIndex = 2
        Me.lblTypeHistory.Text = "lblTypeHistory"
        '
        'lvFightHistory
        '
        Me.lvFightHistory.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvFightHistory.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colResult, Me.colOpp, Me.colMethod, Me.colEvent, Me.colTime, Me.colPurse, Me.colNotes})
        Me.lvFightHistory.ContextMenu = Me.cmnuFightHistory
        Me.lvFightHistory.FullRowSelect = True
        Me.lvFightHistory.Location = New System.Drawing.Point(192, 0)
        Me.lvFightHistory.MultiSelect = False
        Me.lvFightHistory.Name = "lvFightHistory"
        Me.lvFightHistory.Size = New System.Drawing.Size(472, 268)
        Me.lvFightHistory.TabIndex = 1
        Me.lvFightHistory.View = System.Windows.Forms.View.Details
        '
        'colResult
        '
        Me.colResult.Text = "Result"
        Me.colResult.Width = 42
        '
        'colOpp
        '
        Me.colOpp.Text = "Opponent"
        Me.colOpp.Width = 125
        '
        'colMethod
        '
        Me.colMethod.Text = "Method"
        Me.colMethod.Width = 100
        '
        'colEvent
        '
        Me.colEvent.Text = "Event"
        '
        'colTime
        '
        Me.colTime.Text = "Time"
        Me.colTime.Width = 115
        '
        'colPurse
        '
        Me.colPurse.Text = "Purse"
        Me.colPurse.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'colNotes
        '
        Me.colNotes.Text = "Notes"
        Me.colNotes.Width = 300
        '
        'cmnuFightHistory
        '
        Me.cmnuFightHistory.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuHistoryAddNote})
        '
        'cmnuHistoryAddNote
        '
        Me.cmnuHistoryAddNote.Index = 0
        Me.cmnuHistoryAddNote.Text = "Add Note"
        '
        'pnlBottom
        '
        Me.pnlBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlBottom.Controls.Add(Me.lblTitle)
        Me.pnlBottom.Controls.Add(Me.cmdCancel)
        Me.pnlBottom.Controls.Add(Me.cmdSave)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 382)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(672, 40)
        Me.pnlBottom.TabIndex = 4
        '
        'lblTitle
        '
        Me.lblTitle.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTitle.Font = New System.Drawing.Font("Georgia", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTitle.Location = New System.Drawing.Point(160, 8)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(272, 23)
        Me.lblTitle.TabIndex = 10
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(592, 8)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.TabIndex = 9
        Me.cmdCancel.Text = "Cancel"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(512, 8)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.TabIndex = 8
        Me.cmdSave.Text = "Save"
        '
        'chkFocus
        '
        Me.chkFocus.Location = New System.Drawing.Point(536, 8)
        Me.chkFocus.Name = "chkFocus"
        Me.chkFocus.TabIndex = 7
        Me.chkFocus.Text = "Focus Coach"
        '
        'frmFighter
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(672, 422)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.pnlBottom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(528, 456)
        Me.Name = "frmFighter"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.pnlTop.ResumeLayout(False)
        CType(Me.nudWt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudHt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudAge, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.tabStats.ResumeLayout(False)
        Me.pnlStats.ResumeLayout(False)
        CType(Me.nudPunching, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudKicking, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudClinching, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTakedowns, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudSprawl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudGroundPos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudGroundStrike, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudSubs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudKillerInstinct, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudHeart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudToughness, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudIntelligence, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudEfficiency, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudStrength, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudConditioning, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudSpeed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudAggressiveness, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabCareer.ResumeLayout(False)
        Me.pnlTrain.ResumeLayout(False)
        CType(Me.nudIm1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudCoachLevel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudIm2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudIm3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabFightHistory.ResumeLayout(False)
        Me.pnlHistory.ResumeLayout(False)
        Me.pnlBottom.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
