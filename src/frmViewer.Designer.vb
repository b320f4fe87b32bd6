Partial Class frmViewer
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

    Friend WithEvents pnlOptions As System.Windows.Forms.Panel
    Friend WithEvents imgList As System.Windows.Forms.ImageList
    Friend WithEvents lblSpeed As System.Windows.Forms.Label
    Friend WithEvents cmdPause As System.Windows.Forms.Button
    Friend WithEvents chkSound As System.Windows.Forms.CheckBox
    Friend WithEvents tmrFight As System.Windows.Forms.Timer
    Friend WithEvents cmdPrev As System.Windows.Forms.Button
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents lblRound As System.Windows.Forms.Label
    Friend WithEvents lblTapeTale2Name As System.Windows.Forms.Label
    Friend WithEvents lblFighterInfo1 As System.Windows.Forms.Label
    Friend WithEvents nudSpeed As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmdNext As System.Windows.Forms.Button
    Friend WithEvents lblFighterInfo2 As System.Windows.Forms.Label
    Friend WithEvents lblClock As System.Windows.Forms.Label
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents pnlTapeTale2 As System.Windows.Forms.Panel
    Friend WithEvents pnlClock As System.Windows.Forms.Panel
    Friend WithEvents lblCurrentFight As System.Windows.Forms.Label
    Friend WithEvents lblTapeTale1Name As System.Windows.Forms.Label
    Friend WithEvents pnlTapeTale1 As System.Windows.Forms.Panel
    Friend WithEvents tbbOpen As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbMain As System.Windows.Forms.ToolBar
    Friend WithEvents tbbToggleOptions As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbStartFight As System.Windows.Forms.ToolBarButton
    Friend WithEvents rtbView As System.Windows.Forms.RichTextBox
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmViewer))
        Me.imgList = New System.Windows.Forms.ImageList(Me.components)
        Me.pnlOptions = New System.Windows.Forms.Panel()
        Me.lblCurrentFight = New System.Windows.Forms.Label()
        Me.cmdNext = New System.Windows.Forms.Button()
        Me.cmdPrev = New System.Windows.Forms.Button()
        Me.chkSound = New System.Windows.Forms.CheckBox()
        Me.cmdPause = New System.Windows.Forms.Button()
        Me.nudSpeed = New System.Windows.Forms.NumericUpDown()
        Me.lblSpeed = New System.Windows.Forms.Label()
        Me.tmrFight = New System.Windows.Forms.Timer(Me.components)
        Me.rtbView = New System.Windows.Forms.RichTextBox()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.lblRound = New System.Windows.Forms.Label()
        Me.pnlTapeTale2 = New System.Windows.Forms.Panel()
        Me.lblFighterInfo2 = New System.Windows.Forms.Label()
        Me.lblTapeTale2Name = New System.Windows.Forms.Label()
        Me.pnlTapeTale1 = New System.Windows.Forms.Panel()
        Me.lblFighterInfo1 = New System.Windows.Forms.Label()
        Me.lblTapeTale1Name = New System.Windows.Forms.Label()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.tbMain = New System.Windows.Forms.ToolBar()
        Me.tbbOpen = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton()
        Me.tbbStartFight = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton()
        Me.tbbToggleOptions = New System.Windows.Forms.ToolBarButton()
        Me.pnlClock = New System.Windows.Forms.Panel()
        Me.lblClock = New System.Windows.Forms.Label()
        Me.pnlOptions.SuspendLayout()
        CType(Me.nudSpeed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTop.SuspendLayout()
        Me.pnlTapeTale2.SuspendLayout()
        Me.pnlTapeTale1.SuspendLayout()
        Me.pnlClock.SuspendLayout()
        Me.SuspendLayout()
        '
        'imgList
        '
        Me.imgList.ImageSize = New System.Drawing.Size(16, 16)
        Me.imgList.ImageStream = CType(resources.GetObject("imgList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgList.TransparentColor = System.Drawing.Color.Empty
        '
        'pnlOptions
        '
        Me.pnlOptions.Controls.Add(Me.lblCurrentFight)
        Me.pnlOptions.Controls.Add(Me.cmdNext)
        Me.pnlOptions.Controls.Add(Me.cmdPrev)
        Me.pnlOptions.Controls.Add(Me.chkSound)
        Me.pnlOptions.Controls.Add(Me.cmdPause)
        Me.pnlOptions.Controls.Add(Me.nudSpeed)
        Me.pnlOptions.Controls.Add(Me.lblSpeed)
        Me.pnlOptions.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlOptions.Location = New System.Drawing.Point(0, 454)
        Me.pnlOptions.Name = "pnlOptions"
        Me.pnlOptions.Size = New System.Drawing.Size(888, 40)
        Me.pnlOptions.TabIndex = 1
        '
        'lblCurrentFight
        '
        Me.lblCurrentFight.BackColor = System.Drawing.SystemColors.Window
        Me.lblCurrentFight.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCurrentFight.Location = New System.Drawing.Point(411, 8)
        Me.lblCurrentFight.Name = "lblCurrentFight"
        Me.lblCurrentFight.Size = New System.Drawing.Size(64, 23)
        Me.lblCurrentFight.TabIndex = 6
        Me.lblCurrentFight.Text = "0 of 0"
        Me.lblCurrentFight.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdNext
        '
        Me.cmdNext.Enabled = False
        Me.cmdNext.Location = New System.Drawing.Point(483, 8)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.TabIndex = 5
        Me.cmdNext.Text = "Next"
        '
        'cmdPrev
        '
        Me.cmdPrev.Enabled = False
        Me.cmdPrev.Location = New System.Drawing.Point(331, 8)
        Me.cmdPrev.Name = "cmdPrev"
        Me.cmdPrev.TabIndex = 4
        Me.cmdPrev.Text = "Previous"
        '
        'chkSound
        '
        Me.chkSound.Enabled = False
        Me.chkSound.Location = New System.Drawing.Point(656, 8)
        Me.chkSound.Name = "chkSound"
        Me.chkSound.Size = New System.Drawing.Size(232, 24)
        Me.chkSound.TabIndex = 3
        Me.chkSound.Text = "Use Sound Effects (not yet implemented)"
        '
        'cmdPause
        '
        Me.cmdPause.Location = New System.Drawing.Point(136, 8)
        Me.cmdPause.Name = "cmdPause"
        Me.cmdPause.TabIndex = 2
        Me.cmdPause.Text = "Pause"
        '
        'nudSpeed
        '
        Me.nudSpeed.DecimalPlaces = 1
        Me.nudSpeed.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.nudSpeed.Location = New System.Drawing.Point(80, 8)
        Me.nudSpeed.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudSpeed.Minimum = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.nudSpeed.Name = "nudSpeed"
        Me.nudSpeed.Size = New System.Drawing.Size(48, 20)
        Me.nudSpeed.TabIndex = 1
        Me.nudSpeed.Value = New Decimal(New Integer() {25, 0, 0, 65536})
        '
        'lblSpeed
        '
        Me.lblSpeed.Location = New System.Drawing.Point(8, 10)
        Me.lblSpeed.Name = "lblSpeed"
        Me.lblSpeed.Size = New System.Drawing.Size(72, 16)
        Me.lblSpeed.TabIndex = 0
        Me.lblSpeed.Text = "Fight Speed"
        '
        'rtbView
        '
        Me.rtbView.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right)
        Me.rtbView.Location = New System.Drawing.Point(0, 136)
        Me.rtbView.Name = "rtbView"
        Me.rtbView.ReadOnly = True
        Me.rtbView.Size = New System.Drawing.Size(890, 320)
        Me.rtbView.TabIndex = 3
        Me.rtbView.Text = ""
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.SystemColors.Control
        Me.pnlTop.Controls.Add(Me.lblRound)
        Me.pnlTop.Controls.Add(Me.pnlTapeTale2)
        Me.pnlTop.Controls.Add(Me.pnlTapeTale1)
        Me.pnlTop.Controls.Add(Me.Splitter1)
        Me.pnlTop.Controls.Add(Me.tbMain)
        Me.pnlTop.Controls.Add(Me.pnlClock)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.DockPadding.Bottom = 500
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(888, 136)
        Me.pnlTop.TabIndex = 4
        '
        'lblRound
        '
        Me.lblRound.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRound.Font = New System.Drawing.Font("Arial Unicode MS", 15.75!, System.Drawing.FontStyle.Bold)
        Me.lblRound.Location = New System.Drawing.Point(384, 32)
        Me.lblRound.Name = "lblRound"
        Me.lblRound.Size = New System.Drawing.Size(116, 30)
        Me.lblRound.TabIndex = 5
        Me.lblRound.Text = "Round"
        Me.lblRound.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlTapeTale2
        '
        Me.pnlTapeTale2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlTapeTale2.BackColor = System.Drawing.SystemColors.Control
        Me.pnlTapeTale2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlTapeTale2.Controls.Add(Me.lblFighterInfo2)
        Me.pnlTapeTale2.Controls.Add(Me.lblTapeTale2Name)
        Me.pnlTapeTale2.Location = New System.Drawing.Point(514, 32)
        Me.pnlTapeTale2.Name = "pnlTapeTale2"
        Me.pnlTapeTale2.Size = New System.Drawing.Size(372, 104)
        Me.pnlTapeTale2.TabIndex = 4
        '
        'lblFighterInfo2
        '
        Me.lblFighterInfo2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFighterInfo2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFighterInfo2.Location = New System.Drawing.Point(95, 40)
        Me.lblFighterInfo2.Name = "lblFighterInfo2"
        Me.lblFighterInfo2.Size = New System.Drawing.Size(182, 56)
        Me.lblFighterInfo2.TabIndex = 7
        '
        'lblTapeTale2Name
        '
        Me.lblTapeTale2Name.BackColor = System.Drawing.SystemColors.Control
        Me.lblTapeTale2Name.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTapeTale2Name.Font = New System.Drawing.Font("Calisto MT", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTapeTale2Name.Location = New System.Drawing.Point(10, 8)
        Me.lblTapeTale2Name.Name = "lblTapeTale2Name"
        Me.lblTapeTale2Name.Size = New System.Drawing.Size(352, 23)
        Me.lblTapeTale2Name.TabIndex = 5
        Me.lblTapeTale2Name.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlTapeTale1
        '
        Me.pnlTapeTale1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlTapeTale1.BackColor = System.Drawing.SystemColors.Control
        Me.pnlTapeTale1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlTapeTale1.Controls.Add(Me.lblFighterInfo1)
        Me.pnlTapeTale1.Controls.Add(Me.lblTapeTale1Name)
        Me.pnlTapeTale1.Location = New System.Drawing.Point(2, 32)
        Me.pnlTapeTale1.Name = "pnlTapeTale1"
        Me.pnlTapeTale1.Size = New System.Drawing.Size(374, 104)
        Me.pnlTapeTale1.TabIndex = 4
        '
        'lblFighterInfo1
        '
        Me.lblFighterInfo1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFighterInfo1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFighterInfo1.Location = New System.Drawing.Point(95, 40)
        Me.lblFighterInfo1.Name = "lblFighterInfo1"
        Me.lblFighterInfo1.Size = New System.Drawing.Size(182, 56)
        Me.lblFighterInfo1.TabIndex = 6
        '
        'lblTapeTale1Name
        '
        Me.lblTapeTale1Name.BackColor = System.Drawing.SystemColors.Control
        Me.lblTapeTale1Name.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTapeTale1Name.Font = New System.Drawing.Font("Calisto MT", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTapeTale1Name.Location = New System.Drawing.Point(10, 8)
        Me.lblTapeTale1Name.Name = "lblTapeTale1Name"
        Me.lblTapeTale1Name.Size = New System.Drawing.Size(352, 23)
        Me.lblTapeTale1Name.TabIndex = 5
        Me.lblTapeTale1Name.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter1.Enabled = False
        Me.Splitter1.Location = New System.Drawing.Point(0, 28)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(888, 3)
        Me.Splitter1.TabIndex = 3
        Me.Splitter1.TabStop = False
        '
        'tbMain
        '
        Me.tbMain.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbbOpen, Me.ToolBarButton1, Me.tbbStartFight, Me.ToolBarButton2, Me.tbbToggleOptions})
        Me.tbMain.ButtonSize = New System.Drawing.Size(23, 22)
        Me.tbMain.DropDownArrows = True
        Me.tbMain.ImageList = Me.imgList
        Me.tbMain.Location = New System.Drawing.Point(0, 0)
        Me.tbMain.Name = "tbMain"
        Me.tbMain.ShowToolTips = True
        Me.tbMain.Size = New System.Drawing.Size(888, 28)
        Me.tbMain.TabIndex = 1
        '
        'tbbOpen
        '
        Me.tbbOpen.ImageIndex = 1
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbbStartFight
        '
        Me.tbbStartFight.Enabled = False
        Me.tbbStartFight.ImageIndex = 20
        Me.tbbStartFight.ToolTipText = "Quick Fight"
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbbToggleOptions
        '
        Me.tbbToggleOptions.ImageIndex = 11
        Me.tbbToggleOptions.ToolTipText = "Toggle Options Panel"
        '
        'pnlClock
        '
        Me.pnlClock.BackColor = System.Drawing.Color.Black
        Me.pnlClock.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlClock.Controls.Add(Me.lblClock)
        Me.pnlClock.Location = New System.Drawing.Point(376, 64)
        Me.pnlClock.Name = "pnlClock"
        Me.pnlClock.Size = New System.Drawing.Size(144, 56)
        Me.pnlClock.TabIndex = 4
        '
        'lblClock
        '
        Me.lblClock.Font = New System.Drawing.Font("Arial Unicode MS", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClock.ForeColor = System.Drawing.Color.Lime
        Me.lblClock.Location = New System.Drawing.Point(16, 7)
        Me.lblClock.Name = "lblClock"
        Me.lblClock.Size = New System.Drawing.Size(100, 40)
        Me.lblClock.TabIndex = 0
        Me.lblClock.Text = "00 : 00"
        Me.lblClock.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmViewer
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(888, 494)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.rtbView)
        Me.Controls.Add(Me.pnlOptions)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(896, 650)
        Me.MinimumSize = New System.Drawing.Size(896, 456)
        Me.Name = "frmViewer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Fight Viewer"
        Me.pnlOptions.ResumeLayout(False)
        CType(Me.nudSpeed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTapeTale2.ResumeLayout(False)
        Me.pnlTapeTale1.ResumeLayout(False)
        Me.pnlClock.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
