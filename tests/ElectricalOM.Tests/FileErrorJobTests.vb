Imports ElectricalOMCommon
Imports Xunit

''' <summary>The main window's project files: its toolbar's New, Open and Save, Save As, and files that are no project.</summary>
Public Class FileErrorJobTests

    Public Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
    End Sub

    Private Shared Sub NoErrors(texts As List(Of String))
        Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.Contains("rror")), String.Join(vbLf, texts))
    End Sub

    Private Shared Function NewFolder() As String
        Return IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "eom-file-errors-" & Guid.NewGuid().ToString("N"))).FullName
    End Function

    ''' <summary>Clicks the main window's toolbar button, choosing fileName in the file dialog it shows.</summary>
    Private Shared Function ClickChoosing(window As Global.ElectricalOM.mainform, button As String, fileName As String) As List(Of String)
        Return Answering(Of Form)(Sub() Ctl(Of ToolStripButton)(window, button).PerformClick(), Function(d) ChooseFile(d, fileName))
    End Function

    ''' <summary>
    ''' The toolbar: New opens a second blank project; Save on the unnamed project asks its name and writes it;
    ''' closed, Open reads it back into a window of that name with its supply.
    ''' </summary>
    <Fact>
    Public Sub ToolbarNewSaveAndOpen()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim first As Global.ElectricalOM.main = Nothing
                texts.AddRange(Answering(Of Form)(Sub() first = Registered.OpenProject(), Nothing))
                Dim window = CType(first.MdiParent, Global.ElectricalOM.mainform)
                texts.AddRange(Answering(Of Form)(Sub() Ctl(Of ToolStripButton)(window, "NewToolStripButton").PerformClick(), Nothing))
                Dim project = window.MdiChildren.OfType(Of Global.ElectricalOM.main)().Single(Function(m) m IsNot first)
                Assert.Equal(0, project.TreeView1.Nodes.Count)
                texts.AddRange(Answering(Of Form)(Sub() Registered.InsertSupply(project), Nothing))

                Dim path = IO.Path.Combine(NewFolder(), "Toolbar.eom")
                texts.AddRange(ClickChoosing(window, "SaveToolStripButton", path))
                NoErrors(texts)
                Assert.True(IO.File.Exists(path), String.Join(vbLf, texts))
                Assert.Equal(path, project.FILENAME_PATH)

                texts.AddRange(Answering(Of Form)(Sub() project.Close(), Nothing))
                texts.AddRange(ClickChoosing(window, "OpenToolStripButton", path))
                NoErrors(texts)
                Dim reopened = window.MdiChildren.OfType(Of Global.ElectricalOM.main)().Single(Function(m) m.FILENAME_PATH = path)
                Assert.Equal("Toolbar.eom", reopened.Text)
                Assert.IsType(Of supply)(Assert.Single(reopened.TreeView1.Nodes.Cast(Of Object)()))
            End Sub)
    End Sub

    ''' <summary>
    ''' Save As of a saved project: the project goes on under the new name and a new project id, the old file
    ''' stays as it was, and the new file opens with the supply.
    ''' </summary>
    <Fact>
    Public Sub SaveAsToANewNameThenReopen()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim project As Global.ElectricalOM.main = Nothing
                texts.AddRange(Answering(Of Form)(Sub() project = Registered.OpenProject(), Nothing))
                texts.AddRange(Answering(Of Form)(Sub() Registered.InsertSupply(project), Nothing))
                Dim window = CType(project.MdiParent, Global.ElectricalOM.mainform)
                Dim folder = NewFolder()
                Dim old = IO.Path.Combine(folder, "Old.eom")
                project.FILENAME_PATH = old
                texts.AddRange(Answering(Of Form)(Sub() window.save(False, Nothing), Nothing))
                Dim oldBytes = IO.File.ReadAllBytes(old)
                Dim oldId = project.ProjectData.ProjectID

                Dim renamed = IO.Path.Combine(folder, "Renamed")
                texts.AddRange(Answering(Of Form)(Sub() Ctl(Of ToolStripMenuItem)(window, "SaveAsToolStripMenuItem").PerformClick(), Function(d) ChooseFile(d, renamed)))
                NoErrors(texts)
                ' The name given gets its extension.
                Assert.Equal(renamed & ".eom", project.FILENAME_PATH)
                Assert.True(IO.File.Exists(project.FILENAME_PATH), String.Join(vbLf, texts))
                Assert.NotEqual(oldId, project.ProjectData.ProjectID)
                Assert.Equal(oldBytes, IO.File.ReadAllBytes(old))

                texts.AddRange(Answering(Of Form)(Sub() project.Close(), Nothing))
                texts.AddRange(ClickChoosing(window, "OpenToolStripButton", renamed & ".eom"))
                NoErrors(texts)
                Dim reopened = window.MdiChildren.OfType(Of Global.ElectricalOM.main)().Single(Function(m) m.FILENAME_PATH = renamed & ".eom")
                Assert.IsType(Of supply)(Assert.Single(reopened.TreeView1.Nodes.Cast(Of Object)()))
            End Sub)
    End Sub

    ''' <summary>
    ''' Open of a file that is no project (a text under the .eom name), and of an archive whose project entry is
    ''' damaged: each says so and opens nothing; the open project stays.
    ''' </summary>
    <Fact>
    Public Sub OpenOfAFileThatIsNoProjectSaysSo()
        Ui.Run(
            Sub()
                Dim project As Global.ElectricalOM.main = Nothing
                Answering(Of Form)(Sub() project = Registered.OpenProject(), Nothing)
                Dim window = CType(project.MdiParent, Global.ElectricalOM.mainform)
                Dim folder = NewFolder()
                Dim text = IO.Path.Combine(folder, "Text.eom")
                IO.File.WriteAllText(text, "not a project")
                Dim damaged = IO.Path.Combine(folder, "Damaged.eom")
                Using archive = IO.Compression.ZipFile.Open(damaged, IO.Compression.ZipArchiveMode.Create)
                    Using w As New IO.StreamWriter(archive.CreateEntry(Guid.NewGuid().ToString("N") & ".tmpeom").Open())
                        w.Write("no project")
                    End Using
                End Using

                Assert.Contains(ClickChoosing(window, "OpenToolStripButton", text), Function(t) t.StartsWith("Error: The file appears to be corrupted."))
                Assert.Contains(ClickChoosing(window, "OpenToolStripButton", damaged), Function(t) t.StartsWith("Message: Error opening file: "))
                Assert.Same(project, Assert.Single(window.MdiChildren))
            End Sub)
    End Sub

    ''' <summary>
    ''' A network licence whose activity timer is set over 35791 minutes overflows when an opened project is
    ''' shown: the project window is shown all the same (on its own) with no logo, as the failure path does, and no box
    ''' names the late-bound FILENAME_LOGO (a Friend member, which late binding can't see).
    ''' </summary>
    <Fact>
    Public Sub OpenedProjectIsShownWhenItsShowingFails()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim project As Global.ElectricalOM.main = Nothing
                texts.AddRange(Answering(Of Form)(Sub() project = Registered.OpenProject(), Nothing))
                texts.AddRange(Answering(Of Form)(Sub() Registered.InsertSupply(project), Nothing))
                Dim window = CType(project.MdiParent, Global.ElectricalOM.mainform)
                Dim folder = NewFolder()
                project.FILENAME_PATH = IO.Path.Combine(folder, "Saved.eom")
                texts.AddRange(Answering(Of Form)(Sub() window.save(False, Nothing), Nothing))
                Dim copy = IO.Path.Combine(folder, "Copy.eom")
                IO.File.Copy(project.FILENAME_PATH, copy)

                SetMember(window, "IsServerLicense", True)
                SetMember(window, "ServerLicensrTimerMinInterval", 40000)
                texts.AddRange(ClickChoosing(window, "OpenToolStripButton", copy))
                Assert.True(texts.Count = 0, String.Join(vbLf, texts))
                ' The failure came before the window was joined to the main window: it is shown on its own.
                Dim opened = Application.OpenForms.OfType(Of Global.ElectricalOM.main)().Single(Function(m) m.FILENAME_PATH = copy)
                Assert.True(opened.Visible)
                Assert.Null(opened.MdiParent)
                Assert.Equal("", CStr(Member(opened, "FILENAME_LOGO")))
                Assert.IsType(Of supply)(Assert.Single(opened.TreeView1.Nodes.Cast(Of Object)()))
            End Sub)
    End Sub

    ''' <summary>Save of a project whose file name has an upper-case extension: that file is written, under its own name.</summary>
    <Fact>
    Public Sub SaveKeepsAnUpperCaseExtension()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim project As Global.ElectricalOM.main = Nothing
                texts.AddRange(Answering(Of Form)(Sub() project = Registered.OpenProject(), Nothing))
                texts.AddRange(Answering(Of Form)(Sub() Registered.InsertSupply(project), Nothing))
                Dim window = CType(project.MdiParent, Global.ElectricalOM.mainform)
                Dim path = IO.Path.Combine(NewFolder(), "Upper.EOM")
                project.FILENAME_PATH = path
                texts.AddRange(Answering(Of Form)(Sub() window.save(False, Nothing), Nothing))
                NoErrors(texts)
                Assert.Equal(path, project.FILENAME_PATH)
                Assert.True(IO.File.Exists(path), String.Join(vbLf, texts))
            End Sub)
    End Sub

End Class
