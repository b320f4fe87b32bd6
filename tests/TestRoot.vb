<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' A sim root in a new temporary folder, set up the way the program's start sets it: the exe
''' folder holds appsettings.config and the files shipped beside the program, and the root is
''' empty or a copy of the stand-in's sim root from stubs/.
''' </summary>
Friend Class TestRoot
    Implements IDisposable

    Public ReadOnly Path As String

    Public Sub New(Optional ByVal StubData As Boolean = False)
        Path = IO.Path.Combine(IO.Path.GetTempPath(), "nhbtest" & Guid.NewGuid.ToString("N")) & "\"
        Dim strBin As String = AppDomain.CurrentDomain.BaseDirectory
        CopyTree(IO.Path.Combine(strBin, "NameFiles"), Path & "exe\NameFiles")
        For Each strFile As String In New String() {"options.config", "LineTypeKeywords.config"}
            File.Copy(IO.Path.Combine(strBin, strFile), Path & "exe\" & strFile)
        Next
        If StubData Then CopyTree(IO.Path.Combine(strBin, "SimRoot"), Path & "root")
        gstrEXEPath = Path & "exe\"
        gUFCOptions = New FightFormatOptions.UFCOptions
        gUFCOptions.Load()
        gAppSettings = New AppSettings
        gAppSettings.SimRootPath = Path & "root"
        gAppSettings.Save()
        Directory.CreateDirectory(gAppSettings.LeaguesDirPath)
    End Sub

    Private Shared Sub CopyTree(ByVal Source As String, ByVal Target As String)
        Directory.CreateDirectory(Target)
        For Each strFile As String In Directory.GetFiles(Source)
            File.Copy(strFile, IO.Path.Combine(Target, IO.Path.GetFileName(strFile)))
        Next
        For Each strDir As String In Directory.GetDirectories(Source)
            CopyTree(strDir, IO.Path.Combine(Target, IO.Path.GetFileName(strDir)))
        Next
    End Sub

    ''' <summary>
    ''' The league settings frmLeagueEdit starts with.
    ''' </summary>
    Public Shared Function DefaultSpecs(ByVal Name As String) As NewLeagueSpecs
        Dim nls As New NewLeagueSpecs
        With nls
            .Name = Name
            .Description = "test league"
            .StatsCap = 140
            .RoboCans = True
            .AutoTrainDefault = True
            .RandomCaps = True
            .RandomCapValue = 43
            .RandomNames = True
            .Tier1Distribution = 34
            .Tier2Distribution = 33
            .Tier3Distribution = 33
            .Tier1Cieling = 111
            .Tier2Cieling = 125
            .Tier3Cieling = 140
            .StatFloor = 97
            .StarPoints.WinDecision = 0.4
            .StarPoints.WinTKO = 0.6
            .StarPoints.WinSub = 0.8
            .StarPoints.WinKO = 1
            .StarPoints.WinOverHigher = 0.2
            .StarPoints.LossDecision = -0.2
            .StarPoints.LossTKO = -0.3
            .StarPoints.LossSub = -0.4
            .StarPoints.LossKO = -0.5
            .StarPoints.LossToLower = -0.1
            .StarPoints.EquivalentSkillRankSpan = 5
            .Financial.BeltBonus = 300
            .Financial.RecordBonus = 150
            .Financial.WinBonus = 50
            .Financial.LossPenalty = -50
            .Financial.StartPurse = 500
        End With
        Return nls
    End Function

    ''' <summary>
    ''' Creates a league from the stand-in's data and makes its folder the sim root, which is what
    ''' activating it leaves live.
    ''' </summary>
    Public Sub ActivateNewLeague(ByVal Specs As NewLeagueSpecs)
        CreateLeague(Specs)
        Activate(Specs.Name)
    End Sub

    Public Sub Activate(ByVal Name As String)
        gAppSettings.SimRootPath = gAppSettings.LeaguesDirPath & Name & ".league"
        gAppSettings.Save()
    End Sub

    Public Sub CreateLeague(ByVal Specs As NewLeagueSpecs)
        Dim clCreator As New CreateNewLeague(Specs)
        Dim exCaught As Exception = Nothing
        AddHandler clCreator.ExceptionCaught, Sub(ex As Exception) exCaught = ex
        clCreator.CreateLeague()
        Assert.Null(exCaught)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(Path, True)
    End Sub
End Class
