Imports System.Reflection

Public Class EventTests
    ''' <summary>
    ''' Builds a matchup from two fighters; Title marks it a title fight.
    ''' </summary>
    Private Shared Function MatchUpOf(ByVal One As IntegratedFighterData, ByVal Two As IntegratedFighterData, Optional ByVal Title As Boolean = False) As MatchUp
        Dim mu As New MatchUp
        mu.FighterOne = One
        mu.FighterTwo = Two
        mu.TitleFight = Title
        Return mu
    End Function

    ''' <summary>
    ''' Reloads a fighter's .ifd file from disk by its data file name, so a copy taken before an
    ''' event can be compared with the saved state after it.
    ''' </summary>
    Private Shared Function LoadIfd(ByVal Fighter As IntegratedFighterData) As IntegratedFighterData
        Return LoadIntegratedFighterData(gAppSettings.FighterDirPath & Fighter.FighterDataFile & ".ifd")
    End Function

    ''' <summary>
    ''' Entries in FightHistory end with "___"; RemoveEmptyEntries drops the empty piece after the
    ''' last one, so the final element is the latest fight. Callers use it only after a fight has
    ''' been recorded.
    ''' </summary>
    Private Shared Function LastFight(ByVal Fighter As IntegratedFighterData) As String
        Dim astrFights() As String = Fighter.FightHistory.Split(New String() {"___"}, StringSplitOptions.RemoveEmptyEntries)
        Return astrFights(astrFights.Length - 1)
    End Function

    <Fact>
    Public Sub EventMatchupsAreListedAndTheViewerPlaysThemThenMarksTheEventViewed()
        Using tr As New TestRoot(True)
            ' The league and the event both use the name "Show", so the event appears under Events
            ' in the manager's tree.
            tr.ActivateNewLeague(TestRoot.DefaultSpecs("Show"))
            Dim alFighters As ArrayList = GetFighterListAllUnsorted("LWS.txt")
            ' Runs event 3 of "Show" with two bouts, writing its results into the events folder
            ' before the manager window opens.
            Dim frResults() As FinalResults = SimEventDriver.RunEvent("Show", 3, New ArrayList(New Object() {MatchUpOf(CType(alFighters(0), IntegratedFighterData), CType(alFighters(1), IntegratedFighterData)), MatchUpOf(CType(alFighters(2), IntegratedFighterData), CType(alFighters(3), IntegratedFighterData))}), 5)
            Using m As New frmLeagueManager
                m.Show()
                ' The second root node holds the events, then the event name, then its numbers.
                Dim tnEvent As TreeNode = m.trvFighterMgmt.Nodes(1).Nodes(0).Nodes(0)
                Assert.Equal("Events\Show\3", tnEvent.FullPath)
                m.trvFighterMgmt.SelectedNode = tnEvent
                Assert.Equal(2, m.lvMain.Items.Count)
                Assert.Equal(frResults(0).Fighter1.Name & " vs. " & frResults(0).Fighter2.Name, m.lvMain.Items(0).SubItems(1).Text)
                ' Column 2 is hidden (width 0) while the event has not been viewed; after viewing
                ' it is 200.
                Assert.Equal(0, m.lvMain.Columns(2).Width)
                Assert.True(m.tbbViewEvent.Enabled)

                Dim astrSeen As New ArrayList
                ' Answers the viewer window that LaunchEventViewer opens modally; everything the
                ' test needs from it is recorded into astrSeen before the window closes.
                Dim fPlay As Action(Of Form) = Sub(f As Form)
                                                   Dim v As frmViewer = CType(f, frmViewer)
                                                   astrSeen.Add(v.lblCurrentFight.Text & "|" & v.lblTapeTale1Name.Text)
                                                   ' The fight is started and the timer handler called
                                                   ' directly, so it moves forward by exact steps
                                                   ' without waiting on the real timer.
                                                   CallPrivate(v, "StartFight")
                                                   For i As Integer = 1 To 3
                                                       CallPrivate(v, "tmrFight_Tick", Nothing, EventArgs.Empty)
                                                   Next
                                                   ' After three ticks the round label, the clock and
                                                   ' the first shown line are recorded; the clock must
                                                   ' have moved off 00 : 00.
                                                   astrSeen.Add(v.lblRound.Text & "|" & v.lblClock.Text & "|" & v.rtbView.Lines(0))
                                                   ' Declining a restart lets the fight run on, and
                                                   ' Start after its last line leaves it stopped.
                                                   Using daRestart As New DialogAnswers(DialogAnswers.Press("No"))
                                                       CallPrivate(v, "tbMain_ButtonClick", v.tbMain, New ToolBarButtonClickEventArgs(v.tbbStartFight))
                                                   End Using
                                                   ' Reading "Pause" here shows the fight is still
                                                   ' running after the restart was declined.
                                                   astrSeen.Add(v.cmdPause.Text)
                                                   ' Ticks until the fight timer turns itself off at
                                                   ' the end of the fight's lines.
                                                   Do While v.tmrFight.Enabled
                                                       CallPrivate(v, "tmrFight_Tick", Nothing, EventArgs.Empty)
                                                   Loop
                                                   ' With the fight finished the button now reads
                                                   ' "Start".
                                                   v.cmdPause.PerformClick()
                                                   astrSeen.Add(v.cmdPause.Text)
                                                   ' Next moves on to the second bout, so the label
                                                   ' reads "2 of 2".
                                                   v.cmdNext.PerformClick()
                                                   astrSeen.Add(v.lblCurrentFight.Text)
                                                   ' Closing the window ends its modal loop so
                                                   ' LaunchEventViewer can return.
                                                   v.Close()
                                               End Sub
                Using da As New DialogAnswers(fPlay)
                    CallPrivate(m, "LaunchEventViewer")
                End Using
                Assert.Equal("1 of 2|" & frResults(0).Fighter1.Name, astrSeen(0))
                ' The first bout is shown as "1 of 2" with its first fighter's name on the tape.
                Assert.Matches("^Round 1\|\d\d : \d\d\|ROUND 1 STARTS$", CStr(astrSeen(1)))
                Assert.DoesNotMatch("00 : 00", CStr(astrSeen(1)))
                Assert.Equal(New Object() {"Pause", "Start", "2 of 2"}, astrSeen.GetRange(2, 3).ToArray())

                ' Selecting another node and then the event again rebuilds the list, so the viewed
                ' state is read afresh.
                m.trvFighterMgmt.SelectedNode = m.trvFighterMgmt.Nodes(1)
                m.trvFighterMgmt.SelectedNode = tnEvent
                ' The column is now 200 wide because viewing marked the event as viewed.
                Assert.Equal(200, m.lvMain.Columns(2).Width)
                m.Close()
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub ViewerOpensChosenResultFilesAndItsOptions()
        Using tr As New TestRoot(True)
            tr.ActivateNewLeague(TestRoot.DefaultSpecs("Open"))
            Dim alFighters As ArrayList = GetFighterListAllUnsorted("MWS.txt")
            Dim fr As FinalResults = SimEventDriver.RunEvent("Open", 1, New ArrayList(New Object() {MatchUpOf(CType(alFighters(0), IntegratedFighterData), CType(alFighters(1), IntegratedFighterData))}), 2)(0)
            Dim strFrf As String = Directory.GetFiles(gAppSettings.EventsDirPath & "Open\1", "*.frf")(0)
            ' The first answer types the .frf path into the open dialog and presses "Open"; the
            ' second cancels the options window the toolbar opens later.
            Using v As New frmViewer, da As New DialogAnswers(DialogAnswers.Enter(strFrf, "Open"), DialogAnswers.Press("Cancel"))
                v.Show()
                CallPrivate(v, "tbMain_ButtonClick", v.tbMain, New ToolBarButtonClickEventArgs(v.tbbOpen))
                ' One file was opened, so the viewer holds one fight.
                Assert.Equal("1 of 1", v.lblCurrentFight.Text)
                Assert.Equal(fr.Fighter2.Name, v.lblTapeTale2Name.Text)
                CallPrivate(v, "tbMain_ButtonClick", v.tbMain, New ToolBarButtonClickEventArgs(v.tbbToggleOptions))
                ' No message box was opened during either dialog.
                Assert.Equal(0, da.Messages.Count)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub CardBuiltInTheEventWindowGoesThroughCardFilesTheStandInAndResults()
        Using tr As New TestRoot(True)
            tr.ActivateNewLeague(TestRoot.DefaultSpecs("Card"))
            ' Takes fighter 40 of the heavyweight list and saves it as champion, so the card can
            ' hold a title fight.
            Dim ifdChamp As IntegratedFighterData = CType(GetFighterListAllUnsorted("HWS.txt")(40), IntegratedFighterData)
            ifdChamp.Title = "Heavyweight Champion"
            SaveIntegratedFighterData(ifdChamp, gAppSettings.FighterDirPath & ifdChamp.FighterDataFile & ".ifd")
            Using m As New frmLeagueManager, fe As New frmEvent
                m.Show()
                ' The event window is owned by the manager window.
                fe.Owner = m
                fe.Show()
                fe.cboEvent.Text = "Night"
                fe.txtEventNumber.Text = "1"
                ' With row 0 deselected fewer than two fighters are chosen, and the message box
                ' this raises is answered OK; its text is kept in Messages.
                Using da As New DialogAnswers(DialogAnswers.Press("OK"))
                    fe.lvFighter1.Items(0).Selected = False
                    fe.cmdAddFight.PerformClick()
                    ' Lets the polling timer answer the box and record its text before the assert.
                    Application.DoEvents()
                    Assert.Equal("Must select 2 fighters.", da.Messages(0))
                End Using
                Dim intChamp As Integer = 1
                ' Searches from row 1 for the champion's row; row 0 is skipped.
                While fe.lvFighter1.Items(intChamp).SubItems(1).Text <> ifdChamp.Name
                    intChamp += 1
                End While
                fe.lvFighter1.Items(intChamp).Selected = True
                ' Picks any row in the second list other than the champion's.
                fe.lvFighter2.Items(If(intChamp = 1, 2, 1)).Selected = True
                ' Checked before adding, so the first card line is marked as a title fight.
                fe.chkTitleFight.Checked = True
                fe.cmdAddFight.PerformClick()
                fe.lvFighter1.Items(0).Selected = True
                fe.lvFighter2.Items(6).Selected = True
                ' The second bout is set to five rounds.
                fe.txtNumRounds.Text = "5"
                fe.cmdAddFight.PerformClick()
                Assert.Equal(2, fe.lstCard.Items.Count)
                Assert.EndsWith("**TITLE FIGHT**  ", CStr(fe.lstCard.Items(0)))
                Assert.DoesNotContain("random fighter", CStr(fe.lstCard.Items(1)))

                ' Writes the card files on the worker thread kept in tSim.
                fe.cmdCreateCardFiles.PerformClick()
                ' Pumps messages until tSim ends, so any calls the worker hands to the form are
                ' answered.
                WaitForThread(fe, "tSim")
                Dim strCard As String = File.ReadAllText(gAppSettings.DataDirPath & "CARD.txt")
                ' The card starts with the champion's name, its data file with ".txt" and a 0
                ' field, each separated by "___", and ends with counters for the two fights.
                Assert.StartsWith("card=" & ifdChamp.Name & "___" & ifdChamp.FighterDataFile & ".txt___0___", strCard)
                Assert.EndsWith("&nextf=0&totalf=2", strCard)
                Assert.Equal(strCard, File.ReadAllText(gAppSettings.DataDirPath & "CARDREG.txt"))
                ' Before any fight is run the review and results files hold only empty fields.
                Assert.Equal("review=", File.ReadAllText(gAppSettings.DataDirPath & "REVIEW.txt"))
                Assert.Equal("totalf=2&fresults=", File.ReadAllText(gAppSettings.DataDirPath & "RESULTS.txt"))
                Assert.True(File.Exists(gAppSettings.EventsDirPath & "Night\1\event.info"))
                Assert.True(fe.cmdProcessResults.Enabled)

                ' Runs the simulator on the written card with a seeded Random, so the outcomes are
                ' the same on every run; processing then reads what it wrote.
                Simulator.Program.RunCard(gAppSettings.SimRootPath, New Random(1))
                fe.cmdProcessResults.PerformClick()
                WaitForThread(fe, "tSim")
                fe.Close()
            End Using
            ' One .frf file is written per bout.
            Assert.Equal(2, Directory.GetFiles(gAppSettings.EventsDirPath & "Night\1", "*.frf").Length)
            Dim ifdAfter As IntegratedFighterData = LoadIfd(ifdChamp)
            ' The champion fought once, so exactly one result was added to its record.
            Assert.Equal(1, ifdAfter.Wins + ifdAfter.Losses + ifdAfter.Draws)
        End Using
    End Sub

    <Fact>
    Public Sub ResultsUpdateBothFightersAndMoveTheTitleToTheWinner()
        Using tr As New TestRoot(True)
            tr.ActivateNewLeague(TestRoot.DefaultSpecs("Results"))
            Dim li As LeagueInfo = LoadLeagueInfo(gAppSettings.DataDirPath & "league.info")
            Dim alFighters As ArrayList = GetFighterListAllUnsorted("WWS.txt")
            Dim ifdChamp As IntegratedFighterData = CType(alFighters(0), IntegratedFighterData)
            ifdChamp.Title = "Welterweight Champion"
            SaveIntegratedFighterData(ifdChamp, gAppSettings.FighterDirPath & ifdChamp.FighterDataFile & ".ifd")
            Dim bMoved As Boolean
            Dim intSeed As Integer = 0
            ' Tries up to thirty events until the title changes hands; draws and defences are
            ' checked on the way.
            Do Until bMoved OrElse intSeed = 30
                intSeed += 1
                ' Each bout starts from the first champion's file as last saved; if that reload
                ' has no title, the fighter thirty places further down is used instead.
                Dim ifdOne As IntegratedFighterData = LoadIfd(ifdChamp)
                Dim ifdTwo As IntegratedFighterData = LoadIfd(CType(alFighters(intSeed), IntegratedFighterData))
                If ifdOne.Title.Length = 0 Then ifdOne = LoadIfd(CType(alFighters(intSeed + 30), IntegratedFighterData))
                ' Fighter one is listed six places below fighter two.
                Dim mu As MatchUp = MatchUpOf(LoadIfd(ifdOne), LoadIfd(ifdTwo), True)
                ' A rank difference of 6 with fighter one listed lower makes fighter two the
                ' higher-ranked one.
                mu.RankDifference = 6
                ' Event number intSeed gives each bout its own folder under "Belt".
                Dim fr As FinalResults = SimEventDriver.RunEvent("Belt", intSeed, New ArrayList(New Object() {mu}), intSeed)(0)
                Dim ifdWinner, ifdLoser As IntegratedFighterData
                ' The winner is found by name from the fight summary.
                If fr.Summary.Winner = ifdOne.Name Then
                    ifdWinner = ifdOne : ifdLoser = ifdTwo
                Else
                    ifdWinner = ifdTwo : ifdLoser = ifdOne
                End If
                Dim ifdWinnerAfter As IntegratedFighterData = LoadIfd(ifdWinner)
                Dim ifdLoserAfter As IntegratedFighterData = LoadIfd(ifdLoser)
                ' Whoever the summary names as winner must hold the belt afterwards and the other
                ' fighter must not.
                Assert.Equal("Welterweight Champion", ifdWinnerAfter.Title)
                Assert.Equal("", ifdLoserAfter.Title)
                ' A draw skips the record checks and does not count as the title moving.
                If fr.Summary.WasADraw Then Continue Do
                ' The title moved only when fighter two, the challenger, won.
                bMoved = ifdWinner Is ifdTwo

                Assert.Equal(ifdWinner.Wins + 1, ifdWinnerAfter.Wins)
                Assert.Equal(ifdLoser.Losses + 1, ifdLoserAfter.Losses)
                ' The winner's cash grows by twice the event purse, while the loser's career
                ' earnings grow by one purse: with a purse of 500 that is +1000 cash and +500
                ' earnings.
                Assert.Equal(ifdWinner.CurrentCash + 2 * ifdWinner.EventPurse, ifdWinnerAfter.CurrentCash)
                Assert.Equal(ifdLoser.CareerEarnings + ifdLoser.EventPurse, ifdLoserAfter.CareerEarnings)
                Dim dblWinPoints As Double
                ' Star points for the win depend on how the fight ended, using the league's SP
                ' values.
                Select Case fr.Summary.FightFinishType
                    Case FinishType.Decision : dblWinPoints = li.SP.WinDecision
                    Case FinishType.KO : dblWinPoints = li.SP.WinKO
                    Case FinishType.Submission : dblWinPoints = li.SP.WinSub
                    Case FinishType.TKO : dblWinPoints = li.SP.WinTKO
                End Select
                ' Only a win over the higher-ranked fighter earns WinOverHigher; the title adds 1.
                If Not bMoved Then dblWinPoints += li.SP.WinOverHigher
                ' Example: a KO win by the champion over the higher-ranked fighter two adds WinKO
                ' + WinOverHigher + 1. Compared to five decimal places.
                Assert.Equal(ifdWinner.StarPoints + dblWinPoints + 1, ifdWinnerAfter.StarPoints, 5)
                Assert.StartsWith("W|" & ifdLoser.Name & "|", LastFight(ifdWinnerAfter))
                ' The history in the .ifd file must match the FightHistory field of the
                ' simulator's own fighter file.
                Assert.Equal(ifdWinnerAfter.FightHistory, LoadRawFighterDataFromSimFile(ifdWinner.FighterDataFile)(RawData.FightHistory))
                Assert.StartsWith("L|" & ifdWinner.Name & "|", LastFight(ifdLoserAfter))
                ' The results text announces either the new champion or the defence.
                Assert.Contains(If(bMoved, "WINS THE TITLE!!!!!", "defends the title!!!!"), fr.ResultsText)
            Loop
            ' At least one of the thirty seeds must have moved the title.
            Assert.True(bMoved)

            ' A drawn title fight leaves the belt with the champion, listed second here.
            Dim ifdHolder As IntegratedFighterData = CType(alFighters(70), IntegratedFighterData)
            ifdHolder.Title = "Welterweight Champion"
            SaveIntegratedFighterData(ifdHolder, gAppSettings.FighterDirPath & ifdHolder.FighterDataFile & ".ifd")
            Dim ifdChallenger As IntegratedFighterData = LoadIfd(CType(alFighters(71), IntegratedFighterData))
            ' The challenger is fighter one and the holder fighter two, so the belt must stay with
            ' fighter two.
            Dim se As New SimEventDriver("Draw", 1, "", New ArrayList(New Object() {MatchUpOf(ifdChallenger, ifdHolder, True)}))
            ' The card files are written first; the review file is then overwritten by hand with a
            ' drawn fight.
            se.CreateCardFiles()
            Dim strStats As String = " STRIKES SCORED 0 OF 0 (0%)STRIKING AVERAGE DAMAGE 0 TAKEDOWNS SCORED 0 OF 0 (0%)TAKEDOWN AVERAGE DAMAGE 0 GRAPPLING ATTACKS SCORED 0 OF 0 (0%)GRAPPLING AVERAGE DAMAGE 0 SUBMISSION ATTEMPTS 0"
            Dim alReview As New ArrayList(New String() {"ROUND 1 STARTS", ifdChallenger.Name & " MISSES WITH A JAB!", "THE MATCH HAS TO GO TO THE JUDGES", "THE JUDGES TALLY THEIR SCORE CARDS"})
            For j As Integer = 1 To 3
                ' Each judge's round scores join "10 - 9", "9 - 10" and "10 - 10", giving 29 to
                ' each fighter, matching the totals listed before them.
                alReview.AddRange(New String() {"JUDGE " & j & " SCORES IT FOR A DRAW!", ifdChallenger.Name, "29", ifdHolder.Name, "29", "10 - 99 - 1010 - 10"})
            Next
            alReview.Add("THE MATCH IS A DRAW!")
            alReview.Add("STATS FOR " & ifdChallenger.Name & strStats & " STATS FOR " & ifdHolder.Name & strStats)
            ' The review lines are joined by nine dots after "review=".
            File.WriteAllText(gAppSettings.DataDirPath & "REVIEW.txt", "review=" & String.Join(".........", CType(alReview.ToArray(GetType(String)), String())))
            For Each ifd As IntegratedFighterData In New IntegratedFighterData() {ifdChallenger, ifdHolder}
                ' Appends the draw to each fighter's raw history and writes the fields back joined
                ' by eight dots, as processing expects the simulator to have done.
                Dim astrRaw() As String = LoadRawFighterDataFromSimFile(ifd.FighterDataFile)
                astrRaw(RawData.FightHistory) &= ifdChallenger.Name & " AND " & ifdHolder.Name & " FIGHT TO A DRAW AFTER 3 ROUNDS___"
                File.WriteAllText(gAppSettings.FighterDirPath & ifd.FighterDataFile & ".txt", String.Join("........", astrRaw))
            Next
            ' Processing the hand-made draw must leave neither a "WINS BELT" nor a "LOSES BELT"
            ' note.
            se.ProcessTheResultsFiles()
            Assert.Equal("Welterweight Champion", LoadIfd(ifdHolder).Title)
            Assert.Equal("", LoadIfd(ifdChallenger).Title)
            Assert.DoesNotContain("WINS BELT", LastFight(LoadIfd(ifdChallenger)))
            Assert.DoesNotContain("LOSES BELT", LastFight(LoadIfd(ifdHolder)))
        End Using
    End Sub
