' Handles the events of a fighter form that either creates a new fighter or trains an existing
' one, depending on mFormMode. In Creating mode, the weight class sets the default stat values and
' their ceilings, and CalculatePointsLeft then runs once. In Training mode, the chosen course
' picks up to three stats from mifdLoad. Each improvement spinner prices its gain through
' Globals.CostToTrain and scales it by the shared factor in mdblDiscount. The flags bPauseCalc and
' bLoading keep calculations quiet while many controls are reset at once. Option Compare Text
' makes every string Select Case here ignore case.
Option Compare Text

#Region " Imports "

Imports System
Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms

#End Region ' Imports

Partial Public Class frmFighter
	Inherits System.Windows.Forms.Form

#Region " Event Handlers "

	Private Sub frmFighter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

		Try
			' Calculation is paused while PrepFormByMode lays out the controls, so value changes
			' fired during setup do not each trigger a recalculation.
			bPauseCalc = True

			' set up controls for initial mode
			PrepFormByMode()

			bPauseCalc = False

		Catch ex As Exception
			System.Windows.Forms.MessageBox.Show(ex.Message)
		End Try

	End Sub

	''' <summary>
	''' Rebuilds the training rows for the selected course. Single-stat entries fill only row 1. The
	''' named courses fill two or three rows from mifdLoad and unlock the extra improvement spinners
	''' and the coach level. Text that matches no case leaves every row blank.
	''' </summary>
	Private Sub cboTrain_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTrain.SelectedIndexChanged

		nudCoachLevel.Value = 6
		nudCoachLevel.Enabled = chkFocus.Checked

		' bLoading stops the improvement handlers from pricing while their spinners are zeroed
		' below; those handlers still call TotalTrainingCosts.
		bLoading = True

		lblStat1.Text = ""
		lblStat2.Text = ""
		lblStat3.Text = ""
		lblCurVal1.Text = ""
		lblCurVal2.Text = ""
		lblCurVal3.Text = ""

		nudIm1.Value = 0
		' With Focus on, stat 1 may rise by 2; every other row is capped at 1.
		nudIm1.Maximum = If(chkFocus.Checked, 2, 1)
		nudIm2.Value = 0
		nudIm2.Maximum = 1
		nudIm2.Enabled = False
		nudIm3.Value = 0
		nudIm3.Maximum = 1
		nudIm3.Enabled = False

		lblNewVal1.Text = "0"
		lblNewVal2.Text = "0"
		lblNewVal3.Text = "0"
		lblCost1.Text = "0"
		lblCost2.Text = "0"
		lblCost3.Text = "0"
		txtOtherCost.Text = "0"
		txtTotalCost.Text = ""

		Select Case cboTrain.Text
			Case "Aggressiveness"
				lblStat1.Text = cboTrain.Text
				lblCurVal1.Text = mifdLoad.Aggressiveness.ToString("#0.0")

			Case "Clinching"
				lblStat1.Text = cboTrain.Text
				lblCurVal1.Text = mifdLoad.Clinching.ToString("#0.0")

			Case "Conditioning"
				lblStat1.Text = cboTrain.Text
				lblCurVal1.Text = mifdLoad.Conditioning.ToString("#0.0")

			Case "Efficiency"
				lblStat1.Text = cboTrain.Text
				lblCurVal1.Text = mifdLoad.Efficiency.ToString("#0.0")

			Case "GroundPos"
				lblStat1.Text = cboTrain.Text
				lblCurVal1.Text = mifdLoad.GroundPos.ToString("#0.0")

			Case "GroundStrike"
				lblStat1.Text = cboTrain.Text
				lblCurVal1.Text = mifdLoad.GroundStrike.ToString("#0.0")

			Case "Heart"
				lblStat1.Text = cboTrain.Text
				lblCurVal1.Text = mifdLoad.Heart.ToString("#0.0")

			Case "Intelligence"
				lblStat1.Text = cboTrain.Text
				lblCurVal1.Text = mifdLoad.Intelligence.ToString("#0.0")

			Case "Kicking"
				lblStat1.Text = cboTrain.Text
				lblCurVal1.Text = mifdLoad.Kicking.ToString("#0.0")

			Case "Killer Instinct"
				lblStat1.Text = cboTrain.Text
				lblCurVal1.Text = mifdLoad.KillerInstinct.ToString("#0.0")

			Case "Punching"
				lblStat1.Text = cboTrain.Text
				lblCurVal1.Text = mifdLoad.Punching.ToString("#0.0")

			Case "Submissions"
				lblStat1.Text = cboTrain.Text
				lblCurVal1.Text = mifdLoad.Submissions.ToString("#0.0")

			Case "TakeDowns"
				lblStat1.Text = cboTrain.Text
				lblCurVal1.Text = mifdLoad.TakeDowns.ToString("#0.0")

			Case "Toughness"
				lblStat1.Text = cboTrain.Text
				lblCurVal1.Text = mifdLoad.Toughness.ToString("#0.0")

			Case "Speed"
				lblStat1.Text = cboTrain.Text
				lblCurVal1.Text = mifdLoad.Speed.ToString("#0.0")

			Case "Strength"
				lblStat1.Text = cboTrain.Text
				lblCurVal1.Text = mifdLoad.Strength.ToString("#0.0")

			Case "Sprawl"
				lblStat1.Text = cboTrain.Text
				lblCurVal1.Text = mifdLoad.Sprawl.ToString("#0.0")

			' Multi-stat courses enable rows 2 and 3 and the coach level whether or not Focus is
			' checked.
			Case "Muay Thai"
				lblStat1.Text = "Clinching"
				lblCurVal1.Text = mifdLoad.Clinching.ToString("#0.0")

				lblStat2.Text = "Kicking"
				lblCurVal2.Text = mifdLoad.Kicking.ToString("#0.0")

				lblStat3.Text = "Killer Instinct"
				lblCurVal3.Text = mifdLoad.KillerInstinct.ToString("#0.0")
				nudIm2.Enabled = True
				nudIm3.Enabled = True
				nudCoachLevel.Enabled = True

			Case "Wrestling"
				lblStat1.Text = "Takedowns"
				lblCurVal1.Text = mifdLoad.TakeDowns.ToString("#0.0")

				lblStat2.Text = "Sprawl"
				lblCurVal2.Text = mifdLoad.Sprawl.ToString("#0.0")

				lblStat3.Text = "GroundStrike"
				lblCurVal3.Text = mifdLoad.GroundStrike.ToString("#0.0")
				nudIm2.Enabled = True
				nudIm3.Enabled = True
				nudCoachLevel.Enabled = True

			Case "BJJ"
				lblStat1.Text = "GroundPos"
				lblCurVal1.Text = mifdLoad.GroundPos.ToString("#0.0")

				lblStat2.Text = "Submissions"
				lblCurVal2.Text = mifdLoad.Submissions.ToString("#0.0")

				lblStat3.Text = "Effieciency"
				lblCurVal3.Text = mifdLoad.Efficiency.ToString("#0.0")
				nudIm2.Enabled = True
				nudIm3.Enabled = True
				nudCoachLevel.Enabled = True

			Case "Boxing"
				lblStat1.Text = "Punching"
				lblCurVal1.Text = mifdLoad.Punching.ToString("#0.0")

				lblStat2.Text = "Toughness"
				lblCurVal2.Text = mifdLoad.Toughness.ToString("#0.0")

				lblStat3.Text = "Aggressiveness"
				lblCurVal3.Text = mifdLoad.Aggressiveness.ToString("#0.0")
				nudIm2.Enabled = True
				nudIm3.Enabled = True
				nudCoachLevel.Enabled = True

			Case "Personal Training"
				lblStat1.Text = "Conditioning"
				lblCurVal1.Text = mifdLoad.Conditioning.ToString("#0.0")

				lblStat2.Text = "Strength"
				lblCurVal2.Text = mifdLoad.Strength.ToString("#0.0")

				lblStat3.Text = "Speed"
				lblCurVal3.Text = mifdLoad.Speed.ToString("#0.0")
				nudIm2.Enabled = True
				nudIm3.Enabled = True
				nudCoachLevel.Enabled = True

			' This course covers only two stats, so row 3 stays disabled and its labels stay
			' blank.
			Case "Mental Conditioning"
				lblStat1.Text = "Intelligence"
				lblCurVal1.Text = mifdLoad.Intelligence.ToString("#0.0")

				lblStat2.Text = "Heart"
				lblCurVal2.Text = mifdLoad.Heart.ToString("#0.0")
				nudIm2.Enabled = True
				nudCoachLevel.Enabled = True

		End Select

		bLoading = False

	End Sub

	''' <summary>
	''' Runs only in Creating mode. Every stat spinner in pnlStats is reset to 1, the chosen class's
	''' weight and stat defaults are applied, and then each spinner is capped four points above its
	''' default. Height is 72 for every class.
	''' </summary>
	Private Sub cboWtClass_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboWtClass.SelectedIndexChanged

		Try
			' we only do this in Create mode
			If mFormMode <> FormMode.Creating Then
				Exit Sub
			End If

			' Paused so the many value changes below do not each recalculate; a single
			' CalculatePointsLeft call follows at the end.
			bPauseCalc = True

			' set default height (same for all classes)
			nudHt.Value = 72

			' reset all stat values to 1
			Dim TmpCtrl As Control
			' The first pass brings every spinner in the panel down to 1, so each class change
			' starts from the same base.
			For Each TmpCtrl In pnlStats.Controls
				' only do this for controls that ARE NumericUpDowns
				If TypeOf TmpCtrl Is NumericUpDown Then
					DirectCast(TmpCtrl, NumericUpDown).Value = 1
				End If
			Next

			' set the default stat values for the selected weight class
			Select Case cboWtClass.Text
				' Classes differ mainly in weight, conditioning, strength, speed and toughness.
				' Lightweight also sets strength and toughness ceilings here, but the loop below
				' sets every ceiling again.
				Case "Lightweight"
					nudWt.Value = 155
					nudConditioning.Value = 5
					nudEfficiency.Value = 4
					nudStrength.Value = 3
					nudStrength.Maximum = 8
					nudSpeed.Value = 5
					nudAggressiveness.Value = 4
					nudPunching.Value = 3
					nudKicking.Value = 3
					nudClinching.Value = 3
					nudTakedowns.Value = 3
					nudSprawl.Value = 3
					nudGroundPos.Value = 3
					nudGroundStrike.Value = 3
					nudSubs.Value = 3
					nudKillerInstinct.Value = 4
					nudIntelligence.Value = 4
					nudToughness.Value = 9
					nudToughness.Maximum = 14
					nudHeart.Value = 4

				Case "Welterweight"
					nudWt.Value = 170
					nudConditioning.Value = 4.5
					nudEfficiency.Value = 4
					nudStrength.Value = 3.5
					nudStrength.Maximum = 9
					nudSpeed.Value = 4.5
					nudAggressiveness.Value = 4
					nudPunching.Value = 3
					nudKicking.Value = 3
					nudClinching.Value = 3
					nudTakedowns.Value = 3
					nudSprawl.Value = 3
					nudGroundPos.Value = 3
					nudGroundStrike.Value = 3
					nudSubs.Value = 3
					nudKillerInstinct.Value = 4
					nudIntelligence.Value = 4
					nudToughness.Value = 9.5
					nudHeart.Value = 4

				Case "Middleweight"
					nudWt.Value = 185
					nudConditioning.Value = 4
					nudEfficiency.Value = 4
					nudStrength.Value = 4
					nudSpeed.Value = 4
					nudAggressiveness.Value = 4
					nudPunching.Value = 3
					nudKicking.Value = 3
					nudClinching.Value = 3
					nudTakedowns.Value = 3
					nudSprawl.Value = 3
					nudGroundPos.Value = 3
					nudGroundStrike.Value = 3
					nudSubs.Value = 3
					nudKillerInstinct.Value = 4
					nudIntelligence.Value = 4
					nudToughness.Value = 10
					nudHeart.Value = 4

				Case "Light Heavyweight"
					nudWt.Value = 205
					nudConditioning.Value = 3.5
					nudEfficiency.Value = 4
					nudStrength.Value = 4.5
					nudSpeed.Value = 3.5
					nudAggressiveness.Value = 4
					nudPunching.Value = 3
					nudKicking.Value = 3
					nudClinching.Value = 3
					nudTakedowns.Value = 3
					nudSprawl.Value = 3
					nudGroundPos.Value = 3
					nudGroundStrike.Value = 3
					nudSubs.Value = 3
					nudKillerInstinct.Value = 4
					nudIntelligence.Value = 4
					nudToughness.Value = 10.5
					nudHeart.Value = 4

				Case "Heavyweight"
					nudWt.Value = 220
					nudConditioning.Value = 3
					nudEfficiency.Value = 4
					nudStrength.Value = 5
					nudSpeed.Value = 3
					nudAggressiveness.Value = 4
					nudPunching.Value = 3
					nudKicking.Value = 3
					nudClinching.Value = 3
					nudTakedowns.Value = 3
					nudSprawl.Value = 3
					nudGroundPos.Value = 3
					nudGroundStrike.Value = 3
					nudSubs.Value = 3
					nudKillerInstinct.Value = 4
					nudIntelligence.Value = 4
					nudToughness.Value = 11
					nudHeart.Value = 4
			End Select

			' set maximum value of each NumericUpDown
			For Each TmpCtrl In pnlStats.Controls
				' only do this for controls that ARE NumericUpDowns
				If TypeOf TmpCtrl Is NumericUpDown Then
					With DirectCast(TmpCtrl, NumericUpDown)
						' The ceiling is the default plus 4; for example, Punching 3 allows up to
						' 7, and Middleweight Toughness 10 allows up to 14.
						.Maximum = .Value + 4
					End With
				End If
			Next

			' Calculation is re-enabled before the single recalculation so that
			' CalculatePointsLeft sees the final values.
			bPauseCalc = False
			CalculatePointsLeft()

		Catch ex As Exception
			System.Windows.Forms.MessageBox.Show(ex.Message)
		End Try

	End Sub

	''' <summary>
	''' Recomputes the factor from both boxes, so the order of toggling never matters: team alone
	''' gives 0.85, equipment alone 0.9, and both 0.75. The improvement handlers read it the next
	''' time they price a change.
	''' </summary>
	Private Sub chkEquipDiscount_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEquipDiscount.CheckedChanged

		' start at 100%, subtract discounts as necessary
		mdblDiscount = 1

		If chkTeamDiscount.Checked Then
			mdblDiscount -= 0.15
		End If

		If chkEquipDiscount.Checked Then
			mdblDiscount -= 0.1
		End If

	End Sub

	Private Sub chkFocus_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFocus.CheckedChanged

		' Focus lets stat 1 rise by 2 instead of 1 and unlocks the coach level, which a course of
		' several stats keeps unlocked.
		If chkFocus.Checked = True Then
			nudCoachLevel.Enabled = True
			nudIm1.Maximum = 2
		Else
			' Without Focus, the coach level stays usable only when row 2 is enabled, which
			' happens for the multi-stat courses.
			nudCoachLevel.Enabled = nudIm2.Enabled
			' Lowering Maximum below a current value of 2 pulls nudIm1 down to 1, which raises its
			' ValueChanged handler and reprices row 1.
			nudIm1.Maximum = 1
		End If

	End Sub

	''' <summary>
	''' Same computation as the equipment box handler, so either box produces the same factor.
	''' </summary>
	Private Sub chkTeamDiscount_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTeamDiscount.CheckedChanged

		' start at 100%, subtract discounts as necessary
		mdblDiscount = 1

		If chkTeamDiscount.Checked Then
			mdblDiscount -= 0.15
		End If

		If chkEquipDiscount.Checked Then
			mdblDiscount -= 0.1
		End If

	End Sub

	Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

		Me.Close()

	End Sub

	Private Sub cmdRandomFName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRandomFName.Click

		txtFName.Text = GetRandomFirstName("E")

	End Sub

	Private Sub cmdRandomLName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRandomLName.Click

		txtLName.Text = GetRandomLastName("E")

	End Sub

	Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

		Dim strResults As String

		Try
			Cursor = Cursors.WaitCursor

			' Each mode has its own validator, which returns an empty string when input is
			' acceptable and message text otherwise. Modes other than Creating and Training do
			' nothing.
			If mFormMode = FormMode.Creating Then
				strResults = ValidForCreate()
				If strResults.Length = 0 Then
					CreateNewFighter()
				Else
					MessageBox.Show(strResults)
				End If

			ElseIf mFormMode = FormMode.Training Then
				strResults = ValidateTraining()
				If strResults.Length = 0 Then
					ApplyTraining()
				Else
					MessageBox.Show(strResults)
				End If
			End If

		Catch ex As Exception
			System.Windows.Forms.MessageBox.Show(ex.Message)
		Finally
			' The cursor is restored whether saving succeeded, failed validation or threw.
			Cursor = Cursors.Default
		End Try

	End Sub

	''' <summary>
	''' Adds a note to the selected fight history row by rewriting that row's last field in the
	''' fighter's raw data. It then saves both the .txt and .ifd files and refreshes the list. The
	''' selected list index is used directly as the history record index, so the list must hold
	''' records in file order.
	''' </summary>
	Private Sub cmnuHistoryAddNote_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuHistoryAddNote.Click

		Dim strNew As String
		Dim strDate As String
		Dim li As LeagueInfo
		Dim strFightHistory() As String
		Dim strFields() As String
		Dim strData() As String
		Dim sw As StreamWriter

		Try
			Cursor = Cursors.WaitCursor

			' can only add notes when 1 fight is selected
			If lvFightHistory.SelectedItems.Count <> 1 Then
				Exit Sub
			End If

			' get last entry in selected history line
			With lvFightHistory.SelectedItems(0)
				' The default note text is the row's last column, with the column count taken from
				' the first row.
				strDate = .SubItems(lvFightHistory.Items.Item(0).SubItems.Count - 1).Text

				' optional (current fight year and date)
				If strDate.Length = 0 Then
					' An empty last field gets a prefix built from the league age; for example,
					' "Year 3 Week 2" becomes "Y3Week2 - ".
					li = LoadLeagueInfo(gAppSettings.DataDirPath & "league.info")
					strDate = li.LeagueAge.Replace("Year ", "Y")
					strDate = strDate.Replace(" ", "")
					strDate = strDate & " - "
				End If
			End With

			strNew = Westwind.Windows.Dialogs.InputForm.InputBox("Enter note text:", "Add Note Entry", strDate)

			' A Nothing or empty result writes nothing.
			If Not strNew Is Nothing Then
				If strNew.Length > 0 Then
					' 1)	reload fight history for fighter, 
					strData = LoadRawFighterDataFromSimFile(mifdLoad.FighterDataFile)
					' Records are separated by "___"; swapping in gcCaret lets a single-separator
					' Split break them apart.
					strFightHistory = strData(RawData.FightHistory).Replace("___", gcCaret).Split(gcCaret)

					'	2)	modify/split line that was selected into string array
					strFields = strFightHistory(lvFightHistory.SelectedIndices(0)).Split(CChar("|"))

					'	3)	append text value to end of array & save into original string array
					strFields(strFields.GetUpperBound(0)) = strNew
					' The note replaces the row's last field, the one offered as the default, and
					' the row is re-joined with "|" in its original slot.
					strFightHistory(lvFightHistory.SelectedIndices(0)) = String.Join("|", strFields)

					'	4)	rebuild single string from history array & write files
					strData(RawData.FightHistory) = String.Join("___", strFightHistory)

					' raw
					sw = New StreamWriter(gAppSettings.FighterDirPath & mifdLoad.FighterDataFile & ".txt", False)
					' Sections are re-joined with "........" and the file is overwritten rather
					' than appended to. The raw file is written before the .ifd, so a failure in
					' the later save leaves only the raw file updated.
					sw.Write(String.Join("........", strData))
					sw.Flush()
					sw.Close()

					' and IFD
					mifdLoad.FightHistory = strData(RawData.FightHistory)
					' mifdLoad is updated as well, so the in-memory fighter and the .ifd carry the
					' same history as the raw file.
					SaveIntegratedFighterData(mifdLoad, gAppSettings.FighterDirPath & mifdLoad.FighterDataFile & ".ifd")

					' 5) repopulate fight history listviews
					PopulateFightHistory(strData(RawData.FightHistory))
				End If
			End If

		Catch ex As Exception
			System.Windows.Forms.MessageBox.Show(ex.Message)
		Finally
			Cursor = Cursors.Default
		End Try

	End Sub

	Private Sub nudCoachLevel_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudCoachLevel.ValueChanged

		Dim intBase As Integer

		intBase = 500
		If chkFocus.Checked = True Then
			intBase = 350
		End If

		' Coach cost is the base times the level: 500 per level, or 350 with Focus. For example,
		' level 6 costs 3,000, or 2,100 with Focus; the format groups thousands and shows at least
		' two digits.
		txtOtherCost.Text = (intBase * nudCoachLevel.Value).ToString("###,#00")

	End Sub

