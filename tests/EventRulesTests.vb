''' <summary>
''' Checks single rules of the event code on small hand-made inputs: how event folders sort, which
''' event number comes next, how run-together judges' scores split into rounds, how finish types are
''' read and tallied, the purse change for streaks, round-time text and how result lines are timed
''' and typed. Most tests build a driver through NewSimEvent and call the event code's private
''' routines by name through its Helper, so each rule is checked without running a real card. Every
''' test works inside a TestRoot that is disposed at its end.
''' </summary>
Public Class EventRulesTests
    ''' <summary>
    ''' Writes a league.info whose WinBonus is 50 and LossPenalty is -50 before building the driver,
    ''' so the streak test can expect exactly those amounts. The event is named "None" with no
    ''' matchups, and no folder is made for it.
    ''' </summary>
    Private Shared Function NewSimEvent(ByVal tr As TestRoot) As SimEventDriver
        Directory.CreateDirectory(gAppSettings.DataDirPath)
        Dim li As New LeagueInfo
        li.Financial.WinBonus = 50
        li.Financial.LossPenalty = -50
        SaveLeagueInfo(li, gAppSettings.DataDirPath & "league.info")
        Return New SimEventDriver("None", 1, "", New ArrayList)
    End Function

    <Fact>
    Public Sub EventFoldersSortByNumberBeforeText()
        ' Leading numbers compare as numbers, so "9_Opener" sorts before "10_Finale" although "1"
        ' sorts before "9" as text; names without a leading number follow all numbered ones.
        Dim al As New ArrayList(New String() {"10_Finale", "abc", "9_Opener", "2", "ABB"})
        al.Sort(New EventNameSorter)
        Assert.Equal(New Object() {"2", "9_Opener", "10_Finale", "ABB", "abc"}, al.ToArray())
    End Sub

    <Fact>
    Public Sub NextEventNumberFollowsTheHighestFolder()
        Using tr As New TestRoot(), fe As New frmEvent
            ' With no folders under Fight the next number is "1"; once "3" and "7_Finale" exist it
            ' is "8", so the number before an underscore counts as well as a bare number. The
            ' result comes back as a string.
            Assert.Equal("1", CallPrivate(fe, "GetHighestEventNum", "Fight"))
            Directory.CreateDirectory(gAppSettings.EventsDirPath & "Fight\3")
            Directory.CreateDirectory(gAppSettings.EventsDirPath & "Fight\7_Finale")
            Assert.Equal("8", CallPrivate(fe, "GetHighestEventNum", "Fight"))
        End Using
    End Sub

    <Fact>
    Public Sub JudgesScoresRunTogetherAreSplitIntoRounds()
        Using tr As New TestRoot()
            Dim se As SimEventDriver = NewSimEvent(tr)
            ' The three scores were joined with no separator: "10 - 9" & "9 - 10" & "9 - 10" gives
            ' "10 - 99 - 109 - 10", so each split has to fall inside a run such as "99" or "109".
            Assert.Equal(New Object() {"10 - 9", "9 - 10", "9 - 10"}, CType(se.Helper("BreakDownScore", "10 - 99 - 109 - 10"), ArrayList).ToArray())
            Assert.Equal(New Object() {"10 - 9", "10 - 9", "10 - 9"}, CType(se.Helper("BreakDownScore", "10 - 910 - 910 - 9"), ArrayList).ToArray())
            ' Here "9 - 10" & "10 - 10" & "10 - 9" runs together as "9 - 1010 - 1010 - 9", where
            ' "1010" must split as 10 then 10.
            Assert.Equal(New Object() {"9 - 10", "10 - 10", "10 - 9"}, CType(se.Helper("BreakDownScore", "9 - 1010 - 1010 - 9"), ArrayList).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub FinishTypesAreReadFromTheResultText()
        Using tr As New TestRoot()
            Dim se As SimEventDriver = NewSimEvent(tr)
            ' The text arrives padded with spaces, as it appears inside a result line.
            Assert.Equal(FinishType.TKO, se.Helper("GetFinishTypeFromString", " TKO "))
            Assert.Equal(FinishType.KO, se.Helper("GetFinishTypeFromString", " KO "))
            Assert.Equal(FinishType.Submission, se.Helper("GetFinishTypeFromString", " SUBMISSION "))
            ' A split decision is still counted as a plain Decision.
            Assert.Equal(FinishType.Decision, se.Helper("GetFinishTypeFromString", " SPLIT DECISION "))
        End Using
    End Sub

    <Fact>
    Public Sub TypeHistoryCountsTheFinishAndRecomputesEveryShare()
        Using tr As New TestRoot()
            Dim se As SimEventDriver = NewSimEvent(tr)
            ' From an empty history one KO gives a count of 1 and 100.00%; the other types get 0
            ' and the zero share is written "00.00%". Lines are compared with "|" in place of the
            ' newline.
            Dim strHistory As String = CStr(se.Helper("UpdateTypeHistory", "", FinishType.KO))
            Assert.Equal("KO 1 100.00%|Submission 0 00.00%|TKO 0 00.00%|Decision 0 00.00%", strHistory.Replace(Environment.NewLine, "|"))
            ' The shares in the input are "0" and are ignored: after the new TKO the counts are KO
            ' 2 and TKO 2 out of 4, so both shares are recomputed as 50.00%.
            strHistory = CStr(se.Helper("UpdateTypeHistory", "KO 2 0" & gcLF & "Submission 0 0" & gcLF & "TKO 1 0" & gcLF & "Decision 0 0", FinishType.TKO))
            Assert.Equal("KO 2 50.00%|Submission 0 00.00%|TKO 2 50.00%|Decision 0 00.00%", strHistory.Replace(Environment.NewLine, "|"))
        End Using
    End Sub

    <Fact>
    Public Sub TwoWinsOrTwoLossesInARowChangeThePurse()
        Using tr As New TestRoot()
            Dim se As SimEventDriver = NewSimEvent(tr)
            ' Entries are split by "___" and fields by "|"; two wins in a row give the league's
            ' WinBonus of 50.
            Assert.Equal(50, se.Helper("FightStreakAdjustment", "Al", "W|Bo|KO|E1|1 : 00|$500|___W|Cy|KO|E2|1 : 00|$500|___"))
            ' The first entry is free text rather than a "|" record, yet "Bo DEFEATS Al" counts as
            ' a loss for Al, so two losses give the LossPenalty of -50.
            Assert.Equal(-50, se.Helper("FightStreakAdjustment", "Al", "Bo DEFEATS Al BY KO AT THE TIME OF 1 : 00___L|Cy|KO|E2|1 : 00|$500|___"))
            ' A loss followed by a win breaks the streak, so nothing changes.
            Assert.Equal(0, se.Helper("FightStreakAdjustment", "Al", "L|Bo|KO|E1|1 : 00|$500|___W|Cy|KO|E2|1 : 00|$500|___"))
            ' A single fight cannot make a streak.
            Assert.Equal(0, se.Helper("FightStreakAdjustment", "Al", "W|Cy|KO|E2|1 : 00|$500|___"))
        End Using
    End Sub

    <Fact>
    Public Sub RoundTimesAreSixCharacters()
        Using tr As New TestRoot()
            Dim se As SimEventDriver = NewSimEvent(tr)
            ' 155.4 seconds is 2 minutes 35, written as "|02:35", six characters with the leading
            ' bar.
            Assert.Equal("|02:35", se.Helper("RawSecondsToRoundTime", 155.4))
            ' 59.6 gives 00:59, not 01:00, so the fraction is dropped rather than rounded.
            Assert.Equal("|00:59", se.Helper("RawSecondsToRoundTime", 59.6))
            Assert.Equal("|00:07", se.Helper("RawSecondsToRoundTime", 7.0))
        End Using
    End Sub

    <Fact>
    Public Sub GuessedClockSpreadsEachRoundOverItsOwnLines()
        Using tr As New TestRoot()
            Dim se As SimEventDriver = NewSimEvent(tr)
            ' Run first so the keyword lists are loaded before the result text is formatted.
            se.Instance.ProcessTheResultsFiles()
            Dim strStats As String = " STRIKES SCORED 1 OF 3 (33%)STRIKING AVERAGE DAMAGE 5 TAKEDOWNS SCORED 0 OF 0 (0%)TAKEDOWN AVERAGE DAMAGE 0 GRAPPLING ATTACKS SCORED 0 OF 0 (0%)GRAPPLING AVERAGE DAMAGE 0 SUBMISSION ATTEMPTS 0"
            ' Result lines are joined by nine dots; the stats for both fighters share the final
            ' line.
            Dim strFight As String = String.Join(".........", New String() {"ROUND 1 STARTS", "Al MISSES WITH A JAB!", "Bo MISSES WITH A KICK!", "THE BUZZER SOUNDS!", "THE REF SEPARATES THE FIGHTERS", _
                "ROUND 2 STARTS", "Al MISSES WITH A JAB!", "Al LANDS A JAB ON Bo!", "Bo IS OUT COLD!", "Al WINS BY KO AT THE TIME OF 1 : 00 OF ROUND 2!", "STATS FOR Al" & strStats & " STATS FOR Bo" & strStats})
            Dim fr As FinalResults = CType(se.Helper("FormatUFCResults", strFight, True), FinalResults)
            Dim astrLines() As String = fr.ResultsText.Split(gcLF)
            Assert.Equal("Bo MISSES WITH A KICK!^0|05:00", astrLines(2))
            ' Round 2 ends at the "1 : 00" in the KO line, so its two action lines (6 and 7) are
            ' timed 00:40 and 01:00 within that round instead of carrying on from round 1. The
            ' landed jab has 1 after "^".
            Assert.Equal("Al MISSES WITH A JAB!^0|00:40", astrLines(6))
            Assert.Equal("Al LANDS A JAB ON Bo!^1|01:00", astrLines(7))
            Assert.Equal("Al", fr.Summary.Winner)
            Assert.Equal(FinishType.KO, fr.Summary.FightFinishType)
        End Using
    End Sub

    <Fact>
    Public Sub LinesAreTypedByTheShippedKeywordsBeforeTheFixedHeaders()
        Using tr As New TestRoot()
            Dim se As SimEventDriver = NewSimEvent(tr)
            ' Loads the keyword lists, then stops at the missing event folder.
            se.Instance.ProcessTheResultsFiles()
            Assert.NotNull(se.Caught)
            ' This line has both a landed strike and "IS HURT!", and is typed StrikeResult, while
            ' the same "IS HURT!" alone is Status, so the strike keywords are tried first.
            Assert.Equal(FightFormatOptions.LineType.StrikeResult, se.Helper("DetermineLineType", "Al LANDS A JAB ON Bo! Bo IS HURT!"))
            Assert.Equal(FightFormatOptions.LineType.SubmissionResult, se.Helper("DetermineLineType", "Al LOCKS IN AN ARMBAR ON Bo!"))
            Assert.Equal(FightFormatOptions.LineType.TakeDownResult, se.Helper("DetermineLineType", "Al TAKES Bo DOWN WITH A DOUBLE LEG!"))
            Assert.Equal(FightFormatOptions.LineType.Status, se.Helper("DetermineLineType", "Bo IS HURT!"))
            Assert.Equal(FightFormatOptions.LineType.Stoppage, se.Helper("DetermineLineType", "Bo TAPS OUT!"))
            ' Round starts and the referee's separation are typed from fixed texts, which only
            ' apply when no shipped keyword matched first.
            Assert.Equal(FightFormatOptions.LineType.SectionHeader, se.Helper("DetermineLineType", "ROUND 2 STARTS"))
            Assert.Equal(FightFormatOptions.LineType.Administrative, se.Helper("DetermineLineType", "THE REF SEPARATES THE FIGHTERS"))
            Assert.Equal(FightFormatOptions.LineType.Standard, se.Helper("DetermineLineType", "Al MISSES WITH A JAB!"))
        End Using
    End Sub
End Class
