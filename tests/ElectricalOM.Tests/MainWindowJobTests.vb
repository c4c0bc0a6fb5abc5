Imports ElectricalOMCommon
Imports Xunit

''' <summary>The main window's own items (closing, window layout, memory, maintenance, help) and the options dialog's jobs.</summary>
Public Class MainWindowJobTests

    Public Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
    End Sub

    ''' <summary>The main window's menu item clicked: its handler called as the click reaches it; the boxes' texts.</summary>
    Private Shared Function Click(window As Global.ElectricalOM.mainform, item As String, Optional handler As String = Nothing) As List(Of String)
        Return Answering(Of Form)(Sub() Invoke(window, If(handler, item & "_Click"), Member(window, item), EventArgs.Empty), Nothing)
    End Function

    ''' <summary>The main window with two unchanged projects, the second one active.</summary>
    Private Shared Function TwoProjects(texts As List(Of String)) As Global.ElectricalOM.main()
        Dim first As Global.ElectricalOM.main = Nothing
        texts.AddRange(Answering(Of Form)(Sub() first = Registered.OpenProject(), Nothing))
        Dim window = CType(first.MdiParent, Global.ElectricalOM.mainform)
        texts.AddRange(Click(window, "NewFileToolStripMenuItem", "ShowNewForm"))
        Dim second = window.MdiChildren.OfType(Of Global.ElectricalOM.main)().Single(Function(m) m IsNot first)
        Assert.Same(second, window.ActiveMain)
        For Each m In {first, second}
            SetMember(m, "isSave", "")
        Next
        Return {first, second}
    End Function

    ' The tabs' menu, Close: the active project closes, the other stays.
    <Fact>
    Public Sub TabMenuCloseClosesTheActiveProjectOnly()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim projects = TwoProjects(texts)
                Dim window = CType(projects(0).MdiParent, Global.ElectricalOM.mainform)
                texts.AddRange(Click(window, "ΚλείσιμοToolStripMenuItem"))
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled")), String.Join(vbLf, texts))
                Assert.True(projects(1).IsDisposed)
                Assert.Same(projects(0), Assert.Single(window.MdiChildren))
            End Sub)
    End Sub

    ' File, Exit: a changed project asks to save; Cancel keeps everything open, an unchanged one lets the window close.
    <Fact>
    Public Sub ExitAsksForAChangedProjectAndClosesTheWindowOtherwise()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim project As Global.ElectricalOM.main = Nothing
                texts.AddRange(Answering(Of Form)(Sub() project = Registered.OpenProject(), Nothing))
                Dim window = CType(project.MdiParent, Global.ElectricalOM.mainform)
                SetMember(project, "isSave", "*")
                Dim said = Click(window, "ExitToolStripMenuItem", "ExitToolsStripMenuItem_Click")
                Assert.Contains(said, Function(t) t.StartsWith("ElectricalOM Project: Save changes?"))
                Assert.False(window.IsDisposed)
                Assert.False(project.IsDisposed)

                SetMember(project, "isSave", "")
                said = Click(window, "ExitToolStripMenuItem", "ExitToolsStripMenuItem_Click")
                Assert.Empty(said)
                Assert.True(CBool(Member(project, "ClosedCompleted")))
                Assert.True(window.IsDisposed)
            End Sub)
    End Sub

    ' Window, Tile vertical: the projects side by side, each half the width of the window's client area.
    <Fact>
    Public Sub TileVerticalPutsTheProjectsSideBySide()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim projects = TwoProjects(texts)
                Dim window = CType(projects(0).MdiParent, Global.ElectricalOM.mainform)
                window.Size = New Size(1200, 900)
                texts.AddRange(Click(window, "TileVerticalToolStripMenuItem"))
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled")), String.Join(vbLf, texts))
                Dim area = window.Controls.OfType(Of MdiClient)().Single().ClientSize.Width
                Assert.Equal(projects(0).Top, projects(1).Top)
                Assert.InRange(Math.Abs(projects(0).Left - projects(1).Left), area \ 2 - 4, area \ 2 + 4)
                Assert.All(projects, Sub(p) Assert.InRange(p.Width, area \ 2 - 4, area \ 2 + 4))
            End Sub)
    End Sub

    ' Maintenance, Monitor memory: the active project's status bar shows the handle count while it is ticked;
    ' Window, Clean memory refreshes the status bar.
    <Fact>
    Public Sub MonitorMemoryShowsTheHandleCountInTheStatusBar()
        Ui.Run(
            Sub()
                Dim project As Global.ElectricalOM.main = Nothing
                Answering(Of Form)(Sub() project = Registered.OpenProject(), Nothing)
                Dim window = CType(project.MdiParent, Global.ElectricalOM.mainform)
                Dim status = CType(Member(project, "ToolStripStatusLabel1"), ToolStripLabel)
                Dim item = CType(Member(window, "MonitorMemoryToolStripMenuItem"), ToolStripMenuItem)
                Try
                    item.PerformClick()
                    Assert.Contains("*(Memory Handles: ", status.Text)
                    status.Text = ""
                    Click(window, "CleanMemoryToolStripMenuItem")
                    Assert.Contains("*(Memory Handles: ", status.Text)
                Finally
                    item.PerformClick()
                End Try
                Assert.DoesNotContain("Memory Handles", status.Text)
            End Sub)
    End Sub

    ''' <summary>The program's Settings key value HelpAddress set to folder for the action, then put back.</summary>
    Private Shared Sub WithHelpFolder(folder As String, action As Action)
        Using key = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(CStr(Member(ProgramType("Functions"), "regPathToMyApp")) & "\Settings")
            Dim was = key.GetValue("HelpAddress")
            key.SetValue("HelpAddress", folder)
            Try
                action()
            Finally
                If was Is Nothing Then key.DeleteValue("HelpAddress", False) Else key.SetValue("HelpAddress", was)
            End Try
        End Using
    End Sub

    ' Help, User manual: the manual of the program's language is opened from the help folder. No
    ' viewer is here: the "manual" the test puts there is a script, run as the system runs an opened file.
    <Fact>
    Public Sub UserManualOpensTheManualFromTheHelpFolder()
        Ui.Run(
            Sub()
                Dim project As Global.ElectricalOM.main = Nothing
                Answering(Of Form)(Sub() project = Registered.OpenProject(), Nothing)
                Dim window = CType(project.MdiParent, Global.ElectricalOM.mainform)
                Dim folder = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "eom-help-" & Guid.NewGuid().ToString("N"))).FullName
                Dim opened = IO.Path.Combine(folder, "opened")
                Dim manual = IO.Path.Combine(folder, If(Electrical2OMeditionFunctions.lang = "_en", "ElectricalOM_Manual_EN.pdf", "ElectricalOM_Manual_GR.pdf"))
                IO.File.WriteAllText(manual, "#!/bin/sh" & vbLf & "echo ""$0"" > '" & opened & "'" & vbLf)
                Process.Start("chmod", "755 """ & manual & """").WaitForExit()
                Dim said As List(Of String) = Nothing
                WithHelpFolder(folder, Sub() said = Click(window, "ΕγχειριδιοΧρήσηςToolStripMenuItem"))
                Assert.Empty(said)
                For i = 1 To 100
                    If IO.File.Exists(opened) AndAlso IO.File.ReadAllText(opened).Trim() <> "" Then Exit For
                    Threading.Thread.Sleep(100)
                Next
                Assert.Equal(manual, IO.File.ReadAllText(opened).Trim())

                ' The knowledge base is not in that folder: the program says it cannot open it.
                WithHelpFolder(folder, Sub() said = Click(window, "KnowladgebaseToolStripMenuItem"))
                Assert.Equal({"Error: Cannot find the specified file"}, said.ToArray())
            End Sub)
    End Sub

    ' Maintenance, Install UK forms Access runtime: a script that fetches the installer from the help
    ' folder and runs it unattended; it is a Windows script, which this system refuses to run.
    <Fact>
    Public Sub AccessRuntimeItemWritesTheInstallScriptForTheHelpFolder()
        Ui.Run(
            Sub()
                Dim project As Global.ElectricalOM.main = Nothing
                Answering(Of Form)(Sub() project = Registered.OpenProject(), Nothing)
                Dim window = CType(project.MdiParent, Global.ElectricalOM.mainform)
                Dim folder = IO.Path.Combine(IO.Path.GetTempPath(), "eom-help-" & Guid.NewGuid().ToString("N"))
                Dim script = Functions.TempDirectory() & "access_runtime.bat"
                If IO.File.Exists(script) Then IO.File.Delete(script)
                Dim said As List(Of String) = Nothing
                WithHelpFolder(folder, Sub() said = Click(window, "InstallUKFormsAccessRuntimeToolStripMenuItem"))
                Dim lines = IO.File.ReadAllLines(script)
                Assert.StartsWith("powershell ""Import-Module BitsTransfer; Start-BitsTransfer '" & folder & "/AccessDatabaseEngine_X64.exe' '" & Functions.TempDirectory(), lines(0))
                Assert.EndsWith(".exe"" /passive", lines(1))
                Assert.Equal({"Error: Access denied"}, said.ToArray())
            End Sub)
    End Sub

    Private Shared Function Options(project As Global.ElectricalOM.main, answer As Action(Of Global.ElectricalOM.OptionsNew)) As List(Of String)
        Return Answering(Of Global.ElectricalOM.OptionsNew)(Sub() Invoke(project, "ΡυθμίσειςToolStripMenuItem_Click", Member(project, "ΡυθμίσειςToolStripMenuItem"), EventArgs.Empty),
            Sub(f)
                answer(f)
                Ctl(Of Button)(f, "OK_Button").PerformClick()
            End Sub)
    End Function

    ' Options, company logo: the picked image is stored and is the logo of the next new project's
    ' info (the reports' logo); Reset gives the next project the program's own logo again.
    <Fact>
    Public Sub LogoPickedInOptionsIsTheNextNewProjectsLogo()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim project As Global.ElectricalOM.main = Nothing
                texts.AddRange(Answering(Of Form)(Sub() project = Registered.OpenProject(), Nothing))
                Dim window = CType(project.MdiParent, Global.ElectricalOM.mainform)
                Dim logo = IO.Path.Combine(IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "eom-logo-" & Guid.NewGuid().ToString("N"))).FullName, "logo.png")
                Using b As New Bitmap(37, 23)
                    b.Save(logo, Imaging.ImageFormat.Png)
                End Using
                Try
                    texts.AddRange(Options(project, Sub(f) texts.AddRange(Answering(Of Form)(Sub() Invoke(f, "PictureBoxLogo_Click", Member(f, "PictureBoxLogo"), EventArgs.Empty), Sub(d) ChooseFile(d, logo)))))
                    Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled")), String.Join(vbLf, texts))
                    Assert.Equal(logo, CStr(Functions.ValitadeRegistry().GetValue("TextBoxLogo")))
                    texts.AddRange(Click(window, "NewFileToolStripMenuItem", "ShowNewForm"))
                    Dim second = window.ActiveMain
                    Assert.NotSame(project, second)
                    Assert.Equal(logo, second.ProjectData.ProjectInfo.LogoDir)
                    Assert.Equal(New Size(37, 23), CType(Member(Member(second.Options, "ProjectInfoControl1"), "PictureBoxLogo"), PictureBox).Image.Size)
                Finally
                    texts.AddRange(Options(project, Sub(f) Invoke(f, "ButtonResetLogo_Click", Member(f, "ButtonResetLogo"), EventArgs.Empty)))
                End Try
                Assert.Equal("", CStr(Functions.ValitadeRegistry().GetValue("TextBoxLogo")))
                texts.AddRange(Click(window, "NewFileToolStripMenuItem", "ShowNewForm"))
                Assert.Equal("", window.ActiveMain.ProjectData.ProjectInfo.LogoDir)
            End Sub)
    End Sub

    ' Options, Cmax: ticked, the boards' maximum fault levels are worked out with the voltage factor 1.1.
    <Fact>
    Public Sub CmaxTickedRaisesTheMaximumFaultLevels()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim board = CType(net.ThreePhase.Parent, db)
                Dim was As Boolean
                texts.AddRange(Options(net.Project, Sub(f)
                                                        was = f.CheckBoxCmax.Checked
                                                        f.CheckBoxCmax.Checked = False
                                                        f.CheckBoxCmax105.Checked = False
                                                    End Sub))
                texts.AddRange(Answering(Of Form)(Sub() net.Project.updatecalcs(False), Nothing))
                Dim before = net.ThreePhase.maxIsc
                Assert.Equal(1.0, board.Cmax)
                Try
                    texts.AddRange(Options(net.Project, Sub(f) f.CheckBoxCmax.Checked = True))
                    Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))
                    Assert.Equal(1.1, board.Cmax)
                    Assert.True(net.ThreePhase.maxIsc > before, before & " " & net.ThreePhase.maxIsc)
                Finally
                    texts.AddRange(Options(net.Project, Sub(f) f.CheckBoxCmax.Checked = was))
                End Try
            End Sub)
    End Sub

    ' Options, colour scheme and language are taken at the next start: closing the dialog says so, and stores them.
    <Fact>
    Public Sub ColourSchemeChangedAsksForARestartAndIsStored()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim project As Global.ElectricalOM.main = Nothing
                texts.AddRange(Answering(Of Form)(Sub() project = Registered.OpenProject(), Nothing))
                Dim was = -1
                Dim chosen = ""
                Dim said = Options(project, Sub(f)
                                                Dim box = Ctl(Of ComboBox)(f, "ComboBoxColorScheme")
                                                was = box.SelectedIndex
                                                box.SelectedIndex = If(was = 1, 0, 1)
                                                chosen = box.Text
                                            End Sub)
                Try
                    Assert.Equal({"Message: You must restart the application for changes to take effect"}, said.ToArray())
                    Assert.Equal(chosen, CStr(Functions.ValitadeRegistry().GetValue("ComboBoxColorScheme")))
                Finally
                    Options(project, Sub(f) Ctl(Of ComboBox)(f, "ComboBoxColorScheme").SelectedIndex = was)
                End Try
                ' The same scheme again: nothing to restart for.
                Assert.Empty(Options(project, Sub(f) Ctl(Of ComboBox)(f, "ComboBoxColorScheme").SelectedIndex = was))
            End Sub)
    End Sub

    ' Options, phase texts, Update way labels (answered OK): the ways of the boards already drawn are
    ' labelled with the phase texts set; Predefined puts L1, L2, L3 back.
    <Fact>
    Public Sub PhaseTextsSetInOptionsLabelTheWaysOfTheBoards()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim feeder = Member(CType(net.ThreePhase.Parent, db).Tag, "Internal")
                Dim labels = Function() Enumerable.Range(0, 6).Select(Function(i) CStr(Member(Member(CallByName(feeder, "WayShapes", CallType.Method, CUInt(i)), "_label_one"), "TextString"))).ToArray()
                Dim before = labels()
                Assert.Contains(before, Function(t) t.Contains("L2"))
                ' Message boxes answered OK (before the dialog's answering closes them).
                Dim pressOk As EventHandler = Sub(sender, e)
                                                  For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible AndAlso x.GetType().Name = "MessageBoxForm").ToList()
                                                      texts.Add(f.Text & ": " & CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(f)))
                                                      f.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
                                                  Next
                                              End Sub
                Dim update = Sub(l1 As String, l2 As String, l3 As String)
                                 AddHandler Application.Idle, pressOk
                                 Try
                                     texts.AddRange(Options(net.Project, Sub(f)
                                                                             Ctl(Of TextBox)(f, "TextBoxL1txt").Text = l1
                                                                             Ctl(Of TextBox)(f, "TextBoxL2txt").Text = l2
                                                                             Ctl(Of TextBox)(f, "TextBoxL3txt").Text = l3
                                                                             If l1 = "" Then Invoke(f, "ButtonPredefinedPhaseTxt_Click", Member(f, "ButtonPredefinedPhaseTxt"), EventArgs.Empty)
                                                                             Invoke(f, "ButtonUpdateWayLabels_Click", Member(f, "ButtonUpdateWayLabels"), EventArgs.Empty)
                                                                         End Sub))
                                 Finally
                                     RemoveHandler Application.Idle, pressOk
                                 End Try
                             End Sub
                Try
                    update("R", "Y", "B")
                    Assert.Contains("Message: Update way labels in schematic?", texts)
                    Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled")), String.Join(vbLf, texts))
                    Assert.Equal(before.Select(Function(t) t.Replace("L1", "R").Replace("L2", "Y").Replace("L3", "B")).ToArray(), labels())
                Finally
                    update("", "", "")
                End Try
                Assert.Equal(before, labels())
            End Sub)
    End Sub

    ' Maintenance, Purge figures: a board drawn while out of the tree (as an interrupted paste leaves
    ' one) has its figure taken off the schematic; the supply in the tree keeps its own.
    <Fact>
    Public Sub PurgeFiguresRemovesTheFigureOfABoardOutOfTheTree()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim window = CType(net.Project.MdiParent, Global.ElectricalOM.mainform)
                Dim board = CType(net.ThreePhase.Parent, db)
                Dim feeder = Member(board.Tag, "Internal")
                Dim entities = Function() net.Project._schematics_control.ActiveDoc.Model.Entities.Cast(Of Object)().ToList()
                Assert.Contains(feeder, entities())
                ' The board taken out of the tree and drawn again.
                board.Remove()
                CallByName(board.Tag, "AddFigure", CallType.Method)
                Assert.Contains(feeder, entities())
                texts.AddRange(Click(window, "PurgeFiguresToolStripMenuItem"))
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled")), String.Join(vbLf, texts))
                Assert.DoesNotContain(feeder, entities())
                Assert.Contains(Member(net.Supply.Tag, "Internal"), entities())
            End Sub)
    End Sub

    ' Maintenance, Fix mirrored labels: the count of texts turned over is given; with none, the
    ' project is left unchanged.
    <Fact>
    Public Sub FixMirroredLabelsSaysHowManyWereFixed()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim window = CType(net.Project.MdiParent, Global.ElectricalOM.mainform)
                SetMember(net.Project, "isSave", "")
                Dim said = Click(window, "FixMirroredLabelsToolStripMenuItem")
                Assert.Equal({"Message: 0 label(s) fixed."}, said.ToArray())
                Assert.Equal("", net.Project.isSave)
            End Sub)
    End Sub

    ' Maintenance, Enable .NET 3.5: the dialog's Enable button runs the program's own setup script,
    ' which is not in the sources: the program says it cannot find it.
    <Fact>
    Public Sub EnableNet35RunsTheProgramsSetupScript()
        Ui.Run(
            Sub()
                Dim project As Global.ElectricalOM.main = Nothing
                Answering(Of Form)(Sub() project = Registered.OpenProject(), Nothing)
                Dim window = CType(project.MdiParent, Global.ElectricalOM.mainform)
                Dim said As New List(Of String)
                Dim shown = False
                said.AddRange(Answering(Of FrameWork35)(Sub() Invoke(window, "Enablenet35FrameworkToolStripMenuItem_Click", Member(window, "Enablenet35FrameworkToolStripMenuItem"), EventArgs.Empty),
                    Sub(f)
                        shown = True
                        said.AddRange(Answering(Of Form)(Sub() Invoke(f, "Button1_Click", Member(f, "Button1"), EventArgs.Empty), Nothing))
                        f.Close()
                    End Sub))
                Assert.True(shown)
                Assert.Equal({"Error: Cannot find the specified file"}, said.ToArray())
            End Sub)
    End Sub

    ' Options, circuit prefix and description in separate lines: a circuit's label puts its
    ' description under its prefix instead of after a hyphen.
    <Fact>
    Public Sub PrefixAndDescriptionInSeparateLines()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim circuit = net.SinglePhase
                circuit.PlanPrefix = "C7"
                circuit._Description = "Sockets"
                Dim was As Boolean
                Dim label = Function() circuit.DescriptionWithPrefixNewLineOrNot("")
                texts.AddRange(Options(net.Project, Sub(f)
                                                        was = Ctl(Of CheckBox)(f, "CheckBoxPrefixDescriptionLine").Checked
                                                        Ctl(Of CheckBox)(f, "CheckBoxPrefixDescriptionLine").Checked = True
                                                    End Sub))
                Try
                    Assert.StartsWith("C7" & vbNewLine & "Sockets", label())
                    texts.AddRange(Options(net.Project, Sub(f) Ctl(Of CheckBox)(f, "CheckBoxPrefixDescriptionLine").Checked = False))
                    Assert.StartsWith("C7-Sockets", label())
                Finally
                    texts.AddRange(Options(net.Project, Sub(f) Ctl(Of CheckBox)(f, "CheckBoxPrefixDescriptionLine").Checked = was))
                End Try
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled")), String.Join(vbLf, texts))
            End Sub)
    End Sub

    ' Options, Update label height: the heights set in its dialog are the project's, and the final
    ' circuits' labels on every page take theirs.
    <Fact>
    Public Sub LabelHeightSetFromOptionsResizesTheCircuitsLabels()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim figure = CType(Member(net.ThreePhase.Tag, "Internal"), MiviTro.Professional.vdPrimaries.vdFigure)
                ' The circuit's label, as the options' Update circuit labels writes it.
                CallByName(net.ThreePhase.Tag, "GeneralDescription", CallType.Method)
                Dim label = Member(figure, "_label_one")
                Dim before = CDbl(Member(label, "Height"))
                Dim height = If(before > 1.5, 0.75D, 1.75D)
                texts.AddRange(Options(net.Project, Sub(f) texts.AddRange(Answering(Of Global.ElectricalOM.SchematicLabelsHeight)(
                    Sub() Invoke(f, "ButtonUpdateLabelHeight_Click", Member(f, "ButtonUpdateLabelHeight"), EventArgs.Empty),
                    Sub(d)
                        Ctl(Of NumericUpDown)(d, "NumericUpDownFC").Value = height
                        Ctl(Of RadioButton)(d, "RadioButton3").Checked = True
                        Invoke(d, "OK_Button_Click", Member(d, "OK_Button"), EventArgs.Empty)
                    End Sub))))
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled")), String.Join(vbLf, texts))
                Assert.Equal(CDbl(height), net.Project.ProjectData.LabelSize.FCs)
                Assert.True(net.Project.ProjectData.LabelSize.FCUse)
                Dim factor = net.Project._schematics_control._ptr_root.LabelHeightFactor(figure.Layer)
                Assert.Equal(If(factor = 1, CDbl(height), PelmeRa.RootContainer.ScaledLabelHeight(height, factor)), CDbl(Member(label, "Height")), 6)
            End Sub)
    End Sub

    ' Maintenance, Recreate protective devices: every device of the active project is raised again,
    ' so a circuit's device symbol gone from its way is drawn anew.
    <Fact>
    Public Sub RecreateProtectiveDevicesDrawsTheDevicesAgain()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim window = CType(net.Project.MdiParent, Global.ElectricalOM.mainform)
                Dim feeder = Member(CType(net.ThreePhase.Parent, db).Tag, "Internal")
                Dim devices = Function() CType(CallByName(feeder, "getDevicesOfWay", CallType.Method, 0, False), IEnumerable).Cast(Of MiviTro.Professional.vdPrimaries.vdFigure)().ToList()
                Dim gone = Assert.Single(devices())
                gone.Deleted = True
                texts.AddRange(Click(window, "RecreateProtectiveDevicesToolStripMenuItem"))
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled")), String.Join(vbLf, texts))
                Dim drawn = Assert.Single(devices())
                Assert.NotSame(gone, drawn)
                Assert.False(drawn.Deleted)
                Assert.Equal(gone.GetType(), drawn.GetType())
            End Sub)
    End Sub

    ' Export, MobileEOM, All: the wizard taken through with its defaults and a file chosen; the file
    ' holds the project's board and its circuits under the supply.
    <Fact>
    Public Sub MobileEomExportAllWritesTheBoardAndItsCircuits()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim window = CType(net.Project.MdiParent, Global.ElectricalOM.mainform)
                Dim board = CType(net.ThreePhase.Parent, db)
                Dim file = NewExportFile()
                texts.AddRange(Exporting(Sub() Invoke(window, "AllToolStripMenuItem_Click", Member(window, "AllToolStripMenuItem"), EventArgs.Empty), file))
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("Error")), String.Join(vbLf, texts))
                Assert.Contains("Message: Successful export of MobileEOM file", texts)
                Dim origin = XDocument.Load(file).Root.Element("Origin")
                Assert.Equal(net.Supply.Text, origin.Attribute("Description").Value)
                Dim written = Assert.Single(origin.Elements("DB"))
                Assert.Equal(board.Key, written.Attribute("ID").Value)
                Assert.Equal({net.ThreePhase.Key, net.SinglePhase.Key}, written.Elements("FC").Select(Function(x) x.Attribute("ID").Value).ToArray())
                ' The three-phase circuit on all three phases (L123), the single-phase one on L1.
                Assert.Equal({CStr(CInt(MobileEOMFunctionsCommon.MobileEOMPhaseEnum.L123)), CStr(CInt(MobileEOMFunctionsCommon.MobileEOMPhaseEnum.L1))}, written.Elements("FC").Select(Function(x) x.Attribute("Phase").Value).ToArray())
            End Sub)
    End Sub

    ' Export, MobileEOM, Selected, of a board whose cable the mobile app's list does not hold: the
    ' export says so, naming the board with its supply, and writes the board with the default cable's
    ' CPC type.
    <Fact>
    Public Sub MobileEomExportSelectedWarnsOfABoardsCableTheAppDoesNotList()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim window = CType(net.Project.MdiParent, Global.ElectricalOM.mainform)
                Dim board = CType(net.ThreePhase.Parent, db)
                ' The app's list (shipped) holds every cable of the catalogue: a cable past its end, as
                ' a project of a later catalogue names it.
                board.cable = Electrical2OMeditionFunctions.cables.Count
                MobileEOMFunctions.setCableID_CPCTypes()
                Dim defaultType = MobileEOMFunctions.dicCableID_CPCTypes("0")(0)
                net.Project.TreeView1.SelectedNode = board
                Dim file = NewExportFile()
                texts.AddRange(Exporting(Sub() Invoke(window, "SelectedToolStripMenuItem_Click", Member(window, "SelectedToolStripMenuItem"), EventArgs.Empty), file))
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("Error: Error exporting")), String.Join(vbLf, texts))
                Assert.Contains("Error: Error during export. The cable of " & net.Supply.Text & " -> " & board.Description & " cannot be exported", String.Join(vbLf, texts))
                Assert.Contains("Message: Successful export of MobileEOM file", texts)
                Dim written = Assert.Single(XDocument.Load(file).Root.Element("Origin").Elements("DB"))
                Assert.Equal(board.Key, written.Attribute("ID").Value)
                Assert.Equal(defaultType, written.Attribute("CPCTypeID").Value)
            End Sub)
    End Sub

    Private Shared Function NewExportFile() As String
        Return IO.Path.Combine(IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "eom-meom-" & Guid.NewGuid().ToString("N"))).FullName, "Export.MobileEOM")
    End Function

    ''' <summary>
    ''' The export run with the mobile app's cable and CPC lists the program ships (read again from its
    ''' resources). The wizard is taken on with Next to its end and Finish, the file chosen in the save
    ''' dialog; the boxes' texts.
    ''' </summary>
    Private Shared Function Exporting(action As Action, file As String) As List(Of String)
        Dim texts As New List(Of String)
        Dim idle As EventHandler =
            Sub(s, e)
                For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible).ToList()
                    If f.GetType().Name = "MessageBoxForm" Then
                        texts.Add(f.Text & ": " & CStr(Member(f, "msgbox_text")))
                        f.Close()
                    ElseIf f.GetType().Name = "UnhandleExceptionMessage" Then
                        texts.Add("Unhandled: " & Member(f, "exeption").ToString())
                        f.Close()
                    ElseIf TypeOf f Is Global.ElectricalOM.MobileEOMExportWizard Then
                        Dim buttons = Ctl(Of Control)(f, "WizardControl1").Controls.OfType(Of FlowLayoutPanel)().Single().Controls.OfType(Of Button)().ToList()
                        For i = 1 To 10
                            If f.DialogResult = DialogResult.OK Then Exit For
                            Dim finish = buttons.Single(Function(b) b.Text = "Finish")
                            If finish.Visible Then finish.PerformClick() Else buttons.Single(Function(b) b.Text = "Next >").PerformClick()
                        Next
                    ElseIf Not TypeOf f Is Global.ElectricalOM.mainform AndAlso Not TypeOf f Is Global.ElectricalOM.main Then
                        ChooseFile(f, file)
                    End If
                Next
            End Sub
        AddHandler Application.Idle, idle
        Try
            action()
        Finally
            RemoveHandler Application.Idle, idle
            MobileEOMFunctions.dicCableID_CPCTypes = Nothing
            MobileEOMFunctions.dicCPCID_Description = Nothing
        End Try
        Return texts
    End Function

End Class
