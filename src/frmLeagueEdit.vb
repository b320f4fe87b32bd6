' Dialog that collects the settings for a new league, checks them, packs them into a
' NewLeagueSpecs and hands it to a CreateNewLeague run on a background thread. The thread's
' progress, error and completion events are relayed to a progress window shown over the dialog.
' The tier ceilings in mintStatTier are shared by validation, the spec and the tier help text, and
' CalculateTiers must refresh them whenever the stat floor or cap changes. In Edit mode the name
' box is locked and OK does nothing.
Option Compare Text
Option Strict On
Option Explicit On 

Imports Microsoft.VisualBasic.Strings

Partial Public Class frmLeagueEdit

    ''' <summary>
    ''' The mode is stored after InitializeComponent, but the form only reads it in Load. That is
    ''' why the title, the OK caption and the name box's enabled state reflect the value passed
    ''' here.
    ''' </summary>
    Public Sub New(ByVal FT As FormType)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        mFT = FT
    End Sub

    ''' <summary>
    ''' Decides the window title, the OK caption, whether the name can be typed and whether OK
    ''' builds a league.
    ''' </summary>
    Private mFT As FormType = FormType.Create

    'Public enum to expose two modes for the form
    Public Enum FormType
        Create
        Edit
    End Enum
    ''' <summary>
    ''' Declared WithEvents, so the Complete, ExceptionCaught and Progress handlers below are
    ''' attached to whatever creator CreateLeague assigns here.
    ''' </summary>
    Private WithEvents clCreator As CreateNewLeague
    ''' <summary>
    ''' Index 0 is the rookie ceiling, index 1 the veteran ceiling and index 2 the stats cap (elite
    ''' ceiling). All three are written only by CalculateTiers.
    ''' </summary>
    Private mintStatTier() As Integer = New Integer() {0, 0, 0}
    Private tCreationThread As Threading.Thread
    Private frmNewProgress As New frmProgress

    Private Sub frmLeagueEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' These bindings keep the robo can options and the random cap box enabled only while their
        ' checkboxes are ticked.
        gbRoboCan.DataBindings.Add("Enabled", Me.chkCreateFighters, "Checked")
        txtRandomCaps.DataBindings.Add("Enabled", Me.chkRandomCaps, "Checked")
        Me.Text = Me.mFT.ToString & " League"
        Me.cmdOK.Text = Me.mFT.ToString
        ' Runs before any OK click or tier help request, so mintStatTier is never read while still
        ' all zero.
        CalculateTiers()
        Me.txtName.Enabled = (Me.mFT = FormType.Create)
    End Sub
    Private Sub chkAutoTrain_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles chkAutoTrain.HelpRequested
        Dim sMsg As New System.Text.StringBuilder
        sMsg.Append("Create robo cans with or without Auto Train turned on.")
        sMsg.Append(gcLF)
        sMsg.Append("Auto train can be used to automatically train robo cans so")
        sMsg.Append(gcLF)
        sMsg.Append("they improve as player controlled fighters do and thereby")
        sMsg.Append(gcLF)
        sMsg.Append("continue to be a challenge.")
        DisplayHelp(sMsg.ToString)
    End Sub
    Private Sub chkRandomizeNames_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles chkRandomNames.HelpRequested
        Dim sMsg As New System.Text.StringBuilder
        sMsg.Append("Create robo cans with random names instead of using the existing")
        sMsg.Append(gcLF)
        sMsg.Append("fighter names.  Currently, the only name list in use is excerpted from the")
        sMsg.Append(gcLF)
        sMsg.Append("1990 U.S. census.  If anyone would like to contribute other name lists")
        sMsg.Append(gcLF)
        sMsg.Append("please email and I'll see about including them and expanding this feature.")
        DisplayHelp(sMsg.ToString)
    End Sub
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Checks run in order, and the first failure shows an error and returns with the dialog still
    ''' open. In Edit mode nothing happens at all.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If Me.mFT = FormType.Create Then
            If Me.txtName.Text.Trim.Length < 1 Then
                System.Windows.Forms.MessageBox.Show("Name for new league must be supplied.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.txtName.Focus()
                Exit Sub
            ElseIf Me.txtName.Text.Trim.ToLower.Equals("default") Then
                System.Windows.Forms.MessageBox.Show("New league name cannot be 'default'.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.txtName.Focus()
                Exit Sub
            ElseIf System.IO.Directory.Exists(gAppSettings.LeaguesDirPath & Me.txtName.Text.Trim & ".league") Then
                System.Windows.Forms.MessageBox.Show("A league with this name already exists.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.txtName.Focus()
                Exit Sub
            ElseIf Me.mintStatTier(2) < 100 OrElse Me.mintStatTier(2) > 175 Then
                System.Windows.Forms.MessageBox.Show("Stat Cap must be between 100 and 175.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            If Me.chkCreateFighters.Checked Then
                ' The three tier percentages must add up to exactly 100, for example 50 + 30 + 20.
                Dim intTest As Integer = 0
                intTest += Convert.ToInt32(Me.txtTier1.Text)
                intTest += Convert.ToInt32(Me.txtTier2.Text)
                intTest += Convert.ToInt32(Me.txtTier3.Text)
                If intTest <> 100 Then
                    System.Windows.Forms.MessageBox.Show("Robocan tier distribution must equal 100.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                Else
                    Dim intMaxRand As Integer
                    ' The random cap may not exceed the spread between the floor and the cap. With
                    ' a cap of 150 and a floor of 50, any value from 0 to 100 passes.
                    intMaxRand = mintStatTier(2) - Convert.ToInt32(Me.txtStatMin.Text)
                    If Convert.ToInt32(Me.txtRandomCaps.Text) > intMaxRand Then
                        System.Windows.Forms.MessageBox.Show("Randomize Cap value must be between 0 and " & intMaxRand.ToString & ".", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                End If
            End If

            Dim nls As New NewLeagueSpecs
            With nls
                .Name = Me.txtName.Text
                .Description = Me.txtDescription.Text
                .StatsCap = Convert.ToInt32(Me.txtStatsCap.Text)
                .RoboCans = Me.chkCreateFighters.Checked
                .Tier1Cieling = Me.mintStatTier(0)
                .Tier2Cieling = Me.mintStatTier(1)
                .Tier3Cieling = Me.mintStatTier(2)
                .StatFloor = Convert.ToInt32(Me.txtStatMin.Text)
                .StarPoints.LossDecision = Convert.ToDouble(Me.nudLossDecision.Value)
                .StarPoints.LossKO = Convert.ToDouble(Me.nudLossKO.Value)
                .StarPoints.LossSub = Convert.ToDouble(Me.nudLossSubmission.Value)
                .StarPoints.LossTKO = Convert.ToDouble(Me.nudLossTKO.Value)
                .StarPoints.LossToLower = Convert.ToDouble(Me.nudLossToLower.Value)
                .StarPoints.WinDecision = Convert.ToDouble(Me.nudWinDec.Value)
                .StarPoints.WinKO = Convert.ToDouble(Me.nudWinKO.Value)
                .StarPoints.WinOverHigher = Convert.ToDouble(Me.nudWinHigherRank.Value)
                .StarPoints.WinSub = Convert.ToDouble(Me.nudWinSub.Value)
                .StarPoints.WinTKO = Convert.ToDouble(Me.nudWinTKO.Value)
                .StarPoints.EquivalentSkillRankSpan = Convert.ToInt32(Me.txtEquivSkill.Text)
                .Financial.BeltBonus = Convert.ToInt32(Me.txtBeltBonus.Text)
                .Financial.LossPenalty = Convert.ToInt32(Me.txtLossPenalty.Text)
                .Financial.RecordBonus = Convert.ToInt32(Me.txtRecordBonus.Text)
                .Financial.StartPurse = Convert.ToInt32(Me.txtStartingPurse.Text)
                .Financial.WinBonus = Convert.ToInt32(Me.txtWinBonus.Text)
                ' Auto-train, random cap, random name and tier share values are copied only when
                ' robo cans are created. Otherwise they are left unset here.
                If .RoboCans Then
                    .AutoTrainDefault = Me.chkAutoTrain.Checked
                    .RandomCaps = Me.chkRandomCaps.Checked
                    .RandomCapValue = Convert.ToInt32(Me.txtRandomCaps.Text)
                    .RandomNames = Me.chkRandomNames.Checked
                    .Tier1Distribution = Convert.ToInt32(Me.txtTier1.Text)
                    .Tier2Distribution = Convert.ToInt32(Me.txtTier2.Text)
                    .Tier3Distribution = Convert.ToInt32(Me.txtTier3.Text)
                End If
            End With

            ' The spec is handed off to the background creator. The dialog stays open to receive
            ' its events.
            CreateLeague(nls)
        End If
    End Sub
    ''' <summary>
    ''' Letters, digits, spaces and control keys such as backspace pass through. Any other key is
    ''' swallowed by setting Handled.
    ''' </summary>
    Private Sub txtName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtName.KeyPress
        If Not Char.IsLetter(e.KeyChar) AndAlso _
           Not Char.IsNumber(e.KeyChar) Then
            If Not e.KeyChar.Equals(Convert.ToChar(" ")) AndAlso _
               Not Char.IsControl(e.KeyChar) Then
                e.Handled = True
            End If
        End If
    End Sub
    Private Sub txtRandomCaps_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRandomCaps.KeyPress
        If Not Char.IsNumber(e.KeyChar) AndAlso _
           Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' An emptied box is reset to "1", so later Convert.ToInt32 calls never see an empty string.
    ''' The reset raises TextChanged again, but the length is then 1, so it stops there.
    ''' </summary>
    Private Sub txtRandomCaps_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRandomCaps.TextChanged
        Dim txtBox As TextBox = DirectCast(sender, TextBox)
        If txtBox.Text.Length = 0 Then
            txtBox.Text = "1"
        End If
    End Sub
    Private Sub me_RandomCap_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles txtRandomCaps.HelpRequested, chkRandomCaps.HelpRequested
        Dim sMsg As New System.Text.StringBuilder
        sMsg.Append("Random stat caps will limit a robo cans progression by training.")
        sMsg.Append(gcLF)
        sMsg.Append("Some will be able to rise to the level of elite while others will always")
        sMsg.Append(gcLF)
        sMsg.Append("be marginal fighters at best.")
        sMsg.Append(gcLF)
        sMsg.Append(gcLF)
        sMsg.Append("If Random Stat Caps are not used then all fighters, player controlled")
        sMsg.Append(gcLF)
        sMsg.Append("and robo cans will be governed by the same Stats Cap value.")
        DisplayHelp(sMsg.ToString)
    End Sub
    ''' <summary>
    ''' Only digits and control keys reach these boxes, which keeps their text parseable by
    ''' Convert.ToInt32.
    ''' </summary>
    Private Sub me_NumericTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEquivSkill.KeyPress, txtBeltBonus.KeyPress, txtLossPenalty.KeyPress, txtRecordBonus.KeyPress, txtStartingPurse.KeyPress, txtWinBonus.KeyPress, txtStatMin.KeyPress, txtStatsCap.KeyPress
        If Not Char.IsNumber(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' The tier ceilings depend on both the floor and the cap, so leaving either box recomputes
    ''' them.
    ''' </summary>
    Private Sub me_Stats_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtStatMin.LostFocus, txtStatsCap.LostFocus
        CalculateTiers()
    End Sub
    ''' <summary>
    ''' The same empty-to-"1" reset applies to every numeric setting box, so all of them always hold
    ''' a number.
    ''' </summary>
    Private Sub me_NumericTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStatsCap.TextChanged, txtStatMin.TextChanged, txtEquivSkill.TextChanged, txtBeltBonus.TextChanged, txtLossPenalty.TextChanged, txtRecordBonus.TextChanged, txtStartingPurse.TextChanged, txtWinBonus.TextChanged
        Dim txtBox As TextBox = DirectCast(sender, TextBox)
        If txtBox.Text.Length = 0 Then
            txtBox.Text = "1"
        End If
    End Sub
    Private Sub me_StatsCap_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles txtStatsCap.HelpRequested, lblStatsCap.HelpRequested
        Dim sMsg As New System.Text.StringBuilder
        sMsg.Append("Maximum limit of the sum of all stats.")
        DisplayHelp(sMsg.ToString)
    End Sub
    ''' <summary>
    ''' Each tier starts one above the previous ceiling. With a floor of 50 and a cap of 150, the
    ''' text reads Rookie 50 - 83, Veteran 84 - 116, Elite 117 - 150.
    ''' </summary>
    Private Sub me_Tier_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles lblTierPercentage.HelpRequested, txtTier1.HelpRequested, lblTier1.HelpRequested, txtTier2.HelpRequested, txtTier3.HelpRequested, lblTier2.HelpRequested, lblTier3.HelpRequested
        Dim strMsg As New System.Text.StringBuilder
        strMsg.Append("Determines the % of robo cans created within each tier of stats.")
        strMsg.Append(gcLF)
        strMsg.Append("Tier 1: Rookie " & Me.txtStatMin.Text & " - ")
        strMsg.Append(Me.mintStatTier(0).ToString)
        strMsg.Append(gcLF)
        strMsg.Append("Tier 2: Veteran ")
        strMsg.Append((Me.mintStatTier(0) + 1).ToString)
        strMsg.Append(" - ")
        strMsg.Append(Me.mintStatTier(1).ToString)
        strMsg.Append(gcLF)
        strMsg.Append("Tier 3: Elite ")
        strMsg.Append((Me.mintStatTier(1) + 1).ToString)
        strMsg.Append(" - ")
        strMsg.Append(Me.mintStatTier(2).ToString)
        strMsg.Append(gcLF)
        DisplayHelp(strMsg.ToString)
    End Sub
    Private Sub me_txtTier_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTier1.KeyPress, txtTier2.KeyPress, txtTier3.KeyPress
        If Not Char.IsNumber(e.KeyChar) AndAlso _
           Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    Private Sub me_txtTier_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTier1.TextChanged, txtTier2.TextChanged, txtTier3.TextChanged
        Dim txtBox As TextBox = DirectCast(sender, TextBox)
        If txtBox.Text.Length = 0 Then
            txtBox.Text = "1"
        End If
    End Sub
    ''' <summary>
    ''' The range from floor to cap is cut into three steps of equal size, and the top tier ends
    ''' exactly at the cap. With a floor of 50 and a cap of 150, the step is 33 and the ceilings are
    ''' 83, 116 and 150.
    ''' </summary>
    Private Sub CalculateTiers()
        Dim intMin, intMax As Integer
        intMin = Convert.ToInt32(Me.txtStatMin.Text)
        intMax = Convert.ToInt32(Me.txtStatsCap.Text)
        ' The division yields a Double, and Convert.ToInt32 rounds it to the nearest integer, with
        ' ties going to the even one. For example, 100 / 3 gives 33.
        Dim intTick As Integer = Convert.ToInt32((intMax - intMin) / 3)
        intMin += intTick
        Me.mintStatTier(0) = intMin
        intMin += intTick
        Me.mintStatTier(1) = intMin
        Me.mintStatTier(2) = intMax
    End Sub
    ''' <summary>
    ''' The league is built on its own thread; its events report to the progress window shown over
    ''' this dialog.
    ''' </summary>
    Private Sub CreateLeague(ByVal nls As NewLeagueSpecs)
        clCreator = New CreateNewLeague(nls)
        tCreationThread = New Threading.Thread(AddressOf clCreator.CreateLeague)
        ' As a background thread it will not keep the process running once the application's
        ' foreground threads end.
        tCreationThread.IsBackground = True
        ' The progress window is shown with this dialog as its owner before the thread starts, so
        ' no progress report arrives before it exists.
        Me.frmNewProgress.Show(Me)
        tCreationThread.Start()
    End Sub
    Private Sub DisplayHelp(ByVal Msg As String)
        System.Windows.Forms.MessageBox.Show(Msg, "Topic Help", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
    ''' <summary>
    ''' Complete fires on the creation thread, so the handler re-posts itself to the UI thread
    ''' through Invoke before touching controls.
    ''' </summary>
    Private Sub CreationComplete() Handles clCreator.Complete
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf CreationComplete))
            Exit Sub
        End If
        Me.frmNewProgress.EnableClose()
        ' After success, OK is disabled and Cancel becomes Close, so the same settings cannot
        ' start a second league.
        Me.cmdCancel.Text = "&Close"
        Me.cmdOK.Enabled = False
    End Sub
    ''' <summary>
    ''' The progress window gets an error banner with a value of 0, then the exception message with
    ''' a value of -1. The window is then made closable.
    ''' </summary>
    Private Sub CaughtException(ByVal ex As System.Exception) Handles clCreator.ExceptionCaught
        Me.frmNewProgress.UpdateProgress("ERROR Encountered. League Creation Terminated" & gcLF, 0)
        Me.frmNewProgress.UpdateProgress("ERR: " & ex.Message, -1)
        Me.frmNewProgress.EnableClose()
    End Sub
    ''' <summary>
    ''' Each progress event from the creator is forwarded unchanged to the progress window.
    ''' </summary>
    Private Sub ProgressReport(ByVal Message As String, ByVal Progress As Integer) Handles clCreator.Progress
        Me.frmNewProgress.UpdateProgress(Message, Progress)
    End Sub
End Class
