' Lets a user build a card of fighter match-ups for an event and passes it to the nested SimEvent.
' SimEvent writes the simulator's input files on a worker thread, and a later run turns the
' simulator's text output into per-fight result files and updates each fighter's files. malCard
' and the lstCard items are parallel lists, so every add, delete and clear touches both at the
' same index. Create Card Files must run before Process Results, because only it builds seEvent.
' SimEvent reports through Progress, Complete and ExceptionCaught, which the form forwards to one
' progress window. Option Compare Text makes = comparisons here ignore case, while Equals, IndexOf
' and Contains stay case-sensitive.
Option Compare Text

Public Class frmEvent

    ''' <summary>
    ''' Holds the Events table read from events.config, or a blank table of the same shape.
    ''' SaveEventNames rewrites its rows from the event combo box when the form closes.
    ''' </summary>
    Private gesSettings As New DataSet
    ''' <summary>
    ''' Only cboEvent_LostFocus reads this flag. Load clears it while it fills and sets defaults on
    ''' the controls, then sets it again, so focus changes during setup cannot add a typed name to
    ''' the event list.
    ''' </summary>
    Private bFormLoaded As Boolean = True
    ''' <summary>
    ''' MatchUp objects for the card, kept index-for-index with the display strings in lstCard. This
    ''' same ArrayList object is handed to SimEvent, so changing the card after Create Card Files
    ''' also changes what that SimEvent holds.
    ''' </summary>
    Private malCard As New ArrayList
    ''' <summary>
    ''' Replaced on every Create Card Files click, and Process Results runs against whichever
    ''' instance was built last. Its events reach CardComplete, CaughtException and ProgressReport
    ''' through the Handles clauses below.
    ''' </summary>
    Private WithEvents seEvent As SimEvent
    ''' <summary>
    ''' Worker thread for the SimEvent run started last. It is marked as a background thread, so it
    ''' does not keep the process alive after the forms close.
    ''' </summary>
    Private tSim As Threading.Thread
    ''' <summary>
    ''' One progress window is reused for both the card-file run and the results run.
    ''' </summary>
    Private frmNewProgress As New frmProgress
    ''' <summary>
    ''' Set by the caller before the form loads. When it matches an event name, Load selects that
    ''' event, which also fills in the next event number.
    ''' </summary>
    Public mstrEventName As String = ""

    ''' <summary>
    ''' cmdProcessResults_Click and cmdCreateCardFiles_Click have no Handles clause, so their Click
    ''' handlers are attached here once the designer has created the buttons.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        AddHandler cmdProcessResults.Click, AddressOf cmdProcessResults_Click
        AddHandler cmdCreateCardFiles.Click, AddressOf cmdCreateCardFiles_Click
    End Sub

#Region " Form Level Events "
    ''' <summary>
    ''' Every close, including the one from the Close button, passes through here. Typed event names
    ''' therefore reach events.config before the owner rebuilds its tree from them.
    ''' </summary>
    Private Sub frmEvent_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        'Make sure the event names list is saved (and we refresh the tree)
        SaveEventNames()
        ' The form must have been shown with a frmLeagueManager as its Owner. Any other owner
        ' makes this cast fail, and with no owner there is nothing to call.
        CType(Me.Owner, frmLeagueManager).PopulateEventsToTreeView()
    End Sub
    ''' <summary>
    ''' Loads the known event names, then sets the tier and weight class combos so that their change
    ''' handlers fill both fighter lists. Last, it selects a requested event if one was passed in.
    ''' </summary>
    Private Sub frmEvent_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        bFormLoaded = False
        Dim i, k As Integer
        ' When events.config is missing, a blank DataSet with the same Events table and Name
        ' column stands in, so SaveEventNames can still write the file on close.
        If System.IO.File.Exists(gAppSettings.DataDirPath & "\events.config") Then
            gesSettings.ReadXml(gAppSettings.DataDirPath & "\events.config")
            ' Names enter the combo in file order, and SaveEventNames writes them back in combo
            ' order, so the order survives a load and save.
            For i = 0 To gesSettings.Tables("Events").Rows.Count - 1
                cboEvent.Items.Add(Convert.ToString(gesSettings.Tables("Events").Rows(i).Item("Name")))
            Next
        Else
            gesSettings = GetBlankEventDataSet()
        End If

        ' Tier is set first. If either weight class combo is still empty at that moment, the guard
        ' in the shared matchup handler skips loading.
        cboTier.SelectedIndex = 0
        ' Setting index 1 before index 0 makes the later assignment of 0 a real change, so
        ' SelectedIndexChanged fires even if the combo already sat at 0. This assignment also
        ' copies index 1 into cboWtClass2 through cboWtClass1_SelectedIndexChanged.
        cboWtClass1.SelectedIndex = 1
        ' cboWtClass2 now holds index 1, so setting it to 0 is a change and reloads lvFighter2.
        cboWtClass2.SelectedIndex = 0
        ' Returning to 0 reloads lvFighter1 and copies 0 into cboWtClass2. That combo already
        ' holds 0, so nothing further is raised.
        cboWtClass1.SelectedIndex = 0
        bFormLoaded = True
        ' FindStringExact ignores case and returns -1 when the name is absent. In that case no
        ' event is selected and the event number box keeps its text.
        If mstrEventName.Length > 0 Then
            k = cboEvent.FindStringExact(mstrEventName)
            If k > -1 Then
                cboEvent.SelectedIndex = k
            End If
        End If
    End Sub
#End Region
#Region " Card lstBox Events "
    ''' <summary>
    ''' Typed event names, which SimEvent later places in a directory path, are limited to letters,
    ''' digits, spaces, underscores and control keys such as Backspace.
    ''' </summary>
    Private Sub cboEvent_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboEvent.KeyPress
        'ensure only legal characters are entered into this combobox
        '  remember this event is only handles if the combobox DropDownStyle is set to Dropdown
        Dim blnValidData As Boolean = True
        If Char.IsNumber(e.KeyChar) = blnValidData OrElse _
           Char.IsLetter(e.KeyChar) = blnValidData OrElse _
           Char.IsControl(e.KeyChar) = blnValidData OrElse _
           e.KeyChar.Equals(Convert.ToChar(" ")) = blnValidData OrElse _
           e.KeyChar.Equals(Convert.ToChar("_")) = blnValidData Then
            'Allow it to pass
        Else
            'Allow no other characters
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' A name typed into the combo text is kept only if it is added to Items here, because
    ''' SaveEventNames writes Items rather than the text. Items.Contains compares exactly, so a name
    ''' that differs only in case becomes a separate entry.
    ''' </summary>
    Private Sub cboEvent_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboEvent.LostFocus
        'lets just make sure that we trap a new item going into the list and add it...  
        'liketewise we can remove nonused events but maybe later
        If bFormLoaded Then
            If Not cboEvent.Items.Contains(cboEvent.Text.Trim) Then
                cboEvent.Items.Add(cboEvent.Text.Trim)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Keeps the second weight class in step with the first, so choosing a class on the left sets
    ''' both sides to it. The right-hand combo can still be changed on its own afterwards for a
    ''' cross-class bout.
    ''' </summary>
    Private Sub cboWtClass1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboWtClass1.SelectedIndexChanged
        Try
            Me.Cursor = Cursors.WaitCursor
            cboWtClass2.SelectedIndex = cboWtClass1.SelectedIndex
        Catch oEx As Exception
            MessageBox.Show(oEx.Message)
        Finally 'Always puts back the mouse curser
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Suggests the next free event number for the chosen event, based on the numbered folders
    ''' already on disk.
    ''' </summary>
    Private Sub cboEvent_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboEvent.SelectedIndexChanged
        txtEventNumber.Text = GetHighestEventNum(cboEvent.Text.Trim)
    End Sub
    ''' <summary>
    ''' Turns the two selected rows into a MatchUp. It resolves any random-fighter placeholder into
    ''' a real fighter, applies the champion, duplicate and title rules, then appends the bout to
    ''' malCard and its display string to lstCard at the same index.
    ''' </summary>
    Private Sub cmdAddFight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddFight.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim ifdFighter1, ifdFighter2 As IntegratedFighterData
            Dim bValid, bRandom1, bRandom2 As Boolean
            ' The span limits how many rows away from the chosen fighter a randomly picked
            ' opponent may be. An empty box makes this conversion throw before any other check,
            ' and the Catch below shows the message.
            Dim iRankSpan As Integer = Convert.ToInt32(txtRandomSpan.Text)
            Dim muTemp As MatchUp

            ' An empty list, or one whose selection was cleared, stops the add here.
            If (lvFighter1.SelectedItems.Count = 0) OrElse (lvFighter2.SelectedItems.Count = 0) Then
                MessageBox.Show("Must select 2 fighters.")
                Exit Sub
            End If

            muTemp = New MatchUp

            'Initialize the variables...
            ifdFighter1 = CType(lvFighter1.SelectedItems(0).Tag, IntegratedFighterData)
            ifdFighter2 = CType(lvFighter2.SelectedItems(0).Tag, IntegratedFighterData)
            bValid = True
            ' These flags record whether each side began as the placeholder. The pickers below
            ' overwrite ifdFighter1 and ifdFighter2, and the placeholder rows must be reselected
            ' after the bout is added.
            bRandom1 = ifdFighter1.Name.ToLower.Equals("random fighter")
            bRandom2 = ifdFighter2.Name.ToLower.Equals("random fighter")

            ' All display strings on the card, joined into one string. The duplicate checks search
            ' it for a fighter's name as a substring, so a name that appears inside a longer name
            ' already on the card also counts as taken.
            Dim strCurCard As String = ""
            Dim i As Integer
            For i = 0 To lstCard.Items.Count - 1
                strCurCard &= lstCard.Items(i).ToString
            Next

            ' When both sides are random, fighter one is drawn from anywhere in its list first.
            ' After that it is no longer the placeholder, so the ElseIf branch below draws fighter
            ' two near fighter one's row.
            If ifdFighter1.Name.ToLower.Equals("random fighter") AndAlso _
                ifdFighter2.Name.ToLower.Equals("random fighter") Then
                Do
                    bValid = True
                    ' GetRandomNumber receives the last row and 0, and the row it returns is
                    ' selected. The checks below reject row 0, titled fighters and anyone already
                    ' on the card, so the loop ends only once a candidate passes all three.
                    lvFighter1.Items(GetRandomNumber(lvFighter1.Items.Count - 1, 0)).Selected = True
                    ifdFighter1 = CType(lvFighter1.SelectedItems(0).Tag, IntegratedFighterData)
                    If ifdFighter1.Title.Trim.Length > 0 Then
                        'Can't pick a champion...
                        bValid = False
                    End If

                    If strCurCard.IndexOf(ifdFighter1.Name) > -1 Then
                        'No dupes on the card..
                        bValid = False
                    End If

                    ' Row 0 holds the placeholder that PopulateAvailableFightersArrayList puts
                    ' first.
                    If lvFighter1.SelectedIndices(0) = 0 Then
                        'random man stuff
                        bValid = False
                    End If

                Loop While bValid = False
            End If

            ' When only fighter one is random, it is drawn through GetRandomFighterIndex around
            ' fighter two's row, so candidates stay near that row and never land on row 0 or past
            ' the end of the list.
            If ifdFighter1.Name.ToLower.Equals("random fighter") Then
                Do
                    bValid = True
                    ' Row positions are compared across the two lists, which lines up ranks when
                    ' both lists show the same weight class and tier.
                    lvFighter1.Items(GetRandomFighterIndex(lvFighter2.SelectedIndices(0), lvFighter1.Items.Count - 1, iRankSpan)).Selected = True
                    ifdFighter1 = CType(lvFighter1.SelectedItems(0).Tag, IntegratedFighterData)
                    ' Both lists can hold the same fighter when the two weight classes match, so a
                    ' pick equal to the other side is redrawn.
                    If ifdFighter1.Name.Equals(ifdFighter2.Name) Then
                        bValid = False
                    End If
                    If ifdFighter1.Title.Trim.Length > 0 Then
                        'Can't pick a champion...
                        bValid = False
                    End If

                    If strCurCard.IndexOf(ifdFighter1.Name) > -1 Then
                        'No dupes on the card..
                        bValid = False
                    End If

                    If lvFighter1.SelectedIndices(0) = 0 Then
                        'can't pick the random man...
                        bValid = False
                    End If

                Loop While bValid = False
            ElseIf ifdFighter2.Name.ToLower.Equals("random fighter") Then
                Do
                    bValid = True
                    ' Mirrors the fighter one case. Fighter two is redrawn around fighter one's
                    ' row until it is a different, untitled fighter who is not yet on the card and
                    ' is not the placeholder.
                    lvFighter2.Items(GetRandomFighterIndex(lvFighter1.SelectedIndices(0), lvFighter2.Items.Count - 1, iRankSpan)).Selected = True
                    ifdFighter2 = CType(lvFighter2.SelectedItems(0).Tag, IntegratedFighterData)
                    If ifdFighter1.Name.Equals(ifdFighter2.Name) Then
                        bValid = False
                    End If
                    If ifdFighter2.Title.Trim.Length > 0 Then
                        'Can't pick a champion...
                        bValid = False
                    End If

                    If strCurCard.IndexOf(ifdFighter2.Name) > -1 Then
                        'dupe on the card
                        bValid = False
                    End If

                    If lvFighter2.SelectedIndices(0) = 0 Then
                        'random man stuff..
                        bValid = False
                    End If

                Loop While bValid = False
            End If

            'other trapped rules: 
            If chkTitleFight.Checked Then
                ' A title fight needs at least one titled fighter. Otherwise the box is cleared
                ' and the bout is added as a normal one.
                If (ifdFighter1.Title.Trim.Length = 0) AndAlso (ifdFighter2.Title.Trim.Length = 0) Then
                    chkTitleFight.Checked = False
                End If
            End If
            'Setup the matchup properties properly for inclusion in the card
            With muTemp
                .FighterOne = ifdFighter1
                .FighterTwo = ifdFighter2
                ' An empty rounds box throws here, after any random picks have already changed the
                ' list selections.
                .NumberOfRounds = Convert.ToInt32(txtNumRounds.Text)
                .TitleFight = chkTitleFight.Checked
                ' RankDifference is set only when both combos show the same weight class, because
                ' row numbers in different classes do not line up. With fighter one at row 7 and
                ' fighter two at row 3 it is 4. Under Option Compare Text this = ignores case.
                If cboWtClass1.Text = cboWtClass2.Text Then
                    .RankDifference = lvFighter1.SelectedIndices(0) - lvFighter2.SelectedIndices(0)
                End If
            End With

            'The information is only added to the card and will not make it to file until the event is or is not
            'sent to sim... 
            malCard.Add(muTemp)
            ' The display line shows each name with its list row, such as a name followed by (7)
            ' vs. another followed by (3), plus a marker for title fights. cmnuCardScoutMU_Click
            ' and lstCard_KeyUp rely on this line having the same index as the MatchUp just added
            ' to malCard.
            Dim sbCard As New System.Text.StringBuilder
            With sbCard
                .Append(muTemp.FighterOne.Name)
                .Append("(")
                .Append(lvFighter1.SelectedIndices(0).ToString)
                .Append(") vs. ")
                .Append(muTemp.FighterTwo.Name)
                .Append("(")
                .Append(lvFighter2.SelectedIndices(0).ToString)
                .Append(")")
                If muTemp.TitleFight Then
                    .Append("  **TITLE FIGHT**  ")
                End If
            End With
            lstCard.Items.Add(sbCard.ToString)
            ' Reselecting the placeholder on a side that started random lets the next click draw
            ' again without picking row 0 by hand.
            If bRandom1 Then
                lvFighter1.Items(0).Selected = True
            End If
            If bRandom2 Then
                lvFighter2.Items(0).Selected = True
            End If
        Catch oEx As Exception
            MessageBox.Show(oEx.Message)
        Finally 'Always puts back the mouse curser
            Me.Cursor = Cursors.Default
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Closing goes through frmEvent_Closing, which saves the event names and refreshes the owner's
    ''' tree.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Writes the card for the simulator on its own thread while the progress window shows the
    ''' steps; the results can then be processed.
    ''' </summary>
    Private Sub cmdCreateCardFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' SimEvent receives the event name, the parsed event number, the trimmed title and the
        ' live malCard list as they are now. A blank event number makes the conversion throw, and
        ' then nothing is started.
        Try
            seEvent = New SimEvent(cboEvent.Text.Trim, Convert.ToInt32(txtEventNumber.Text), txtTitle.Text.Trim, malCard)
            ' CreateCardFiles runs on the worker thread, leaving this form's thread free while the
            ' files are written.
            tSim = New Threading.Thread(AddressOf seEvent.CreateCardFiles)
            tSim.IsBackground = True
            ' The progress window is shown, owned by this form, before the thread starts, so the
            ' first Progress events have a window to write to.
            frmNewProgress.Show(Me)
            tSim.Start()
            ' Process Results becomes usable once a SimEvent exists, since its handler calls into
            ' seEvent. Nothing here waits for the card-file run to finish first.
            cmdProcessResults.Enabled = True
        Catch oEx As Exception
            MessageBox.Show(oEx.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Parses the simulator output for the SimEvent built by the last Create Card Files click,
    ''' reusing that event's name, number, title and card.
    ''' </summary>
    Private Sub cmdProcessResults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            tSim = New Threading.Thread(AddressOf seEvent.ProcessTheResultsFiles)
            tSim.IsBackground = True
            frmNewProgress.Show(Me)
            tSim.Start()
        Catch oEx As Exception
            MessageBox.Show(oEx.Message)
        End Try
    End Sub

    Private Sub cmnuCardClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuCardClear.Click
        'Clears both the card lstBox and malCard
        lstCard.Items.Clear()
        malCard.Clear()
    End Sub

    ''' <summary>
    ''' Builds a side-by-side grade table for the bout under the selection, using lstCard's selected
    ''' index to fetch the matching MatchUp from malCard.
    ''' </summary>
    Private Sub cmnuCardScoutMU_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuCardScoutMU.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim sbTemp As New System.Text.StringBuilder
            ' With nothing selected the index is -1 and the lookup throws, which the Catch turns
            ' into a message box.
            Dim muTemp As MatchUp = CType(malCard(lstCard.SelectedIndex), MatchUp)

            With sbTemp
                ' The header pads 15 spaces and then fighter one's name to 18 characters. Each
                ' stat row pads its label to 20 characters plus a space and fighter one's grade to
                ' 18, so fighter two's column starts at a fixed offset.
                .Append("          ******************MATCHUP******************")
                .Append(Environment.NewLine)
                .Append("".PadRight(15))
                .Append(muTemp.FighterOne.Name.PadRight(18))
                .Append(muTemp.FighterTwo.Name)
                .Append(Environment.NewLine)
                .Append(Environment.NewLine)
                ' Each row uses the RawData member's own name as its label and GradeFromStat to
                ' turn each fighter's value into a grade. The sixteen rows all follow this pattern
                ' in a fixed order.
                .Append(RawData.Clinching.ToString.PadRight(20))
                .Append(" ")
                .Append(GradeFromStat(muTemp.FighterOne.Clinching).PadRight(18))
                .Append(GradeFromStat(muTemp.FighterTwo.Clinching))
                .Append(Environment.NewLine)
                .Append(RawData.Conditioning.ToString.PadRight(20))
                .Append(" ")
                .Append(GradeFromStat(muTemp.FighterOne.Conditioning).PadRight(18))
                .Append(GradeFromStat(muTemp.FighterTwo.Conditioning))
                .Append(Environment.NewLine)
                .Append(RawData.Efficiency.ToString.PadRight(20))
                .Append(" ")
                .Append(GradeFromStat(muTemp.FighterOne.Efficiency).PadRight(18))
                .Append(GradeFromStat(muTemp.FighterTwo.Efficiency))
                .Append(Environment.NewLine)
                .Append(RawData.GroundPos.ToString.PadRight(20))
                .Append(" ")
                .Append(GradeFromStat(muTemp.FighterOne.GroundPos).PadRight(18))
                .Append(GradeFromStat(muTemp.FighterTwo.GroundPos))
                .Append(Environment.NewLine)
                .Append(RawData.GroundStrike.ToString.PadRight(20))
                .Append(" ")
                .Append(GradeFromStat(muTemp.FighterOne.GroundStrike).PadRight(18))
                .Append(GradeFromStat(muTemp.FighterTwo.GroundStrike))
                .Append(Environment.NewLine)
                .Append(RawData.Heart.ToString.PadRight(20))
                .Append(" ")
                .Append(GradeFromStat(muTemp.FighterOne.Heart).PadRight(18))
                .Append(GradeFromStat(muTemp.FighterTwo.Heart))
                .Append(Environment.NewLine)
                .Append(RawData.Intelligence.ToString.PadRight(20))
                .Append(" ")
                .Append(GradeFromStat(muTemp.FighterOne.Intelligence).PadRight(18))
                .Append(GradeFromStat(muTemp.FighterTwo.Intelligence))
                .Append(Environment.NewLine)
                .Append(RawData.Kicking.ToString.PadRight(20))
                .Append(" ")
                .Append(GradeFromStat(muTemp.FighterOne.Kicking).PadRight(18))
                .Append(GradeFromStat(muTemp.FighterTwo.Kicking))
                .Append(Environment.NewLine)
                .Append(RawData.KillerInstinct.ToString.PadRight(20))
                .Append(" ")
                .Append(GradeFromStat(muTemp.FighterOne.KillerInstinct).PadRight(18))
                .Append(GradeFromStat(muTemp.FighterTwo.KillerInstinct))
                .Append(Environment.NewLine)
                .Append(RawData.Punching.ToString.PadRight(20))
                .Append(" ")
                .Append(GradeFromStat(muTemp.FighterOne.Punching).PadRight(18))
                .Append(GradeFromStat(muTemp.FighterTwo.Punching))
                .Append(Environment.NewLine)
                .Append(RawData.Speed.ToString.PadRight(20))
                .Append(" ")
                .Append(GradeFromStat(muTemp.FighterOne.Speed).PadRight(18))
                .Append(GradeFromStat(muTemp.FighterTwo.Speed))
                .Append(Environment.NewLine)
                .Append(RawData.Sprawl.ToString.PadRight(20))
                .Append(" ")
                .Append(GradeFromStat(muTemp.FighterOne.Sprawl).PadRight(18))
                .Append(GradeFromStat(muTemp.FighterTwo.Sprawl))
                .Append(Environment.NewLine)
                .Append(RawData.Strength.ToString.PadRight(20))
                .Append(" ")
                .Append(GradeFromStat(muTemp.FighterOne.Strength).PadRight(18))
                .Append(GradeFromStat(muTemp.FighterTwo.Strength))
                .Append(Environment.NewLine)
                .Append(RawData.Submissions.ToString.PadRight(20))
                .Append(" ")
                .Append(GradeFromStat(muTemp.FighterOne.Submissions).PadRight(18))
                .Append(GradeFromStat(muTemp.FighterTwo.Submissions))
                .Append(Environment.NewLine)
                .Append(RawData.TakeDowns.ToString.PadRight(20))
                .Append(" ")
                .Append(GradeFromStat(muTemp.FighterOne.TakeDowns).PadRight(18))
                .Append(GradeFromStat(muTemp.FighterTwo.TakeDowns))
                .Append(Environment.NewLine)
                .Append(RawData.Toughness.ToString.PadRight(20))
                .Append(" ")
                .Append(GradeFromStat(muTemp.FighterOne.Toughness).PadRight(18))
                .Append(GradeFromStat(muTemp.FighterTwo.Toughness))
            End With

            ' frmMsgBox is shown modally over this form, so the cursor reset in Finally waits
            ' until it closes.
            Dim frmTemp As New frmMsgBox(sbTemp.ToString, "Matchup Scouting Report")
            frmTemp.ShowDialog(Me)
        Catch oEx As Exception
            MessageBox.Show(oEx.Message)
        Finally 'Always puts back the mouse curser
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' The context menu is shared by both fighter lists. SourceControl tells which list opened it,
    ''' and the fighter tagged on that list's first selected row is scouted.
    ''' </summary>
    Private Sub cmnuFListScout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuFListScout.Click
        Try
            ' If the menu was opened on a list with no selected row, SelectedItems(0) throws and
            ' the error is shown.
            Dim ifdTemp As IntegratedFighterData = CType(CType(cmnuFList.SourceControl, ListView).SelectedItems(0).Tag, IntegratedFighterData)
            Dim frmTemp As New frmMsgBox(GetScoutingReport(ifdTemp), ifdTemp.Name & " Scouting Report")
            frmTemp.ShowDialog(Me)
        Catch oEx As Exception
            MessageBox.Show(oEx.Message)
        End Try
    End Sub
#Region " Supporting functions "
    ''' <summary>
    ''' Creates an empty DataSet named EventConfig with one Events table holding a Name column,
    ''' which is the shape Load reads and SaveEventNames fills.
    ''' </summary>
    Private Function GetBlankEventDataSet() As DataSet
        Dim dsRetVal As New DataSet("EventConfig")

        With dsRetVal
            Dim dtTemp As New DataTable("Events")
            With dtTemp
                .Columns.Add("Name")
            End With
            .Tables.Add(dtTemp)
        End With
        Return dsRetVal
    End Function

    ''' <summary>
    ''' Delete removes the selected bout from lstCard and malCard at the same index, so the two
    ''' lists stay aligned. An index of -1 means nothing is selected.
    ''' </summary>
    Private Sub lstCard_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstCard.KeyUp
        Try
            'Remove item from card if delete hit.
            If e.KeyCode = Keys.Delete Then
                Dim i As Integer = lstCard.SelectedIndex
                If i > -1 Then
                    lstCard.Items.RemoveAt(i)
                    malCard.RemoveAt(i)
                End If
            End If
        Catch oEx As Exception
            MessageBox.Show(oEx.Message)
        End Try
    End Sub
    ''' <summary>
    ''' A right click selects the row under the pointer before the context menu acts on
    ''' lstCard.SelectedIndex. Clicking empty space gives -1, which clears the selection.
    ''' </summary>
    Private Sub lstCard_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstCard.MouseDown
        If e.Button = MouseButtons.Right Then
            lstCard.SelectedIndex = lstCard.IndexFromPoint(lstCard.PointToClient(Control.MousePosition))
        End If
    End Sub

    ''' <summary>
    ''' A tier change reloads both fighter lists, while a weight class change reloads only its own
    ''' side. Afterwards each non-empty list selects its placeholder at row 0.
    ''' </summary>
    Private Sub me_MatchupCBOs_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTier.SelectedIndexChanged, cboWtClass1.SelectedIndexChanged, cboWtClass2.SelectedIndexChanged
        'Updates the listview boxes when a class or tier is changed....
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim alFC1, alFC2 As New ArrayList
            ' Nothing is reloaded until all three combos have text, as at the start of Load.
            If (cboTier.Text.Length > 0) AndAlso (cboWtClass1.Text.Length > 0) AndAlso (cboWtClass2.Text.Length > 0) Then
                ' Select Case True takes the first branch whose test is true, here the one
                ' matching the combo that raised the event.
                Select Case True
                    Case (sender Is cboTier)
                        alFC1 = PopulateAvailableFightersArrayList(GetWtClassInitialsFromName(cboWtClass1.Text))
                        alFC2 = PopulateAvailableFightersArrayList(GetWtClassInitialsFromName(cboWtClass2.Text))
                        PopulateFightersToListView(lvFighter1, alFC1)
                        PopulateFightersToListView(lvFighter2, alFC2)
                    Case (sender Is cboWtClass1)
                        alFC1 = PopulateAvailableFightersArrayList(GetWtClassInitialsFromName(cboWtClass1.Text))
                        PopulateFightersToListView(lvFighter1, alFC1)
                    Case (sender Is cboWtClass2)
                        alFC2 = PopulateAvailableFightersArrayList(GetWtClassInitialsFromName(cboWtClass2.Text))
                        PopulateFightersToListView(lvFighter2, alFC2)
                End Select
            End If
            ' Both lists have row 0 reselected even when only one side was reloaded, so a change
            ' on one side also resets the other side's selection to the placeholder.
            If lvFighter1.Items.Count > 0 Then
                lvFighter1.Items(0).Selected = True
            End If
            If lvFighter2.Items.Count > 0 Then
                lvFighter2.Items(0).Selected = True
            End If
        Catch oEx As Exception
            MessageBox.Show(oEx.Message)
        Finally 'Always plays back the mouse curser
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Shared by the rounds, rank span and event number boxes, which are later read with
    ''' Convert.ToInt32. A box left empty still throws at that point.
    ''' </summary>
    Private Sub me_NumericTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNumRounds.KeyPress, txtRandomSpan.KeyPress, txtEventNumber.KeyPress
        If Not Char.IsNumber(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then
            'Can only enter numbers and control characters.
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Returns one more than the highest number found among the event's subfolders. Each folder
    ''' name is either a number or a number followed by an underscore and a title, the layout
    ''' SimEvent creates.
    ''' </summary>
    Private Function GetHighestEventNum(ByVal EventName As String) As String
        'ensure that the event number in the text box is not one less than what 
        'is out there at the moment...
        Dim strDir As String = gAppSettings.DataDirPath & "Events\" & EventName
        If System.IO.Directory.Exists(strDir) Then
            Dim i, j As Integer
            Dim intHighest As Integer = 1
            Dim strTemp As String
            ' Folders 3, 5 and 7_Finale give 7, so the result is 8. An existing folder with no
            ' subfolders gives 2, because intHighest starts at 1, and a missing folder gives 1.
            Dim alDirs() As String = System.IO.Directory.GetDirectories(strDir)

            For Each strTemp In alDirs
                Dim strInt As String = System.IO.Path.GetFileName(strTemp)
                ' A subfolder whose name has no leading number makes Convert.ToInt32 throw, and
                ' nothing in this function catches it.
                j = strInt.IndexOf("_")
                If j > -1 Then
                    i = Convert.ToInt32(strInt.Substring(0, j))
                Else
                    i = Convert.ToInt32(strInt)
                End If
                If i > intHighest Then
                    intHighest = i
                End If
            Next
            intHighest += 1
            Return intHighest.ToString
        Else
            Return "1"
        End If
    End Function

    ''' <summary>
    ''' Draws a row near SourceIndex and retries until the result lies between 1 and TargetUB, so
    ''' row 0, the placeholder, is never returned.
    ''' </summary>
    Private Function GetRandomFighterIndex(ByVal SourceIndex As Integer, ByVal TargetUB As Integer, ByVal Span As Integer) As Integer
        'From sourceIndex - span to sourceIndex + span
        Dim i As Integer
        Dim bValid As Boolean = True
        Do
            bValid = True
            ' The draw is shifted down by Span and then up by SourceIndex. With SourceIndex 10 and
            ' Span 3, draws of 1 and 6 become rows 8 and 13.
            i = GetRandomNumber(Span * 2, 1)
            Console.Write(i.ToString & ":")
            i -= Span
            i += SourceIndex
            Console.WriteLine(i.ToString)
            ' Near either end of a short list, many draws fall outside the range and are drawn
            ' again. The loop ends only on an in-range row.
            If i < 1 Then
                bValid = False
            ElseIf i > TargetUB Then
                bValid = False
            End If
        Loop While bValid = False
        Return i
    End Function

    ''' <summary>
    ''' Builds the list shown in a fighter ListView: the random placeholder first, then the fighters
    ''' from the chosen weight class file for the selected tier, sorted by rank.
    ''' </summary>
    Private Function PopulateAvailableFightersArrayList(ByVal WtClassFile As String) As ArrayList
        Dim alTemp As New ArrayList
        Dim alNames As New ArrayList
        Dim ifd As IntegratedFighterData
        Dim strFileName As String = WtClassFile & ".txt"

        'Add a pseudo ifd for the random fighter selection...
        ifd = New IntegratedFighterData
        ' This entry becomes row 0 of the ListView, which every random-pick loop in
        ' cmdAddFight_Click rejects as a result.
        ifd.FirstName = "random fighter"
        alNames.Add(ifd)

        Dim frcTemp As New FighterRankComparer

        'Load up the main part of the listview corresponding to fighters we need...
        If cboTier.Text.ToLower.Equals("all") Then
            ' For the all tier, the whole class comes from GetSortedFighterList.
            alTemp = GetSortedFighterList(strFileName, True, True)
        Else
            'We are going to want to load the unsorted files and then sort... 
            Dim alGrp As ArrayList = GetFighterListTieredUnsorted(strFileName)
            ' The cboTier entries after the first map to the tier groups in order, so selected
            ' index 2 reads group 1.
            alTemp = CType(alGrp.Item(cboTier.SelectedIndex - 1), ArrayList)
            ' Sorting with FighterRankComparer makes row order the rank order that rank
            ' differences and random spans are measured in.
            alTemp.Sort(frcTemp)
        End If

        'Combine to create our listview...
        alNames.AddRange(alTemp)
        Return alNames
    End Function

    ''' <summary>
    ''' Each row shows its position as text, the number cmdAddFight_Click prints beside each name,
    ''' and keeps the fighter object in Tag for later lookups.
    ''' </summary>
    Private Sub PopulateFightersToListView(ByRef LV As ListView, ByVal FighterList As ArrayList)
        LV.Items.Clear()
        Dim i As Integer
        Dim ifd As IntegratedFighterData
        Dim lvItem As ListViewItem
        For i = 0 To FighterList.Count - 1
            lvItem = New ListViewItem
            ifd = CType(FighterList.Item(i), IntegratedFighterData)
            With lvItem
                .Text = i.ToString
                .Tag = ifd
                .SubItems.Add(ifd.Name)
                .SubItems.Add(ifd.Record)
            End With
            LV.Items.Add(lvItem)
        Next
    End Sub

    ''' <summary>
    ''' Replaces every row with the combo items in their current order, then writes the DataSet back
    ''' to events.config, the file Load reads.
    ''' </summary>
    Private Sub SaveEventNames()
        Dim i As Integer
        gesSettings.Tables("Events").Rows.Clear()
        For i = 0 To cboEvent.Items.Count - 1
            Dim drTempRow As DataRow = gesSettings.Tables("Events").NewRow
            drTempRow.Item("Name") = Convert.ToString(cboEvent.Items(i))
            gesSettings.Tables("Events").Rows.Add(drTempRow)
        Next
        gesSettings.WriteXml(gAppSettings.DataDirPath & "\events.config")
    End Sub
