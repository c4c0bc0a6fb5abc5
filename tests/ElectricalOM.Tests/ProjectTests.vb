Imports ElectricalOMCommon
Imports Xunit

''' <summary>The project window behind the licence check: its start, the network, the calculation.</summary>
Public Class ProjectTests

    Public Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
    End Sub

    <Fact>
    Public Sub MainWindowOpensOneBlankProject()
        Ui.Run(
            Sub()
                Dim texts = Answering(Of Form)(Sub() Registered.OpenMainWindow(), Nothing)
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled")), String.Join(vbLf, texts))
                Dim window = CType(Application.OpenForms.Cast(Of Form)().First(Function(f) TypeOf f Is Global.ElectricalOM.mainform), Global.ElectricalOM.mainform)
                Assert.False(window.IsDisposed)
                Dim project = Assert.Single(window.MdiChildren.OfType(Of Global.ElectricalOM.main)())
                Assert.NotNull(project._schematics_control)
                Assert.Equal(0, project.TreeView1.Nodes.Count)
            End Sub)
    End Sub

    <Fact>
    Public Sub InsertSupplyAddsItToTheTreeAndTheSchematic()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim project As Global.ElectricalOM.main = Nothing
                texts.AddRange(Answering(Of Form)(Sub() project = Registered.OpenProject(), Nothing))
                Dim supply As supply = Nothing
                texts.AddRange(Answering(Of Form)(Sub() supply = Registered.InsertSupply(project), Nothing))
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled")), String.Join(vbLf, texts))

                ' The first supply becomes the project's active supply, three-phase, with its figure on the schematic.
                Assert.Same(supply, Assert.Single(project.TreeView1.Nodes.Cast(Of Object)()))
                Assert.Same(supply, project.ActiveSupply)
                Assert.Equal(3, supply.type)
                Assert.NotNull(supply.ExtendedTag)
            End Sub)
    End Sub

    <Fact>
    Public Sub SaveWritesAProjectArchiveThatReadsBack()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim project As Global.ElectricalOM.main = Nothing
                texts.AddRange(Answering(Of Form)(Sub() project = Registered.OpenProject(), Nothing))
                texts.AddRange(Answering(Of Form)(Sub() Registered.InsertSupply(project), Nothing))
                Dim window = CType(project.MdiParent, Global.ElectricalOM.mainform)
                Dim folder = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "eom-save-" & Guid.NewGuid().ToString("N"))).FullName
                project.FILENAME_PATH = IO.Path.Combine(folder, "Project.eom")
                texts.AddRange(Answering(Of Form)(Sub() window.save(False, Nothing), Nothing))
                ' The save verifies the archive it wrote and says so when it fails.
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.Contains("verification")), String.Join(vbLf, texts))
                Assert.True(IO.File.Exists(project.FILENAME_PATH), String.Join(vbLf, texts))

                ' The archive reads back: the project entry inflates to the project's stream.
                Global.ElectricalOM.EomZip.CheckArchive(project.FILENAME_PATH)
                Using archive = IO.Compression.ZipFile.OpenRead(project.FILENAME_PATH)
                    Dim entry = archive.Entries.Single(Function(e) e.FullName.EndsWith(".tmpeom"))
                    Using s = entry.Open(), ms As New IO.MemoryStream()
                        s.CopyTo(ms)
                        Assert.Equal(entry.Length, ms.Length)
                        Assert.True(ms.Length > 0)
                    End Using
                End Using

                ' Opened from the file (as a recent-files entry opens it): a second window with the supply.
                Dim copy = IO.Path.Combine(folder, "Copy.eom")
                IO.File.Copy(project.FILENAME_PATH, copy)
                Dim flags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
                window.openfromout = 1
                GetType(Global.ElectricalOM.mainform).GetField("outopenfilename", flags).SetValue(window, copy)
                texts.AddRange(Answering(Of Form)(Sub() GetType(Global.ElectricalOM.mainform).GetMethod("OpenFile", flags).Invoke(window, {Nothing, EventArgs.Empty}), Nothing))
                Dim reopened = window.MdiChildren.OfType(Of Global.ElectricalOM.main)().SingleOrDefault(Function(m) m.FILENAME_PATH = copy)
                Assert.True(reopened IsNot Nothing, String.Join(vbLf, texts))
                Assert.IsType(Of supply)(Assert.Single(reopened.TreeView1.Nodes.Cast(Of Object)()))
            End Sub)
    End Sub

End Class
