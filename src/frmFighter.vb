' Declares the controls and state of a form whose fields include labels, name text boxes,
' random-name buttons, numeric inputs for age, height and weight, and a tab control. With Option
' Compare Text, string comparisons here ignore case. The constructor stores the league info and
' then builds the controls. Dispose releases the component container before the base form cleans
' up.
Option Compare Text
Option Explicit On 
Option Strict On

Partial Class frmFighter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets methods with Handles clauses receive events from each of these controls.
    ''' </summary>
    Friend WithEvents lblStrength As System.Windows.Forms.Label
    Friend WithEvents lblEfficiency As System.Windows.Forms.Label
    Friend WithEvents lblConditioning As System.Windows.Forms.Label
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents nudAge As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudWt As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudHt As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmdRandomLName As System.Windows.Forms.Button
    Friend WithEvents cmdRandomFName As System.Windows.Forms.Button
    Friend WithEvents txtLName As System.Windows.Forms.TextBox
    Friend WithEvents txtNickName As System.Windows.Forms.TextBox
    Friend WithEvents txtFName As System.Windows.Forms.TextBox
    Friend WithEvents lblAggressiveness As System.Windows.Forms.Label
    Friend WithEvents lblTeam As System.Windows.Forms.Label
    Friend WithEvents lblAge As System.Windows.Forms.Label
    Friend WithEvents lblHt As System.Windows.Forms.Label
    Friend WithEvents lblPunching As System.Windows.Forms.Label
    Friend WithEvents lblWt As System.Windows.Forms.Label
    Friend WithEvents lblKicking As System.Windows.Forms.Label
    Friend WithEvents lblClinching As System.Windows.Forms.Label
    Friend WithEvents lbl9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblLName As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents lblNickName As System.Windows.Forms.Label
    Friend WithEvents lblFName As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents lblSpeed As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private mLI As Globals.LeagueInfo
    ''' <summary>
    ''' VB runs these field initializers right after MyBase.New, so these flags and the 1 already
    ''' hold their values before mLI is set and InitializeComponent runs.
    ''' </summary>
    Private bPauseCalc As Boolean = True
    Public mFormMode As FormMode
    Public mifdLoad As Globals.IntegratedFighterData
    Private bLoading As Boolean = False
    Private mdblDiscount As Double = 1

    ''' <summary>
    ''' League info is stored before InitializeComponent because WithEvents handlers can run while
    ''' the designer code sets control values. Any such handler reading mLI would otherwise find it
    ''' Nothing, so keep this assignment first.
    ''' </summary>
    Public Sub New(ByVal LI As Globals.LeagueInfo)
        MyBase.New()
        mLI = LI
        InitializeComponent()
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is False when called from the finalizer, and managed objects must not be
        ' touched then.
        If disposing Then
            ' components stays Nothing unless something created the container, so the check avoids
            ' a null call.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call runs whether disposing is True or False, releasing the form's own
        ' resources.
        MyBase.Dispose(disposing)
    End Sub

End Class