#End Region ' Event Handlers

#Region " NumericUpDown Value Changed Event Handlers "

	''' <summary>
	''' Prices row 1. The new value is the current value plus the improvement. The cost comes from
	''' CostToTrain with the current value and the improvement in tenths, and is then scaled by
	''' mdblDiscount.
	''' </summary>
	Private Sub nudIm1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudIm1.ValueChanged

		Dim dblCurrent As Double
		Dim intCost As Integer

		Try
			If bLoading = False Then
				' An empty current-value label makes CDbl throw, and the Catch reports that in a
				' message box.
				dblCurrent = CDbl(lblCurVal1.Text)
				lblNewVal1.Text = (dblCurrent + nudIm1.Value).ToString("#0.0")

				'Call up cost formula
				If lblStat1.Text.ToLower.Equals("toughness") Then
					' Toughness is costed five points lower, so a current 9.0 is priced as 4.0.
					dblCurrent = dblCurrent - 5
				End If

				' The improvement is passed in tenths: 1 becomes 10, and 2 becomes 20.
				intCost = Globals.CostToTrain(dblCurrent, CInt(nudIm1.Value * 10))

				' apply modifiers
				intCost = CInt(intCost * mdblDiscount)

				' display
				lblCost1.Text = intCost.ToString("###,#00")
			End If

			' Runs even when bLoading skipped the pricing above, so totals follow the zeroed
			' spinners.
			TotalTrainingCosts()

		Catch ex As Exception
			System.Windows.Forms.MessageBox.Show(ex.Message)
		End Try

	End Sub

	''' <summary>
	''' Same pricing as row 1, using row 2's labels and spinner. For example, with both discounts a
	''' base cost of 1,000 shows as 750; CInt rounds halves to even.
	''' </summary>
	Private Sub nudIm2_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudIm2.ValueChanged

		Dim dblCurrent As Double
		Dim intCost As Integer

		Try
			If bLoading = False Then
				dblCurrent = CDbl(lblCurVal2.Text)
				lblNewVal2.Text = (dblCurrent + nudIm2.Value).ToString("#0.0")

				'Call up cost formula
				If lblStat2.Text.ToLower.Equals("toughness") Then
					dblCurrent = dblCurrent - 5
				End If

				intCost = Globals.CostToTrain(dblCurrent, CInt(nudIm2.Value * 10))

				' apply modifiers
				intCost = CInt(intCost * mdblDiscount)

				' display
				lblCost2.Text = intCost.ToString("###,#00")
			End If

			TotalTrainingCosts()

		Catch ex As Exception
			System.Windows.Forms.MessageBox.Show(ex.Message)
		End Try

	End Sub

#End Region ' NumericUpDown Value Changed Event Handlers

End Class
