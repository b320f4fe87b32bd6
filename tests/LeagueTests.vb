''' <summary>
''' Covers creating, activating and deleting leagues through frmLeagueEdit and frmLeagueManager, and
''' the tier arithmetic used to fill a new league with generated fighters. Creation through
''' frmLeagueEdit runs on tCreationThread, so the tests wait for that thread before reading the new
''' league's files. TierCounts reads a class file back and buckets its fighters by
''' GetTierFromStatTotal, which lets tests check that each tier holds its share. Some tests build a
''' league only among the available ones, while others activate it so its files become the live data
''' and fighter folders.
''' </summary>
Public Class LeagueTests
    ''' <summary>
    ''' The tier value indexes three counters directly, so it must be 0, 1 or 2.
    ''' </summary>
    Private Shared Function TierCounts(ByVal ClassFile As String, ByVal li As LeagueInfo) As Integer()
        Dim aintCounts() As Integer = {0, 0, 0}
        For Each ifd As IntegratedFighterData In GetFighterListAllUnsorted(ClassFile)
            aintCounts(GetTierFromStatTotal(ifd.StatTotal, li)) += 1
        Next
        Return aintCounts
    End Function

    <Fact>
    Public Sub CreatedLeagueHoldsSeventyFiveFightersPerClassInTheirTiers()
        Using tr As New TestRoot(True)
            Dim nls As NewLeagueSpecs = TestRoot.DefaultSpecs("Gamma")
            ' With random names off, each name is checked below for a stray fighter= prefix and
            ' against the raw file.
            nls.RandomNames = False
            tr.ActivateNewLeague(nls)
            Dim li As LeagueInfo = LoadLeagueInfo(gAppSettings.DataDirPath & "league.info")
            ' Default specs are expected to give these three tier ceilings and this stat floor.
            Assert.Equal(New Integer() {111, 125, 140, 97}, New Integer() {li.Tier1Cieling, li.Tier2Cieling, li.Tier3Cieling, li.StatFloor})
            For Each strClass As String In gastrWtClassFiles
                ' Every weight class holds 75 fighters split evenly, 25 per tier.
                Assert.Equal(New Integer() {25, 25, 25}, TierCounts(strClass, li))
                Assert.Contains("fighters=75........", File.ReadAllText(gAppSettings.FighterDirPath & strClass))
            Next
            For Each ifd As IntegratedFighterData In GetFighterListAllUnsorted("LWS.txt")
                Assert.DoesNotContain("fighter=", ifd.Name)
                ' Each total lies between the floor of 97 and the top ceiling of 140.
                Assert.True(ifd.StatTotal >= 97 AndAlso ifd.StatTotal <= 140)
                Assert.Equal("fighter=" & ifd.Name, LoadRawFighterDataFromSimFile(ifd.FighterDataFile)(0))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub NewLeagueDialogRefusesBadInputThenBuildsTheLeagueOnItsThread()
        Using tr As New TestRoot(True), f As New frmLeagueEdit(frmLeagueEdit.FormType.Create)
            ' A Taken.league folder is made in advance so the duplicate-name check has something
            ' to find.
            Directory.CreateDirectory(gAppSettings.LeaguesDirPath & "Taken.league")
            f.Show()
            Dim astrMessages As New ArrayList
            ' Each row is name, stat cap, tier-1 share and random cap, and each breaks one rule:
            ' an empty name, the reserved name Default, an existing folder, a cap of 99 below 100,
            ' a tier share of 35 where 34 keeps the total at 100, and a random cap of 44 above 43.
            For Each astrInput() As String In New String()() {
                    New String() {"", "140", "34", "43"}, New String() {"Default", "140", "34", "43"}, New String() {"Taken", "140", "34", "43"},
                    New String() {"Fresh", "99", "34", "1"}, New String() {"Fresh", "140", "35", "43"}, New String() {"Fresh", "140", "34", "44"}}
                f.txtName.Text = astrInput(0)
                f.txtStatsCap.Text = astrInput(1)
                ' Run by hand because setting Text does not move focus.
                CallPrivate(f, "me_Stats_LostFocus", Nothing, EventArgs.Empty)
                f.txtTier1.Text = astrInput(2)
                f.txtRandomCaps.Text = astrInput(3)
                Using da As New DialogAnswers(DialogAnswers.Press("OK"))
                    f.cmdOK.PerformClick()
                    Application.DoEvents()
                    ' Only the first dialog of each attempt is kept, so each row must fail on its
                    ' own rule.
                    astrMessages.Add(da.Messages(0))
                End Using
            Next
            Assert.Equal(New Object() {"Name for new league must be supplied.", "New league name cannot be 'default'.", "A league with this name already exists.",
                                       "Stat Cap must be between 100 and 175.", "Robocan tier distribution must equal 100.", "Randomize Cap value must be between 0 and 43."}, astrMessages.ToArray())

            ' Once the last bad value is fixed, the final row's Fresh inputs pass every check and
            ' the build starts.
            f.txtRandomCaps.Text = "43"
            f.cmdOK.PerformClick()
            WaitForThread(f, "tCreationThread")
            Assert.False(f.cmdOK.Enabled)
            ' The new league is written into its own .league folder and is not activated.
            Assert.Equal("Fresh", LoadLeagueInfo(gAppSettings.LeaguesDirPath & "Fresh.league\DATA\league.info").Name)
        End Using
    End Sub

    <Fact>
    Public Sub LeagueWithoutRoboCansGetsItsOwnInfoAndEmptyClassesThatTakeANewFighter()
        Using tr As New TestRoot(True), f As New frmLeagueEdit(frmLeagueEdit.FormType.Create)
            ' The live league.info is first given another name, so the Bare values read later must
            ' come from the new league's own file.
            SaveLeagueInfo(New LeagueInfo With {.Name = "Alpha"}, gAppSettings.DataDirPath & "league.info")
            f.Show()
            f.txtName.Text = "Bare"
            ' Unchecked, the league is built with no generated fighters.
            f.chkCreateFighters.Checked = False
            f.cmdOK.PerformClick()
            WaitForThread(f, "tCreationThread")
            Assert.False(f.cmdOK.Enabled)
            tr.Activate("Bare")
            Assert.True(File.Exists(gAppSettings.DataDirPath & "RECORDS.txt"))
            Dim li As LeagueInfo = LoadLeagueInfo(gAppSettings.DataDirPath & "league.info")
            ' Expected defaults are the same ceilings and floor as a generated league, plus a
            ' starting purse of 500.
            Assert.Equal(New Object() {"Bare", 111, 125, 140, 97, 500}, New Object() {li.Name, li.Tier1Cieling, li.Tier2Cieling, li.Tier3Cieling, li.StatFloor, li.Financial.StartPurse})
            ' An empty class file holds only its count line with 0 and no separator.
            Assert.Equal("lhwfighters=0", File.ReadAllText(gAppSettings.FighterDirPath & "LHWS.txt"))
            For Each strClass As String In gastrWtClassFiles
                Assert.Empty(ParseClassFileForFighterData(gAppSettings.FighterDirPath & strClass))
            Next

            ' A fighter created in the empty league must give a one-entry HWS.txt with a count of
            ' 1.
            Using ff As frmFighter = FighterTests.FighterForm(frmFighter.FormMode.Creating, Nothing), da As New DialogAnswers()
                ff.txtFName.Text = "Zed"
                ff.txtLName.Text = "Quill"
                ff.cmdSave.PerformClick()
            End Using
            Assert.Equal("hwfighters=1........Zed Quill___Quill.txt", File.ReadAllText(gAppSettings.FighterDirPath & "HWS.txt"))

            ' A second league built with default settings is expected to get 75 fighters in
            ' HWS.txt and an empty LHWS.txt.
            Using fRobo As New frmLeagueEdit(frmLeagueEdit.FormType.Create)
                fRobo.Show()
                fRobo.txtName.Text = "Robo"
                fRobo.cmdOK.PerformClick()
                WaitForThread(fRobo, "tCreationThread")
            End Using
            Assert.StartsWith("hwfighters=75........", File.ReadAllText(gAppSettings.LeaguesDirPath & "Robo.league\FIGHTER\HWS.txt"))
            Assert.Equal("lhwfighters=0", File.ReadAllText(gAppSettings.LeaguesDirPath & "Robo.league\FIGHTER\LHWS.txt"))
        End Using
    End Sub

    ''' <summary>
    ''' Shares of 45/45/10 of 10 fighters are 4.5, 4.5 and 1, and 34/33/33 of 75 are 25.5, 24.75 and
    ''' 24.75; the expected results are whole shares adjusted to sum to exactly 10 and 75.
    ''' </summary>
    <Fact>
    Public Sub TierSharesAreRoundedAndCorrectedToTheClassSize()
        Dim nls As New NewLeagueSpecs
        nls.Tier1Distribution = 45
        nls.Tier2Distribution = 45
        nls.Tier3Distribution = 10
        Dim clCreator As New CreateNewLeague(nls)
        Assert.Equal(New Integer() {5, 4, 1}, CallPrivate(clCreator, "DetermineTierDistributions", 10))
        nls.Tier1Distribution = 34
        nls.Tier2Distribution = 33
        nls.Tier3Distribution = 33
        Assert.Equal(New Integer() {25, 25, 25}, CallPrivate(clCreator, "DetermineTierDistributions", 75))
    End Sub

    <Fact>
    Public Sub ActivatingALeagueSwapsTheLiveFoldersAndRefreshesTheTree()
        Using tr As New TestRoot(True)
            ' Delta is built only among the available leagues and is not activated.
            tr.CreateLeague(TestRoot.DefaultSpecs("Delta"))
            Using f As New frmLeagueManager
                f.Show()
                ' Nodes(1) lists the available leagues and Nodes(0) the active one; activation
                ' swaps Delta and Default between them.
                f.trvLeagues.SelectedNode = f.trvLeagues.Nodes(1).Nodes(0)
                CallPrivate(f, "cmnuLeaguesActivate_Click", Nothing, EventArgs.Empty)
                Assert.Equal("Delta", f.trvLeagues.Nodes(0).Nodes(0).Text)
                Assert.Equal("Default", f.trvLeagues.Nodes(1).Nodes(0).Text)
                Assert.Equal("Delta", LoadLeagueInfo(gAppSettings.DataDirPath & "league.info").Name)
                ' The previously live fighter files, such as Hale.txt, move back into
                ' Default.league.
                Assert.True(File.Exists(gAppSettings.LeaguesDirPath & "Default.league\FIGHTER\Hale.txt"))
                f.Close()
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub DeleteRemovesAnAvailableLeagueButNeverDefault()
        Using tr As New TestRoot(True)
            tr.CreateLeague(TestRoot.DefaultSpecs("Omega"))
            ' A Default.league folder with its own info file is made so that Default is listed
            ' among the available leagues.
            Directory.CreateDirectory(gAppSettings.LeaguesDirPath & "Default.league\DATA")
            SaveLeagueInfo(New LeagueInfo With {.Name = "Default"}, gAppSettings.LeaguesDirPath & "Default.league\DATA\league.info")
            Using f As New frmLeagueManager
                f.Show()
                For Each tn As TreeNode In f.trvLeagues.Nodes(1).Nodes
                    If tn.Text = "Default" Then f.trvLeagues.SelectedNode = tn
                Next
                ' The popup handler sets which menu items are enabled for the selected node:
                ' Default can be activated but not deleted.
                CallPrivate(f, "cmnuLeagues_Popup", Nothing, EventArgs.Empty)
                Assert.False(f.cmnuLeaguesDelete.Enabled)
                Assert.True(f.cmnuLeaguesActivate.Enabled)

                For Each tn As TreeNode In f.trvLeagues.Nodes(1).Nodes
                    If tn.Text = "Omega" Then f.trvLeagues.SelectedNode = tn
                Next
                f.ActiveControl = f.trvLeagues
                Using da As New DialogAnswers(DialogAnswers.Press("Yes"))
                    CallPrivate(f, "cmnuLeaguesDelete_Click", Nothing, EventArgs.Empty)
                End Using
                Assert.False(Directory.Exists(gAppSettings.LeaguesDirPath & "Omega.league"))
                ' Only Default remains available.
                Assert.Equal(1, f.trvLeagues.Nodes(1).Nodes.Count)
                f.Close()
            End Using
        End Using
    End Sub
End Class
