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

    Private Shared Function Find(ByVal Parent As Control, ByVal Match As Func(Of Control, Boolean)) As Control
        For Each c As Control In Parent.Controls
            If Match(c) Then Return c
            Dim cFound As Control = Find(c, Match)
            If cFound IsNot Nothing Then Return cFound
        Next
        Return Nothing
    End Function

    Public Shared Function Press(ByVal Button As String) As Action(Of Form)
        Return Sub(f As Form)
                   Dim c As Control = Find(f, Function(x) TypeOf x Is Button AndAlso x.Text.Replace("&", "") = Button)
                   If c Is Nothing Then f.Close() Else CType(c, Button).PerformClick()
               End Sub
    End Function

    ''' <summary>Types the text into the dialog's first text box (or editable combo box) and presses the button.</summary>
    Public Shared Function Enter(ByVal Text As String, Optional ByVal Button As String = "OK") As Action(Of Form)
        Return Sub(f As Form)
                   Find(f, Function(x) TypeOf x Is TextBox OrElse (TypeOf x Is ComboBox AndAlso CType(x, ComboBox).DropDownStyle <> ComboBoxStyle.DropDownList)).Text = Text
                   Press(Button)(f)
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

    ''' <summary>
    ''' Waits for the worker thread a form keeps in a private field while the form's own thread
    ''' answers the calls the worker hands it. A worker still running after a minute is aborted and
    ''' fails the test, so the run does not hang.
    ''' </summary>
    Public Sub WaitForThread(ByVal Target As Object, ByVal FieldName As String)
        Dim t As Threading.Thread = CType(Target.GetType().GetField(FieldName, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Target), Threading.Thread)
        Dim dtLimit As Date = Now.AddMinutes(1)
        While t.IsAlive
            If Now > dtLimit Then t.Abort()
            Application.DoEvents()
        End While
        Application.DoEvents()
        Assert.True(Now <= dtLimit, FieldName & " did not end.")
    End Sub
End Module
