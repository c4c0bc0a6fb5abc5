' Drives the project window's Operations and Libraries menu items by calling their click handlers,
' answering each dialog they open and every message box, then checks the project data, tree nodes
' or files the dialog changed. Each test builds its own network inside Ui.Run and gathers message
' texts into a list; an empty list means no message box and no unhandled-error form appeared.
' Driving hooks Application.Idle so that dialogs shown modally by a handler are answered while
' that handler's call is still on the stack. Answers for one dialog type are taken in order, one
' per newly visible form of that type. Tests that change shared files or the working directory put
' them back in Finally blocks.
Imports ElectricalOMCommon
Imports Xunit

''' <summary>The project window's Operations-menu settings and tools, driven from their menu items.</summary>
Public Class SettingsJobTests

    ''' <summary>
    ''' xUnit makes a new instance per test, so this preparation runs before every test's network is
    ''' built.
    ''' </summary>
    Public Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
    End Sub

    ''' <summary>
    ''' Auto cable ID numbering with the cable ID prefixes ticked for boards and final circuits:
    ''' OK numbers the board "c-d-1" and its circuits "c-f-1" and "c-f-2", and the project keeps
    ''' the settings for the next time.
    ''' </summary>
    <Fact>
    Public Sub CableIDNumberingNumbersTheBoardAndItsCircuits()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                ' The single answer is applied to the first CableIDNumbering form that becomes
                ' visible while the menu handler runs.
                texts.AddRange(Driving(
                    Sub() Menu(project, "ΑυτόματηΑρίθμισηΚαλωδίωνToolStripMenuItem_Click", "ΑυτόματηΑρίθμισηΚαλωδίωνToolStripMenuItem"),
                    Sub(f As Global.ElectricalOM.CableIDNumbering)
                        Ctl(Of CheckBox)(f, "CheckBoxCableIDDB").Checked = True
                        Ctl(Of CheckBox)(f, "CheckBoxEnableFC").Checked = True
                        Ctl(Of CheckBox)(f, "CheckBoxCableIDFC").Checked = True
                        ' OK is posted with BeginInvoke so the click runs after the idle handler
                        ' has finished with the form, not in the middle of it.
                        f.BeginInvoke(New Action(Sub() Ctl(Of Button)(f, "OK_Button").PerformClick()))
                    End Sub))
                ' No message box and no unhandled-error form appeared during the numbering.
                Assert.True(texts.Count = 0, String.Join(vbLf, texts))
                Dim board = CType(net.SinglePhase.Parent, db)
                ' The board takes the board prefix and the circuits the final-circuit prefix, each
                ' counter starting at 1; the three-phase circuit comes out as 1 and the
                ' single-phase one as 2.
                Assert.Equal({"c-d-1", "c-f-1", "c-f-2"}, {board.CableID, net.ThreePhase.CableID, net.SinglePhase.CableID})
                ' The ticked options are kept in the project data as well as applied, so the
                ' dialog can reopen with them.
                Assert.True(project.ProjectData.CableIDAutoNo.UseFC)
                Assert.Equal("c-f-", project.ProjectData.CableIDAutoNo.FCPref)
            End Sub)
    End Sub

    ''' <summary>
    ''' Lock project: a password set in its dialog locks the project; the next time the item asks
    ''' for it, refuses a wrong one, and with the right one lets the user unlock the project.
    ''' </summary>
    <Fact>
    Public Sub LockedProjectAsksForItsPasswordAndUnlocks()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                ' The same handler call is reused for both runs, since the second run must meet
                ' the dialog in its locked state.
                Dim lock = Sub() Menu(project, "LockProjectToolStripMenuItem_Click", "LockProjectToolStripMenuItem")
                texts.AddRange(Driving(lock,
                    Sub(f As Global.ElectricalOM.ProjectLock)
                        ' While the project is unlocked, the dialog offers no unlock button.
                        Assert.False(Ctl(Of Button)(f, "ButtonUnlock").Visible)
                        Ctl(Of TextBox)(f, "TextBoxPassword").Text = "secret"
                        Ctl(Of TextBox)(f, "TextBoxLockedBy").Text = "Ann"
                        f.BeginInvoke(New Action(Sub() Ctl(Of Button)(f, "OK_Button").PerformClick()))
                    End Sub))
                ' Setting the password yields exactly one message box, and the name and password
                ' are stored on the project.
                Assert.Equal({"Message: Project locked details updated."}, texts)
                Assert.Equal("secret", project.ProjectData.LockPassword)
                Assert.Equal("Ann", project.ProjectData.LockByName)
                ' Cleared so that the second run's messages are compared on their own.
                texts.Clear()
                ' Three answers for three showings of ProjectLock: a wrong password, then the
                ' right one, then the unlock view; Driving drops hidden forms from its seen set,
                ' so each reshowing counts as a new form.
                texts.AddRange(Driving(lock,
                    Sub(f As Global.ElectricalOM.ProjectLock)
                        ' Once the project is locked, the locked-by name cannot be edited.
                        Assert.True(Ctl(Of TextBox)(f, "TextBoxLockedBy").ReadOnly)
                        Ctl(Of TextBox)(f, "TextBoxPassword").Text = "guess"
                        f.BeginInvoke(New Action(Sub() Ctl(Of Button)(f, "OK_Button").PerformClick()))
                    End Sub,
                    Sub(f As Global.ElectricalOM.ProjectLock)
                        Ctl(Of TextBox)(f, "TextBoxPassword").Text = "secret"
                        f.BeginInvoke(New Action(Sub() Ctl(Of Button)(f, "OK_Button").PerformClick()))
                    End Sub,
                    Sub(f As Global.ElectricalOM.ProjectLock)
                        ' The unlock button appears only after the correct password has been
                        ' accepted.
                        Assert.True(Ctl(Of Button)(f, "ButtonUnlock").Visible)
                        f.BeginInvoke(New Action(Sub() Ctl(Of Button)(f, "ButtonUnlock").PerformClick()))
                    End Sub))
                ' The warning comes before the first password prompt, and each password answer
                ' gets its own message, in this order.
                Assert.Equal({"Warning: Project is locked by a user. Please enter the password to access.", "Message: Wrong password", "Message: Correct password", "Message: Project Unlocked."}, texts)
                ' Unlocking leaves the password as an empty string, not Nothing.
                Assert.Equal("", project.ProjectData.LockPassword)
            End Sub)
    End Sub

    ''' <summary>Notes: a document added in the extra documents dialog, named and written, is the project's.</summary>
    <Fact>
    Public Sub NoteAddedInTheDialogIsTheProjects()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                texts.AddRange(Driving(
                    Sub() Menu(project, "ΣημειώσειςToolStripMenuItem_Click", "ΣημειώσειςToolStripMenuItem"),
                    Sub(f As Global.ElectricalOM.ProjectNotes)
                        ' The first TextBox directly on the form is the one that becomes the
                        ' notes' title, as the title assertion below shows.
                        Dim boxes = f.Controls.OfType(Of TextBox)().ToList()
                        boxes(0).Text = "Notes"
                        ' The Add button is found by its caption inside the form's only
                        ' FlowLayoutPanel.
                        f.Controls.OfType(Of FlowLayoutPanel)().Single().Controls.OfType(Of Button)().First(Function(b) b.Text = "Add").PerformClick()
                        ' FlowLayoutPanel derives from Panel, so it is excluded to reach the panel
                        ' that edits the new document.
                        Dim right = f.Controls.OfType(Of Panel)().First(Function(p) Not TypeOf p Is FlowLayoutPanel)
                        right.Controls.OfType(Of TextBox)().Single().Text = "Access"
                        right.Controls.OfType(Of RichTextBox)().Single().Text = "Keys at reception"
                        ' The dialog is only closed, with no OK, yet the document and title are
                        ' expected to be kept on the project.
                        f.BeginInvoke(New Action(AddressOf f.Close))
                    End Sub))
                Assert.True(texts.Count = 0, String.Join(vbLf, texts))
                Assert.Equal("Notes", project.ProjectData.ExtraDocumentForReportTite)
                Dim doc = Assert.Single(project.ProjectData.ExtraDocumentForReport)
                Assert.Equal("Access", doc.Description)
                Assert.False(doc.Excluded)
                Assert.Contains("Keys at reception", doc.Content)
            End Sub)
    End Sub

    ''' <summary>
    ''' The lighting columns generator on a board: three single-phase columns come as a chain of
    ''' street-lighting boards, each under the one before, each with a lamp circuit of the watts given.
    ''' </summary>
    <Fact>
    Public Sub LightingColumnsGeneratorChainsTheColumns()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                Dim board = CType(net.SinglePhase.Parent, db)
                ' The generator works on the board selected in the tree, so the board is selected
                ' before the menu item is used.
                project.TreeView1.SelectedNode = board
                texts.AddRange(Driving(
                    Sub() Menu(project, "LightingColumnsGeneratorToolStripMenuItem_Click", "LightingColumnsGeneratorToolStripMenuItem"),
                    Sub(f As Global.ElectricalOM.LightingColumnsAutoCreator)
                        Ctl(Of NumericUpDown)(f, "NumericUpDownNo").Value = 3
                        Ctl(Of NumericUpDown)(f, "NumericUpDownW").Value = 150
                        ' The dialog is confirmed through its AcceptButton, whatever that button
                        ' is named.
                        f.BeginInvoke(New Action(Sub() f.AcceptButton.PerformClick()))
                    End Sub))
                Assert.True(texts.Count = 0, String.Join(vbLf, texts))
                ' Walks down the chain: at each level the newest column is the last board under
                ' the previous one.
                Dim parent As Tree.TreeNode = board
                For i = 1 To 3
                    Dim column = parent.Nodes.OfType(Of db)().Last()
                    ' The lamp is the column's first element that is neither a sub-board nor a
                    ' spare way.
                    Dim lamp = column.Nodes.OfType(Of element)().First(Function(x) Not TypeOf x Is db AndAlso Not TypeOf x Is spare)
                    ' Compared to six decimal places, so 150 typed in the dialog must arrive as
                    ' 150 watts on each of the three columns.
                    Assert.Equal(150, lamp.watt, 6)
                    parent = column
                Next
            End Sub)
    End Sub

    ''' <summary>
    ''' Default protective device manufacturers: "Generic" chosen as the main one with the warning
    ''' on is the project's on OK, as the device selector reads it.
    ''' </summary>
    <Fact>
    Public Sub DefaultManufacturerIsThePreferredOneOfTheDeviceSelector()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                texts.AddRange(Driving(
                    Sub() Menu(project, "DefaultPDManufacturersToolStripMenuItem_Click", "DefaultPDManufacturersToolStripMenuItem"),
                    Sub(f As Global.ElectricalOM.DefaultPDManufacturerEditor)
                        ' Use and Warning are both ticked, and only the main AC manufacturer is
                        ' chosen.
                        Ctl(Of CheckBox)(f, "CheckBoxUse").Checked = True
                        Ctl(Of CheckBox)(f, "CheckBoxWarning").Checked = True
                        Ctl(Of ComboBox)(f, "ComboBoxMain").SelectedItem = "Generic"
                        f.BeginInvoke(New Action(Sub() Ctl(Of Button)(f, "OK_Button").PerformClick()))
                    End Sub))
                Assert.True(texts.Count = 0, String.Join(vbLf, texts))
                Assert.True(project.ProjectData.UseDefaultPDManufacture)
                Assert.Equal("Generic", project.ProjectData.DefaultPDManufacture.MainAC)
                Assert.True(project.ProjectData.DefaultPDManufacture.Warning)
                ' No DC manufacturer was chosen, so that entry stays Nothing.
                Assert.Null(project.ProjectData.DefaultPDManufacture.MainDC)
            End Sub)
    End Sub

    ''' <summary>Parallel operation with one supply: the dialog lists no other source to run with.</summary>
    <Fact>
    Public Sub ParallelOperationWithOneSupplyHasNoOtherSource()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                ' The dialog lists the sources other than the one selected, so the network's only
                ' supply is selected first.
                project.TreeView1.SelectedNode = net.Supply
                Dim listed As New List(Of String)
                texts.AddRange(Driving(
                    Sub() Menu(project, "ΠαράλληληΛειτουργίαΠηγώνToolStripMenuItem_Click", "ΠαράλληληΛειτουργίαΠηγώνToolStripMenuItem"),
                    Sub(f As Global.ElectricalOM.SelectParallelSources)
                        ' The list's items are copied as strings before the form closes, so they
                        ' can be checked afterwards.
                        listed.AddRange(f.Controls.OfType(Of CheckedListBox)().Single().Items.Cast(Of Object)().Select(Function(x) x.ToString()))
                        f.BeginInvoke(New Action(AddressOf f.Close))
                    End Sub))
                Assert.True(texts.Count = 0, String.Join(vbLf, texts))
                ' With one supply the list holds a single placeholder line instead of any source.
                Assert.Equal({"No other source to operate in parallel"}, listed)
            End Sub)
    End Sub

    ''' <summary>
    ''' The cable list manager: a user description typed for a cable is kept in the custom cable
    ''' file on OK and is the cable's short description from then on.
    ''' </summary>
    <Fact>
    Public Sub CableDescriptionTypedInTheListIsTheCablesShortDescription()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                ' The cables table is searched for the key whose entry has the code "FG7R/S/Cu",
                ' so the grid row can be matched by that key.
                Dim key = Electrical2OMeditionFunctions.cables.Keys.Cast(Of Integer)().First(Function(k) CStr(Electrical2OMeditionFunctions.cables(k)("code")) = "FG7R/S/Cu")
                Try
                    texts.AddRange(Driving(
                        Sub() Menu(project, "CableDescriptionToolStripMenuItem_Click", "CableDescriptionToolStripMenuItem"),
                        Sub(f As Global.ElectricalOM.CableDescriptions)
                            Dim grid = Ctl(Of DataGridView)(f, "DataGridView1")
                            ' The grid's first column holds the cable key, so exactly one row
                            ' should match.
                            Dim row = grid.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CInt(r.Cells(0).Value) = key)
                            row.Cells(Ctl(Of DataGridViewColumn)(f, "UserDescription").Index).Value = "Site cable"
                            f.BeginInvoke(New Action(Sub() Ctl(Of Button)(f, "OK_Button").PerformClick()))
                        End Sub))
                    Assert.True(texts.Count = 0, String.Join(vbLf, texts))
                    ' The typed text is now returned as the short description for that key, and it
                    ' is written to the custom cable file.
                    Assert.Equal("Site cable", Electrical2OMeditionFunctions.getCableShortDescription(key))
                    Assert.Contains("Site cable", IO.File.ReadAllText(GlobalData.CustomCableDescriptin_File))
                Finally
                    ' The other tests' cable list.
                    IO.File.Delete(GlobalData.CustomCableDescriptin_File)
                    ' The in-memory descriptions were changed along with the file, so they are
                    ' reloaded from the same path once the file is gone.
                    Electrical2OMeditionFunctions.LoadCustomCableFile(GlobalData.CustomCableDescriptin_File)
                End Try
            End Sub)
    End Sub

    ''' <summary>
    ''' The board ways label editor on a circuit of the board: labels typed for its ways are the
    ''' board's ways' labels on OK.
    ''' </summary>
    <Fact>
    Public Sub WayLabelsTypedInTheEditorLabelTheBoardsWays()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                ' The editor works on the board of the circuit selected in the tree.
                project.TreeView1.SelectedNode = net.SinglePhase
                Dim shown As New List(Of String)
                texts.AddRange(Driving(
                    Sub() Menu(project, "BoardWaysLabelEditorToolStripMenuItem_Click", "BoardWaysLabelEditorToolStripMenuItem"),
                    Sub(f As Global.ElectricalOM.PanelWaysEditor)
                        Dim grid = Ctl(Of DataGridView)(f, "WaysGrid")
                        ' Each of the first two rows is read as "label circuit" before any edit,
                        ' to check what the editor shows for the board's ways.
                        shown.AddRange(grid.Rows.Cast(Of DataGridViewRow)().Take(2).Select(Function(r) CStr(r.Cells(0).Value) & " " & CStr(r.Cells(1).Value)))
                        ' Row 0 is the three-phase circuit (FC1, on L1,L2,L3) and row 1 the
                        ' single-phase one (FC2, on L1), as the shown rows confirm.
                        grid.Rows(0).Cells(0).Value = "A1,A2,A3"
                        grid.Rows(1).Cells(0).Value = "B1"
                        f.BeginInvoke(New Action(Sub() Ctl(Of Button)(f, "OK_Button").PerformClick()))
                    End Sub))
                Assert.True(texts.Count = 0, String.Join(vbLf, texts))
                Assert.Equal({"1.L1,L2,L3 FC1", "2.L1 FC2"}, shown)
                Assert.Equal("B1", net.SinglePhase.WaysPosition)
                ' On OK each circuit's WaysPosition takes the label typed in its row.
                Assert.Equal("A1,A2,A3", net.ThreePhase.WaysPosition)
            End Sub)
    End Sub

    ''' <summary>
    ''' Equipment types: a type made in the templates dialog (the Equipment type item) and given to two
    ''' sub-boards; "Clone ways having the same tag" on the first gives the second its circuits.
    ''' </summary>
    <Fact>
    Public Sub CloneWaysGivesTheBoardOfTheSameEquipmentTypeTheSameCircuits()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                ' Two boards on ways of the first board, the first of them with a circuit.
                Dim main = CType(net.SinglePhase.Parent, db)
                ' Each pass selects the main board again, so both new boards go directly under it.
                For i = 1 To 2
                    project.TreeView1.SelectedNode = main
                    Click(project, "TPNToolStripMenuItem_Click", "TPNToolStripMenuItem", texts)
                Next
                ' Only the two boards just added are expected among the main board's board
                ' children.
                Dim boards = main.Nodes.OfType(Of db)().ToList()
                Assert.Equal(2, boards.Count)
                Dim first = boards(0), second = boards(1)
                project.TreeView1.SelectedNode = first
                ' Only the first sub-board gets a circuit; the second must later receive it by
                ' cloning.
                Click(project, "SinglePhElementToolStripMenuItem_Click", "SinglePhElementToolStripMenuItem", texts)
                ' The equipment type file is deleted before and after the test, so the templates
                ' start empty and leave nothing behind.
                Dim file = Directories.Dir.EquipmentTagTypes.ToString() & "eqt.dat"
                IO.File.Delete(file)
                Try
                    ' Selects a board, opens the Equipment type templates, applies the given
                    ' choice and confirms with OK.
                    Dim tag = Sub(board As db, choose As Action(Of Form))
                                  project.TreeView1.SelectedNode = board
                                  texts.AddRange(Driving(
                                      Sub() Menu(project, "ΕίδοςΕξοπλυσμούToolStripMenuItem_Click", "ΕίδοςΕξοπλυσμούToolStripMenuItem"),
                                      Sub(f As EquipmentTagTemplates)
                                          choose(f)
                                          f.BeginInvoke(New Action(Sub() Ctl(Of Button)(f, "OK_Button").PerformClick()))
                                      End Sub))
                              End Sub
                    ' A category and its type added for the first board, the saved type chosen for the second.
                    tag(first, Sub(f)
                                   ' A new category and a type under it are added, and that type
                                   ' becomes the first board's tag.
                                   Ctl(Of ToolStripButton)(f, "ToolStripButtonAddCatogory").PerformClick()
                                   Ctl(Of ToolStripButton)(f, "ToolStripButtonAddDensity").PerformClick()
                               End Sub)
                    tag(second, Sub(f)
                                    Dim tree = Ctl(Of TreeView)(f, "TreeView1")
                                    ' The category and type saved by the first run are the first
                                    ' nodes of the tree, and that type is chosen for the second
                                    ' board.
                                    tree.SelectedNode = tree.Nodes(0).Nodes(0)
                                End Sub)
                    Assert.True(texts.Count = 0, String.Join(vbLf, texts))
                    Assert.Equal({"Equipment", "Equipment"}, {first.EqTag, second.EqTag})
                    ' Before cloning, the second board has no circuits apart from spare ways.
                    Assert.Empty(second.Nodes.OfType(Of element)().Where(Function(x) Not TypeOf x Is spare))

                    project.TreeView1.SelectedNode = first
                    ' No answers are given, so only message boxes are handled and the confirmation
                    ' is answered with Yes.
                    texts.AddRange(Driving(Of Form)(Sub() Invoke(project, "CloneWaysToSameEquipmentTagToolStripMenuItem_Click", Member(project, "CloneWaysHavingTheSameTagToolStripMenuItem"), EventArgs.Empty)))
                    ' The confirmation counts one other element with the same tag, the second
                    ' board.
                    Assert.Equal({"Message: Continue Clone ways to 1 elements with Equipment type: Equipment ? Please confirm"}, texts)
                    ' Circuits are compared by description and watts, with spare ways left out.
                    Dim circuits = Function(b As db) b.Nodes.OfType(Of element)().Where(Function(x) Not TypeOf x Is spare).Select(Function(x) x.Description & " " & x.watt).ToList()
                    Assert.Equal(circuits(first), circuits(second))
                    Assert.Equal(1, circuits(second).Count)
                Finally
                    IO.File.Delete(file)
                End Try
            End Sub)
    End Sub

    ''' <summary>
    ''' The property grid of the circuit selected in the tree: a length typed there is the circuit's,
    ''' recalculated with; the Edit item then opens the circuit's editor showing it.
    ''' </summary>
    <Fact>
    Public Sub LengthTypedInThePropertyGridIsTheCircuitsAndItsEditorShowsIt()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                Dim circuit = net.SinglePhase
                project.TreeView1.SelectedNode = circuit
                Dim grid = CType(Member(project, "PropertyGrid"), PropertyGrid)
                ' The grid's rows for the circuit: those the program lists for a final circuit.
                Dim root = grid.SelectedGridItem
                While root.Parent IsNot Nothing : root = root.Parent : End While
                Dim rows As New List(Of GridItem)
                Dim walk As Action(Of GridItem) = Sub(g)
                                                      rows.Add(g)
                                                      For Each c As GridItem In g.GridItems : walk(c) : Next
                                                  End Sub
                walk(root)
                ' Only items with a property descriptor carry a property name; category headers
                ' are skipped.
                Dim names = rows.Where(Function(r) r.PropertyDescriptor IsNot Nothing).Select(Function(r) r.PropertyDescriptor.Name).ToList()
                Assert.Contains("InfoIb", names)
                ' The circuit's grid lists InfoIb but not WpProp, as a final circuit's rows
                ' should.
                Assert.DoesNotContain("WpProp", names)
                Dim length = rows.Single(Function(r) r.PropertyDescriptor IsNot Nothing AndAlso r.PropertyDescriptor.Name = "LengthForPropertyGrid").PropertyDescriptor
                ' A cable of the catalogue with its tables, as the cable selection leaves it.
                circuit.cable_code = "FG7R/S/Cu"
                circuit._MethodCode = "A1_16"
                circuit.s1 = 1.5
                ' Any dialog opened by the recalculation is left unanswered; only message boxes
                ' are handled.
                texts.AddRange(Answering(Of Form)(Sub() project.updatecalcs(False), Nothing))
                Dim vd = circuit.VD_L1_CIRCUIT_REPORT
                Dim before = circuit.length
                ' The length is given as text with its unit, as a user would type it in the grid.
                texts.AddRange(Driving(Of Form)(Sub() length.SetValue(circuit, "40 m")))
                Assert.True(texts.Count = 0, String.Join(vbLf, texts))
                Assert.Equal(40, circuit.length, 6)
                Assert.Equal("40 m", length.GetValue(circuit))
                ' The voltage drop must scale with length: for example, if it was 1.2 at 20 m, it
                ' must be 2.4 at 40 m.
                Assert.Equal(vd * 40 / before, circuit.VD_L1_CIRCUIT_REPORT, 6)

                ' The Edit item's handler is the one named ToolStripMenuItem2.
                texts.AddRange(Driving(Of Form)(Sub() Menu(project, "ToolStripMenuItem2_Click", "ToolStripMenuItem2")))
                Assert.True(texts.Count = 0, String.Join(vbLf, texts))
                Assert.Same(Member(project, "TabPageCircuitEdit"), Ctl(Of TabControl)(project, "TabControl2").SelectedTab)
                Assert.Same(circuit, project.FinalCircuitEditor1.this)
                ' The editor's length box shows the new length as "40", without the unit.
                Assert.Equal("40", Ctl(Of TextBox)(project.FinalCircuitEditor1, "TextBox4").Text)
            End Sub)
    End Sub

    ''' <summary>
    ''' The Libraries menu's busbar trunking editor: a manufacturer, its family and a 630 A busbar
    ''' added and saved go to its catalogue file (c:\tmp\busbars.xml, here under the working folder).
    ''' </summary>
    <Fact>
    Public Sub BusbarAddedInTheTrunkingLibraryIsSaved()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                ' A fresh temp folder with a c:\tmp path inside it holds the catalogue the editor
                ' saves.
                Dim folder = IO.Path.Combine(IO.Path.GetTempPath(), "eom-busbars-" & Guid.NewGuid().ToString("N"))
                IO.Directory.CreateDirectory(IO.Path.Combine(folder, "c:", "tmp"))
                Dim previous = Environment.CurrentDirectory
                ' The current directory is process-wide, so it is switched only for the save and
                ' restored in Finally.
                Environment.CurrentDirectory = folder
                Try
                    texts.AddRange(Driving(
                        Sub() Menu(net.Project, "BTSToolStripMenuItem_Click", "BTSToolStripMenuItem"),
                        Sub(f As BusbarsEditor)
                            Dim tree = Ctl(Of TreeView)(f, "TreeView1")
                            ' Clicks an add item, then selects the newest child of the selected
                            ' node (or the newest root node when nothing is selected), so each add
                            ' nests under the one before.
                            Dim add = Sub(item As String)
                                          Ctl(Of ToolStripMenuItem)(f, item).PerformClick()
                                          Dim nodes = If(tree.SelectedNode Is Nothing, tree.Nodes, tree.SelectedNode.Nodes)
                                          tree.SelectedNode = nodes(nodes.Count - 1)
                                      End Sub
                            add("ManufactureToolStripMenuItem")
                            ' The model text is typed while the new manufacturer is selected, so
                            ' it becomes that manufacturer's description.
                            Ctl(Of TextBox)(f, "TextBoxModel").Text = "Acme"
                            add("BasbarFamelyToolStripMenuItem")
                            add("BasbarToolStripMenuItem")
                            Ctl(Of NumericUpDown)(f, "NumericUpDownRating").Value = 630
                            Ctl(Of ToolStripButton)(f, "ToolStripButtonSave").PerformClick()
                            f.BeginInvoke(New Action(AddressOf f.Close))
                        End Sub))
                    ' Saving yields exactly one message box, and the file holds one manufacturer
                    ' with its family and the 630 A busbar.
                    Assert.Equal({"Message: Save completed"}, texts)
                    Dim saved = XElement.Load(IO.Path.Combine(folder, "c:", "tmp", "busbars.xml"))
                    Dim maker = Assert.Single(saved.Elements("Manufacture"))
                    Assert.Equal("Acme", maker.@Description)
                    Assert.Equal("630", maker.Element("Famely").Element("Busbar").@Rating)
                Finally
                    Environment.CurrentDirectory = previous
                End Try
            End Sub)
    End Sub

    ''' <summary>The project window's handler of the menu item, called as the item's click calls it.</summary>
    Private Shared Sub Menu(project As Global.ElectricalOM.main, handler As String, item As String)
        ' The item is passed as the sender, as a real click on it would pass it.
        Invoke(project, handler, Member(project, item), EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Runs the action, handing each new form the next answer of its type in turn and pressing OK
    ''' or Yes in each message box (its text noted); an error box nothing caught is noted too.
    ''' </summary>
    Private Shared Function Driving(Of T As Form)(action As Action, ParamArray answers As Action(Of T)()) As List(Of String)
        Dim texts As New List(Of String)
        Dim queue As New Queue(Of Action(Of T))(answers)
        ' Forms already open, such as the project window, are marked as seen so they are never
        ' answered or closed.
        Dim seen As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form)())
        ' Idle also fires inside a modal dialog's message loop, so forms shown by the action are
        ' reached while the action is still running.
        Dim idle As EventHandler =
            Sub(s, e)
                ' A dialog shown again (as the lock's password dialog is) is answered again.
                seen.RemoveWhere(Function(x) Not x.Visible)
                For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible AndAlso Not seen.Contains(x)).ToList()
                    seen.Add(f)
                    ' Message boxes are recognised by type name; each one's title and text are
                    ' noted as "Title: text".
                    If f.GetType().Name = "MessageBoxForm" Then
                        texts.Add(f.Text & ": " & CStr(Member(f, "msgbox_text")))
                        ' The mnemonic ampersand is removed from the captions; a box with neither
                        ' OK nor Yes is closed instead.
                        Dim ok = f.Controls.OfType(Of Button)().FirstOrDefault(Function(b) {"OK", "Yes"}.Contains(b.Text.Replace("&", "")))
                        Dim box = f
                        f.BeginInvoke(New Action(Sub() If ok IsNot Nothing Then ok.PerformClick() Else box.Close()))
                    ElseIf f.GetType().Name = "UnhandleExceptionMessage" Then
                        texts.Add("Unhandled: " & Member(f, "exeption").ToString())
                        f.Close()
                    ElseIf TypeOf f Is T AndAlso queue.Count > 0 Then
                        queue.Dequeue()(CType(f, T))
                    End If
                Next
            End Sub
        AddHandler Application.Idle, idle
        Try
            action()
        Finally
            ' The handler is removed even when the action throws, so later tests do not answer
            ' forms through it.
            RemoveHandler Application.Idle, idle
        End Try
        Return texts
    End Function

End Class
