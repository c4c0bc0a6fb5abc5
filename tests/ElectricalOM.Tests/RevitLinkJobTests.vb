Imports ElectricalOMCommon
Imports Xunit

''' <summary>The Revit menu's items beside sync and export: add-in install, auto get, sync options, profile sync, Revit ids.</summary>
Public Class RevitLinkJobTests

    Public Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
    End Sub

    ''' <summary>
    ''' Installation, Revit 2027: the add-in's manifest, from the program's Revit8 folder, is written
    ''' into the user's Revit 2027 add-ins folder pointing at the program's add-in; without that folder
    ''' the item says it could not install.
    ''' </summary>
    <Fact>
    Public Sub InstallForRevit2027WritesTheManifestIntoTheUsersAddinsFolder()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim project As Global.ElectricalOM.main = Nothing
                texts.AddRange(Answering(Of Form)(Sub() project = Registered.OpenProject(), Nothing))
                ' The user's application data is the tests' own folder (XDG_CONFIG_HOME).
                Dim addins = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Autodesk", "Revit", "Addins", "2027")
                Assert.StartsWith(IO.Path.GetTempPath(), addins)
                If IO.Directory.Exists(addins) Then IO.Directory.Delete(addins, True)
                Dim install = Sub() Invoke(project, "Revit2016ToolStripMenuItem_Click", Member(project, "Revit2027ToolStripMenuItem"), EventArgs.Empty)

                texts.Clear()
                texts.AddRange(CableListJobTests.Confirming(install))
                Assert.Equal({"Message: Error installing add-in for Revit 2027" & vbCrLf & "Please contact support@vendor.example"}, texts)

                IO.Directory.CreateDirectory(addins)
                texts.Clear()
                texts.AddRange(CableListJobTests.Confirming(install))
                Assert.Equal({"Message: Successfully installed add-in for Revit 2027" & vbCrLf & "Please restart Revit 2027 to see the change."}, texts)
                Dim programDir = IO.Path.GetDirectoryName(GetType(Global.ElectricalOM.main).Assembly.Location)
                Dim manifest = XDocument.Load(IO.Path.Combine(addins, "RevitLinkOM8.addin")).Root
                Assert.Equal(IO.Path.Combine(programDir, "Revit8", "RevitLinkOM8.dll"), manifest.Element("AddIn").Element("Assembly").Value)
                Assert.Equal("RevitLinkOM.App", manifest.Element("AddIn").Element("FullClassName").Value)
            End Sub)
    End Sub

    ''' <summary>
    ''' Selection, Auto get/set: ticked, its timer polls the sync folder's message file, and a
    ''' circuit Revit selected there is selected in the tree, while a circuit selected in the tree is
    ''' written there for Revit; unticked, the polling stops.
    ''' </summary>
    <Fact>
    Public Sub AutoGetSelectsTheCircuitRevitSelected()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim link As String = Nothing
                Dim project = SyncedProject(texts, link)
                Try
                    Dim board = project.MultiThreadDbs.Single()
                    Dim item = Ctl(Of ToolStripMenuItem)(project, "AutoGetToolStripMenuItem")
                    item.Checked = True
                    texts.AddRange(CableListJobTests.Confirming(Sub() Invoke(project, "AutoGetToolStripMenuItem_Click", item, EventArgs.Empty)))
                    Dim timer = Ctl(Of Timer)(project, "revitTimer")
                    Assert.True(timer.Enabled)

                    Call New XElement("id", New XAttribute("id", "1022"), New XAttribute("t", "r_e")).Save(IO.Path.Combine(link, "eom_rvt_msg.xml"))
                    Dim until = Now.AddSeconds(20)
                    While project.TreeView1.SelectedNode IsNot board.Nodes(1) AndAlso Now < until
                        Application.DoEvents()
                        Threading.Thread.Sleep(50)
                    End While
                    Assert.Same(board.Nodes(1), project.TreeView1.SelectedNode)
                    Assert.False(IO.File.Exists(IO.Path.Combine(link, "eom_rvt_msg.xml")))
                    ' The other way: a circuit selected in the tree is passed to Revit.
                    project.TreeView1.SelectedNode = board.Nodes(0)
                    Dim sent = XDocument.Load(IO.Path.Combine(link, "eom_rvt_msg.xml")).Root
                    Assert.Equal({"1021", "e_r"}, {sent.@id, sent.@t})

                    item.Checked = False
                    texts.AddRange(CableListJobTests.Confirming(Sub() Invoke(project, "AutoGetToolStripMenuItem_Click", item, EventArgs.Empty)))
                    Assert.False(timer.Enabled)
                    Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled")), String.Join(vbLf, texts))
                Finally
                    GlobalData.RevitEnabled = False
                End Try
            End Sub)
    End Sub

    ''' <summary>
    ''' Sync options: the sync folder and an option set in the dialog are the project's, and Sync
    ''' reads the Revit export from that folder without asking for one.
    ''' </summary>
    <Fact>
    Public Sub SyncOptionsSetTheFolderSyncReads()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim project As Global.ElectricalOM.main = Nothing
                texts.AddRange(Answering(Of Form)(Sub() project = Registered.OpenProject(), Nothing))
                texts.AddRange(Answering(Of Form)(Sub() Registered.InsertSupply(project), Nothing))
                SetMember(project, "RevitAddInEnabled", True)
                GlobalData.RevitEnabled = True
                Try
                    Dim link = NewLinkFolder()
                    CableListJobTests.RevitBoard().Save(IO.Path.Combine(link, "rvt_eom.xml"))
                    texts.AddRange(Answering(Of Global.ElectricalOM.RevitOptions)(
                        Sub() Invoke(project, "SyncOptionsToolStripMenuItem_Click", Member(project, "SyncOptionsToolStripMenuItem"), EventArgs.Empty),
                        Sub(f)
                            Ctl(Of TextBox)(f, "TextBoxSyncDir").Text = link
                            Ctl(Of CheckBox)(f, "CheckBoxCompacted").Checked = True
                            f.BeginInvoke(New Action(Sub() Ctl(Of Button)(f, "OK_Button").PerformClick()))
                        End Sub))
                    Assert.Equal(link, project.ProjectData.Revit_LinkPath)
                    Assert.True(project.ProjectData.Revit_CompactedMode)

                    texts.Clear()
                    texts.AddRange(CableListJobTests.Confirming(Sub() Invoke(project, "SyncToolStripMenuItem_Click", Member(project, "SyncToolStripMenuItem"), EventArgs.Empty)))
                    Assert.Equal({"Warning: Start Sync from Revit process? Please confirm.", "Message: Successful Sync"}, texts)
                    Assert.Contains(project.MultiThreadDbs, Function(b) b.Rvt_Key = "1020")
                Finally
                    GlobalData.RevitEnabled = False
                End Try
            End Sub)
    End Sub

    ''' <summary>
    ''' Sync from Active EOM Family Profile: the active profile's family lists the synced circuits of
    ''' that family, and syncing the one chosen gives it the family's load and power factor.
    ''' </summary>
    <Fact>
    Public Sub SyncActiveProfileGivesTheFamilysLoadToItsCircuit()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim link As String = Nothing
                Dim project = SyncedProject(texts, link)
                Try
                    Dim circuit = CType(project.MultiThreadDbs.Single().Nodes(1), element)
                    ' The profiles the Revit add-in keeps in the data folder: the selected one with a single-phase final-circuit family.
                    Call New XElement("Profiles",
                        New XElement("Profile", New XAttribute("Name", "Other"), New XAttribute("Selected", "False")),
                        New XElement("Profile", New XAttribute("Name", "Active"), New XAttribute("Selected", "True"),
                            New XElement("Families", New XAttribute("Phase", "1"), New XAttribute("FC", "True"),
                                New XElement("Family", New XAttribute("Family", "Twin socket"), New XAttribute("watts", "3000"), New XAttribute("pf", "0.85"))))).Save(GlobalData.REVIT_EOM_MAP_File)
                    Try
                        texts.AddRange(CableListJobTests.Confirming(Sub() Invoke(project, "SyncActiveProfileToolStripMenuItem_Click", Member(project, "SyncActiveProfileToolStripMenuItem"), EventArgs.Empty)))
                        Dim f = Application.OpenForms.OfType(Of Global.ElectricalOM.RevitSyncActiveProfile)().Single()
                        Assert.Equal({"[1Ph FinalCircuit] - Twin socket"}, Ctl(Of ListBox)(f, "ListBox1").Items.Cast(Of String)())
                        Dim circuits = Ctl(Of ListBox)(f, "ListBox2")
                        Dim listed = circuits.Items.Cast(Of Object)().ToList()
                        circuits.SelectedItem = circuit
                        texts.AddRange(CableListJobTests.Confirming(Sub() Ctl(Of ToolStripButton)(f, "ToolStripButton1").PerformClick()))
                        f.Close()
                        Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled")), String.Join(vbLf, texts))
                        Assert.Equal(New Object() {circuit}, listed.ToArray())
                        Assert.Equal(3000, circuit._watt)
                        Assert.Equal(0.85, circuit._pf)
                    Finally
                        IO.File.Delete(GlobalData.REVIT_EOM_MAP_File)
                    End Try
                Finally
                    GlobalData.RevitEnabled = False
                End Try
            End Sub)
    End Sub

    ''' <summary>
    ''' Copy Revit IDs, Copy then Paste: a circuit of another project takes the Revit ids of the synced
    ''' circuit copied. A supply is no circuit to copy: Copy says so and Paste has nothing to give.
    ''' </summary>
    <Fact>
    Public Sub PasteRevitIdGivesTheCopiedCircuitsIdsToACircuitOfAnotherProject()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim link As String = Nothing
                Dim project = SyncedProject(texts, link)
                Try
                    Dim source = project.MultiThreadDbs.Single().Nodes.Cast(Of element)().Single(Function(n) n.Rvt_Key = "1022")
                    Dim other As Global.ElectricalOM.main = Nothing
                    texts.AddRange(Answering(Of Form)(Sub() other = Registered.OpenProject(), Nothing))
                    Dim supply As supply = Nothing
                    texts.AddRange(Answering(Of Form)(Sub() supply = Registered.InsertSupply(other), Nothing))
                    other.TreeView1.SelectedNode = supply
                    Click(other, "TPNToolStripMenuItem_Click", "TPNToolStripMenuItem", texts)
                    other.TreeView1.SelectedNode = supply.Nodes(0)
                    Click(other, "SinglePhElementToolStripMenuItem_Click", "SinglePhElementToolStripMenuItem", texts)
                    Dim target = CType(supply.Nodes(0).Nodes(0), element)
                    Dim copy = Sub() Invoke(project, "CopyRevitIDToolStripMenuItem_Click", Member(project, "CopyRevitIDToolStripMenuItem"), EventArgs.Empty)
                    Dim paste = Sub() Invoke(other, "PasteRevitIdToolStripMenuItem_Click", Member(other, "PasteRevitIdToolStripMenuItem"), EventArgs.Empty)

                    project.TreeView1.SelectedNode = project.TreeView1.Nodes(0)
                    texts.Clear()
                    texts.AddRange(CableListJobTests.Confirming(copy))
                    other.TreeView1.SelectedNode = target
                    texts.AddRange(CableListJobTests.Confirming(paste))
                    Assert.Equal({"Message: Please select a circuit first", "Message: Please copy the Revit ID circuit first from the correct project"}, texts)
                    Assert.True(String.IsNullOrEmpty(target.Rvt_Key))

                    project.TreeView1.SelectedNode = source
                    texts.Clear()
                    texts.AddRange(CableListJobTests.Confirming(copy))
                    other.TreeView1.SelectedNode = target
                    texts.AddRange(CableListJobTests.Confirming(paste))
                    Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled")), String.Join(vbLf, texts))
                    Assert.Equal("1022", target.Rvt_Key)
                    Assert.Equal(source.Rvt_FI_Id, target.Rvt_FI_Id)
                Finally
                    GlobalData.RevitEnabled = False
                End Try
            End Sub)
    End Sub

    ''' <summary>
    ''' Highlight Revit Elements and Display Revit ID: the synced board and circuits are marked in the
    ''' tree, a circuit inserted in the project is not; their texts show their Revit ids.
    ''' </summary>
    <Fact>
    Public Sub HighlightAndDisplayRevitIdMarkTheSyncedNodes()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim link As String = Nothing
                Dim project = SyncedProject(texts, link)
                Try
                    Dim board = project.MultiThreadDbs.Single()
                    project.TreeView1.SelectedNode = board
                    Click(project, "SinglePhElementToolStripMenuItem_Click", "SinglePhElementToolStripMenuItem", texts)
                    Dim own = board.Nodes.Cast(Of element)().Single(Function(n) String.IsNullOrEmpty(n.Rvt_Key))
                    For Each name In {"HighlightRevitElementsToolStripMenuItem", "DisplayRevitIDToolStripMenuItem"}
                        Dim item = Ctl(Of ToolStripMenuItem)(project, name)
                        item.Checked = True
                        Click(project, "HighlightRevitElementsToolStripMenuItem_CheckedChanged", name, texts)
                    Next
                    Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))
                    Assert.True(project.ProjectData.Revit_HighLightNodes)
                    Assert.True(project.ProjectData.Revit_DisplayID)
                    Assert.Equal(Color.Fuchsia, board.BackColor)
                    Assert.Equal(Color.Fuchsia, board.Nodes(0).BackColor)
                    Assert.NotEqual(Color.Fuchsia, own.BackColor)
                    Assert.EndsWith("[RVT: 1020]", board.Text)
                    Assert.EndsWith("[RVT: 1021]", board.Nodes(0).Text)
                    Assert.DoesNotContain("[RVT:", own.Text)
                Finally
                    GlobalData.RevitEnabled = False
                End Try
            End Sub)
    End Sub

    Private Shared Function NewLinkFolder() As String
        Return IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "eom-revitlink-" & Guid.NewGuid().ToString("N"))).FullName
    End Function

    ''' <summary>
    ''' A project with a supply, with the state a licence with the Revit link leaves, synced from a
    ''' Revit export of a board with three circuits (the second of the family "Twin socket").
    ''' </summary>
    Private Shared Function SyncedProject(texts As List(Of String), ByRef link As String) As Global.ElectricalOM.main
        Dim project As Global.ElectricalOM.main = Nothing
        texts.AddRange(Answering(Of Form)(Sub() project = Registered.OpenProject(), Nothing))
        texts.AddRange(Answering(Of Form)(Sub() Registered.InsertSupply(project), Nothing))
        SetMember(project, "RevitAddInEnabled", True)
        GlobalData.RevitEnabled = True
        link = NewLinkFolder()
        project.ProjectData.Revit_LinkPath = link
        Dim export = CableListJobTests.RevitBoard()
        export.Elements("elementOM").Single(Function(x) x.@rvt_id = "1030").Remove()
        export.Elements("elementOM").Single(Function(x) x.@rvt_id = "1022").SetAttributeValue("prof_Family", "Twin socket")
        export.Save(IO.Path.Combine(link, "rvt_eom.xml"))
        Dim synced = CableListJobTests.Confirming(Sub() Invoke(project, "SyncToolStripMenuItem_Click", Member(project, "SyncToolStripMenuItem"), EventArgs.Empty))
        Assert.Contains("Message: Successful Sync", synced)
        Return project
    End Function

End Class
