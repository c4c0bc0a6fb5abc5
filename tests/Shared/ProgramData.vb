Imports System.Runtime.CompilerServices
Imports ElectricalOMCommon

''' <summary>
''' The data the program finds in its data folder at start, in a data folder of the tests' own.
''' GlobalData loads the circuit types file when first touched and shows a modal message when it
''' is missing (the installer ships it), so the tests give it empty lists of circuit and load types.
''' Test classes call Prepare from their constructors: Mono may set up a class's shared fields
''' when it compiles a method that uses them, before the method runs.
''' </summary>
Partial Friend Module ProgramData
    Private _ready As Boolean

    Friend Sub Prepare()
        If _ready Then Return
        Dim cfg = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "eom-tests-" & Guid.NewGuid().ToString("N"))).FullName
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", cfg)
        WriteCircuitTypes()
        _ready = True
    End Sub

    ' Apart from Prepare: Mono may set up the folders' class when it compiles a method using it.
    <MethodImpl(MethodImplOptions.NoInlining)>
    Private Sub WriteCircuitTypes()
        IO.File.WriteAllText(Directories.Dir.FinalCircuitTypes.ToString() & "FinalCircuitTypes.dat", "<FinalCircuitTypes />")
        IO.File.WriteAllText(Directories.Dir.FinalCircuitTypes.ToString() & "VALVANIXLoadTypes.dat", "<VALVANIXLoadTypes />")
    End Sub
End Module
