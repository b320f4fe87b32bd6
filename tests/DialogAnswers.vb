Imports System.Collections.Generic
Imports System.Reflection

''' <summary>
''' Answers the modal windows that the code under test opens, one answer each in the order given;
''' a window beyond the answers is closed. The texts of the message boxes are kept.
''' </summary>
Friend Class DialogAnswers
    Implements IDisposable

    Private ReadOnly mqAnswers As New Queue(Of Action(Of Form))
    Private ReadOnly mhsSeen As New HashSet(Of Form)
    Private WithEvents mtmrPoll As New Timer
    Public ReadOnly Messages As New List(Of String)

    Public Sub New(ByVal ParamArray Answers() As Action(Of Form))
        For Each a As Action(Of Form) In Answers
            mqAnswers.Enqueue(a)
        Next
        For Each f As Form In Application.OpenForms
            mhsSeen.Add(f)
        Next
        mtmrPoll.Interval = 50
        mtmrPoll.Start()
    End Sub

    Public Shared Function Press(ByVal Button As String) As Action(Of Form)
        Return Sub(f As Form)
                   For Each c As Control In f.Controls
                       If TypeOf c Is Button AndAlso c.Text.Replace("&", "") = Button Then
                           CType(c, Button).PerformClick()
                           Exit Sub
                       End If
                   Next
                   f.Close()
               End Sub
    End Function

    ''' <summary>Types the text into the dialog's text box and presses OK.</summary>
    Public Shared Function Enter(ByVal Text As String) As Action(Of Form)
        Return Sub(f As Form)
                   For Each c As Control In f.Controls
                       If TypeOf c Is TextBox Then c.Text = Text
                   Next
                   Press("OK")(f)
               End Sub
    End Function

    Private Sub mtmrPoll_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles mtmrPoll.Tick
        For Each f As Form In New ArrayList(Application.OpenForms)
            If f.Modal AndAlso f.Visible AndAlso Not mhsSeen.Contains(f) Then
                mhsSeen.Add(f)
                Dim fi As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                If fi IsNot Nothing Then Messages.Add(CStr(fi.GetValue(f)))
                If mqAnswers.Count > 0 Then mqAnswers.Dequeue()(f) Else f.Close()
                Exit Sub
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mtmrPoll.Dispose()
    End Sub
End Class

Friend Module PrivateAccess
    ''' <summary>Calls a private member of the program's own classes.</summary>
    Public Function CallPrivate(ByVal Target As Object, ByVal Name As String, ByVal ParamArray Args() As Object) As Object
        Return Target.GetType().GetMethod(Name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Target, Args)
    End Function
End Module
