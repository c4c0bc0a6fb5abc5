''' <summary>
''' The program's data folder, in a folder of the tests' own, filled as the README's start fills it: the data
''' the program ships (ProgramData beside the program) copied in, leaving any file already there.
''' Test classes call Prepare from their constructors: Mono may set up a class's shared fields
''' when it compiles a method that uses them, before the method runs.
''' </summary>
Partial Friend Module ProgramData
    Private _ready As Boolean

    Friend Sub Prepare()
        If _ready Then Return
        Dim cfg = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "eom-tests-" & Guid.NewGuid().ToString("N"))).FullName
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", cfg)
        Dim shipped = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(ProgramData).Assembly.Location), "ProgramData")
        Dim data = IO.Path.Combine(cfg, "GARVAVIK Ltd", "ElectricalOM")
        For Each f In IO.Directory.GetFiles(shipped, "*", IO.SearchOption.AllDirectories)
            Dim target = IO.Path.Combine(data, f.Substring(shipped.Length + 1))
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(target))
            If Not IO.File.Exists(target) Then IO.File.Copy(f, target)
        Next
        _ready = True
    End Sub
End Module
