<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' A sim root in a new temporary folder, set up the way the program's start sets it: the exe
''' folder holds appsettings.config, options.config and the other files beside the program.
''' </summary>
Friend Class TestRoot
    Implements IDisposable

    Public ReadOnly Path As String

    Public Sub New()
        Path = IO.Path.Combine(IO.Path.GetTempPath(), "nhbtest" & Guid.NewGuid.ToString("N")) & "\"
        Directory.CreateDirectory(Path & "exe")
        For Each strFile As String In New String() {"options.config"}
            File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, strFile), Path & "exe\" & strFile)
        Next
        gstrEXEPath = Path & "exe\"
        gUFCOptions = New FightFormatOptions.UFCOptions
        gUFCOptions.Load()
        gAppSettings = New AppSettings
        gAppSettings.SimRootPath = Path & "root"
        gAppSettings.Save()
        Directory.CreateDirectory(gAppSettings.LeaguesDirPath)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(Path, True)
    End Sub
End Class
