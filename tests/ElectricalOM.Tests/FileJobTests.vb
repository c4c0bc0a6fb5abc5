Imports ElectricalOMCommon
Imports Xunit

''' <summary>The project-file jobs of the main window and the project window: recent files, undo/redo, autosave, close all, templates.</summary>
Public Class FileJobTests

    Public Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
    End Sub

    <Fact>
    Public Sub SavedProjectIsListedInRecentFilesAndOpensFromThere()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim project As Global.ElectricalOM.main = Nothing
                texts.AddRange(Answering(Of Form)(Sub() project = Registered.OpenProject(), Nothing))
                texts.AddRange(Answering(Of Form)(Sub() Registered.InsertSupply(project), Nothing))
                Dim window = CType(project.MdiParent, Global.ElectricalOM.mainform)
                Dim path = IO.Path.Combine(NewFolder(), "Recent" & Guid.NewGuid().ToString("N") & ".eom")
                project.FILENAME_PATH = path
                texts.AddRange(Answering(Of Form)(Sub() Invoke(window, "SaveToolStripMenuItem_Click", Member(window, "SaveFileToolStripMenuItem"), EventArgs.Empty), Nothing))
                Assert.True(IO.File.Exists(path), String.Join(vbLf, texts))

                ' The save puts the project at the top of the File menu's recent projects.
                Dim item = CType(Member(window, "FileMenu"), ToolStripMenuItem).DropDownItems("Shortcut1")
                Assert.True(item.Available)
                Assert.Equal(IO.Path.GetFileName(path), item.Text)

                ' Closed, then opened again from its recent-files item.
                texts.AddRange(Answering(Of Form)(Sub() project.Close(), Nothing))
                Assert.DoesNotContain(window.MdiChildren, Function(f) f Is project)
                texts.AddRange(Answering(Of Form)(Sub() item.PerformClick(), Nothing))
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled")), String.Join(vbLf, texts))
                Dim reopened = window.MdiChildren.OfType(Of Global.ElectricalOM.main)().SingleOrDefault(Function(m) m.FILENAME_PATH = path)
                Assert.True(reopened IsNot Nothing, String.Join(vbLf, texts))
                Assert.IsType(Of supply)(Assert.Single(reopened.TreeView1.Nodes.Cast(Of Object)()))
            End Sub)
    End Sub

    <Fact>
    Public Sub RecentProjectDeletedSinceSayingSoWhenClicked()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim project As Global.ElectricalOM.main = Nothing
                texts.AddRange(Answering(Of Form)(Sub() project = Registered.OpenProject(), Nothing))
                texts.AddRange(Answering(Of Form)(Sub() Registered.InsertSupply(project), Nothing))
                Dim window = CType(project.MdiParent, Global.ElectricalOM.mainform)
                Dim path = IO.Path.Combine(NewFolder(), "Gone" & Guid.NewGuid().ToString("N") & ".eom")
                project.FILENAME_PATH = path
                texts.AddRange(Answering(Of Form)(Sub() Invoke(window, "SaveToolStripMenuItem_Click", Member(window, "SaveFileToolStripMenuItem"), EventArgs.Empty), Nothing))
                texts.AddRange(Answering(Of Form)(Sub() project.Close(), Nothing))
                Dim item = CType(Member(window, "FileMenu"), ToolStripMenuItem).DropDownItems("Shortcut1")
                Assert.Equal(IO.Path.GetFileName(path), item.Text)

                ' The file goes away while its item is listed: the click says so and opens nothing.
                IO.File.Delete(path)
                Dim said = Answering(Of Form)(Sub() item.PerformClick(), Nothing)
                Assert.Contains(said, Function(t) t.Contains("The file " & path & " does not exist."))
                Assert.DoesNotContain(window.MdiChildren.OfType(Of Global.ElectricalOM.main)(), Function(m) m.FILENAME_PATH = path)
            End Sub)
    End Sub

    <Fact>
    Public Sub UndoRemovesTheInsertedSupplyAndRedoBringsItBack()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim project As Global.ElectricalOM.main = Nothing
                texts.AddRange(Answering(Of Form)(Sub() project = Registered.OpenProject(), Nothing))
                texts.AddRange(Answering(Of Form)(Sub() Registered.InsertSupply(project), Nothing))
                Assert.Equal(1, project.TreeView1.Nodes.Count)

                texts.AddRange(Answering(Of Form)(Sub() project.UndoToolStripMenuItem_Click(Member(project, "UndoToolStripMenuItem"), EventArgs.Empty), Nothing))
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled")), String.Join(vbLf, texts))
                Assert.Equal(0, project.TreeView1.Nodes.Count)

                texts.AddRange(Answering(Of Form)(Sub() project.RedoToolStripMenuItem_Click(Member(project, "RedoToolStripMenuItem"), EventArgs.Empty), Nothing))
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled")), String.Join(vbLf, texts))
                Dim supply = Assert.IsType(Of supply)(Assert.Single(project.TreeView1.Nodes.Cast(Of Object)()))
                Assert.Equal(3, supply.type)
            End Sub)
    End Sub

    <Fact>
    Public Sub AutosaveWritesATimestampedCopyIntoTheAutosaveFolder()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim key = Functions.ValitadeRegistry()
                Dim was = {key.GetValue("CheckBoxAutoSave"), key.GetValue("NumericUpDownAutoSaveTime")}
                key.SetValue("CheckBoxAutoSave", "True")
                key.SetValue("NumericUpDownAutoSaveTime", "1")
                Try
                    Dim project As Global.ElectricalOM.main = Nothing
                    texts.AddRange(Answering(Of Form)(Sub() project = Registered.OpenProject(), Nothing))
                    texts.AddRange(Answering(Of Form)(Sub() Registered.InsertSupply(project), Nothing))
                    Dim name = "Auto" & Guid.NewGuid().ToString("N")
                    project.FILENAME_PATH = IO.Path.Combine(NewFolder(), name & ".eom")
                    Assert.Equal("*", project.isSave)

                    ' The options switch autosave on: the project's timer runs every minute set.
                    Invoke(project, "CheckAutoSave")
                    Dim timer = CType(Member(project, "AutoSaveTimer"), Timer)
                    Assert.True(timer.Enabled)
                    Assert.Equal(60000, timer.Interval)

                    ' A tick saves the changed project into the autosave folder, under its name and the time.
                    texts.AddRange(Answering(Of Form)(Sub() Invoke(project, "AutoSaveTimer_Tick", timer, EventArgs.Empty), Nothing))
                    Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.Contains("rror")), String.Join(vbLf, texts))
                    Dim copy = Assert.Single(IO.Directory.GetFiles(Directories.Dir.AutoSaveDir.ToString(), name & "_*.eom"))
                    Global.ElectricalOM.EomZip.CheckArchive(copy)
                    ' The project itself stays unsaved and changed.
                    Assert.False(IO.File.Exists(project.FILENAME_PATH))
                    Assert.Equal("*", project.isSave)
                    IO.File.Delete(copy)
                    timer.Stop()
                Finally
                    ' The options as they were (the key afresh: the program may have made it again).
                    key = Functions.ValitadeRegistry()
                    For Each v In {("CheckBoxAutoSave", was(0)), ("NumericUpDownAutoSaveTime", was(1))}
                        If v.Item2 Is Nothing Then key.DeleteValue(v.Item1, False) Else key.SetValue(v.Item1, v.Item2)
                    Next
                End Try
            End Sub)
    End Sub

    <Fact>
    Public Sub CloseAllClosesEveryProjectAskingToSaveTheChangedOne()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim project As Global.ElectricalOM.main = Nothing
                texts.AddRange(Answering(Of Form)(Sub() project = Registered.OpenProject(), Nothing))
                texts.AddRange(Answering(Of Form)(Sub() Registered.InsertSupply(project), Nothing))
                Dim window = CType(project.MdiParent, Global.ElectricalOM.mainform)
                texts.AddRange(Answering(Of Form)(Sub() Invoke(window, "ShowNewForm", Member(window, "NewFileToolStripMenuItem"), EventArgs.Empty), Nothing))
                Assert.Equal(2, window.MdiChildren.Length)

                Dim asked = AnsweringNo(Sub() Invoke(window, "CloseAllToolStripMenuItem_Click", Member(window, "CloseAllToolStripMenuItem"), EventArgs.Empty))
                Assert.Equal(1, asked.Where(Function(t) t.Contains("Save changes?")).Count())
                Assert.Empty(window.MdiChildren)
                Assert.True(project.IsDisposed OrElse Not project.Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub SupplySavedAsTemplateIsReadBackByItsInsertItem()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim project As Global.ElectricalOM.main = Nothing
                texts.AddRange(Answering(Of Form)(Sub() project = Registered.OpenProject(), Nothing))
                Dim supply As supply = Nothing
                texts.AddRange(Answering(Of Form)(Sub() supply = Registered.InsertSupply(project), Nothing))
                project.TreeView1.SelectedNode = supply
                Dim name = "Tpl" & Guid.NewGuid().ToString("N")

                ' The tree's "Save as template" item: the name asked, the template written and listed.
                texts.AddRange(Answering(Of Global.ElectricalOM.RenameTemplateDialog)(
                    Sub() Invoke(project, "ΑποθήκευσηΣτοιχείουToolStripMenuItem_Click", Member(project, "ΑποθήκευσηΣτοιχείουToolStripMenuItem"), EventArgs.Empty),
                    Sub(d)
                        CType(Member(d, "TextBoxEx1"), Control).Text = name
                        CType(Member(d, "OK_Button"), Button).PerformClick()
                    End Sub))
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled")), String.Join(vbLf, texts))
                Assert.Contains(texts, Function(t) t.EndsWith("Template added"))
                Dim index = XDocument.Load(Directories.Dir.Templates.ToString() & "index.xml")
                Dim entry = index.Root.Elements("Template").Single(Function(t) t.@Name = name)
                Assert.Equal("3Ph", entry.@Ph)
                Assert.Equal(CInt(Global.ElectricalOM.TemplatesControl.EnumTemplateCategory.Supply).ToString(), entry.@category)
                Assert.True(IO.File.Exists(Directories.Dir.Templates.ToString() & entry.@File))

                ' Its Insert item reads the template back from its file into the paste buffer, as the supply saved.
                Dim templates = project.TemplatesControl
                Dim tree = CType(Member(templates, "TreeView1"), TreeView)
                Assert.Equal(entry.@File, CStr(tree.SelectedNode.Tag))
                texts.AddRange(Answering(Of Form)(Sub() Invoke(templates, "InsertToolStripMenuItem_Click", Member(templates, "LoadToolStripMenuItem"), EventArgs.Empty), Nothing))
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled")), String.Join(vbLf, texts))
                Dim read = Assert.IsType(Of supply)(CType(Member(project.MdiParent, "paste"), Object())(0))
                Assert.NotSame(supply, read)
                Assert.Equal(3, read.type)
                Assert.Equal(supply.Text, read.Text)
                IO.File.Delete(Directories.Dir.Templates.ToString() & entry.@File)
            End Sub)
    End Sub

    ''' <summary>
    ''' The repair helper (DeserializeHelp4, as Functions.Deserialize4 and the templates' Insert start it, from
    ''' the program's folder) reads a project and a board template the program saved: the project stream of the
    ''' .eom (a zip) with its main schematic, and the template file; a damaged copy of the stream it refuses.
    ''' </summary>
    <Fact>
    Public Sub RepairHelperReadsAProjectAndATemplateTheProgramSaved()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Functions.stateVars("IsReg") = True
                Dim project = net.Project
                Dim window = CType(project.MdiParent, Global.ElectricalOM.mainform)
                Dim folder = NewFolder()
                project.FILENAME_PATH = IO.Path.Combine(folder, "Net.eom")
                texts.AddRange(Answering(Of Form)(Sub() Invoke(window, "SaveToolStripMenuItem_Click", Member(window, "SaveFileToolStripMenuItem"), EventArgs.Empty), Nothing))
                IO.Compression.ZipFile.ExtractToDirectory(project.FILENAME_PATH, IO.Path.Combine(folder, "eom"))
                Dim stream = IO.Directory.GetFiles(IO.Path.Combine(folder, "eom"), "*.tmpeom").Single()
                Dim symbols = IO.Directory.GetFiles(IO.Path.Combine(folder, "eom"), "*.vdml").Single(Function(f) Not IO.Path.GetFileName(f).StartsWith("plan_"))
                Assert.Equal("success", Functions.Deserialize4(stream, symbols))
                Assert.True(IO.File.Exists(stream & "fix"))
                IO.File.WriteAllBytes(IO.Path.Combine(folder, "damaged.tmpeom"), IO.File.ReadAllBytes(stream).Take(3000).ToArray())
                Assert.NotEqual("success", Functions.Deserialize4(IO.Path.Combine(folder, "damaged.tmpeom"), symbols))

                project.TreeView1.SelectedNode = net.ThreePhase.Parent
                Dim name = "Board" & Guid.NewGuid().ToString("N")
                texts.AddRange(Answering(Of Global.ElectricalOM.RenameTemplateDialog)(
                    Sub() Invoke(project, "ΑποθήκευσηΣτοιχείουToolStripMenuItem_Click", Member(project, "ΑποθήκευσηΣτοιχείουToolStripMenuItem"), EventArgs.Empty),
                    Sub(d)
                        CType(Member(d, "TextBoxEx1"), Control).Text = name
                        CType(Member(d, "OK_Button"), Button).PerformClick()
                    End Sub))
                Dim entry = XDocument.Load(Directories.Dir.Templates.ToString() & "index.xml").Root.Elements("Template").Single(Function(t) t.@Name = name)
                Dim template = Directories.Dir.Templates.ToString() & entry.@File
                Dim saved = Environment.CurrentDirectory
                Environment.CurrentDirectory = IO.Path.GetDirectoryName(GetType(Global.ElectricalOM.mainform).Assembly.Location)
                Try
                    Assert.Equal("success", Functions.DeserializeTemplate4(template))
                Finally
                    Environment.CurrentDirectory = saved
                    IO.File.Delete(template)
                End Try
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled")), String.Join(vbLf, texts))
            End Sub)
    End Sub

    Private Shared Function NewFolder() As String
        Return IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "eom-files-" & Guid.NewGuid().ToString("N"))).FullName
    End Function

    ''' <summary>Runs the action answering No to each question box, giving the boxes' texts.</summary>
    Private Shared Function AnsweringNo(action As Action) As List(Of String)
        Dim texts As New List(Of String)
        Dim idle As EventHandler =
            Sub(s, e)
                For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible).ToList()
                    If f.GetType().Name = "MessageBoxForm" Then
                        texts.Add(f.Text & ": " & CStr(Member(f, "msgbox_text")))
                        f.DialogResult = DialogResult.No
                    End If
                Next
            End Sub
        AddHandler Application.Idle, idle
        Try
            action()
        Finally
            RemoveHandler Application.Idle, idle
        End Try
        Return texts
    End Function

End Class
