' Stand-in for the fight simulator that the league manager is a companion to (not rebuilt here).
' Run by hand with the sim root as its argument: it runs the card that the program wrote into
' DATA/CARD.txt, decides each fight from the two fighters' stats and chance, writes the fights'
' text into DATA/REVIEW.txt and adds each result to both fighters' sim files in FIGHTER/.
Public Module Program

    ''' <summary>Separates the lines of the review text and the fighters of the card.</summary>
    Private Const LineSep As String = "........."
    ''' <summary>Separates the fields of a sim file.</summary>
    Private Const FieldSep As String = "........"
    Private Const Rounds As Integer = 3
    Private Const RoundSeconds As Integer = 300
    Private Const Exchanges As Integer = 12

    Public Function Main(ByVal args() As String) As Integer
        If args.Length <> 1 Then
            Console.Error.WriteLine("usage: Simulator.exe <sim root>")
            Return 2
        End If
        RunCard(args(0), New Random())
        Console.WriteLine("Card complete: " & Path.Combine(args(0), "DATA", "REVIEW.txt"))
        Return 0
    End Function

    ''' <summary>
    ''' Runs every fight of DATA/CARD.txt in order and writes the review and the fighters' records.
    ''' </summary>
    Public Sub RunCard(ByVal SimRoot As String, ByVal Chance As Random)
        Dim strData As String = Path.Combine(SimRoot, "DATA")
        Dim strCard As String = File.ReadAllText(Path.Combine(strData, "CARD.txt"))
        strCard = strCard.Substring("card=".Length, strCard.IndexOf("&nextf=") - "card=".Length)
        Dim astrEntries() As String = strCard.Split(New String() {LineSep}, StringSplitOptions.None)
        Dim moves As New Dictionary(Of String, String())
        For Each strKind As String In New String() {"STRIKES", "TAKEDOWNS", "SUBMISSIONS"}
            moves(strKind) = File.ReadAllLines(Path.Combine(strData, "MOVES", strKind & ".txt"))
        Next

        Dim sbReview As New StringBuilder("review=")
        For i As Integer = 0 To astrEntries.Length - 2 Step 2
            Dim f1 As New Fighter(SimRoot, astrEntries(i).Split(New String() {"___"}, StringSplitOptions.None)(1))
            Dim f2 As New Fighter(SimRoot, astrEntries(i + 1).Split(New String() {"___"}, StringSplitOptions.None)(1))
            Dim bout As New Fight(f1, f2, moves, Chance)
            bout.Run()
            If i > 0 Then sbReview.Append(LineSep)
            sbReview.Append(String.Join(LineSep, bout.Lines.ToArray()))
            f1.AddResult(bout)
            f2.AddResult(bout)
        Next
        File.WriteAllText(Path.Combine(strData, "REVIEW.txt"), sbReview.ToString())
    End Sub

    ''' <summary>
    ''' One fighter's sim file: field 0 is "fighter=" and the name, 5 to 20 and 43 the stats, 36 to
    ''' 38 the record and 69 the fight history, entries ending in "___".
    ''' </summary>
    Public Class Fighter
        Public ReadOnly Name As String
        Private ReadOnly mstrFile As String
        Private ReadOnly mastrFields() As String
        Public Damage As Double
        Public Hurt As Boolean
        Public Landed, Thrown, TDLanded, TDTried, GrapLanded, GrapTried, SubTries As Integer
        Public StrikeDamage, TDDamage, GrapDamage As Double

        Public Sub New(ByVal SimRoot As String, ByVal SimFile As String)
            mstrFile = Path.Combine(SimRoot, "FIGHTER", SimFile)
            mastrFields = File.ReadAllText(mstrFile).Split(New String() {FieldSep}, StringSplitOptions.None)
            Name = mastrFields(0).Replace("fighter=", "")
        End Sub

        Public Function Stat(ByVal Field As Integer) As Double
            Return Double.Parse(mastrFields(Field), Globalization.CultureInfo.InvariantCulture)
        End Function

        ''' <summary>How much punishment ends the fight: toughness and heart.</summary>
        Public ReadOnly Property Durability() As Double
            Get
                Return Stat(19) * 6 + Stat(20) * 3
            End Get
        End Property

        Public Sub AddResult(ByVal Bout As Fight)
            Dim intField As Integer = 38
            If Bout.Winner Is Me Then
                intField = 36
            ElseIf Bout.Winner IsNot Nothing Then
                intField = 37
            End If
            mastrFields(intField) = (Integer.Parse(mastrFields(intField)) + 1).ToString()
            mastrFields(69) &= Bout.HistoryEntry & "___"
            File.WriteAllText(mstrFile, String.Join(FieldSep, mastrFields))
        End Sub
    End Class

    ''' <summary>
    ''' Decides a fight exchange by exchange. Each exchange one fighter attacks, picked by speed and
    ''' aggressiveness; strikes, takedowns and submissions succeed by the attacker's skill against
    ''' the defender's. Damage past a fighter's durability stops the fight; after three rounds the
    ''' judges score each round 10 - 9 (10 - 10 when it is even) from the damage and control.
    ''' </summary>
    Public Class Fight
        Public ReadOnly Lines As New List(Of String)
        Public Winner As Fighter
        Public HistoryEntry As String
        Private ReadOnly mfA, mfB As Fighter
        Private ReadOnly mMoves As Dictionary(Of String, String())
        Private ReadOnly mRnd As Random
        Private mfTop As Fighter
        Private ReadOnly mdblRoundPoints(Rounds, 1) As Double

        Public Sub New(ByVal A As Fighter, ByVal B As Fighter, ByVal Moves As Dictionary(Of String, String()), ByVal Chance As Random)
            mfA = A
            mfB = B
            mMoves = Moves
            mRnd = Chance
        End Sub

        Public Sub Run()
            For intRound As Integer = 1 To Rounds
                Lines.Add("ROUND " & intRound & " STARTS")
                mfTop = Nothing
                For intX As Integer = 1 To Exchanges
                    Dim intSeconds As Integer = (intX - 1) * (RoundSeconds \ Exchanges) + mRnd.Next(1, RoundSeconds \ Exchanges)
                    Dim strMethod As String = Exchange(intRound)
                    If strMethod IsNot Nothing Then
                        Dim strTime As String = (intSeconds \ 60) & " : " & (intSeconds Mod 60).ToString("00") & " OF ROUND " & intRound
                        Lines.Add(Winner.Name & " WINS BY " & strMethod & " AT THE TIME OF " & strTime & "!")
                        HistoryEntry = Winner.Name & " DEFEATS " & Other(Winner).Name & " BY " & strMethod & " AT THE TIME OF " & strTime
                        AddStats()
                        Exit Sub
                    End If
                Next
                Lines.Add("THE BUZZER SOUNDS!")
                Lines.Add("THE REF SEPARATES THE FIGHTERS")
            Next
            Judge()
            AddStats()
        End Sub

        Private Function Other(ByVal F As Fighter) As Fighter
            If F Is mfA Then Return mfB
            Return mfA
        End Function

        Private Function Roll(ByVal Attack As Double, ByVal Defence As Double) As Boolean
            Return mRnd.NextDouble() * (Attack + Defence) < Attack
        End Function

        Private Function Pick(ByVal Kind As String) As String
            Dim astrMoves() As String = mMoves(Kind)
            Dim strMove As String = astrMoves(mRnd.Next(astrMoves.Length)).Trim()
            If "AEIOU".IndexOf(strMove.Substring(0, 1)) > -1 Then Return "AN " & strMove
            Return "A " & strMove
        End Function

        ''' <summary>Plays one exchange; returns the finish method when it ends the fight.</summary>
        Private Function Exchange(ByVal Round As Integer) As String
            Dim att As Fighter = mfA
            If Not Roll(mfA.Stat(8) + mfA.Stat(9), mfB.Stat(8) + mfB.Stat(9)) Then att = mfB
            If mfTop IsNot Nothing AndAlso mRnd.Next(3) > 0 Then att = mfTop
            Dim def As Fighter = Other(att)
            Dim intSide As Integer = If(att Is mfA, 0, 1)

            If mfTop Is Nothing Then
                Dim dblStrike As Double = Math.Max(att.Stat(10), att.Stat(11))
                Select Case mRnd.Next(10)
                    Case 0
                        Lines.Add(att.Name & " CIRCLES AND FEINTS!")
                    Case 1, 2
                        Dim strMove As String = Pick("TAKEDOWNS")
                        att.TDTried += 1
                        If Roll(att.Stat(13) + att.Stat(12), def.Stat(43) + def.Stat(8)) Then
                            att.TDLanded += 1
                            att.TDDamage += 1
                            mfTop = att
                            Lines.Add(att.Name & " TAKES " & def.Name & " DOWN WITH " & strMove & "!")
                            mdblRoundPoints(Round, intSide) += 3
                        Else
                            Lines.Add(att.Name & " SHOOTS FOR " & strMove & " BUT " & def.Name & " SPRAWLS!")
                        End If
                    Case Else
                        Dim strMove As String = Pick("STRIKES")
                        att.Thrown += 1
                        If Roll(dblStrike + att.Stat(6) + att.Stat(8), def.Stat(8) + def.Stat(18) + def.Stat(12)) Then
                            Return Hit(att, def, strMove, dblStrike, Round, intSide, False)
                        End If
                        Lines.Add(att.Name & " MISSES WITH " & strMove & "!")
                End Select
            ElseIf att Is mfTop Then
                If mRnd.Next(3) = 0 Then
                    Dim strMove As String = Pick("SUBMISSIONS")
                    att.SubTries += 1
                    att.GrapTried += 1
                    If Roll(att.Stat(16) + att.Stat(14), def.Stat(14) + def.Stat(18)) Then
                        att.GrapLanded += 1
                        Lines.Add(att.Name & " LOCKS IN " & strMove & " ON " & def.Name & "!")
                        mdblRoundPoints(Round, intSide) += 3
                        If Roll(att.Stat(16) + att.Stat(17), def.Stat(20) + def.Stat(19) / 2) Then
                            Lines.Add(def.Name & " TAPS OUT!")
                            Winner = att
                            Return "SUBMISSION"
                        End If
                    End If
                    Lines.Add(def.Name & " ESCAPES THE " & strMove.Substring(strMove.IndexOf(" ") + 1) & "!")
                Else
                    att.GrapTried += 1
                    If Roll(att.Stat(15) + att.Stat(14), def.Stat(14) + def.Stat(8)) Then
                        att.GrapLanded += 1
                        Return Hit(att, def, Pick("STRIKES"), att.Stat(15), Round, intSide, True)
                    End If
                    Lines.Add(att.Name & " LOOKS FOR AN OPENING FROM THE TOP!")
                End If
            Else
                If Roll(att.Stat(14) + att.Stat(7), def.Stat(14) + def.Stat(7)) Then
                    mfTop = Nothing
                    Lines.Add(att.Name & " GETS BACK TO HIS FEET!")
                Else
                    Lines.Add(att.Name & " TRIES TO SCRAMBLE FROM THE BOTTOM!")
                End If
            End If
            Return Nothing
        End Function

        Private Function Hit(ByVal Att As Fighter, ByVal Def As Fighter, ByVal Move As String, ByVal Skill As Double, ByVal Round As Integer, ByVal Side As Integer, ByVal Ground As Boolean) As String
            Dim dblDamage As Double = (Skill + Att.Stat(7)) / 2 * (0.5 + mRnd.NextDouble()) * (1 + Att.Stat(17) / 20)
            Def.Damage += dblDamage
            mdblRoundPoints(Round, Side) += dblDamage
            If Ground Then
                Att.GrapDamage += dblDamage
            Else
                Att.Landed += 1
                Att.StrikeDamage += dblDamage
            End If
            Lines.Add(Att.Name & " LANDS " & Move & " ON " & Def.Name & "!")
            If Def.Damage >= Def.Durability Then
                Winner = Att
                If Not Ground AndAlso dblDamage > Skill Then
                    Lines.Add(Def.Name & " IS OUT COLD!")
                    Lines.Add("THE REFEREE STEPS IN AND STOPS THE FIGHT!")
                    Return "KO"
                End If
                Lines.Add("THE REFEREE STEPS IN AND STOPS THE FIGHT!")
                Return "TKO"
            End If
            If Not Def.Hurt AndAlso Def.Damage >= Def.Durability * 0.6 Then
                Def.Hurt = True
                Lines.Add(Def.Name & " IS HURT!")
            End If
            Return Nothing
        End Function

        ''' <summary>
        ''' Three judges score every round; the round scores are written run together, as
        ''' "10 - 99 - 1010 - 9", the way the simulator prints them.
        ''' </summary>
        Private Sub Judge()
            Lines.Add("THE MATCH HAS TO GO TO THE JUDGES")
            Lines.Add("THE JUDGES TALLY THEIR SCORE CARDS")
            Dim intVotes(1) As Integer
            For intJudge As Integer = 1 To 3
                Dim intTotal(1) As Integer
                Dim sbRounds As New StringBuilder
                For intRound As Integer = 1 To Rounds
                    Dim dblEdge As Double = mdblRoundPoints(intRound, 0) - mdblRoundPoints(intRound, 1) + (mRnd.NextDouble() - 0.5) * 4
                    Dim intA As Integer = If(dblEdge < -0.5, 9, 10)
                    Dim intB As Integer = If(dblEdge > 0.5, 9, 10)
                    intTotal(0) += intA
                    intTotal(1) += intB
                    sbRounds.Append(intA & " - " & intB)
                Next
                If intTotal(0) = intTotal(1) Then
                    Lines.Add("JUDGE " & intJudge & " SCORES IT FOR A DRAW!")
                Else
                    Dim intSide As Integer = If(intTotal(0) > intTotal(1), 0, 1)
                    intVotes(intSide) += 1
                    Lines.Add("JUDGE " & intJudge & " SCORES IT FOR " & If(intSide = 0, mfA, mfB).Name & "!")
                End If
                Lines.Add(mfA.Name)
                Lines.Add(intTotal(0).ToString())
                Lines.Add(mfB.Name)
                Lines.Add(intTotal(1).ToString())
                Lines.Add(sbRounds.ToString())
            Next
            If intVotes(0) >= 2 OrElse intVotes(1) >= 2 Then
                Winner = If(intVotes(0) >= 2, mfA, mfB)
                Dim strMethod As String = "SPLIT DECISION"
                If intVotes(0) = 3 OrElse intVotes(1) = 3 Then
                    strMethod = "UNANIMOUS DECISION"
                ElseIf intVotes(0) + intVotes(1) = 2 Then
                    strMethod = "MAJORITY DECISION"
                End If
                Dim strTime As String = (RoundSeconds \ 60) & " : 00 OF ROUND " & Rounds
                Lines.Add("THE WINNER IS " & Winner.Name & "! " & Winner.Name & " WINS BY " & strMethod & " AT THE TIME OF " & strTime & "!")
                HistoryEntry = Winner.Name & " DEFEATS " & Other(Winner).Name & " BY " & strMethod & " AT THE TIME OF " & strTime
            Else
                Lines.Add("THE MATCH IS A DRAW!")
                HistoryEntry = mfA.Name & " AND " & mfB.Name & " FIGHT TO A DRAW AFTER " & Rounds & " ROUNDS"
            End If
        End Sub

        ''' <summary>
        ''' Both fighters' stats as one line each, with no break between a "scored" figure and the
        ''' label after it.
        ''' </summary>
        Private Sub AddStats()
            Dim sbStats As New StringBuilder
            For Each f As Fighter In New Fighter() {mfA, mfB}
                If sbStats.Length > 0 Then sbStats.Append(" ")
                sbStats.Append("STATS FOR " & f.Name & " STRIKES SCORED " & Scored(f.Landed, f.Thrown))
                sbStats.Append("STRIKING AVERAGE DAMAGE " & Average(f.StrikeDamage, f.Landed))
                sbStats.Append(" TAKEDOWNS SCORED " & Scored(f.TDLanded, f.TDTried))
                sbStats.Append("TAKEDOWN AVERAGE DAMAGE " & Average(f.TDDamage, f.TDLanded))
                sbStats.Append(" GRAPPLING ATTACKS SCORED " & Scored(f.GrapLanded, f.GrapTried))
                sbStats.Append("GRAPPLING AVERAGE DAMAGE " & Average(f.GrapDamage, f.GrapLanded))
                sbStats.Append(" SUBMISSION ATTEMPTS " & f.SubTries)
            Next
            Lines.Add(sbStats.ToString())
        End Sub

        Private Shared Function Scored(ByVal Landed As Integer, ByVal Tried As Integer) As String
            Return Landed & " OF " & Tried & " (" & If(Tried = 0, 0, Landed * 100 \ Tried) & "%)"
        End Function

        Private Shared Function Average(ByVal Total As Double, ByVal Count As Integer) As String
            Return If(Count = 0, 0, CInt(Total / Count)).ToString()
        End Function
    End Class
End Module
