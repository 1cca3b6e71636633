<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Gives each test a fresh, empty ApplicationData folder (Mono reads XDG_CONFIG_HOME) and runs
''' the program's own start-up in it.
''' </summary>
Public Module TestHelpers

    Public Function NewTempFolder() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "fsm-test-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    Public Function StartInTempAppData() As String
        Dim home As String = NewTempFolder()
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", home)
        StripManager.StartUp()
        Return home
    End Function

End Module
