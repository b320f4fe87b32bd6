' Generates a new league on disk and, through a second entry point, adds one generated fighter to
' an existing weight class. Both paths run the same steps. PopulateNewFighterFromExisting loads a
' template fighter from a class file. RandomizeFighterStats snaps its stats to half steps and
' moves them to a random total inside the tier band. A stat cap, a name and a free file name are
' then chosen, and a .txt and .ifd pair is written. CreateLeague reads the NewLeagueSpecs held
' since construction, while CreateNewFighter reads its bounds from league.info in the global data
' folder and ignores those specs.
Imports NHBFightViewer.Globals
''' <summary>
''' Builds a new league folder tree, copies the base data files into it, fills each weight class
''' with generated fighters when RoboCans is set or leaves it empty, and saves the league
''' settings. Progress, completion and errors reach the caller only through the events;
''' exceptions are not rethrown.
''' </summary>
Class CreateNewLeague
#Region "Public events"
    Public Event Progress(ByVal Message As String, ByVal Percentage As Integer)
    Public Event Complete()
    Public Event ExceptionCaught(ByVal ex As Exception)
#End Region

#Region "Private objects"
	''' <summary>
	''' Options supplied at construction; CreateLeague and DetermineTierDistributions read them,
	''' CreateNewFighter does not.
	''' </summary>
	Private mlsNew As NewLeagueSpecs
#End Region

#Region "Constructor"
	Public Sub New(ByVal nls As NewLeagueSpecs)
		mlsNew = nls
	End Sub
