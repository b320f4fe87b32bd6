' Drives the fighter editor form in three modes chosen by mFormMode: creating a new fighter,
' training an existing one, or viewing it. PrepFormByMode sets up the controls for the mode and,
' outside creation, fills them through LoadIFDToForm from the raw sim text file and the mifdLoad
' record. While creating, each stat spinner change recomputes the remaining point budget shown in
' the caption, and CreateNewFighter writes a 70-field text file, an .ifd file and a new entry in
' the weight-class roster. While training, the cost labels feed TotalTrainingCosts, and
' ApplyTraining writes the chosen stat values back to both files and deducts the total from cash.
' Option Compare Text makes the string matches in Select Case ignore case.
Option Compare Text

Imports System.IO

Partial Public Class frmFighter
    Inherits System.Windows.Forms.Form

#Region " Events "
    ''' <summary>
    ''' Shows the projected value of the third trained stat and its discounted cost, passing the
    ''' spinner increase scaled by 10 to CostToTrain.
    ''' </summary>
    Private Sub nudIm3_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudIm3.ValueChanged
        'figure out cost of training

        Try

            Dim c As Integer, CurVal As Double

            ' While the form is being filled the label math is skipped, but the total below is
            ' still recomputed.
            If Not bLoading Then
                CurVal = Convert.ToDouble(lblCurVal3.Text)
                ' "#0.0" keeps one decimal, e.g. 55 + 1.5 gives "56.5".
                lblNewVal3.Text = (CurVal + nudIm3.Value).ToString("#0.0")
                If lblStat3.Text.ToLower.Equals("toughness") Then
                    ' For Toughness the cost is based on a value five points below the displayed
                    ' current value; the new-value label above was already set from the unreduced
                    ' value.
                    CurVal = CurVal - 5
                End If
                c = CostToTrain(CurVal, nudIm3.Value * 10)
                ' Assigning the Double product to an Integer rounds to the nearest whole number,
                ' with halves going to even: 1250 * 0.9 gives 1125, and 1235 * 0.5 = 617.5 gives
                ' 618.
                c = c * mdblDiscount
                ' "###,#00" adds thousands separators and at least two digits, e.g. 1125 becomes
                ' "1,125" and 7 becomes "07"; TotalTrainingCosts strips the commas again.
                lblCost3.Text = c.ToString("###,#00")
            End If
            Call TotalTrainingCosts()

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Any edit to the extra cost re-totals; non-numeric text makes Convert.ToInt32 throw, and the
    ''' message box reports it.
    ''' </summary>
    Private Sub txtOtherCost_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOtherCost.TextChanged
        Try
            Call TotalTrainingCosts()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' One handler covers all body and stat spinners so the caption budget follows every change;
    ''' CalculatePointsLeft itself does nothing outside creation mode.
    ''' </summary>
    Private Sub me_nud_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudHt.ValueChanged, nudWt.ValueChanged, nudConditioning.ValueChanged, nudEfficiency.ValueChanged, nudStrength.ValueChanged, nudSpeed.ValueChanged, nudAggressiveness.ValueChanged, nudPunching.ValueChanged, nudKicking.ValueChanged, nudClinching.ValueChanged, nudTakedowns.ValueChanged, nudSprawl.ValueChanged, nudGroundPos.ValueChanged, nudGroundStrike.ValueChanged, nudSubs.ValueChanged, nudKillerInstinct.ValueChanged, nudIntelligence.ValueChanged, nudToughness.ValueChanged, nudHeart.ValueChanged
        Call CalculatePointsLeft()
    End Sub
#End Region

