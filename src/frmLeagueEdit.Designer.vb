Option Compare Text
Option Strict On
Option Explicit On 

Partial Public Class frmLeagueEdit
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
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents txtStatsCap As System.Windows.Forms.TextBox
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents tbcLeague As System.Windows.Forms.TabControl
    Friend WithEvents tabRoboCans As System.Windows.Forms.TabPage
    Friend WithEvents chkCreateFighters As System.Windows.Forms.CheckBox
    Friend WithEvents gbRoboCan As System.Windows.Forms.GroupBox
    Friend WithEvents lblTierPercentage As System.Windows.Forms.Label
    Friend WithEvents lblTier1 As System.Windows.Forms.Label
    Friend WithEvents lblTier2 As System.Windows.Forms.Label
    Friend WithEvents lblTier3 As System.Windows.Forms.Label
    Friend WithEvents txtTier1 As System.Windows.Forms.TextBox
    Friend WithEvents txtTier2 As System.Windows.Forms.TextBox
    Friend WithEvents txtTier3 As System.Windows.Forms.TextBox
    Friend WithEvents chkRandomCaps As System.Windows.Forms.CheckBox
    Friend WithEvents txtRandomCaps As System.Windows.Forms.TextBox
    Friend WithEvents chkAutoTrain As System.Windows.Forms.CheckBox
    Friend WithEvents chkRandomNames As System.Windows.Forms.CheckBox
    Friend WithEvents tabStarPoints As System.Windows.Forms.TabPage
    Friend WithEvents lblStatsCap As System.Windows.Forms.Label
    Friend WithEvents txtStatMin As System.Windows.Forms.TextBox
    Friend WithEvents lblMinStat As System.Windows.Forms.Label
    Friend WithEvents txtEquivSkill As System.Windows.Forms.TextBox
    Friend WithEvents lblEquivSkill As System.Windows.Forms.Label
    Friend WithEvents gbWin As System.Windows.Forms.GroupBox
    Friend WithEvents nudWinDec As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudWinTKO As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudWinSub As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudWinKO As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudWinHigherRank As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblWinDecision As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents gbLoss As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents nudLossDecision As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudLossTKO As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudLossSubmission As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudLossKO As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudLossToLower As System.Windows.Forms.NumericUpDown
    Friend WithEvents tabFinancial As System.Windows.Forms.TabPage
    Friend WithEvents txtWinBonus As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents gbBasePurse As System.Windows.Forms.GroupBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtStartingPurse As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtLossPenalty As System.Windows.Forms.TextBox
    Friend WithEvents gbBonuses As System.Windows.Forms.GroupBox
    Friend WithEvents txtBeltBonus As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtRecordBonus As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmLeagueEdit))
        Me.lblName = New System.Windows.Forms.Label
        Me.lblDescription = New System.Windows.Forms.Label
        Me.lblStatsCap = New System.Windows.Forms.Label
        Me.txtName = New System.Windows.Forms.TextBox
        Me.txtDescription = New System.Windows.Forms.TextBox
        Me.txtStatsCap = New System.Windows.Forms.TextBox
        Me.pnlBottom = New System.Windows.Forms.Panel
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.lblTier1 = New System.Windows.Forms.Label
        Me.tbcLeague = New System.Windows.Forms.TabControl
        Me.tabRoboCans = New System.Windows.Forms.TabPage
        Me.chkCreateFighters = New System.Windows.Forms.CheckBox
        Me.gbRoboCan = New System.Windows.Forms.GroupBox
        Me.chkAutoTrain = New System.Windows.Forms.CheckBox
        Me.chkRandomCaps = New System.Windows.Forms.CheckBox
        Me.txtTier1 = New System.Windows.Forms.TextBox
        Me.lblTierPercentage = New System.Windows.Forms.Label
        Me.lblTier2 = New System.Windows.Forms.Label
        Me.lblTier3 = New System.Windows.Forms.Label
        Me.txtTier2 = New System.Windows.Forms.TextBox
        Me.txtTier3 = New System.Windows.Forms.TextBox
        Me.txtRandomCaps = New System.Windows.Forms.TextBox
        Me.chkRandomNames = New System.Windows.Forms.CheckBox
        Me.tabStarPoints = New System.Windows.Forms.TabPage
        Me.gbWin = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.nudWinDec = New System.Windows.Forms.NumericUpDown
        Me.nudWinTKO = New System.Windows.Forms.NumericUpDown
        Me.nudWinSub = New System.Windows.Forms.NumericUpDown
        Me.nudWinKO = New System.Windows.Forms.NumericUpDown
        Me.nudWinHigherRank = New System.Windows.Forms.NumericUpDown
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblWinDecision = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtEquivSkill = New System.Windows.Forms.TextBox
        Me.lblEquivSkill = New System.Windows.Forms.Label
        Me.gbLoss = New System.Windows.Forms.GroupBox
        Me.nudLossDecision = New System.Windows.Forms.NumericUpDown
        Me.nudLossTKO = New System.Windows.Forms.NumericUpDown
        Me.nudLossSubmission = New System.Windows.Forms.NumericUpDown
        Me.nudLossKO = New System.Windows.Forms.NumericUpDown
        Me.nudLossToLower = New System.Windows.Forms.NumericUpDown
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.tabFinancial = New System.Windows.Forms.TabPage
        Me.gbBonuses = New System.Windows.Forms.GroupBox
        Me.txtBeltBonus = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtRecordBonus = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.gbBasePurse = New System.Windows.Forms.GroupBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtWinBonus = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtStartingPurse = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtLossPenalty = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtStatMin = New System.Windows.Forms.TextBox
        Me.lblMinStat = New System.Windows.Forms.Label
        Me.pnlBottom.SuspendLayout()
        Me.tbcLeague.SuspendLayout()
        Me.tabRoboCans.SuspendLayout()
        Me.gbRoboCan.SuspendLayout()
        Me.tabStarPoints.SuspendLayout()
        Me.gbWin.SuspendLayout()
        CType(Me.nudWinDec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudWinTKO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudWinSub, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudWinKO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudWinHigherRank, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbLoss.SuspendLayout()
        CType(Me.nudLossDecision, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLossTKO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLossSubmission, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLossKO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLossToLower, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabFinancial.SuspendLayout()
        Me.gbBonuses.SuspendLayout()
        Me.gbBasePurse.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Location = New System.Drawing.Point(8, 8)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(38, 16)
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "Name:"
        '
        'lblDescription
        '
        Me.lblDescription.Location = New System.Drawing.Point(184, 8)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(64, 23)
        Me.lblDescription.TabIndex = 1
        Me.lblDescription.Text = "Description:"
        '
        'lblStatsCap
        '
        Me.lblStatsCap.Location = New System.Drawing.Point(168, 48)
        Me.lblStatsCap.Name = "lblStatsCap"
        Me.lblStatsCap.Size = New System.Drawing.Size(88, 23)
        Me.lblStatsCap.TabIndex = 2
        Me.lblStatsCap.Text = "Stats Maximum:"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(48, 8)
        Me.txtName.MaxLength = 20
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(120, 20)
        Me.txtName.TabIndex = 3
        Me.txtName.Text = ""
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(248, 8)
        Me.txtDescription.MaxLength = 50
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(328, 20)
        Me.txtDescription.TabIndex = 4
        Me.txtDescription.Text = ""
        '
        'txtStatsCap
        '
        Me.txtStatsCap.Location = New System.Drawing.Point(256, 48)
        Me.txtStatsCap.MaxLength = 3
        Me.txtStatsCap.Name = "txtStatsCap"
        Me.txtStatsCap.Size = New System.Drawing.Size(24, 20)
        Me.txtStatsCap.TabIndex = 5
        Me.txtStatsCap.Text = "140"
        Me.txtStatsCap.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.cmdCancel)
        Me.pnlBottom.Controls.Add(Me.cmdOK)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 288)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(584, 32)
        Me.pnlBottom.TabIndex = 8
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(504, 0)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.TabIndex = 1
        Me.cmdCancel.Text = "Cancel"
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(416, 0)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.TabIndex = 0
        Me.cmdOK.Text = "Button1"
        '
        'lblTier1
        '
        Me.lblTier1.AutoSize = True
        Me.lblTier1.Location = New System.Drawing.Point(8, 40)
        Me.lblTier1.Name = "lblTier1"
        Me.lblTier1.Size = New System.Drawing.Size(33, 16)
        Me.lblTier1.TabIndex = 0
        Me.lblTier1.Text = "Tier 1"
        '
        'tbcLeague
        '
        Me.tbcLeague.Controls.Add(Me.tabRoboCans)
        Me.tbcLeague.Controls.Add(Me.tabStarPoints)
        Me.tbcLeague.Controls.Add(Me.tabFinancial)
        Me.tbcLeague.Location = New System.Drawing.Point(8, 80)
        Me.tbcLeague.Name = "tbcLeague"
        Me.tbcLeague.SelectedIndex = 0
        Me.tbcLeague.Size = New System.Drawing.Size(568, 200)
        Me.tbcLeague.TabIndex = 9
        '
        'tabRoboCans
        '
        Me.tabRoboCans.Controls.Add(Me.chkCreateFighters)
        Me.tabRoboCans.Controls.Add(Me.gbRoboCan)
        Me.tabRoboCans.Location = New System.Drawing.Point(4, 22)
        Me.tabRoboCans.Name = "tabRoboCans"
        Me.tabRoboCans.Size = New System.Drawing.Size(560, 174)
        Me.tabRoboCans.TabIndex = 0
        Me.tabRoboCans.Text = "Robo Cans"
        '
        'chkCreateFighters
        '
        Me.chkCreateFighters.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCreateFighters.Checked = True
        Me.chkCreateFighters.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCreateFighters.Location = New System.Drawing.Point(8, 8)
        Me.chkCreateFighters.Name = "chkCreateFighters"
        Me.chkCreateFighters.Size = New System.Drawing.Size(128, 24)
        Me.chkCreateFighters.TabIndex = 9
        Me.chkCreateFighters.Text = "Create Robo Cans?"
        '
        'gbRoboCan
        '
        Me.gbRoboCan.Controls.Add(Me.chkAutoTrain)
        Me.gbRoboCan.Controls.Add(Me.chkRandomCaps)
        Me.gbRoboCan.Controls.Add(Me.txtTier1)
        Me.gbRoboCan.Controls.Add(Me.lblTierPercentage)
        Me.gbRoboCan.Controls.Add(Me.lblTier1)
        Me.gbRoboCan.Controls.Add(Me.lblTier2)
        Me.gbRoboCan.Controls.Add(Me.lblTier3)
        Me.gbRoboCan.Controls.Add(Me.txtTier2)
        Me.gbRoboCan.Controls.Add(Me.txtTier3)
        Me.gbRoboCan.Controls.Add(Me.txtRandomCaps)
        Me.gbRoboCan.Controls.Add(Me.chkRandomNames)
        Me.gbRoboCan.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.gbRoboCan.Location = New System.Drawing.Point(0, 38)
        Me.gbRoboCan.Name = "gbRoboCan"
        Me.gbRoboCan.Size = New System.Drawing.Size(560, 136)
        Me.gbRoboCan.TabIndex = 8
        Me.gbRoboCan.TabStop = False
        '
        'chkAutoTrain
        '
        Me.chkAutoTrain.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAutoTrain.Checked = True
        Me.chkAutoTrain.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAutoTrain.Location = New System.Drawing.Point(160, 48)
        Me.chkAutoTrain.Name = "chkAutoTrain"
        Me.chkAutoTrain.Size = New System.Drawing.Size(136, 24)
        Me.chkAutoTrain.TabIndex = 3
        Me.chkAutoTrain.Text = "Default to Auto Train"
        '
        'chkRandomCaps
        '
        Me.chkRandomCaps.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkRandomCaps.Checked = True
        Me.chkRandomCaps.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRandomCaps.Location = New System.Drawing.Point(160, 16)
        Me.chkRandomCaps.Name = "chkRandomCaps"
        Me.chkRandomCaps.Size = New System.Drawing.Size(136, 24)
        Me.chkRandomCaps.TabIndex = 2
        Me.chkRandomCaps.Text = "Randomize Stat Caps"
        '
        'txtTier1
        '
        Me.txtTier1.Location = New System.Drawing.Point(96, 40)
        Me.txtTier1.Name = "txtTier1"
        Me.txtTier1.Size = New System.Drawing.Size(24, 20)
        Me.txtTier1.TabIndex = 1
        Me.txtTier1.Text = "34"
        Me.txtTier1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTierPercentage
        '
        Me.lblTierPercentage.AutoSize = True
        Me.lblTierPercentage.Location = New System.Drawing.Point(8, 16)
        Me.lblTierPercentage.Name = "lblTierPercentage"
        Me.lblTierPercentage.Size = New System.Drawing.Size(117, 16)
        Me.lblTierPercentage.TabIndex = 0
        Me.lblTierPercentage.Text = "Stats Tier Percentage:"
        '
        'lblTier2
        '
        Me.lblTier2.AutoSize = True
        Me.lblTier2.Location = New System.Drawing.Point(8, 64)
        Me.lblTier2.Name = "lblTier2"
        Me.lblTier2.Size = New System.Drawing.Size(33, 16)
        Me.lblTier2.TabIndex = 0
        Me.lblTier2.Text = "Tier 2"
        '
        'lblTier3
        '
        Me.lblTier3.AutoSize = True
        Me.lblTier3.Location = New System.Drawing.Point(8, 88)
        Me.lblTier3.Name = "lblTier3"
        Me.lblTier3.Size = New System.Drawing.Size(33, 16)
        Me.lblTier3.TabIndex = 0
        Me.lblTier3.Text = "Tier 3"
        '
        'txtTier2
        '
        Me.txtTier2.Location = New System.Drawing.Point(96, 64)
        Me.txtTier2.Name = "txtTier2"
        Me.txtTier2.Size = New System.Drawing.Size(24, 20)
        Me.txtTier2.TabIndex = 1
        Me.txtTier2.Text = "33"
        Me.txtTier2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTier3
        '
        Me.txtTier3.Location = New System.Drawing.Point(96, 88)
        Me.txtTier3.Name = "txtTier3"
        Me.txtTier3.Size = New System.Drawing.Size(24, 20)
        Me.txtTier3.TabIndex = 1
        Me.txtTier3.Text = "33"
        Me.txtTier3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtRandomCaps
        '
        Me.txtRandomCaps.Location = New System.Drawing.Point(312, 18)
        Me.txtRandomCaps.Name = "txtRandomCaps"
        Me.txtRandomCaps.Size = New System.Drawing.Size(24, 20)
        Me.txtRandomCaps.TabIndex = 1
        Me.txtRandomCaps.Text = "43"
        Me.txtRandomCaps.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkRandomNames
        '
        Me.chkRandomNames.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkRandomNames.Checked = True
        Me.chkRandomNames.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRandomNames.Location = New System.Drawing.Point(160, 80)
        Me.chkRandomNames.Name = "chkRandomNames"
        Me.chkRandomNames.Size = New System.Drawing.Size(136, 24)
        Me.chkRandomNames.TabIndex = 2
        Me.chkRandomNames.Text = "Randomize Names"
        '
        'tabStarPoints
        '
        Me.tabStarPoints.Controls.Add(Me.gbWin)
        Me.tabStarPoints.Controls.Add(Me.txtEquivSkill)
        Me.tabStarPoints.Controls.Add(Me.lblEquivSkill)
        Me.tabStarPoints.Controls.Add(Me.gbLoss)
        Me.tabStarPoints.Location = New System.Drawing.Point(4, 22)
        Me.tabStarPoints.Name = "tabStarPoints"
        Me.tabStarPoints.Size = New System.Drawing.Size(560, 174)
        Me.tabStarPoints.TabIndex = 1
        Me.tabStarPoints.Text = "Star Points"
        '
        'gbWin
        '
        Me.gbWin.Controls.Add(Me.Label1)
        Me.gbWin.Controls.Add(Me.nudWinDec)
        Me.gbWin.Controls.Add(Me.nudWinTKO)
        Me.gbWin.Controls.Add(Me.nudWinSub)
        Me.gbWin.Controls.Add(Me.nudWinKO)
        Me.gbWin.Controls.Add(Me.nudWinHigherRank)
        Me.gbWin.Controls.Add(Me.Label3)
        Me.gbWin.Controls.Add(Me.Label4)
        Me.gbWin.Controls.Add(Me.lblWinDecision)
        Me.gbWin.Controls.Add(Me.Label6)
        Me.gbWin.Location = New System.Drawing.Point(8, 32)
        Me.gbWin.Name = "gbWin"
        Me.gbWin.Size = New System.Drawing.Size(232, 136)
        Me.gbWin.TabIndex = 4
        Me.gbWin.TabStop = False
        Me.gbWin.Text = "Win"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 42)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(21, 16)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "KO"
        '
        'nudWinDec
        '
        Me.nudWinDec.DecimalPlaces = 1
        Me.nudWinDec.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudWinDec.Location = New System.Drawing.Point(184, 112)
        Me.nudWinDec.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudWinDec.Minimum = New Decimal(New Integer() {5, 0, 0, -2147483648})
        Me.nudWinDec.Name = "nudWinDec"
        Me.nudWinDec.Size = New System.Drawing.Size(40, 20)
        Me.nudWinDec.TabIndex = 3
        Me.nudWinDec.Value = New Decimal(New Integer() {4, 0, 0, 65536})
        '
        'nudWinTKO
        '
        Me.nudWinTKO.DecimalPlaces = 1
        Me.nudWinTKO.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudWinTKO.Location = New System.Drawing.Point(184, 88)
        Me.nudWinTKO.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudWinTKO.Minimum = New Decimal(New Integer() {5, 0, 0, -2147483648})
        Me.nudWinTKO.Name = "nudWinTKO"
        Me.nudWinTKO.Size = New System.Drawing.Size(40, 20)
        Me.nudWinTKO.TabIndex = 2
        Me.nudWinTKO.Value = New Decimal(New Integer() {6, 0, 0, 65536})
        '
        'nudWinSub
        '
        Me.nudWinSub.DecimalPlaces = 1
        Me.nudWinSub.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudWinSub.Location = New System.Drawing.Point(184, 64)
        Me.nudWinSub.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudWinSub.Minimum = New Decimal(New Integer() {5, 0, 0, -2147483648})
        Me.nudWinSub.Name = "nudWinSub"
        Me.nudWinSub.Size = New System.Drawing.Size(40, 20)
        Me.nudWinSub.TabIndex = 1
        Me.nudWinSub.Value = New Decimal(New Integer() {8, 0, 0, 65536})
        '
        'nudWinKO
        '
        Me.nudWinKO.DecimalPlaces = 1
        Me.nudWinKO.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudWinKO.Location = New System.Drawing.Point(184, 40)
        Me.nudWinKO.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudWinKO.Minimum = New Decimal(New Integer() {5, 0, 0, -2147483648})
        Me.nudWinKO.Name = "nudWinKO"
        Me.nudWinKO.Size = New System.Drawing.Size(40, 20)
        Me.nudWinKO.TabIndex = 0
        Me.nudWinKO.Value = New Decimal(New Integer() {10, 0, 0, 65536})
        '
        'nudWinHigherRank
        '
        Me.nudWinHigherRank.DecimalPlaces = 1
        Me.nudWinHigherRank.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudWinHigherRank.Location = New System.Drawing.Point(184, 16)
        Me.nudWinHigherRank.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudWinHigherRank.Minimum = New Decimal(New Integer() {5, 0, 0, -2147483648})
        Me.nudWinHigherRank.Name = "nudWinHigherRank"
        Me.nudWinHigherRank.Size = New System.Drawing.Size(40, 20)
        Me.nudWinHigherRank.TabIndex = 0
        Me.nudWinHigherRank.Value = New Decimal(New Integer() {2, 0, 0, 65536})
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 66)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(63, 16)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Submission"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 90)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(27, 16)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "TKO"
        '
        'lblWinDecision
        '
        Me.lblWinDecision.AutoSize = True
        Me.lblWinDecision.Location = New System.Drawing.Point(8, 114)
        Me.lblWinDecision.Name = "lblWinDecision"
        Me.lblWinDecision.Size = New System.Drawing.Size(48, 16)
        Me.lblWinDecision.TabIndex = 4
        Me.lblWinDecision.Text = "Decision"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 18)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(154, 16)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Opponent of greater skill level"
        '
        'txtEquivSkill
        '
        Me.txtEquivSkill.Location = New System.Drawing.Point(152, 8)
        Me.txtEquivSkill.Name = "txtEquivSkill"
        Me.txtEquivSkill.Size = New System.Drawing.Size(24, 20)
        Me.txtEquivSkill.TabIndex = 3
        Me.txtEquivSkill.Text = "5"
        Me.txtEquivSkill.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblEquivSkill
        '
        Me.lblEquivSkill.AutoSize = True
        Me.lblEquivSkill.Location = New System.Drawing.Point(8, 8)
        Me.lblEquivSkill.Name = "lblEquivSkill"
        Me.lblEquivSkill.Size = New System.Drawing.Size(140, 16)
        Me.lblEquivSkill.TabIndex = 2
        Me.lblEquivSkill.Text = "Equivalent Skill Rank Span"
        '
        'gbLoss
        '
        Me.gbLoss.Controls.Add(Me.nudLossDecision)
        Me.gbLoss.Controls.Add(Me.nudLossTKO)
        Me.gbLoss.Controls.Add(Me.nudLossSubmission)
        Me.gbLoss.Controls.Add(Me.nudLossKO)
        Me.gbLoss.Controls.Add(Me.nudLossToLower)
        Me.gbLoss.Controls.Add(Me.Label11)
        Me.gbLoss.Controls.Add(Me.Label5)
        Me.gbLoss.Controls.Add(Me.Label7)
        Me.gbLoss.Controls.Add(Me.Label8)
        Me.gbLoss.Controls.Add(Me.Label9)
        Me.gbLoss.Location = New System.Drawing.Point(296, 32)
        Me.gbLoss.Name = "gbLoss"
        Me.gbLoss.Size = New System.Drawing.Size(232, 136)
        Me.gbLoss.TabIndex = 4
        Me.gbLoss.TabStop = False
        Me.gbLoss.Text = "Loss"
        '
        'nudLossDecision
        '
        Me.nudLossDecision.DecimalPlaces = 1
        Me.nudLossDecision.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudLossDecision.Location = New System.Drawing.Point(184, 112)
        Me.nudLossDecision.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudLossDecision.Minimum = New Decimal(New Integer() {5, 0, 0, -2147483648})
        Me.nudLossDecision.Name = "nudLossDecision"
        Me.nudLossDecision.Size = New System.Drawing.Size(40, 20)
        Me.nudLossDecision.TabIndex = 9
        Me.nudLossDecision.Value = New Decimal(New Integer() {2, 0, 0, -2147418112})
        '
        'nudLossTKO
        '
        Me.nudLossTKO.DecimalPlaces = 1
        Me.nudLossTKO.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudLossTKO.Location = New System.Drawing.Point(184, 88)
        Me.nudLossTKO.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudLossTKO.Minimum = New Decimal(New Integer() {5, 0, 0, -2147483648})
        Me.nudLossTKO.Name = "nudLossTKO"
        Me.nudLossTKO.Size = New System.Drawing.Size(40, 20)
        Me.nudLossTKO.TabIndex = 8
        Me.nudLossTKO.Value = New Decimal(New Integer() {3, 0, 0, -2147418112})
        '
        'nudLossSubmission
        '
        Me.nudLossSubmission.DecimalPlaces = 1
        Me.nudLossSubmission.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudLossSubmission.Location = New System.Drawing.Point(184, 64)
        Me.nudLossSubmission.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudLossSubmission.Minimum = New Decimal(New Integer() {5, 0, 0, -2147483648})
        Me.nudLossSubmission.Name = "nudLossSubmission"
        Me.nudLossSubmission.Size = New System.Drawing.Size(40, 20)
        Me.nudLossSubmission.TabIndex = 7
        Me.nudLossSubmission.Value = New Decimal(New Integer() {4, 0, 0, -2147418112})
        '
        'nudLossKO
        '
        Me.nudLossKO.DecimalPlaces = 1
        Me.nudLossKO.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudLossKO.Location = New System.Drawing.Point(184, 40)
        Me.nudLossKO.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudLossKO.Minimum = New Decimal(New Integer() {5, 0, 0, -2147483648})
        Me.nudLossKO.Name = "nudLossKO"
        Me.nudLossKO.Size = New System.Drawing.Size(40, 20)
        Me.nudLossKO.TabIndex = 5
        Me.nudLossKO.Value = New Decimal(New Integer() {5, 0, 0, -2147418112})
        '
        'nudLossToLower
        '
        Me.nudLossToLower.DecimalPlaces = 1
        Me.nudLossToLower.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudLossToLower.Location = New System.Drawing.Point(184, 16)
        Me.nudLossToLower.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudLossToLower.Minimum = New Decimal(New Integer() {5, 0, 0, -2147483648})
        Me.nudLossToLower.Name = "nudLossToLower"
        Me.nudLossToLower.Size = New System.Drawing.Size(40, 20)
        Me.nudLossToLower.TabIndex = 6
        Me.nudLossToLower.Value = New Decimal(New Integer() {1, 0, 0, -2147418112})
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(8, 16)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(145, 16)
        Me.Label11.TabIndex = 10
        Me.Label11.Text = "Opponent of lower skill level"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 42)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(21, 16)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "KO"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 66)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(63, 16)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = "Submission"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(8, 90)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(27, 16)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "TKO"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(8, 114)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(48, 16)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "Decision"
        '
        'tabFinancial
        '
        Me.tabFinancial.Controls.Add(Me.gbBonuses)
        Me.tabFinancial.Controls.Add(Me.gbBasePurse)
        Me.tabFinancial.Controls.Add(Me.Label2)
        Me.tabFinancial.Location = New System.Drawing.Point(4, 22)
        Me.tabFinancial.Name = "tabFinancial"
        Me.tabFinancial.Size = New System.Drawing.Size(560, 174)
        Me.tabFinancial.TabIndex = 2
        Me.tabFinancial.Text = "Financial"
        '
        'gbBonuses
        '
        Me.gbBonuses.Controls.Add(Me.txtBeltBonus)
        Me.gbBonuses.Controls.Add(Me.Label14)
        Me.gbBonuses.Controls.Add(Me.txtRecordBonus)
        Me.gbBonuses.Controls.Add(Me.Label15)
        Me.gbBonuses.Location = New System.Drawing.Point(240, 16)
        Me.gbBonuses.Name = "gbBonuses"
        Me.gbBonuses.Size = New System.Drawing.Size(208, 96)
        Me.gbBonuses.TabIndex = 9
        Me.gbBonuses.TabStop = False
        Me.gbBonuses.Text = "Quarterly Bonuses"
        '
        'txtBeltBonus
        '
        Me.txtBeltBonus.Location = New System.Drawing.Point(144, 24)
        Me.txtBeltBonus.Name = "txtBeltBonus"
        Me.txtBeltBonus.Size = New System.Drawing.Size(56, 20)
        Me.txtBeltBonus.TabIndex = 5
        Me.txtBeltBonus.Text = "300"
        Me.txtBeltBonus.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(8, 24)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(60, 16)
        Me.Label14.TabIndex = 6
        Me.Label14.Text = "Belt Holder"
        '
        'txtRecordBonus
        '
        Me.txtRecordBonus.Location = New System.Drawing.Point(144, 48)
        Me.txtRecordBonus.Name = "txtRecordBonus"
        Me.txtRecordBonus.Size = New System.Drawing.Size(56, 20)
        Me.txtRecordBonus.TabIndex = 5
        Me.txtRecordBonus.Text = "150"
        Me.txtRecordBonus.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(8, 48)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(77, 16)
        Me.Label15.TabIndex = 6
        Me.Label15.Text = "Record Holder"
        '
        'gbBasePurse
        '
        Me.gbBasePurse.Controls.Add(Me.Label10)
        Me.gbBasePurse.Controls.Add(Me.txtWinBonus)
        Me.gbBasePurse.Controls.Add(Me.Label12)
        Me.gbBasePurse.Controls.Add(Me.txtStartingPurse)
        Me.gbBasePurse.Controls.Add(Me.Label13)
        Me.gbBasePurse.Controls.Add(Me.txtLossPenalty)
        Me.gbBasePurse.Location = New System.Drawing.Point(8, 16)
        Me.gbBasePurse.Name = "gbBasePurse"
        Me.gbBasePurse.Size = New System.Drawing.Size(208, 96)
        Me.gbBasePurse.TabIndex = 8
        Me.gbBasePurse.TabStop = False
        Me.gbBasePurse.Text = "Base Purse"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(8, 48)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(121, 16)
        Me.Label10.TabIndex = 6
        Me.Label10.Text = "Consecutive win bonus"
        '
        'txtWinBonus
        '
        Me.txtWinBonus.Location = New System.Drawing.Point(144, 48)
        Me.txtWinBonus.Name = "txtWinBonus"
        Me.txtWinBonus.Size = New System.Drawing.Size(56, 20)
        Me.txtWinBonus.TabIndex = 5
        Me.txtWinBonus.Text = "50"
        Me.txtWinBonus.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(8, 24)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(75, 16)
        Me.Label12.TabIndex = 6
        Me.Label12.Text = "Starting purse"
        '
        'txtStartingPurse
        '
        Me.txtStartingPurse.Location = New System.Drawing.Point(144, 24)
        Me.txtStartingPurse.Name = "txtStartingPurse"
        Me.txtStartingPurse.Size = New System.Drawing.Size(56, 20)
        Me.txtStartingPurse.TabIndex = 5
        Me.txtStartingPurse.Text = "500"
        Me.txtStartingPurse.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(8, 72)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(129, 16)
        Me.Label13.TabIndex = 6
        Me.Label13.Text = "Consecutive loss penalty"
        '
        'txtLossPenalty
        '
        Me.txtLossPenalty.Location = New System.Drawing.Point(144, 72)
        Me.txtLossPenalty.Name = "txtLossPenalty"
        Me.txtLossPenalty.Size = New System.Drawing.Size(56, 20)
        Me.txtLossPenalty.TabIndex = 5
        Me.txtLossPenalty.Text = "-25"
        Me.txtLossPenalty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(40, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(0, 16)
        Me.Label2.TabIndex = 4
        '
        'txtStatMin
        '
        Me.txtStatMin.Location = New System.Drawing.Point(96, 48)
        Me.txtStatMin.MaxLength = 3
        Me.txtStatMin.Name = "txtStatMin"
        Me.txtStatMin.Size = New System.Drawing.Size(24, 20)
        Me.txtStatMin.TabIndex = 5
        Me.txtStatMin.Text = "97"
        Me.txtStatMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblMinStat
        '
        Me.lblMinStat.Location = New System.Drawing.Point(16, 48)
        Me.lblMinStat.Name = "lblMinStat"
        Me.lblMinStat.Size = New System.Drawing.Size(80, 23)
        Me.lblMinStat.TabIndex = 2
        Me.lblMinStat.Text = "Stat Minimum:"
        '
        'frmLeagueEdit
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(584, 320)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.txtStatsCap)
        Me.Controls.Add(Me.txtDescription)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.txtStatMin)
        Me.Controls.Add(Me.lblStatsCap)
        Me.Controls.Add(Me.lblDescription)
        Me.Controls.Add(Me.tbcLeague)
        Me.Controls.Add(Me.lblMinStat)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLeagueEdit"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmLeagueEdit"
        Me.pnlBottom.ResumeLayout(False)
        Me.tbcLeague.ResumeLayout(False)
        Me.tabRoboCans.ResumeLayout(False)
        Me.gbRoboCan.ResumeLayout(False)
        Me.tabStarPoints.ResumeLayout(False)
        Me.gbWin.ResumeLayout(False)
        CType(Me.nudWinDec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudWinTKO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudWinSub, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudWinKO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudWinHigherRank, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbLoss.ResumeLayout(False)
        CType(Me.nudLossDecision, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLossTKO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLossSubmission, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLossKO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLossToLower, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabFinancial.ResumeLayout(False)
        Me.gbBonuses.ResumeLayout(False)
        Me.gbBasePurse.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
