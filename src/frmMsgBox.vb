''' <summary>
''' Shows a report in a fixed-width font, read-only, so its padded columns line up.
''' </summary>
Public Class frmMsgBox
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Comment placeholder
    ''' </summary>
    Friend WithEvents txtMessage As New TextBox
    Friend WithEvents cmdOK As New Button

    Public Sub New(ByVal Text As String, ByVal Title As String)
        MyBase.New()
        txtMessage.Multiline = True
        txtMessage.ReadOnly = True
        txtMessage.ScrollBars = ScrollBars.Both
        txtMessage.WordWrap = False
        txtMessage.Font = New Font(FontFamily.GenericMonospace, 9.0!)
        ' Each Environment.NewLine becomes gcLF, then each gcLF becomes Environment.NewLine, so
        ' both kinds of break end up as one break each in the box, with none doubled.
        txtMessage.Text = Text.Replace(Environment.NewLine, gcLF).Replace(gcLF, Environment.NewLine)
        txtMessage.SetBounds(8, 8, 520, 330)
        cmdOK.Text = "OK"
        cmdOK.DialogResult = DialogResult.OK
        cmdOK.SetBounds(453, 346, 75, 23)
        Me.Controls.AddRange(New Control() {txtMessage, cmdOK})
        Me.AcceptButton = cmdOK
        ' Focus starts on OK rather than on the text, so pressing Enter closes the report at once.
        Me.ActiveControl = cmdOK
        Me.ClientSize = New Size(536, 377)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = Title
    End Sub
End Class