#Region " Methods "
    ''' <summary>
    ''' Commits the training shown on the form: updates the raw sim fields and mifdLoad, deducts the
    ''' total cost from cash, then rewrites both the .txt and .ifd files.
    ''' </summary>
    Private Sub ApplyTraining()
        'store the training into the corresponding files

        Dim RawFighterData() As String = LoadRawFighterDataFromSimFile(mifdLoad.FighterDataFile)
        Dim FighterDataFileText As String
        Dim sw As StreamWriter

        ' A new-value label still reading exactly "0" is replaced with the current value, so
        ' writing it back below does not set the stat to zero.
        If lblNewVal1.Text.Equals("0") Then lblNewVal1.Text = lblCurVal1.Text
        If lblNewVal2.Text.Equals("0") Then lblNewVal2.Text = lblCurVal2.Text
        If lblNewVal3.Text.Equals("0") Then lblNewVal3.Text = lblCurVal3.Text

        ' Single-stat options use only row 1. Muay Thai, Wrestling, BJJ, Boxing and Personal
        ' Training map rows 1 to 3 to three stats, and Mental Conditioning maps rows 1 and 2. Each
        ' case writes the same text to the raw array and the parsed Double to mifdLoad so both
        ' files agree. If the text matches no case, no stat changes, but cash is still deducted.
        Select Case cboTrain.Text
            Case "Aggressiveness"
                RawFighterData(RawData.Aggressiveness) = lblNewVal1.Text
                mifdLoad.Aggressiveness = Convert.ToDouble(lblNewVal1.Text)
            Case "Clinching"
                RawFighterData(RawData.Clinching) = lblNewVal1.Text
                mifdLoad.Clinching = Convert.ToDouble(lblNewVal1.Text)
            Case "Conditioning"
                RawFighterData(RawData.Conditioning) = lblNewVal1.Text
                mifdLoad.Conditioning = Convert.ToDouble(lblNewVal1.Text)
            Case "Efficiency"
                RawFighterData(RawData.Efficiency) = lblNewVal1.Text
                mifdLoad.Efficiency = Convert.ToDouble(lblNewVal1.Text)
            Case "GroundPos"
                RawFighterData(RawData.GroundPos) = lblNewVal1.Text
                mifdLoad.GroundPos = Convert.ToDouble(lblNewVal1.Text)
            Case "GroundStrike"
                RawFighterData(RawData.GroundStrike) = lblNewVal1.Text
                mifdLoad.GroundStrike = Convert.ToDouble(lblNewVal1.Text)
            Case "Heart"
                RawFighterData(RawData.Heart) = lblNewVal1.Text
                mifdLoad.Heart = Convert.ToDouble(lblNewVal1.Text)
            Case "Intelligence"
                RawFighterData(RawData.Intelligence) = lblNewVal1.Text
                mifdLoad.Intelligence = Convert.ToDouble(lblNewVal1.Text)
            Case "Kicking"
                RawFighterData(RawData.Kicking) = lblNewVal1.Text
                mifdLoad.Kicking = Convert.ToDouble(lblNewVal1.Text)
            Case "Killer Instinct"
                RawFighterData(RawData.KillerInstinct) = lblNewVal1.Text
                mifdLoad.KillerInstinct = Convert.ToDouble(lblNewVal1.Text)
            Case "Punching"
                RawFighterData(RawData.Punching) = lblNewVal1.Text
                mifdLoad.Punching = Convert.ToDouble(lblNewVal1.Text)
            Case "Submissions"
                RawFighterData(RawData.Submissions) = lblNewVal1.Text
                mifdLoad.Submissions = Convert.ToDouble(lblNewVal1.Text)
            Case "TakeDowns"
                RawFighterData(RawData.TakeDowns) = lblNewVal1.Text
                mifdLoad.TakeDowns = Convert.ToDouble(lblNewVal1.Text)
            Case "Toughness"
                RawFighterData(RawData.Toughness) = lblNewVal1.Text
                mifdLoad.Toughness = Convert.ToDouble(lblNewVal1.Text)
            Case "Speed"
                RawFighterData(RawData.Speed) = lblNewVal1.Text
                mifdLoad.Speed = Convert.ToDouble(lblNewVal1.Text)
            Case "Strength"
                RawFighterData(RawData.Strength) = lblNewVal1.Text
                mifdLoad.Strength = Convert.ToDouble(lblNewVal1.Text)
            Case "Sprawl"
                RawFighterData(RawData.Sprawl) = lblNewVal1.Text
                mifdLoad.Sprawl = Convert.ToDouble(lblNewVal1.Text)
            Case "Muay Thai"
                RawFighterData(RawData.Clinching) = lblNewVal1.Text
                mifdLoad.Clinching = Convert.ToDouble(lblNewVal1.Text)
                RawFighterData(RawData.Kicking) = lblNewVal2.Text
                mifdLoad.Kicking = Convert.ToDouble(lblNewVal2.Text)
                RawFighterData(RawData.KillerInstinct) = lblNewVal3.Text
                mifdLoad.KillerInstinct = Convert.ToDouble(lblNewVal3.Text)
            Case "Wrestling"
                RawFighterData(RawData.TakeDowns) = lblNewVal1.Text
                mifdLoad.TakeDowns = Convert.ToDouble(lblNewVal1.Text)
                RawFighterData(RawData.Sprawl) = lblNewVal2.Text
                mifdLoad.Sprawl = Convert.ToDouble(lblNewVal2.Text)
                RawFighterData(RawData.GroundStrike) = lblNewVal3.Text
                mifdLoad.GroundStrike = Convert.ToDouble(lblNewVal3.Text)
            Case "BJJ"
                RawFighterData(RawData.GroundPos) = lblNewVal1.Text
                mifdLoad.GroundPos = Convert.ToDouble(lblNewVal1.Text)
                RawFighterData(RawData.Submissions) = lblNewVal2.Text
                mifdLoad.Submissions = Convert.ToDouble(lblNewVal2.Text)
                RawFighterData(RawData.Efficiency) = lblNewVal3.Text
                mifdLoad.Efficiency = Convert.ToDouble(lblNewVal3.Text)
            Case "Boxing"
                RawFighterData(RawData.Punching) = lblNewVal1.Text
                mifdLoad.Punching = Convert.ToDouble(lblNewVal1.Text)
                RawFighterData(RawData.Toughness) = lblNewVal2.Text
                mifdLoad.Toughness = Convert.ToDouble(lblNewVal2.Text)
                RawFighterData(RawData.Aggressiveness) = lblNewVal3.Text
                mifdLoad.Aggressiveness = Convert.ToDouble(lblNewVal3.Text)
            Case "Personal Training"
                RawFighterData(RawData.Conditioning) = lblNewVal1.Text
                mifdLoad.Conditioning = Convert.ToDouble(lblNewVal1.Text)
                RawFighterData(RawData.Strength) = lblNewVal2.Text
                mifdLoad.Strength = Convert.ToDouble(lblNewVal2.Text)
                RawFighterData(RawData.Speed) = lblNewVal3.Text
                mifdLoad.Speed = Convert.ToDouble(lblNewVal3.Text)
            ' Only two stats are trained here, so lblNewVal3 is not read.
            Case "Mental Conditioning"
                RawFighterData(RawData.Intelligence) = lblNewVal1.Text
                mifdLoad.Intelligence = Convert.ToDouble(lblNewVal1.Text)
                RawFighterData(RawData.Heart) = lblNewVal2.Text
                mifdLoad.Heart = Convert.ToDouble(lblNewVal2.Text)
        End Select

        With mifdLoad
            ' The formatted total, e.g. "1,250", is turned back into 1250 before it is subtracted;
            ' it must be whole-number text.
            .CurrentCash -= Convert.ToInt32(txtTotalCost.Text.Replace(",", ""))
        End With
        ' Fields are joined with eight dots, the same separator CreateNewFighter writes.
        FighterDataFileText = String.Join("........", RawFighterData)
        ' False overwrites the existing file instead of appending to it.
        sw = New StreamWriter(gAppSettings.FighterDirPath & mifdLoad.FighterDataFile & ".txt", False)
        sw.Write(FighterDataFileText)
        sw.Flush()
        sw.Close()

        ' The .ifd file shares the base name and directory of the text file, so the two stay
        ' paired.
        SaveIntegratedFighterData(mifdLoad, gAppSettings.FighterDirPath & mifdLoad.FighterDataFile & ".ifd")
        ' Disabling Save stops the same training, and its cost, from being applied a second time
        ' from this form.
        cmdSave.Enabled = False
        cmdCancel.Text = "Close"
        txtCash.Text = mifdLoad.CurrentCash.ToString
    End Sub
    ''' <summary>
    ''' Budget = mLI.StatFloor minus every spinner in pnlStats, plus half a point per inch under 72
    ''' (or minus half per inch over), minus half a point per full 5 lb above 220. For example, with
    ''' a floor of 300, stats totalling 290, a height of 70 and a weight of 232: 10 + 1 + 0.5 * (-12
    ''' \ 5 = -2) = 10. bPauseCalc lets bulk updates skip this.
    ''' </summary>
    Private Sub CalculatePointsLeft()
        Dim Pts As Double, TotalPts As Double, HtPts As Double
        If mFormMode = FormMode.Creating AndAlso Not bPauseCalc Then
            TotalPts = mLI.StatFloor

            For Each c As Control In pnlStats.Controls
                If TypeOf (c) Is NumericUpDown Then
                    Dim nud As NumericUpDown = DirectCast(c, NumericUpDown)

                    TotalPts -= nud.Value
                End If
            Next

            HtPts = 0.5 * (72 - Convert.ToInt32(nudHt.Value))
            TotalPts += HtPts

            If nudWt.Value > 220 Then
                ' Integer division truncates toward zero, so 224 lb gives -4 \ 5 = 0 and the
                ' penalty starts at 225.
                Pts = 0.5 * ((220 - Convert.ToInt32(nudWt.Value)) \ 5)
                TotalPts += Pts
            End If

            ' The caption doubles as the readout: full name, then the points left.
            Me.Text = txtFName.Text & " " & txtNickName.Text & " " & txtLName.Text
            Me.Text &= " - " & TotalPts.ToString & " points left"
        End If
    End Sub
    ''' <summary>
    ''' Builds a new fighter from the form: a 70-field sim text file, an IntegratedFighterData saved
    ''' as .ifd, and an appended entry in the weight-class roster file.
    ''' </summary>
    Private Sub CreateNewFighter()
        Dim fi As New IntegratedFighterData
        ' Slots 0 to 69; ApplyTraining and LoadIFDToForm read these files by RawData index, so the
        ' positions written here must match that enumeration.
        Dim newStats() As String = New String(69) {}
        Dim Inches As Integer
        Dim i As Integer
        Dim SaveFile As String, strNewFighterData As String, sr As StreamReader

        fi.FirstName = txtFName.Text
        fi.NickName = txtNickName.Text
        fi.LastName = txtLName.Text

        ' Depends on the name fields being set on fi just above.
        newStats(0) = "fighter=" & fi.Name
        ' DivRem splits total inches into feet and inches, e.g. 70 returns 5 and sets Inches to
        ' 10.
        newStats(1) = Math.DivRem(Convert.ToInt32(nudHt.Value), 12, Inches).ToString
        newStats(2) = Inches.ToString
        newStats(3) = nudWt.Value.ToString
        newStats(4) = txtTeam.Text
        newStats(5) = nudConditioning.Value.ToString
        newStats(6) = nudEfficiency.Value.ToString
        newStats(7) = nudStrength.Value.ToString
        newStats(8) = nudSpeed.Value.ToString
        newStats(9) = nudAggressiveness.Value.ToString
        newStats(10) = nudPunching.Value.ToString
        newStats(11) = nudKicking.Value.ToString
        newStats(12) = nudClinching.Value.ToString
        newStats(13) = nudTakedowns.Value.ToString
        newStats(14) = nudGroundPos.Value.ToString
        newStats(15) = nudGroundStrike.Value.ToString
        newStats(16) = nudSubs.Value.ToString
        newStats(17) = nudKillerInstinct.Value.ToString
        newStats(18) = nudIntelligence.Value.ToString
        newStats(19) = nudToughness.Value.ToString
        newStats(20) = nudHeart.Value.ToString
        ' Fields the form does not edit get fixed starting values; sprawl sits at index 43, apart
        ' from the other stats.
        newStats(21) = "10"
        newStats(22) = "10"
        newStats(23) = "10"
        newStats(24) = "10"
        newStats(25) = "10"
        newStats(26) = "10"
        newStats(27) = "10"
        newStats(28) = "10"
        newStats(29) = "10"
        newStats(30) = "10"
        newStats(31) = "10"
        newStats(32) = "10"
        newStats(33) = "10"
        newStats(34) = "10"
        newStats(35) = "10"
        newStats(36) = "0"
        newStats(37) = "0"
        newStats(38) = "0"
        newStats(39) = "0"
        newStats(40) = "0"
        newStats(41) = "true"
        newStats(42) = "1000"
        newStats(43) = nudSprawl.Value.ToString
        newStats(44) = "0"
        newStats(45) = "0"
        newStats(46) = "0"
        newStats(47) = "0"
        newStats(48) = "0"
        newStats(49) = "0"
        newStats(50) = "0"
        newStats(51) = "0"
        newStats(52) = "0"
        newStats(53) = "0"
        newStats(54) = "0"
        newStats(55) = "0"
        newStats(56) = "0"
        newStats(57) = "0"
        newStats(58) = "0"
        newStats(59) = "0"
        newStats(60) = "0"
        newStats(61) = "false"
        newStats(62) = "false"
        newStats(63) = "false"
        newStats(64) = "false"
        newStats(65) = "false"
        newStats(66) = ""
        newStats(67) = nudAge.Value.ToString
        newStats(68) = "32"
        newStats(69) = ""

        With fi
            .Aggressiveness = nudAggressiveness.Value
            .AutoTrain = False
            .BasePurse = mLI.Financial.StartPurse
            .Clinching = nudClinching.Value
            .Conditioning = nudConditioning.Value
            .CurrentCash = 0
            .Efficiency = nudEfficiency.Value
            ' Finds an unused file name: the last name first, then the last name plus 0, 1, and so
            ' on. For example, if Smith.txt exists it tries Smith0, then Smith1.
            .FighterDataFile = .LastName
            Do While File.Exists(gAppSettings.FighterDirPath & .FighterDataFile & ".txt")
                .FighterDataFile = .LastName & i.ToString
                i += 1
            Loop
            .FightHistory = ""
            .GroundPos = nudGroundPos.Value
            .GroundStrike = nudGroundStrike.Value
            .Heart = nudHeart.Value
            .Intelligence = nudIntelligence.Value
            .Kicking = nudKicking.Value
            .KillerInstinct = nudKillerInstinct.Value
            .LastTrained = 0
            ' Both histories start blank; FormatTypeHistory later needs each history to split into
            ' at least four lines.
            .LossTypeHistory = GetBlankTypeHistory()
            .Punching = nudPunching.Value
            .Speed = nudSpeed.Value
            .Sprawl = nudSprawl.Value
            .StarPoints = 1
            .StatCap = mLI.Tier3Cieling
            .Strength = nudStrength.Value
            .Submissions = nudSubs.Value
            .TakeDowns = nudTakedowns.Value
            .Title = ""
            .Toughness = nudToughness.Value
            .WinTypeHistory = GetBlankTypeHistory()
        End With

        ' Fields are joined with the same eight-dot separator ApplyTraining writes.
        strNewFighterData = String.Join("........", newStats)
        SaveFile = gAppSettings.FighterDirPath & fi.FighterDataFile & ".txt"
        Dim sw As New StreamWriter(SaveFile, False)
        sw.Write(strNewFighterData)
        sw.Flush()
        sw.Close()

        SaveIntegratedFighterData(fi, gAppSettings.FighterDirPath & fi.FighterDataFile & ".ifd")

        Dim FightersListFilePath As String, FightersListFileText As String, ReWriteString As String
        ' The roster file is chosen by weight-class initials and must already exist, or the
        ' StreamReader throws.
        FightersListFilePath = gAppSettings.FighterDirPath & GetWtClassInitialsFromName(cboWtClass.Text) & ".txt"
        sr = New StreamReader(FightersListFilePath)
        FightersListFileText = sr.ReadToEnd
        sr.Close()

        ' The class count is updated before the new "Name___file.txt" entry is appended after
        ' another eight-dot separator.
        FightersListFileText = RaiseClassFileCount(FightersListFileText)
        ReWriteString = FightersListFileText & "........" & fi.Name & "___" & fi.FighterDataFile & ".txt"
        sw = New StreamWriter(FightersListFilePath, False)
        sw.Write(ReWriteString)
        sw.Flush()
        sw.Close()
        ' Disabling Save prevents a second file and a duplicate roster entry from a repeated
        ' click.
        cmdSave.Enabled = False
        cmdCancel.Text = "Close"
        lblStatTotal.Text = GetStatTotal()
    End Sub
    ''' <summary>
    ''' Locks identity and body fields so they cannot be edited outside creation.
    ''' </summary>
    Private Sub DisableNamePanel()
        txtFName.ReadOnly = True
        txtNickName.ReadOnly = True
        txtLName.ReadOnly = True
        nudHt.ReadOnly = True
        nudWt.ReadOnly = True
        nudAge.ReadOnly = True
        cmdRandomFName.Enabled = False
        cmdRandomLName.Enabled = False
    End Sub
    Private Sub DisableStats()
        For Each c As Control In pnlStats.Controls
            If TypeOf (c) Is NumericUpDown Then
                Dim nud As NumericUpDown = DirectCast(c, NumericUpDown)
                nud.ReadOnly = True
            End If
        Next
    End Sub
    ''' <summary>
    ''' Aligns a win/loss type history for display by padding the first word of each of its first
    ''' four lines to 11 characters, so the values that follow start in the same column. For
    ''' example, "KO 3" becomes "KO" plus nine spaces, a space, then "3".
    ''' </summary>
    Private Function FormatTypeHistory(ByVal History As String) As String
        Dim ReturnStringBuilder As New Text.StringBuilder
        Dim CategoryStrings() As String, SplitSpaces() As String
        CategoryStrings = History.Split(gcLF)
        For i As Integer = 0 To 3
            SplitSpaces = CategoryStrings(i).Split(Convert.ToChar(" "))
            SplitSpaces(0) = SplitSpaces(0).PadRight(11)
            CategoryStrings(i) = String.Join(" ", SplitSpaces)
        Next
        Return String.Join(Environment.NewLine, CategoryStrings)
    End Function
    ''' <summary>
    ''' Sums the same spinners that CalculatePointsLeft subtracts and formats the result with one
    ''' decimal, e.g. 287 becomes "287.0".
    ''' </summary>
    Private Function GetStatTotal() As String
        Dim Total As Double = 0.0#
        For Each c As Control In pnlStats.Controls
            If TypeOf (c) Is NumericUpDown Then
                Dim nud As NumericUpDown = DirectCast(c, NumericUpDown)
                Total += nud.Value
            End If
        Next
        Return Total.ToString("#0.0")
    End Function
    ''' <summary>
    ''' Fills the form for training or viewing: height, weight, age and team come from the raw sim
    ''' file, while stats, money, histories and title come from mifdLoad.
    ''' </summary>
    Private Sub LoadIFDToForm()
        Dim astrRawData() As String = LoadRawFighterDataFromSimFile(mifdLoad.FighterDataFile)
        Dim TotalInches As Decimal
        Dim sbTypeHistory As Text.StringBuilder

        With mifdLoad
            txtFName.Text = .FirstName
            txtNickName.Text = .NickName
            txtLName.Text = .LastName
            ' Feet and inches are combined for the single height spinner, e.g. "5" and "10" give
            ' 70.
            TotalInches = Convert.ToDecimal(astrRawData(RawData.HeightFeet)) * 12
            TotalInches = TotalInches + Convert.ToDecimal(astrRawData(RawData.HeightInches))
            ' A value outside a spinner's Minimum or Maximum throws ArgumentOutOfRangeException,
            ' which is why PrepFormByMode raises nudAge.Maximum before calling this. Each
            ' assignment also raises ValueChanged, which has no effect outside creation mode.
            nudHt.Value = TotalInches
            nudWt.Value = Convert.ToDecimal(astrRawData(RawData.Weight))
            nudAge.Value = Convert.ToDecimal(astrRawData(RawData.Age))
            txtTeam.Text = astrRawData(RawData.Team)
            nudConditioning.Value = Convert.ToDecimal(.Conditioning)
            nudEfficiency.Value = Convert.ToDecimal(.Efficiency)
            nudStrength.Value = Convert.ToDecimal(.Strength)
            nudSpeed.Value = Convert.ToDecimal(.Speed)
            nudAggressiveness.Value = Convert.ToDecimal(.Aggressiveness)
            nudPunching.Value = Convert.ToDecimal(.Punching)
            nudKicking.Value = Convert.ToDecimal(.Kicking)
            nudClinching.Value = Convert.ToDecimal(.Clinching)
            nudTakedowns.Value = Convert.ToDecimal(.TakeDowns)
            nudSprawl.Value = Convert.ToDecimal(.Sprawl)
            nudGroundPos.Value = Convert.ToDecimal(.GroundPos)
            nudGroundStrike.Value = Convert.ToDecimal(.GroundStrike)
            nudSubs.Value = Convert.ToDecimal(.Submissions)
            nudKillerInstinct.Value = Convert.ToDecimal(.KillerInstinct)
            nudIntelligence.Value = Convert.ToDecimal(.Intelligence)
            nudToughness.Value = Convert.ToDecimal(.Toughness)
            nudHeart.Value = Convert.ToDecimal(.Heart)
            lblStatTotal.Text = GetStatTotal()
            txtSP.Text = .StarPoints.ToString("#0.0")
            txtBasePurse.Text = .BasePurse.ToString
            txtEventPurse.Text = .EventPurse.ToString
            txtCash.Text = .CurrentCash.ToString
            txtCareerEarnings.Text = .CareerEarnings.ToString
            ' Layout: the record, a blank line, WINS with its aligned table, another blank line,
            ' then LOSSES with its table.
            sbTypeHistory = New Text.StringBuilder
            sbTypeHistory.Append(mifdLoad.Record)
            sbTypeHistory.Append(Environment.NewLine)
            sbTypeHistory.Append(Environment.NewLine)
            sbTypeHistory.Append("WINS")
            sbTypeHistory.Append(Environment.NewLine)
            sbTypeHistory.Append(FormatTypeHistory(.WinTypeHistory))
            sbTypeHistory.Append(Environment.NewLine)
            sbTypeHistory.Append(Environment.NewLine)
            sbTypeHistory.Append("LOSSES")
            sbTypeHistory.Append(Environment.NewLine)
            sbTypeHistory.Append(FormatTypeHistory(.LossTypeHistory))
            lblTypeHistory.Text = sbTypeHistory.ToString
            Call PopulateFightHistory(.FightHistory)

            lblTitle.Text = .Title
        End With
    End Sub
    ''' <summary>
    ''' Configures controls for mFormMode. The weight class can be picked only while creating;
    ''' training and viewing load the fighter and lock every field, and only training enables the
    ''' training panel.
    ''' </summary>
    Private Sub PrepFormByMode()


        cboWtClass.Enabled = False
        Select Case mFormMode
            Case FormMode.Creating
                cboWtClass.Enabled = True
                ' Requires at least one weight class in the list.
                cboWtClass.SelectedIndex = 0
                nudAge.Maximum = 35
            Case FormMode.Training
                ' The age limit is raised before LoadIFDToForm so that an existing fighter older
                ' than 35 can be loaded.
                nudAge.Maximum = 55
                LoadIFDToForm()
                DisableStats()
                DisableNamePanel()
                pnlTrain.Enabled = True
                ' Setting the text fires TextChanged, so the total cost is computed as soon as the
                ' form opens.
                txtOtherCost.Text = "0"
                cmdSave.Text = "Train"
                TabControl1.SelectedTab = tabCareer
            Case FormMode.Viewing
                nudAge.Maximum = 55
                LoadIFDToForm()
                DisableStats()
                DisableNamePanel()
                cmdSave.Enabled = False
        End Select
    End Sub
    ''' <summary>
    ''' Rebuilds the fight history list: "___" separates fights, and a fight containing "|" becomes
    ''' one row with the first field as the item and the rest as subitems.
    ''' </summary>
    Private Sub PopulateFightHistory(ByVal History As String)

        Dim ValString1 As String, ValString2() As String, iNumStrings As Integer
        Dim nlvi As ListViewItem, nlis As ListViewItem, iLoop As Integer, iLoop2 As Integer

        lvFightHistory.Items.Clear()
        ' Each "___" is turned into the caret character so a single-character split can separate
        ' the entries.
        ValString1 = History.Replace("___", Globals.gcCaret)
        Dim ValStrings() As String = ValString1.Split(Globals.gcCaret)

        iNumStrings = ValStrings.GetUpperBound(0)
        For iLoop = 0 To iNumStrings
            If ValStrings(iLoop).IndexOf("|") > -1 Then
                ValString2 = ValStrings(iLoop).Split(Convert.ToChar("|"))
                nlis = New ListViewItem(ValString2(0))
                For iLoop2 = 1 To ValString2.GetUpperBound(0)
                    nlis.SubItems.Add(ValString2(iLoop2))
                Next
                lvFightHistory.Items.Add(nlis)
            Else
                ' Entries without "|" become single-column rows; an empty history still yields one
                ' blank row, since splitting an empty string returns one empty element.
                nlvi = New ListViewItem(ValStrings(iLoop))
                lvFightHistory.Items.Add(nlvi)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Adds the three training costs and the extra cost into txtTotalCost, which ApplyTraining
    ''' later deducts from cash.
    ''' </summary>
    Private Sub TotalTrainingCosts()
        Dim Cost As Integer


        ' Empty labels are skipped, and commas from the "###,#00" format are removed before
        ' parsing; any other non-digit text makes Convert.ToInt32 throw.
        If lblCost1.Text.Length > 0 Then Cost += Convert.ToInt32(lblCost1.Text.Replace(",", ""))
        If lblCost2.Text.Length > 0 Then Cost += Convert.ToInt32(lblCost2.Text.Replace(",", ""))
        If lblCost3.Text.Length > 0 Then Cost += Convert.ToInt32(lblCost3.Text.Replace(",", ""))
        If txtOtherCost.Text.Length > 0 Then Cost += Convert.ToInt32(txtOtherCost.Text.Replace(",", ""))
        ' Uses the same format as the cost labels, e.g. 2375 becomes "2,375".
        txtTotalCost.Text = Cost.ToString("###,#00")
    End Sub
#End Region

End Class
