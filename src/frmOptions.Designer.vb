<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOptions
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
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabGeneral As System.Windows.Forms.TabPage
    Friend WithEvents tabFonts As System.Windows.Forms.TabPage
    Friend WithEvents tabReplacement As System.Windows.Forms.TabPage
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents gbFont As System.Windows.Forms.GroupBox
    Friend WithEvents gbGenInjuries As System.Windows.Forms.GroupBox
    Friend WithEvents lblInjBase As System.Windows.Forms.Label
    Friend WithEvents tabPaths As System.Windows.Forms.TabPage
    Friend WithEvents nudInjBase As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblRndLength As System.Windows.Forms.Label
    Friend WithEvents lblInjWinner As System.Windows.Forms.Label
    Friend WithEvents nudInjWinner As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudInjLoser As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents nudRndLength As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lstFonts As System.Windows.Forms.ListBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents chkInjuries As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lstRefs As System.Windows.Forms.ListBox
    Friend WithEvents cmdRemoveRef As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdAddRef As System.Windows.Forms.Button
    Friend WithEvents txtAddRef As System.Windows.Forms.TextBox
    Friend WithEvents lblInjTKO As System.Windows.Forms.Label
    Friend WithEvents lblRef As System.Windows.Forms.Label
    Friend WithEvents gbRef As System.Windows.Forms.GroupBox
    Friend WithEvents chkRefReplacement As System.Windows.Forms.CheckBox
    Friend WithEvents nudInjMajor As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudInjMod As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudInjMinor As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkTimeGuesstimation As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblFontSample As System.Windows.Forms.Label
    Friend WithEvents cmdFontEdit As System.Windows.Forms.Button
    Friend WithEvents nudTKO As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudDecision As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudKO As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudSub As System.Windows.Forms.NumericUpDown
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmOptions))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tabGeneral = New System.Windows.Forms.TabPage()
        Me.lblRndLength = New System.Windows.Forms.Label()
        Me.nudRndLength = New System.Windows.Forms.NumericUpDown()
        Me.chkInjuries = New System.Windows.Forms.CheckBox()
        Me.chkTimeGuesstimation = New System.Windows.Forms.CheckBox()
        Me.gbGenInjuries = New System.Windows.Forms.GroupBox()
        Me.nudInjMajor = New System.Windows.Forms.NumericUpDown()
        Me.nudInjMod = New System.Windows.Forms.NumericUpDown()
        Me.nudInjMinor = New System.Windows.Forms.NumericUpDown()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.nudDecision = New System.Windows.Forms.NumericUpDown()
        Me.nudSub = New System.Windows.Forms.NumericUpDown()
        Me.nudKO = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblInjTKO = New System.Windows.Forms.Label()
        Me.nudTKO = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.nudInjLoser = New System.Windows.Forms.NumericUpDown()
        Me.nudInjWinner = New System.Windows.Forms.NumericUpDown()
        Me.lblInjWinner = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.nudInjBase = New System.Windows.Forms.NumericUpDown()
        Me.lblInjBase = New System.Windows.Forms.Label()
        Me.tabFonts = New System.Windows.Forms.TabPage()
        Me.lstFonts = New System.Windows.Forms.ListBox()
        Me.gbFont = New System.Windows.Forms.GroupBox()
        Me.lblFontSample = New System.Windows.Forms.Label()
        Me.cmdFontEdit = New System.Windows.Forms.Button()
        Me.tabReplacement = New System.Windows.Forms.TabPage()
        Me.gbRef = New System.Windows.Forms.GroupBox()
        Me.lstRefs = New System.Windows.Forms.ListBox()
        Me.cmdRemoveRef = New System.Windows.Forms.Button()
        Me.cmdAddRef = New System.Windows.Forms.Button()
        Me.txtAddRef = New System.Windows.Forms.TextBox()
        Me.lblRef = New System.Windows.Forms.Label()
        Me.chkRefReplacement = New System.Windows.Forms.CheckBox()
        Me.tabPaths = New System.Windows.Forms.TabPage()
        Me.cmdSimDataPath = New System.Windows.Forms.Button()
        Me.txtSimRootPath = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.tabViewer = New System.Windows.Forms.TabPage()
        Me.lblViewerBGDisplay = New System.Windows.Forms.Label()
        Me.cmdViewerBG = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.fbPath = New System.Windows.Forms.FolderBrowserDialog()
        Me.TabControl1.SuspendLayout()
        Me.tabGeneral.SuspendLayout()
        CType(Me.nudRndLength, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbGenInjuries.SuspendLayout()
        CType(Me.nudInjMajor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudInjMod, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudInjMinor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDecision, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudSub, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudKO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTKO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudInjLoser, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudInjWinner, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudInjBase, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabFonts.SuspendLayout()
        Me.gbFont.SuspendLayout()
        Me.tabReplacement.SuspendLayout()
        Me.gbRef.SuspendLayout()
        Me.tabPaths.SuspendLayout()
        Me.tabViewer.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabGeneral)
        Me.TabControl1.Controls.Add(Me.tabFonts)
        Me.TabControl1.Controls.Add(Me.tabReplacement)
        Me.TabControl1.Controls.Add(Me.tabPaths)
        Me.TabControl1.Controls.Add(Me.tabViewer)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(434, 360)
        Me.TabControl1.TabIndex = 0
        '
        'tabGeneral
        '
        Me.tabGeneral.Controls.Add(Me.lblRndLength)
        Me.tabGeneral.Controls.Add(Me.nudRndLength)
        Me.tabGeneral.Controls.Add(Me.chkInjuries)
        Me.tabGeneral.Controls.Add(Me.chkTimeGuesstimation)
        Me.tabGeneral.Controls.Add(Me.gbGenInjuries)
        Me.tabGeneral.Location = New System.Drawing.Point(4, 22)
        Me.tabGeneral.Name = "tabGeneral"
        Me.tabGeneral.Size = New System.Drawing.Size(426, 334)
        Me.tabGeneral.TabIndex = 0
        Me.tabGeneral.Text = "General"
        '
        'lblRndLength
        '
        Me.lblRndLength.Location = New System.Drawing.Point(200, 16)
        Me.lblRndLength.Name = "lblRndLength"
        Me.lblRndLength.Size = New System.Drawing.Size(176, 23)
        Me.lblRndLength.TabIndex = 4
        Me.lblRndLength.Text = "Round Length (in whole minutes)"
        Me.lblRndLength.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'nudRndLength
        '
        Me.nudRndLength.Location = New System.Drawing.Point(376, 18)
        Me.nudRndLength.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudRndLength.Name = "nudRndLength"
        Me.nudRndLength.Size = New System.Drawing.Size(40, 20)
        Me.nudRndLength.TabIndex = 3
        Me.nudRndLength.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'chkInjuries
        '
        Me.chkInjuries.Location = New System.Drawing.Point(8, 40)
        Me.chkInjuries.Name = "chkInjuries"
        Me.chkInjuries.Size = New System.Drawing.Size(112, 24)
        Me.chkInjuries.TabIndex = 2
        Me.chkInjuries.Text = "Calculate Injuries"
        '
        'chkTimeGuesstimation
        '
        Me.chkTimeGuesstimation.Location = New System.Drawing.Point(8, 16)
        Me.chkTimeGuesstimation.Name = "chkTimeGuesstimation"
        Me.chkTimeGuesstimation.Size = New System.Drawing.Size(160, 24)
        Me.chkTimeGuesstimation.TabIndex = 1
        Me.chkTimeGuesstimation.Text = "Use Time Guesstimation"
        '
        'gbGenInjuries
        '
        Me.gbGenInjuries.Controls.Add(Me.nudInjMajor)
        Me.gbGenInjuries.Controls.Add(Me.nudInjMod)
        Me.gbGenInjuries.Controls.Add(Me.nudInjMinor)
        Me.gbGenInjuries.Controls.Add(Me.Label9)
        Me.gbGenInjuries.Controls.Add(Me.Label8)
        Me.gbGenInjuries.Controls.Add(Me.Label7)
        Me.gbGenInjuries.Controls.Add(Me.Label6)
        Me.gbGenInjuries.Controls.Add(Me.nudDecision)
        Me.gbGenInjuries.Controls.Add(Me.nudSub)
        Me.gbGenInjuries.Controls.Add(Me.nudKO)
        Me.gbGenInjuries.Controls.Add(Me.Label5)
        Me.gbGenInjuries.Controls.Add(Me.Label4)
        Me.gbGenInjuries.Controls.Add(Me.Label3)
        Me.gbGenInjuries.Controls.Add(Me.lblInjTKO)
        Me.gbGenInjuries.Controls.Add(Me.nudTKO)
        Me.gbGenInjuries.Controls.Add(Me.Label2)
        Me.gbGenInjuries.Controls.Add(Me.nudInjLoser)
        Me.gbGenInjuries.Controls.Add(Me.nudInjWinner)
        Me.gbGenInjuries.Controls.Add(Me.lblInjWinner)
        Me.gbGenInjuries.Controls.Add(Me.Label1)
        Me.gbGenInjuries.Controls.Add(Me.nudInjBase)
        Me.gbGenInjuries.Controls.Add(Me.lblInjBase)
        Me.gbGenInjuries.Location = New System.Drawing.Point(8, 64)
        Me.gbGenInjuries.Name = "gbGenInjuries"
        Me.gbGenInjuries.Size = New System.Drawing.Size(416, 224)
        Me.gbGenInjuries.TabIndex = 0
        Me.gbGenInjuries.TabStop = False
        '
        'nudInjMajor
        '
        Me.nudInjMajor.Location = New System.Drawing.Point(272, 192)
        Me.nudInjMajor.Name = "nudInjMajor"
        Me.nudInjMajor.Size = New System.Drawing.Size(48, 20)
        Me.nudInjMajor.TabIndex = 22
        Me.nudInjMajor.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'nudInjMod
        '
        Me.nudInjMod.Location = New System.Drawing.Point(168, 192)
        Me.nudInjMod.Name = "nudInjMod"
        Me.nudInjMod.Size = New System.Drawing.Size(48, 20)
        Me.nudInjMod.TabIndex = 21
        Me.nudInjMod.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'nudInjMinor
        '
        Me.nudInjMinor.Location = New System.Drawing.Point(48, 192)
        Me.nudInjMinor.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudInjMinor.Name = "nudInjMinor"
        Me.nudInjMinor.Size = New System.Drawing.Size(48, 20)
        Me.nudInjMinor.TabIndex = 20
        Me.nudInjMinor.Value = New Decimal(New Integer() {75, 0, 0, 0})
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(232, 192)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(40, 16)
        Me.Label9.TabIndex = 19
        Me.Label9.Text = "Major"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(112, 192)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(56, 16)
        Me.Label8.TabIndex = 18
        Me.Label8.Text = "Moderate"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 192)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(40, 16)
        Me.Label7.TabIndex = 17
        Me.Label7.Text = "Minor"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 168)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(232, 16)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "Severity (percent chance; must equal 100)"
        '
        'nudDecision
        '
        Me.nudDecision.Location = New System.Drawing.Point(344, 141)
        Me.nudDecision.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudDecision.Name = "nudDecision"
        Me.nudDecision.Size = New System.Drawing.Size(48, 20)
        Me.nudDecision.TabIndex = 15
        Me.nudDecision.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'nudSub
        '
        Me.nudSub.Location = New System.Drawing.Point(344, 112)
        Me.nudSub.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudSub.Name = "nudSub"
        Me.nudSub.Size = New System.Drawing.Size(48, 20)
        Me.nudSub.TabIndex = 14
        Me.nudSub.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'nudKO
        '
        Me.nudKO.Location = New System.Drawing.Point(344, 83)
        Me.nudKO.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudKO.Name = "nudKO"
        Me.nudKO.Size = New System.Drawing.Size(48, 20)
        Me.nudKO.TabIndex = 13
        Me.nudKO.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(216, 143)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(96, 16)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Decision"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(216, 114)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 16)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Submission"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(216, 85)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 16)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "KO"
        '
        'lblInjTKO
        '
        Me.lblInjTKO.Location = New System.Drawing.Point(216, 56)
        Me.lblInjTKO.Name = "lblInjTKO"
        Me.lblInjTKO.Size = New System.Drawing.Size(96, 16)
        Me.lblInjTKO.TabIndex = 9
        Me.lblInjTKO.Text = "TKO / Stoppage"
        '
        'nudTKO
        '
        Me.nudTKO.Location = New System.Drawing.Point(344, 54)
        Me.nudTKO.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudTKO.Name = "nudTKO"
        Me.nudTKO.Size = New System.Drawing.Size(48, 20)
        Me.nudTKO.TabIndex = 8
        Me.nudTKO.Value = New Decimal(New Integer() {8, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(208, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(200, 32)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Type of Ending (one time adjustment to Loser)"
        '
        'nudInjLoser
        '
        Me.nudInjLoser.Location = New System.Drawing.Point(144, 120)
        Me.nudInjLoser.Name = "nudInjLoser"
        Me.nudInjLoser.Size = New System.Drawing.Size(48, 20)
        Me.nudInjLoser.TabIndex = 6
        Me.nudInjLoser.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'nudInjWinner
        '
        Me.nudInjWinner.Location = New System.Drawing.Point(144, 72)
        Me.nudInjWinner.Minimum = New Decimal(New Integer() {10, 0, 0, -2147483648})
        Me.nudInjWinner.Name = "nudInjWinner"
        Me.nudInjWinner.Size = New System.Drawing.Size(48, 20)
        Me.nudInjWinner.TabIndex = 5
        '
        'lblInjWinner
        '
        Me.lblInjWinner.Location = New System.Drawing.Point(8, 72)
        Me.lblInjWinner.Name = "lblInjWinner"
        Me.lblInjWinner.Size = New System.Drawing.Size(120, 32)
        Me.lblInjWinner.TabIndex = 4
        Me.lblInjWinner.Text = "Winner (base chance adjustment)"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 120)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 32)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Loser (base chance adjustment)"
        '
        'nudInjBase
        '
        Me.nudInjBase.Location = New System.Drawing.Point(144, 24)
        Me.nudInjBase.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudInjBase.Name = "nudInjBase"
        Me.nudInjBase.Size = New System.Drawing.Size(48, 20)
        Me.nudInjBase.TabIndex = 2
        Me.nudInjBase.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblInjBase
        '
        Me.lblInjBase.Location = New System.Drawing.Point(8, 16)
        Me.lblInjBase.Name = "lblInjBase"
        Me.lblInjBase.Size = New System.Drawing.Size(120, 32)
        Me.lblInjBase.TabIndex = 1
        Me.lblInjBase.Text = "Base Chance (cumulative per round)"
        '
        'tabFonts
        '
        Me.tabFonts.Controls.Add(Me.lstFonts)
        Me.tabFonts.Controls.Add(Me.gbFont)
        Me.tabFonts.Controls.Add(Me.cmdFontEdit)
        Me.tabFonts.Location = New System.Drawing.Point(4, 22)
        Me.tabFonts.Name = "tabFonts"
        Me.tabFonts.Size = New System.Drawing.Size(426, 334)
        Me.tabFonts.TabIndex = 1
        Me.tabFonts.Text = "Fonts"
        '
        'lstFonts
        '
        Me.lstFonts.Location = New System.Drawing.Point(8, 8)
        Me.lstFonts.Name = "lstFonts"
        Me.lstFonts.Size = New System.Drawing.Size(416, 212)
        Me.lstFonts.TabIndex = 2
        '
        'gbFont
        '
        Me.gbFont.Controls.Add(Me.lblFontSample)
        Me.gbFont.Location = New System.Drawing.Point(8, 232)
        Me.gbFont.Name = "gbFont"
        Me.gbFont.Size = New System.Drawing.Size(240, 64)
        Me.gbFont.TabIndex = 1
        Me.gbFont.TabStop = False
        Me.gbFont.Text = "Sample"
        '
        'lblFontSample
        '
        Me.lblFontSample.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFontSample.Location = New System.Drawing.Point(3, 16)
        Me.lblFontSample.Name = "lblFontSample"
        Me.lblFontSample.Size = New System.Drawing.Size(234, 45)
        Me.lblFontSample.TabIndex = 0
        Me.lblFontSample.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdFontEdit
        '
        Me.cmdFontEdit.Location = New System.Drawing.Point(352, 232)
        Me.cmdFontEdit.Name = "cmdFontEdit"
        Me.cmdFontEdit.TabIndex = 0
        Me.cmdFontEdit.Text = "&Edit"
        '
        'tabReplacement
        '
        Me.tabReplacement.Controls.Add(Me.gbRef)
        Me.tabReplacement.Controls.Add(Me.chkRefReplacement)
        Me.tabReplacement.Location = New System.Drawing.Point(4, 22)
        Me.tabReplacement.Name = "tabReplacement"
        Me.tabReplacement.Size = New System.Drawing.Size(426, 334)
        Me.tabReplacement.TabIndex = 2
        Me.tabReplacement.Text = "Text Replacement"
        '
        'gbRef
        '
        Me.gbRef.Controls.Add(Me.lstRefs)
        Me.gbRef.Controls.Add(Me.cmdRemoveRef)
        Me.gbRef.Controls.Add(Me.cmdAddRef)
        Me.gbRef.Controls.Add(Me.txtAddRef)
        Me.gbRef.Controls.Add(Me.lblRef)
        Me.gbRef.Location = New System.Drawing.Point(8, 32)
        Me.gbRef.Name = "gbRef"
        Me.gbRef.Size = New System.Drawing.Size(416, 160)
        Me.gbRef.TabIndex = 2
        Me.gbRef.TabStop = False
        '
        'lstRefs
        '
        Me.lstRefs.Location = New System.Drawing.Point(192, 24)
        Me.lstRefs.Name = "lstRefs"
        Me.lstRefs.Size = New System.Drawing.Size(208, 95)
        Me.lstRefs.TabIndex = 4
        '
        'cmdRemoveRef
        '
        Me.cmdRemoveRef.Location = New System.Drawing.Point(192, 128)
        Me.cmdRemoveRef.Name = "cmdRemoveRef"
        Me.cmdRemoveRef.Size = New System.Drawing.Size(56, 23)
        Me.cmdRemoveRef.TabIndex = 3
        Me.cmdRemoveRef.Text = "Remove"
        '
        'cmdAddRef
        '
        Me.cmdAddRef.Location = New System.Drawing.Point(8, 112)
        Me.cmdAddRef.Name = "cmdAddRef"
        Me.cmdAddRef.Size = New System.Drawing.Size(56, 23)
        Me.cmdAddRef.TabIndex = 2
        Me.cmdAddRef.Text = "Add"
        '
        'txtAddRef
        '
        Me.txtAddRef.Location = New System.Drawing.Point(8, 80)
        Me.txtAddRef.MaxLength = 25
        Me.txtAddRef.Name = "txtAddRef"
        Me.txtAddRef.Size = New System.Drawing.Size(160, 20)
        Me.txtAddRef.TabIndex = 1
        Me.txtAddRef.Text = ""
        '
        'lblRef
        '
        Me.lblRef.Location = New System.Drawing.Point(8, 24)
        Me.lblRef.Name = "lblRef"
        Me.lblRef.Size = New System.Drawing.Size(160, 48)
        Me.lblRef.TabIndex = 0
        Me.lblRef.Text = "Randomly replace ""Big John McCarthy"" with one of the values defined at right."
        '
        'chkRefReplacement
        '
        Me.chkRefReplacement.Location = New System.Drawing.Point(16, 8)
        Me.chkRefReplacement.Name = "chkRefReplacement"
        Me.chkRefReplacement.Size = New System.Drawing.Size(152, 24)
        Me.chkRefReplacement.TabIndex = 1
        Me.chkRefReplacement.Text = "Use Ref Replacement"
        '
        'tabPaths
        '
        Me.tabPaths.Controls.Add(Me.cmdSimDataPath)
        Me.tabPaths.Controls.Add(Me.txtSimRootPath)
        Me.tabPaths.Controls.Add(Me.Label10)
        Me.tabPaths.Location = New System.Drawing.Point(4, 22)
        Me.tabPaths.Name = "tabPaths"
        Me.tabPaths.Size = New System.Drawing.Size(426, 334)
        Me.tabPaths.TabIndex = 3
        Me.tabPaths.Text = "Paths"
        '
        'cmdSimDataPath
        '
        Me.cmdSimDataPath.Location = New System.Drawing.Point(392, 16)
        Me.cmdSimDataPath.Name = "cmdSimDataPath"
        Me.cmdSimDataPath.Size = New System.Drawing.Size(24, 16)
        Me.cmdSimDataPath.TabIndex = 2
        Me.cmdSimDataPath.Text = "..."
        '
        'txtSimRootPath
        '
        Me.txtSimRootPath.Location = New System.Drawing.Point(120, 16)
        Me.txtSimRootPath.Name = "txtSimRootPath"
        Me.txtSimRootPath.Size = New System.Drawing.Size(264, 20)
        Me.txtSimRootPath.TabIndex = 1
        Me.txtSimRootPath.Text = ""
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(8, 20)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(104, 16)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "NHB Sim Root Path"
        '
        'tabViewer
        '
        Me.tabViewer.Controls.Add(Me.lblViewerBGDisplay)
        Me.tabViewer.Controls.Add(Me.cmdViewerBG)
        Me.tabViewer.Controls.Add(Me.Label11)
        Me.tabViewer.Location = New System.Drawing.Point(4, 22)
        Me.tabViewer.Name = "tabViewer"
        Me.tabViewer.Size = New System.Drawing.Size(426, 334)
        Me.tabViewer.TabIndex = 4
        Me.tabViewer.Text = "Viewer"
        '
        'lblViewerBGDisplay
        '
        Me.lblViewerBGDisplay.BackColor = System.Drawing.Color.White
        Me.lblViewerBGDisplay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblViewerBGDisplay.Location = New System.Drawing.Point(152, 13)
        Me.lblViewerBGDisplay.Name = "lblViewerBGDisplay"
        Me.lblViewerBGDisplay.Size = New System.Drawing.Size(40, 23)
        Me.lblViewerBGDisplay.TabIndex = 2
        '
        'cmdViewerBG
        '
        Me.cmdViewerBG.Location = New System.Drawing.Point(208, 16)
        Me.cmdViewerBG.Name = "cmdViewerBG"
        Me.cmdViewerBG.Size = New System.Drawing.Size(24, 16)
        Me.cmdViewerBG.TabIndex = 1
        Me.cmdViewerBG.Text = "..."
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(8, 16)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(132, 16)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "Viewer Background Color"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.cmdCancel)
        Me.Panel1.Controls.Add(Me.cmdOK)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 320)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(434, 40)
        Me.Panel1.TabIndex = 1
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.Location = New System.Drawing.Point(354, 8)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.TabIndex = 1
        Me.cmdCancel.Text = "&Cancel"
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.Location = New System.Drawing.Point(266, 8)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.TabIndex = 0
        Me.cmdOK.Text = "&OK"
        '
        'frmOptions
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(434, 360)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOptions"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Options"
        Me.TabControl1.ResumeLayout(False)
        Me.tabGeneral.ResumeLayout(False)
        CType(Me.nudRndLength, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbGenInjuries.ResumeLayout(False)
        CType(Me.nudInjMajor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudInjMod, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudInjMinor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDecision, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudSub, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudKO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTKO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudInjLoser, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudInjWinner, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudInjBase, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabFonts.ResumeLayout(False)
        Me.gbFont.ResumeLayout(False)
        Me.tabReplacement.ResumeLayout(False)
        Me.gbRef.ResumeLayout(False)
        Me.tabPaths.ResumeLayout(False)
        Me.tabViewer.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cmdViewerBG As System.Windows.Forms.Button
    Friend WithEvents lblViewerBGDisplay As System.Windows.Forms.Label
    Friend WithEvents txtSimRootPath As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents tabViewer As System.Windows.Forms.TabPage
    Friend WithEvents fbPath As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents cmdSimDataPath As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
End Class
