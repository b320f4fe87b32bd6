Imports System.Reflection

''' <summary>
''' Reaches frmEvent's private SimEvent class, which frmEvent's buttons drive, and records the
''' exception it reports through its ExceptionCaught event.
''' </summary>
Friend Class SimEventDriver
    Private Shared ReadOnly SimEventType As Type = GetType(frmEvent).GetNestedType("SimEvent", BindingFlags.NonPublic)
    Public ReadOnly Instance As Object
    Public Caught As Exception

    Public Sub New(ByVal EventName As String, ByVal EventNum As Integer, ByVal EventTitle As String, ByVal Card As ArrayList)
        Instance = Activator.CreateInstance(SimEventType, EventName, EventNum, EventTitle, Card)
        Dim ei As EventInfo = SimEventType.GetEvent("ExceptionCaught")
        ei.AddEventHandler(Instance, [Delegate].CreateDelegate(ei.EventHandlerType, Me, GetType(SimEventDriver).GetMethod("OnException")))
    End Sub

    Public Sub OnException(ByVal ex As Exception)
        Caught = ex
    End Sub

    Public Sub CreateCardFiles()
        Instance.CreateCardFiles()
        Assert.Null(Caught)
    End Sub

    Public Sub ProcessTheResultsFiles()
        Instance.ProcessTheResultsFiles()
        Assert.Null(Caught)
    End Sub

    ''' <summary>Runs a card the way the event window does, with the stand-in between.</summary>
    Public Shared Function RunEvent(ByVal EventName As String, ByVal EventNum As Integer, ByVal Card As ArrayList, ByVal Seed As Integer) As FinalResults()
        Dim se As New SimEventDriver(EventName, EventNum, "", Card)
        se.CreateCardFiles()
        Simulator.Program.RunCard(gAppSettings.SimRootPath, New Random(Seed))
        se.ProcessTheResultsFiles()
        Dim alResults As New ArrayList
        For Each strFrf As String In Directory.GetFiles(gAppSettings.EventsDirPath & EventName & "\" & EventNum, "*.frf")
            alResults.Add(FinalResults.Load(strFrf))
        Next
        Return CType(alResults.ToArray(GetType(FinalResults)), FinalResults())
    End Function

    ''' <summary>
    ''' Calls one of SimEvent's private helpers.
    ''' </summary>
    Public Function Helper(ByVal Name As String, ByVal ParamArray Args() As Object) As Object
        Return SimEventType.GetMethod(Name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Instance, Args)
    End Function
End Class
