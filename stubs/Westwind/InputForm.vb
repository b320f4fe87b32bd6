' Stand-in for the Westwind input dialog, which no package registry serves: a prompt, a text box
' holding the default, OK and Cancel. Built into the program from here.
Namespace Global.Westwind.Windows.Dialogs

    Public Class InputForm
        Inherits System.Windows.Forms.Form

        Private lblPrompt As New Label
        Private txtInput As New TextBox
        Private cmdOK As New Button
        Private cmdCancel As New Button

        Private Sub New(ByVal Prompt As String, ByVal Title As String, ByVal DefaultText As String)
            MyBase.New()
            lblPrompt.Text = Prompt
            lblPrompt.SetBounds(8, 8, 376, 20)
            txtInput.Text = DefaultText
            txtInput.SetBounds(8, 32, 376, 20)
            cmdOK.Text = "OK"
            cmdOK.DialogResult = DialogResult.OK
            cmdOK.SetBounds(228, 64, 75, 23)
            cmdCancel.Text = "Cancel"
            cmdCancel.DialogResult = DialogResult.Cancel
            cmdCancel.SetBounds(309, 64, 75, 23)
            Me.Controls.AddRange(New Control() {lblPrompt, txtInput, cmdOK, cmdCancel})
            Me.AcceptButton = cmdOK
            Me.CancelButton = cmdCancel
            Me.ClientSize = New Size(392, 95)
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.StartPosition = FormStartPosition.CenterParent
            Me.Text = Title
        End Sub

        ''' <summary>
        ''' Returns the text entered, or Nothing when the dialog is cancelled.
        ''' </summary>
        Public Shared Function InputBox(ByVal Prompt As String, ByVal Title As String, ByVal DefaultText As String) As String
            Using frm As New InputForm(Prompt, Title, DefaultText)
                If frm.ShowDialog() = DialogResult.OK Then Return frm.txtInput.Text
            End Using
            Return Nothing
        End Function
    End Class

End Namespace
