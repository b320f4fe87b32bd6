''' <summary>
''' Drives the fighter, league-manager and team forms inside a TestRoot scope, and checks both what
''' the forms show and what they write to disk. Most tests first activate a newly generated league.
''' FighterForm opens a frmFighter in a chosen mode with a preloaded fighter record, reading league
''' settings from disk through LeagueInfoNow. DialogAnswers scopes answer any dialogs, and
''' CallPrivate runs private handlers that no control can trigger here. After a form closes, the
''' tests reread the .txt sim file, the .ifd file and the class file to prove that each write
''' reached disk.
''' </summary>
Public Class FighterTests
    Private Shared Function LeagueInfoNow() As LeagueInfo
        ' Rereads league.info from the live data folder on every call, so tier checks use whatever
        ' the activated league saved.
        Return LoadLeagueInfo(gAppSettings.DataDirPath & "league.info")
    End Function

    ''' <summary>
    ''' Also used by LeagueTests to open the creation form in a bare league. Mode and the record are
    ''' assigned before Show so they are in place when the form first appears; IFD is Nothing in
    ''' Creating mode.
    ''' </summary>
    Friend Shared Function FighterForm(ByVal Mode As frmFighter.FormMode, ByVal IFD As IntegratedFighterData) As frmFighter
        Dim f As New frmFighter(LeagueInfoNow())
        f.mFormMode = Mode
        f.mifdLoad = IFD
        f.Show()
        Return f
    End Function

    ''' <summary>
    ''' Rows 0, 25 and 74 fall in the first, second and third blocks of 25, so one row of each
    ''' tier's colour is checked.
    ''' </summary>
    <Fact>
    Public Sub ClassListIsRankedAndColouredByTierWithElitesFirst()
        Using tr As New TestRoot(True)
            tr.ActivateNewLeague(TestRoot.DefaultSpecs("List"))
            Using f As New frmLeagueManager
                f.Show()
                ' The test later compares this node's list with MWS.txt.
                f.trvFighterMgmt.SelectedNode = f.trvFighterMgmt.Nodes(0).Nodes(2)
                Assert.Equal(75, f.lvMain.Items.Count)
                Assert.Equal("001", f.lvMain.Items(0).Text)
                Assert.Equal(Color.Black, f.lvMain.Items(0).ForeColor)
                Assert.Equal(Color.SaddleBrown, f.lvMain.Items(25).ForeColor)
                Assert.Equal(Color.DarkSlateBlue, f.lvMain.Items(74).ForeColor)
                Assert.Same(f.cmnuFighters, f.lvMain.ContextMenu)
                ' After ranking, each row's Tag is the fighter's data file name without extension,
                ' so adding .txt lets the shown order be compared with the entry order that
                ' ParseClassFileForFighterData reads from the class file.
                f.cmnuMainSortByRank.PerformClick()
                Dim astrShown(74) As String
                For i As Integer = 0 To 74
                    astrShown(i) = CStr(f.lvMain.Items(i).Tag) & ".txt"
                Next
                Assert.Equal(ParseClassFileForFighterData(gAppSettings.FighterDirPath & "MWS.txt").ToArray(), astrShown)
                ' The grouped list must still hold all 75 fighters, and its first entry must be
                ' elite, matching the rows coloured first.
                Dim alGrouped As ArrayList = GetSortedFighterList("MWS.txt", False, True)
                Assert.Equal(75, alGrouped.Count)
                Assert.Equal(TierLevel.Elite, GetTierFromStatTotal(CType(alGrouped(0), IntegratedFighterData).StatTotal, LeagueInfoNow()))
                f.Close()
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub ViewingShowsStatsCareerAndHistoryAndANoteIsWrittenToBothFiles()
        Using tr As New TestRoot(True)
            tr.ActivateNewLeague(TestRoot.DefaultSpecs("View"))
            Dim ifd As IntegratedFighterData = CType(GetFighterListAllUnsorted("WWS.txt")(0), IntegratedFighterData)
            Dim astrRaw() As String = LoadRawFighterDataFromSimFile(ifd.FighterDataFile)
            ' Index 69 of the raw sim data holds the fight history; this seeds one pipe-separated
            ' entry whose last field is a note ending in ___.
            astrRaw(69) = "W|Bob Stone|KO|Opener1|1 : 10 OF ROUND 1|$1000|Year 1 Q1 - ___"
            ' Rejoined with the eight-dot separator the sim files use, so the file on disk agrees
            ' with the in-memory record.
            File.WriteAllText(gAppSettings.FighterDirPath & ifd.FighterDataFile & ".txt", String.Join("........", astrRaw))
            ' The record gets the same history and an exact cash amount, so the form's fields can
            ' be checked against known values.
            ifd.FightHistory = astrRaw(69)
            ifd.CurrentCash = 1234
            Using f As frmFighter = FighterForm(frmFighter.FormMode.Viewing, ifd)
                Assert.Equal(CDec(ifd.Toughness), f.nudToughness.Value)
                Assert.Equal("1234", f.txtCash.Text)
                Assert.Contains("WINS", f.lblTypeHistory.Text)
                Assert.Equal("Bob Stone", f.lvFightHistory.Items(0).SubItems(1).Text)
                ' Viewing mode is read-only, so Save is disabled.
                Assert.False(f.cmdSave.Enabled)

                ' The note handler works on the selected history row; DialogAnswers types the new
                ' note into the prompt that the handler raises.
                f.TabControl1.SelectedTab = f.tabFightHistory
                f.lvFightHistory.Items(0).Selected = True
                Using da As New DialogAnswers(DialogAnswers.Enter("Year 1 Q1 - close call"))
                    CallPrivate(f, "cmnuHistoryAddNote_Click", Nothing, EventArgs.Empty)
                End Using
            End Using
            Dim strEntry As String = "W|Bob Stone|KO|Opener1|1 : 10 OF ROUND 1|$1000|Year 1 Q1 - close call"
            ' The edited note must reach both the raw sim file at index 69 and the .ifd
            ' FightHistory, with the trailing ___ kept.
            Assert.Equal(strEntry & "___", LoadRawFighterDataFromSimFile(ifd.FighterDataFile)(69))
            Assert.Equal(strEntry & "___", LoadIntegratedFighterData(gAppSettings.FighterDirPath & ifd.FighterDataFile & ".ifd").FightHistory)
        End Using
    End Sub

    <Fact>
    Public Sub TrainingWritesStatsAndCashUnlessItCostsMoreThanTheCash()
        Using tr As New TestRoot(True)
            tr.ActivateNewLeague(TestRoot.DefaultSpecs("Train"))
            Dim ifd As IntegratedFighterData = CType(GetFighterListAllUnsorted("LWS.txt")(0), IntegratedFighterData)
            Dim strIfd As String = gAppSettings.FighterDirPath & ifd.FighterDataFile & ".ifd"
            Dim dblHeart As Double = ifd.Heart
            ' intCost is the price of the 0.5 Heart gain bought below; the second argument counts
            ' tenths, as RulesTests shows.
            Dim intCost As Integer = CostToTrain(dblHeart, 5)

            ' One below the price, so the first save must be refused and nothing written.
            ifd.CurrentCash = intCost - 1
            Using f As frmFighter = FighterForm(frmFighter.FormMode.Training, ifd), da As New DialogAnswers()
                ' Focus keeps its raised maximum and coach level across courses, and a course of
                ' several stats keeps the coach level when focus is taken off.
                f.cboTrain.SelectedItem = "Toughness"
                f.chkFocus.Checked = True
                f.cboTrain.SelectedItem = "Heart"
                Assert.True(f.nudCoachLevel.Enabled)
                Assert.Equal(2D, f.nudIm1.Maximum)
                f.cboTrain.SelectedItem = "Boxing"
                f.chkFocus.Checked = False
                Assert.True(f.nudCoachLevel.Enabled)
                ' A non-numeric other cost raises exactly one message; DoEvents handles pending
                ' window messages so the validation runs before the count.
                f.txtOtherCost.Text = "x"
                Application.DoEvents()
                Assert.Equal(1, da.Messages.Count)
                f.cboTrain.SelectedItem = "Heart"
                f.nudIm1.Value = 0.5D
                f.cmdSave.PerformClick()
                Application.DoEvents()
                ' Messages(1) is the second dialog, the refusal raised by Save.
                Assert.Equal("Cost of training exceeds available funds." & Environment.NewLine, da.Messages(1))
            End Using
            ' The .ifd on disk still has the original Heart, which shows that the refused save
            ' wrote nothing.
            Assert.Equal(dblHeart, LoadIntegratedFighterData(strIfd).Heart)

            ' Cash equal to the price is enough, and spending all of it leaves 0.
            ifd.CurrentCash = intCost
            Using f As frmFighter = FighterForm(frmFighter.FormMode.Training, ifd)
                f.cboTrain.SelectedItem = "Heart"
                f.nudIm1.Value = 0.5D
                f.cmdSave.PerformClick()
            End Using
            Dim ifdAfter As IntegratedFighterData = LoadIntegratedFighterData(strIfd)
            ' Compared to five decimal places because the 0.5 is added in floating point; both the
            ' .ifd and the raw sim value must carry it.
            Assert.Equal(dblHeart + 0.5, ifdAfter.Heart, 5)
            Assert.Equal(0, ifdAfter.CurrentCash)
            Assert.Equal(dblHeart + 0.5, CDbl(LoadRawFighterDataFromSimFile(ifd.FighterDataFile)(RawData.Heart)), 5)
        End Using
    End Sub

    <Fact>
    Public Sub KillerInstinctAloneIsACourseThatTrains()
        Using tr As New TestRoot(True)
            tr.ActivateNewLeague(TestRoot.DefaultSpecs("Killer"))
            Dim ifd As IntegratedFighterData = CType(GetFighterListAllUnsorted("LWS.txt")(1), IntegratedFighterData)
            ifd.CurrentCash = 100000
            Using f As frmFighter = FighterForm(frmFighter.FormMode.Training, ifd)
                ' Choosing only Killer Instinct must put it in the first stat label, so it forms a
                ' course by itself.
                f.cboTrain.SelectedIndex = f.cboTrain.FindStringExact("Killer Instinct")
                Assert.Equal("Killer Instinct", f.lblStat1.Text)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub CreatingAFighterWritesItsFilesAndClassEntryButNotWithBlankNames()
        Using tr As New TestRoot(True)
            tr.ActivateNewLeague(TestRoot.DefaultSpecs("Make"))
            ' A name file with two fixed-width entries, so random first names can only be Ann or
            ' Bob; the test expects them in title case.
            File.WriteAllText(gstrEXEPath & "NameFiles\EMN.txt", "ANN" & Space(20) & "BOB")
            Using f As frmFighter = FighterForm(frmFighter.FormMode.Creating, Nothing), da As New DialogAnswers()
                ' A new fighter starts with 31 points to spend, shown in the caption.
                Assert.EndsWith("- 31 points left", f.Text)
                ' Saving with both names empty raises one dialog that lists both errors, each
                ' ending in a newline.
                f.cmdSave.PerformClick()
                Application.DoEvents()
                Assert.Equal("First name cannot be blank." & Environment.NewLine & "Last name cannot be blank." & Environment.NewLine, da.Messages(0))
                For i As Integer = 1 To 3
                    f.cmdRandomFName.PerformClick()
                    Assert.Contains(f.txtFName.Text, New String() {"Ann", "Bob"})
                Next
                f.txtFName.Text = "Zed"
                f.txtLName.Text = "Quill"
                f.cmdSave.PerformClick()
            End Using
            ' Element 0 of the raw file is the fighter= line, and both files are named after the
            ' last name.
            Assert.Equal("fighter=Zed Quill", LoadRawFighterDataFromSimFile("Quill.txt")(0))
            Assert.Equal("Quill", LoadIntegratedFighterData(gAppSettings.FighterDirPath & "Quill.ifd").FighterDataFile)
            ' The test expects the fighter in HWS.txt, with the count raised from 75 to 76 and an
            ' entry of name, ___ and file name added at the end.
            Dim strClass As String = File.ReadAllText(gAppSettings.FighterDirPath & "HWS.txt")
            Assert.StartsWith("hwfighters=76........", strClass)
            Assert.EndsWith("........Zed Quill___Quill.txt", strClass)
        End Using
    End Sub

    <Fact>
    Public Sub AddNewOnAVeteranRowAddsAVeteranRoboCan()
        Using tr As New TestRoot(True)
            tr.ActivateNewLeague(TestRoot.DefaultSpecs("Add"))
            Using f As New frmLeagueManager
                f.Show()
                ' The test reads this node's class file back as LHWS.txt.
                f.trvFighterMgmt.SelectedNode = f.trvFighterMgmt.Nodes(0).Nodes(1)
                ' Row 30 lies in the second block of 25, so the new fighter is expected in the
                ' veteran tier.
                f.lvMain.Items(30).Selected = True
                ' Yes confirms the addition, and OK answers the dialog that follows.
                Using da As New DialogAnswers(DialogAnswers.Press("Yes"), DialogAnswers.Press("OK"))
                    CallPrivate(f, "cmnuFighterAddNew_Click", Nothing, EventArgs.Empty)
                End Using
                f.Close()
            End Using
            Dim alFighters As ArrayList = GetFighterListAllUnsorted("LHWS.txt")
            Assert.Equal(76, alFighters.Count)
            Assert.StartsWith("lhwfighters=76........", File.ReadAllText(gAppSettings.FighterDirPath & "LHWS.txt"))
            Dim ifdNew As IntegratedFighterData = CType(alFighters(75), IntegratedFighterData)
            Assert.Equal(TierLevel.Veteran, GetTierFromStatTotal(ifdNew.StatTotal, LeagueInfoNow()))
            Assert.Equal("fighter=" & ifdNew.Name, LoadRawFighterDataFromSimFile(ifdNew.FighterDataFile)(0))
        End Using
    End Sub

    <Fact>
    Public Sub RetiringMovesBothFilesAndLowersTheCount()
        Using tr As New TestRoot(True)
            tr.ActivateNewLeague(TestRoot.DefaultSpecs("Retire"))
            ' Retires one entry from the middle and the last entry (index 74), so the test covers
            ' removal from inside the class file and from its end.
            Dim ifd As IntegratedFighterData = CType(GetFighterListAllUnsorted("MWS.txt")(10), IntegratedFighterData)
            Dim ifdLast As IntegratedFighterData = CType(GetFighterListAllUnsorted("MWS.txt")(74), IntegratedFighterData)
            Using f As New frmLeagueManager
                f.Show()
                f.trvFighterMgmt.SelectedNode = f.trvFighterMgmt.Nodes(0).Nodes(2)
                For Each ifdRetire As IntegratedFighterData In New IntegratedFighterData() {ifd, ifdLast}
                    ' Only the row whose Tag matches is selected before each delete.
                    For Each lvi As ListViewItem In f.lvMain.Items
                        lvi.Selected = CStr(lvi.Tag) = ifdRetire.FighterDataFile
                    Next
                    f.ActiveControl = f.lvMain
                    Using da As New DialogAnswers(DialogAnswers.Press("Yes"))
                        ' Runs the toolbar handler directly with the delete button, and Yes
                        ' answers the confirmation.
                        CallPrivate(f, "tbTool_ButtonClick", f.tbTool, New ToolBarButtonClickEventArgs(f.tbbDelete))
                    End Using
                Next
                Assert.Equal(73, f.lvMain.Items.Count)
                f.Close()
            End Using
            ' Retiring moves the .txt and .ifd files into the RETIRED subfolder and leaves no live
            ' .ifd.
            Assert.True(File.Exists(gAppSettings.FighterDirPath & "RETIRED\" & ifd.FighterDataFile & ".txt"))
            Assert.True(File.Exists(gAppSettings.FighterDirPath & "RETIRED\" & ifd.FighterDataFile & ".ifd"))
            Assert.False(File.Exists(gAppSettings.FighterDirPath & ifd.FighterDataFile & ".ifd"))
            Dim strClass As String = File.ReadAllText(gAppSettings.FighterDirPath & "MWS.txt")
            ' The count falls from 75 to 73, and neither retired entry's ___file.txt text remains.
            Assert.StartsWith("mwfighters=73........", strClass)
            Assert.DoesNotContain("___" & ifd.FighterDataFile & ".txt", strClass)
            Assert.DoesNotContain("___" & ifdLast.FighterDataFile & ".txt", strClass)
        End Using
    End Sub

    <Fact>
    Public Sub TeamRostersListEachNamedTeamWithItsFighters()
        ' No league is activated, so the teams come from the data already in the TestRoot.
        Using tr As New TestRoot(True), f As New frmTeams
            f.Show()
            Dim astrTeams As New ArrayList
            For Each tn As TreeNode In f.trvTeams.Nodes
                ' Each team is stored as name:fighter count, so one assertion checks order, names
                ' and sizes.
                astrTeams.Add(tn.Text & ":" & tn.Nodes.Count)
            Next
            Assert.Equal(New Object() {"Iron Works:3", "Northside Gym:4", "Team Ronin:3"}, astrTeams.ToArray())
            Assert.Equal("Tom Hale", f.trvTeams.Nodes(0).Nodes(0).Text)
        End Using
    End Sub
End Class
