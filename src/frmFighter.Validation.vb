' Builds newline-separated error messages for the fighter form, one line per failed check, for
' creating a fighter and for paying for training.
Option Explicit On 

Partial Public Class frmFighter
    Inherits System.Windows.Forms.Form

    Public Enum FormMode
        Creating
        Training
        Viewing
    End Enum

    ''' <summary>
    ''' Each blank name field adds its own line, so both can be reported together.
    ''' </summary>
    Private Function ValidForCreate() As String

        Dim Msgs As New System.Text.StringBuilder

        If txtFName.Text.Length = 0 Then
            Msgs.Append("First name cannot be blank." & Environment.NewLine)
        End If

        If txtLName.Text.Length = 0 Then
            Msgs.Append("Last name cannot be blank." & Environment.NewLine)
        End If

        Return Msgs.ToString()

    End Function



    Private Function ValidateTraining() As String

        Dim Msgs As New System.Text.StringBuilder
        Dim Cost As Integer

        ' Commas are stripped so a formatted total such as "1,250" parses as 1250.
        Cost = Convert.ToInt32(txtTotalCost.Text.Replace(",", ""))

        If Cost > Convert.ToInt32(txtCash.Text) Then
            Msgs.Append("Cost of training exceeds available funds." & Environment.NewLine)
        End If

        Return Msgs.ToString()

    End Function

End Class
