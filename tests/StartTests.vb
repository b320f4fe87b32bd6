''' <summary>
''' Opens the league manager on an empty temporary sim root and checks the default nodes of its
''' league and fighter trees.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub MainWindowOnEmptyRootShowsDefaultLeagueClassesAndEvents()
        Using tr As New TestRoot, f As New frmLeagueManager
            f.Show()
            Assert.Equal("Active", f.trvLeagues.Nodes(0).Text)
            Assert.Equal("Default", f.trvLeagues.Nodes(0).Nodes(0).Text)
            Assert.Equal("Available", f.trvLeagues.Nodes(1).Text)
            ' Bound 4 means five slots, so only the first five class nodes are compared.
            Dim astrClasses(4) As String
            For i As Integer = 0 To 4
                astrClasses(i) = f.trvFighterMgmt.Nodes(0).Nodes(i).Text
            Next
            Assert.Equal(New String() {"Heavyweight", "Light Heavyweight", "Middleweight", "Welterweight", "Lightweight"}, astrClasses)
            Assert.Equal("Events", f.trvFighterMgmt.Nodes(1).Text)
            f.Close()
        End Using
    End Sub
End Class
