''' <summary>
''' Runs league-wide upkeep against generated leagues: quarterly maintenance, per-class averages and
''' the options dialog. Each test checks the files that the step leaves behind. The quarterly test
''' seeds a champion, a record holder and known ages into the files, runs maintenance twice, and
''' compares the saved .ifd, sim and league files with values worked out in advance. The options
''' test changes settings through frmOptions and reloads them through their own Load methods to
''' confirm that they were saved.
''' </summary>
Public Class MaintenanceTests
    <Fact>
    Public Sub QuarterlyMaintenancePaysBonusesAndAgesOnlyOnTheFourthQuarter()
        Using tr As New TestRoot(True)
            Dim nls As NewLeagueSpecs = TestRoot.DefaultSpecs("Quarter")
            ' Auto-training is off, so the asserted cash changes come only from bonuses.
            nls.AutoTrainDefault = False
            tr.ActivateNewLeague(nls)
            Dim li As LeagueInfo = LoadLeagueInfo(gAppSettings.DataDirPath & "league.info")
            ' Starting at quarter 4, the two runs cover quarter 4 and quarter 5.
            li.TotalQuarters = 4
            SaveLeagueInfo(li, gAppSettings.DataDirPath & "league.info")
            Dim alFighters As ArrayList = GetFighterListAllUnsorted("HWS.txt")
            Dim ifdChamp As IntegratedFighterData = CType(alFighters(0), IntegratedFighterData)
            Dim ifdHolder As IntegratedFighterData = CType(alFighters(1), IntegratedFighterData)
            ' The first HWS fighter gets a champion title, saved to disk, so he draws the belt
            ' bonus.
            ifdChamp.Title = "Heavyweight Champion"
            SaveIntegratedFighterData(ifdChamp, gAppSettings.FighterDirPath & ifdChamp.FighterDataFile & ".ifd")
            ' A one-entry records file that names the second fighter as a record holder.
            File.WriteAllText(gAppSettings.DataDirPath & "RECORDS.txt", "records=1&ANAME$=" & ifdHolder.Name & "&AREC$=MOST WINS&")
            ' Both stay under 30, so ageing leaves their stats and tiers as they are.
            For Each ifd As IntegratedFighterData In New IntegratedFighterData() {ifdChamp, ifdHolder}
                Dim astrRaw() As String = LoadRawFighterDataFromSimFile(ifd.FighterDataFile)
                astrRaw(RawData.Age) = "25"
                ' Eleven losses give the holder the low win percentage named in the expected
                ' retirement line.
                If ifd Is ifdHolder Then astrRaw(RawData.Losses) = "11"
                File.WriteAllText(gAppSettings.FighterDirPath & ifd.FighterDataFile & ".txt", String.Join("........", astrRaw))
            Next
            ' The belt bonus is 300 scaled by the champion's tier: 75 for tier 0, 150 for tier 1
            ' and 300 for tier 2.
            Dim intBelt As Integer = CInt(300 * New Double() {0.25, 0.5, 1}(GetTierFromStatTotal(ifdChamp.StatTotal, li)))

            Using f As New frmLeagueManager
                f.Show()
                For Each intQuarter As Integer In New Integer() {4, 5}
                    Using da As New DialogAnswers(DialogAnswers.Press("OK"), DialogAnswers.Press("OK"))
                        ' Each run must raise exactly these two dialogs, the retirement notice and
                        ' then the completion message.
                        CallPrivate(f, "PerformQuarterlyMaintenance")
                        Assert.Equal(New String() {"Retirements recommended.", "Quarterly Maintenance complete."}, da.Messages)
                    End Using
                Next
                f.Close()
            End Using

            Dim ifdAfter As IntegratedFighterData = LoadIntegratedFighterData(gAppSettings.FighterDirPath & ifdChamp.FighterDataFile & ".ifd")
            ' The belt is paid in both quarters, to cash and to career earnings.
            Assert.Equal(ifdChamp.CurrentCash + 2 * intBelt, ifdAfter.CurrentCash)
            Assert.Equal(ifdChamp.CareerEarnings + 2 * intBelt, ifdAfter.CareerEarnings)
            ifdAfter = LoadIntegratedFighterData(gAppSettings.FighterDirPath & ifdHolder.FighterDataFile & ".ifd")
            ' The holder's 300 is paid once, and his age rises once, from 25 to 26, because only
            ' quarter 4 brings these.
            Assert.Equal(ifdHolder.CurrentCash + 300, ifdAfter.CurrentCash)
            Assert.Equal("26", LoadRawFighterDataFromSimFile(ifdHolder.FighterDataFile)(RawData.Age))
            ' Two runs starting from 4 give 6.
            Assert.Equal(6, LoadLeagueInfo(gAppSettings.DataDirPath & "league.info").TotalQuarters)
            ' The recommendation file's first line is name|class file and tier|reason|data file.
            Assert.Equal(ifdHolder.Name & "|HWS.txt " & GetTierFromStatTotal(ifdHolder.StatTotal, li).ToString & "|low win %, < 30|" & ifdHolder.FighterDataFile & ".txt",
                         File.ReadAllLines(Directory.GetFiles(gAppSettings.DataDirPath, "*_RecRet.txt")(0))(0))
        End Using
    End Sub

    <Fact>
    Public Sub AveragesAreWrittenPerClassAndTier()
        Using tr As New TestRoot(True)
            tr.ActivateNewLeague(TestRoot.DefaultSpecs("Avg"))
            Using da As New DialogAnswers(DialogAnswers.Press("OK"))
                ' GetAvgs reports that it has finished through a done dialog.
                GetAvgs()
                Assert.Equal("done", da.Messages(0))
            End Using
            Dim dblHigh As Double = 0
            ' Element 0 of the tiered list is the first tier, whose highest toughness must appear
            ' formatted as ##.##.
            For Each ifd As IntegratedFighterData In CType(GetFighterListTieredUnsorted("HWS.txt")(0), ArrayList)
                dblHigh = Math.Max(dblHigh, ifd.Toughness)
            Next
            Dim strAvgs As String = File.ReadAllText(gAppSettings.DataDirPath & "Avgs.txt")
            Assert.StartsWith("*************HWS.txt*************", strAvgs)
            Assert.Contains("*************LWS.txt*************", strAvgs)
            Assert.Contains("Level 1" & Environment.NewLine & "     Tough Avg: ", strAvgs)
            Assert.Contains("     Tough High: " & dblHigh.ToString("##.##") & Environment.NewLine, strAvgs)
        End Using
    End Sub

    <Fact>
    Public Sub OptionsShowAndSaveTheRoundLengthAndRefuseARootWithoutSimFolders()
        Using tr As New TestRoot(True)
            ' An options file without injury settings still saves.
            Dim strOptions As String = gstrEXEPath & "options.config"
            ' The pattern also matches across line breaks, so the whole InjuryInfo element is
            ' removed.
            File.WriteAllText(strOptions, Text.RegularExpressions.Regex.Replace(File.ReadAllText(strOptions), "<InjuryInfo>[\s\S]*</InjuryInfo>", ""))
            Using f As New frmOptions
                f.Show()
                Assert.Equal(5D, f.nudRndLength.Value)
                ' The exe folder has no sim folders, so the path button refuses it and leaves the
                ' text box empty.
                gAppSettings.SimRootPath = tr.Path & "exe"
                Using da As New DialogAnswers(DialogAnswers.Press("OK"), DialogAnswers.Press("OK"))
                    CallPrivate(f, "cmdSimDataPath_Click", Nothing, EventArgs.Empty)
                    Assert.Equal("Invalid NHB Sim root path.", da.Messages(0))
                End Using
                Assert.Equal("", f.txtSimRootPath.Text)
                f.txtSimRootPath.Text = tr.Path & "root"
                f.nudRndLength.Value = 3
                ' The colour is set on the label before the colour handler runs, and reopening the
                ' form later checks that it was kept.
                f.lblViewerBGDisplay.BackColor = Color.FromArgb(255, 128, 128)
                Using da As New DialogAnswers(DialogAnswers.Press("OK"))
                    CallPrivate(f, "cmdViewerBG_Click", Nothing, EventArgs.Empty)
                End Using
                Using da As New DialogAnswers()
                    ' A valid root and round length save without any dialog.
                    f.cmdOK.PerformClick()
                    Application.DoEvents()
                    Assert.Empty(da.Messages)
                End Using
            End Using
            Dim ufc As New FightFormatOptions.UFCOptions
            ufc.Load()
            Assert.Equal(3, ufc.RoundLength)
            ' The root is saved with a trailing backslash.
            Assert.Equal(tr.Path & "root\", AppSettings.Load().SimRootPath)
            Using f As New frmOptions
                f.Show()
                Assert.Equal(Color.FromArgb(255, 128, 128).ToArgb(), f.lblViewerBGDisplay.BackColor.ToArgb())
            End Using
        End Using
    End Sub
End Class
