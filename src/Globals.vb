' Shared helpers and data classes for running a fight league on top of a simulator's fighter
' files. Weight class files mark each fighter entry with '___' followed by a .txt file name.
' ParseClassFileForFighterData pulls those names out, and the matching .ifd XML records are loaded
' with XmlSerializer. Each fighter's StatTotal is then placed in a tier by the ceilings in
' league.info before the fighter is sorted, graded or reported. Simulator .txt files are read
' separately as fields split on runs of eight dots and indexed by the RawData enum. Every folder
' path comes from the shared gAppSettings, which must be assigned before any file method here
' runs.
Option Compare Text

Public Class Globals

#Region " Constants "

  ''' <summary>
  ''' One shared formatting-options instance for the whole program; it holds the UFCOptions defaults
  ''' until its Load reads options.config.
  ''' </summary>
  Friend Shared gUFCOptions As New FightFormatOptions.UFCOptions
  ''' <summary>
  ''' Folder of the running executable with a trailing backslash, so file names can be appended
  ''' directly; the name files, appsettings.config and options.config are read from here.
  ''' </summary>
  Friend Shared gstrEXEPath As String = _
      Application.StartupPath & "\"
  ''' <summary>
  ''' Holds the simulator root and the folders derived from it. It is Nothing until assigned, for
  ''' example from AppSettings.Load, and every method that builds a path from it needs it set first.
  ''' </summary>
  Friend Shared gAppSettings As AppSettings
  ''' <summary>
  ''' A line feed alone, not Environment.NewLine, separates the rows built by GetBlankTypeHistory.
  ''' </summary>
  Friend Shared gcLF As Char = ControlChars.Lf
  ''' <summary>
  ''' Working separator: runs of eight dots in simulator and class files are turned into carets so
  ''' String.Split can cut on a single character, and turned back before writing.
  ''' </summary>
  Friend Shared gcCaret As Char = Convert.ToChar("^")
  ''' <summary>
  ''' Weight class files in the fighter folder, heaviest first. GetAvgs and RecommendRetirement walk
  ''' them in this order, and each name is the initials from GetWtClassInitialsFromName plus '.txt'.
  ''' </summary>
  Friend Shared gastrWtClassFiles() As String = {"HWS.txt", "LHWS.txt", "MWS.txt", "WWS.txt", "LWS.txt"}
  Friend Shared gmintMaxCansPerClass As Integer = 75

  ''' <summary>
  ''' Prices raising a stat by AmtToTrain tenths of a point, where the price of each tenth rises
  ''' steeply with the whole-number part of the stat it starts from.
  ''' </summary>
  Public Shared Function CostToTrain( _
    ByVal StartingStat As Double, _
    ByVal AmtToTrain As Integer) As Integer

    Dim intReturn As Integer
    ' Works in tenths: a stat of 9.8 becomes 98, and each pass of the loop trains one tenth.
    ' Convert.ToInt32 rounds to the nearest tenth rather than truncating.
    Dim intTempStat As Integer = Convert.ToInt32(StartingStat * 10)
    Dim intRemainder As Integer
    Dim x As Integer

    For x = 1 To AmtToTrain
      ' DivRem returns the whole-number part of the current stat, which picks the price; the
      ' remainder is discarded. Tracing 9.8 trained by 3 gives 98 and 99, each with whole part 9
      ' at 2400, then 100 with whole part 10 at 5000, for a total of 9800.
      Select Case Math.DivRem(intTempStat, 10, intRemainder)
        Case 1
          intReturn += 10
        Case 2
          intReturn += 20
        Case 3
          intReturn += 40
        Case 4
          intReturn += 60
        Case 5
          intReturn += 100
        Case 6
          intReturn += 200
        Case 7
          intReturn += 500
        Case 8
          intReturn += 1200
        Case 9
          intReturn += 2400
        Case 10
          intReturn += 5000
        Case 11
          intReturn += 8000
        Case 12
          intReturn += 10000
        Case 13
          intReturn += 20000
        Case 14
          intReturn += 40000
        ' Whole parts of 15 and above, and also 0 or negatives, all cost 80000 per tenth.
        Case Else
          intReturn += 80000
      End Select
      ' The counter moves on only after charging, so the step that crosses a whole number is
      ' priced at the lower bracket, as with 9.9 in the trace above.
      intTempStat += 1
    Next

    Return intReturn
  End Function

  ''' <summary>
  ''' Starts a program or opens a file through the shell and returns at once without waiting or
  ''' reading any output.
  ''' </summary>
  Friend Shared Sub ExecuteAndForget( _
   ByVal ExecutablePath As String, _
   ByVal Arguments As String, _
   ByVal WindowState As ProcessWindowStyle)

    Dim prcExecute As New Process()

    With prcExecute.StartInfo
      .FileName = ExecutablePath
      .Arguments = Arguments
      ' Shell execution lets the path be any file the shell can open, not just an executable, and
      ' it is what makes WindowStyle take effect; stream redirection has to stay off when it is
      ' used.
      .UseShellExecute = True
      .WindowStyle = WindowState
      .RedirectStandardInput = False
      .RedirectStandardOutput = False
      .RedirectStandardError = False
    End With

    prcExecute.Start()
    ' Close only releases this Process object's resources; the started program keeps running.
    prcExecute.Close()
  End Sub

  ''' <summary>
  ''' Writes a report to Avgs.txt in the data folder giving, for each weight class and tier, the
  ''' average, high and low of Toughness, Heart and Intelligence, then shows a message box.
  ''' </summary>
  Public Shared Function GetAvgs() As String
    Dim strResults As String
    Dim ObjLeagueInfo As Globals.LeagueInfo
    Dim sbReport As New System.Text.StringBuilder()

    ' Tier ceilings are read from league.info once, for the whole report.
    ObjLeagueInfo = LoadLeagueInfo(gAppSettings.DataDirPath & "league.info")

    Dim swWriter As System.IO.StreamWriter
    Dim alFighters As ArrayList
    Dim ifdFighter As IntegratedFighterData
    Dim strClassFile As String
    Dim intCount() As Integer
    Dim dblHeartHigh(), dblHeartLow(), dblHeartTotal() As Double
    Dim dblIntHigh(), dblIntLow(), dblIntTotal() As Double
    Dim dblToughHigh(), dblToughLow(), dblToughTotal() As Double
    Dim strFighter As String
    Dim enumTierLevel As TierLevel
    Dim intX As Integer
    Dim dblAvg As Double

    For Each strClassFile In gastrWtClassFiles
      With sbReport
        .Append("*************")
        .Append(strClassFile)
        .Append("*************")
        .Append(Environment.NewLine)
        .Append(Environment.NewLine)
      End With

      ' Each array has one slot per TierLevel (Newcomer 0, Veteran 1, Elite 2) and is reset for
      ' every weight class. Lows start at 20 and highs at 0, so a tier with no fighters reports
      ' those starting values.
      dblToughTotal = New Double() {0, 0, 0}
      dblToughHigh = New Double() {0, 0, 0}
      dblToughLow = New Double() {20, 20, 20}
      dblHeartTotal = New Double() {0, 0, 0}
      dblHeartHigh = New Double() {0, 0, 0}
      dblHeartLow = New Double() {20, 20, 20}
      dblIntTotal = New Double() {0, 0, 0}
      dblIntHigh = New Double() {0, 0, 0}
      dblIntLow = New Double() {20, 20, 20}
      intCount = New Integer() {0, 0, 0}

      alFighters = ParseClassFileForFighterData(gAppSettings.FighterDirPath & strClassFile)

      For Each strFighter In alFighters
        ' A class file entry names the simulator's .txt file; the XML fighter record sits beside
        ' it under the same name with an .ifd extension.
        ifdFighter = LoadIntegratedFighterData(gAppSettings.FighterDirPath & strFighter.Replace(".txt", ".ifd"))
        ' The enum value is used directly as the array index for every total, high and low below.
        enumTierLevel = GetTierFromStatTotal(ifdFighter.StatTotal, ObjLeagueInfo)

        dblToughTotal(enumTierLevel) += ifdFighter.Toughness
        If ifdFighter.Toughness > dblToughHigh(enumTierLevel) Then dblToughHigh(enumTierLevel) = ifdFighter.Toughness
        If ifdFighter.Toughness < dblToughLow(enumTierLevel) Then dblToughLow(enumTierLevel) = ifdFighter.Toughness

        dblHeartTotal(enumTierLevel) += ifdFighter.Heart
        If ifdFighter.Heart > dblHeartHigh(enumTierLevel) Then dblHeartHigh(enumTierLevel) = ifdFighter.Heart
        If ifdFighter.Heart < dblHeartLow(enumTierLevel) Then dblHeartLow(enumTierLevel) = ifdFighter.Heart

        dblIntTotal(enumTierLevel) += ifdFighter.Intelligence
        If ifdFighter.Intelligence > dblIntHigh(enumTierLevel) Then dblIntHigh(enumTierLevel) = ifdFighter.Intelligence
        If ifdFighter.Intelligence < dblIntLow(enumTierLevel) Then dblIntLow(enumTierLevel) = ifdFighter.Intelligence

        intCount(enumTierLevel) += 1
      Next

      ' For a tier with no fighters, the average is 0 divided by 0, which for Double is NaN and
      ' prints as 'NaN'. The '##.##' format rounds to two places and suppresses zeros, so 7.456
      ' prints as '7.46' and 0 prints as an empty string.
      For intX = 0 To 2
        With sbReport
          .Append("Level " & (intX + 1).ToString)
          .Append(Environment.NewLine)
          .Append("     Tough Avg: ")
          dblAvg = dblToughTotal(intX) / intCount(intX)
          .Append(dblAvg.ToString("##.##"))
          .Append(Environment.NewLine)
          .Append("     Tough High: ")
          .Append(dblToughHigh(intX).ToString("##.##"))
          .Append(Environment.NewLine)
          .Append("     Tough Low: ")
          .Append(dblToughLow(intX).ToString("##.##"))
          .Append(Environment.NewLine)
          .Append(Environment.NewLine)
          .Append("     Heart Avg: ")
          dblAvg = dblHeartTotal(intX) / intCount(intX)
          .Append(dblAvg.ToString("##.##"))
          .Append(Environment.NewLine)
          .Append("     Heart High: ")
          .Append(dblHeartHigh(intX).ToString("##.##"))
          .Append(Environment.NewLine)
          .Append("     Heart Low: ")
          .Append(dblHeartLow(intX).ToString("##.##"))
          .Append(Environment.NewLine)
          .Append(Environment.NewLine)
          .Append("     Intelligence Avg: ")
          dblAvg = dblIntTotal(intX) / intCount(intX)
          .Append(dblAvg.ToString("##.##"))
          .Append(Environment.NewLine)
          .Append("     Intelligence High: ")
          .Append(dblIntHigh(intX).ToString("##.##"))
          .Append(Environment.NewLine)
          .Append("     Intelligence Low: ")
          .Append(dblIntLow(intX).ToString("##.##"))
          .Append(Environment.NewLine)
          .Append(Environment.NewLine)
          .Append(Environment.NewLine)
        End With
      Next
    Next

    ' False overwrites any earlier Avgs.txt instead of appending to it.
    swWriter = New System.IO.StreamWriter(gAppSettings.DataDirPath & "Avgs.txt", False)
    swWriter.Write(sbReport.ToString)
    swWriter.Flush()
    swWriter.Close()
    MessageBox.Show("done")

    Return strResults
  End Function

  ''' <summary>
  ''' Builds a zeroed history with one line per finish type, joined by line feeds with none after
  ''' the last line. The lines read 'KO 0 0', 'Submission 0 0', 'TKO 0 0' and 'Decision 0 0', in
  ''' reverse of FinishType's declared order.
  ''' </summary>
  Public Shared Function GetBlankTypeHistory() As String
    Dim sbHistory As New System.Text.StringBuilder()

    With sbHistory
      .Append(FinishType.KO.ToString)
      .Append(" 0 0")
      .Append(gcLF)
      .Append(FinishType.Submission.ToString)
      .Append(" 0 0")
      .Append(gcLF)
      .Append(FinishType.TKO.ToString)
      .Append(" 0 0")
      .Append(gcLF)
      .Append(FinishType.Decision.ToString)
      .Append(" 0 0")
    End With

    Return sbHistory.ToString
  End Function

  ''' <summary>
  ''' Maps a weight class name, singular or plural, to the initials of its class file. Under Option
  ''' Compare Text the = tests ignore case, so ' heavyweights ' and 'HEAVYWEIGHT' both give 'HWS'
  ''' after Trim. Any other text gives Nothing.
  ''' </summary>
  Public Shared Function GetWtClassInitialsFromName(ByVal WtClass As String) As String
    Dim strWtClass As String = WtClass.Trim

    If strWtClass = "Heavyweight" _
        OrElse strWtClass = "Heavyweights" Then
      Return "HWS"

    ElseIf strWtClass = "Light Heavyweight" _
        OrElse strWtClass = "Light Heavyweights" Then
      Return "LHWS"

    ElseIf strWtClass = "Middleweight" _
        OrElse strWtClass = "Middleweights" Then
      Return "MWS"

    ElseIf strWtClass = "Welterweight" _
        OrElse strWtClass = "Welterweights" Then
      Return "WWS"

    ElseIf strWtClass = "Lightweight" _
        OrElse strWtClass = "Lightweights" Then
      Return "LWS"

    Else
      Return Nothing

    End If
  End Function

  ''' <summary>
  ''' Loads the .ifd record of every entry in the class file, in file order. A missing .ifd file
  ''' stops the whole call with the StreamReader's exception.
  ''' </summary>
  Public Shared Function GetFighterListAllUnsorted(ByVal SourceFile As String) As ArrayList
    'PURPOSE: Obtain an unsorted list of fighters from the specified weight class file.

    Dim objFighters As ArrayList = ParseClassFileForFighterData(Globals.gAppSettings.FighterDirPath & SourceFile)
    Dim List As New ArrayList
    Dim objFighter As IntegratedFighterData
    Dim f As String

    For Each f In objFighters
      f = f.Replace(".txt", ".ifd")
      objFighter = Globals.LoadIntegratedFighterData(Globals.gAppSettings.FighterDirPath & f)
      List.Add(objFighter)
    Next

    Return List
  End Function

  ''' <summary>
  ''' Same loading as GetFighterListAllUnsorted, but the fighters are split by tier into three inner
  ''' lists.
  ''' </summary>
  Public Shared Function GetFighterListTieredUnsorted(ByVal SourceFile As String) As ArrayList
    'PURPOSE: Obtain an unsorted list of fighters from the specified weight class file.

    'RESULT: ArrayList:
    '  Index 0 = Newcomers subList
    '  Index 1 = Veterans subList
    '  Index 2 = Elites subList

    Dim objFighters As ArrayList = ParseClassFileForFighterData(Globals.gAppSettings.FighterDirPath & SourceFile)
    Dim List As New ArrayList
    Dim objFighter As IntegratedFighterData
    ' There is one list per TierLevel, so the returned outer list holds Newcomers at 0, Veterans
    ' at 1 and Elites at 2, and each inner list may be empty.
    Dim alTierLists(2) As ArrayList
    Dim intX As Integer
    Dim f As String
    Dim ObjLeagueInfo As Globals.LeagueInfo

    For intX = 0 To 2
      alTierLists(intX) = New ArrayList()
    Next

    For Each f In objFighters
      f = f.Replace(".txt", ".ifd")
      objFighter = Globals.LoadIntegratedFighterData(Globals.gAppSettings.FighterDirPath & f)
      ' league.info is read again for every fighter, so the ceilings applied are whatever is on
      ' disk at that moment.
      ObjLeagueInfo = Globals.LoadLeagueInfo(gAppSettings.DataDirPath & "league.info")
      alTierLists(GetTierFromStatTotal(objFighter.StatTotal, ObjLeagueInfo)).Add(objFighter)
    Next

    For intX = 0 To 2
      List.Add(alTierLists(intX))
    Next

    Return List
  End Function

  ''' <summary>
  ''' Picks a random first name from NameFiles\&lt;letter&gt;MN.txt beside the executable, a single
  ''' line of space-separated names, and returns it with only its first letter capitalised.
  ''' </summary>
  Public Shared Function GetRandomFirstName(ByVal FileLetter As String) As String
    Dim arrStringFirstNames() As String
    Dim strResults As String
    Dim NameSR As New System.IO.StreamReader(Globals.gstrEXEPath & "NameFiles\" & FileLetter & "MN.txt")
    Dim intResult As Integer
    Dim strName As String = NameSR.ReadToEnd.Trim
    Dim arrSeparators(0) As Char

    arrSeparators(0) = Convert.ToChar(32)
    ' RemoveEmptyEntries drops the blanks left by repeated spaces, so every slot holds a name.
    arrStringFirstNames = strName.Split(arrSeparators, StringSplitOptions.RemoveEmptyEntries)
    NameSR.Close()

    Randomize()

    ' Rnd returns a value in [0, 1) and Convert.ToInt32 rounds to the nearest integer, so indexes
    ' run from 0 to the upper bound. With four names (upper bound 3), Rnd 0.9 gives 2.7 and index
    ' 3. The first and last names each cover only half a unit of the range, so they come up about
    ' half as often as the others.
    intResult = Convert.ToInt32(arrStringFirstNames.GetUpperBound(0) * _
                Rnd())

    strName = arrStringFirstNames(intResult)
    ' Upper-cases the first letter and lower-cases the rest, so 'SMITH' and 'smith' both become
    ' 'Smith'.
    strResults = strName.Substring(0, 1).ToUpper & _
                 strName.Substring(1).ToLower

    Return strResults
  End Function

  ''' <summary>
  ''' Picks a random surname from NameFiles\&lt;letter&gt;SurN.txt beside the executable, with the
  ''' same index rounding and capitalisation as GetRandomFirstName.
  ''' </summary>
  Public Shared Function GetRandomLastName(ByVal FileLetter As String) As String
    Dim arrStringLastNames() As String
    Dim strResults As String = ""
    Dim NameSR As New System.IO.StreamReader(gstrEXEPath & "NameFiles\" & FileLetter & "SurN.txt")
    Dim intResult As Integer
    Dim strName As String = NameSR.ReadToEnd.Trim
    Dim arrSeparators(0) As Char

    arrSeparators(0) = Convert.ToChar(32)
    ' Unlike the first-name split, empty entries are kept here, so repeated spaces leave blank
    ' slots and the loop below redraws until it lands on a non-blank one. A file holding no names
    ' after Trim splits into a single blank entry, and the loop never ends.
    arrStringLastNames = strName.Split(arrSeparators)
    NameSR.Close()

    Randomize()
    While strResults.Length = 0
      intResult = Convert.ToInt32(arrStringLastNames.GetUpperBound(0) * _
                  Rnd())

      strResults = arrStringLastNames(intResult)
    End While

    strName = strResults.Substring(0, 1).ToUpper & _
              strResults.Substring(1).ToLower

    Return strName
  End Function

  ''' <summary>
  ''' Returns a whole number from Base to Base + UpperBound inclusive; for example, UpperBound 10
  ''' and Base 1 give 1 through 11. Because the product is rounded, the two end values come up about
  ''' half as often as the rest.
  ''' </summary>
  Public Shared Function GetRandomNumber(ByVal UpperBound As Integer, _
                                         ByVal Base As Integer) As Integer
    ' Randomize with no argument reseeds from the system timer on every call.
    Randomize()

    Return Convert.ToInt32(UpperBound * _
                           Rnd() + Base)
  End Function

  ''' <summary>
  ''' Builds a plain-text grade sheet, one line per rating with the RawData enum name as the label,
  ''' a space, and the A/B/C grade padded to 25 characters. It covers sixteen ratings in
  ''' alphabetical order; Aggressiveness is not among them, and the last line has no trailing
  ''' newline.
  ''' </summary>
  Public Shared Function GetScoutingReport( _
    ByVal IFD As Globals.IntegratedFighterData) As String
    Dim sbReport As New System.Text.StringBuilder()

    With sbReport

      .Append(Globals.RawData.Clinching.ToString)
      .Append(" ")
      .Append(Globals.GradeFromStat(IFD.Clinching).PadRight(25))
      .Append(Environment.NewLine)

      .Append(Globals.RawData.Conditioning.ToString)
      .Append(" ")
      .Append(Globals.GradeFromStat(IFD.Conditioning).PadRight(25))
      .Append(Environment.NewLine)

      .Append(Globals.RawData.Efficiency.ToString)
      .Append(" ")
      .Append(Globals.GradeFromStat(IFD.Efficiency).PadRight(25))
      .Append(Environment.NewLine)

      .Append(Globals.RawData.GroundPos.ToString)
      .Append(" ")
      .Append(Globals.GradeFromStat(IFD.GroundPos).PadRight(25))
      .Append(Environment.NewLine)

      .Append(Globals.RawData.GroundStrike.ToString)
      .Append(" ")
      .Append(Globals.GradeFromStat(IFD.GroundStrike).PadRight(25))
      .Append(Environment.NewLine)

      .Append(Globals.RawData.Heart.ToString)
      .Append(" ")
      .Append(Globals.GradeFromStat(IFD.Heart).PadRight(25))
      .Append(Environment.NewLine)

      .Append(Globals.RawData.Intelligence.ToString)
      .Append(" ")
      .Append(Globals.GradeFromStat(IFD.Intelligence).PadRight(25))
      .Append(Environment.NewLine)

      .Append(Globals.RawData.Kicking.ToString)
      .Append(" ")
      .Append(Globals.GradeFromStat(IFD.Kicking).PadRight(25))
      .Append(Environment.NewLine)

      .Append(Globals.RawData.KillerInstinct.ToString)
      .Append(" ")
      .Append(Globals.GradeFromStat(IFD.KillerInstinct).PadRight(25))
      .Append(Environment.NewLine)

      .Append(Globals.RawData.Punching.ToString)
      .Append(" ")
      .Append(Globals.GradeFromStat(IFD.Punching).PadRight(25))
      .Append(Environment.NewLine)

      .Append(Globals.RawData.Speed.ToString)
      .Append(" ")
      .Append(Globals.GradeFromStat(IFD.Speed).PadRight(25))
      .Append(Environment.NewLine)

      .Append(Globals.RawData.Sprawl.ToString)
      .Append(" ")
      .Append(Globals.GradeFromStat(IFD.Sprawl).PadRight(25))
      .Append(Environment.NewLine)

      .Append(Globals.RawData.Strength.ToString)
      .Append(" ")
      .Append(Globals.GradeFromStat(IFD.Strength).PadRight(25))
      .Append(Environment.NewLine)

      .Append(Globals.RawData.Submissions.ToString)
      .Append(" ")
      .Append(Globals.GradeFromStat(IFD.Submissions).PadRight(25))
      .Append(Environment.NewLine)

      .Append(Globals.RawData.TakeDowns.ToString)
      .Append(" ")
      .Append(Globals.GradeFromStat(IFD.TakeDowns).PadRight(25))
      .Append(Environment.NewLine)

      .Append(Globals.RawData.Toughness.ToString)
      .Append(" ")
      .Append(Globals.GradeFromStat(IFD.Toughness).PadRight(25))
    End With

    Return sbReport.ToString
  End Function

  ''' <summary>
  ''' Returns the fighters of one class file as a single flat list, optionally ranked and optionally
  ''' grouped by tier.
  ''' </summary>
  Public Shared Function GetSortedFighterList(ByVal SourceFile As String, _
                                              ByVal SortByRank As Boolean, _
                                              ByVal GroupByTier As Boolean) As ArrayList
    'PURPOSE: Obtain a sorted list of fighters from the specified weight class file.

    Dim ListToReturn As New ArrayList
    Dim ListToProcess(2) As ArrayList
    Dim intX As Integer

    ' Grouping takes the three tier lists; without grouping, every fighter goes straight into the
    ' list that is returned.
    If GroupByTier Then
      Dim alPreProcessing As ArrayList = GetFighterListTieredUnsorted(SourceFile)

      For intX = 0 To 2
        ListToProcess(intX) = CType(alPreProcessing(intX), ArrayList)
      Next
    Else
      ListToReturn = GetFighterListAllUnsorted(SourceFile)
    End If

    If SortByRank Then
      ' ArrayList.Sort is not stable, so fighters the comparer calls equal may come out in either
      ' order.
      Dim objFighterRankComparer As New Globals.FighterRankComparer()

      If GroupByTier Then
        For intX = 0 To 2
          ListToProcess(intX).Sort(objFighterRankComparer)
        Next
      Else
        ListToReturn.Sort(objFighterRankComparer)
      End If
    End If

    If GroupByTier Then
      ' Tiers are appended Elite first, then Veteran, then Newcomer, so the combined list runs
      ' from the highest tier down, each tier in its own order.
      For intX = 2 To 0 Step -1
        ListToReturn.AddRange(ListToProcess(intX))
      Next
    End If

    Return ListToReturn
  End Function

  ''' <summary>
  ''' Each ceiling is inclusive. With the defaults 105 and 118, a StatTotal of 105 is Newcomer,
  ''' 105.5 and 118 are Veteran, and 118.1 is Elite. Tier3Cieling plays no part here.
  ''' </summary>
  Public Shared Function GetTierFromStatTotal(ByVal Source As Double, _
                                               ByVal li As Globals.LeagueInfo) As Globals.TierLevel
    'PURPOSE: Return the tier level associated with the StatTotal.

    If Source <= li.Tier1Cieling Then
      Return TierLevel.Newcomer

    ElseIf Source <= li.Tier2Cieling Then
      Return TierLevel.Veteran

    Else : Return TierLevel.Elite

    End If
  End Function

  ''' <summary>
  ''' The fighter's record for the tier his current StatTotal falls in.
  ''' </summary>
  Public Shared Function GetTierRecord(ByVal IFD As Globals.IntegratedFighterData, _
                                       ByVal li As Globals.LeagueInfo) As Globals.TierRecord
    Select Case GetTierFromStatTotal(IFD.StatTotal, li)
      Case TierLevel.Newcomer
        Return IFD.T1Record

      Case TierLevel.Veteran
        Return IFD.T2Record

      ' Elite, and any value past the defined ones, reads the third-tier record.
      Case Else
        Return IFD.T3Record

    End Select
  End Function

  ''' <summary>
  ''' Both boundaries belong to B: 9 and 6 give 'B', 9.01 gives 'A' and 5.99 gives 'C'.
  ''' </summary>
  Public Shared Function GradeFromStat(ByVal Stat As Double) As String
    If Stat > 9 Then
      Return "A"

    ElseIf Stat < 6 Then
      Return "C"

    Else : Return "B"

    End If
  End Function

  ''' <summary>
  ''' The instance created first only supplies the type to the serializer, and the deserialized
  ''' object replaces it. A missing file fails in the StreamReader constructor.
  ''' </summary>
  Public Shared Function LoadLeagueInfo(ByVal FullPath As String) As LeagueInfo
    Dim liToReturn As New LeagueInfo
    Dim srReader As New System.IO.StreamReader(FullPath)
    Dim xmlLoader As New System.Xml.Serialization.XmlSerializer(liToReturn.GetType())

    liToReturn = CType(xmlLoader.Deserialize(srReader), LeagueInfo)
    srReader.Close()

    Return liToReturn
  End Function

  ''' <summary>
  ''' Reads a simulator fighter file from the fighter folder and returns its fields as an array
  ''' indexed by the RawData enum.
  ''' </summary>
  Public Shared Function LoadRawFighterDataFromSimFile(ByVal FighterFileName As String) As String()
    ' EndsWith is a case-sensitive .NET comparison that Option Compare Text does not affect, so
    ' 'Smith.TXT' becomes 'Smith.TXT.txt'.
    If Not FighterFileName.EndsWith(".txt") Then FighterFileName &= ".txt"

    Dim srFighterReader As New System.IO.StreamReader(Globals.gAppSettings.FighterDirPath & FighterFileName)
    Dim strReturn() As String
    Dim strData As String = srFighterReader.ReadToEnd

    srFighterReader.Close()
    ' Fields are separated by runs of eight dots, and each run becomes one caret. A run of sixteen
    ' dots therefore yields an empty field between two carets and shifts every later index; Wins
    ' is expected at 36 and Age at 67.
    strData = strData.Replace("........", CStr(gcCaret))

    Dim strTextSeparator(0) As Char

    strTextSeparator(0) = gcCaret
    strReturn = strData.Split(strTextSeparator)

    Return strReturn
  End Function

  ''' <summary>
  ''' Returns the .txt file names listed in a class file, in the order they appear.
  ''' </summary>
  Public Shared Function ParseClassFileForFighterData(ByVal FilePath As String) As System.Collections.ArrayList
    Dim ArrayListToReturn As New ArrayList
    Dim srFighterReader As New System.IO.StreamReader(FilePath)
    Dim fighterData As String = srFighterReader.ReadToEnd
    Dim intLoc As Integer = 0
    Dim intEnd As Integer = 0

    srFighterReader.Close()
    ' Each entry is '___' followed by a file name ending in '.txt'. In 'x___Smith.txt....', intLoc
    ' skips the three underscores and intEnd lands just past 'txt', giving 'Smith.txt'. Every
    ' '___' must have a '.txt' after it for the Substring to work.
    intLoc = fighterData.IndexOf("___", 0)

    While intLoc > -1
      intLoc += 3
      intEnd = fighterData.IndexOf(".txt", intLoc) + 4
      ArrayListToReturn.Add(fighterData.Substring(intLoc, intEnd - intLoc))
      ' The next search starts after the name just taken, so each entry is read once, and the loop
      ' ends when no further '___' is found.
      intLoc = fighterData.IndexOf("___", intEnd)
    End While

    Return ArrayListToReturn
  End Function

  ''' <summary>
  ''' Lists fighters across every weight class who meet a retirement rule, one pipe-separated line
  ''' per rule broken: name, class file and tier, reason, and fighter file. A fighter who breaks
  ''' both the age rule and a record rule appears twice.
  ''' </summary>
  Public Shared Function RecommendRetirement() As String
    Dim sbReport As New System.Text.StringBuilder()
    Dim ObjLeagueInfo As Globals.LeagueInfo = LoadLeagueInfo(gAppSettings.DataDirPath & "league.info")
    Dim alFighters As ArrayList

    For Each strFighterFile As String In gastrWtClassFiles
      alFighters = ParseClassFileForFighterData(gAppSettings.FighterDirPath & strFighterFile)

      For Each strFighter As String In alFighters
        Dim ifdFighter As IntegratedFighterData = LoadIntegratedFighterData(gAppSettings.FighterDirPath & strFighter.Replace(".txt", ".ifd"))
        Dim strRawData() As String = LoadRawFighterDataFromSimFile(strFighter)
        Dim enumTierLevel As TierLevel = GetTierFromStatTotal(ifdFighter.StatTotal, ObjLeagueInfo)

        ' The age rule skips Elites; a fighter of 38 or older in any lower tier is listed.
        If Convert.ToInt32(strRawData(RawData.Age)) > 37 AndAlso Not enumTierLevel = TierLevel.Elite Then
          sbReport.Append(ifdFighter.Name & "|" & strFighterFile & " " & enumTierLevel.ToString & "|over 37, not elite|" & strFighter & Environment.NewLine)
        End If

        ' The record comes from the simulator file, not from the .ifd tier records.
        Dim intWins As Integer = Convert.ToInt32(strRawData(RawData.Wins))
        Dim intTotalFights As Integer = intWins + Convert.ToInt32(strRawData(RawData.Losses)) + Convert.ToInt32(strRawData(RawData.Draws))

        If intTotalFights > 10 Then
          ' Dividing Integers with / gives a Double, so 3 wins in 11 fights is 0.27 and gets
          ' flagged, while 4 in 11 is 0.36 and does not.
          If (intWins / intTotalFights) < 0.3 Then
            sbReport.Append(ifdFighter.Name & "|" & strFighterFile & " " & enumTierLevel.ToString & "|low win %, < 30|" & strFighter & Environment.NewLine)
          End If
        ElseIf intTotalFights > 5 Then
          If intWins = 0 Then
            sbReport.Append(ifdFighter.Name & "|" & strFighterFile & " " & enumTierLevel.ToString & "|winless|" & strFighter & Environment.NewLine)
          End If
        End If
      Next
    Next

    Return sbReport.ToString
  End Function

  ''' <summary>
  ''' Raises the "fighters=N" count at the head of a weight class file's text by one. The count
  ''' runs to the next dot, or to the end of a file with no entries: "fighters=12........"
  ''' becomes "fighters=13........" and "fighters=0" becomes "fighters=1".
  ''' </summary>
  Public Shared Function RaiseClassFileCount(ByVal ClassFileText As String) As String
    ' The count starts right after the nine characters of 'fighters='.
    Dim intLoc As Integer = ClassFileText.IndexOf("fighters=") + "fighters=".Length
    Dim intEnd As Integer = ClassFileText.IndexOf(".", intLoc)
    If intEnd = -1 Then intEnd = ClassFileText.Length
    ' Any non-numeric text between 'fighters=' and the dot makes Convert.ToInt32 throw a
    ' FormatException.
    Dim intCount As Integer = Convert.ToInt32(ClassFileText.Substring(intLoc, intEnd - intLoc))
    ' Replace changes every occurrence of the old 'fighters=N' text in the whole string, not just
    ' the one in the header.
    Return ClassFileText.Replace("fighters=" & intCount.ToString, "fighters=" & (intCount + 1).ToString)
  End Function

  ''' <summary>
  ''' Removes a fighter's entry from a class file, lowers the file's fighter count by one, and moves
  ''' the fighter's .txt and .ifd files into the RETIRED folder.
  ''' </summary>
  Public Shared Sub RetireFighter(ByVal ClassFile As String, ByVal FighterName As String)
    Dim srFileIO As New System.IO.StreamReader(gAppSettings.FighterDirPath & ClassFile)
    Dim strIFDFile As String
    Dim strData As String = srFileIO.ReadToEnd
    Dim strFilesData() As String
    Dim intLast, intLoc, x, intY As Integer
    Dim strRemove As String

    srFileIO.Close()
    strData = strData.Replace("........", gcCaret)
    strFilesData = strData.Split(gcCaret)
    intLast = strFilesData.GetUpperBound(0)
    ' The header is the first segment, and its count runs from after 'fighters=' to the end of
    ' that segment, so nothing may follow the number there. The Replace on the whole text lowers
    ' the count, for example from 'fighters=12' to 'fighters=11'.
    intLoc = strFilesData(0).IndexOf("fighters=") + 9
    x = Convert.ToInt32(strFilesData(0).Substring(intLoc))
    strData = strData.Replace(strFilesData(0).Substring(0, intLoc) & x.ToString, _
                              strFilesData(0).Substring(0, intLoc) & (x - 1).ToString)

    For intY = 1 To intLast
      ' The first entry whose text begins with FighterName is the one removed; any later matches
      ' stay in the file.
      If strFilesData(intY).StartsWith(FighterName) Then
        ' The caret before the entry is included so that removing the entry also removes its
        ' separator and leaves no empty segment, the last entry included.
        strRemove = gcCaret & strFilesData(intY)
        ' Pulls out the file name the same way ParseClassFileForFighterData does, taking the text
        ' between '___' and the end of '.txt'.
        intLoc = strFilesData(intY).IndexOf("___", 0) + 3
        x = strFilesData(intY).IndexOf(".txt", intLoc) + 4
        strIFDFile = strFilesData(intY).Substring(intLoc, x - intLoc)
        Exit For
      End If
    Next

    ' If no entry matched, strRemove is still Nothing and String.Replace throws an
    ' ArgumentNullException here, before the class file is written or any file is moved.
    strData = strData.Replace(strRemove, "")
    ' Carets go back to eight-dot runs, so the written text keeps the simulator's layout.
    strData = strData.Replace(gcCaret, "........")
    With New System.IO.StreamWriter(gAppSettings.FighterDirPath & ClassFile, False)
      .Write(strData)
      .Flush()
      .Close()
    End With
    ' The .txt simulator file moves first, and then the name is switched to .ifd for the XML
    ' record. Both go to the RETIRED folder under the fighter folder, which File.Move does not
    ' create.
    System.IO.File.Move(gAppSettings.FighterDirPath & strIFDFile, _
                        gAppSettings.FighterDirPath & "\RETIRED\" & strIFDFile)
    strIFDFile = strIFDFile.Replace(".txt", ".ifd")
    System.IO.File.Move(gAppSettings.FighterDirPath & strIFDFile, _
                        gAppSettings.FighterDirPath & "\RETIRED\" & strIFDFile)
  End Sub

  ''' <summary>
  ''' A StreamWriter given only a path overwrites the file. XmlSerializer writes public read-write
  ''' properties, so Name, Description, the three ceilings, SP, Financial, TotalQuarters and
  ''' StatFloor are saved, while LeagueAge is not.
  ''' </summary>
  Public Shared Sub SaveLeagueInfo(ByVal Source As LeagueInfo, _
                         ByVal FullPath As String)
    Dim swWriter As New System.IO.StreamWriter(FullPath)
    Dim xmlSaver As New System.Xml.Serialization.XmlSerializer(Source.GetType())

    xmlSaver.Serialize(swWriter, Source)
    swWriter.Close()
  End Sub