#End Region

	Public Sub CreateLeague()
		Try
			' LeaguesDirPath is joined without a separator, so it must already end in one.
			' CreateDirectory does not fail when the folder exists, so a league of the same name
			' is reused rather than rejected.
			Dim strLeagueDirPath As String = gAppSettings.LeaguesDirPath & mlsNew.Name & ".league"
			System.IO.Directory.CreateDirectory(strLeagueDirPath)
			RaiseEvent Progress("Creating directory ", 25)
			System.IO.Directory.CreateDirectory(strLeagueDirPath & "\FIGHTER")
			System.IO.Directory.CreateDirectory(strLeagueDirPath & "\FIGHTER\RETIRED")
			RaiseEvent Progress("", 50)
			System.IO.Directory.CreateDirectory(strLeagueDirPath & "\DATA")
			RaiseEvent Progress("", 75)
			System.IO.Directory.CreateDirectory(strLeagueDirPath & "\DATA\Events")
			System.IO.Directory.CreateDirectory(strLeagueDirPath & "\DATA\MOVES")
			RaiseEvent Progress("", 100)

			RaiseEvent Progress("...complete.", 0)

			RaiseEvent Progress("Creating DATA files ", 25)
			' Only top-level files are copied. File.Copy is called without overwrite, so a file
			' already present in the target throws and ends creation through ExceptionCaught.
			Dim strFilesToCopy() As String = IO.Directory.GetFiles(gAppSettings.DataDirPath)
			For Each strFileToCopy In strFilesToCopy
				Dim strFileName As String = System.IO.Path.GetFileName(strFileToCopy)
				IO.File.Copy(strFileToCopy, strLeagueDirPath & "\DATA\" & strFileName)
			Next
			' DataDirPath must end with a separator for this join to reach its MOVES subfolder.
			strFilesToCopy = IO.Directory.GetFiles(gAppSettings.DataDirPath & "MOVES")

			For Each strFileToCopy In strFilesToCopy
				Dim strFileName As String = System.IO.Path.GetFileName(strFileToCopy)
				IO.File.Copy(strFileToCopy, strLeagueDirPath & "\DATA\MOVES\" & strFileName)
			Next
			RaiseEvent Progress("...complete.", 0)

			If mlsNew.RoboCans Then
				' Shared by every weight class, so generated names are unique across the whole
				' league, not just within one class.
				Dim astrUsedNames As New ArrayList
				Dim alFighters As New ArrayList
                For Each strClassFileName In gastrWtClassFiles
                    ' Replace is case-sensitive and removes every "S.txt" occurrence, so a file
                    ' named XS.txt is shown as X and yields the header "xfighters=".
                    RaiseEvent Progress("Creating " & strClassFileName.Replace("S.txt", "") & " robocans.", 100)
                    Dim sbClassFile As New System.Text.StringBuilder
                    sbClassFile.Append(strClassFileName.Replace("S.txt", "").ToLower())
                    sbClassFile.Append("fighters=")
                    Dim alNewWtClass As New ArrayList
                    Dim intTotalCansForClass As Integer = 0

                    Dim alCurrentWtClass As ArrayList = ParseClassFileForFighterData(gAppSettings.FighterDirPath & strClassFileName)
                    ' Every class gets the same quota split, and the three counters record how
                    ' many fighters of each tier have been issued so far.
                    Dim intTierFights() As Integer = DetermineTierDistributions(gmintMaxCansPerClass)
                    Dim intTierCounters() As Integer = {0, 0, 0}
                    Dim intTierSelector As Integer
                    Dim nfd As New NewFighterData
                    Dim ifd As New IntegratedFighterData
                    Dim intTierLB, intTierUB As Integer
                    Randomize()
                    Dim bTierTableFilled As Boolean = False
                    Dim intFightersCreated As Integer = 0

' When the class file holds fewer fighters than the quota, the outer loop walks it again and
' reuses the same fighters as templates until the quota is reached. When it holds none, the
' class is written empty.
                    Do
                        For Each strNewFighterInfo As String In alCurrentWtClass
                            nfd = PopulateNewFighterFromExisting(strNewFighterInfo)
                            ifd = New IntegratedFighterData
                            bTierTableFilled = False
                            ' Convert.ToInt32 rounds half to even, so 2 * Rnd() maps to tier 0 for
                            ' [0, 0.5], tier 1 for (0.5, 1.5) and tier 2 for [1.5, 2). Tier 1 is
                            ' drawn about half the time. A tier whose quota is full is redrawn
                            ' until one with room comes up.
                            While Not bTierTableFilled
                                intTierSelector = Convert.ToInt32(2 * Rnd())
                                If intTierCounters(intTierSelector) < intTierFights(intTierSelector) Then
                                    intTierCounters(intTierSelector) += 1
                                    bTierTableFilled = True
                                End If
                            End While

                            ' Each tier owns a contiguous band of stat totals: StatFloor to
                            ' Tier1Cieling, then the next ceiling plus one up to the following
                            ' one. Higher tiers also start older and with more cash.
                            Select Case intTierSelector
                                Case 0
                                    intTierLB = mlsNew.StatFloor
                                    intTierUB = mlsNew.Tier1Cieling
                                    nfd.RawData(RawData.Age) = (GetRandomNumber(9, 0) + 21).ToString
                                    ifd.CurrentCash = 0
                                Case 1
                                    intTierLB = mlsNew.Tier1Cieling + 1
                                    intTierUB = mlsNew.Tier2Cieling
                                    nfd.RawData(RawData.Age) = (GetRandomNumber(9, 0) + 22).ToString
                                    ifd.CurrentCash = 2500
                                Case 2
                                    intTierLB = mlsNew.Tier2Cieling + 1
                                    intTierUB = mlsNew.Tier3Cieling
                                    nfd.RawData(RawData.Age) = (GetRandomNumber(9, 1) + 23).ToString
                                    ifd.CurrentCash = 8000
                            End Select

                            nfd = RandomizeFighterStats(intTierLB, intTierUB, nfd)

                            If mlsNew.RandomCaps Then
                                ' The random cap is StatsCap minus up to RandomCapValue. For
                                ' example, StatsCap 60 and RandomCapValue 10 give a cap between 50
                                ' and 60.
                                intTierSelector = mlsNew.StatsCap - Convert.ToInt32(mlsNew.RandomCapValue * Rnd())
                                If nfd.StatTotal > intTierSelector Then

                                    'determine range the stat total could be inflated
                                    intTierSelector = (intTierUB - intTierLB) \ 2
                                    ' The headroom starts at half the band width and shrinks until
                                    ' the total plus headroom fits under the tier ceiling. For
                                    ' example, band 31 to 40 with total 38 starts at 4 and stops
                                    ' at 2, giving cap 40.
                                    Do Until intTierSelector + nfd.StatTotal <= intTierUB
                                        intTierSelector -= 1
                                    Loop
                                    ifd.StatCap = Convert.ToInt32(nfd.StatTotal + intTierSelector)
                                Else
                                    ifd.StatCap = intTierSelector
                                End If
                            Else
                                ifd.StatCap = mlsNew.StatsCap
                            End If

                            If mlsNew.RandomNames Then
                                Dim astrName() As String = GetRandomName()
                                Dim strName As String = String.Join(" ", astrName)
                                ' Redraws until the joined "first last" string has not been used
                                ' in this league yet.
                                While astrUsedNames.Contains(strName)
                                    astrName = GetRandomName()
                                    strName = String.Join(" ", astrName)
                                End While
                                astrUsedNames.Add(strName)
                                ifd.FirstName = astrName(0)
                                ifd.LastName = astrName(1)
                                nfd.Name = ifd.FirstName & " " & ifd.LastName
                            Else
                                ' The template's own name is kept. One part becomes the last name
                                ' only, two give first and last, and three or more give first,
                                ' nickname and last, with any further parts dropped.
                                Dim astrNameParts() As String = nfd.Name.Split(Convert.ToChar(" "))
                                Select Case astrNameParts.GetUpperBound(0)
                                    Case 0
                                        ifd.LastName = astrNameParts(0)
                                    Case 1
                                        ifd.FirstName = astrNameParts(0)
                                        ifd.LastName = astrNameParts(1)
                                    Case Is > 1
                                        ifd.FirstName = astrNameParts(0)
                                        ifd.NickName = astrNameParts(1)
                                        ifd.LastName = astrNameParts(2)
                                End Select

                            End If
                            ifd.AutoTrain = mlsNew.AutoTrainDefault
                            ' intTierLB is reused here as the numeric suffix counter for the file
                            ' name.
                            intTierLB = 1
                            ifd.FighterDataFile = ifd.LastName
                            ifd.StarPoints = 1.0
                            ifd.BasePurse = mlsNew.Financial.StartPurse
                            ' Probes Smith.txt, then Smith1.txt, Smith2.txt and so on until no
                            ' fighter file with that name exists in the league's FIGHTER folder.
                            While IO.File.Exists(strLeagueDirPath & "\FIGHTER\" & ifd.FighterDataFile & ".txt")
                                ifd.FighterDataFile = ifd.LastName & intTierLB.ToString
                                intTierLB += 1
                            End While
                            ' Class file entry: the dot separator, the display name, "___" and the
                            ' fighter file name.
                            alNewWtClass.Add("........" & nfd.Name & "___" & ifd.FighterDataFile & ".txt")
                            ' The .txt is written immediately, so the existence check for the next
                            ' fighter sees this name as taken.
                            SaveNewFigherToLeagueFolder(strLeagueDirPath & "\FIGHTER\" & ifd.FighterDataFile & ".txt", nfd)

                            ' The reformatted and adjusted stats are copied from the template into
                            ' the integrated record, so both files hold the same values.
                            With ifd
                                .Conditioning = nfd.Conditioning
                                .Efficiency = nfd.Efficiency
                                .Strength = nfd.Strength
                                .Speed = nfd.Speed
                                .Aggressiveness = nfd.Aggressiveness
                                .Punching = nfd.Punching
                                .Kicking = nfd.Kicking
                                .Clinching = nfd.Clinching
                                .TakeDowns = nfd.TakeDowns
                                .GroundPos = nfd.GroundPos
                                .GroundStrike = nfd.GroundStrike
                                .Submissions = nfd.Submissions
                                .KillerInstinct = nfd.KillerInstinct
                                .Intelligence = nfd.Intelligence
                                .Toughness = nfd.Toughness
                                .Heart = nfd.Heart
                                .Sprawl = nfd.Sprawl
                                .LossTypeHistory = GetBlankTypeHistory()
                                .WinTypeHistory = GetBlankTypeHistory()
                            End With
                            SaveIntegratedFighterData(ifd, strLeagueDirPath & "\FIGHTER\" & ifd.FighterDataFile & ".ifd")
                            intFightersCreated += 1
                            ' Integer division sets the step. With 3 templates each fighter adds
                            ' 33, so three fighters report 99.
                            RaiseEvent Progress("", intFightersCreated * (100 \ alCurrentWtClass.Count))

                            intTotalCansForClass += 1
                            ' Stops mid-pass once the quota is reached. The outer Do then ends on
                            ' the same condition, or at once when the class file had no fighters.
                            If intTotalCansForClass = gmintMaxCansPerClass Then Exit For
                        Next 'fighter in class file
                    Loop While intTotalCansForClass <> gmintMaxCansPerClass AndAlso alCurrentWtClass.Count > 0
                    RaiseEvent Progress("Creating class file", 0)
                    ' The count follows "fighters=" directly, and each entry starts with its own
                    ' dot separator.
                    sbClassFile.Append(alNewWtClass.Count.ToString)
                    ' Every entry starts with the same dots, so sorting the strings orders
                    ' fighters by display name.
                    alNewWtClass.Sort()
                    For x As Integer = 0 To alNewWtClass.Count - 1
                        sbClassFile.Append(alNewWtClass(x))
                        RaiseEvent Progress("", intFightersCreated * (100 \ alNewWtClass.Count))
                    Next 'x
                    ' StreamWriter on a path creates or overwrites the file, replacing the copy
                    ' made earlier if one exists.
                    Dim swClassFile As New IO.StreamWriter(strLeagueDirPath & "\FIGHTER\" & strClassFileName)
                    swClassFile.Write(sbClassFile.ToString)
                    swClassFile.Close()
                    RaiseEvent Progress("...complete.", 0)

                Next 'class file
			Else
				For Each strClassFileName In gastrWtClassFiles
					' Without RoboCans each class file holds only its header with a zero count.
					IO.File.WriteAllText(strLeagueDirPath & "\FIGHTER\" & strClassFileName, strClassFileName.Replace("S.txt", "").ToLower() & "fighters=0")
				Next
			End If

			' league.info is written after all fighters, so it only appears when every earlier
			' step succeeded.
			Dim retLgInfo As New LeagueInfo
			retLgInfo.Name = mlsNew.Name
			retLgInfo.Description = mlsNew.Description
			retLgInfo.Tier1Cieling = mlsNew.Tier1Cieling
			retLgInfo.Tier2Cieling = mlsNew.Tier2Cieling
			retLgInfo.Tier3Cieling = mlsNew.Tier3Cieling
			retLgInfo.SP = mlsNew.StarPoints
			retLgInfo.Financial = mlsNew.Financial
			retLgInfo.StatFloor = mlsNew.StatFloor
			SaveLeagueInfo(retLgInfo, strLeagueDirPath & "\DATA\league.info")
			RaiseEvent Progress("Creating league info file", 100)
			RaiseEvent Progress("...complete.", 0)
			RaiseEvent Progress(Environment.NewLine & "***League creation complete***", 0)
			' Complete is raised only on the success path; any exception skips it and raises
			' ExceptionCaught instead.
			RaiseEvent Complete()
		Catch ex As Exception
			RaiseEvent ExceptionCaught(ex)
		End Try
	End Sub

	''' <summary>
	''' Adds one fighter of the given tier to a class file in the global fighter folder. It raises
	''' no events and catches nothing, so IO or parse errors reach the caller.
	''' </summary>
	Public Sub CreateNewFighter(ByVal WtClass As String, ByVal Tier As Globals.TierLevel)
		Dim strWtClassPath As String = gAppSettings.FighterDirPath & WtClass
		' Accepts the class name with or without the .txt extension.
		If Not strWtClassPath.EndsWith(".txt") Then strWtClassPath &= ".txt"
		' The raw text is kept both for the name-uniqueness check and for rewriting the class file
		' at the end.
		Dim sr As New System.IO.StreamReader(strWtClassPath)
		Dim strFileText As String = sr.ReadToEnd
		sr.Close()

		Dim arrFighters As ArrayList = ParseClassFileForFighterData(strWtClassPath)
		Dim intCounter, intLB, intUB As Integer
		' Picks a random existing fighter in the class as the stat template.
		intCounter = GetRandomNumber(arrFighters.Count - 1, 0)
		Dim ifdNewFighter As New IntegratedFighterData
		Dim nfdNewFighter As NewFighterData = PopulateNewFighterFromExisting(Convert.ToString(arrFighters(intCounter)))
		Dim lifCurrent As LeagueInfo = LoadLeagueInfo(gAppSettings.DataDirPath & "league.info")
		Select Case Tier
			Case TierLevel.Newcomer
				intLB = lifCurrent.StatFloor
				intUB = lifCurrent.Tier1Cieling
				nfdNewFighter.RawData(RawData.Age) = (GetRandomNumber(9, 0) + 21).ToString
				ifdNewFighter.CurrentCash = 0
			Case TierLevel.Veteran
				intLB = lifCurrent.Tier1Cieling + 1
				intUB = lifCurrent.Tier2Cieling
				nfdNewFighter.RawData(RawData.Age) = (GetRandomNumber(9, 0) + 22).ToString
				ifdNewFighter.CurrentCash = 2500
			Case TierLevel.Elite
				intLB = lifCurrent.Tier2Cieling + 1
				intUB = lifCurrent.Tier3Cieling
				nfdNewFighter.RawData(RawData.Age) = (GetRandomNumber(9, 1) + 23).ToString
				ifdNewFighter.CurrentCash = 8000
		End Select
		nfdNewFighter = RandomizeFighterStats(intLB, intUB, nfdNewFighter)
		' The cap is drawn between StatFloor and Tier3Cieling. For example, a floor of 30 and a
		' ceiling of 60 give Tier3Cieling minus up to 30.
		intCounter = lifCurrent.Tier3Cieling - Convert.ToInt32((lifCurrent.Tier3Cieling - lifCurrent.StatFloor) * Rnd())
		If nfdNewFighter.StatTotal > intCounter Then
			intCounter = (intUB - intLB) \ 2
			Do Until intCounter + nfdNewFighter.StatTotal <= intUB
				intCounter -= 1
			Loop
			ifdNewFighter.StatCap = Convert.ToInt32(nfdNewFighter.StatTotal + intCounter)
		Else
			ifdNewFighter.StatCap = intCounter
		End If
		Dim strName() As String = GetRandomName()
		Dim strCurrentName As String = String.Join(" ", strName)
		' A name is rejected when it appears anywhere in the class file text as a substring, not
		' only as a whole entry.
		While strFileText.IndexOf(strCurrentName) <> -1
			strName = GetRandomName()
			strCurrentName = String.Join(" ", strName)
		End While
		ifdNewFighter.FirstName = strName(0)
		ifdNewFighter.LastName = strName(1)
		nfdNewFighter.Name = ifdNewFighter.FirstName & " " & ifdNewFighter.LastName
		ifdNewFighter.AutoTrain = True
		intLB = 1
		ifdNewFighter.FighterDataFile = ifdNewFighter.LastName
		ifdNewFighter.StarPoints = 1.0
		ifdNewFighter.BasePurse = 500
		' Unlike CreateLeague, file names are probed in the global fighter folder.
		While IO.File.Exists(gAppSettings.FighterDirPath & ifdNewFighter.FighterDataFile & ".txt")
			ifdNewFighter.FighterDataFile = ifdNewFighter.LastName & intLB.ToString
			intLB += 1
		End While
		SaveNewFigherToLeagueFolder(gAppSettings.FighterDirPath & ifdNewFighter.FighterDataFile & ".txt", nfdNewFighter)

		With ifdNewFighter
			.Conditioning = nfdNewFighter.Conditioning
			.Efficiency = nfdNewFighter.Efficiency
			.Strength = nfdNewFighter.Strength
			.Speed = nfdNewFighter.Speed
			.Aggressiveness = nfdNewFighter.Aggressiveness
			.Punching = nfdNewFighter.Punching
			.Kicking = nfdNewFighter.Kicking
			.Clinching = nfdNewFighter.Clinching
			.TakeDowns = nfdNewFighter.TakeDowns
			.GroundPos = nfdNewFighter.GroundPos
			.GroundStrike = nfdNewFighter.GroundStrike
			.Submissions = nfdNewFighter.Submissions
			.KillerInstinct = nfdNewFighter.KillerInstinct
			.Intelligence = nfdNewFighter.Intelligence
			.Toughness = nfdNewFighter.Toughness
			.Heart = nfdNewFighter.Heart
			.Sprawl = nfdNewFighter.Sprawl
			.LossTypeHistory = GetBlankTypeHistory()
			.WinTypeHistory = GetBlankTypeHistory()
		End With
		SaveIntegratedFighterData(ifdNewFighter, gAppSettings.FighterDirPath & ifdNewFighter.FighterDataFile & ".ifd")
		' The header count is raised first and the new entry is appended at the end, so this class
		' file is not re-sorted.
		strFileText = RaiseClassFileCount(strFileText)
		strFileText = strFileText & "........" & nfdNewFighter.Name & "___" & ifdNewFighter.FighterDataFile & ".txt"
		' False overwrites the whole class file with the updated text.
		Dim sw As New IO.StreamWriter(strWtClassPath, False)
		sw.Write(strFileText)
		sw.Flush()
		sw.Close()
	End Sub

#Region "Private methods"
	''' <summary>
	''' Splits FighterCount by the three tier percentages, then nudges the parts round-robin from
	''' tier 0 until they sum exactly. For example, 10 fighters at 33/33/34 give 3, 3, 3 (sum 9),
	''' and one is added to tier 0 for 4, 3, 3.
	''' </summary>
	Private Function DetermineTierDistributions(ByVal FighterCount As Integer) As Integer()
		Dim aintTierTotals As Integer() = {0, 0, 0}
		aintTierTotals(0) = Convert.ToInt32(FighterCount * (mlsNew.Tier1Distribution / 100.0))
		aintTierTotals(1) = Convert.ToInt32(FighterCount * (mlsNew.Tier2Distribution / 100.0))
		aintTierTotals(2) = Convert.ToInt32(FighterCount * (mlsNew.Tier3Distribution / 100.0))
		Dim intSum As Integer = aintTierTotals(0) + aintTierTotals(1) + aintTierTotals(2)
		Dim intIndex As Integer = 0
		' Rounding can overshoot as well. For example, 5 fighters at 50/50/0 round 2.5 to 2 each
		' (half to even), so the fix-up goes the other way.
		If intSum > FighterCount Then
			While intSum <> FighterCount
				aintTierTotals(intIndex) -= 1
				intIndex += 1
				If intIndex = 3 Then intIndex = 0
				intSum = aintTierTotals(0) + aintTierTotals(1) + aintTierTotals(2)
			End While
		ElseIf intSum < FighterCount Then
			While intSum <> FighterCount
				aintTierTotals(intIndex) += 1
				intIndex += 1
				If intIndex = 3 Then intIndex = 0
				intSum = aintTierTotals(0) + aintTierTotals(1) + aintTierTotals(2)
			End While
		End If
		Return aintTierTotals
	End Function

	''' <summary>
	''' The same group code is passed to both lookups, so the first and last names come from one
	''' group.
	''' </summary>
	Private Function GetRandomName() As String()
		Dim strName(1) As String
		Dim strNameType As String
		Randomize()
		' 100 * Rnd() rounds to 0 through 100, and the three ranges cover every value, so
		' strNameType is always set.
		Select Case Convert.ToInt32(100 * Rnd())
			'most likely a english name
			Case 0 To 60 : strNameType = "E"
				'one of the next most common group persians and asians
			Case 61 To 80 : strNameType = "J"
				'least populated group
			Case 81 To 100 : strNameType = "Span"
		End Select

		strName(0) = GetRandomFirstName(strNameType)
		strName(1) = GetRandomLastName(strNameType)
		Return strName
	End Function

	''' <summary>
	''' Builds a fresh fighter from a template's raw fields. It strips the "fighter=" prefix that
	''' SaveNewFigherToLeagueFolder adds, parses each stat as a Double, and resets the career
	''' record.
	''' </summary>
	Private Function PopulateNewFighterFromExisting(ByVal FighterDataFileName As String) As NewFighterData
		Dim nfd As New NewFighterData()
		nfd.RawData = LoadRawFighterDataFromSimFile(FighterDataFileName)
		With nfd
			.Name = .RawData(RawData.Name).Replace("fighter=", "")

			.Conditioning = Convert.ToDouble(.RawData(RawData.Conditioning))
			.Efficiency = Convert.ToDouble(.RawData(RawData.Efficiency))
			.Strength = Convert.ToDouble(.RawData(RawData.Strength))
			.Speed = Convert.ToDouble(.RawData(RawData.Speed))
			.Aggressiveness = Convert.ToDouble(.RawData(RawData.Aggressiveness))
			.Punching = Convert.ToDouble(.RawData(RawData.Punching))
			.Kicking = Convert.ToDouble(.RawData(RawData.Kicking))
			.Clinching = Convert.ToDouble(.RawData(RawData.Clinching))
			.TakeDowns = Convert.ToDouble(.RawData(RawData.TakeDowns))
			.GroundPos = Convert.ToDouble(.RawData(RawData.GroundPos))
			.GroundStrike = Convert.ToDouble(.RawData(RawData.GroundStrike))
			.Submissions = Convert.ToDouble(.RawData(RawData.Submissions))
			.KillerInstinct = Convert.ToDouble(.RawData(RawData.KillerInstinct))
			.Intelligence = Convert.ToDouble(.RawData(RawData.Intelligence))
			.Toughness = Convert.ToDouble(.RawData(RawData.Toughness))
			.Heart = Convert.ToDouble(.RawData(RawData.Heart))
			.Sprawl = Convert.ToDouble(.RawData(RawData.Sprawl))

			' Wins, losses, draws, ranking, team and fight history are reset so the new fighter
			' starts without the template's record.
			.RawData(RawData.Wins) = "0"
			.RawData(RawData.Losses) = "0"
			.RawData(RawData.Draws) = "0"
			.RawData(41) = "true"
			.RawData(RawData.Ranking) = "1000"
			.RawData(RawData.Team) = "none"
			.RawData(RawData.FightHistory) = ""

			' Weight is capped at 265 and height in feet is kept between 5 and 6.
			If Convert.ToInt32(.RawData(RawData.Weight)) > 265 Then .RawData(RawData.Weight) = "265"
			If Convert.ToInt32(.RawData(RawData.HeightFeet)) > 6 Then .RawData(RawData.HeightFeet) = "6"
			If Convert.ToInt32(.RawData(RawData.HeightFeet)) < 5 Then .RawData(RawData.HeightFeet) = "5"
		End With

		Return nfd
	End Function

	''' <summary>
	''' Snaps every stat to a half step, then moves stats by 0.5 until StatTotal equals a random
	''' target within the band.
	''' </summary>
	Private Function RandomizeFighterStats(ByVal TierLB As Integer, ByVal TierUB As Integer, ByVal NFD As NewFighterData) As NewFighterData
		Dim dcInflator As Double = 0
		Dim dcTargetStatTotal As Double = 0
		Randomize()
		' The target is an integer in the band. For example, LB 31 and UB 40 with Rnd 0.5 give 31
		' + round(4.5), which is 31 + 4 = 35 (half to even).
		dcTargetStatTotal = TierLB + Convert.ToInt32((TierUB - TierLB) * Rnd())

		With NFD
			'reformat stats to conform to 0.0 0.5 1.0 1.5 2.0 2.5 posible values
			.Aggressiveness = ReformatStat(.Aggressiveness)
			.Clinching = ReformatStat(.Clinching)
			.Conditioning = ReformatStat(.Conditioning)
			.Efficiency = ReformatStat(.Efficiency)
			.GroundPos = ReformatStat(.GroundPos)
			.GroundStrike = ReformatStat(.GroundStrike)
			.Heart = ReformatStat(.Heart)
			.Intelligence = ReformatStat(.Intelligence)
			.Kicking = ReformatStat(.Kicking)
			.KillerInstinct = ReformatStat(.KillerInstinct)
			.Punching = ReformatStat(.Punching)
			.Speed = ReformatStat(.Speed)
			.Strength = ReformatStat(.Strength)
			.Submissions = ReformatStat(.Submissions)
			.TakeDowns = ReformatStat(.TakeDowns)
			.Toughness = ReformatStat(.Toughness)
			.Sprawl = ReformatStat(.Sprawl)

			'Adjust stat total towards stat requirement
			If .StatTotal < dcTargetStatTotal Then
				dcInflator = 0.5
			ElseIf .StatTotal > dcTargetStatTotal Then
				dcInflator = -0.5
			Else
				dcInflator = 0
			End If
			Dim intIndex As Integer = 0
			' Each pass changes one stat by half a point in the chosen direction. For example, a
			' total of 30 against a target of 32 raises Aggressiveness, Clinching, Conditioning
			' and Efficiency in turn.
			While .StatTotal <> dcTargetStatTotal
				Select Case intIndex
					Case 0 : .Aggressiveness += dcInflator
					Case 1 : .Clinching += dcInflator
					Case 2 : .Conditioning += dcInflator
					Case 3 : .Efficiency += dcInflator
					Case 4 : .GroundPos += dcInflator
					Case 5 : .GroundStrike += dcInflator
					Case 7 : .Intelligence += dcInflator
					Case 8 : .Kicking += dcInflator
					Case 9 : .KillerInstinct += dcInflator
					Case 10 : .Punching += dcInflator
					Case 11 : .Speed += dcInflator
					Case 12 : .Strength += dcInflator
					Case 13 : .Submissions += dcInflator
					Case 14 : .TakeDowns += dcInflator
					' Indexes 6 and 15 have no branch, so Heart and Toughness are never adjusted.
					' Setting -1 here makes the increment wrap the cycle back to 0.
					Case 16 : .Sprawl += dcInflator : intIndex = -1
				End Select
				intIndex += 1
			End While
		End With
		Return NFD
	End Function

	''' <summary>
	''' Rounds the stat times ten, divides by 5 and halves the result, truncating down to a half
	''' step. For example, 1.7 gives 17, then 3 remainder 2, then 1.5.
	''' </summary>
	Private Function ReformatStat(ByVal Stat As Double) As Double
		Dim dcNewStat As Double = 0
		Dim intNewStat, intRemainder As Integer
		intNewStat = Math.DivRem(Convert.ToInt32(Stat * 10), 5, intRemainder)
		dcNewStat = intNewStat / 2
		Return dcNewStat
	End Function

	''' <summary>
	''' Writes the stat properties back into RawData, because the file is built from RawData only,
	''' and any change made only to the properties would otherwise be lost.
	''' </summary>
	Private Sub SaveNewFigherToLeagueFolder(ByVal SavePath As String, ByVal NFD As NewFighterData)
		Dim strData As String
		With NFD
			.RawData(RawData.Name) = .Name
			.RawData(RawData.Conditioning) = .Conditioning.ToString
			.RawData(RawData.Efficiency) = .Efficiency.ToString
			.RawData(RawData.Strength) = .Strength.ToString
			.RawData(RawData.Speed) = .Speed.ToString
			.RawData(RawData.Aggressiveness) = .Aggressiveness.ToString
			.RawData(RawData.Punching) = .Punching.ToString
			.RawData(RawData.Kicking) = .Kicking.ToString
			.RawData(RawData.Clinching) = .Clinching.ToString
			.RawData(RawData.TakeDowns) = .TakeDowns.ToString
			.RawData(RawData.GroundPos) = .GroundPos.ToString
			.RawData(RawData.GroundStrike) = .GroundStrike.ToString
			.RawData(RawData.Submissions) = .Submissions.ToString
			.RawData(RawData.KillerInstinct) = .KillerInstinct.ToString
			.RawData(RawData.Intelligence) = .Intelligence.ToString
			.RawData(RawData.Toughness) = .Toughness.ToString
			.RawData(RawData.Heart) = .Heart.ToString
			.RawData(RawData.Sprawl) = .Sprawl.ToString

			strData = "fighter="
			' The raw fields are joined with the same dot separator the class file entries use,
			' after the "fighter=" prefix that PopulateNewFighterFromExisting strips again.
			strData &= String.Join("........", .RawData)
			Dim sw As New System.IO.StreamWriter(SavePath)
			sw.Write(strData)
			sw.Close()
		End With
	End Sub

#End Region

End Class