End Class

''' <summary>
''' Checks the event window's scouting menus, card editing and the filters on the fighter lists.
''' </summary>
Public Class EventWindowTests
    <Fact>
    Public Sub CardAndFighterListsGiveScoutingReportsAndTheCardCanBeEdited()
        Using tr As New TestRoot(True)
            tr.ActivateNewLeague(TestRoot.DefaultSpecs("Scout"))
            Using m As New frmLeagueManager, fe As New frmEvent
                m.Show()
                fe.Owner = m
                fe.Show()
                fe.lvFighter1.Items(1).Selected = True
                fe.lvFighter2.Items(2).Selected = True
                fe.cmdAddFight.PerformClick()
                fe.lstCard.SelectedIndex = 0
                Dim strReport As String = ""
                ' Records a window's title and the text of its first control, then presses OK.
                Dim fCapture As Action(Of Form) = Sub(f As Form)
                                                      strReport = f.Text & ":" & f.Controls(0).Text
                                                      DialogAnswers.Press("OK")(f)
                                                  End Sub
                Using da As New DialogAnswers(fCapture)
                    ' Opens the matchup report for the card line selected above.
                    fe.cmnuCardScoutMU.PerformClick()
                End Using
                Assert.StartsWith("Matchup Scouting Report:          ******************MATCHUP******************", strReport)

                ' The fighter behind row 2 of the second list, whose report is expected next.
                Dim ifd As IntegratedFighterData = CType(fe.lvFighter2.Items(2).Tag, IntegratedFighterData)
                ' A right-click on the list makes it the menu's SourceControl (Mono keeps that in src_control).
                GetType(ContextMenu).GetField("src_control", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(fe.cmnuFList, fe.lvFighter2)
                Using da As New DialogAnswers(fCapture)
                    fe.cmnuFListScout.PerformClick()
                End Using
                Assert.Equal(ifd.Name & " Scouting Report:" & GetScoutingReport(ifd), strReport)

                ' Delete on the selected card line removes it.
                CallPrivate(fe, "lstCard_KeyUp", fe.lstCard, New KeyEventArgs(Keys.Delete))
                Assert.Equal(0, fe.lstCard.Items.Count)
                ' Adds the same pairing again, which the clear menu then removes.
                fe.cmdAddFight.PerformClick()
                fe.cmnuCardClear.PerformClick()
                Assert.Equal(0, fe.lstCard.Items.Count)

                ' Changing the weight class and tier refills both fighter lists; the second list
                ' then has 26 rows.
                fe.cboWtClass1.SelectedIndex = 4
                fe.cboTier.SelectedIndex = 3
                Assert.Equal(26, fe.lvFighter2.Items.Count)
                Dim li As LeagueInfo = LoadLeagueInfo(gAppSettings.DataDirPath & "league.info")
                ' Rows 1 to 25 of the first list must all be Elite by the league's stat-total
                ' limits; row 0 is not checked.
                For i As Integer = 1 To 25
                    Assert.Equal(TierLevel.Elite, GetTierFromStatTotal(CType(fe.lvFighter1.Items(i).Tag, IntegratedFighterData).StatTotal, li))
                Next
                ' Choosing the first weight class also sets the second box to "Lightweight".
                Assert.Equal("Lightweight", fe.cboWtClass2.Text)
                fe.Close()
            End Using
        End Using
    End Sub
End Class
