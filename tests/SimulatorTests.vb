Public Class SimulatorTests
    ''' <summary>
    ''' Cards of two fights go through card files, the stand-in and results processing until both
    ''' a finish and a judges' decision have been read back into .frf files.
    ''' </summary>
    <Fact>
    Public Sub StandInReviewIsReadIntoResultsForFinishAndDecision()
        Using tr As New TestRoot(True)
            tr.ActivateNewLeague(TestRoot.DefaultSpecs("Sim"))
            Dim alFighters As ArrayList = GetFighterListAllUnsorted("MWS.txt")
            Dim bFinish, bDecision As Boolean
            Dim intSeed As Integer = 0
            Do Until (bFinish AndAlso bDecision) OrElse intSeed = 40
                intSeed += 1
                Dim alCard As New ArrayList
                For i As Integer = 0 To 1
                    Dim mu As New MatchUp
                    mu.FighterOne = CType(alFighters((intSeed * 4 + i * 2) Mod 72), IntegratedFighterData)
                    mu.FighterTwo = CType(alFighters((intSeed * 4 + i * 2 + 1) Mod 72), IntegratedFighterData)
                    alCard.Add(mu)
                Next
                Dim frResults() As FinalResults = SimEventDriver.RunEvent("Sim", intSeed, alCard, intSeed)
                Assert.Equal(2, frResults.Length)
                For Each fr As FinalResults In frResults
                    If fr.ResultsText.Contains("JUDGES TALLY") Then bDecision = True Else bFinish = True
                    Assert.Contains("STATS FOR", fr.ResultsText)
                Next
            Loop
            Assert.True(bFinish AndAlso bDecision)
        End Using
    End Sub
End Class