#End Region

    ''' <summary>
    ''' This handler and the two below run on the thread that raises the SimEvent event, which is
    ''' tSim for both runs.
    ''' </summary>
    Private Sub CardComplete() Handles seEvent.Complete
        frmNewProgress.EnableClose()
    End Sub
    ''' <summary>
    ''' Writes a termination line and the exception message to the progress window, then lets the
    ''' user close it. The run has ended, so no further Progress events follow.
    ''' </summary>
    Private Sub CaughtException(ByVal ex As Exception) Handles seEvent.ExceptionCaught
        frmNewProgress.UpdateProgress("ERROR Encountered. Card sim Terminated" & gcLF, 0)
        frmNewProgress.UpdateProgress("ERR: " & ex.Message, -1)
        frmNewProgress.EnableClose()
    End Sub

    Private Sub ProgressReport(ByVal Message As String, ByVal Progress As Integer) Handles seEvent.Progress
        frmNewProgress.UpdateProgress(Message, Progress)
    End Sub

    ''' <summary>
    ''' Runs one event's work off the form. CreateCardFiles prepares the event directory and the
    ''' simulator input files. ProcessTheResultsFiles loads the keyword lists and turns the
    ''' simulator's output into result files and fighter updates. Both report through Progress and
    ''' finish by raising Complete on success or ExceptionCaught with the error.
    ''' </summary>
    Private Class SimEvent
        Public Event Complete()
        Public Event ExceptionCaught(ByVal ex As Exception)
        Public Event Progress(ByVal Message As String, ByVal Percentage As Integer)

        ''' <summary>
        ''' Event metadata filled in by the constructor. CreateCardFiles saves it after creating the
        ''' event directory.
        ''' </summary>
        Private mciCard As New EventInfo
        Private malCard As ArrayList
        ''' <summary>
        ''' Both entry points build this the same way: EventsDirPath, the event name, a backslash,
        ''' the number, an underscore and the title when one is set, then a closing backslash. Event
        ''' Summer, number 4, title Clash gives Summer\4_Clash\ under EventsDirPath.
        ''' </summary>
        Private mstrEventDir As String
        ''' <summary>
        ''' These keyword lists are filled by ProcessTheResultsFiles from LineTypeKeywords.config
        ''' before any parsing, one list for each line category that DetermineLineType tests.
        ''' </summary>
        Private mastrStrikeResult() As String
        Private mastrSubmissionResult() As String
        Private mastrTakeDownResult() As String
        Private mastrInfo() As String
        Private mastrStatus() As String
        Private mastrStoppage() As String
        ''' <summary>
        ''' Its first entry is the text replaced by a randomly chosen referee name when replacements
        ''' are enabled.
        ''' </summary>
        Private mastrRef() As String
        ''' <summary>
        ''' Field initializers run before the constructor body, so league info is loaded from
        ''' league.info when the SimEvent is built and New can already read LeagueAge as the event
        ''' date. The star point and purse settings used in the fighter updates come from this same
        ''' object.
        ''' </summary>
        Private mLI As LeagueInfo = LoadLeagueInfo(gAppSettings.DataDirPath & "league.info")

        Public Sub New(ByVal EventName As String, ByVal EventNum As Integer, ByVal EventTitle As String, ByVal Card As ArrayList)
            With mciCard
                .EventName = EventName
                .EventNumber = EventNum
                .EventTitle = EventTitle
                .EventDate = mLI.LeagueAge
            End With
            ' Keeps a reference to the caller's card list. No copy is taken.
            malCard = Card
        End Sub

        ''' <summary>
        ''' Loads the line-type keywords, rebuilds the event directory path and hands off to
        ''' ProcessResults. Any exception inside it is reported through ExceptionCaught and does not
        ''' escape the thread.
        ''' </summary>
        Public Sub ProcessTheResultsFiles()
            Try
                Dim delim As Char = System.Convert.ToChar("|")

                Dim ds As New DataSet
                ds.ReadXml(gstrEXEPath & "LineTypeKeywords.config")
                ' Only the first row of the first table is read. Its columns 0 to 6 hold, in
                ' order, the strike, submission, takedown, informational, status, stoppage and
                ' referee keywords. Each column is a pipe-separated list, so a cell A|B yields two
                ' keywords.
                Dim dr As DataRow = ds.Tables(0).Rows(0)
                ' DetermineLineType uppercases each line before searching, so these keywords match
                ' only if they are stored in uppercase.
                mastrStrikeResult = Convert.ToString(dr.Item(0)).Split(delim)
                mastrSubmissionResult = Convert.ToString(dr.Item(1)).Split(delim)
                mastrTakeDownResult = Convert.ToString(dr.Item(2)).Split(delim)
                mastrInfo = Convert.ToString(dr.Item(3)).Split(delim)
                mastrStatus = Convert.ToString(dr.Item(4)).Split(delim)
                mastrStoppage = Convert.ToString(dr.Item(5)).Split(delim)
                mastrRef = Convert.ToString(dr.Item(6)).Split(delim)
                ds.Dispose()

                ' This must be the directory CreateCardFiles built, since ProcessResults loads
                ' event.info from it and writes the .frf files into it.
                mstrEventDir = gAppSettings.EventsDirPath & mciCard.EventName & "\" & mciCard.EventNumber.ToString
                If mciCard.EventTitle.Length > 0 Then
                    mstrEventDir &= "_" & mciCard.EventTitle
                End If
                mstrEventDir &= "\"

                ProcessResults()

                RaiseEvent Complete()
            Catch oEx As Exception
                RaiseEvent ExceptionCaught(oEx)
            End Try
        End Sub

        ''' <summary>
        ''' Creates the event directory and saves the event info, then writes the simulator's input
        ''' files for the whole card. It then groups bouts by round count and gives fighters who
        ''' train automatically a chance to change strategy.
        ''' </summary>
        Public Sub CreateCardFiles()
            Try
                Dim delim As Char = System.Convert.ToChar("|")

                RaiseEvent Progress("Creating event directory", 0)
                mstrEventDir = gAppSettings.EventsDirPath & mciCard.EventName & "\" & mciCard.EventNumber.ToString
                If mciCard.EventTitle.Length > 0 Then
                    mstrEventDir &= "_" & mciCard.EventTitle
                End If
                mstrEventDir &= "\"
                ' CreateDirectory also succeeds when the folder already exists, so running an
                ' event number again reuses its directory.
                System.IO.Directory.CreateDirectory(mstrEventDir)
                mciCard.Save()
                RaiseEvent Progress("...complete", 100)

                ' Bouts are grouped by NumberOfRounds. A card of 3, 5 and 3 round bouts gives key
                ' 3 holding the first and third bouts and key 5 holding the second.
                Dim ht As New Hashtable
                Dim tempAL As ArrayList
                Dim tempMU As MatchUp
                For Each tempMU In malCard
                    If Not ht.ContainsKey(tempMU.NumberOfRounds) Then
                        tempAL = New ArrayList
                        tempAL.Add(tempMU)
                        ht.Add(tempMU.NumberOfRounds, tempAL)
                    Else
                        CType(ht.Item(tempMU.NumberOfRounds), ArrayList).Add(tempMU)
                    End If
                Next

                Dim i As Integer
                ' The simulator reads one set of fixed files in DataDirPath, so they are written
                ' once for the whole card, and the groups follow.
                RaiseEvent Progress("Building files.", 0)
                CreateSimRequiredFiles(malCard)
                ' Hashtable keys come back in no set order, so the progress lines for each group
                ' may not follow round count order.
                For Each i In ht.Keys
                    RaiseEvent Progress("Processing " & i.ToString & " round fights.", 0)

                    tempAL = CType(ht.Item(i), ArrayList)

                    ' Strategy changes rewrite fighter data files after the card files are
                    ' written. The card files refer to those data files by name.
                    CheckForStrategyChange(tempAL)
                    RaiseEvent Progress("...complete", 100)
                Next

                RaiseEvent Complete()

            Catch oEx As Exception
                RaiseEvent ExceptionCaught(oEx)
            End Try
        End Sub

        ''' <summary>
        ''' Steps a W-L-D record back by the result of this fight. A winner at 10-2-1 becomes 9-2-1,
        ''' a loser at 4-5-0 becomes 4-4-0, and on a draw both fighters lose one draw.
        ''' </summary>
        Private Function AdjustRecord(ByVal FD As FighterTaleOfTape, ByVal VR As VictoryResults) As String
            Dim strTemp As String = FD.Record
            ' The record must hold three dash-separated integers, as GetTaleOfTapeDataFromSimFile
            ' builds it. Anything else throws.
            Dim astrTemp() As String = strTemp.Split(System.Convert.ToChar("-"))
            Dim intWins, intLoss, intDraw As Integer
            intWins = Convert.ToInt32(astrTemp(0))
            intLoss = Convert.ToInt32(astrTemp(1))
            intDraw = Convert.ToInt32(astrTemp(2))

            If VR.WasADraw Then
                intDraw -= 1
            ElseIf VR.Winner.Equals(FD.Name) Then
                intWins -= 1
            Else
                intLoss -= 1
            End If
            Return intWins.ToString & "-" & intLoss.ToString & "-" & intDraw.ToString
        End Function

        ''' <summary>
        ''' Picks the ability where the fighter has the biggest grade edge over the opponent, then
        ''' writes a preset strategy of 15 values for that ability to the fighter's simulator data
        ''' file.
        ''' </summary>
        Private Sub AdjustStrategy(ByVal Fighter As IntegratedFighterData, ByVal Opponent As IntegratedFighterData)
            Dim alFighterRank As ArrayList = RankAbilities(Fighter)
            Dim alOpponentRank As ArrayList = RankAbilities(Opponent)

            ' Both lookups are keyed by ability name, so the opponent's grade for the same ability
            ' can be found whatever order each sort produced.
            Dim htFighter As New Hashtable
            Dim i As Integer
            ' RankAbilities returns exactly four entries, so indices 0 to 3 cover them all.
            For i = 0 To 3
                Dim ar As AbilityRanking = CType(alFighterRank(i), AbilityRanking)
                htFighter.Add(ar.Ability, ar)
            Next
            Dim htOpponent As New Hashtable
            For i = 0 To 3
                Dim ar As AbilityRanking = CType(alOpponentRank(i), AbilityRanking)
                htOpponent.Add(ar.Ability, ar)
            Next

            Dim intProfTalent As Integer
            Dim arPrimary As AbilityRanking
            Dim arOpp As AbilityRanking
            Dim iDiff As Integer

            intProfTalent = 0
            ' Candidates are taken in RankAbilities order, strongest composite value first, so
            ' index 0 is the choice when no later ability shows a bigger edge.
            arPrimary = CType(alFighterRank(0), AbilityRanking)
            arOpp = CType(htOpponent.Item(arPrimary.Ability), AbilityRanking)
            ' A smaller LetterRank is the better grade (see the clinch cases below), so a negative
            ' difference is an edge. iDiff keeps the biggest edge so far, and the first ability
            ' with it wins: differences 0, -2, -1, 1 pick ability 1.
            iDiff = arPrimary.LetterRank - arOpp.LetterRank
            For i = 1 To 3
                arPrimary = CType(alFighterRank(i), AbilityRanking)
                arOpp = CType(htOpponent.Item(arPrimary.Ability), AbilityRanking)
                If (arPrimary.LetterRank - arOpp.LetterRank) < iDiff Then
                    intProfTalent = i
                    iDiff = arPrimary.LetterRank - arOpp.LetterRank
                End If
            Next
            arPrimary = CType(alFighterRank(intProfTalent), AbilityRanking)

            ' Punching plus kicking splits the first two standup values. With Kicking 5 and
            ' Punching 5, 85 times 0.5 is 42.5, CInt rounds it to the even 42, and the second
            ' value is 43. The pair therefore always sums to 85 in the Standup and Clinch cases
            ' and to 5 in the GnP and Subs cases. If both stats are 0, the division gives NaN and
            ' CInt throws.
            Dim dTotal As Double = Fighter.Punching + Fighter.Kicking
            ' Fifteen slots, 0 to 14, one for each strategy field that UpdateStrategy writes.
            Dim alNewStrat(14) As String

            ' The four cases match the four ability names RankAbilities creates, so every slot is
            ' filled before UpdateStrategy runs.
            Select Case arPrimary.Ability
                Case "Standup"
                    'Standup Aggr (Punching Aggr)
                    alNewStrat(0) = CInt(85 * (Fighter.Kicking / dTotal)).ToString

                    'Standup Power (Punching Power)
                    alNewStrat(1) = (85 - Convert.ToInt32(alNewStrat(0))).ToString

                    'Standup Combo use
                    alNewStrat(2) = "10"

                    'Standup Technique (Strong Side)
                    alNewStrat(3) = "4"

                    'Standup Style
                    alNewStrat(4) = "1"

                    'Ground and Pound Aggr
                    alNewStrat(5) = "50"

                    'Ground and Pound Power
                    alNewStrat(6) = "40"

                    'Ground and Pound - Work from guard
                    alNewStrat(7) = "10"

                    'Submissions Aggr
                    alNewStrat(8) = "90"

                    'Submissions - # of holds to use
                    alNewStrat(9) = "10"

                    'Submission Style
                    alNewStrat(10) = "50"

                    'Takedowns Aggr
                    alNewStrat(11) = "50"

                    'Takedown Power
                    alNewStrat(12) = "70"

                    'Takedown Oppotunity
                    alNewStrat(13) = "15"

                    'Footwork
                    alNewStrat(14) = "15"
                ' Differs from the Standup preset only in slots 5 to 11.
                Case "Clinch"
                    'Standup Aggr (Punching Aggr)
                    alNewStrat(0) = CInt(85 * (Fighter.Kicking / dTotal)).ToString

                    'Standup Power (Punching Power)
                    alNewStrat(1) = (85 - Convert.ToInt32(alNewStrat(0))).ToString

                    'Standup Combo use
                    alNewStrat(2) = "10"

                    'Standup Technique (Strong Side)
                    alNewStrat(3) = "4"

                    'Standup Style
                    alNewStrat(4) = "1"

                    'Ground and Pound Aggr
                    alNewStrat(5) = "10"

                    'Ground and Pound Power
                    alNewStrat(6) = "5"

                    'Ground and Pound - Work from guard
                    alNewStrat(7) = "85"

                    'Submissions Aggr
                    alNewStrat(8) = "10"

                    'Submissions - # of holds to use
                    alNewStrat(9) = "90"

                    'Submission Style
                    alNewStrat(10) = "100"

                    'Takedowns Aggr
                    alNewStrat(11) = "0"

                    'Takedown Power
                    alNewStrat(12) = "70"

                    'Takedown Oppotunity
                    alNewStrat(13) = "15"

                    'Footwork
                    alNewStrat(14) = "15"
                Case "GnP"
                    'Standup Aggr (Punching Aggr)
                    alNewStrat(0) = CInt(5 * (Fighter.Kicking / dTotal)).ToString

                    'Standup Power (Punching Power)
                    alNewStrat(1) = (5 - Convert.ToInt32(alNewStrat(0))).ToString

                    'Standup Combo use
                    alNewStrat(2) = "85"

                    'Standup Technique (Strong Side)
                    alNewStrat(3) = "4"

                    'Standup Style
                    alNewStrat(4) = "1"

                    'Ground game depends on the clinch matchup
                    Dim ClinchPrim As AbilityRanking = CType(htFighter.Item("Clinch"), AbilityRanking)
                    Dim ClinchOpp As AbilityRanking = CType(htOpponent.Item("Clinch"), AbilityRanking)
                    ' The three Case tests cover less than, greater than and equal, so one of them
                    ' always sets slots 5 to 11.
                    Select Case True
                        Case ClinchPrim.LetterRank < ClinchOpp.LetterRank
                            'Clinch advantage - Do Damage on ground
                            'Ground and Pound Aggr
                            alNewStrat(5) = "5"

                            'Ground and Pound Power
                            alNewStrat(6) = "5"

                            'Ground and Pound - Work from guard
                            alNewStrat(7) = "90"

                            'Submissions Aggr
                            alNewStrat(8) = "10"

                            'Submissions - # of holds to use
                            alNewStrat(9) = "90"

                            'Submission Style
                            alNewStrat(10) = "100"

                            'Takedowns Aggr
                            alNewStrat(11) = "0"

                        Case ClinchPrim.LetterRank > ClinchOpp.LetterRank
                            'Clinch Disadvantage do not go for takedown

                            'Ground and Pound Aggr
                            alNewStrat(5) = "90"

                            'Ground and Pound Power
                            alNewStrat(6) = "10"

                            'Ground and Pound - Work from guard
                            alNewStrat(7) = "0"

                            'Submissions Aggr
                            alNewStrat(8) = "100"

                            'Submissions - # of holds to use
                            alNewStrat(9) = "0"

                            'Submission Style
                            alNewStrat(10) = "0"

                            'Takedowns Aggr
                            alNewStrat(11) = "100"

                        Case ClinchPrim.LetterRank = ClinchOpp.LetterRank
                            'Fighters are equal take what is available

                            'Ground and Pound Aggr
                            alNewStrat(5) = "40"

                            'Ground and Pound Power
                            alNewStrat(6) = "10"

                            'Ground and Pound - Work from guard
                            alNewStrat(7) = "50"

                            'Submissions Aggr
                            alNewStrat(8) = "50"

                            'Submissions - # of holds to use
                            alNewStrat(9) = "50"

                            'Submission Style
                            alNewStrat(10) = "50"

                            'Takedowns Aggr
                            alNewStrat(11) = "50"
                    End Select

                    'Takedown Power
                    alNewStrat(12) = "40"

                    'Takedown Oppotunity
                    alNewStrat(13) = "10"

                    'Footwork
                    alNewStrat(14) = "50"

                ' Identical to the GnP case except that slots 13 and 14 become 50 and 10 instead
                ' of 10 and 50.
                Case "Subs"
                    'Standup Aggr (Punching Aggr)
                    alNewStrat(0) = CInt(5 * (Fighter.Kicking / dTotal)).ToString

                    'Standup Power (Punching Power)
                    alNewStrat(1) = (5 - Convert.ToInt32(alNewStrat(0))).ToString

                    'Standup Combo use
                    alNewStrat(2) = "85"

                    'Standup Technique (Strong Side)
                    alNewStrat(3) = "4"

                    'Standup Style
                    alNewStrat(4) = "1"

                    'Ground game depends on the clinch matchup
                    Dim ClinchPrim As AbilityRanking = CType(htFighter.Item("Clinch"), AbilityRanking)
                    Dim ClinchOpp As AbilityRanking = CType(htOpponent.Item("Clinch"), AbilityRanking)
                    Select Case True
                        Case ClinchPrim.LetterRank < ClinchOpp.LetterRank
                            'Clinch advantage - Do Damage on ground
                            'Ground and Pound Aggr
                            alNewStrat(5) = "5"

                            'Ground and Pound Power
                            alNewStrat(6) = "5"

                            'Ground and Pound - Work from guard
                            alNewStrat(7) = "90"

                            'Submissions Aggr
                            alNewStrat(8) = "10"

                            'Submissions - # of holds to use
                            alNewStrat(9) = "90"

                            'Submission Style
                            alNewStrat(10) = "100"

                            'Takedowns Aggr
                            alNewStrat(11) = "0"

                        Case ClinchPrim.LetterRank > ClinchOpp.LetterRank
                            'Clinch Disadvantage do not go for takedown

                            'Ground and Pound Aggr
                            alNewStrat(5) = "90"

                            'Ground and Pound Power
                            alNewStrat(6) = "10"

                            'Ground and Pound - Work from guard
                            alNewStrat(7) = "0"

                            'Submissions Aggr
                            alNewStrat(8) = "100"

                            'Submissions - # of holds to use
                            alNewStrat(9) = "0"

                            'Submission Style
                            alNewStrat(10) = "0"

                            'Takedowns Aggr
                            alNewStrat(11) = "100"

                        Case ClinchPrim.LetterRank = ClinchOpp.LetterRank
                            'Fighters are equal take what is available

                            'Ground and Pound Aggr
                            alNewStrat(5) = "40"

                            'Ground and Pound Power
                            alNewStrat(6) = "10"

                            'Ground and Pound - Work from guard
                            alNewStrat(7) = "50"

                            'Submissions Aggr
                            alNewStrat(8) = "50"

                            'Submissions - # of holds to use
                            alNewStrat(9) = "50"

                            'Submission Style
                            alNewStrat(10) = "50"

                            'Takedowns Aggr
                            alNewStrat(11) = "50"
                    End Select

                    'Takedown Power
                    alNewStrat(12) = "40"

                    'Takedown Oppotunity
                    alNewStrat(13) = "50"

                    'Footwork
                    alNewStrat(14) = "10"
            End Select

            ' Slots 0 to 14 land in fields 21 to 35 of the fighter's data file.
            UpdateStrategy(Fighter.FighterDataFile, alNewStrat)
        End Sub

        ''' <summary>
        ''' Rebuilds three round-score lines from a judge's score text in which adjacent lines ran
        ''' together. The text is split on space-dash-space into four parts. Each middle part is one
        ''' round's second score glued to the next round's first score, told apart by length: 4
        ''' means 10 and 10, 2 means two single digits, and 3 means 10 then a digit or a digit then
        ''' 10.
        ''' </summary>
        Private Function BreakDownScore(ByVal Source As String) As ArrayList
            Dim alTemp As New ArrayList
            Dim i As Integer
            ' For example, 10 - 910 - 109 - 9 splits into 10, 910, 109 and 9 and yields 10 - 9, 10
            ' - 10 and 9 - 9.
            Dim astrTemp() As String = System.Text.RegularExpressions.Regex.Split(Source, " - ")
            Dim strBuilder As String = astrTemp(0) & " - "
            ' Exactly four parts are expected, and fewer make the indexing throw. A middle part of
            ' any other length adds no line, so the result then has fewer than three.
            For i = 1 To 2
                Select Case astrTemp(i).Length
                    Case 4
                        'we know it's a ten
                        strBuilder &= "10"
                        alTemp.Add(strBuilder)
                        strBuilder = "10 - "
                    Case 3
                        'Could be a 10 and a 9 together... 
                        Dim j As Integer = astrTemp(i).IndexOf("10")
                        ' An index of 0 means the part starts with 10, as in 109. Otherwise it is
                        ' a digit followed by 10, as in 910.
                        If j = 0 Then
                            'ten is at the start of the string...
                            strBuilder &= 10
                            alTemp.Add(strBuilder)
                            strBuilder = astrTemp(i).Replace("10", "") & " - "
                        Else
                            strBuilder &= astrTemp(i).Substring(0, 1)
                            alTemp.Add(strBuilder)
                            strBuilder = "10 - "
                        End If
                    Case 2
                        'Its a normal score
                        strBuilder &= astrTemp(i).Substring(0, 1)
                        alTemp.Add(strBuilder)
                        strBuilder = astrTemp(i).Substring(1, 1) & " - "
                End Select
            Next
            strBuilder &= astrTemp(3)
            alTemp.Add(strBuilder)
            Return alTemp
        End Function

        ''' <summary>
        ''' Produces the single line the simulator reads as its card: card= followed by each fighter
        ''' as name, three underscores, data file name with .txt and a fixed run of zero fields.
        ''' Fighters and bouts are joined by a dotted separator with none after the last, then
        ''' &amp;nextf=0&amp;totalf= and the bout count follow. An empty card gives
        ''' card=&amp;nextf=0&amp;totalf=0.
        ''' </summary>
        Private Function BuildCardTextFile(ByVal MatchUpList As ArrayList) As String
            Dim intMaxMatchUps As Integer = MatchUpList.Count - 1
            Dim i As Integer
            Dim mu As MatchUp
            Dim sbTemp As New System.Text.StringBuilder
            sbTemp.Append("card=")
            For i = 0 To intMaxMatchUps
                mu = CType(MatchUpList.Item(i), MatchUp)
                With mu
                    sbTemp.Append(.FighterOne.Name)
                    sbTemp.Append("___")
                    sbTemp.Append(.FighterOne.FighterDataFile)
                    sbTemp.Append(".txt___0___0___0___0___0___0___0___0___0___0___0.........")
                    sbTemp.Append(.FighterTwo.Name)
                    sbTemp.Append("___")
                    sbTemp.Append(.FighterTwo.FighterDataFile)
                    sbTemp.Append(".txt___0___0___0___0___0___0___0___0___0___0___0")
                    If i < intMaxMatchUps Then
                        sbTemp.Append(".........")
                    End If
                End With
            Next
            sbTemp.Append("&nextf=0&totalf=")
            sbTemp.Append(MatchUpList.Count.ToString)
            Return sbTemp.ToString
        End Function

        ''' <summary>
        ''' Maps each card fighter's name, as stored in the simulator data file, to that fighter's
        ''' tale-of-tape data. A fighter listed in two bouts would make Add throw on the repeated
        ''' key, and keys match case-sensitively.
        ''' </summary>
        Private Function BuildFighterTaleOfTapeMap() As Hashtable
            Dim htTemp As New Hashtable
            Dim FD1 As FighterTaleOfTape
            Dim FD2 As FighterTaleOfTape
            Dim mu As MatchUp
            For Each mu In malCard
                FD1 = GetTaleOfTapeDataFromSimFile(mu.FighterOne.FighterDataFile)
                FD2 = GetTaleOfTapeDataFromSimFile(mu.FighterTwo.FighterDataFile)
                htTemp.Add(FD1.Name, FD1)
                htTemp.Add(FD2.Name, FD2)
            Next
            Return htTemp
        End Function

        ''' <summary>
        ''' Rolls injuries for both fighters and returns two tagged lines. The base chance is
        ''' BaseChance from the first Injuries row times the round count, so BaseChance 2 over 3
        ''' rounds gives 6. Each roll is CInt of Rnd times 99 plus 1, a value from 1 to 100, and a
        ''' roll at or below the chance means an injury. Its severity comes from a second roll
        ''' checked against SevMinor, SevMod and SevMajor in that order.
        ''' </summary>
        Private Function CalculateInuries(ByVal VR As VictoryResults, ByVal NumRounds As Integer) As String
            Dim dr As DataRow
            Dim intBaseChance As Integer
            Dim intLoserChance As Integer
            Dim sbTemp As New System.Text.StringBuilder

            dr = gUFCOptions.Injuries.Rows(0)
            intBaseChance = Convert.ToInt32(dr.Item("BaseChance")) * NumRounds 'So it works at more rounds
            ' Randomize with no argument reseeds from the system timer before the rolls.
            Randomize()
            ' The winner's chance adds WinnerAdj. On a draw, the fighter held as winner is instead
            ' treated like a loser by decision, using LoserAdj and DecAdj.
            If VR.WasADraw Then
                intLoserChance = Convert.ToInt32(dr.Item("LoserAdj")) + intBaseChance + Convert.ToInt32(dr.Item("DecAdj"))
            Else
                intLoserChance = intBaseChance + Convert.ToInt32(dr.Item("WinnerAdj"))
            End If
            Dim i As Integer = CInt((Rnd() * 99) + 1)
            Console.WriteLine("Roll = " & i.ToString)
            Console.WriteLine("Winner Chance = " & intLoserChance.ToString)
            ' With a chance of 31, a roll of 31 injures and a roll of 32 does not.
            If i <= intLoserChance Then
                sbTemp.Append(VR.Winner & " sustained a ")
                i = CInt((Rnd() * 99) + 1)
                ' A severity roll above SevMajor matches no case and adds no severity word.
                Select Case i
                    Case Is <= Convert.ToInt32(dr.Item("SevMinor"))
                        sbTemp.Append("minor ")
                    Case Is <= Convert.ToInt32(dr.Item("SevMod"))
                        sbTemp.Append("moderate ")
                    Case Is <= Convert.ToInt32(dr.Item("SevMajor"))
                        sbTemp.Append("major ")
                End Select
                ' The caret and the Standard code tag the line like the tags FormatUFCResults adds.
                sbTemp.Append("injury." & gcCaret & CInt(FightFormatOptions.LineType.Standard) & gcLF)
            Else
                sbTemp.Append(VR.Winner & " sustained no significant injuries." & gcCaret & CInt(FightFormatOptions.LineType.Standard) & gcLF)
            End If

            If VR.WasADraw Then
                intLoserChance = Convert.ToInt32(dr.Item("LoserAdj")) + intBaseChance + Convert.ToInt32(dr.Item("DecAdj"))
            Else
                ' The loser's chance is the base plus LoserAdj plus the adjustment for how the
                ' fight ended. For example, base 6, LoserAdj 5 and KOAdj 20 give 31 after a
                ' knockout, and a finish type outside these four adds nothing.
                intLoserChance = intBaseChance + Convert.ToInt32(dr.Item("LoserAdj"))
                Select Case VR.FightFinishType
                    Case FinishType.Decision
                        intLoserChance += Convert.ToInt32(dr.Item("DecAdj"))
                    Case FinishType.TKO
                        intLoserChance += Convert.ToInt32(dr.Item("TKOAdj"))
                    Case FinishType.KO
                        intLoserChance += Convert.ToInt32(dr.Item("KOAdj"))
                    Case FinishType.Submission
                        intLoserChance += Convert.ToInt32(dr.Item("SubAdj"))
                End Select
            End If

            i = CInt((Rnd() * 99) + 1)
            Console.WriteLine("Loser Roll = " & i.ToString)
            Console.WriteLine("Loser Chance = " & intLoserChance.ToString)
            If i <= intLoserChance Then
                sbTemp.Append(VR.Loser & " sustained a ")
                i = CInt((Rnd() * 99) + 1)
                Select Case i
                    Case Is <= Convert.ToInt32(dr.Item("SevMinor"))
                        sbTemp.Append("minor ")
                    Case Is <= Convert.ToInt32(dr.Item("SevMod"))
                        sbTemp.Append("moderate ")
                    Case Is <= Convert.ToInt32(dr.Item("SevMajor"))
                        sbTemp.Append("major ")
                End Select
                ' The winner's line ends with a line feed but the loser's does not, so the
                ' returned text ends on the loser's tag.
                sbTemp.Append("injury." & gcCaret & CInt(FightFormatOptions.LineType.Standard))
            Else
                sbTemp.Append(VR.Loser & " sustained no significant injuries." & gcCaret & CInt(FightFormatOptions.LineType.Standard))
            End If

            Return sbTemp.ToString
        End Function

        ''' <summary>
        ''' For each bout, a fighter who trains automatically gets a strategy rewrite only when a
        ''' GetRandomNumber(8, 1) draw comes in below that fighter's Intelligence. Higher
        ''' Intelligence therefore means more frequent rewrites.
        ''' </summary>
        Private Sub CheckForStrategyChange(ByVal MatchUpList As ArrayList)
            Dim mu As MatchUp
            For Each mu In MatchUpList
                If mu.FighterOne.AutoTrain AndAlso GetRandomNumber(8, 1) < mu.FighterOne.Intelligence Then
                    AdjustStrategy(mu.FighterOne, mu.FighterTwo)
                End If

                If mu.FighterTwo.AutoTrain AndAlso GetRandomNumber(8, 1) < mu.FighterTwo.Intelligence Then
                    AdjustStrategy(mu.FighterTwo, mu.FighterOne)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Overwrites seven files in DataDirPath for the whole card: the output file reset as
        ''' below, RESULTS.txt with the bout count, fixed contents in RULES.txt and TOURNAMENT.txt,
        ''' the same card line in CARD.txt and CARDREG.txt, and ROUND.txt reset to its empty key.
        ''' </summary>
        Private Sub CreateSimRequiredFiles(ByVal MatchUpList As ArrayList)
            'coming into this, the quicksim has the correct strings in stored memory. We only need to change the cround and totalf values
            Dim sb As New System.Text.StringBuilder

            'REVIEW.txt
            Dim strFileOut As New System.IO.StreamWriter(gAppSettings.DataDirPath & "REVIEW.txt", False)
            ' REVIEW.txt is reset to just "review=" so that growth in its length marks new
            ' results. RunCardInSim watches that length, and ProcessResults strips the prefix.
            strFileOut.Write("review=")
            strFileOut.Flush()
            strFileOut.Close()

            'RESULTS.txt
            sb.Remove(0, sb.Length)
            strFileOut = New System.IO.StreamWriter(gAppSettings.DataDirPath & "RESULTS.txt", False)
            ' For a card of 4 bouts this writes totalf=4&fresults=.
            sb.Append("totalf=")
            sb.Append(MatchUpList.Count.ToString)
            sb.Append("&fresults=")
            strFileOut.Write(sb.ToString)
            strFileOut.Flush()
            strFileOut.Close()

            'RULES.txt
            strFileOut = New System.IO.StreamWriter(gAppSettings.DataDirPath & "RULES.txt", False)
            strFileOut.Write("RULE$=UFC")
            strFileOut.Flush()
            strFileOut.Close()

            'TOURNAMENT.txt
            strFileOut = New System.IO.StreamWriter(gAppSettings.DataDirPath & "TOURNAMENT.txt", False)
            strFileOut.Write("...")
            strFileOut.Flush()
            strFileOut.Close()

            'CARD.txt , CARDREG.txt
            sb.Remove(0, sb.Length)
            ' The card line is built once into sb and written unchanged to both CARD.txt and
            ' CARDREG.txt.
            strFileOut = New System.IO.StreamWriter(gAppSettings.DataDirPath & "CARD.txt", False)
            sb.Append(BuildCardTextFile(MatchUpList))
            strFileOut.Write(sb.ToString)
            strFileOut.Flush()
            strFileOut.Close()

            strFileOut = New System.IO.StreamWriter(gAppSettings.DataDirPath & "CARDREG.txt", False)
            strFileOut.Write(sb.ToString)
            strFileOut.Flush()
            strFileOut.Close()

            strFileOut = New System.IO.StreamWriter(gAppSettings.DataDirPath & "ROUND.txt", False)
            strFileOut.Write("cround=")
            strFileOut.Flush()
            strFileOut.Close()
        End Sub

        ''' <summary>
        ''' Classifies one line. Keyword lists are tried in a fixed order: strike, submission,
        ''' takedown, informational, status, stoppage. The first list with a keyword inside the line
        ''' wins, so a line holding both a strike and a status keyword is a strike result. Fixed
        ''' phrases for section headers and administrative lines are checked next, and anything else
        ''' is Standard.
        ''' </summary>
        Private Function DetermineLineType(ByVal source As String) As FightFormatOptions.LineType
            Dim i As Integer
            ' The line is trimmed and uppercased first, so keywords and the fixed phrases must be
            ' uppercase to match.
            Dim TempSource As String = source.Trim.ToUpper
            For i = 0 To mastrStrikeResult.GetUpperBound(0)
                If TempSource.IndexOf(mastrStrikeResult(i)) > -1 Then
                    Return FightFormatOptions.LineType.StrikeResult
                End If
            Next
            For i = 0 To mastrSubmissionResult.GetUpperBound(0)
                If TempSource.IndexOf(mastrSubmissionResult(i)) > -1 Then
                    Return FightFormatOptions.LineType.SubmissionResult
                End If
            Next
            For i = 0 To mastrTakeDownResult.GetUpperBound(0)
                If TempSource.IndexOf(mastrTakeDownResult(i)) > -1 Then
                    Return FightFormatOptions.LineType.TakeDownResult
                End If
            Next
            For i = 0 To mastrInfo.GetUpperBound(0)
                If TempSource.IndexOf(mastrInfo(i)) > -1 Then
                    Return FightFormatOptions.LineType.Informational
                End If
            Next
            For i = 0 To mastrStatus.GetUpperBound(0)
                If TempSource.IndexOf(mastrStatus(i)) > -1 Then
                    Return FightFormatOptions.LineType.Status
                End If
            Next
            For i = 0 To mastrStoppage.GetUpperBound(0)
                If TempSource.IndexOf(mastrStoppage(i)) > -1 Then
                    Return FightFormatOptions.LineType.Stoppage
                End If
            Next

            ' A header needs ROUND at the start and STARTS somewhere in the line, so ROUND 2
            ' STARTS qualifies while other lines beginning with ROUND fall through.
            If TempSource.StartsWith("ROUND") Then
                If TempSource.IndexOf("STARTS") > -1 Then
                    Return FightFormatOptions.LineType.SectionHeader
                End If
            End If
            If TempSource.StartsWith("STATS FOR") Then
                Return FightFormatOptions.LineType.SectionHeader
            End If
            If TempSource.StartsWith("JUDGE") Then
                If TempSource.IndexOf("SCORES IT FOR") > -1 Then
                    Return FightFormatOptions.LineType.SectionHeader
                End If
            End If
            If TempSource.IndexOf("BUZZER SOUNDS") > -1 Then
                Return FightFormatOptions.LineType.Administrative
            End If
            If TempSource.IndexOf("REF SEPARATES THE FIGHTERS") > -1 Then
                Return FightFormatOptions.LineType.Administrative
            End If
            If TempSource.IndexOf("WINS BY") > -1 Then
                Return FightFormatOptions.LineType.Administrative
            End If
            Return FightFormatOptions.LineType.Standard
        End Function

        ''' <summary>
        ''' Returns win, loss or draw for one history entry. Entries without a pipe are bootstrap
        ''' text in which the name before DEFEATS is the winner, compared exactly with FighterName.
        ''' Entries written by UpdateAndFormatFightHistory start with W, L or D.
        ''' </summary>
        Private Function GetFightResult(ByVal FighterName As String, ByVal FightSummary As String) As String
            'returns win loss or draw
            If FightSummary.IndexOf("|") = -1 Then
                'This is an original record (bootstrap record)
                Dim i As Integer = FightSummary.IndexOf(" DEFEATS ")
                ' No DEFEATS means a draw. An empty entry also ends up here, because it has no
                ' pipe.
                If i > -1 Then
                    If FightSummary.Substring(0, i).Trim.Equals(FighterName) Then
                        Return "win"
                    Else
                        Return "loss"
                    End If
                Else
                    Return "draw"
                End If
            End If

            Select Case FightSummary.Substring(0, 1)
                Case "W"
                    Return "win"
                Case "L"
                    Return "loss"
                Case "D"
                    Return "draw"
            End Select
            ' Any other first letter returns Nothing.
            Return Nothing
        End Function

        ''' <summary>
        ''' Looks at the last two entries of the fight history. Two wins return WinBonus, two losses
        ''' return LossPenalty, and any other pair, or fewer than two entries, returns 0.
        ''' </summary>
        Private Function FightStreakAdjustment(ByVal FighterName As String, ByVal FightHistory As String) As Integer
            'last two fights... add or remove purse if applicable
            Dim intRetVal As Integer = 0
            If FightHistory.Length > 0 Then
                ' Entries are separated by three underscores. Turning those into single carets and
                ' trimming carets off both ends drops the empty piece after the trailing
                ' separator, so W..___L..___L..___ becomes three entries.
                FightHistory = FightHistory.Replace("___", gcCaret)
                FightHistory = FightHistory.Trim(gcCaret)
                Dim strFights() As String = FightHistory.Split(gcCaret)
                ' The upper bound is the index of the latest fight, so intCount above 0 means at
                ' least two entries.
                Dim intCount As Integer = strFights.GetUpperBound(0)
                If intCount > 0 Then
                    Dim lastLastFight As String = ""
                    Dim lastFightResult As String = ""
                    lastLastFight = GetFightResult(FighterName, strFights(intCount - 1))
                    lastFightResult = GetFightResult(FighterName, strFights(intCount))
                    If lastFightResult.Equals(lastLastFight) Then
                        Select Case lastLastFight
                            Case "win"
                                intRetVal = mLI.Financial.WinBonus
                            Case "loss"
                                intRetVal = mLI.Financial.LossPenalty
                            Case "draw"
                                intRetVal = 0
                        End Select
                    Else
                        intRetVal = 0
                    End If
                End If
            End If
            Return intRetVal
        End Function

        ''' <summary>
        ''' Turns one fight's raw text into tagged text that is optionally coloured. Lines from
        ''' StripPeriodsAndSplit each get a two-character placeholder and a line feed, and each
        ''' placeholder is replaced by a caret plus the line's type number. When time estimates are
        ''' on, each weighted line gets a marker that is later swapped for an estimated clock time.
        ''' Referee names, injuries and a break before the first stats block follow, and plain text
        ''' or RTF is returned with the victory summary.
        ''' </summary>
        Private Function FormatUFCResults(ByVal Source As String, ByVal ReturnPlainText As Boolean) As FinalResults
            Dim alOrig, alRoundInfo As ArrayList
            Dim strCRLF As String = ""
            Dim intCurLine As Integer = 0
            Dim intCRLFIndex As Integer = 0
            Dim intCurCaret As Integer
            Dim intCurLineType As FightFormatOptions.LineType
            Dim foTemp As FightFormatOptions.FontOptions
            alOrig = New ArrayList
            Dim frTemp As New FinalResults
            Dim sbTemp As New System.Text.StringBuilder

            'To try to get the timing guesstimations right, we're going to set  
            'time increments for rounds and then fix the mistakes later on...
            alOrig = StripPeriodsAndSplit(Source)
            Dim i As Integer
            For i = 0 To alOrig.Count - 1
                ' Each line ends with two carets and a line feed. The carets reserve the place
                ' that the line type tag takes in the loop below.
                sbTemp.Append(Convert.ToString(alOrig.Item(i)) & gcCaret & gcCaret & gcLF)
            Next

            ' A RichTextBox holds the text so selections can be recoloured and edited in place.
            ' All offsets below refer to its Text.
            Dim rtbTemp As New RichTextBox
            rtbTemp.Text = sbTemp.ToString
            Dim riTemp As RoundInfo
            ' Round boundaries and the victory summary are read before any markers are inserted,
            ' so their offsets refer to the text as built above.
            alRoundInfo = GetRoundInfo(rtbTemp.Text)

            Dim intRi, intRj As Integer
            Dim intLineWeight As Integer

            Dim strRefName As String = ""
            If gUFCOptions.RefReplacement.UseReplacements Then
                strRefName = GetRandomRefName()
            End If

            Dim vrTemp As VictoryResults = GetVictoryResults(rtbTemp.Text)
            frTemp.Summary = vrTemp

            ' Each pass handles one line, from intCurLine up to its line feed. The loop above
            ' guarantees that every line ends with one.
            Do While intCurLine < rtbTemp.Text.Length
                intCRLFIndex = rtbTemp.Text.IndexOf(gcLF, intCurLine)
                rtbTemp.Select(intCurLine, intCRLFIndex - intCurLine)
                intCurLineType = DetermineLineType(rtbTemp.SelectedText)
                ' The first caret at or after the line start is this line's placeholder. Replacing
                ' its two characters with a caret and a one-digit type number leaves the text
                ' length, and so the offsets, unchanged.
                intCurCaret = rtbTemp.Text.IndexOf(gcCaret, intCurLine)
                rtbTemp.Select(intCurCaret, 2)
                rtbTemp.SelectedText = gcCaret & CInt(intCurLineType)
                rtbTemp.Select(intCurLine, intCRLFIndex - intCurLine)

                ' Colours and fonts are applied only for RTF output. ProcessResults asks for plain
                ' text.
                If Not ReturnPlainText Then
                    foTemp = FormatUFCColor(intCurLineType)
                    If Not foTemp Is Nothing Then
                        rtbTemp.SelectionColor = foTemp.BaseColor
                        rtbTemp.SelectionFont = foTemp.BaseFont
                    End If
                End If

                If gUFCOptions.UseTimeGuesstimates Then
                    'knock the time components down...
                    For intRi = 0 To alRoundInfo.Count - 1
                        riTemp = CType(alRoundInfo.Item(intRi), RoundInfo)
                        ' A line belongs to the first round whose end lies after the line's start.
                        ' Lines after the last round's end get no weight.
                        If intCurLine < riTemp.EndIndex Then
                            intLineWeight = 0
                            Select Case intCurLineType
                                Case FightFormatOptions.LineType.Standard
                                    intLineWeight += 2
                                Case FightFormatOptions.LineType.StrikeResult, FightFormatOptions.LineType.SubmissionResult
                                    intLineWeight += 1
                                Case FightFormatOptions.LineType.TakeDownResult
                                    intLineWeight += 3
                            End Select
                            If intLineWeight > 0 Then
                                With riTemp
                                    .Divisor += intLineWeight
                                    ' Appending a pipe and the weight as five digits, such as
                                    ' |00002, adds six characters. This line's end and the ends of
                                    ' this round and every later round therefore move by six so
                                    ' they still point at the same text.
                                    rtbTemp.SelectedText = rtbTemp.SelectedText & "|" & intLineWeight.ToString("00000")
                                    intCRLFIndex += 6
                                    .EndIndex += 6
                                    For intRj = intRi + 1 To alRoundInfo.Count - 1
                                        With CType(alRoundInfo.Item(intRj), RoundInfo)
                                            .EndIndex += 6
                                        End With
                                    Next
                                End With
                            End If
                            Exit For
                        End If
                    Next
                End If
                intCurLine = intCRLFIndex + 1
            Loop

            If gUFCOptions.UseTimeGuesstimates Then
                For Each riTemp In alRoundInfo
                    ' Seconds per weight unit: a 300 second round whose weights add up to 60 gives
                    ' 5 seconds, so a Standard line advances that round's clock by 10. A round
                    ' with no weighted lines never has its increment used, because no marker falls
                    ' inside it.
                    riTemp.TimeIncrement = riTemp.RoundLenInSeconds / riTemp.Divisor
                Next
                intCurLine = 0
                Dim dblIncrement As Double
                Do While intCurLine < rtbTemp.Text.Length
                    ' Each pipe found is treated as a weight marker. The five digits after it are
                    ' read, and the first round whose end lies past the marker receives the time.
                    intCRLFIndex = rtbTemp.Text.IndexOf("|", intCurLine)
                    If intCRLFIndex > -1 Then
                        'There is a value to format...
                        For Each riTemp In alRoundInfo
                            With riTemp
                                dblIncrement = Convert.ToDouble(rtbTemp.Text.Substring(intCRLFIndex + 1, 5)) * .TimeIncrement
                                If intCRLFIndex < .EndIndex Then
                                    ' The running clock is capped at the round length, so a round
                                    ' whose estimates overshoot ends exactly at its full time.
                                    If .ElapsedSeconds + dblIncrement > .RoundLenInSeconds Then
                                        .ElapsedSeconds = .RoundLenInSeconds
                                    Else
                                        .ElapsedSeconds += dblIncrement
                                    End If
                                    rtbTemp.Select(intCRLFIndex, 6)
                                    ' RawSecondsToRoundTime returns a pipe plus mm:ss, six
                                    ' characters like the marker it replaces, so the round end
                                    ' offsets stay valid for later markers.
                                    rtbTemp.SelectedText = RawSecondsToRoundTime(.ElapsedSeconds)
                                    Exit For
                                End If
                            End With
                        Next
                        intCurLine = intCRLFIndex + 1
                    Else
                        'no more substitutions necessary
                        intCurLine = rtbTemp.Text.Length
                    End If
                Loop

                'get rid of the punctuation that was needed to force in a new line
                intCurLine = rtbTemp.Text.IndexOf("...|")
                ' Each match removes ten characters starting at the dots, and the search resumes
                ' one character past the previous match.
                Do While intCurLine > -1
                    rtbTemp.Select(intCurLine, 10)
                    rtbTemp.SelectedText = ""
                    intCurLine = rtbTemp.Text.IndexOf("...|", intCurLine + 1)
                Loop
            End If

            ' One referee name is drawn per fight and replaces every occurrence of the first
            ' referee keyword. The search starts again from the beginning after each replacement.
            If gUFCOptions.RefReplacement.UseReplacements Then
                intCurLine = rtbTemp.Text.IndexOf(mastrRef(0))
                Do While intCurLine > -1
                    rtbTemp.Select(intCurLine, mastrRef(0).Length)
                    rtbTemp.SelectedText = strRefName
                    intCurLine = rtbTemp.Text.IndexOf(mastrRef(0))
                Loop
            End If

            'Calculate injuries... 
            If gUFCOptions.CalculateInjuries Then
                intCurLine = rtbTemp.Text.Length
                rtbTemp.Select(rtbTemp.Text.Length, 0)
                ' The injury lines are appended after a line feed, with the number of rounds found
                ' as the round count. The appended span is then set to the Standard font and
                ' colour.
                rtbTemp.SelectedText = gcLF & CalculateInuries(vrTemp, alRoundInfo.Count)

                rtbTemp.Select(intCurLine, rtbTemp.Text.Length - intCurLine)
                rtbTemp.SelectionFont = gUFCOptions.Standard.BaseFont
                rtbTemp.SelectionColor = gUFCOptions.Standard.BaseColor
            End If

            ' A line feed is put in front of the first STATS FOR, which separates the stats from
            ' the fight text.
            intCurLine = rtbTemp.Text.IndexOf("STATS FOR")
            rtbTemp.Select(intCurLine, "STATS FOR".Length)
            rtbTemp.SelectedText = gcLF & "STATS FOR"
            If ReturnPlainText Then
                frTemp.ResultsText = rtbTemp.Text
            Else
                frTemp.ResultsText = rtbTemp.Rtf
            End If
            Return frTemp
        End Function

        ''' <summary>
        ''' Maps each line type to its configured font options. Informational, and every type
        ''' without its own case, uses the Standard options.
        ''' </summary>
        Private Function FormatUFCColor(ByVal TypeOfLine As FightFormatOptions.LineType) As FightFormatOptions.FontOptions
            Select Case TypeOfLine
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
                Case FightFormatOptions.LineType.Informational
                    Return gUFCOptions.Standard
                Case Else
                    Return gUFCOptions.Standard
            End Select
        End Function

        ''' <summary>
        ''' Order matters here. tko is tested before ko because tko contains ko, so TKO text is
        ''' never read as KO. Text containing none of the words returns Nothing, the enum's default
        ''' value.
        ''' </summary>
        Private Function GetFinishTypeFromString(ByVal Source As String) As FinishType
            Source = Source.ToLower.Trim
            If Source.IndexOf("decision") > -1 Then
                Return FinishType.Decision
            End If
            If Source.IndexOf("tko") > -1 Then
                Return FinishType.TKO
            End If
            If Source.IndexOf("sub") > -1 Then
                Return FinishType.Submission
            End If
            If Source.IndexOf("ko") > -1 Then
                Return FinishType.KO
            End If
            Return Nothing
        End Function

        ''' <summary>
        ''' Reads a fighter's simulator data file into display fields: the name without its fighter=
        ''' prefix, height written as feet'inches'' such as 5'11'', weight, and a W-L-D record that
        ''' AdjustRecord later splits on dashes.
        ''' </summary>
        Private Function GetTaleOfTapeDataFromSimFile(ByVal FighterDataFileName As String) As FighterTaleOfTape
            Dim ftotRetVal As New FighterTaleOfTape
            Dim astrRawFighterData As String() = LoadRawFighterDataFromSimFile(FighterDataFileName)

            With ftotRetVal
                .Name = astrRawFighterData(RawData.Name).Replace("fighter=", "")
                .Height = astrRawFighterData(RawData.HeightFeet) & "'" & astrRawFighterData(RawData.HeightInches) & "''"
                .Weight = astrRawFighterData(RawData.Weight)
                .Record = astrRawFighterData(RawData.Wins) & "-" & astrRawFighterData(RawData.Losses) & "-" & astrRawFighterData(RawData.Draws)
            End With
            Return ftotRetVal
        End Function

        ''' <summary>
        ''' CInt rounds maxUpper times Rnd. With four names the index runs from 0 to 3, and the
        ''' first and last names come up about half as often as the middle ones.
        ''' </summary>
        Private Function GetRandomRefName() As String
            Dim strRetVal As String = ""
            Randomize()
            With gUFCOptions.RefReplacement
                Dim maxUpper As Integer = .Replace.Count - 1
                Dim intRefIndex As Integer = CInt(maxUpper * Rnd())
                strRetVal = CStr(.Replace(intRefIndex))
            End With
            Return strRetVal
        End Function

        ''' <summary>
        ''' Finds where each round ends and how long it lasted. Every THE REF SEPARATES THE FIGHTERS
        ''' ends a full round of the configured length, in minutes times 60. After the last
        ''' separation, a fight with no judges' tally gets a final round whose length is read from
        ''' the stoppage time, while a fight that went to the judges adds no further round.
        ''' </summary>
        Private Function GetRoundInfo(ByVal Source As String) As ArrayList
            Dim Done As Boolean = False
            Dim alRoundInfo As New ArrayList
            ' For plain letters, uppercasing keeps every offset the same while making the searches
            ' ignore case.
            Source = Source.ToUpper
            Dim iStart As Integer = 0
            Dim iRndCount As Integer = 1
            Dim iSearchFrom As Integer
            Do
                Dim ri As New RoundInfo
                iStart = Source.IndexOf("THE REF SEPARATES THE FIGHTERS", iSearchFrom)
                If iStart > -1 Then
                    ri.EndIndex = iStart
                    ri.RoundLenInSeconds = gUFCOptions.RoundLength * 60
                    alRoundInfo.Add(ri)
                    iRndCount += 1
                    ' The next search starts one character past this match, so each separation is
                    ' counted once.
                    iSearchFrom = iStart + 1
                Else
                    iStart = Source.IndexOf("JUDGES TALLY THEIR SCORE CARDS")
                    If iStart = -1 Then
                        ' The stoppage time sits between AT THE TIME OF and OF ROUND, with spaces
                        ' removed. 2 : 35 gives 2 times 60 plus 35, which is 155 seconds, and the
                        ' round's end is placed just after AT THE TIME OF.
                        iStart = Source.IndexOf("AT THE TIME OF ", iSearchFrom) + "AT THE TIME OF ".Length
                        Dim iFinishIndex As Integer = Source.IndexOf("OF ROUND")
                        Dim strTemp As String = Source.Substring(iStart, iFinishIndex - iStart).Replace(" ", "")
                        Dim astrTemp() As String = strTemp.Split(Convert.ToChar(":"))
                        'first value is minutes...
                        ri.RoundLenInSeconds = Convert.ToInt32(astrTemp(0)) * 60
                        ri.RoundLenInSeconds += Convert.ToInt32(astrTemp(1))
                        ri.EndIndex = iStart
                        alRoundInfo.Add(ri)
                    End If
                    Done = True
                End If
            Loop Until Done
            Return alRoundInfo
        End Function

        ''' <summary>
        ''' Finds both fighter names in the stats headers and decides the winner, loser and finish
        ''' type. Each name is the text between STATS FOR and the next STRIKES SCORED, with carets
        ''' and line feeds removed. The winner is whichever name is followed by WINS BY, and a draw
        ''' keeps fighter one as Winner with a Decision finish. Errors are shown and rethrown, so
        ''' the run still ends through ExceptionCaught.
        ''' </summary>
        Private Function GetVictoryResults(ByVal Source As String) As VictoryResults
            Try
                Dim vrTemp As New VictoryResults
                Dim iStart, iEnd As Integer
                Dim strFighter1, strFighter2 As String
                iStart = Source.IndexOf("STATS FOR") + "STATS FOR".Length
                iEnd = Source.IndexOf("STRIKES SCORED")
                strFighter1 = Source.Substring(iStart, iEnd - iStart).Trim
                iStart = Source.IndexOf("STATS FOR", iEnd) + "STATS FOR".Length
                iEnd = Source.IndexOf("STRIKES SCORED", iStart)
                strFighter2 = Source.Substring(iStart, iEnd - iStart).Trim

                strFighter1 = strFighter1.Replace(gcCaret, "")
                strFighter2 = strFighter2.Replace(gcCaret, "")
                strFighter1 = strFighter1.Replace(gcLF, "")
                strFighter2 = strFighter2.Replace(gcLF, "")

                'find out who won...
                If Source.IndexOf(strFighter1 & " WINS BY") > -1 Then
                    vrTemp.Winner = strFighter1
                    vrTemp.Loser = strFighter2
                End If
                ' If both names are followed by WINS BY, this second test decides the result.
                If Source.IndexOf(strFighter2 & " WINS BY") > -1 Then
                    vrTemp.Winner = strFighter2
                    vrTemp.Loser = strFighter1
                End If

                ' Neither name was followed by WINS BY. Unless MATCH IS A DRAW appears in the
                ' text, the result cannot be read and an exception stops processing.
                If vrTemp.Winner.Length = 0 Then
                    'either I screwed something up or the format has changed slightly. Need to figure out who won the match 
                    'for everything else to work...
                    If Source.IndexOf("MATCH IS A DRAW") > -1 Then
                        vrTemp.WasADraw = True
                        vrTemp.Winner = strFighter1
                        vrTemp.Loser = strFighter2
                        vrTemp.FightFinishType = FinishType.Decision
                        Return vrTemp
                    End If
                    Throw New Exception("ambiguous gvr result")
                End If

                ' The finish text runs from the first WINS BY to the next AT THE TIME OF. When it
                ' contains a slash, only the part before the slash is classified.
                iStart = Source.IndexOf("WINS BY") + "WINS BY".Length
                iEnd = Source.IndexOf("AT THE TIME OF", iStart)
                Dim strRes As String
                strRes = Source.Substring(iStart, iEnd - iStart)
                iEnd = strRes.IndexOf("/")
                If iEnd > -1 Then
                    'this is a TKO (CORNER STOPPAGE/TKO) or a judges stoppage
                    vrTemp.FightFinishType = GetFinishTypeFromString(strRes.Substring(0, iEnd))
                Else
                    vrTemp.FightFinishType = GetFinishTypeFromString(strRes)
                End If
                Return vrTemp
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                Throw
            End Try
            Return Nothing
        End Function

        ''' <summary>
        ''' Drops everything before the second ROUND 1 STARTS, which removes the first fight's text
        ''' from the output.
        ''' </summary>
        Private Function ParseOffFirstFightResult(ByVal Source As String) As String
            Dim iStart As Integer
            iStart = Source.IndexOf("ROUND 1 STARTS")
            iStart = Source.IndexOf("ROUND 1 STARTS", iStart + "ROUND 1 STARTS".Length)
            Return Source.Substring(iStart)
        End Function

        ''' <summary>
        ''' Rewrites the judges section as display lines. It starts with two fixed announcement
        ''' lines. For each of the three judges it then adds a JUDGE n SCORES IT FOR: line naming
        ''' the pick, two lines that each join two period-separated pieces, and the round scores
        ''' from BreakDownScore. The closing announcement comes last.
        ''' </summary>
        Private Function ProcessJudging(ByVal Source As String) As ArrayList
            Dim alRetVal As New ArrayList
            Dim ch As Char = System.Convert.ToChar(".")
            Source = Source.TrimEnd
            Source = Source.TrimEnd(ch)
            alRetVal.Add("THE MATCH HAS TO GO TO THE JUDGES")
            alRetVal.Add("THE JUDGES TALLY THEIR SCORE CARDS")
            Source = Source.Replace("THE MATCH HAS TO GO TO THE JUDGES", "")
            Source = Source.Replace("THE JUDGES TALLY THEIR SCORE CARDS", "")
            Source = Source.Replace("JUDGE 1 SCORES IT FOR", "")
            Source = Source.TrimStart(System.Convert.ToChar("."))
            ' Judge 1's text runs up to the judge 2 marker and judge 2's up to the judge 3 marker.
            ' Judge 3's text runs up to the winner announcement or, for a draw, the draw
            ' announcement.
            Dim iIndex As Integer = Source.ToLower.IndexOf("judge 2 scores")
            Dim strTemp As String = Source.Substring(0, iIndex).Trim(ch)
            ' The pick ends at the first exclamation mark. With none, it ends after the word draw,
            ' since the IndexOf result plus 4 covers its four letters.
            Dim i As Integer = strTemp.IndexOf("!") + 1
            If i = 0 Then
                i = strTemp.ToLower.IndexOf("draw") + 4
            End If
            alRetVal.Add("JUDGE 1 SCORES IT FOR:   " & strTemp.Substring(0, i))
            strTemp = strTemp.Substring(i).Trim(ch)
            ' The two score lines are built from four pieces cut at periods, two per line, and the
            ' rest goes to BreakDownScore.
            i = strTemp.IndexOf(".")
            Dim strTemp2 As String = strTemp.Substring(0, i)
            strTemp = strTemp.Substring(i).Trim(ch)
            i = strTemp.IndexOf(".")
            strTemp2 &= " " & strTemp.Substring(0, i)
            strTemp = strTemp.Substring(i).Trim(ch)
            alRetVal.Add(strTemp2)
            i = strTemp.IndexOf(".")
            strTemp2 = strTemp.Substring(0, i)
            strTemp = strTemp.Substring(i).Trim(ch)
            i = strTemp.IndexOf(".")
            strTemp2 &= " " & strTemp.Substring(0, i)
            strTemp = strTemp.Substring(i).Trim(ch)
            alRetVal.Add(strTemp2)
            alRetVal.AddRange(BreakDownScore(strTemp))

            ' Cutting at iIndex keeps the next judge's marker at the start of Source, and the
            ' Replace below removes it.
            Source = Source.Substring(iIndex)
            Source = Source.Replace("JUDGE 2 SCORES IT FOR", "")
            Source = Source.TrimStart(System.Convert.ToChar("."))
            iIndex = Source.ToLower.IndexOf("judge 3 scores")
            strTemp = Source.Substring(0, iIndex).Trim(ch)
            i = strTemp.IndexOf("!") + 1
            If i = 0 Then
                i = strTemp.ToLower.IndexOf("draw") + 4
            End If
            alRetVal.Add("JUDGE 2 SCORES IT FOR:   " & strTemp.Substring(0, i))
            strTemp = strTemp.Substring(i).Trim(ch)
            i = strTemp.IndexOf(".")
            strTemp2 = strTemp.Substring(0, i)
            strTemp = strTemp.Substring(i).Trim(ch)
            i = strTemp.IndexOf(".")
            strTemp2 &= " " & strTemp.Substring(0, i)
            strTemp = strTemp.Substring(i).Trim(ch)
            alRetVal.Add(strTemp2)
            i = strTemp.IndexOf(".")
            strTemp2 = strTemp.Substring(0, i)
            strTemp = strTemp.Substring(i).Trim(ch)
            i = strTemp.IndexOf(".")
            strTemp2 &= " " & strTemp.Substring(0, i)
            strTemp = strTemp.Substring(i).Trim(ch)
            alRetVal.Add(strTemp2)
            alRetVal.AddRange(BreakDownScore(strTemp))

            Source = Source.Substring(iIndex)
            Source = Source.Replace("JUDGE 3 SCORES IT FOR", "")
            Source = Source.TrimStart(System.Convert.ToChar("."))
            iIndex = Source.ToLower.IndexOf("the winner")
            If iIndex = -1 Then
                iIndex = Source.ToLower.IndexOf("the match is a draw")
            End If
            strTemp = Source.Substring(0, iIndex).Trim(ch)
            i = strTemp.IndexOf("!") + 1
            If i = 0 Then
                i = strTemp.ToLower.IndexOf("draw") + 4
            End If
            alRetVal.Add("JUDGE 3 SCORES IT FOR:   " & strTemp.Substring(0, i))
            strTemp = strTemp.Substring(i).Trim(ch)
            i = strTemp.IndexOf(".")
            strTemp2 = strTemp.Substring(0, i)
            strTemp = strTemp.Substring(i).Trim(ch)
            i = strTemp.IndexOf(".")
            strTemp2 &= " " & strTemp.Substring(0, i)
            strTemp = strTemp.Substring(i).Trim(ch)
            alRetVal.Add(strTemp2)
            i = strTemp.IndexOf(".")
            strTemp2 = strTemp.Substring(0, i)
            strTemp = strTemp.Substring(i).Trim(ch)
            i = strTemp.IndexOf(".")
            strTemp2 &= " " & strTemp.Substring(0, i)
            strTemp = strTemp.Substring(i).Trim(ch)
            alRetVal.Add(strTemp2)
            alRetVal.AddRange(BreakDownScore(strTemp))

            'Possible trouble in River City... Grogginess during ground and pound may not add the D
            'to the end of scores but there is a newline that takes its place. 
            Source = Source.Substring(iIndex)
            ' The closing announcement runs through the last exclamation mark, and any text after
            ' it is kept as one more line.
            iIndex = Source.LastIndexOf("!") + 1
            alRetVal.Add(Source.Substring(0, iIndex))
            Source = Source.Substring(iIndex)
            If Source.Length > 0 Then
                alRetVal.Add(Source)
            End If
            Return alRetVal
        End Function

        ''' <summary>
        ''' Splits each fighter's stats block into one line per statistic. The cuts fall at strikes
        ''' scored, striking average damage, takedowns scored, takedown average damage, grappling
        ''' attacks scored, grappling average damage and submission attempts, and any text before
        ''' the first STATS FOR is kept as a line of its own.
        ''' </summary>
        Private Function ProcessStatsBlock(ByVal Source As String) As ArrayList
            Dim alRetVal As New ArrayList
            Dim iEnd As Integer
            Dim strTemp As String

            'Broken lines: Intelligence, Deception, and grappling seemed to occur frequently... 
            'These breaks could be grounds for misalignment

            'In the earlier versions of the quicksim text was returned with an Stats For... 
            'in later versions this was not the case, no idea why. Seems like a redundency so 
            'it was probably not accidental but source only went there. 
            'If the TextBox has this text adjust it accordingly.
            iEnd = Source.ToLower.Trim.IndexOf("stats for")
            ' An iEnd above 0 means text comes before the first stats header. An iEnd of 0 means
            ' the block starts right at it.
            If iEnd > 0 Then
                alRetVal.Add(Source.Substring(0, iEnd))
                Source = Source.Substring(iEnd)
            End If

            Dim intIndex As Integer = 0
            Do
                intIndex = 0
                iEnd = Source.ToLower.Trim.IndexOf("strikes scored")
                alRetVal.Add(Source.Substring(intIndex, iEnd - intIndex).Trim)

                intIndex = iEnd
                iEnd = Source.ToLower.Trim.IndexOf("striking average damage")
                strTemp = Source.Substring(intIndex, iEnd - intIndex)
                ' Each scored line is made to end with %), which is appended when the cut did not
                ' leave it there.
                If Not strTemp.EndsWith("%)") Then
                    strTemp &= "%)"
                End If
                alRetVal.Add(strTemp)

                intIndex = iEnd
                iEnd = Source.ToLower.Trim.IndexOf("takedowns scored")
                alRetVal.Add(Source.Substring(intIndex, iEnd - intIndex).Trim)

                intIndex = iEnd
                iEnd = Source.ToLower.Trim.IndexOf("takedown average damage")
                strTemp = Source.Substring(intIndex, iEnd - intIndex)
                If Not strTemp.EndsWith("%)") Then
                    strTemp &= "%)"
                End If
                alRetVal.Add(strTemp)

                intIndex = iEnd
                iEnd = Source.ToLower.Trim.IndexOf("grappling attacks scored")
                alRetVal.Add(Source.Substring(intIndex, iEnd - intIndex).Trim)

                intIndex = iEnd
                iEnd = Source.ToLower.Trim.IndexOf("grappling average damage")
                strTemp = Source.Substring(intIndex, iEnd - intIndex)
                If Not strTemp.EndsWith("%)") Then
                    strTemp &= "%)"
                End If
                alRetVal.Add(strTemp)

                intIndex = iEnd
                iEnd = Source.ToLower.Trim.IndexOf("submission attempts")
                alRetVal.Add(Source.Substring(intIndex, iEnd - intIndex).Trim)

                intIndex = iEnd
                'In the later version of the quicksim this item was being lumped in at the end of the 
                'submission attempt data... with an underscore between the two data sets
                iEnd = Source.ToLower.Trim.IndexOf("stats for", intIndex)
                ' The last fighter's block has no further STATS FOR. The rest of the text, minus
                ' trailing underscores, is the submission line, and the loop ends.
                If iEnd = -1 Then
                    alRetVal.Add(Source.Substring(intIndex).TrimEnd(System.Convert.ToChar("_")))
                    Source = String.Empty
                Else
                    alRetVal.Add(Source.Substring(intIndex, iEnd - intIndex).Trim)
                    intIndex = iEnd
                    Source = Source.Substring(intIndex)
                End If

            Loop While Source.ToLower.IndexOf("stats for") > -1
            Return alRetVal
        End Function

        ''' <summary>
        ''' Reads the simulator's full output and splits it into fights, then formats each fight and
        ''' records its result for both fighters. It also handles title changes and saves one result
        ''' file per fight in the event directory.
        ''' </summary>
        Private Sub ProcessResults()
            Dim alTemp() As String
            Dim er As New FinalResults
            Dim ifdWinner, ifdLoser As IntegratedFighterData
            Dim muTemp, muMatch As MatchUp
            Dim htFighterTOT As Hashtable
            Dim i, intStep As Integer
            Dim intFightCount As Integer
            Dim intFight As Integer
            Dim strTemp As String = "ROUND 1 STARTS"

            'Load the EventInfo...
            Dim eiTemp As EventInfo = EventInfo.Load(mstrEventDir & "event.info")
            RaiseEvent Progress("Processing results", 0)

            ' LastCardOPPath is set to this event's directory, and the result file paths below are
            ' built from it.
            gAppSettings.LastCardOPPath = mstrEventDir
            'need to attempt to pull out the event information...
            'Pull out the file REVIEW.txt
            Dim tr As New System.IO.StreamReader(gAppSettings.DataDirPath & "REVIEW.txt")
            Dim strFullEvent As String = tr.ReadToEnd
            tr.Close()
            ' The prefix written by CreateSimRequiredFiles is removed before splitting.
            If strFullEvent.StartsWith("review=") Then
                strFullEvent = strFullEvent.Substring("review=".Length)
            End If
            ' Splitting on ROUND 1 STARTS puts any lead-in text at index 0 and one fight at each
            ' later index. Output holding two fights gives three parts and an intFightCount of 2.
            alTemp = System.Text.RegularExpressions.Regex.Split(strFullEvent.Trim(System.Convert.ToChar(".")), strTemp)
            intFightCount = alTemp.Length - 1
            RaiseEvent Progress("", 5)
            ' More fights than the card holds means an extra fight at the front, which
            ' ParseOffFirstFightResult removes before the text is split again.
            If intFightCount > malCard.Count Then
                strFullEvent = ParseOffFirstFightResult(strFullEvent)
                alTemp = System.Text.RegularExpressions.Regex.Split(strFullEvent.Trim(System.Convert.ToChar(".")), strTemp)
                intFightCount = alTemp.Length - 1
            End If
            ' Tale-of-tape data is read for every card fighter before any fighter file is
            ' rewritten below.
            htFighterTOT = BuildFighterTaleOfTapeMap()
            RaiseEvent Progress("", 20)

            ' Fights share the 80 points left after the 20 already reported, using integer
            ' division: 3 fights step 26 each and end at 98 before the final 100. A review with no
            ' fights makes intFightCount 0, and this division throws.
            intStep = 80 \ intFightCount
            ' Progress starts at 20, the value just reported.
            i = 20
            For intFight = 1 To intFightCount
                ' An empty fight text is skipped but still advances the progress value.
                If alTemp(intFight).Length > 0 Then
                    'need to find this match-up in the card...
                    er = FormatUFCResults(strTemp & alTemp(intFight), True)
                    'assign Fighter1 and Fighter2 in er a random order
                    Randomize()
                    ' CInt rounds Rnd to 0 below one half and to 1 above it, so each fight's
                    ' winner appears on either side of the result file about equally often.
                    Dim iFR As Integer = CInt(1 * Rnd()) 'should be 0 or 1
                    If iFR = 0 Then
                        er.Fighter1 = CType(htFighterTOT.Item(er.Summary.Winner), FighterTaleOfTape)
                        er.Fighter2 = CType(htFighterTOT.Item(er.Summary.Loser), FighterTaleOfTape)
                    Else
                        er.Fighter1 = CType(htFighterTOT.Item(er.Summary.Loser), FighterTaleOfTape)
                        er.Fighter2 = CType(htFighterTOT.Item(er.Summary.Winner), FighterTaleOfTape)
                    End If
                    ' Both records are stepped back by this fight's result before the file is
                    ' saved.
                    er.Fighter1.Record = AdjustRecord(er.Fighter1, er.Summary)
                    er.Fighter2.Record = AdjustRecord(er.Fighter2, er.Summary)

                    ' The file name is the last space-separated word of each name with quotes
                    ' removed, in Fighter1_Fighter2 order, plus .frf. A one-word name is used
                    ' whole, because LastIndexOf returns -1.
                    Dim sbTemp As New System.Text.StringBuilder
                    Dim ichar As Integer
                    sbTemp.Append(gAppSettings.LastCardOPPath)
                    ichar = er.Fighter1.Name.LastIndexOf(Convert.ToChar(" "))
                    sbTemp.Append(er.Fighter1.Name.Substring(ichar + 1).Replace(ControlChars.Quote, ""))
                    sbTemp.Append("_")
                    ichar = er.Fighter2.Name.LastIndexOf(Convert.ToChar(" "))
                    sbTemp.Append(er.Fighter2.Name.Substring(ichar + 1).Replace(ControlChars.Quote, ""))
                    sbTemp.Append(".frf")
                    ' The bout is found by the winner's name using =, which ignores case under
                    ' Option Compare Text. Within each bout, fighter one is checked before fighter
                    ' two.
                    For Each muTemp In malCard
                        If muTemp.FighterOne.Name = er.Summary.Winner Then
                            ifdWinner = muTemp.FighterOne
                            ifdLoser = muTemp.FighterTwo
                            muMatch = muTemp
                            Exit For
                        End If
                        If muTemp.FighterTwo.Name = er.Summary.Winner Then
                            ifdWinner = muTemp.FighterTwo
                            ifdLoser = muTemp.FighterOne
                            muMatch = muTemp
                            Exit For
                        End If
                    Next

                    Dim strEventInfo As String = ""
                    ' Both UpdateIFD calls run while the titles still hold their pre-fight values,
                    ' because UpdateIFD writes "WINS BELT" or "LOSES BELT" from them; the belt
                    ' only moves in the block below. RankDifference is fighter one's rank minus
                    ' fighter two's, so it is turned to the winner's rank minus the loser's, and
                    ' the loser gets it with its sign flipped.
                    Dim intRankDiff As Integer = muMatch.RankDifference
                    If ifdWinner Is muMatch.FighterTwo Then intRankDiff *= -1
                    ' EventID is the event name followed by its number, such as Summer4.
                    UpdateIFD(ifdWinner, er.Summary, True, _
                        intRankDiff, muMatch.TitleFight, eiTemp.EventName & CStr(eiTemp.EventNumber))
                    UpdateIFD(ifdLoser, er.Summary, False, _
                        intRankDiff * -1, muMatch.TitleFight, eiTemp.EventName & CStr(eiTemp.EventNumber))

                    'Ok - we just updated the IFD info...  now lets figure out if anything happened... 
                    If muMatch.TitleFight Then
                        ' An empty winner title in a title fight means the challenger won, so the
                        ' loser's title string moves across. A draw leaves the belt where it is.
                        If ifdWinner.Title.Length > 0 Then
                            'Champ defended the title...
                            strEventInfo = gcLF & ifdWinner.Name & " defends the title!!!!" & gcCaret & CInt(FightFormatOptions.LineType.Status)
                        ElseIf Not er.Summary.WasADraw Then
                            'Challenger won. . . 
                            ifdWinner.Title = ifdLoser.Title
                            ' UpdateIFD has already saved both fighters with their old titles, so
                            ' both .ifd files are saved again after the title string moves from
                            ' loser to winner.
                            ifdLoser.Title = ""
                            SaveIntegratedFighterData(ifdWinner, gAppSettings.FighterDirPath & ifdWinner.FighterDataFile & ".ifd")
                            SaveIntegratedFighterData(ifdLoser, gAppSettings.FighterDirPath & ifdLoser.FighterDataFile & ".ifd")
                            strEventInfo = gcLF & ifdWinner.Name & " WINS THE TITLE!!!!!" & gcCaret & CInt(FightFormatOptions.LineType.Status)
                        End If
                    End If
                    ' The title line is appended before saving. It stays empty when no title was
                    ' defended or changed hands.
                    er.ResultsText &= strEventInfo
                    er.Save(sbTemp.ToString)
                End If
                i += intStep
                RaiseEvent Progress("", i)
            Next
            RaiseEvent Progress("...complete", 100)

        End Sub

        ''' <summary>
        ''' Scores four abilities from pairs of stats, each averaged. Standup uses the better of
        ''' kicking and punching with sprawl, Clinch uses clinching with sprawl, GnP uses ground
        ''' striking with takedowns, and Subs uses submissions with takedowns. For Kicking 7,
        ''' Punching 5 and Sprawl 6, Standup is 6.5. LetterRank is the character code of the grade's
        ''' first character, so grades that share a first letter tie.
        ''' </summary>
        Private Function RankAbilities(ByVal ifd As IntegratedFighterData) As ArrayList
            Dim alTemp As New ArrayList
            If ifd.Kicking > ifd.Punching Then
                alTemp.Add(New AbilityRanking("Standup", (ifd.Kicking + ifd.Sprawl) / 2, _
                    Asc(GradeFromStat((ifd.Kicking + ifd.Sprawl) / 2))))
            Else
                alTemp.Add(New AbilityRanking("Standup", (ifd.Punching + ifd.Sprawl) / 2, _
                    Asc(GradeFromStat((ifd.Punching + ifd.Sprawl) / 2))))
            End If
            alTemp.Add(New AbilityRanking("Clinch", (ifd.Clinching + ifd.Sprawl) / 2, _
                Asc(GradeFromStat((ifd.Clinching + ifd.Sprawl) / 2))))
            alTemp.Add(New AbilityRanking("GnP", (ifd.GroundStrike + ifd.TakeDowns) / 2, _
                Asc(GradeFromStat((ifd.GroundStrike + ifd.TakeDowns) / 2))))
            alTemp.Add(New AbilityRanking("Subs", (ifd.Submissions + ifd.TakeDowns) / 2, _
                Asc(GradeFromStat((ifd.Submissions + ifd.TakeDowns) / 2))))
            ' ARCompare sorts by value, highest first, so index 0 is the strongest ability.
            ' ArrayList.Sort is not stable, so equal values can come out in either order.
            Dim myComp As New ARCompare
            alTemp.Sort(myComp)
            Return alTemp
        End Function

        ''' <summary>
        ''' Formats seconds as a pipe followed by mm:ss, six characters while the minutes stay under
        ''' 100. 125.4 seconds rounds to 125 and gives |02:05.
        ''' </summary>
        Private Function RawSecondsToRoundTime(ByVal RawSeconds As Double) As String
            Dim lngTemp As Long
            Dim strRetVal As String = "|"
            lngTemp = Convert.ToInt64(RawSeconds)
            If RawSeconds < 60 Then
                ' Under a minute the seconds are formatted straight from the Double, so 59.6 would
                ' print as 60. That case is shown as 00:59 instead.
                If Convert.ToInt32(RawSeconds.ToString("00")) = 60 Then
                    'weird rounding behavior in VB
                    strRetVal &= "00:59"
                Else
                    strRetVal &= "00:" & RawSeconds.ToString("00")
                End If
            Else
                Dim lngSeconds As Long
                strRetVal &= Math.DivRem(lngTemp, 60, lngSeconds).ToString("00")
                strRetVal &= ":" & Convert.ToInt32(lngSeconds).ToString("00")
            End If
            Return strRetVal
        End Function

        ''' <summary>
        ''' Starts the simulator minimised and waits up to 40 seconds for its process to appear. It
        ''' then waits up to 40 seconds for the output file to grow past its starting size, and
        ''' after that until the file has not grown for 5 seconds, before closing every process with
        ''' the simulator's name. Either timeout throws, which ends the run.
        ''' </summary>
        Private Sub RunCardInSim()
            RaiseEvent Progress("Attempting to start simulator", 0)
            ExecuteAndForget(gAppSettings.SimRootPath & "quicksim.exe", "", ProcessWindowStyle.Minimized)
            Dim fiTemp As System.IO.FileInfo
            Dim strTemp As String = gAppSettings.DataDirPath & "REVIEW.txt"
            fiTemp = New System.IO.FileInfo(strTemp)
            ' The starting size is taken right after launch, so any growth from there counts as
            ' new results.
            Dim lngTemp As Long = fiTemp.Length
            Dim dtimeStartTT As DateTime = Now
            Dim bResults As Boolean = False
            ' These waits loop without sleeping, checking the process list or the file size on
            ' every pass.
            Do Until DateTime.Now.Subtract(dtimeStartTT).TotalSeconds >= 40 OrElse bResults
                If Not bResults Then
                    Dim pRunning() As System.Diagnostics.Process = System.Diagnostics.Process.GetProcessesByName("quicksim")
                    If pRunning.GetUpperBound(0) > -1 Then
                        bResults = True
                        dtimeStartTT = Now
                    End If
                End If
            Loop
            If Not bResults Then
                'force card to cancel
                Throw New Exception("Unable to start simulator")
            End If
            RaiseEvent Progress("...started", 0)

            bResults = False
            dtimeStartTT = Now
            Do Until (DateTime.Now.Subtract(dtimeStartTT).TotalSeconds >= 40)
                fiTemp = New System.IO.FileInfo(strTemp)
                If fiTemp.Length > lngTemp Then
                    bResults = True
                    Exit Do
                End If
            Loop
            If Not bResults Then
                'force card to cancel
                Throw New Exception("Simulator not returning results.")
            End If
            RaiseEvent Progress("...returning results", 0)
            ' dtimeStartTT is reset on every growth, so the loop exits only after 5 seconds
            ' without growth.
            Do Until (DateTime.Now.Subtract(dtimeStartTT).TotalSeconds >= 5)
                fiTemp = New System.IO.FileInfo(strTemp)
                If fiTemp.Length > lngTemp Then
                    lngTemp = fiTemp.Length
                    dtimeStartTT = Now
                End If
            Loop
            RaiseEvent Progress("...complete", 100)
            'dispose of the quicksim...
            Dim pList As Process()
            Dim p As Process
            pList = Process.GetProcessesByName("quicksim")
            For Each p In pList
                ' CloseMainWindow returns False when the process has no main window or the close
                ' message cannot be sent, and such processes are killed.
                If Not p.CloseMainWindow Then
                    p.Kill()
                End If
            Next
            RaiseEvent Progress("...terminated successfully", 100)
        End Sub

        ''' <summary>
        ''' Splits the simulator's text, which joins lines with periods, into separate lines. Each
        ''' pass trims dots and takes the text before the next double period. If that text has an
        ''' exclamation mark before its end, the line runs through the last one and the rest is
        ''' carried forward. Blank pieces become ..., and the judges section goes to ProcessJudging.
        ''' The text after the last double period is split at its last exclamation mark, and the
        ''' stats go to ProcessStatsBlock. A hits B!Then C moves..D falls starts with A hits B! and
        ''' Then C moves.
        ''' </summary>
        Private Function StripPeriodsAndSplit(ByVal Source As String) As ArrayList
            Dim alTemp As New ArrayList
            Dim sTemp As String
            Dim iFirstPeriod As Integer
            Dim iLastExcPt, iFinalEndPage As Integer
            Do
                Source = Source.Trim(System.Convert.ToChar("."))
                If Source.Length > 0 Then
                    iFirstPeriod = Source.IndexOf("..")
                    If iFirstPeriod > -1 Then
                        sTemp = Source.Substring(0, iFirstPeriod).Trim
                        'look for the last !
                        iLastExcPt = sTemp.LastIndexOf("!")
                        If iLastExcPt > -1 Then
                            If iLastExcPt <> sTemp.Length - 1 Then
                                sTemp = sTemp.Substring(0, iLastExcPt + 1)
                                If sTemp.Trim.Length > 0 Then
                                    alTemp.Add(sTemp.Substring(0, iLastExcPt + 1))
                                Else
                                    alTemp.Add("...")
                                End If
                                Source = Source.Substring(iLastExcPt + 1)
                            Else
                                If sTemp.Trim.Length > 0 Then
                                    alTemp.Add(sTemp)
                                Else
                                    alTemp.Add("...")
                                End If
                                Source = Source.Substring(iFirstPeriod)
                            End If
                        Else
                            ' A piece that mentions the judges sends everything up to the first
                            ' stats for to ProcessJudging, which returns its own lines.
                            If sTemp.ToLower.IndexOf("match has to go to the judges") > -1 Then
                                iFinalEndPage = Source.ToLower.IndexOf("stats for")
                                alTemp.AddRange(ProcessJudging(Source.Substring(0, iFinalEndPage)))
                                Source = Source.Substring(iFinalEndPage)
                            Else
                                If sTemp.Trim.Length > 0 Then
                                    alTemp.Add(sTemp)
                                Else
                                    alTemp.Add("...")
                                End If
                                Source = Source.Substring(iFirstPeriod)
                            End If
                        End If
                    Else
                        Source = Source.Trim
                        sTemp = Source
                        iFinalEndPage = sTemp.ToLower.IndexOf("stats for")
                        iLastExcPt = sTemp.LastIndexOf("!")
                        If iLastExcPt > -1 Then
                            If iLastExcPt <> sTemp.Length - 1 Then
                                sTemp = sTemp.Substring(0, iLastExcPt + 1)
                                If sTemp.Trim.Length > 0 Then
                                    alTemp.Add(sTemp.Substring(0, iLastExcPt + 1))
                                Else
                                    alTemp.Add("...")
                                End If
                                Source = Source.Substring(iLastExcPt + 1)
                            Else
                                If sTemp.Trim.Length > 0 Then
                                    alTemp.Add(sTemp)
                                Else
                                    alTemp.Add("...")
                                End If
                                Source = Source.Substring(iFinalEndPage)
                            End If
                        End If

                        alTemp.AddRange(ProcessStatsBlock(Source))
                        Source = String.Empty
                    End If
                End If
            Loop Until Source.Length = 0
            Return alTemp
        End Function

        Private Function UpdateAndFormatFightHistory(ByVal VR As VictoryResults, ByVal FighterName As String, ByVal History As String, ByVal EventID As String, ByVal EventPurse As String, ByVal Notes As String) As String
            ' Replaces the last history entry, which holds the simulator's text for this fight,
            ' with a pipe-separated record. The fields are W, L or D, the opponent, the method,
            ' the event ID, the time text, the purse with a dollar sign, and the notes. The
            ' entries are then rejoined with three underscores, plus a trailing separator.
            Dim strTemp As String = History.Replace("___", gcCaret)
            strTemp = strTemp.TrimEnd(gcCaret)
            Dim alFH() As String = strTemp.Split(gcCaret)
            Dim LastFight As String = alFH(alFH.GetUpperBound(0))
            Dim sbTemp As New System.Text.StringBuilder
            ' On a draw, Winner and Loser only name the two fighters, so the opponent is whichever
            ' of them is not FighterName.
            If VR.WasADraw Then
                sbTemp.Append("D|")
                If VR.Winner = FighterName Then
                    sbTemp.Append(VR.Loser)
                Else
                    sbTemp.Append(VR.Winner)
                End If
            ElseIf VR.Winner = FighterName Then
                sbTemp.Append("W|")
                sbTemp.Append(VR.Loser)
            Else
                sbTemp.Append("L|")
                sbTemp.Append(VR.Winner)
            End If
            sbTemp.Append("|")
            Dim iStart, iEnd As Integer

            ' The method is the text between BY and AT THE TIME OF, such as KO. Draws record no
            ' method.
            If Not VR.WasADraw Then
                iStart = LastFight.IndexOf(" BY ") + 4
                iEnd = LastFight.IndexOf(" AT THE TIME OF ")
                sbTemp.Append(LastFight.Substring(iStart, iEnd - iStart).Trim)
            End If

            sbTemp.Append("|")
            sbTemp.Append(EventID)
            sbTemp.Append("|")
            ' For a last entry ending BY KO AT THE TIME OF 1:23 OF ROUND 2, the time field becomes
            ' 1:23 OF ROUND 2. A draw takes everything after AFTER instead.
            If VR.WasADraw Then
                iStart = LastFight.IndexOf(" AFTER ") + 7
                sbTemp.Append(LastFight.Substring(iStart).Trim)
            Else
                sbTemp.Append(LastFight.Substring(iEnd + " AT THE TIME OF ".Length).Trim)
            End If

            sbTemp.Append("|")
            sbTemp.Append("$")
            sbTemp.Append(EventPurse)
            sbTemp.Append("|")
            sbTemp.Append(Notes)
            alFH(alFH.GetUpperBound(0)) = sbTemp.ToString
            strTemp = String.Join("___", alFH)
            strTemp &= "___"
            Return strTemp
        End Function

        ''' <summary>
        ''' Applies one fight's result to a fighter: tier record, purse and earnings, the fight
        ''' history in the simulator data file, the win or loss type history, star points, and purse
        ''' changes from streaks and titles. It then saves the .ifd file. The title notes rely on
        ''' the title still holding its value from before the fight.
        ''' </summary>
        Private Sub UpdateIFD(ByRef ifdUpdate As IntegratedFighterData, ByVal FightResult As VictoryResults, ByVal Winner As Boolean, ByVal RankDifference As Integer, ByVal TitleFight As Boolean, ByVal EventID As String)
            Dim alRaw() As String = LoadRawFighterDataFromSimFile(ifdUpdate.FighterDataFile)

            Dim strNotes As String

            'make changes to the IFD as appropriate...
            With ifdUpdate
                Dim trWhich As TierRecord = GetTierRecord(ifdUpdate, mLI)

                If Not FightResult.WasADraw Then
                    If Winner Then
                        trWhich.Wins += 1
                    Else
                        trWhich.Losses += 1
                    End If
                Else
                    trWhich.Draws += 1
                End If

                ' The fight pays EventPurse, doubled for the winner. A purse of 800 pays the
                ' winner 1600 and the loser 800, and the amount is added to both cash and career
                ' earnings.
                Dim ep As Integer = .EventPurse
                If Winner Then
                    ep = .EventPurse * 2
                End If
                .CurrentCash += ep
                .CareerEarnings += ep

                'Need the win/loss/draw for the rest of this stuff...
                strNotes = mLI.LeagueAge & " - "
                ' The notes start with the league age. In a title fight that has a result, the
                ' winner adds WINS BELT only if untitled before the fight, and the loser adds
                ' LOSES BELT only if titled.
                If TitleFight Then
                    If Winner Then
                        If ifdUpdate.Title.Length = 0 AndAlso Not FightResult.WasADraw Then
                            'let the notes section reflect wining the title
                            strNotes &= "WINS BELT"
                        End If
                    Else
                        If ifdUpdate.Title.Length > 0 AndAlso Not FightResult.WasADraw Then
                            strNotes &= "LOSES BELT"
                        End If
                    End If
                End If

                ' The updated history is written into the raw fields and copied to the fighter
                ' object. FightStreakAdjustment below reads that copy, which already includes this
                ' fight.
                alRaw(RawData.FightHistory) = UpdateAndFormatFightHistory(FightResult, ifdUpdate.Name, alRaw(RawData.FightHistory), EventID, ep.ToString, strNotes)
                .FightHistory = alRaw(RawData.FightHistory)

                'write new alRaw to the IFD data...
                strNotes = String.Join("........", alRaw)
                ' The raw fields are rejoined with eight periods, and the result overwrites the
                ' fighter's simulator data file.
                Dim fr As New System.IO.StreamWriter(gAppSettings.FighterDirPath & .FighterDataFile & ".txt", False)
                fr.Write(strNotes)
                fr.Flush()
                fr.Close()

                'Here is where I start dealing with all of the other IFD aspects...
                If Not FightResult.WasADraw Then
                    ' A draw changes neither type history.
                    If Winner Then
                        .WinTypeHistory = UpdateTypeHistory(.WinTypeHistory, FightResult.FightFinishType)
                    Else
                        .LossTypeHistory = UpdateTypeHistory(.LossTypeHistory, FightResult.FightFinishType)
                    End If
                End If


                ' Star points come first from the finish type, and a finish type outside these
                ' four adds none.
                If Winner = True Then
                    Select Case FightResult.FightFinishType
                        Case FinishType.Decision
                            .StarPoints += mLI.SP.WinDecision
                        Case FinishType.KO
                            .StarPoints += mLI.SP.WinKO
                        Case FinishType.Submission
                            .StarPoints += mLI.SP.WinSub
                        Case FinishType.TKO
                            .StarPoints += mLI.SP.WinTKO
                    End Select

                    ' The winner receives his rank minus the loser's, so with a span of 3 a win
                    ' over a fighter ranked 5 places higher earns WinOverHigher.
                    If RankDifference > mLI.SP.EquivalentSkillRankSpan Then
                        .StarPoints += mLI.SP.WinOverHigher
                    End If
                Else
                    Select Case FightResult.FightFinishType
                        Case FinishType.Decision
                            .StarPoints += mLI.SP.LossDecision
                        Case FinishType.KO
                            .StarPoints += mLI.SP.LossKO
                        Case FinishType.Submission
                            .StarPoints += mLI.SP.LossSub
                        Case FinishType.TKO
                            .StarPoints += mLI.SP.LossTKO
                    End Select

                    ' The loser's value is the loser's row minus the winner's. With a span of 3, a
                    ' loser at row 2 beaten by a winner at row 9 gets -7, and an even match at 0
                    ' also falls below the span, so both add LossToLower.
                    If RankDifference < mLI.SP.EquivalentSkillRankSpan Then
                        .StarPoints += mLI.SP.LossToLower
                    End If
                End If
                ' The streak check sees the history with this fight already in it, so two straight
                ' wins or two straight losses that include this fight change the base purse.
                .BasePurse += FightStreakAdjustment(.Name, .FightHistory)

                ' A title fight also moves the base purse by WinBonus or LossPenalty, and star
                ' points by 1 or -0.9.
                If TitleFight Then
                    If Winner Then
                        .BasePurse += mLI.Financial.WinBonus
                        .StarPoints += 1
                    Else
                        .BasePurse += mLI.Financial.LossPenalty
                        .StarPoints -= 0.9
                    End If
                End If

                'Last but not least verify the cieling for star point loss...
                If .StarPoints < 1 Then .StarPoints = 1
                'Lets get out of the way cases where I change one field and not the next...
                If .BasePurse < 500 Then .BasePurse = 500
                ' The base purse is held between 500 and 1500 after all the adjustments.
                If .BasePurse > 1500 Then .BasePurse = 1500

                SaveIntegratedFighterData(ifdUpdate, gAppSettings.FighterDirPath & ifdUpdate.FighterDataFile & ".ifd")


            End With
        End Sub

        ''' <summary>
        ''' Updates a four-line history of finish types, where each line is a type name, a count and
        ''' a percentage separated by spaces. The line whose name matches the finish type, ignoring
        ''' case, gains one, and then every percentage is recomputed from the new total. Counts of
        ''' 2, 1, 0 and 1 give 50.00%, 25.00%, 00.00% and 25.00%.
        ''' </summary>
        Private Function UpdateTypeHistory(ByVal TypeHistory As String, ByVal FT As FinishType) As String
            If TypeHistory.Length = 0 Then
                'need to drop in the blank history...
                TypeHistory = GetBlankTypeHistory()
            End If

            Dim alValues() As String
            Dim strValues() As String = TypeHistory.Split(gcLF)
            Dim i As Integer = 0
            Dim iNum, tot As Integer
            ' Exactly four lines, indices 0 to 3, are read, and fewer make the indexing throw.
            Do
                alValues = strValues(i).Split(System.Convert.ToChar(" "))
                iNum = Convert.ToInt32(alValues(1))
                If alValues(0).ToLower.Equals(FT.ToString.ToLower) Then
                    iNum += 1
                End If
                tot += iNum
                alValues(1) = iNum.ToString
                strValues(i) = String.Join(" ", alValues)
                i += 1
            Loop Until i > 3

            Dim dblTotal As Double
            Dim VicType As Integer
            i = 0
            Do
                alValues = strValues(i).Split(System.Convert.ToChar(" "))
                VicType = Convert.ToInt32(alValues(1))
                dblTotal = (VicType / tot) * 100
                ' #00.00 keeps at least two integer digits, so 0 prints as 00.00 and 100 as
                ' 100.00.
                alValues(2) = dblTotal.ToString("#00.00") & "%"
                strValues(i) = String.Join(" ", alValues)
                i += 1
            Loop Until i > 3
            ' The lines are rejoined with Environment.NewLine.
            Return String.Join(Environment.NewLine, strValues)

        End Function

        ''' <summary>
        ''' Writes the fifteen strategy values, in order, into fields 21 to 35 of the fighter's
        ''' simulator data file. The file is rewritten with the same eight-period separator that
        ''' UpdateIFD uses.
        ''' </summary>
        Private Sub UpdateStrategy(ByVal FighterDataFile As String, ByVal Strats As String())
            Dim alFighterData() As String = LoadRawFighterDataFromSimFile(FighterDataFile)
            alFighterData(21) = Strats(0)
            alFighterData(22) = Strats(1)
            alFighterData(23) = Strats(2)
            alFighterData(24) = Strats(3)
            alFighterData(25) = Strats(4)
            alFighterData(26) = Strats(5)
            alFighterData(27) = Strats(6)
            alFighterData(28) = Strats(7)
            alFighterData(29) = Strats(8)
            alFighterData(30) = Strats(9)
            alFighterData(31) = Strats(10)
            alFighterData(32) = Strats(11)
            alFighterData(33) = Strats(12)
            alFighterData(34) = Strats(13)
            alFighterData(35) = Strats(14)
            Dim strTemp As String = String.Join("........", alFighterData)
            Dim fr As New System.IO.StreamWriter(gAppSettings.FighterDirPath & FighterDataFile & ".txt", False)
            fr.Write(strTemp)
            fr.Close()
        End Sub

        ''' <summary>
        ''' Timing state for one round: the offset where the round's text ends, its length in
        ''' seconds, the sum of line weights in it, the seconds each weight unit is worth, and the
        ''' clock so far.
        ''' </summary>
        Private Class RoundInfo
            Private mintEndIndex, mintRoundLen, mintDivisor As Integer
            Private mdblElapsedSeconds, mdblTimeIncrement As Double
            Public Sub New()
                mdblElapsedSeconds = 0
            End Sub

            ''' <summary>
            ''' Text offset of the round's end. It moves forward by six for each weight marker
            ''' inserted before it.
            ''' </summary>
            Public Property EndIndex() As Integer
                Get
                    Return mintEndIndex
                End Get
                Set(ByVal Value As Integer)
                    mintEndIndex = Value
                End Set
            End Property

            Public Property RoundLenInSeconds() As Integer
                Get
                    Return mintRoundLen
                End Get
                Set(ByVal Value As Integer)
                    mintRoundLen = Value
                End Set
            End Property

            ''' <summary>
            ''' Sum of the line weights assigned to the round. RoundLenInSeconds divided by this
            ''' gives TimeIncrement.
            ''' </summary>
            Public Property Divisor() As Integer
                Get
                    Return mintDivisor
                End Get
                Set(ByVal Value As Integer)
                    mintDivisor = Value
                End Set
            End Property

            ''' <summary>
            ''' Running clock used when markers are replaced. It starts at 0 and is capped at
            ''' RoundLenInSeconds.
            ''' </summary>
            Public Property ElapsedSeconds() As Double
                Get
                    Return mdblElapsedSeconds
                End Get
                Set(ByVal Value As Double)
                    mdblElapsedSeconds = Value
                End Set
            End Property

            Public Property TimeIncrement() As Double
                Get
                    Return mdblTimeIncrement
                End Get
                Set(ByVal Value As Double)
                    mdblTimeIncrement = Value
                End Set
            End Property
        End Class

        ''' <summary>
        ''' One ability's composite score for choosing a strategy: the ability name, the averaged
        ''' stat value that orders the list, and the letter-grade code used to measure edges.
        ''' </summary>
        Private Class AbilityRanking
            Private mstrAbility As String = ""
            Private mdblValue As Double = 0
            Private mintRank As Integer = 0


            Public Sub New(ByVal Ability As String, ByVal Value As Double, ByVal Rank As Integer)
                mstrAbility = Ability
                mdblValue = Value
                mintRank = Rank
            End Sub

            Public Property Ability() As String
                Get
                    Return mstrAbility
                End Get
                Set(ByVal Value As String)
                    mstrAbility = Value
                End Set
            End Property

            Public Property Value() As Double
                Get
                    Return mdblValue
                End Get
                Set(ByVal Value As Double)
                    mdblValue = Value
                End Set
            End Property

            Public Property LetterRank() As Integer
                Get
                    Return mintRank
                End Get
                Set(ByVal Value As Integer)
                    mintRank = Value
                End Set
            End Property
        End Class

        ''' <summary>
        ''' Orders AbilityRanking objects by Value from highest to lowest, with equal values
        ''' comparing as 0.
        ''' </summary>
        Private Class ARCompare
            Implements System.Collections.IComparer
            Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
                Dim ar1, ar2 As AbilityRanking
                ar1 = CType(x, AbilityRanking)
                ar2 = CType(y, AbilityRanking)
                If ar1.Value > ar2.Value Then
                    Return -1
                ElseIf ar1.Value < ar2.Value Then
                    Return 1
                ElseIf ar1.Value = ar2.Value Then
                    Return 0
                End If
                Return 0
            End Function
        End Class
    End Class

End Class
