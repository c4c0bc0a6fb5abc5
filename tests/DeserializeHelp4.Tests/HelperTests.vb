Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports ElectricalOMCommon
Imports Xunit

''' <summary>
''' Runs the repair helper as the program does: Functions.Deserialize4 (a project file) and
''' Functions.DeserializeTemplate4 (a template) start Helpers\DeserializeHelp4.exe and return what
''' it prints. The files are written as the program writes them.
''' </summary>
Public Class HelperTests

    Private ReadOnly _dir As String = Path.Combine(Path.GetTempPath(), "DeserializeHelp4.Tests", Guid.NewGuid().ToString("N"))

    Public Sub New()
        ProgramData.Prepare()
        Directory.CreateDirectory(_dir)
    End Sub

    ' DeserializeTemplate4 finds the helper from the working folder: the program's own folder.
    Private Shared Function InProgramFolder(job As Func(Of String)) As String
        Dim saved = Environment.CurrentDirectory
        Environment.CurrentDirectory = Path.GetDirectoryName(GetType(HelperTests).Assembly.Location)
        Try
            Return job()
        Finally
            Environment.CurrentDirectory = saved
        End Try
    End Function

    ' As TemplatesControl.SaveTemplate writes a board template.
    Private Shared Sub SaveTemplate(board As db, file As String)
        Dim root As New PelmeRa.RootContainer
        root._begin_serialization()
        Using stream = IO.File.Create(file)
            db._serialize_copied_couplings = True
            Try
                Call New BinaryFormatter().Serialize(stream, board)
            Finally
                db._serialize_copied_couplings = False
            End Try
        End Using
        root._finish_serialization()
    End Sub

    ' As main.SaveProjectToStream writes the schematic root of a project window.
    Private Shared Sub SaveProject(root As PelmeRa.RootContainer, file As String)
        root._begin_serialization()
        Try
            Using stream = IO.File.Create(file)
                Call New BinaryFormatter().Serialize(stream, root)
            End Using
        Finally
            root._finish_serialization()
        End Try
    End Sub

    ' As TemplatesControl and main read them back.
    Private Shared Function Read(file As String) As Object
        Dim root As New PelmeRa.RootContainer
        root._begin_deserialization()
        Try
            Using stream = IO.File.OpenRead(file)
                Return New BinaryFormatter().Deserialize(stream)
            End Using
        Finally
            root._finish_deserialization_internal()
        End Try
    End Function

    <Fact>
    Public Sub Template_IsReadAndWrittenBackInPlace()
        Dim file = Path.Combine(_dir, "board.eom_template")
        Dim board As New db With {.Text = "DB-T1", .IPRating = "IP 65"}
        SaveTemplate(board, file)

        Assert.Equal("success", InProgramFolder(Function() Functions.DeserializeTemplate4(file)))

        Dim back = Assert.IsType(Of db)(Read(file))
        Assert.Equal("DB-T1", back.Text)
        Assert.Equal("IP 65", back.IPRating)
    End Sub

    <Fact>
    Public Sub Project_IsCopiedAndARepairedCopyWritten()
        ProgramData.PrepareCable()
        ' The shipped symbol library is the symbol document handed to the helper.
        Dim file = Path.Combine(_dir, "project.eom")
        Ui.Run(
            Sub()
                ' A supply feeding a board with three final circuits, as the project window builds it.
                Dim root = New TestMain().Open()
                Dim id = root.DisableRedraw()
                Dim board As New db With {.Text = "DB-1", .isSwitchboard = True, .BusbarSectionDivLocal = True, ._ways_value = 0, .useCPD = False}
                root._create_new_supply_from_scratch(3).Nodes.Add(board)
                For i = 1 To 3
                    board.Nodes.Add(New element With {.Text = "FC" & i, .useCPD = False, .kind = ProgramData.LightingKind})
                Next
                root.EnableRedraw(id, True)
                Application.DoEvents()
                SaveProject(root, file)
            End Sub)

        Assert.Equal("success", Functions.Deserialize4(file, Library._symbols_library))

        Assert.Equal(IO.File.ReadAllBytes(file), IO.File.ReadAllBytes(file & ".tmp"))
        ' The repaired copy opens in a project window, as main reads a project, with the board and its circuits under the supply.
        Ui.Run(Sub()
                   Dim window As New TestMain()
                   window.Show()
                   window._schematics_control._ptr_root._begin_deserialization()
                   Using stream = IO.File.OpenRead(file & "fix")
                       window.OpenedRoot = CType(New BinaryFormatter().Deserialize(stream), PelmeRa.RootContainer)
                   End Using
                   window.OpenedRoot._doc = window._schematics_control.vdfBaseControl.ActiveDocument
                   window.Open(True)
                   Dim board = Assert.IsType(Of db)(Assert.Single(window.TreeView1.Nodes(0).Nodes.Cast(Of Object)()))
                   Assert.Equal("DB-1", board.Text)
                   Assert.Equal({"FC1", "FC2", "FC3"}, board.Nodes.Cast(Of element)().Select(Function(n) n.Text).ToArray())
               End Sub)
    End Sub

    ' A project file that is not there is not copied: the helper prints "error" and writes nothing.
    <Fact>
    Public Sub MissingProject_IsAnErrorAndNothingIsWritten()
        Dim file = Path.Combine(_dir, "missing.eom")

        Assert.Equal("error", Functions.Deserialize4(file, ""))

        Assert.Empty(Directory.GetFiles(_dir))
    End Sub

    ' A damaged file: the helper prints why instead of "success", writes no repaired copy and
    ' leaves a template as it was.
    <Fact>
    Public Sub DamagedFile_IsReportedAndNothingIsWritten()
        Dim file = Path.Combine(_dir, "damaged.eom")
        Dim bytes = New Byte(255) {}
        Call New Random(7).NextBytes(bytes)
        IO.File.WriteAllBytes(file, bytes)

        Dim result = Functions.Deserialize4(file, "")
        Assert.NotEqual("success", result)
        Assert.NotEqual("", result)
        Assert.False(IO.File.Exists(file & "fix"))

        Assert.NotEqual("success", InProgramFolder(Function() Functions.DeserializeTemplate4(file)))
        Assert.Equal(bytes, IO.File.ReadAllBytes(file))
    End Sub

End Class
