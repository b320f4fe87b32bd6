' Runs the league manager window: the Leagues tree picks the league, the Fighter Management tree
' picks a weight class or event folder, and the list shows that node's fighters or matchups.
' Toolbar and context-menu commands act on whichever control last held focus, and most re-read
' league.info and fighter files from the paths in gAppSettings rather than caching them. Switching
' leagues swaps whole FIGHTER and DATA directories on disk. Quarterly maintenance ages,
' auto-trains and pays every fighter file, then advances the league's quarter counter. Option
' Compare Text makes '=' string tests case-insensitive, but String.Equals calls stay
' case-sensitive, which is why many checks lower-case first.
Option Compare Text

Public Class frmLeagueManager

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Last league info loaded for the Active node. PopulateLeaguesTreeview and
    ''' PerformQuarterlyMaintenance replace it, and its Description and LeagueAge make up the Active
    ''' node's Tag and banner text.
    ''' </summary>
    Private mliActive As New LeagueInfo

    ''' <summary>
    ''' Windows Forms controls need a single-threaded apartment, so the entry point is marked
    ''' STAThread before the message loop starts.
    ''' </summary>
    <STAThread()> _
    Shared Sub Main()
        System.Windows.Forms.Application.Run(New frmLeagueManager)
    End Sub

    ''' <summary>
    ''' Ages a fighter by one year and keeps the two copies of the stats in step: SimData holds the
    ''' raw sim values as strings and IFD holds the same values as numbers. Both are changed
    ''' identically, so the caller can save both.
    ''' </summary>
    Private Sub AgeFighter(ByRef IFD As IntegratedFighterData, ByRef SimData() As String)
        ' NewAge drives both thresholds. A fighter stored as 30 becomes 31 and loses 0.1 on every
        ' minor attribute; one stored as 35 becomes 36 and also takes the larger loss below.
        Dim NewAge As Integer = CInt(SimData(RawData.Age)) + 1
        Dim NewValue As Double
        If NewAge > 30 Then
            ' Each raw value is parsed, reduced and written back as text. There is no floor here,
            ' unlike the once-a-year major loss below.
            SimData(RawData.Aggressiveness) = (CDbl(SimData(RawData.Aggressiveness)) - 0.1).ToString
            SimData(RawData.Clinching) = (CDbl(SimData(RawData.Clinching)) - 0.1).ToString
            SimData(RawData.Conditioning) = (CDbl(SimData(RawData.Conditioning)) - 0.1).ToString
            SimData(RawData.Efficiency) = (CDbl(SimData(RawData.Efficiency)) - 0.1).ToString
            SimData(RawData.GroundPos) = (CDbl(SimData(RawData.GroundPos)) - 0.1).ToString
            SimData(RawData.GroundStrike) = (CDbl(SimData(RawData.GroundStrike)) - 0.1).ToString
            SimData(RawData.Heart) = (CDbl(SimData(RawData.Heart)) - 0.1).ToString
            SimData(RawData.Intelligence) = (CDbl(SimData(RawData.Intelligence)) - 0.1).ToString
            SimData(RawData.Kicking) = (CDbl(SimData(RawData.Kicking)) - 0.1).ToString
            SimData(RawData.KillerInstinct) = (CDbl(SimData(RawData.KillerInstinct)) - 0.1).ToString
            SimData(RawData.Punching) = (CDbl(SimData(RawData.Punching)) - 0.1).ToString
            SimData(RawData.Speed) = (CDbl(SimData(RawData.Speed)) - 0.1).ToString
            SimData(RawData.Sprawl) = (CDbl(SimData(RawData.Sprawl)) - 0.1).ToString
            SimData(RawData.Strength) = (CDbl(SimData(RawData.Strength)) - 0.1).ToString
            SimData(RawData.Submissions) = (CDbl(SimData(RawData.Submissions)) - 0.1).ToString
            SimData(RawData.TakeDowns) = (CDbl(SimData(RawData.TakeDowns)) - 0.1).ToString
            SimData(RawData.Toughness) = (CDbl(SimData(RawData.Toughness)) - 0.1).ToString

            IFD.Aggressiveness -= 0.1
            IFD.Clinching -= 0.1
            IFD.Conditioning -= 0.1
            IFD.Efficiency -= 0.1
            IFD.GroundPos -= 0.1
            IFD.GroundStrike -= 0.1
            IFD.Heart -= 0.1
            IFD.Intelligence -= 0.1
            IFD.Kicking -= 0.1
            IFD.KillerInstinct -= 0.1
            IFD.Punching -= 0.1
            IFD.Speed -= 0.1
            IFD.Sprawl -= 0.1
            IFD.Strength -= 0.1
            IFD.Submissions -= 0.1
            IFD.TakeDowns -= 0.1
            IFD.Toughness -= 0.1
        End If
        ' Past 35, exactly one major attribute, chosen at random, drops by a whole point but never
        ' below 2. For example, 2.5 becomes 1.5, which is clamped to 2. A random result outside 0
        ' to 3 matches no Case and changes nothing.
        If NewAge > 35 Then
            Select Case GetRandomNumber(3, 0)
                Case 0
                    NewValue = CDbl(SimData(RawData.Conditioning))
                    NewValue -= 1
                    If NewValue < 2 Then NewValue = 2
                    SimData(RawData.Conditioning) = NewValue.ToString
                    IFD.Conditioning = NewValue
                Case 1
                    NewValue = CDbl(SimData(RawData.Efficiency))
                    NewValue -= 1
                    If NewValue < 2 Then NewValue = 2
                    SimData(RawData.Efficiency) = NewValue.ToString
                    IFD.Efficiency = NewValue
                Case 2
                    NewValue = CDbl(SimData(RawData.Strength))
                    NewValue -= 1
                    If NewValue < 2 Then NewValue = 2
                    SimData(RawData.Strength) = NewValue.ToString
                    IFD.Strength = NewValue
                Case 3
                    NewValue = CDbl(SimData(RawData.Speed))
                    NewValue -= 1
                    If NewValue < 2 Then NewValue = 2
                    SimData(RawData.Speed) = NewValue.ToString
                    IFD.Speed = NewValue
            End Select
        End If
        ' The age is written back last, so both threshold tests above use the new age and never a
        ' half-updated value.
        SimData(RawData.Age) = NewAge.ToString
    End Sub

    ''' <summary>
    ''' Spends a fighter's cash on one attribute per call, cycling through all 17 in turn. It runs
    ''' only with at least 10 cash and a stat total under the cap. LastTrained holds the position in
    ''' the cycle and persists in the IFD between quarters.
    ''' </summary>
    Private Sub AutoTrain(ByRef IFD As IntegratedFighterData, ByRef SimData() As String)
        If IFD.CurrentCash >= 10 AndAlso IFD.StatTotal < IFD.StatCap Then
            Dim ToTrain As Double
            Dim Total As Double
            Dim Index As RawData
            Dim Cost As Integer
            ' This mapping from LastTrained to a raw-data index must stay in the same order as the
            ' Select further down that updates the IFD field, or the string and numeric copies
            ' would train different attributes.
            Select Case IFD.LastTrained
                Case 0 : Index = RawData.Conditioning
                Case 1 : Index = RawData.Efficiency
                Case 2 : Index = RawData.Strength
                Case 3 : Index = RawData.Speed
                Case 4 : Index = RawData.Aggressiveness
                Case 5 : Index = RawData.Punching
                Case 6 : Index = RawData.Kicking
                Case 7 : Index = RawData.Clinching
                Case 8 : Index = RawData.TakeDowns
                Case 9 : Index = RawData.GroundPos
                Case 10 : Index = RawData.GroundStrike
                Case 11 : Index = RawData.Submissions
                Case 12 : Index = RawData.KillerInstinct
                Case 13 : Index = RawData.Intelligence
                Case 14 : Index = RawData.Toughness
                Case 15 : Index = RawData.Heart
                Case 16 : Index = RawData.Sprawl
            End Select

            Total = CDbl(SimData(Index))
            ' Toughness is costed as if it were 5 points lower before CostToTrain is asked, so it
            ' trains more cheaply than the same stored value of another attribute.
            If Index = RawData.Toughness Then Total -= 5

            ToTrain = 0
            ' Tries the largest step first, 1.0 down to 0.1 in tenths, and takes the first one the
            ' fighter can afford. For example, if steps of 10, 9 and 8 cost more than the cash but
            ' 7 fits, ToTrain is 0.7. Cost keeps the price of the step that was chosen.
            For iTrain As Integer = 10 To 1 Step -1
                Cost = CostToTrain(Total, iTrain)
                If Cost <= IFD.CurrentCash Then
                    ToTrain = iTrain / 10
                    Exit For
                End If
            Next
            ' If not even a 0.1 step is affordable, nothing is charged and LastTrained does not
            ' advance, so the same attribute is tried again next quarter.
            If ToTrain > 0 Then
                SimData(Index) = (CDbl(SimData(Index)) + ToTrain).ToString

                IFD.CurrentCash -= Cost
                Select Case IFD.LastTrained
                    Case 0 : IFD.Conditioning = IFD.Conditioning + ToTrain
                    Case 1 : IFD.Efficiency += ToTrain
                    Case 2 : IFD.Strength += ToTrain
                    Case 3 : IFD.Speed += ToTrain
                    Case 4 : IFD.Aggressiveness += ToTrain
                    Case 5 : IFD.Punching += ToTrain
                    Case 6 : IFD.Kicking += ToTrain
                    Case 7 : IFD.Clinching += ToTrain
                    Case 8 : IFD.TakeDowns += ToTrain
                    Case 9 : IFD.GroundPos += ToTrain
                    Case 10 : IFD.GroundStrike += ToTrain
                    Case 11 : IFD.Submissions += ToTrain
                    Case 12 : IFD.KillerInstinct += ToTrain
                    Case 13 : IFD.Intelligence += ToTrain
                    Case 14 : IFD.Toughness += ToTrain
                    Case 15 : IFD.Heart += ToTrain
                    Case 16 : IFD.Sprawl += ToTrain
                End Select
                ' Moves to the next attribute and wraps after Sprawl (16) back to Conditioning
                ' (0).
                IFD.LastTrained += 1
                If IFD.LastTrained > 16 Then IFD.LastTrained = 0
            End If

        End If
    End Sub

    ''' <summary>
    ''' Adds one child node per subfolder of PathToAdd and recurses into each one, so the tree
    ''' mirrors the folder hierarchy. A missing path adds nothing.
    ''' </summary>
    Private Sub BuildEventsNodes(ByRef ParentNode As System.Windows.Forms.TreeNode, ByVal PathToAdd As String)
        If System.IO.Directory.Exists(PathToAdd) Then
            Dim colSD As New Collections.ArrayList
            Dim sdir() As String = System.IO.Directory.GetDirectories(PathToAdd)
            Dim iCnt As Integer
            Dim s As String
            For iCnt = 0 To sdir.GetUpperBound(0)
                s = System.IO.Path.GetFileName(sdir(iCnt))
                colSD.Add(s)
            Next

            ' Folder names are sorted with EventNameSorter at every level before nodes are added,
            ' so sibling order comes from that comparer and not from the file system.
            Dim Sorter As New EventNameSorter
            colSD.Sort(Sorter)

            Dim NodeSub As System.Windows.Forms.TreeNode

            For iCnt = 0 To colSD.Count - 1
                NodeSub = New System.Windows.Forms.TreeNode(CStr(colSD(iCnt)))
                ' The child's own subfolders are filled in before the child is attached to the
                ' parent.
                BuildEventsNodes(NodeSub, System.IO.Path.Combine(PathToAdd, CStr(colSD(iCnt))))
                ParentNode.Nodes.Add(NodeSub)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Creates a random fighter in the selected weight class, at the tier of the selected list row.
    ''' </summary>
    Private Sub cmnuFighterAddNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuFighterAddNew.Click
        '**relies on selected fighter being at top of available groupings in list main
        Dim WtClass As String
        Dim Tier As TierLevel
        Try
            WtClass = CStr(trvFighterMgmt.SelectedNode.Tag)

            '***** HACK to get Tier *****
            With lvMain.SelectedItems(0)
                If .ForeColor.Equals(System.Drawing.Color.Black) Then
                    Tier = TierLevel.Elite
                ElseIf .ForeColor.Equals(System.Drawing.Color.SaddleBrown) Then
                    Tier = TierLevel.Veteran
                ElseIf .ForeColor.Equals(System.Drawing.Color.DarkSlateBlue) Then
                    Tier = TierLevel.Newcomer
                End If
            End With
            If MessageBox.Show("Create new " & Tier.ToString & " fighter in " & WtClass & "?", "New Fighter", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                Cursor = Cursors.WaitCursor
                ' The new fighter is built with auto-training on and random stat caps.
                Dim nls As New NewLeagueSpecs
                nls.AutoTrainDefault = True
                nls.RandomCaps = True
                Dim clnf As New CreateNewLeague(nls)
                clnf.CreateNewFighter(WtClass, Tier)
                MessageBox.Show("Fighter added.")
            End If
            ' The list is refilled even when the user answers No.
            PopulateFightersToListMain(CStr(trvFighterMgmt.SelectedNode.Tag))
        Catch errGeneric As Exception
            MessageBox.Show(errGeneric.Message)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Retires the single selected fighter. The roster file name is the weight class's initials
    ''' plus ".txt", and the fighter is named by the list's second column.
    ''' </summary>
    Private Sub cmnuFighterRetire_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuFighterRetire.Click
        Try
            Cursor = Cursors.WaitCursor
            If lvMain.SelectedItems.Count = 1 Then
                If MessageBox.Show("Retire fighter: " & lvMain.SelectedItems(0).SubItems(1).Text & " ?", "Retire Fighter", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    RetireFighter(GetWtClassInitialsFromName(trvFighterMgmt.SelectedNode.Text) & ".txt", lvMain.SelectedItems(0).SubItems(1).Text)
                    PopulateFightersToListMain(CStr(trvFighterMgmt.SelectedNode.Tag))
                End If
            End If
        Catch errGeneric As Exception
            MessageBox.Show(errGeneric.Message)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Makes the selected available league the live one by swapping directories. The live FIGHTER
    ''' and DATA folders are moved into the current league's ".league" folder, then the chosen
    ''' league's folders are moved into the live paths.
    ''' </summary>
    Private Sub cmnuLeaguesActivate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuLeaguesActivate.Click
        Try
            Dim ni As New LeagueInfo
            Dim NewName As String = trvLeagues.SelectedNode.Text
            ' Without a league.info, the live data has no name to file it under, so one is created
            ' first. It is named Default only when the Active node's child is Default.
            If Not System.IO.File.Exists(gAppSettings.DataDirPath & "league.info") Then
                'Then check the active node {should be "Default"} and 
                '  if default, populate league node info, else create dummy data
                If trvLeagues.Nodes(0).FirstNode.Text.ToLower = "default" Then
                    ni.Name = "Default"
                    ni.Description = "NHBSim default league"
                Else
                    ni.Name = "unknown"
                    ni.Description = "unknown"
                End If
                SaveLeagueInfo(ni, gAppSettings.DataDirPath & "league.info")
            Else
                ni = LoadLeagueInfo(gAppSettings.DataDirPath & "league.info")
            End If
            Dim OldName As String = ni.Name

            Dim PathOld As String = gAppSettings.LeaguesDirPath & OldName & ".league"
            If Not System.IO.Directory.Exists(PathOld) Then
                System.IO.Directory.CreateDirectory(PathOld)
            End If
            ' The live folders must be vacated before the new league's folders can take their
            ' place. Directory.Move fails if the target already exists, so the old league folder
            ' must not already contain FIGHTER or DATA.
            System.IO.Directory.Move(gAppSettings.FighterDirPath, PathOld & "\FIGHTER")
            System.IO.Directory.Move(gAppSettings.DataDirPath, PathOld & "\DATA")

            PathOld = gAppSettings.LeaguesDirPath & NewName & ".league"
            System.IO.Directory.Move(PathOld & "\FIGHTER", gAppSettings.FighterDirPath)
            System.IO.Directory.Move(PathOld & "\DATA", gAppSettings.DataDirPath)

            ' Both trees are rebuilt from disk, so the newly live league appears under Active and
            ' the previous one under Available.
            PopulateLeaguesTreeview()
            PopulateFighterMgmtTreeview()

        Catch errGeneric As Exception
            MessageBox.Show(errGeneric.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Enables Activate for any league under Available, and Delete for those leagues other than
    ''' Default. The Available root itself and everything under Active get neither.
    ''' </summary>
    Private Sub cmnuLeagues_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuLeagues.Popup
        Try
            cmnuLeaguesActivate.Enabled = False
            cmnuLeaguesDelete.Enabled = False
            Dim tn As System.Windows.Forms.TreeNode = trvLeagues.SelectedNode
            If tn IsNot Nothing Then
                If GetRootNodeText(tn.FullPath).ToLower.Equals("available") _
                  AndAlso Not tn.Text.ToLower.Equals("available") Then
                    If Not tn.Text.ToLower.Equals("default") Then
                        cmnuLeaguesDelete.Enabled = True
                    End If
                    cmnuLeaguesActivate.Enabled = True
                End If
            End If
        Catch errGeneric As Exception
            MessageBox.Show(errGeneric.Message)
        End Try
    End Sub

    Private Sub cmnuLeaguesDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuLeaguesDelete.Click
        Try
            DeleteItem()
        Catch errGeneric As Exception
            MessageBox.Show(errGeneric.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Settings are saved on every close, including any SimRootPath that was filled in at load.
    ''' </summary>
    Private Sub frmLeagueManager_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        gAppSettings.Save()
    End Sub

    ''' <summary>
    ''' Order matters here: options load first, then settings, then SimRootPath falls back to the
    ''' executable's folder when empty, and the leagues directory is created before
    ''' PopulateLeaguesTreeview lists it. Directory.GetDirectories throws on a missing folder.
    ''' </summary>
    Private Sub frmLeagueManager_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'global instantiation done, retrieve prefs
        If System.IO.File.Exists(gstrEXEPath & "options.config") Then
            gUFCOptions.Load()
        End If

        'Retrieve application settings
        gAppSettings = AppSettings.Load()
        If gAppSettings.SimRootPath.Length = 0 Then
            gAppSettings.SimRootPath = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)
        End If
        If Not System.IO.Directory.Exists(gAppSettings.LeaguesDirPath) Then
            System.IO.Directory.CreateDirectory(gAppSettings.LeaguesDirPath)
        End If

        ' populate treeview with leagues here for now
        PopulateLeaguesTreeview()
        PopulateFighterMgmtTreeview()

        trvLeagues.Focus()
    End Sub

    ''' <summary>
    ''' The row Tag is the fighter's data file name, set by PopulateFightersToListMain. Event
    ''' matchup rows leave Tag empty, so double-clicking them does nothing.
    ''' </summary>
    Private Sub lvMain_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvMain.DoubleClick
        If lvMain.SelectedItems(0).Tag IsNot Nothing Then
            ViewFighter(CStr(lvMain.SelectedItems(0).Tag))
        End If
    End Sub

    ''' <summary>
    ''' The tree or list that last had the focus. Under Mono a click on the toolbar takes the focus,
    ''' so the toolbar hands it back before New and Delete read ActiveControl.
    ''' </summary>
    Private mctlLastFocused As Control

    ''' <summary>
    ''' Shared Enter handler for the three focus targets, so mctlLastFocused always names the one
    ''' entered most recently.
    ''' </summary>
    Private Sub me_FocusTargets_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles trvLeagues.Enter, trvFighterMgmt.Enter, lvMain.Enter
        mctlLastFocused = CType(sender, Control)
    End Sub

    ''' <summary>
    ''' Dispatches toolbar buttons by index. Each Case compares the clicked button's index with a
    ''' known button's index, so toolbar order can change without editing this code.
    ''' </summary>
    Private Sub tbTool_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbTool.ButtonClick
        Dim f As frmTeams
        Dim fmainOptions As frmOptions

        Try
            ' Focus is restored before NewItem and DeleteItem run, because both choose their
            ' action by testing ActiveControl.
            If Me.ActiveControl Is tbTool Then Me.ActiveControl = mctlLastFocused
            Cursor = Cursors.WaitCursor
            Select Case tbTool.Buttons.IndexOf(e.Button)
                Case tbTool.Buttons.IndexOf(tbbNew)
                    NewItem()
                Case tbTool.Buttons.IndexOf(tbbDelete)
                    DeleteItem()
                Case tbTool.Buttons.IndexOf(tbbViewEvent)
                    LaunchEventViewer()
                Case tbTool.Buttons.IndexOf(tbbQuarterlyMaintenance)
                    If MessageBox.Show("Auto train and perform quarterly maintenance?", "", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                        PerformQuarterlyMaintenance()
                    End If
                Case tbTool.Buttons.IndexOf(tbbTrain)
                    TrainFighter()
                Case tbTool.Buttons.IndexOf(tbbTeams)
                    f = New frmTeams
                    f.StartPosition = FormStartPosition.CenterScreen
                    f.Show()
                Case tbTool.Buttons.IndexOf(tbbAvgs)
                    GetAvgs()
                Case tbTool.Buttons.IndexOf(tbbOptions)
                    fmainOptions = New frmOptions
                    fmainOptions.ShowDialog()
                    fmainOptions = Nothing
            End Select
        Catch errGeneric As Exception
            MessageBox.Show(errGeneric.Message)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Refills the list for the chosen management node. The list and context menu are reset first,
    ''' and content appears only when the live league is selected and is not Default.
    ''' </summary>
    Private Sub trvFighterMgmt_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvFighterMgmt.AfterSelect
        Try
            Cursor = Cursors.WaitCursor
            Dim tn As TreeNode = trvFighterMgmt.SelectedNode
            lvMain.Items.Clear()
            Dim RootName As String = GetRootNodeText(tn.FullPath)
            tbbViewEvent.Enabled = False
            lvMain.ContextMenu = Nothing

            ' Equals("Active") is case-sensitive, while the Default test lower-cases the text
            ' first.
            If GetRootNodeText(trvLeagues.SelectedNode.FullPath).Equals("Active") AndAlso Not trvLeagues.SelectedNode.Text.ToLower.Equals("default") Then
                Select Case RootName.ToLower
                    Case "fighters"
                        If tn.Tag IsNot Nothing Then
                            lvMain.ContextMenu = cmnuFighters
                            ' Weight-class nodes carry their roster file in Tag; the Fighters root
                            ' has no Tag, so selecting it lists nothing.
                            PopulateFightersToListMain(CStr(tn.Tag))
                            lblTopBanner.Text = tn.Text
                        End If
                    Case "events"
                        ' Event folders are passed by their full tree path, which
                        ' PopulateEventMatchupsToListMain appends to the data directory.
                        PopulateEventMatchupsToListMain(tn.FullPath)
                End Select
            End If

        Catch errGeneric As Exception
            MessageBox.Show(errGeneric.Message)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' When a different league node is about to be selected, the banner, list and management
    ''' selection are cleared, so nothing from the previous league stays on screen.
    ''' </summary>
    Private Sub trvLeagues_BeforeSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles trvLeagues.BeforeSelect
        Try
            If Not e.Node Is trvLeagues.SelectedNode Then
                lblTopBanner.Text = ""
                lvMain.Items.Clear()
                trvFighterMgmt.SelectedNode = Nothing
                ' Root nodes have no separator in FullPath, so only league nodes (index above -1)
                ' put their Tag text in the banner. Only the live league is drawn in
                ' active-caption colours.
                Dim i As Integer = e.Node.FullPath.IndexOf("\")
                If i > -1 Then
                    lblTopBanner.Text = e.Node.Tag.ToString
                    If GetRootNodeText(e.Node.FullPath).Equals("Active") Then
                        lblTopBanner.BackColor = SystemColors.ActiveCaption
                        lblTopBanner.ForeColor = SystemColors.ActiveCaptionText
                    Else
                        lblTopBanner.BackColor = SystemColors.InactiveCaption
                        lblTopBanner.ForeColor = SystemColors.InactiveCaptionText
                    End If
                Else
                    lblTopBanner.BackColor = SystemColors.InactiveCaption
                    lblTopBanner.ForeColor = SystemColors.InactiveCaptionText
                End If
            End If
        Catch errGeneric As Exception
            MessageBox.Show(errGeneric.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Shared handler for the three ranking options. It flips the clicked item, then enforces that
    ''' tier ranking is off whenever sort by rank is off. For example, clicking Rank by Tier while
    ''' sorting is off checks it and unchecks it again at once.
    ''' </summary>
    Private Sub me_cmnuMainRank_Click(ByVal sender As Object, _
               ByVal e As System.EventArgs) Handles cmnuMainRankTier.Click, _
               cmnuMainSortByRank.Click, cmnuMainRankColor.Click
        Dim mni As System.Windows.Forms.MenuItem = CType(sender, Windows.Forms.MenuItem)
        mni.Checked = Not mni.Checked

        If Not cmnuMainSortByRank.Checked Then
            PrepLVMain(0)
            cmnuMainRankTier.Checked = False
        Else
            PrepLVMain(1)
        End If
        ' A listed weight class is refilled at once in the new order.
        If lvMain.ContextMenu Is cmnuFighters AndAlso trvFighterMgmt.SelectedNode IsNot Nothing Then PopulateFightersToListMain(CStr(trvFighterMgmt.SelectedNode.Tag))
    End Sub

    ''' <summary>
    ''' Bound to both trees' MouseDown.
    ''' </summary>
    Private Sub me_treeview_MouseDown(ByVal sender As Object, _
         ByVal e As System.Windows.Forms.MouseEventArgs) Handles trvLeagues.MouseDown, trvFighterMgmt.MouseDown
        ' Mighty useful code item here:
        ' point the treeview's selection to the item selected with
        ' the right mouse button.  This is critical if you follow
        ' the code with a pop up menu object.
        Try
            Dim t As System.Windows.Forms.TreeView = CType(sender, System.Windows.Forms.TreeView)
            ' The hit test uses the current screen mouse position converted to client coordinates,
            ' not the event's own coordinates.
            Dim tn As System.Windows.Forms.TreeNode = t.GetNodeAt(t.PointToClient(System.Windows.Forms.Control.MousePosition))
            If Not tn Is Nothing Then
                If e.Button = MouseButtons.Right Then
                    t.SelectedNode = tn
                End If
            End If
        Catch errGeneric As Exception
            MessageBox.Show(errGeneric.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Context-sensitive delete. On the Leagues tree it removes a stored league folder and all its
    ''' contents; on the list it retires the selected fighter. Any other active control does
    ''' nothing.
    ''' </summary>
    Private Sub DeleteItem()
        Select Case True
            Case Me.ActiveControl Is trvLeagues
                If GetRootNodeText(trvLeagues.SelectedNode.FullPath).ToLower.Equals("available") Then
                    ' The Parent check excludes the Available root, and Default is never
                    ' deletable. The No button is the default answer.
                    If trvLeagues.SelectedNode.Parent IsNot Nothing Then
                        If Not trvLeagues.SelectedNode.Text.ToLower.Equals("default") Then
                            If MessageBox.Show("Are you sure you want to permanently delete league [" & trvLeagues.SelectedNode.Text & "]?", _
                              "Delete League", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                                System.IO.Directory.Delete(gAppSettings.LeaguesDirPath & trvLeagues.SelectedNode.Text & ".league", True)
                                PopulateLeaguesTreeview()
                            End If
                        End If
                    End If
                End If
            Case Me.ActiveControl Is lvMain
                If GetRootNodeText(trvFighterMgmt.SelectedNode.FullPath).ToLower.Equals("fighters") Then
                    If lvMain.SelectedItems.Count = 1 Then
                        If MessageBox.Show("Retire fighter: " & lvMain.SelectedItems(0).SubItems(1).Text & " ?", "Retire Fighter", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                            RetireFighter(GetWtClassInitialsFromName(trvFighterMgmt.SelectedNode.Text) & ".txt", lvMain.SelectedItems(0).SubItems(1).Text)
                            PopulateFightersToListMain(CStr(trvFighterMgmt.SelectedNode.Tag))
                        End If
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Reads RECORDS.txt whole and returns the text before the first "&amp;" of each piece produced
    ''' by splitting on the ANAME$= marker. These names are matched against fighter names for the
    ''' record bonus.
    ''' </summary>
    Private Function GetRecordHolders() As Collections.ArrayList
        ' parse recordholder file and create array of record holding names
        Dim g As New Collections.ArrayList
        Dim sr As New System.IO.StreamReader(gAppSettings.DataDirPath & "RECORDS.txt")
        Dim s As String = sr.ReadToEnd
        sr.Close()
        ' Swapping the multi-character marker for the single gcCaret character lets the split on
        ' one character separate the entries.
        s = s.Replace("ANAME$=", gcCaret)
        Dim data() As String = s.Split(gcCaret)
        Dim i As Integer
        Dim sname As String
        For i = 0 To data.GetUpperBound(0)
            sname = data(i).Substring(0, data(i).IndexOf("&"))
            g.Add(sname)
        Next

        Return g
    End Function

    ''' <summary>
    ''' Returns the part of a tree path before the first backslash. For example,
    ''' "Fighters\Heavyweight" gives "Fighters", and "Active" is returned unchanged.
    ''' </summary>
    Private Function GetRootNodeText(ByVal Source As String) As String
        Dim i As Integer = Source.IndexOf("\")
        If i > -1 Then
            Return Source.Substring(0, i)
        Else : Return Source
        End If
    End Function

    ''' <summary>
    ''' Shows every .frf fight file in the selected event folder in the viewer, then marks the event
    ''' as viewed once the modal viewer closes.
    ''' </summary>
    Private Sub LaunchEventViewer()
        ' create viewer form instance, preload array of .frf filepaths, show
        'to preload array, pass directory listing of .
        Dim fview As New frmViewer
        Dim dirPath As String = gAppSettings.DataDirPath & trvFighterMgmt.SelectedNode.FullPath
        Dim frflist() As String = System.IO.Directory.GetFiles(dirPath, "*.frf")
        fview.PreloadForm(frflist)
        fview.ShowDialog(Me)

        Dim ei As EventInfo = EventInfo.Load(dirPath & "\event.info")
        ' Setting Viewed is what later makes PopulateEventMatchupsToListMain show the Results
        ' column instead of hiding it at zero width.
        ei.Viewed = True
        ei.Save()
    End Sub

    ''' <summary>
    ''' Opens the editor that suits the focused control: a league creation dialog for the Leagues
    ''' tree, or an event or new-fighter form depending on the management branch.
    ''' </summary>
    Private Sub NewItem()
        ' context-sensitive 'new'
        Select Case True
            Case Me.ActiveControl Is trvLeagues
                Dim f As New frmLeagueEdit(frmLeagueEdit.FormType.Create)
                f.ShowDialog(Me)
                ' The dialog is modal, so the tree is rebuilt only after it closes, picking up any
                ' league it saved.
                PopulateLeaguesTreeview()
            Case Me.ActiveControl Is trvFighterMgmt
                Dim strRoot As String = GetRootNodeText(trvFighterMgmt.SelectedNode.FullPath).ToLower
                Select Case strRoot
                    Case "events"
                        'create new event form, else create new fighter edit form
                        Dim frme As New frmEvent

                        frme.mstrEventName = trvFighterMgmt.SelectedNode.Text
                        frme.StartPosition = FormStartPosition.CenterScreen
                        frme.Owner = Me
                        ' The event form is modeless and owned by this window, so it is not waited
                        ' for.
                        frme.Show()

                    Case "fighters"
                        Dim f As New frmFighter(LoadLeagueInfo(gAppSettings.DataDirPath & "league.info"))
                        f.mFormMode = frmFighter.FormMode.Creating
                        f.ShowDialog(Me)
                End Select
        End Select

    End Sub

    ''' <summary>
    ''' Processes every .ifd file in the fighter directory: aging once every four quarters,
    ''' auto-training, belt and record bonuses, and saving both the IFD and raw text files. It then
    ''' advances the quarter counter, refreshes the Active node's Tag and writes any recommended
    ''' retirees.
    ''' </summary>
    Private Sub PerformQuarterlyMaintenance()
        ' iterate through each IFD, perform:
        '  auto-train if specified and convert cash to stat points
        '  retirement detection; rule of thumb: fighters over 30 lose minor 
        '    attributes by .1, after 35 lose major attributes by 1
        '    change sim data and IFD data to reflect these, save both

        Dim ldrs As Collections.ArrayList
        Dim lifd() As String = System.IO.Directory.GetFiles(gAppSettings.FighterDirPath, "*.ifd")
        Dim li As LeagueInfo = LoadLeagueInfo(gAppSettings.DataDirPath & "league.info")
        Dim simData() As String
        Dim ifd As IntegratedFighterData
        ldrs = GetRecordHolders()

        Dim updateAge As Boolean = False
        '** determine if updateage is true
        Dim i As Integer
        ' Aging happens when TotalQuarters is a multiple of 4. The counter is incremented only
        ' after the loop, so quarters 0, 4 and 8 age fighters, while quarter 5 does not.
        Math.DivRem(li.TotalQuarters, 4, i)
        If i = 0 Then updateAge = True

        Dim fifd As String
        For Each fifd In lifd
            ifd = LoadIntegratedFighterData(fifd)
            simData = LoadRawFighterDataFromSimFile(ifd.FighterDataFile)

            If updateAge Then
                ' Aging runs before training, so training costs are based on stats already reduced
                ' for age.
                AgeFighter(ifd, simData)
            End If
            If ifd.AutoTrain Then
                AutoTrain(ifd, simData)
            End If
            ' Title holders get the belt bonus scaled by tier: 25% for Newcomer, 50% for Veteran,
            ' full for any other tier. For example, a bonus of 1000 pays a Veteran 500. CInt
            ' rounds the scaled value.
            If ifd.Title.Length > 0 Then
                Dim tb As Integer = li.Financial.BeltBonus
                Select Case GetTierFromStatTotal(ifd.StatTotal, li)
                    Case TierLevel.Newcomer : tb = CInt(tb * 0.25)
                    Case TierLevel.Veteran : tb = CInt(tb * 0.5)
                End Select
                ifd.CurrentCash += tb
                ifd.CareerEarnings += tb
            End If

            ' Any fighter whose name appears in RECORDS.txt gets the flat record bonus on top,
            ' added to both current cash and career earnings.
            If ldrs.Contains(ifd.Name) Then
                ifd.CurrentCash += li.Financial.RecordBonus
                ifd.CareerEarnings += li.Financial.RecordBonus
            End If
            ' The IFD is saved under a path rebuilt from FighterDataFile, not under fifd, the path
            ' it was loaded from.
            SaveIntegratedFighterData(ifd, gAppSettings.FighterDirPath & ifd.FighterDataFile & ".ifd")

            ' resave rawfighterdata
            Dim s As String = String.Join("........", simData)
            Dim sw As New System.IO.StreamWriter(gAppSettings.FighterDirPath & ifd.FighterDataFile & ".txt", False)
            sw.Write(s)
            sw.Flush()
            sw.Close()

        Next fifd
        li.TotalQuarters += 1
        SaveLeagueInfo(li, gAppSettings.DataDirPath & "league.info")
        mliActive = li
        Dim tnn As TreeNode = trvLeagues.Nodes(0).FirstNode
        ' Updates the Active node's Tag in place so its banner text shows the new league age
        ' without rebuilding the tree.
        tnn.Tag = mliActive.Description & " " & mliActive.LeagueAge

        ' verify if there are recommended retirees
        Dim Recs As String = RecommendRetirement()
        ' The recommendations file is named with the league age, so each quarter's list goes to
        ' its own file.
        If Recs.Length > 0 Then
            Dim sw As New System.IO.StreamWriter(gAppSettings.DataDirPath & li.LeagueAge & "_RecRet.txt", False)
            sw.Write(Recs)
            sw.Flush()
            sw.Close()
            MessageBox.Show("Retirements recommended.")
        End If
        MessageBox.Show("Quarterly Maintenance complete.")
    End Sub

    ''' <summary>
    ''' Lists an event's matchups from the .frf files in its folder. Does nothing if the folder has
    ''' no event.info.
    ''' </summary>
    Private Sub PopulateEventMatchupsToListMain(ByVal NodePath As String)
        Dim basePath As String = gAppSettings.DataDirPath & NodePath & "\"
        If Not System.IO.File.Exists(basePath & "event.info") Then Exit Sub
        Dim ei As EventInfo = EventInfo.Load(basePath & "event.info")
        lblTopBanner.Text = ei.EventName & " " & ei.EventNumber & " " & ei.EventTitle & " " & ei.EventDate

        tbbViewEvent.Enabled = True

        lvMain.Columns(0).Text = ""
        lvMain.Columns(1).Text = "Matchups"
        lvMain.Columns(2).Text = "Results"
        ' Results stay hidden at zero width until the event has been viewed in the event viewer.
        If ei.Viewed Then
            lvMain.Columns(2).Width = 200
        Else
            lvMain.Columns(2).Width = 0
        End If
        lvMain.Items.Clear()
        Dim files() As String = System.IO.Directory.GetFiles(basePath, "*.frf")
        Dim intLast As Integer = files.GetUpperBound(0)

        'load files here, pass to FinalResults, use respective Summary sections
        Dim f As String
        Dim key As String
        Dim fi As Globals.FinalResults
        Dim lvi As ListViewItem
        For i As Integer = 0 To intLast
            f = files(i)
            ' Key is the bare file name without folder or extension. It goes back into the fourth
            ' column with ".frf" restored.
            key = f.Substring(f.LastIndexOf("\") + 1).Replace(".frf", "")
            fi = FinalResults.Load(f)
            lvi = New ListViewItem
            With lvi
                .Text = i.ToString
                ' A bout whose result text mentions the title gets image 25, the same image used
                ' for title holders in the fighter list.
                If fi.ResultsText.ToLower.IndexOf("the title!!!!") > -1 Then
                    lvi.ImageIndex = 25
                End If
                .SubItems.Add(fi.Fighter1.Name & " vs. " & fi.Fighter2.Name)
                .SubItems.Add(fi.Summary.Winner & " by " & fi.Summary.FightFinishType.ToString)
                .SubItems.Add(key & ".frf")
            End With
            lvMain.Items.Add(lvi)
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds the Events branch of the management tree from the folders under the events
    ''' directory.
    ''' </summary>
    Public Sub PopulateEventsToTreeView()

        Dim nEvent As System.Windows.Forms.TreeNode
        Dim iNode As Integer
        For iNode = 0 To trvFighterMgmt.Nodes.Count
            nEvent = trvFighterMgmt.Nodes.Item(iNode)
            If nEvent.Text.Equals("Events") Then Exit For
        Next
        nEvent.Nodes.Clear()

        BuildEventsNodes(nEvent, gAppSettings.EventsDirPath)
        nEvent.Expand()
    End Sub

    ''' <summary>
    ''' Resets both branches and rebuilds them. The five weight-class names are paired by index with
    ''' gastrWtClassFiles, so the order of the two must match. Each class node's Tag holds its
    ''' roster file.
    ''' </summary>
    Private Sub PopulateFighterMgmtTreeview()
        Dim nChild As TreeNode
        Dim i As Integer

        trvFighterMgmt.Nodes(0).Nodes.Clear()
        trvFighterMgmt.Nodes(1).Nodes.Clear()
        Dim GrpNames() As String = {"Heavyweight", "Light Heavyweight", _
                "Middleweight", "Welterweight", "Lightweight"}
        For i = 0 To 4
            nChild = New TreeNode(GrpNames(i))
            nChild.Tag = gastrWtClassFiles(i)
            trvFighterMgmt.Nodes(0).Nodes.Add(nChild)
        Next i
        trvFighterMgmt.Nodes(0).Expand()
        PopulateEventsToTreeView()
    End Sub

    ''' <summary>
    ''' Rebuilds the Leagues tree. Active has one child for the live data; Available has one child
    ''' per ".league" folder that holds DATA\league.info, and folders without it are skipped.
    ''' </summary>
    Private Sub PopulateLeaguesTreeview()
        trvLeagues.Nodes.Clear()

        If System.IO.File.Exists(gAppSettings.DataDirPath & "league.info") Then
            mliActive = LoadLeagueInfo(gAppSettings.DataDirPath & "league.info")
        Else
            ' With no league.info, the Name and Description of the existing mliActive are
            ' overwritten, and LeagueAge keeps whatever it held.
            mliActive.Name = "Default"
            mliActive.Description = "Default NHBSim fighter data"
        End If

        Dim nRoot As New TreeNode("Active")
        Dim nChild As New TreeNode(mliActive.Name)
        nChild.Tag = mliActive.Description & " " & mliActive.LeagueAge
        nRoot.Nodes.Add(nChild)

        Dim lLeagues() As String = System.IO.Directory.GetDirectories(gAppSettings.LeaguesDirPath, "*.league")

        trvLeagues.Nodes.Add(nRoot)
        nRoot = New TreeNode("Available")

        Dim i As Integer
        Dim h As TreeNode
        Dim li As LeagueInfo
        For i = 0 To lLeagues.GetUpperBound(0)
            If System.IO.File.Exists(lLeagues(i) & "\DATA\league.info") Then
                li = LoadLeagueInfo(lLeagues(i) & "\DATA\league.info")
                h = New TreeNode(li.Name)
                h.Tag = li.Description & " " & li.LeagueAge
                nRoot.Nodes.Add(h)
            End If
        Next i
        trvLeagues.Nodes.Add(nRoot)
        trvLeagues.Nodes(0).Expand()
        trvLeagues.Nodes(1).Expand()
        ' Selecting the live league raises BeforeSelect, which sets the banner text and active
        ' colours.
        trvLeagues.SelectedNode = nChild
    End Sub

    ''' <summary>
    ''' Fills the list from a roster file in the order GetSortedFighterList returns, using the two
    ''' ranking options. Rows are numbered from 001 and carry the fighter's data file in Tag.
    ''' </summary>
    Private Sub PopulateFightersToListMain(ByVal SourceFile As String)
        lvMain.Items.Clear()
        If Not cmnuMainSortByRank.Checked Then
            PrepLVMain(0)
        Else
            PrepLVMain(1)
        End If

        Dim leaders As Collections.ArrayList = GetSortedFighterList(SourceFile, cmnuMainSortByRank.Checked, cmnuMainRankTier.Checked)
        'non-disambiguated listing
        'LoadListMain now sorted contianer of fighter IFDs
        Dim i As Integer
        Dim lim As Integer = leaders.Count - 1
        Dim IFD As IntegratedFighterData
        Dim lvi As ListViewItem
        Dim li As LeagueInfo = LoadLeagueInfo(gAppSettings.DataDirPath & "league.info")

        For i = 0 To lim
            IFD = CType(leaders(i), IntegratedFighterData)
            lvi = New ListViewItem((i + 1).ToString("000"))
            lvi.SubItems.Add(IFD.Name)
            lvi.SubItems.Add(IFD.Record)
            lvi.Tag = IFD.FighterDataFile

            ' These three colours are read back by cmnuFighterAddNew_Click to decide a new
            ' fighter's tier.
            If cmnuMainRankColor.Checked Then
                Select Case GetTierFromStatTotal(IFD.StatTotal, li)
                    Case TierLevel.Elite
                        lvi.ForeColor = System.Drawing.Color.Black
                    Case TierLevel.Veteran
                        lvi.ForeColor = System.Drawing.Color.SaddleBrown
                    Case TierLevel.Newcomer
                        lvi.ForeColor = System.Drawing.Color.DarkSlateBlue
                End Select
            End If

            If IFD.Title.Length > 0 Then
                lvi.ImageIndex = 25
            End If
            ' PC fighters get a light-gray background.
            If IFD.PC Then
                lvi.BackColor = System.Drawing.Color.LightGray
            End If
            lvMain.Items.Add(lvi)
        Next i
    End Sub

    Private Sub PrepLVMain(ByVal Value As Integer)
        ' Value 0 sets unranked headers and 1 ranked headers; any other value only gets the resets
        ' below.
        Select Case Value
            Case 0
                lvMain.Columns(0).Text = ""
                lvMain.Columns(2).Text = "Record"
            Case 1
                lvMain.Columns(0).Text = "Rank"
                lvMain.Columns(2).Text = "Record"
        End Select
        ' Always restores the Fighter header and the Results/Record column width, undoing what an
        ' event's matchups may have set.
        lvMain.Columns(1).Text = "Fighter"
        lvMain.Columns(2).Width = 200
    End Sub

    ''' <summary>
    ''' Opens the fighter form in training mode for the first selected row. Requires the management
    ''' selection to be under "Fighters" with exact case and the row to carry a data file Tag.
    ''' </summary>
    Private Sub TrainFighter()
        If lvMain.SelectedItems.Count > 0 Then
            If GetRootNodeText(trvFighterMgmt.SelectedNode.FullPath).Equals("Fighters") Then
                If lvMain.SelectedItems(0).Tag IsNot Nothing Then
                    Dim IFD As IntegratedFighterData
                    Dim IFDDataFile As String = CStr(lvMain.SelectedItems(0).Tag)
                    IFD = LoadIntegratedFighterData(gAppSettings.FighterDirPath & IFDDataFile & ".ifd")
                    Dim f As New frmFighter(LoadLeagueInfo(gAppSettings.DataDirPath & "league.info"))
                    f.mifdLoad = IFD
                    f.mFormMode = frmFighter.FormMode.Training
                    f.ShowDialog(Me)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads the fighter's .ifd by the file name from the row Tag and shows it read-only in viewing
    ''' mode, passing the live league info.
    ''' </summary>
    Private Sub ViewFighter(ByVal IFDDataFile As String)
        Dim IFD As IntegratedFighterData = LoadIntegratedFighterData(gAppSettings.FighterDirPath & IFDDataFile & ".ifd")
        Dim f As New frmFighter(LoadLeagueInfo(gAppSettings.DataDirPath & "league.info"))
        f.mifdLoad = IFD
        f.mFormMode = frmFighter.FormMode.Viewing
        f.ShowDialog(Me)
    End Sub

End Class
