' Lets the user edit fight-format display options and a few application settings, working on a
' private copy of the options object rather than the global one. Load reads the stored options
' into that copy and copies them into the controls. The check box, font and referee-list handlers
' then write each change straight into the copy. OK validates the injury figures, saves the copy,
' makes it the global options object and saves the application settings; Cancel only closes, so
' edits to the copy are dropped. The sim root path and viewer colour pickers, however, write to
' gAppSettings at once. Option Compare Text makes string comparisons here, including the Select
' Case on line type names, ignore case.
Option Compare Text

#Region " Imports "

Imports NHBFightViewer.Globals.FightFormatOptions

#End Region

Public Class frmOptions

    Inherits System.Windows.Forms.Form

#Region " Private Variables "

    ''' <summary>
    ''' Working copy of the options, new for each form instance; Load fills it, the handlers change
    ''' it, and only cmdOK_Click publishes it to gUFCOptions.
    ''' </summary>
    Private mufcTemp As New UFCOptions

#End Region

#Region " Constructor "

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#End Region

#Region " Public Operations "

    ''' <summary>
    ''' Order matters: mufcTemp must be loaded before PopulateClassToForm reads it, and lstFonts
    ''' must be filled there before SelectedIndex is set to 0, which raises SelectedIndexChanged and
    ''' shows the first line type's font in the sample label.
    ''' </summary>
    Private Sub frmOptions_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Establish databindings
        Me.gbGenInjuries.DataBindings.Add("Enabled", Me.chkInjuries, "Checked")
        ' These bindings are added before PopulateClassToForm sets the check boxes, so the loaded
        ' Checked values decide whether each group and the round-length control start enabled.
        Me.gbRef.DataBindings.Add("Enabled", Me.chkRefReplacement, "Checked")
        Me.nudRndLength.DataBindings.Add("Enabled", Me.chkTimeGuesstimation, "Checked")

        'Load class
        mufcTemp.Load()
        'Load controls
        PopulateClassToForm()

        'Load tab options
        txtSimRootPath.Text = gAppSettings.SimRootPath
        lblViewerBGDisplay.BackColor = ColorTranslator.FromHtml(gAppSettings.ViewerBackColor)

        'Set starting focus and control
        Me.lstFonts.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Runs during PopulateClassToForm too, where it simply writes back the value just loaded.
    ''' </summary>
    Private Sub chkInjuries_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkInjuries.CheckedChanged

        'Set based upon Checked property
        mufcTemp.CalculateInjuries = Me.chkInjuries.Checked

    End Sub

    ''' <summary>
    ''' Also runs when cmdRemoveRef_Click unchecks the box after the last name is removed, which
    ''' turns UseReplacements off in the copy.
    ''' </summary>
    Private Sub chkRefReplacement_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRefReplacement.CheckedChanged

        'Set based upon Checked property
        mufcTemp.RefReplacement.UseReplacements = Me.chkRefReplacement.Checked

    End Sub

    Private Sub chkTimeGuesstimation_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTimeGuesstimation.CheckedChanged

        'Set based upon Checked property
        mufcTemp.UseTimeGuesstimates = Me.chkTimeGuesstimation.Checked

    End Sub

    ''' <summary>
    ''' Adds the trimmed text as a new replacement name, ignoring empty text and names already in
    ''' the list, and keeps the list sorted. The Finally block re-enables the button whether or not
    ''' anything was added.
    ''' </summary>
    Private Sub cmdAddRef_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAddRef.Click

        Try

            'Disable button
            Me.cmdAddRef.Enabled = False

            Dim _newval As String = Me.txtAddRef.Text.Trim()

            'Any value & not already on list
            If (_newval.Length > 0) AndAlso (Not mufcTemp.RefReplacement.Replace.Contains(_newval)) Then

                'Add new replacement to list
                Me.lstRefs.DataSource = Nothing
                ' Unbinding before the change and rebinding after it makes the ListBox rebuild its
                ' items from the changed list; assigning the same list object while it is still
                ' bound would not be seen as a change.
                Me.lstRefs.Refresh()
                mufcTemp.RefReplacement.Replace.Add(_newval)
                mufcTemp.RefReplacement.Replace.Sort()
                Me.lstRefs.DataSource = mufcTemp.RefReplacement.Replace
                Me.lstRefs.Refresh()

                'Reset text value
                Me.txtAddRef.Clear()

            End If

        Catch ex As Exception

            MessageBox.Show(ex.Message)

        Finally

            'Enable button
            Me.cmdAddRef.Enabled = True

        End Try

    End Sub

    ''' <summary>
    ''' Closing discards mufcTemp, but a sim path or viewer colour already picked stays in
    ''' gAppSettings in memory.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

        Try

            Me.Close()

        Catch ex As Exception

            MessageBox.Show(ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Opens a font dialog preset from the sample label and, on OK, stores the chosen font and
    ''' colour both in the label and in the style of the line type selected in lstFonts. If nothing
    ''' is selected, no Case matches and only the label changes.
    ''' </summary>
    Private Sub cmdFontEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFontEdit.Click

        Try

            'Disable button
            Me.cmdFontEdit.Enabled = False

            'Launch font dialog widget
            Dim _fd As FontDialog

            Try

                _fd = New FontDialog

                'Configure widget
                _fd.Font = Me.lblFontSample.Font
                _fd.Color = Me.lblFontSample.ForeColor
                ' ShowColor is on, so the dialog returns a colour as well as a font, and both are
                ' copied below.
                _fd.AllowSimulations = True
                _fd.AllowScriptChange = False
                _fd.AllowVectorFonts = False
                _fd.AllowVerticalFonts = False
                _fd.FontMustExist = True
                _fd.ShowApply = False
                _fd.ShowColor = True
                _fd.ShowEffects = True
                _fd.ShowHelp = False

                If _fd.ShowDialog() = DialogResult.OK Then

                    Me.lblFontSample.Font = _fd.Font
                    Me.lblFontSample.ForeColor = _fd.Color

                    'Load appropriate object
                    Select Case lstFonts.SelectedItem

                        ' These cases must match the names added to lstFonts in
                        ' PopulateClassToForm and the cases in lstFonts_SelectedIndexChanged; a
                        ' new line type needs all three places.
                        Case LineType.SectionHeader.ToString() 'SectionHead
                            mufcTemp.SectionHeader.BaseFont = Me.lblFontSample.Font
                            mufcTemp.SectionHeader.BaseColor = Me.lblFontSample.ForeColor

                        Case LineType.Standard.ToString() 'Standard
                            mufcTemp.Standard.BaseFont = Me.lblFontSample.Font
                            mufcTemp.Standard.BaseColor = Me.lblFontSample.ForeColor

                        Case LineType.Status.ToString() 'Status
                            mufcTemp.Status.BaseFont = Me.lblFontSample.Font
                            mufcTemp.Status.BaseColor = Me.lblFontSample.ForeColor

                        Case LineType.Stoppage.ToString() 'Stoppage
                            mufcTemp.Stoppage.BaseFont = Me.lblFontSample.Font
                            mufcTemp.Stoppage.BaseColor = Me.lblFontSample.ForeColor

                        Case LineType.StrikeResult.ToString() 'Strike
                            mufcTemp.StrikeResult.BaseFont = Me.lblFontSample.Font
                            mufcTemp.StrikeResult.BaseColor = Me.lblFontSample.ForeColor

                        Case LineType.SubmissionResult.ToString() 'Submission
                            mufcTemp.SubmissionResult.BaseFont = Me.lblFontSample.Font
                            mufcTemp.SubmissionResult.BaseColor = Me.lblFontSample.ForeColor

                        Case LineType.TakeDownResult.ToString() 'Takedown
                            mufcTemp.TakeDownResult.BaseFont = Me.lblFontSample.Font
                            mufcTemp.TakeDownResult.BaseColor = Me.lblFontSample.ForeColor

                    End Select

                End If

            Catch ex As Exception

                MessageBox.Show(ex.Message)

            End Try

        Finally

            'Enable button
            Me.cmdFontEdit.Enabled = True

        End Try

    End Sub

    ''' <summary>
    ''' Finishes the copy, then saves it before publishing it. If Save throws, gUFCOptions is not
    ''' replaced, the message is shown and the form stays open.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        Try

            'Populate data to class
            If Me.mufcTemp.CalculateInjuries Then
                'Only if they are turned on
                Me.PopulateInjuryInfoToClass()
            End If
            ' Convert.ToInt32 on a Decimal rounds halves to even, so 2.5 becomes 2 and 3.5 becomes
            ' 4 if the control allows decimals.
            Me.mufcTemp.RoundLength = Convert.ToInt32(Me.nudRndLength.Value)
            ' Replacements cannot stay on with nothing to replace, even if the box is still
            ' checked.
            If Me.mufcTemp.RefReplacement.Replace.Count = 0 Then
                'No replacement values
                Me.mufcTemp.RefReplacement.UseReplacements = False
            End If

            'Persist to disk
            Me.mufcTemp.Save()

            'Save to global settings
            gUFCOptions = Me.mufcTemp

            'Save other parameters
            gAppSettings.SimRootPath = txtSimRootPath.Text
            ' Also writes to disk the sim path and viewer colour set earlier by their pickers.
            gAppSettings.Save()

            'Close form
            Me.Close()

        Catch ex As Exception

            MessageBox.Show(ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Removes the one selected name, rebinding the list as in cmdAddRef_Click. Nothing happens
    ''' unless exactly one item is selected.
    ''' </summary>
    Private Sub cmdRemoveRef_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRemoveRef.Click

        Try

            'Disable button
            Me.cmdRemoveRef.Enabled = False

            'Any value selected
            If Me.lstRefs.SelectedItems.Count = 1 Then

                Dim _removeval As String = Convert.ToString(Me.lstRefs.SelectedItem).Trim()

                If _removeval.Length > 0 Then

                    'Remove replacement from list
                    Me.lstRefs.DataSource = Nothing
                    Me.lstRefs.Refresh()
                    mufcTemp.RefReplacement.Replace.Remove(_removeval)
                    mufcTemp.RefReplacement.Replace.Sort()
                    Me.lstRefs.DataSource = mufcTemp.RefReplacement.Replace
                    Me.lstRefs.Refresh()

                    'If last one then turn off setting
                    If mufcTemp.RefReplacement.Replace.Count = 0 Then
                        ' Unchecking goes through chkRefReplacement_CheckedChanged, which turns
                        ' UseReplacements off, and through the data binding, which disables gbRef.
                        Me.chkRefReplacement.Checked = False
                    End If

                End If

            End If

        Catch ex As Exception

            MessageBox.Show(ex.Message)

        Finally

            'Enable button
            Me.cmdRemoveRef.Enabled = True

        End Try

    End Sub

    ''' <summary>
    ''' Lets the user pick the sim root folder, starting from the current setting. The choice goes
    ''' straight into gAppSettings, and on failure both the setting and the text box become empty
    ''' rather than going back to the old path.
    ''' </summary>
    Private Sub cmdSimDataPath_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSimDataPath.Click

        'Launch folder browser
        Me.fbPath.Description = "NHB Sim root directory."
        Me.fbPath.ShowNewFolderButton = False
        Me.fbPath.RootFolder = Environment.SpecialFolder.MyComputer
        Me.fbPath.SelectedPath = gAppSettings.SimRootPath

        If Me.fbPath.ShowDialog() = DialogResult.OK Then

            Me.txtSimRootPath.Text = Me.fbPath.SelectedPath
            gAppSettings.SimRootPath = Me.fbPath.SelectedPath

            'validate
            Dim _b As Boolean = False
            ' DataDirPath and FighterDirPath are read after SimRootPath is assigned, so the check
            ' uses whatever they return for the newly chosen root.
            If System.IO.Directory.Exists(gAppSettings.DataDirPath) AndAlso _
            System.IO.Directory.Exists(gAppSettings.FighterDirPath) Then
                _b = True
            End If

            If Not _b Then
                MessageBox.Show("Invalid NHB Sim root path.")

                gAppSettings.SimRootPath = ""
                Me.txtSimRootPath.Text = ""
            End If

        End If

    End Sub

    ''' <summary>
    ''' Shows the selected line type's name in the sample label, drawn in that type's stored font
    ''' and colour, so the font dialog opens from the current style.
    ''' </summary>
    Private Sub lstFonts_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstFonts.SelectedIndexChanged

        Me.lblFontSample.Text = Convert.ToString(Me.lstFonts.SelectedItem)

        'Load appropriate object
        Select Case lstFonts.SelectedItem

            Case LineType.SectionHeader.ToString() 'SectionHead
                Me.lblFontSample.Font = Me.mufcTemp.SectionHeader.BaseFont
                Me.lblFontSample.ForeColor = Me.mufcTemp.SectionHeader.BaseColor

            Case LineType.Standard.ToString() 'Standard
                Me.lblFontSample.Font = Me.mufcTemp.Standard.BaseFont
                Me.lblFontSample.ForeColor = Me.mufcTemp.Standard.BaseColor

            Case LineType.Status.ToString() 'Status
                Me.lblFontSample.Font = Me.mufcTemp.Status.BaseFont
                Me.lblFontSample.ForeColor = Me.mufcTemp.Status.BaseColor

            Case LineType.Stoppage.ToString() 'Stoppage
                Me.lblFontSample.Font = Me.mufcTemp.Stoppage.BaseFont
                Me.lblFontSample.ForeColor = Me.mufcTemp.Stoppage.BaseColor

            Case LineType.StrikeResult.ToString() 'Strike
                Me.lblFontSample.Font = Me.mufcTemp.StrikeResult.BaseFont
                Me.lblFontSample.ForeColor = Me.mufcTemp.StrikeResult.BaseColor

            Case LineType.SubmissionResult.ToString() 'Submission
                Me.lblFontSample.Font = Me.mufcTemp.SubmissionResult.BaseFont
                Me.lblFontSample.ForeColor = Me.mufcTemp.SubmissionResult.BaseColor

            Case LineType.TakeDownResult.ToString() 'Takedown
                Me.lblFontSample.Font = Me.mufcTemp.TakeDownResult.BaseFont
                Me.lblFontSample.ForeColor = Me.mufcTemp.TakeDownResult.BaseColor

        End Select

    End Sub

#End Region

#Region " Private Operations "

    ''' <summary>
    ''' Copies the working options into the controls; it runs once from Load, and calling it again
    ''' would add every line type to lstFonts a second time. lstRefs is bound to the list object
    ''' held by mufcTemp, so adding and removing names changes the copy directly.
    ''' </summary>
    Private Sub PopulateClassToForm()

        'Load injury info
        Me.chkTimeGuesstimation.Checked = Me.mufcTemp.UseTimeGuesstimates
        ' NumericUpDown.Value throws ArgumentOutOfRangeException for values outside the control's
        ' Minimum and Maximum, so stored values must fall within those ranges.
        Me.nudRndLength.Value = Me.mufcTemp.RoundLength
        Me.chkInjuries.Checked = Me.mufcTemp.CalculateInjuries
        ' Only the first row is read; if the table is empty, the injury controls keep their
        ' designer values.
        If Me.mufcTemp.Injuries.Rows.Count > 0 Then
            Dim _dr As DataRow = Me.mufcTemp.Injuries.Rows(0)
            Me.nudInjBase.Value = Convert.ToDecimal(_dr.Item("BaseChance"))
            Me.nudInjWinner.Value = Convert.ToDecimal(_dr.Item("WinnerAdj"))
            Me.nudInjLoser.Value = Convert.ToDecimal(_dr.Item("LoserAdj"))
            Me.nudTKO.Value = Convert.ToDecimal(_dr.Item("TKOAdj"))
            Me.nudKO.Value = Convert.ToDecimal(_dr.Item("KOAdj"))
            Me.nudSub.Value = Convert.ToDecimal(_dr.Item("SubAdj"))
            Me.nudDecision.Value = Convert.ToDecimal(_dr.Item("DecAdj"))
            Me.nudInjMinor.Value = Convert.ToDecimal(_dr.Item("SevMinor"))
            Me.nudInjMod.Value = Convert.ToDecimal(_dr.Item("SevMod"))
            Me.nudInjMajor.Value = Convert.ToDecimal(_dr.Item("SevMajor"))
            _dr = Nothing
        End If

        'Load font line types
        With Me.lstFonts.Items

            .Add(LineType.SectionHeader.ToString())
            .Add(LineType.Standard.ToString())
            .Add(LineType.Status.ToString())
            .Add(LineType.Stoppage.ToString())
            .Add(LineType.StrikeResult.ToString())
            .Add(LineType.SubmissionResult.ToString())
            .Add(LineType.TakeDownResult.ToString())
        End With

        'Load ref stuff
        Me.chkRefReplacement.Checked = mufcTemp.RefReplacement.UseReplacements

        Me.lstRefs.DataSource = mufcTemp.RefReplacement.Replace

    End Sub

    ''' <summary>
    ''' Clamps the three severity shares and forces them to total 100, then stores all injury
    ''' figures as the only row of the Injuries table. It is called from cmdOK_Click only when
    ''' injuries are turned on.
    ''' </summary>
    Private Sub PopulateInjuryInfoToClass()

        'Validate severity
        If Me.nudInjMinor.Value < 1 Then
            ' Minor is kept at 1 or more, while moderate and major may be 0.
            Me.nudInjMinor.Value = 1
        ElseIf Me.nudInjMinor.Value > 100 Then
            nudInjMinor.Value = 100
        End If
        If Me.nudInjMod.Value < 0 Then
            Me.nudInjMod.Value = 0
        ElseIf Me.nudInjMod.Value > 100 Then
            nudInjMod.Value = 100
        End If
        If Me.nudInjMajor.Value < 0 Then
            nudInjMajor.Value = 0
        ElseIf Me.nudInjMajor.Value > 100 Then
            nudInjMajor.Value = 100
        End If

        'Validate proper sum
        If (Me.nudInjMinor.Value = 100) Then
            Me.nudInjMod.Value = 0
            Me.nudInjMajor.Value = 0
        Else
            ' Moderate may take at most what minor leaves. For example, minor 60 with moderate 50
            ' gives a cap of 40, so moderate becomes 40 and major 0.
            Dim _max As Integer = Convert.ToInt32(100 - Me.nudInjMinor.Value)
            If _max <= Me.nudInjMod.Value Then
                Me.nudInjMod.Value = _max
                Me.nudInjMajor.Value = 0
            Else
                ' Major takes the remainder: minor 60 with moderate 30 gives major 10.
                Me.nudInjMajor.Value = 100 - (Me.nudInjMod.Value + Me.nudInjMinor.Value)
            End If
        End If

        'Populate and serialize
        Dim _dr As DataRow = Me.mufcTemp.Injuries.NewRow()
        ' These column names must match the ones PopulateClassToForm reads.
        _dr.Item("BaseChance") = Me.nudInjBase.Value
        _dr.Item("WinnerAdj") = Me.nudInjWinner.Value
        _dr.Item("LoserAdj") = Me.nudInjLoser.Value
        _dr.Item("TKOAdj") = Me.nudTKO.Value
        _dr.Item("KOAdj") = Me.nudKO.Value
        _dr.Item("SubAdj") = Me.nudSub.Value
        _dr.Item("DecAdj") = Me.nudDecision.Value
        _dr.Item("SevMinor") = Me.nudInjMinor.Value
        _dr.Item("SevMod") = Me.nudInjMod.Value
        _dr.Item("SevMajor") = Me.nudInjMajor.Value
        If Me.mufcTemp.Injuries.Rows.Count > 0 Then
            ' Clearing before adding leaves exactly one row, the one PopulateClassToForm reads as
            ' Rows(0) next time.
            Me.mufcTemp.Injuries.Rows.Clear()
        End If
        Me.mufcTemp.Injuries.Rows.Add(_dr)

    End Sub

    ''' <summary>
    ''' Marking the event handled stops a help request on this check box from reaching the form or
    ''' its other handlers.
    ''' </summary>
    Private Sub me_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles chkTimeGuesstimation.HelpRequested
        hlpevent.Handled = True
    End Sub

    Private Sub txtAddRef_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAddRef.TextChanged
        ' Keeps Add disabled while the box holds nothing but spaces, matching the empty-text check
        ' in cmdAddRef_Click.
        Me.cmdAddRef.Enabled = (Me.txtAddRef.Text.Trim().Length > 0)
    End Sub

    ''' <summary>
    ''' Limits the choice to solid colours from the basic palette, with the custom colour area shut,
    ''' and starts from the colour now shown.
    ''' </summary>
    Private Sub cmdViewerBG_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdViewerBG.Click

        Dim _dlg As New ColorDialog
        _dlg.AllowFullOpen = False
        _dlg.AnyColor = False
        _dlg.Color = lblViewerBGDisplay.BackColor
        _dlg.FullOpen = False
        _dlg.ShowHelp = False
        _dlg.SolidColorOnly = True
        If _dlg.ShowDialog(Me) = DialogResult.OK Then
            lblViewerBGDisplay.BackColor = _dlg.Color
            ' The colour is written to the settings as soon as it is picked, so Cancel does not
            ' undo it. Its HTML name or #RRGGBB value is stored, and the load turns that back into
            ' a colour with ColorTranslator.FromHtml.
            gAppSettings.ViewerBackColor = ColorTranslator.ToHtml(_dlg.Color)
        End If

    End Sub

#End Region

End Class
