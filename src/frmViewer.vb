Option Compare Text

Public Class frmViewer

    Dim mintNumFights As Integer = 0
    Dim mintCurFight As Integer = 0
    Dim astrFightFiles() As String
    Dim mstrFightText As String
    Dim mintCurDisplayLine As Integer = 0
    Dim malFight As New ArrayList
    Dim mblnRealTime As Boolean = True

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Sub PreloadForm(ByVal FileList() As String)
        '** Procedure: PreloadForm
        '** Description: Handles starting viewer with files selected from Card Selector.
        mintNumFights = FileList.Length
        ' mintCurFight is 1-based. LoadFight reads astrFightFiles(mintCurFight - 1).
        mintCurFight = 1
        astrFightFiles = FileList
        LoadFight()
    End Sub

    Private Sub frmViewer_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        '** Procedure: Private Form Activated
        '** Description: Fix to Back Color of RichTextBox not being dynamically set.
        If Not rtbView.BackColor.Equals(ColorTranslator.FromHtml(gAppSettings.ViewerBackColor)) Then
            rtbView.BackColor = ColorTranslator.FromHtml(gAppSettings.ViewerBackColor)
        End If
    End Sub

    Private Sub frmViewer_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        '** Procedure: Private Form Closing
        '** Description: Automatically turning off internal fight timer when viewer closes.
        tmrFight.Enabled = False
        ' The timer is stopped and disposed so no tick runs against a closing form.
        tmrFight.Dispose()
    End Sub

    Private Sub frmViewer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '** Procedure: Private Form Load
        '** Description: Load default fight speed, load RTB with correct Back Color.
        Dim intInterval As Integer
        ' The speed runs from 0.5 to 10 in steps of 0.5, times 500 ms, so the default of 2.5 gives
        ' 1250 ms. The check keeps a zero off Timer.Interval, which rejects values below 1.
        intInterval = CInt(nudSpeed.Value * 500)
        If intInterval > 0 Then
            tmrFight.Interval = intInterval
        End If
        rtbView.BackColor = ColorTranslator.FromHtml(gAppSettings.ViewerBackColor)
    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        '** Procedure: cmdNext_Click
        '** Description: Click event for Next button.
        mintCurFight += 1
        LoadFight()
    End Sub

    Private Sub cmdPause_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPause.Click
        '** Procedure: cmdPause_Click
        '** Description: Handles toggling the timer on and off as well as changes the button text accordingly.
        ' A finished or unloaded fight has no line left to show, so the timer stays off.
        TimerToggle(Not tmrFight.Enabled AndAlso mintCurDisplayLine < malFight.Count)
    End Sub

    Private Sub cmdPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrev.Click
        '** Procedure: cmdPrev_Click
        '** Description: Click event for Previous button.
        mintCurFight -= 1
        LoadFight()
    End Sub

    Private Sub nudSpeed_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudSpeed.ValueChanged
        '** Procedure: Private nudSpeed ValueChanged
        '** Description:  Handle when a user sets the speed level of fight events.
        Try
            Dim intInterval As Integer
            'Set timer tick interval
            intInterval = CInt(nudSpeed.Value * 500)
            If intInterval > 0 Then
                tmrFight.Interval = intInterval
            Else
                'Pause the fight
                TimerToggle(False)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub tbMain_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbMain.ButtonClick
        '** Procedure: Private tbMain ButtonClick
        '** Description: Handle when a user clicks a button on the toolbar.
        Try
            Select Case tbMain.Buttons.IndexOf(e.Button)
                Case Is = tbMain.Buttons.IndexOf(tbbOpen)
                    'Open fight files
                    GetFightFileList()
                Case tbMain.Buttons.IndexOf(tbbStartFight)
                    'Start fight
                    If astrFightFiles.Length > 0 AndAlso malFight.Count > 0 Then
                        Dim blnTimerState, blnViewerIsPartiallyFilled As Boolean
                        blnTimerState = tmrFight.Enabled
                        TimerToggle(False) 'So messagebox below does not occur in tick event
                        blnViewerIsPartiallyFilled = False
                        ' Only a fight stopped between its first and last line counts as partly
                        ' shown. A finished or unstarted fight restarts without asking.
                        If mintCurDisplayLine > 0 AndAlso mintCurDisplayLine < malFight.Count - 1 Then
                            blnViewerIsPartiallyFilled = True
                        End If
                        If Not blnViewerIsPartiallyFilled OrElse MessageBox.Show("Restart current fight?", "Restart?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                            StartFight()
                        Else
                            ' If the user declines the restart, the timer goes back to the state
                            ' it had before the prompt.
                            TimerToggle(blnTimerState)
                        End If
                        ' From here on, ticks use the 1 ms interval until the fight ends.
                        mblnRealTime = False
                    Else
                        MessageBox.Show("No fight to start. Please load fight first.")
                        tbbStartFight.Enabled = False
                    End If
                Case tbMain.Buttons.IndexOf(tbbToggleOptions)
                    'Edit viewer options
                    EditOptions()
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally

        End Try
    End Sub

    Private Sub tmrFight_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrFight.Tick
        '** Procedure: Private tmrFight Tick()
        '** Description:  Handles insertion of fight text and formatting as timer tick occurs.
        Try
            Dim f As Globals.FightFormatOptions.FontOptions
            Dim intCaretIndex, intTickInterval, intSelectionStart As Integer
            Dim strOutputLine As String
            If Not rtbView.Focused Then
                rtbView.Focus() 'looks better for screen recording to see caret
            End If
            ' Splitting the file on gcLF dropped the line feeds, so each line gets one back before
            ' it is inserted.
            strOutputLine = Convert.ToString(malFight.Item(mintCurDisplayLine)) & gcLF
            intSelectionStart = rtbView.TextLength
            intCaretIndex = strOutputLine.IndexOf(gcCaret)
            If intCaretIndex > -1 Then
                ' The single character after the caret picks the line style. A non-digit makes
                ' Convert.ToInt32 throw, and the Catch below reports it.
                f = GetFontOptionFromCaret(strOutputLine.Substring(intCaretIndex + 1, 1))
                ' Removes every copy of the two-character code in the line, not just the first.
                strOutputLine = strOutputLine.Replace(strOutputLine.Substring(intCaretIndex, 2), String.Empty)
            Else
                f = gUFCOptions.Standard
            End If

            Dim intPipeIndex As Integer
            ' Text after the first pipe is the clock value and is not shown in the fight text.
            ' "1:23" becomes "1 : 23", matching the "00 : 00" layout.
            intPipeIndex = strOutputLine.IndexOf("|")
            If intPipeIndex > -1 Then
                Dim strClockTime As String
                strClockTime = strOutputLine.Substring(intPipeIndex + 1)
                strClockTime = strClockTime.Replace(":", " : ")
                lblClock.Text = strClockTime.TrimEnd(gcLF)
                ' Substring drops the trailing line feed along with the clock part, so it is added
                ' back.
                strOutputLine = strOutputLine.Substring(0, intPipeIndex) & gcLF
            End If

            If strOutputLine.StartsWith("ROUND") AndAlso strOutputLine.EndsWith("STARTS" & gcLF) Then
                ' Takes the two characters after "ROUND ", so "ROUND 1 STARTS" gives "1" and
                ' "ROUND 12 STARTS" gives "12".
                lblRound.Text = "Round " & strOutputLine.Substring(6, 2).Trim
            End If

            'Output line to RTB
            rtbView.Select(intSelectionStart, 0)
            rtbView.SelectedText = strOutputLine
            ' Selects just the inserted text to style it. The selection is then collapsed so later
            ' insertions do not take on this font and colour.
            rtbView.Select(intSelectionStart, strOutputLine.Length)
            rtbView.SelectionFont = f.BaseFont
            rtbView.SelectionColor = f.BaseColor
            rtbView.SelectionLength = 0
            rtbView.ScrollToCaret()

            mintCurDisplayLine += 1
            ' After the last line the timer stops and real-time pacing is restored for the next
            ' run.
            If mintCurDisplayLine > malFight.Count - 1 Then TimerToggle(False) : mblnRealTime = True

            If mblnRealTime Then
                Randomize()
                ' Adds a random offset of -400 to +400 ms to the speed-based interval. At the
                ' default speed of 2.5 that gives 1250 ± 400, so 850 to 1650 ms between lines.
                intTickInterval = CInt(Rnd() * 800) - 400
                intTickInterval += CInt(nudSpeed.Value * 500)
                ' Clamps the interval to 500..5000 ms. At speed 0.5 the base is 250, so it is
                ' always raised to 500. At speed 10 the base is 5000, so the top half of the range
                ' is cut.
                If intTickInterval < 500 Then
                    intTickInterval = 500
                ElseIf intTickInterval > 5000 Then
                    intTickInterval = 5000
                End If
            Else
                ' A 1 ms interval plays the remaining lines almost at once. This applies after a
                ' toolbar start has cleared mblnRealTime, until the last line sets it back to
                ' True.
                intTickInterval = 1
            End If
            tmrFight.Interval = intTickInterval
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub EditOptions()
        '** Procedure: EditOptions()
        '** Description: Show the viewer options form.
        Try
            Dim frmOpt As New frmOptions
            frmOpt.ShowDialog(Me)
            frmOpt.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub GetFightFileList()
        '** Procedure: GetFightFileList
        '** Description: Handles loading the fight text from file.
        Dim dlgLoadFile As New OpenFileDialog, dlgResult As DialogResult
        dlgLoadFile.InitialDirectory = gAppSettings.LastCardOPPath
        dlgLoadFile.Filter = "Formatted Fight Result (*.frf)|*.frf|Rich Text Format (*.rtf)|*.rtf"
        dlgLoadFile.Multiselect = True
        dlgResult = dlgLoadFile.ShowDialog()
        If dlgResult = DialogResult.OK Then
            mintNumFights = dlgLoadFile.FileNames.Length
            mintCurFight = 1
            astrFightFiles = dlgLoadFile.FileNames
            LoadFight()
        End If
    End Sub

    Private Function GetFontOptionFromCaret(ByVal SourceLineType As String) As Globals.FightFormatOptions.FontOptions
        '** Procedures: Private Function GetFontOptionFromCaret
        '** Description: Converts special codes in card file to RTF text.
        Select Case Convert.ToInt32(SourceLineType)
            ' Standard, Informational and Administrative lines share the standard style. Unknown codes
            ' warn and fall back to it.
            Case FightFormatOptions.LineType.Standard, FightFormatOptions.LineType.Informational, FightFormatOptions.LineType.Administrative
                Return gUFCOptions.Standard
            Case FightFormatOptions.LineType.SectionHeader
                Return gUFCOptions.SectionHeader
            Case FightFormatOptions.LineType.Status
                Return gUFCOptions.Status
            Case FightFormatOptions.LineType.Stoppage
                Return gUFCOptions.Stoppage
            Case FightFormatOptions.LineType.StrikeResult
                Return gUFCOptions.StrikeResult
            Case FightFormatOptions.LineType.SubmissionResult
                Return gUFCOptions.SubmissionResult
            Case FightFormatOptions.LineType.TakeDownResult
                Return gUFCOptions.TakeDownResult
            Case Else
                MessageBox.Show("Unknown line type")
                Return gUFCOptions.Standard
        End Select
    End Function

    Private Sub LoadFight()
        '** Procedure: LoadFight
        '** Description: Handle clearing the output RTB
        TimerToggle(False)
        lblClock.Text = "00 : 00" 'Reset the clock
        lblRound.Text = "Round"
        rtbView.Clear() ' Clear the output
        mintCurDisplayLine = 0
        lblCurrentFight.Text = mintCurFight.ToString & " of " & mintNumFights.ToString
        ' Enabling Prev and Next only inside the range keeps mintCurFight between 1 and
        ' mintNumFights.
        cmdPrev.Enabled = (mintCurFight > 1)
        cmdNext.Enabled = (mintCurFight < mintNumFights)

        Dim finResult As New Globals.FinalResults
        finResult = Globals.FinalResults.Load(astrFightFiles(mintCurFight - 1))

        malFight = New ArrayList

        Dim strFightLines() As String
        strFightLines = finResult.ResultsText.Split(gcLF)
        Dim intFightLineCount, i As Integer
        ' GetUpperBound is the last index, so the loop is inclusive. A trailing line feed in the
        ' text adds an empty final line.
        intFightLineCount = strFightLines.GetUpperBound(0)
        For i = 0 To intFightLineCount
            malFight.Add(strFightLines(i))
        Next

        Dim UFCFighter As Globals.FighterTaleOfTape
        Dim strHeader() As String
        With finResult
            UFCFighter = .Fighter1
            lblTapeTale1Name.Text = UFCFighter.Name
            strHeader = New String() {"Height: ", UFCFighter.Height, gcLF, "Weight: ", UFCFighter.Weight, gcLF, "Record: ", UFCFighter.Record}
            lblFighterInfo1.Text = String.Concat(strHeader)
            UFCFighter = Nothing
            UFCFighter = .Fighter2
            lblTapeTale2Name.Text = UFCFighter.Name
            strHeader = New String() {"Height: ", UFCFighter.Height, gcLF, "Weight: ", UFCFighter.Weight, gcLF, "Record: ", UFCFighter.Record}
            lblFighterInfo2.Text = String.Concat(strHeader)
            UFCFighter = Nothing
        End With

        tbbStartFight.Enabled = True
    End Sub

    Private Sub PopulateTaleOfTheTapeInfo()
        '** Procedure: PopulateTaleOfTheTapeInfo
    End Sub

    Private Sub StartFight()
        '** Procedure: StartFight
        '** Description: Handles starting a new fight.
        rtbView.Clear() ' Clear the output
        mintCurDisplayLine = 0
        ' Shows the first line at once instead of waiting one full interval.
        tmrFight_Tick(Nothing, Nothing)
        TimerToggle(True)
    End Sub

    Private Sub TimerToggle(ByVal Enabled As Boolean)
        '** Procedure:  Private TimerToggle 
        '** Description: Toggle the timer; update UI label
        tmrFight.Enabled = Enabled
        If Enabled Then
            cmdPause.Text = "Pause"
        Else
            cmdPause.Text = "Start"
        End If
    End Sub

End Class