#End Region

#Region " IntegratedFighterData "

  Public Shared Function LoadIntegratedFighterData(ByVal FullPath As String) As IntegratedFighterData
    Dim ifdToReturn As New IntegratedFighterData
    Dim srReader As New System.IO.StreamReader(FullPath)
    Dim xmlLoader As New System.Xml.Serialization.XmlSerializer(ifdToReturn.GetType())

    ifdToReturn = CType(xmlLoader.Deserialize(srReader), IntegratedFighterData)
    srReader.Close()

    Return ifdToReturn
  End Function

  ''' <summary>
  ''' Read-only properties such as Name, Wins, Record, EventPurse and StatTotal are not serialized;
  ''' they are recomputed after loading from the stored names, tier records, purse and ratings.
  ''' </summary>
  Public Shared Sub SaveIntegratedFighterData(ByVal Source As IntegratedFighterData, _
                                              ByVal FullPath As String)
    Dim swWriter As New System.IO.StreamWriter(FullPath, False)
    Dim xmlSaver As New System.Xml.Serialization.XmlSerializer(Source.GetType())

    xmlSaver.Serialize(swWriter, Source)
    swWriter.Close()
  End Sub

#End Region

#Region " Classes "

  ''' <summary>
  ''' Orders fighters for ranking so that the best comes first, where a negative result puts x ahead
  ''' of y.
  ''' </summary>
  Public Class FighterRankComparer
    Implements IComparer

    Public Function Compare(ByVal x As Object, _
                            ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
      Dim ifdX As Globals.IntegratedFighterData = DirectCast(x, Globals.IntegratedFighterData)
      Dim ifdY As Globals.IntegratedFighterData = DirectCast(y, Globals.IntegratedFighterData)

      ' Title holders come first: x with a title and y without gives -1, and the reverse gives 1.
      ' When both or neither hold a title, the comparison falls through to their records.
      If ifdX.Title.Trim.Length > 0 Then
        If ifdY.Title.Trim.Length = 0 Then Return -1

      ElseIf ifdY.Title.Trim.Length > 0 Then
        Return 1

      End If

      Dim intResults As Integer
      Dim ObjLeagueInfo As Globals.LeagueInfo

      ' league.info is read from disk on every comparison, so a single sort reads it many times.
      ObjLeagueInfo = Globals.LoadLeagueInfo(gAppSettings.DataDirPath & "league.info")

      ' Each fighter's record is the one for the tier his own StatTotal falls in. Lists from
      ' GetFighterListTieredUnsorted hold a single tier each, so both fighters share the tier
      ' there.
      intResults = DoComparison(GetTierRecord(ifdX, ObjLeagueInfo), GetTierRecord(ifdY, ObjLeagueInfo))

      ' When the records tie, the higher StatTotal ranks first, and equal totals give 0.
      If intResults = 0 Then
        If ifdX.StatTotal > ifdY.StatTotal Then Return -1 _
        Else If ifdX.StatTotal < ifdY.StatTotal Then Return 1 _
        Else If ifdX.StatTotal = ifdY.StatTotal Then Return 0

      Else : Return intResults

      End If
    End Function

    ''' <summary>
    ''' Ranks by net wins, then by more wins, then by fewer losses, then by fewer draws. For
    ''' example, 8-2 and 7-1 both net 6, so the 8 wins put 8-2 ahead and the result is -1.
    ''' </summary>
    Private Function DoComparison(ByVal XRec As Globals.TierRecord, _
                                  ByVal YRec As Globals.TierRecord) As Integer
      Dim intXNet As Integer = XRec.Wins - XRec.Losses
      Dim intYNet As Integer = YRec.Wins - YRec.Losses

      If intXNet > intYNet Then Return -1 _
      Else If intYNet > intXNet Then Return 1 _
      Else If XRec.Wins > YRec.Wins Then Return -1 _
      Else If XRec.Wins < YRec.Wins Then Return 1 _
      Else If XRec.Wins = YRec.Wins AndAlso XRec.Losses < YRec.Losses Then Return -1 _
      Else If XRec.Wins = YRec.Wins AndAlso XRec.Losses > YRec.Losses Then Return 1 _
      Else If XRec.Wins = YRec.Wins AndAlso XRec.Losses = YRec.Losses AndAlso XRec.Draws < YRec.Draws Then Return -1 _
      Else If XRec.Wins = YRec.Wins AndAlso XRec.Losses = YRec.Losses AndAlso XRec.Draws > YRec.Draws Then Return 1 _
      Else If XRec.Wins = YRec.Wins AndAlso XRec.Losses = YRec.Losses AndAlso XRec.Draws = YRec.Draws Then Return 0

      Return 0
    End Function
  End Class

  ''' <summary>
  ''' Orders event folder names such as '12_Finale' by the part before the first underscore, with
  ''' numeric prefixes first in numeric order and text prefixes after.
  ''' </summary>
  Public Class EventNameSorter
    Implements IComparer

    Public Function Compare(ByVal oX As Object, _
                            ByVal oY As Object) As Integer _
                        Implements System.Collections.IComparer.Compare
      Dim bolXIsNumeric, bolYIsNumeric As Boolean
      Dim intReturn As Integer = -1
      Dim strX As String = CType(oX, String)
      Dim strY As String = CType(oY, String)

      ' The first underscore separates the event number from the title that EventInfo.Save
      ' appends, so '12_Finale' compares as '12'.
      If strX.IndexOf("_") > -1 Then strX = strX.Substring(0, strX.IndexOf("_"))
      If strY.IndexOf("_") > -1 Then strY = strY.Substring(0, strY.IndexOf("_"))
      bolXIsNumeric = IsNumeric(strX)
      bolYIsNumeric = IsNumeric(strY)

      ' Numeric prefixes are compared as integers, so '9' comes before '10' even though '10' would
      ' come first as text.
      If bolXIsNumeric AndAlso bolYIsNumeric Then
        Dim intX As Integer = Convert.ToInt32(strX)
        Dim intY As Integer = Convert.ToInt32(strY)

        If intX < intY Then Return -1
        If intY < intX Then Return 1
        Return 0

      ElseIf Not bolXIsNumeric AndAlso Not bolYIsNumeric Then
        ' Under Option Compare Text these < and > tests are case-insensitive, so 'finale' and
        ' 'Finale' compare as equal.
        If strX < strY Then Return -1
        If strX > strY Then Return 1
        Return 0

      ElseIf bolXIsNumeric Then
        Return -1

      Else
        Return 1
      End If
    End Function
  End Class

  ''' <summary>
  ''' User settings saved as XML in appsettings.config beside the executable; every data folder the
  ''' program uses is derived from SimRootPath.
  ''' </summary>
  Public Class AppSettings
    Private mstrSimRootPath As String = ""
    Private mstrLastCardOPPath As String = ""
    Private mstrViewerBackColor As String = "white"

    Public Property SimRootPath() As String
      Get
        Return mstrSimRootPath
      End Get
      Set(ByVal value As String)
        mstrSimRootPath = value

        ' A non-empty root always ends in a backslash, so the derived paths below can append
        ' folder names directly. An empty root stays empty.
        If value.Length > 0 AndAlso _
            Not mstrSimRootPath.EndsWith("\") Then

          mstrSimRootPath &= "\"
        End If
      End Set
    End Property

    Public Property LastCardOPPath() As String
      Get
        Return mstrLastCardOPPath
      End Get
      Set(ByVal value As String)
        mstrLastCardOPPath = value
      End Set
    End Property

    Public Property ViewerBackColor() As String
      Get
        Return mstrViewerBackColor
      End Get

      Set(ByVal value As String)
        mstrViewerBackColor = value
      End Set
    End Property

    ''' <summary>
    ''' These read-only paths are rebuilt from SimRootPath on each read and are not serialized; only
    ''' SimRootPath, LastCardOPPath and ViewerBackColor reach appsettings.config.
    ''' </summary>
    Public ReadOnly Property FighterDirPath() As String
      Get
        Return mstrSimRootPath & "FIGHTER\"
      End Get
    End Property

    Public ReadOnly Property LeaguesDirPath() As String
      Get
        Return mstrSimRootPath & "MSTSLeagues\"
      End Get
    End Property

    Public ReadOnly Property DataDirPath() As String
      Get
        Return mstrSimRootPath & "DATA\"
      End Get
    End Property

    Public ReadOnly Property EventsDirPath() As String
      Get
        Return mstrSimRootPath & "DATA\Events\"
      End Get
    End Property

    Public ReadOnly Property TeamDirPath() As String
      Get
        Return mstrSimRootPath & "DATA\TEAMS\"
      End Get
    End Property

    ''' <summary>
    ''' Returns defaults when appsettings.config does not exist. Otherwise the deserializer calls
    ''' the SimRootPath setter, which restores the trailing backslash.
    ''' </summary>
    Public Shared Function Load() As AppSettings
      Dim settingsToReturn As New AppSettings()

      If System.IO.File.Exists(Globals.gstrEXEPath & "appsettings.config") Then
        Using srReader As New System.IO.StreamReader(Globals.gstrEXEPath & "appsettings.config")
          Dim xmlLoader As New System.Xml.Serialization.XmlSerializer(settingsToReturn.GetType())

          settingsToReturn = CType(xmlLoader.Deserialize(srReader), AppSettings)
        End Using
      End If

      Return settingsToReturn
    End Function

    ''' <summary>
    ''' False overwrites the existing settings file rather than appending to it.
    ''' </summary>
    Public Sub Save()
      Dim swWriter As New System.IO.StreamWriter(Globals.gstrEXEPath & "appsettings.config", False)
      Dim xmlSaver As New System.Xml.Serialization.XmlSerializer(Me.GetType())

      xmlSaver.Serialize(swWriter, Me)
      swWriter.Close()
    End Sub
  End Class

  ''' <summary>
  ''' Holds the seventeen ratings shared by stored and newly created fighters. They are Doubles, so
  ''' fractional values such as 9.8 are kept.
  ''' </summary>
  Public MustInherit Class BaseFighterInfo
    Private mintConditioning As Double = 0
    Private mintEfficiency As Double = 0
    Private mintStrength As Double = 0
    Private mintSpeed As Double = 0
    Private mintAggressiveness As Double = 0
    Private mintPunching As Double = 0
    Private mintKicking As Double = 0
    Private mintClinching As Double = 0
    Private mintTakeDowns As Double = 0
    Private mintGroundPos As Double = 0
    Private mintGroundStrike As Double = 0
    Private mintSubmissions As Double = 0
    Private mintKillerInstinct As Double = 0
    Private mintIntelligence As Double = 0
    Private mintToughness As Double = 0
    Private mintHeart As Double = 0
    Private mdblSprawl As Double = 0

    Public Property Conditioning() As Double
      Get
        Return mintConditioning
      End Get

      Set(ByVal value As Double)
        mintConditioning = value
      End Set
    End Property

    Public Property Efficiency() As Double
      Get
        Return mintEfficiency
      End Get

      Set(ByVal value As Double)
        mintEfficiency = value
      End Set
    End Property

    Public Property Strength() As Double
      Get
        Return mintStrength
      End Get

      Set(ByVal value As Double)
        mintStrength = value
      End Set
    End Property

    Public Property Speed() As Double
      Get
        Return mintSpeed
      End Get

      Set(ByVal value As Double)
        mintSpeed = value
      End Set
    End Property

    Public Property Aggressiveness() As Double
      Get
        Return mintAggressiveness
      End Get

      Set(ByVal value As Double)
        mintAggressiveness = value
      End Set
    End Property

    Public Property Punching() As Double
      Get
        Return mintPunching
      End Get

      Set(ByVal value As Double)
        mintPunching = value
      End Set
    End Property

    Public Property Kicking() As Double
      Get
        Return mintKicking
      End Get

      Set(ByVal value As Double)
        mintKicking = value
      End Set
    End Property

    Public Property Clinching() As Double
      Get
        Return mintClinching
      End Get

      Set(ByVal value As Double)
        mintClinching = value
      End Set
    End Property

    Public Property TakeDowns() As Double
      Get
        Return mintTakeDowns
      End Get

      Set(ByVal value As Double)
        mintTakeDowns = value
      End Set
    End Property

    Public Property GroundPos() As Double
      Get
        Return mintGroundPos
      End Get

      Set(ByVal value As Double)
        mintGroundPos = value
      End Set
    End Property

    Public Property GroundStrike() As Double
      Get
        Return mintGroundStrike
      End Get

      Set(ByVal value As Double)
        mintGroundStrike = value
      End Set
    End Property

    Public Property Submissions() As Double
      Get
        Return mintSubmissions
      End Get

      Set(ByVal value As Double)
        mintSubmissions = value
      End Set
    End Property

    Public Property KillerInstinct() As Double
      Get
        Return mintKillerInstinct
      End Get

      Set(ByVal value As Double)
        mintKillerInstinct = value
      End Set
    End Property

    Public Property Intelligence() As Double
      Get
        Return mintIntelligence
      End Get

      Set(ByVal value As Double)
        mintIntelligence = value
      End Set
    End Property

    Public Property Toughness() As Double
      Get
        Return mintToughness
      End Get

      Set(ByVal value As Double)
        mintToughness = value
      End Set
    End Property

    Public Property Heart() As Double
      Get
        Return mintHeart
      End Get

      Set(ByVal value As Double)
        mintHeart = value
      End Set
    End Property

    Public Property Sprawl() As Double
      Get
        Return mdblSprawl
      End Get

      Set(ByVal value As Double)
        mdblSprawl = value
      End Set
    End Property

    ''' <summary>
    ''' This is the sum of all seventeen ratings, Aggressiveness included. GetTierFromStatTotal
    ''' compares it against the league ceilings, and the rank comparer uses it to break ties.
    ''' </summary>
    Public ReadOnly Property StatTotal() As Double
      Get
        Return mintConditioning + _
               mintEfficiency + _
               mintStrength + _
               mintSpeed + _
               mintAggressiveness + _
               mintPunching + _
               mintKicking + _
               mintClinching + _
               mintTakeDowns + _
               mintGroundPos + _
               mintGroundStrike + _
               mintSubmissions + _
               mintKillerInstinct + _
               mintIntelligence + _
               mintToughness + _
               mintHeart + _
               mdblSprawl
      End Get
    End Property
  End Class

  ''' <summary>
  ''' Describes one event and is saved as event.info inside that event's own folder.
  ''' </summary>
  Public Class EventInfo
    Private mstrEventName As String = ""
    Private mintEventNum As Integer
    Private mstrEventTitle As String = ""
    Private mbViewed As Boolean = False
    Private mstrDate As String = ""

    Public Property EventName() As String
      Get
        Return mstrEventName
      End Get
      Set(ByVal value As String)
        mstrEventName = value
      End Set
    End Property

    Public Property EventNumber() As Integer
      Get
        Return mintEventNum
      End Get
      Set(ByVal value As Integer)
        mintEventNum = value
      End Set
    End Property

    Public Property EventTitle() As String
      Get
        Return mstrEventTitle
      End Get
      Set(ByVal value As String)
        mstrEventTitle = value
      End Set
    End Property

    Public Property Viewed() As Boolean
      Get
        Return mbViewed
      End Get
      Set(ByVal value As Boolean)
        mbViewed = value
      End Set
    End Property

    Public Property EventDate() As String
      Get
        Return mstrDate
      End Get
      Set(ByVal value As String)
        mstrDate = value
      End Set
    End Property

    Public Shared Function Load(ByVal FullPath As String) As EventInfo
      Dim eiToReturn As New EventInfo
      Dim srReader As New System.IO.StreamReader(FullPath)
      Dim xmlLoader As New System.Xml.Serialization.XmlSerializer(eiToReturn.GetType())

      eiToReturn = CType(xmlLoader.Deserialize(srReader), EventInfo)
      srReader.Close()

      Return eiToReturn
    End Function

    ''' <summary>
    ''' The path is EventsDirPath, then EventName, then the number with '_Title' added when a title
    ''' exists. Name 'Main', number 12 and title 'Finale' give Events\Main\12_Finale\event.info. The
    ''' folder must already exist, because StreamWriter does not create directories.
    ''' </summary>
    Public Sub Save()
      Dim strPath As String

      strPath = Globals.gAppSettings.EventsDirPath & Me.EventName & "\" & Me.EventNumber.ToString

      If Not Me.EventTitle.Length = 0 Then strPath &= "_" & Me.EventTitle
      strPath &= "\"

      Dim swWriter As New System.IO.StreamWriter(strPath & "event.info")
      Dim xmlSaver As New System.Xml.Serialization.XmlSerializer(Me.GetType())

      xmlSaver.Serialize(swWriter, Me)
      swWriter.Close()
    End Sub
  End Class

  Public Class FighterTaleOfTape
    Private mstrName As String = ""
    Private mstrHeight As String = ""
    Private mstrWeight As String = ""
    Private mstrRecord As String = ""

    Public Property Name() As String
      Get
        Return mstrName
      End Get
      Set(ByVal value As String)
        mstrName = value
      End Set
    End Property

    Public Property Height() As String
      Get
        Return mstrHeight
      End Get
      Set(ByVal value As String)
        mstrHeight = value
      End Set
    End Property

    Public Property Weight() As String
      Get
        Return mstrWeight
      End Get
      Set(ByVal value As String)
        mstrWeight = value
      End Set
    End Property

    Public Property Record() As String
      Get
        Return mstrRecord
      End Get
      Set(ByVal value As String)
        mstrRecord = value
      End Set
    End Property
  End Class

  ''' <summary>
  ''' Groups the fight-text display options: the line categories, the font settings for each
  ''' category, and referee-name replacement.
  ''' </summary>
  Public Class FightFormatOptions
    Public Enum LineType
      Standard
      StrikeResult
      SubmissionResult
      TakeDownResult
      Informational
      Status
      Stoppage
      SectionHeader
      Administrative
    End Enum

    ''' <summary>
    ''' Options kept in options.config as a DataSet with a BaseOptions table of one row, a
    ''' FontOptions table of seven rows, and an InjuryInfo table. Load and Save depend on the same
    ''' row and column order.
    ''' </summary>
    Public Class UFCOptions
      Private mblnTimeGuesstimate As Boolean = False
      Private mbriRefs As New ReplacementInfo
      Private mfoStrikeResult As New FontOptions
      Private mfoSubmissionResult As New FontOptions
      Private mfoTakeDownResult As New FontOptions
      Private mfoStatus As New FontOptions
      Private mfoStoppage As New FontOptions
      Private mfoSectionHeader As New FontOptions
      Private mfoStandard As New FontOptions
      ''' <summary>
      ''' Starts as an empty table with the injury columns, so Injuries is never Nothing before
      ''' Load.
      ''' </summary>
      Private mdtInjuries As DataTable = BuildInjuryTable()
      Private mblnCalcInjuries As Boolean = False
      Private mintRndLen As Integer = 5

      Public Property UseTimeGuesstimates() As Boolean
        Get
          Return mblnTimeGuesstimate
        End Get
        Set(ByVal value As Boolean)
          mblnTimeGuesstimate = value
        End Set
      End Property

      Public Property RefReplacement() As ReplacementInfo
        Get
          Return mbriRefs
        End Get
        Set(ByVal value As ReplacementInfo)
          mbriRefs = value
        End Set
      End Property

      Public Property StrikeResult() As FontOptions
        Get
          Return mfoStrikeResult
        End Get
        Set(ByVal Value As FontOptions)
          mfoStrikeResult = Value
        End Set
      End Property

      Public Property SubmissionResult() As FontOptions
        Get
          Return mfoSubmissionResult
        End Get
        Set(ByVal Value As FontOptions)
          mfoSubmissionResult = Value
        End Set
      End Property

      Public Property TakeDownResult() As FontOptions
        Get
          Return mfoTakeDownResult
        End Get
        Set(ByVal Value As FontOptions)
          mfoTakeDownResult = Value
        End Set
      End Property

      Public Property Status() As FontOptions
        Get
          Return mfoStatus
        End Get
        Set(ByVal Value As FontOptions)
          mfoStatus = Value
        End Set
      End Property

      Public Property Stoppage() As FontOptions
        Get
          Return mfoStoppage
        End Get
        Set(ByVal Value As FontOptions)
          mfoStoppage = Value
        End Set
      End Property

      Public Property SectionHeader() As FontOptions
        Get
          Return mfoSectionHeader
        End Get
        Set(ByVal Value As FontOptions)
          mfoSectionHeader = Value
        End Set
      End Property

      Public Property Standard() As FontOptions
        Get
          Return mfoStandard
        End Get
        Set(ByVal Value As FontOptions)
          mfoStandard = Value
        End Set
      End Property

      Public Property Injuries() As DataTable
        Get
          Return mdtInjuries
        End Get
        Set(ByVal Value As DataTable)
          mdtInjuries = Value
        End Set
      End Property

      Public Property CalculateInjuries() As Boolean
        Get
          Return mblnCalcInjuries
        End Get
        Set(ByVal value As Boolean)
          mblnCalcInjuries = value
        End Set
      End Property

      Public Property RoundLength() As Integer
        Get
          Return mintRndLen
        End Get
        Set(ByVal value As Integer)
          mintRndLen = value
        End Set
      End Property

      Public Sub Load()
        Dim ds As New DataSet

        ds.ReadXml(Globals.gstrEXEPath & "options.config")
        ' This first column is read by position while the others are read by name; Save writes
        ' TimeGuesstimate first, which keeps the two aligned.
        Me.UseTimeGuesstimates = Convert.ToBoolean(ds.Tables("BaseOptions").Rows(0)(0))

        ' CalcInjuries and RoundLength are optional, so an options.config without them keeps the
        ' defaults of False and 5.
        If ds.Tables("BaseOptions").Columns.Contains("CalcInjuries") Then
          Me.CalculateInjuries = Convert.ToBoolean(ds.Tables("BaseOptions").Rows(0)("CalcInjuries"))
        End If

        ' RefReplacement and RefRepValues must be present, or the row lookup throws.
        Me.RefReplacement.UseReplacements = Convert.ToBoolean(ds.Tables("BaseOptions").Rows(0)("RefReplacement"))

        If Convert.ToString(ds.Tables("BaseOptions").Rows(0)("RefRepValues")).Length > 0 Then
          Dim strRefRep As String = Convert.ToString(ds.Tables("BaseOptions").Rows(0)("RefRepValues"))
          Dim astrTermSplitters(0) As Char
          Dim strRefs() As String

          astrTermSplitters(0) = Convert.ToChar("|")
          strRefs = strRefRep.Split(astrTermSplitters)
          ' AddRange appends to whatever the list already holds, so loading twice into one
          ' instance repeats the entries. Going through the getter also bypasses the Replace
          ' setter, which turns replacements off for an empty list.
          Me.RefReplacement.Replace.AddRange(strRefs)
        End If

        If ds.Tables("BaseOptions").Columns.Contains("RoundLength") Then
          Me.RoundLength = Convert.ToInt32(ds.Tables("BaseOptions").Rows(0)("RoundLength"))
        End If

        ' Font rows are matched by position: 0 SectionHeader, 1 Standard, 2 Status, 3 Stoppage, 4
        ' StrikeResult, 5 SubmissionResult, 6 TakeDownResult. This is the order Save writes them.
        Me.SectionHeader = LoadFont(ds.Tables("FontOptions").Rows(0))
        Me.Standard = LoadFont(ds.Tables("FontOptions").Rows(1))
        Me.Status = LoadFont(ds.Tables("FontOptions").Rows(2))
        Me.Stoppage = LoadFont(ds.Tables("FontOptions").Rows(3))
        Me.StrikeResult = LoadFont(ds.Tables("FontOptions").Rows(4))
        Me.SubmissionResult = LoadFont(ds.Tables("FontOptions").Rows(5))
        Me.TakeDownResult = LoadFont(ds.Tables("FontOptions").Rows(6))

        If ds.Tables.Contains("InjuryInfo") Then
          Me.Injuries = ds.Tables("InjuryInfo")

        Else : Me.Injuries = BuildInjuryTable()

        End If
      End Sub

      ''' <summary>
      ''' The color is stored as the signed ARGB integer that ToArgb produces, so opaque colors are
      ''' saved as negative numbers and FromArgb turns them back. The style starts as Regular and
      ''' gains each flag that is True in the row.
      ''' </summary>
      Private Function LoadFont(ByVal Source As DataRow) As FontOptions
        Dim foReturn As New FontOptions
        Dim fsStyle As FontStyle
        Dim fntBase As System.Drawing.Font

        With Source
          foReturn.BaseColor = Color.FromArgb(Convert.ToInt32(.Item("Color")))

          If Convert.ToBoolean(.Item("Bold")) Then fsStyle = fsStyle Or FontStyle.Bold
          If Convert.ToBoolean(.Item("Italic")) Then fsStyle = fsStyle Or FontStyle.Italic
          If Convert.ToBoolean(.Item("Underline")) Then fsStyle = fsStyle Or FontStyle.Underline

          fntBase = New Font(Convert.ToString(.Item("FamilyName")), _
                             Convert.ToSingle(.Item("Size")), _
                             fsStyle)
          foReturn.BaseFont = fntBase
        End With

        Return foReturn
      End Function

      ''' <summary>
      ''' Rebuilds options.config from scratch, replacing the whole file with the current settings.
      ''' </summary>
      Public Sub Save()
        Dim strReplace As New System.Text.StringBuilder()
        Dim ds As New DataSet("Options")
        Dim dt As New DataTable("BaseOptions")
        Dim drBase As DataRow
        Dim dcBaseColumns As DataColumnCollection = dt.Columns
        Dim dtFonts As DataTable
        Dim intX As Integer

        With dcBaseColumns
          .Add("TimeGuesstimate")
          .Add("CalcInjuries")
          .Add("RefReplacement")
          .Add("RefRepValues")
          .Add("RoundLength")
        End With

        drBase = dt.NewRow
        drBase.Item(0) = Me.UseTimeGuesstimates.ToString
        drBase.Item(1) = Me.CalculateInjuries.ToString
        ' Only the Replace list is written; Find is neither saved nor loaded.
        drBase.Item("RefReplacement") = Me.RefReplacement.UseReplacements.ToString

        ' Entries are joined with '|' and the trailing bar is trimmed, so 'a' and 'b' become
        ' 'a|b', matching the split in Load. An entry that contains '|' comes back as two entries.
        For intX = 0 To Me.RefReplacement.Replace.Count - 1
          strReplace.Append(Me.RefReplacement.Replace.Item(intX).ToString & "|")
        Next

        drBase.Item("RefRepValues") = strReplace.ToString.TrimEnd(Convert.ToChar("|"))
        drBase.Item("RoundLength") = Me.RoundLength
        dt.Rows.Add(drBase)
        ds.Tables.Add(dt)

        '*** Fonts
        dtFonts = New DataTable("FontOptions")

        With dtFonts.Columns
          .Add("FamilyName")
          .Add("Size")
          .Add("Bold")
          .Add("Italic")
          .Add("Underline")
          .Add("Color")
        End With

        dtFonts.Rows.Add(SaveFont(dtFonts, Me.SectionHeader))
        dtFonts.Rows.Add(SaveFont(dtFonts, Me.Standard))
        dtFonts.Rows.Add(SaveFont(dtFonts, Me.Status))
        dtFonts.Rows.Add(SaveFont(dtFonts, Me.Stoppage))
        dtFonts.Rows.Add(SaveFont(dtFonts, Me.StrikeResult))
        dtFonts.Rows.Add(SaveFont(dtFonts, Me.SubmissionResult))
        dtFonts.Rows.Add(SaveFont(dtFonts, Me.TakeDownResult))
        ds.Tables.Add(dtFonts)

        ' Only the first injury row is written. Clone copies the columns without rows, and
        ' ImportRow adds that single row when there is one.
        Dim dtInjuries As DataTable = Me.Injuries.Clone()

        If Me.Injuries.Rows.Count > 0 Then dtInjuries.ImportRow(Me.Injuries.Rows(0))
        ds.Tables.Add(dtInjuries)
        ds.WriteXml(Globals.gstrEXEPath & "options.config")
      End Sub

      ''' <summary>
      ''' Columns are filled by position in the order the FontOptions table declares them: family,
      ''' size, bold, italic, underline and color. BaseFont is never Nothing, because its setter
      ''' ignores Nothing.
      ''' </summary>
      Private Function SaveFont(ByVal TB As DataTable, _
                                ByVal Source As FontOptions) As DataRow
        Dim dr As DataRow = TB.NewRow

        With Source
          dr.Item(0) = .BaseFont.FontFamily.Name.ToString
          dr.Item(1) = .BaseFont.Size
          dr.Item(2) = .BaseFont.Bold.ToString
          dr.Item(3) = .BaseFont.Italic.ToString
          dr.Item(4) = .BaseFont.Underline.ToString
          dr.Item(5) = .BaseColor.ToArgb
        End With

        Return dr
      End Function

      ''' <summary>
      ''' Creates the injury columns with no rows. Columns added by name alone are string-typed.
      ''' Load falls back to this table when options.config has no InjuryInfo table.
      ''' </summary>
      Private Function BuildInjuryTable() As DataTable
        Dim dt As New DataTable("InjuryInfo")
        Dim dcColumns As DataColumnCollection = dt.Columns

        With dcColumns
          .Add("BaseChance")
          .Add("WinnerAdj")
          .Add("LoserAdj")
          .Add("TKOAdj")
          .Add("KOAdj")
          .Add("SubAdj")
          .Add("DecAdj")
          .Add("SevMinor")
          .Add("SevMod")
          .Add("SevMajor")
        End With

        Return dt
      End Function

    End Class

    ''' <summary>
    ''' Font and color for one line category, defaulting to black Arial at 10 points.
    ''' </summary>
    Public Class FontOptions
      Private mfnt As New System.Drawing.Font("Arial", _
                                              10.0!)
      Private mcolor As System.Drawing.Color = System.Drawing.Color.Black

      Public Property BaseFont() As System.Drawing.Font
        Get
          Return mfnt
        End Get
        Set(ByVal value As System.Drawing.Font)
          If value IsNot Nothing Then
            mfnt = value
          End If
        End Set
      End Property

      Public Property BaseColor() As System.Drawing.Color
        Get
          Return mcolor
        End Get
        Set(ByVal value As Color)
          mcolor = value
        End Set
      End Property
    End Class

    ''' <summary>
    ''' Both list setters ignore Nothing, so the lists are never Nothing. Assigning an empty Replace
    ''' list through the setter also turns UseReplacements off, but changing the existing list
    ''' through the getter does not.
    ''' </summary>
    Public Class ReplacementInfo
      Private mblnUseReplacements As Boolean = False
      Private malFind As New ArrayList()
      Private malReplace As New ArrayList()

      Public Property UseReplacements() As Boolean
        Get
          Return mblnUseReplacements
        End Get
        Set(ByVal value As Boolean)
          mblnUseReplacements = value
        End Set
      End Property

      Public Property Find() As ArrayList
        Get
          Return malFind
        End Get
        Set(ByVal Value As ArrayList)
          If Value IsNot Nothing Then
            malFind = Value
          End If
        End Set
      End Property

      Public Property Replace() As ArrayList
        Get
          Return malReplace
        End Get
        Set(ByVal Value As ArrayList)
          If Value IsNot Nothing Then
            malReplace = Value
            If malReplace.Count = 0 Then mblnUseReplacements = False
          End If
        End Set
      End Property
    End Class
  End Class

  ''' <summary>
  ''' The stored outcome of one fight: the result text, the two fighters' tale-of-the-tape lines and
  ''' the victory summary, saved and loaded as XML.
  ''' </summary>
  Public Class FinalResults
    Private mstrResultsText As String = ""
    Private mvrVictoryResults As New VictoryResults
    Private mfdFighter1 As New FighterTaleOfTape
    Private mfdFighter2 As New FighterTaleOfTape

    Public Property Fighter1() As FighterTaleOfTape
      Get
        Return mfdFighter1
      End Get
      Set(ByVal Value As FighterTaleOfTape)
        mfdFighter1 = Value
      End Set
    End Property

    Public Property Fighter2() As FighterTaleOfTape
      Get
        Return mfdFighter2
      End Get
      Set(ByVal Value As FighterTaleOfTape)
        mfdFighter2 = Value
      End Set
    End Property

    Public Property ResultsText() As String
      Get
        Return mstrResultsText
      End Get
      Set(ByVal Value As String)
        mstrResultsText = Value
      End Set
    End Property

    Public Property Summary() As VictoryResults
      Get
        Return mvrVictoryResults
      End Get
      Set(ByVal Value As VictoryResults)
        mvrVictoryResults = Value
      End Set
    End Property

    Public Shared Function Load(ByVal FullFilePath As String) As FinalResults
      Dim srReader As New System.IO.StreamReader(FullFilePath)
      Dim frReturn As New FinalResults
      Dim xmlLoader As New System.Xml.Serialization.XmlSerializer(frReturn.GetType())

      frReturn = CType(xmlLoader.Deserialize(srReader), FinalResults)
      srReader.Close()

      Return frReturn
    End Function

    Public Sub Save(ByVal FullFilePath As String)
      Dim swWriter As New System.IO.StreamWriter(FullFilePath, False)
      Dim xmlSaver As New System.Xml.Serialization.XmlSerializer(Me.GetType())

      xmlSaver.Serialize(swWriter, Me)
      swWriter.Close()
    End Sub
  End Class

  ''' <summary>
  ''' Whole-number money settings kept in LeagueInfo.Financial and saved with league.info; nothing
  ''' in this class applies them.
  ''' </summary>
  Public Class FinancialAdjustments
    Private mintStartPurse As Integer
    Private mintWinBonus As Integer
    Private mintLossPenalty As Integer
    Private mintBeltBonus As Integer
    Private mintRecordBonus As Integer

    Public Property StartPurse() As Integer
      Get
        Return mintStartPurse
      End Get
      Set(ByVal Value As Integer)
        mintStartPurse = Value
      End Set
    End Property

    Public Property WinBonus() As Integer
      Get
        Return mintWinBonus
      End Get
      Set(ByVal Value As Integer)
        mintWinBonus = Value
      End Set
    End Property

    Public Property LossPenalty() As Integer
      Get
        Return mintLossPenalty
      End Get
      Set(ByVal Value As Integer)
        mintLossPenalty = Value
      End Set
    End Property

    Public Property BeltBonus() As Integer
      Get
        Return mintBeltBonus
      End Get
      Set(ByVal Value As Integer)
        mintBeltBonus = Value
      End Set
    End Property

    Public Property RecordBonus() As Integer
      Get
        Return mintRecordBonus
      End Get
      Set(ByVal Value As Integer)
        mintRecordBonus = Value
      End Set
    End Property
  End Class

  ''' <summary>
  ''' The program's own XML record for a fighter, kept beside the simulator's .txt file as an .ifd
  ''' file. It adds names, money, history and per-tier records to the shared ratings.
  ''' </summary>
  Public Class IntegratedFighterData
    Inherits BaseFighterInfo

    Private mintStatCap As Integer
    Private mstrFirstName As String = ""
    Private mstrLastName As String = ""
    Private mstrNickName As String = ""
    Private mbAutoTrain As Boolean = False
    Private mstrFDFile As String = ""
    Private trT1Record As New Globals.TierRecord()
    Private trT2Record As New Globals.TierRecord()
    Private trT3Record As New Globals.TierRecord()
    Private mstrTitle As String = ""
    Private mintCurrentCash As Integer = 0
    Private mintBasePurse As Integer = 0
    Private mintEventPurse As Integer = 0
    Private mdblStarPoints As Double = 1.0
    Private mstrFightHistory As String = ""
    Private mstrLossTypeHistory As String = ""
    Private mstrWinTypeHistory As String = ""
    Private mbyteLastTrained As Byte = 0
    Private mintCareerEarnings As Integer
    Private mblnPC As Boolean = False

    ''' <summary>
    ''' Joins the names with the nickname between them when there is one: 'Joe', 'Iron' and 'Smith'
    ''' give 'Joe Iron Smith', while an empty nickname gives 'Joe Smith'.
    ''' </summary>
    Public ReadOnly Property Name() As String
      Get
        Dim strReturn As String

        strReturn = Me.FirstName.TrimEnd & " "

        If Me.NickName.Length > 0 Then strReturn &= Me.NickName.Trim & " "

        strReturn &= Me.LastName.TrimEnd

        Return strReturn.Trim
      End Get
    End Property

    Public Property StatCap() As Integer
      Get
        Return mintStatCap
      End Get
      Set(ByVal value As Integer)
        mintStatCap = value
      End Set
    End Property

    Public Property FirstName() As String
      Get
        Return mstrFirstName
      End Get
      Set(ByVal value As String)
        mstrFirstName = value
      End Set
    End Property

    Public Property NickName() As String
      Get
        Return mstrNickName
      End Get
      Set(ByVal value As String)
        mstrNickName = value
      End Set
    End Property

    Public Property LastName() As String
      Get
        Return mstrLastName
      End Get
      Set(ByVal value As String)
        mstrLastName = value
      End Set
    End Property

    Public Property AutoTrain() As Boolean
      Get
        Return mbAutoTrain
      End Get
      Set(ByVal value As Boolean)
        mbAutoTrain = value
      End Set
    End Property

    Public Property FighterDataFile() As String
      Get
        Return mstrFDFile
      End Get
      Set(ByVal value As String)
        mstrFDFile = value
      End Set
    End Property

    ''' <summary>
    ''' Career totals are the sum of the three tier records, and the same holds for Losses and Draws
    ''' below.
    ''' </summary>
    Public ReadOnly Property Wins() As Integer
      Get
        Return trT1Record.Wins + _
               trT2Record.Wins + _
               trT3Record.Wins
      End Get
    End Property

    Public ReadOnly Property Losses() As Integer
      Get
        Return trT1Record.Losses + _
               trT2Record.Losses + _
               trT3Record.Losses
      End Get
    End Property

    Public ReadOnly Property Draws() As Integer
      Get
        Return trT1Record.Draws + _
               trT2Record.Draws + _
               trT3Record.Draws
      End Get
    End Property

    Public Property Title() As String
      Get
        Return mstrTitle
      End Get
      Set(ByVal value As String)
        mstrTitle = value
      End Set
    End Property

    Public Property CurrentCash() As Integer
      Get
        Return mintCurrentCash
      End Get
      Set(ByVal value As Integer)
        mintCurrentCash = value
      End Set
    End Property

    Public Property BasePurse() As Integer
      Get
        Return mintBasePurse
      End Get
      Set(ByVal value As Integer)
        mintBasePurse = value
      End Set
    End Property

    ''' <summary>
    ''' Star points scale the base purse, and the result is rounded to a whole number: 1.5 star
    ''' points on a 1000 base give 1500. StarPoints starts at 1.0, so the event purse equals the
    ''' base purse until star points change.
    ''' </summary>
    Public ReadOnly Property EventPurse() As Integer
      Get
        Return Convert.ToInt32(Me.mdblStarPoints * mintBasePurse)
      End Get
    End Property

    Public Property StarPoints() As Double
      Get
        Return mdblStarPoints
      End Get
      Set(ByVal value As Double)
        mdblStarPoints = value
      End Set
    End Property

    Public Property FightHistory() As String
      Get
        Return mstrFightHistory
      End Get
      Set(ByVal value As String)
        mstrFightHistory = value
      End Set
    End Property

    Public Property LossTypeHistory() As String
      Get
        Return mstrLossTypeHistory
      End Get
      Set(ByVal value As String)
        mstrLossTypeHistory = value
      End Set
    End Property

    Public Property WinTypeHistory() As String
      Get
        Return mstrWinTypeHistory
      End Get
      Set(ByVal value As String)
        mstrWinTypeHistory = value
      End Set
    End Property

    ''' <summary>
    ''' Formatted as wins-losses-draws across all tiers, for example '12-3-1'.
    ''' </summary>
    Public ReadOnly Property Record() As String
      Get
        Return Me.Wins.ToString & "-" & _
               Me.Losses.ToString & "-" & _
               Me.Draws.ToString
      End Get
    End Property

    Public Property LastTrained() As Byte
      Get
        Return mbyteLastTrained
      End Get
      Set(ByVal value As Byte)
        mbyteLastTrained = value
      End Set
    End Property

    Public Property CareerEarnings() As Integer
      Get
        Return mintCareerEarnings
      End Get
      Set(ByVal value As Integer)
        mintCareerEarnings = value
      End Set
    End Property

    Public Property T1Record() As Globals.TierRecord
      Get
        Return trT1Record
      End Get

      Set(ByVal value As Globals.TierRecord)
        trT1Record = value
      End Set
    End Property

    Public Property T2Record() As Globals.TierRecord
      Get
        Return trT2Record
      End Get

      Set(ByVal value As Globals.TierRecord)
        trT2Record = value
      End Set
    End Property

    Public Property T3Record() As Globals.TierRecord
      Get
        Return trT3Record
      End Get

      Set(ByVal value As Globals.TierRecord)
        trT3Record = value
      End Set
    End Property

    Public Property PC() As Boolean
      Get
        Return mblnPC
      End Get

      Set(ByVal value As Boolean)
        mblnPC = value
      End Set
    End Property
  End Class

  ''' <summary>
  ''' League-wide settings saved as league.info in the data folder; the tier ceilings here decide
  ''' every fighter's tier.
  ''' </summary>
  Public Class LeagueInfo
    Private mstrName As String = ""
    Private mstrDescription As String = ""
    ''' <summary>
    ''' Ceilings default to 105, 118 and 130, and each property reads or writes one slot of the
    ''' array.
    ''' </summary>
    Private mintTierCieling() As Integer = {105, 118, 130}
    Private mintEquivSkillRankSpan As Integer
    Private spAdjustment As New StarPointAdjustments
    Private faMoney As New FinancialAdjustments
    Private mintQuarter As Integer = 1
    Private mintStatFloor As Integer

    Public Property Description() As String
      Get
        Return mstrDescription
      End Get
      Set(ByVal value As String)
        mstrDescription = value
      End Set
    End Property

    Public Property Name() As String
      Get
        Return mstrName
      End Get

      Set(ByVal value As String)
        mstrName = value
      End Set
    End Property

    Public Property Tier1Cieling() As Integer
      Get
        Return mintTierCieling(0)
      End Get
      Set(ByVal value As Integer)
        mintTierCieling(0) = value
      End Set
    End Property

    Public Property Tier2Cieling() As Integer
      Get
        Return mintTierCieling(1)
      End Get
      Set(ByVal value As Integer)
        mintTierCieling(1) = value
      End Set
    End Property

    Public Property Tier3Cieling() As Integer
      Get
        Return mintTierCieling(2)
      End Get
      Set(ByVal value As Integer)
        mintTierCieling(2) = value
      End Set
    End Property

    Public Property SP() As Globals.StarPointAdjustments
      Get
        Return spAdjustment
      End Get
      Set(ByVal value As Globals.StarPointAdjustments)
        spAdjustment = value
      End Set
    End Property

    Public Property Financial() As Globals.FinancialAdjustments
      Get
        Return faMoney
      End Get
      Set(ByVal value As Globals.FinancialAdjustments)
        faMoney = value
      End Set
    End Property

    Public Property TotalQuarters() As Integer
      Get
        Return mintQuarter
      End Get
      Set(ByVal value As Integer)
        mintQuarter = value
      End Set
    End Property

    ''' <summary>
    ''' Turns the quarter count into a year and quarter. Quarter 1 gives 'Year 1 Q1'; quarter 4
    ''' gives DivRem 1 with remainder 0, which becomes 'Year 1 Q4'; quarter 5 gives 'Year 2 Q1'.
    ''' </summary>
    Public ReadOnly Property LeagueAge() As String
      Get
        Dim intQtrs As Integer
        Dim intYears As Integer = Math.DivRem(mintQuarter, 4, _
                                              intQtrs) + 1

        If intQtrs = 0 Then
          intQtrs = 4
          intYears -= 1
        End If

        Return "Year " & intYears.ToString & _
               " Q" & intQtrs.ToString
      End Get
    End Property

    Public Property StatFloor() As Integer
      Get
        Return mintStatFloor
      End Get
      Set(ByVal value As Integer)
        mintStatFloor = value
      End Set
    End Property
  End Class

  ''' <summary>
  ''' Pairs two fighters for a bout. Both start as empty fighter records rather than Nothing, and a
  ''' bout defaults to three rounds and is not a title fight.
  ''' </summary>
  Public Class MatchUp
    Private ifdOne As Globals.IntegratedFighterData = New Globals.IntegratedFighterData
    Private ifdTwo As Globals.IntegratedFighterData = New Globals.IntegratedFighterData
    Private mintNumRounds As Integer = 3
    Private mbTitleFight As Boolean = False
    Private mintRankDiff As Integer = 0

    Public Property FighterOne() As Globals.IntegratedFighterData
      Get
        Return ifdOne
      End Get

      Set(ByVal value As Globals.IntegratedFighterData)
        ifdOne = value
      End Set
    End Property

    Public Property FighterTwo() As Globals.IntegratedFighterData
      Get
        Return ifdTwo
      End Get

      Set(ByVal value As Globals.IntegratedFighterData)
        ifdTwo = value
      End Set
    End Property

    Public Property NumberOfRounds() As Integer
      Get
        Return mintNumRounds
      End Get

      Set(ByVal value As Integer)
        mintNumRounds = value
      End Set
    End Property

    Public Property TitleFight() As Boolean
      Get
        Return mbTitleFight
      End Get

      Set(ByVal value As Boolean)
        mbTitleFight = value
      End Set
    End Property

    Public Property RankDifference() As Integer
      Get
        Return mintRankDiff
      End Get
      Set(ByVal value As Integer)
        mintRankDiff = value
      End Set
    End Property
  End Class

  ''' <summary>
  ''' Ratings for a fighter being created, together with the raw field array, name and team it is
  ''' built from.
  ''' </summary>
  Public Class NewFighterData
    Inherits BaseFighterInfo

    Private mastrRawData() As String
    Private mstrName As String = ""
    Private mstrTeam As String = ""

    Public Property RawData() As String()
      Get
        Return mastrRawData
      End Get
      Set(ByVal value As String())
        mastrRawData = value
      End Set
    End Property

    Public Property Name() As String
      Get
        Return mstrName
      End Get
      Set(ByVal value As String)
        mstrName = value
      End Set
    End Property

    Public Property Team() As String
      Get
        Return mstrTeam
      End Get
      Set(ByVal value As String)
        mstrTeam = value
      End Set
    End Property
  End Class

  ''' <summary>
  ''' Wins, losses and draws earned within one tier; a fighter keeps three of these, one per
  ''' TierLevel.
  ''' </summary>
  Public Class TierRecord
    Private mintWins As Integer = 0
    Private mintLosses As Integer = 0
    Private mintDraws As Integer = 0

    Public Property Wins() As Integer
      Get
        Return mintWins
      End Get

      Set(ByVal value As Integer)
        mintWins = value
      End Set
    End Property

    Public Property Losses() As Integer
      Get
        Return mintLosses
      End Get

      Set(ByVal value As Integer)
        mintLosses = value
      End Set
    End Property

    Public Property Draws() As Integer
      Get
        Return mintDraws
      End Get

      Set(ByVal value As Integer)
        mintDraws = value
      End Set
    End Property
  End Class

  ''' <summary>
  ''' Star-point amounts per fight outcome, stored in LeagueInfo.SP and saved with league.info.
  ''' </summary>
  Public Class StarPointAdjustments
    Private dblSPWinOverHigher As Double
    Private dblSPWinKO As Double
    Private dblSPWinSub As Double
    Private dblSPWinTKO As Double
    Private dblSPWinDecision As Double
    Private dblSPLossToLower As Double
    Private dblSPLossKO As Double
    Private dblSPLossSub As Double
    Private dblSPLossTKO As Double
    Private dblSPLossDecision As Double
    Private mintEquivSkillSpan As Integer

    Public Property WinOverHigher() As Double
      Get
        Return dblSPWinOverHigher
      End Get

      Set(ByVal value As Double)
        dblSPWinOverHigher = value
      End Set
    End Property

    Public Property WinKO() As Double
      Get
        Return dblSPWinKO
      End Get

      Set(ByVal value As Double)
        dblSPWinKO = value
      End Set
    End Property

    Public Property WinSub() As Double
      Get
        Return dblSPWinSub
      End Get

      Set(ByVal value As Double)
        dblSPWinSub = value
      End Set
    End Property

    Public Property WinTKO() As Double
      Get
        Return dblSPWinTKO
      End Get

      Set(ByVal value As Double)
        dblSPWinTKO = value
      End Set
    End Property

    Public Property WinDecision() As Double
      Get
        Return dblSPWinDecision
      End Get

      Set(ByVal value As Double)
        dblSPWinDecision = value
      End Set
    End Property

    Public Property LossToLower() As Double
      Get
        Return dblSPLossToLower
      End Get

      Set(ByVal value As Double)
        dblSPLossToLower = value
      End Set
    End Property

    Public Property LossKO() As Double
      Get
        Return dblSPLossKO
      End Get

      Set(ByVal value As Double)
        dblSPLossKO = value
      End Set
    End Property

    Public Property LossSub() As Double
      Get
        Return dblSPLossSub
      End Get

      Set(ByVal value As Double)
        dblSPLossSub = value
      End Set
    End Property

    Public Property LossTKO() As Double
      Get
        Return dblSPLossTKO
      End Get

      Set(ByVal value As Double)
        dblSPLossTKO = value
      End Set
    End Property

    Public Property LossDecision() As Double
      Get
        Return dblSPLossDecision
      End Get

      Set(ByVal value As Double)
        dblSPLossDecision = value
      End Set
    End Property

    Public Property EquivalentSkillRankSpan() As Integer
      Get
        Return mintEquivSkillSpan
      End Get

      Set(ByVal value As Integer)
        mintEquivSkillSpan = value
      End Set
    End Property
  End Class

  ''' <summary>
  ''' The outcome summary of a fight. FightFinishType defaults to Decision, the first FinishType
  ''' value, until it is set.
  ''' </summary>
  Public Class VictoryResults
    Private mstrWinner As String = ""
    Private mstrLoser As String = ""
    Private mfrVictoryType As FinishType
    Private mblnDraw As Boolean = False

    Public Property WasADraw() As Boolean
      Get
        Return mblnDraw
      End Get
      Set(ByVal value As Boolean)
        mblnDraw = value
      End Set
    End Property

    Public Property Winner() As String
      Get
        Return mstrWinner
      End Get
      Set(ByVal value As String)
        mstrWinner = value
      End Set
    End Property

    Public Property Loser() As String
      Get
        Return mstrLoser
      End Get
      Set(ByVal value As String)
        mstrLoser = value
      End Set
    End Property

    Public Property FightFinishType() As FinishType
      Get
        Return mfrVictoryType
      End Get
      Set(ByVal value As FinishType)
        mfrVictoryType = value
      End Set
    End Property
  End Class

#End Region

  ''' <summary>
  ''' Values run from Decision at 0 to KO at 3; GetBlankTypeHistory lists them in the reverse order.
  ''' </summary>
  Public Enum FinishType
    Decision
    TKO
    Submission
    KO
  End Enum


  ''' <summary>
  ''' Field positions in a simulator fighter file after the split done by
  ''' LoadRawFighterDataFromSimFile. Name through Heart take 0 to 20.
  ''' </summary>
  Public Enum RawData
    Name
    HeightFeet
    HeightInches
    Weight
    Team
    Conditioning
    Efficiency
    Strength
    Speed
    Aggressiveness
    Punching
    Kicking
    Clinching
    TakeDowns
    GroundPos
    GroundStrike
    Submissions
    KillerInstinct
    Intelligence
    Toughness
    Heart
    ''' <summary>
    ''' Explicit values skip the fields not named here: Wins is 36, Losses 37, Draws 38, Ranking 42,
    ''' Sprawl 43, Age 67 and FightHistory 69.
    ''' </summary>
    Wins = 36
    Losses
    Draws
    Ranking = 42
    Sprawl
    Age = 67
    FightHistory = 69
  End Enum

  Public Enum Strat
    genstrat_kicking
    genstrat_punching
    genstrat_grappling
    genstrat_resting
    genstrat_dirtyfighting
    kickstrat_low
    kickstrat_high
    kickstrat_clinch
    punchstrat_med
    punchstrat_clinch
    takedownstrat_clinch
    takedownstrat_lowleg
    groundstrat_pos
    groundstrat_sub
    groundstrat_striking
  End Enum

  ''' <summary>
  ''' Values 0 to 2 serve directly as array and list indexes in GetAvgs and
  ''' GetFighterListTieredUnsorted, lowest tier first.
  ''' </summary>
  Public Enum TierLevel
    Newcomer
    Veteran
    Elite
  End Enum
End Class
