''' <summary>
''' Pins down the league's fixed rules: training prices, tier boundaries, league age text and the
''' fighter ranking order. Also covers the auto-train and ageing steps that frmLeagueManager applies
''' to a fighter's record and raw sim array together. Fighter builds a minimal record whose only
''' stat is Conditioning and whose tier-1 record holds the given results. AutoTrain and AgeFighter
''' are private, and each receives the record and the sim array in one argument array, so both
''' copies must change in step.
''' </summary>
Public Class RulesTests
    <Fact>
    Public Sub TrainingIsPricedPerTenthByTheWholePointBandBeforeEachStep()
        ' Three tenths from 9.8 are priced two in the 9 band and one in the 10 band, totalling
        ' 9800. One tenth at 5.0 costs 100, 15.0 and 0.5 both cost 80000, and zero steps cost
        ' nothing.
        Assert.Equal(9800, CostToTrain(9.8, 3))
        Assert.Equal(100, CostToTrain(5.0, 1))
        Assert.Equal(80000, CostToTrain(15.0, 1))
        Assert.Equal(80000, CostToTrain(0.5, 1))
        Assert.Equal(0, CostToTrain(5.0, 0))
    End Sub

    <Fact>
    Public Sub TierCeilingsAreInclusive()
        Dim li As New LeagueInfo
        Assert.Equal(TierLevel.Newcomer, GetTierFromStatTotal(105, li))
        Assert.Equal(TierLevel.Veteran, GetTierFromStatTotal(105.5, li))
        Assert.Equal(TierLevel.Veteran, GetTierFromStatTotal(118, li))
        Assert.Equal(TierLevel.Elite, GetTierFromStatTotal(118.5, li))
        Assert.Equal(TierLevel.Elite, GetTierFromStatTotal(500, li))
    End Sub

    <Fact>
    Public Sub LeagueAgeCountsQuartersFromOne()
        Dim li As New LeagueInfo
        ' Quarters 1 to 4 make up year 1, and quarter 5 starts year 2.
        Assert.Equal("Year 1 Q1", li.LeagueAge)
        li.TotalQuarters = 4
        Assert.Equal("Year 1 Q4", li.LeagueAge)
        li.TotalQuarters = 5
        Assert.Equal("Year 2 Q1", li.LeagueAge)
    End Sub

    Private Shared Function Fighter(ByVal Title As String, ByVal Wins As Integer, ByVal Losses As Integer, ByVal Draws As Integer, ByVal Stat As Double) As IntegratedFighterData
        Dim ifd As New IntegratedFighterData
        ifd.Title = Title
        ifd.Conditioning = Stat
        ifd.T1Record.Wins = Wins
        ifd.T1Record.Losses = Losses
        ifd.T1Record.Draws = Draws
        Return ifd
    End Function

    <Fact>
    Public Sub RankingPutsTitleThenNetRecordThenWinsLossesDrawsThenStats()
        ' A default league.info is written first so tier lookups during comparison have settings
        ' to read.
        Using tr As New TestRoot()
            Directory.CreateDirectory(gAppSettings.DataDirPath)
            SaveLeagueInfo(New LeagueInfo, gAppSettings.DataDirPath & "league.info")
            Dim c As New FighterRankComparer
            ' -1 means the first fighter ranks higher. A title beats a 9-0 record, net wins come
            ' next (3 against 4), equal net puts more wins first (5-2 over 4-1), then fewer draws
            ' rank higher, then higher stats, and identical fighters compare as 0.
            Assert.Equal(-1, c.Compare(Fighter("Champ", 0, 5, 0, 1), Fighter("", 9, 0, 0, 1)))
            Assert.Equal(1, c.Compare(Fighter("", 4, 1, 0, 1), Fighter("", 6, 2, 0, 1)))
            Assert.Equal(-1, c.Compare(Fighter("", 5, 2, 0, 1), Fighter("", 4, 1, 0, 1)))
            Assert.Equal(1, c.Compare(Fighter("", 3, 1, 2, 1), Fighter("", 3, 1, 0, 1)))
            Assert.Equal(-1, c.Compare(Fighter("", 3, 1, 0, 50), Fighter("", 3, 1, 0, 40)))
            Assert.Equal(0, c.Compare(Fighter("", 3, 1, 0, 50), Fighter("", 3, 1, 0, 50)))
            ' Across tiers each fighter is ranked by the record of his own tier.
            Dim ifdNewcomer As IntegratedFighterData = Fighter("", 3, 0, 0, 1)
            ' Conditioning of 200 puts this fighter in the elite tier, so only his T3Record
            ' counts, and the newcomer's 3-0 in T1Record outranks that single win.
            Dim ifdElite As IntegratedFighterData = Fighter("", 0, 0, 0, 200)
            ifdElite.T3Record.Wins = 1
            Assert.Equal(-1, c.Compare(ifdNewcomer, ifdElite))
            Assert.Equal(1, c.Compare(ifdElite, ifdNewcomer))
        End Using
    End Sub

    <Fact>
    Public Sub AutoTrainBuysTheLargestAffordableStepForTheNextStatInTurn()
        Using f As New frmLeagueManager
            Dim ifd As New IntegratedFighterData
            ifd.StatCap = 140
            ifd.CurrentCash = 350
            ifd.Conditioning = 5
            ifd.Toughness = 11
            ' The sim array has 70 slots; only the two stats that get trained are filled.
            Dim astrSim(69) As String
            astrSim(RawData.Conditioning) = "5"
            astrSim(RawData.Toughness) = "11"
            Dim args() As Object = {ifd, astrSim}
            CallPrivate(f, "AutoTrain", args)
            ' At 5.0 each tenth costs 100, so 350 buys three tenths (300) but not four;
            ' Conditioning rises by 0.3, 50 is left, and LastTrained moves to 1.
            Assert.Equal(5.3, ifd.Conditioning, 5)
            Assert.Equal(5.3, CDbl(astrSim(RawData.Conditioning)), 5)
            Assert.Equal(50, ifd.CurrentCash)
            Assert.Equal(1, ifd.LastTrained)

            ' After 14 the next stat is Toughness, marked 15; five tenths at 11.0 use all 1000, or
            ' 200 each.
            ifd.LastTrained = 14
            ifd.CurrentCash = 1000
            CallPrivate(f, "AutoTrain", args)
            Assert.Equal(11.5, ifd.Toughness, 5)
            Assert.Equal(0, ifd.CurrentCash)
            Assert.Equal(15, ifd.LastTrained)

            ' With 9 cash nothing is affordable, so LastTrained stays at 15.
            ifd.CurrentCash = 9
            CallPrivate(f, "AutoTrain", args)
            Assert.Equal(15, ifd.LastTrained)
        End Using
    End Sub

    <Fact>
    Public Sub AgeingTakesATenthPastThirtyAndAPointMorePastThirtyFive()
        Using f As New frmLeagueManager
            Dim ifd As New IntegratedFighterData
            Dim astrSim(69) As String
            ' Indices 5 to 43 are all set to 5, so every stat that ageing touches has a value.
            For i As Integer = 5 To 43
                astrSim(i) = "5"
            Next
            astrSim(RawData.Age) = "30"
            Dim args() As Object = {ifd, astrSim}
            ' At 30 the age becomes 31 and Heart loses a tenth in both copies, 4.9 in the array
            ' and -0.1 in the record, which started at 0.
            CallPrivate(f, "AgeFighter", args)
            Assert.Equal("31", astrSim(RawData.Age))
            Assert.Equal(4.9, CDbl(astrSim(RawData.Heart)), 5)
            Assert.Equal(-0.1, ifd.Heart, 5)

            astrSim(RawData.Age) = "35"
            ' At 35 each major stat has lost two tenths, giving 4 × 4.8 = 19.2, and together they
            ' lose one more point, giving 18.2, while Heart loses only its tenth.
            CallPrivate(f, "AgeFighter", args)
            Dim dblMajor As Double = 0
            For Each rd As RawData In New RawData() {RawData.Conditioning, RawData.Efficiency, RawData.Strength, RawData.Speed}
                dblMajor += CDbl(astrSim(rd))
            Next
            Assert.Equal(4 * 4.8 - 1, dblMajor, 5)
            Assert.Equal(4.8, CDbl(astrSim(RawData.Heart)), 5)
        End Using
    End Sub
End Class
