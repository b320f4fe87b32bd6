''' <summary>
''' Shows the messages and progress of work that runs on another thread. UpdateProgress and
''' EnableClose are called from that thread and pass themselves on to the window's own thread.
''' </summary>
Public Class frmProgress
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtLog As New TextBox
    Friend WithEvents pbProgress As New ProgressBar
    Friend WithEvents cmdClose As New Button

    Private Delegate Sub ProgressCallback(ByVal Message As String, ByVal Progress As Integer)
    Private Delegate Sub CloseCallback()

    Public Sub New()
        MyBase.New()
        txtLog.Multiline = True
        txtLog.ReadOnly = True
        txtLog.ScrollBars = ScrollBars.Vertical
        txtLog.SetBounds(8, 8, 376, 200)
        pbProgress.SetBounds(8, 216, 376, 20)
        cmdClose.Text = "&Close"
        cmdClose.Enabled = False
        cmdClose.SetBounds(309, 244, 75, 23)
        Me.Controls.AddRange(New Control() {txtLog, pbProgress, cmdClose})
        Me.ClientSize = New Size(392, 275)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.ControlBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Progress"
    End Sub

    ''' <summary>
    ''' A non-empty message is added to the log; Progress sets the bar from 0 to 100, and -1
    ''' leaves it as it is.
    ''' </summary>
    Public Sub UpdateProgress(ByVal Message As String, ByVal Progress As Integer)
        If Me.InvokeRequired Then
            Me.Invoke(New ProgressCallback(AddressOf UpdateProgress), New Object() {Message, Progress})
            Exit Sub
        End If
        If Message.Length > 0 Then txtLog.AppendText(Message & Environment.NewLine)
        If Progress > -1 Then pbProgress.Value = Math.Min(Progress, 100)
    End Sub

    Public Sub EnableClose()
        If Me.InvokeRequired Then
            Me.Invoke(New CloseCallback(AddressOf EnableClose))
            Exit Sub
        End If
        cmdClose.Enabled = True
    End Sub

    ''' <summary>
    ''' The window is hidden, not closed, so its owner can show it again for the next run.
    ''' </summary>
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Hide()
    End Sub
End Class
