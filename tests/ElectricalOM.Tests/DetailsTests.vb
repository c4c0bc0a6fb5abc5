Imports ElectricalOMCommon
Imports Xunit

''' <summary>Calculations: the circuit details tab, operating scenarios and the arc flash tab.</summary>
Public Class DetailsTests

    Public Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
    End Sub

    ''' <summary>
    ''' The circuit details tab lists the selected board's circuits with their computed current; with
    ''' "Edit in cells" on, a description and a load typed into the grid go into the circuit.
    ''' </summary>
    <Fact>
    Public Sub CircuitDetailsListTheCircuitsAndTakeEditsTypedInTheGrid()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                Dim board = CType(net.SinglePhase.Parent, db)
                project.TreeView1.SelectedNode = board
                Dim tabs = CType(Member(project, "TabControl2"), TabControl)
                texts.AddRange(Answering(Of Form)(Sub() tabs.SelectedTab = CType(Member(project, "TabPageCircuitsDetails"), TabPage), Nothing))
                Dim editor = project.CircuitsDetailsEditor
                Dim grid = Function(phase As String) CType(Member(Member(editor, phase), "DataGridViewLoad"), DataGridView)
                Dim cells = Function(r As DataGridViewRow) r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) CStr(If(c.Value, ""))).ToList()

                ' Three-phase grid: the board, then its three-phase circuit; single-phase grid: the other circuit.
                Dim three = grid("_tpn"), one = grid("_spn")
                Assert.Equal({board.Name, net.ThreePhase.Name}, three.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(0).Value)))
                Dim row = Assert.Single(one.Rows.Cast(Of DataGridViewRow)())
                Assert.Equal(net.SinglePhase.Name, row.Cells(0).Value)
                Assert.Equal({"Active", "1000", CStr(Math.Round(1000 / net.SinglePhase.VoltsPhase, 2))}, cells(row).Skip(2).Take(4).Where(Function(v, i) i <> 1))
                Assert.Equal(CStr(Math.Round(net.SinglePhase.Ib, 2)), row.Cells(5).Value)

                ' Edit in cells, then type into the single-phase circuit's row as the grid's editor does.
                Ctl(Of TabControl)(editor, "TabControlPhases").SelectedTab = Ctl(Of TabPage)(editor, "TabPage1Ph")
                CType(Member(editor, "ToolStripButtonEditInCells"), ToolStripButton).PerformClick()
                Dim typeIn = Sub(cell As DataGridViewCell, text As String)
                                 texts.AddRange(Answering(Of Form)(
                                     Sub()
                                         one.CurrentCell = cell
                                         Assert.True(one.BeginEdit(True))
                                         one.EditingControl.Text = text
                                         one.EndEdit()
                                         For i = 1 To 5 : Application.DoEvents() : Next
                                     End Sub, Nothing))
                             End Sub
                typeIn(one.Rows(0).Cells("CellEditDescription"), "Kitchen sockets")
                Assert.Equal("Kitchen sockets", net.SinglePhase.DescriptionNoPrefix)
                typeIn(one.Rows(0).Cells(4), "500")
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled")), String.Join(vbLf, texts))
                ' The load is the circuit's now, recalculated, and the grid lists it again with its new current.
                Assert.Equal(500, net.SinglePhase.watt, 6)
                Assert.Equal(500 / net.SinglePhase.VoltsPhase, net.SinglePhase.Ib, 6)
                ' The board's line L1 (power factor 1) carries the single-phase load and a third of the three-phase one.
                Assert.Equal((500 + net.ThreePhase.watt / 3) / board.VoltsPhase, board.Ib, 6)
                Assert.Equal({"500", CStr(Math.Round(net.SinglePhase.Ib, 2))}, cells(one.Rows(0)).Skip(4).Take(2))
            End Sub)
    End Sub

    ''' <summary>
    ''' An operating scenario made in its dialog with the three-phase circuit switched off: applying it
    ''' switches the circuit off and recalculates, and the board then carries the single-phase
    ''' circuit's current alone.
    ''' </summary>
    <Fact>
    Public Sub AppliedOperatingScenarioSwitchesTheCircuitOffForTheCalculation()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                Dim board = CType(net.SinglePhase.Parent, db)
                Assert.False(board.AutoDiversityOnSubCircuits)
                project.TreeView1.SelectedNode = net.Supply
                Dim listed As New List(Of String)
                texts.AddRange(Accepting(Of Global.ElectricalOM.ActiveScenarios)(
                    Sub() Invoke(project, "ΣενάριαΛειτουργίαςToolStripMenuItem_Click", Member(project, "ΣενάριαΛειτουργίαςToolStripMenuItem"), EventArgs.Empty),
                    Sub(f)
                        Ctl(Of TextBox)(f, "TextBoxDescripionNew").Text = "Night"
                        Ctl(Of Button)(f, "ButtonCreate").PerformClick()
                        Dim circuits = Ctl(Of DataGridView)(f, "DataGridViewFCs")
                        listed.AddRange(circuits.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(0).Value) & "=" & CStr(r.Cells(2).Value)))
                        circuits.Rows(0).Cells(2).Value = False
                        f.BeginInvoke(New Action(Sub() Ctl(Of Button)(f, "ButtonLoad").PerformClick()))
                    End Sub))
                Assert.Equal({net.ThreePhase.Name & "=True", net.SinglePhase.Name & "=True"}, listed)
                Assert.Equal({"Message: Please confirm loading"}, texts)

                Dim scenario = Assert.Single(Functions._ProjectData(project).ActiveScenarios.Cast(Of ActiveScenario)())
                Assert.Equal("Night", scenario.Description)
                Assert.False(scenario.ElementsActiveState(net.ThreePhase.Name))
                Assert.True(scenario.ElementsActiveState(net.SinglePhase.Name))
                Assert.False(net.ThreePhase.IsActiveSaved)
                Assert.False(net.ThreePhase.IsActive)
                Assert.Equal(net.SinglePhase.Ib, board.Ib, 6)
            End Sub)
    End Sub

    ''' <summary>
    ''' A short-circuit scenario added in its dialog keeps, for the board, the fault currents of the
    ''' present calculation and lists them in kA, named after the active source until renamed.
    ''' </summary>
    <Fact>
    Public Sub ShortCircuitScenarioKeepsTheBoardsFaultCurrents()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                Dim board = CType(net.SinglePhase.Parent, db)
                Dim listed As New List(Of String)
                texts.AddRange(Accepting(Of Global.ElectricalOM.ShortCircuitScenariosForm)(
                    Sub() Invoke(project, "ShortCircuitScenariosToolStripMenuItem_Click", Member(project, "ShortCircuitScenariosToolStripMenuItem"), EventArgs.Empty),
                    Sub(f)
                        Ctl(Of Button)(f, "Button1").PerformClick()
                        listed.Add(Ctl(Of ListBox)(f, "ListBox1").SelectedItem.ToString())
                        listed.AddRange(Ctl(Of DataGridView)(f, "DataGridView1").Rows.Cast(Of DataGridViewRow)().Select(Function(r) String.Join(" | ", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) CStr(c.Value)))))
                        Ctl(Of TextBox)(f, "TextBoxName").Text = "Maximum fault"
                        f.BeginInvoke(New Action(AddressOf f.Close))
                    End Sub))
                Assert.Empty(texts)
                Dim scenario = Assert.Single(project.ProjectData.ShortCircuitSchenarios.Values)
                Assert.Equal(net.Supply.Key, scenario.SupplyKey)
                Assert.True(scenario.Active)
                Assert.Equal("Maximum fault", scenario.Name)
                Dim kept = Assert.Single(board.IscScenarios)
                Assert.Equal(scenario.Key, kept.ScenarioKey)
                Assert.Equal(board.NonLimitedIscMaxStartingPoint, kept.IscStart)
                Assert.Equal(board.maxIscNonLimited, kept.IscEnd)
                Assert.True(kept.IscStart > 0)
                Dim kA = Function(a As Double) CStr(Math.Round(a / 1000, 4))
                Assert.Equal({net.Supply.Text, String.Join(" | ", {board.Description, net.Supply.Text, kA(kept.IscStart), kA(kept.IscEnd), kA(kept.IscStartLim), kA(kept.IscEndLim), "N/A"})}, listed)
            End Sub)
    End Sub

    ''' <summary>
    ''' The arc flash tab (licence with the arc module): the board's protective device row, switched on
    ''' with the header tick, gets its arc calculation, and the row shows the arcing current, boundary,
    ''' fault current and standard that calculation gives; shown in the schematic, it labels the breaker.
    ''' </summary>
    <Fact>
    Public Sub ArcFlashTabComputesTheBoardsArcingCurrentAndBoundary()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = NetworkWithArcModule(texts)
                Dim project = net.Project
                Dim board = CType(net.SinglePhase.Parent, db)
                project.TreeView1.SelectedNode = board
                Dim tabs = CType(Member(project, "TabControl2"), TabControl)
                texts.AddRange(Answering(Of Form)(Sub() tabs.SelectedTab = CType(Member(project, "TabArc"), TabPage), Nothing))
                Dim arcEditor = Member(project, "ArcFlash")
                Dim three = Member(arcEditor, "_tpn")
                Dim grid = CType(Member(three, "DataGridViewArcFlash"), DataGridView)
                Assert.Equal({"[Protective Device] DB1", "[Panel] DB1", "[Protective Device] FC1", "[Load End] FC1"}, grid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(1).Value)))
                Assert.Equal("No", grid.Rows(0).Cells(2).Value)
                Assert.Null(board.ArcCalc)

                ' The user selects the board's row and ticks the "use" header.
                grid.ClearSelection()
                grid.Rows(0).Selected = True
                texts.AddRange(Answering(Of Form)(Sub() Invoke(Member(three, "ArcUseCheckBoxCell"), "SetFromCell", True), Nothing))
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled")), String.Join(vbLf, texts))
                Dim arc = board.ArcCalc
                Assert.NotNull(arc)
                Assert.False(arc.Deactivated)
                Assert.True(arc.Isc > 0)
                Assert.True(arc.Incident_Energy(Nothing) > 0)
                Assert.True(arc.Flash_Protection_Boundary > 0)
                Dim row = grid.Rows(0)
                Assert.Equal("Yes", row.Cells(2).Value)
                Assert.Equal(CStr(Math.Round(arc._schematic_ia, 2)), row.Cells(3).Value)
                Assert.Equal(CStr(Math.Round(arc.Flash_Protection_Boundary, 2)), row.Cells(5).Value)
                Assert.Equal("IEEE 1584 2018", row.Cells(9).Value)
                Assert.Equal(CStr(Math.Round(arc.Isc, 2)), row.Cells(10).Value)

                ' "Show in schematic" puts the label on the board's breaker in the schematic (main.ArcLabels).
                grid.ClearSelection()
                grid.Rows(0).Selected = True
                texts.AddRange(Answering(Of Form)(Sub() Invoke(Member(three, "ArcShowInSchematicCheckBoxCell"), "SetFromCell", True), Nothing))
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled")), String.Join(vbLf, texts))
                Assert.True(board.ArcCalc.ShowInSchematic)
                Assert.Equal("Yes", grid.Rows(0).Cells(8).Value)
                Assert.StartsWith("Energy level: 0" & vbCrLf & "Arc fault: " & CStr(arc._schematic_ia) & "kA" & vbCrLf & "Energy: " & CStr(arc._schematic_e_rating) & " cal/cm²" & vbCrLf & "Work dist.: 457.2 mm|",
                                  board.ArcCalc.SchematicLabelApplied)
            End Sub)
    End Sub

    ''' <summary>
    ''' Minimum conductor sizes: the size chosen for a circuit type, applied, raises the conductor of
    ''' the project's circuit of that type; it is kept in the data folder's MinCableSizes.dat and
    ''' shown again the next time the dialog opens.
    ''' </summary>
    <Fact>
    Public Sub MinimumConductorSizeIsAppliedKeptAndShownAgain()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                Dim file = IO.Path.Combine(Functions.DataDirectory(), "MinCableSizes.dat")
                IO.File.Delete(file)
                Dim shown As New List(Of String)
                Dim open = Sub(choose As Boolean)
                               texts.AddRange(Accepting(Of Global.ElectricalOM.MinCableSizes)(
                                   Sub() Invoke(project, "ΕλάχιστεςΔιατομέςΑγωγώνToolStripMenuItem_Click", Member(project, "ΕλάχιστεςΔιατομέςΑγωγώνToolStripMenuItem"), EventArgs.Empty),
                                   Sub(f)
                                       Dim grid = Ctl(Of DataGridView)(f, "DataGridView1")
                                       Dim row = grid.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(6).Value) = "25")
                                       shown.Add(CStr(row.Cells(1).Value))
                                       If choose Then
                                           grid.ClearSelection()
                                           row.Selected = True
                                           Dim copper = Ctl(Of ComboBox)(f, "ComboBox1")
                                           copper.SelectedIndex = copper.Items.IndexOf(4)
                                           ' "Apply" to the project's circuits of the tab's phase.
                                           Ctl(Of Button)(f, "Button1").PerformClick()
                                       End If
                                       f.BeginInvoke(New Action(Sub() Ctl(Of Button)(f, "OK_Button").PerformClick()))
                                   End Sub))
                           End Sub
                Assert.Equal(1, net.SinglePhase.s1)
                open(True)
                ' The single-phase circuit's line conductor is raised to the minimum; its cpc had none set.
                Assert.Equal(4, net.SinglePhase.s1)
                Assert.Equal(1, net.SinglePhase.s2)
                Assert.True(IO.File.Exists(file))
                Dim stored = XElement.Load(file).Elements("MinCableSize").Single(Function(x) x.@id = "25" AndAlso x.@phase = "1")
                Assert.Equal("4", stored.@PhCu)
                Assert.Equal("N/A", stored.@CPCCu)
                open(False)
                Assert.Equal({"N/A", "4"}, shown)
                Assert.Empty(texts)
            End Sub)
    End Sub

    ''' <summary>Minimum conductor sizes whose entries carry no phase are merged in a second time without failing.</summary>
    <Fact>
    Public Sub MinimumConductorSizesWithoutPhaseAreMergedAgain()
        Dim file = IO.Path.Combine(Functions.DataDirectory(), "MinCableSizes.dat")
        Dim cache = GetType(Global.ElectricalOM.MinCableSizes).Assembly.GetType("ElectricalOM.Functions").GetField("MinCableSizesXML")
        Dim cached = cache.GetValue(Nothing)
        IO.File.Delete(file)
        Try
            Dim imported = XElement.Parse("<MinCableSizes><MinCableSize id=""25"" PhCu=""4""/></MinCableSizes>")
            Invoke(GetType(Global.ElectricalOM.MinCableSizes), "ImportIntoFile", imported, False)
            Invoke(GetType(Global.ElectricalOM.MinCableSizes), "ImportIntoFile", imported, False)
            Assert.Single(XElement.Load(file).Elements("MinCableSize"))
        Finally
            IO.File.Delete(file)
            cache.SetValue(Nothing, cached)
        End Try
    End Sub

    ''' <summary>
    ''' A larger conductor applied from the minimum sizes dialog is recalculated with: its R1 and
    ''' tabulated current are those of its cable's tables for the new size, and the circuit's
    ''' voltage drop falls with them.
    ''' </summary>
    <Fact>
    Public Sub RaisedConductorSizeLowersTheVoltageDrop()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                Dim circuit = net.SinglePhase
                IO.File.Delete(IO.Path.Combine(Functions.DataDirectory(), "MinCableSizes.dat"))
                ' A cable of the catalogue with its tables, as the cable selection leaves it, at 1.5 mm².
                circuit.cable_code = "FG7R/S/Cu"
                circuit._MethodCode = "A1_16"
                circuit.s1 = 1.5
                texts.AddRange(Answering(Of Form)(Sub() project.updatecalcs(False), Nothing))
                Assert.Equal(33.92 * circuit.length / 2000, circuit.R1, 9)
                Dim vd = circuit.VD_L1_CIRCUIT_REPORT
                Assert.True(vd > 0)

                texts.AddRange(Accepting(Of Global.ElectricalOM.MinCableSizes)(
                    Sub() Invoke(project, "ΕλάχιστεςΔιατομέςΑγωγώνToolStripMenuItem_Click", Member(project, "ΕλάχιστεςΔιατομέςΑγωγώνToolStripMenuItem"), EventArgs.Empty),
                    Sub(f)
                        Dim grid = Ctl(Of DataGridView)(f, "DataGridView1")
                        grid.ClearSelection()
                        grid.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(6).Value) = "25").Selected = True
                        Dim copper = Ctl(Of ComboBox)(f, "ComboBox1")
                        copper.SelectedIndex = copper.Items.IndexOf(4)
                        Ctl(Of Button)(f, "Button1").PerformClick()
                        f.BeginInvoke(New Action(Sub() Ctl(Of Button)(f, "OK_Button").PerformClick()))
                    End Sub))
                Assert.Empty(texts)
                Assert.Equal(4, circuit.s1)
                Assert.Equal(12.62 * circuit.length / 2000, circuit.R1, 9)
                Assert.Equal(45, circuit.it)
                Assert.Equal(vd * 12.62 / 33.92, circuit.VD_L1_CIRCUIT_REPORT, 6)
            End Sub)
    End Sub

    ''' <summary>
    ''' Load allowance: the warning switched on and 80 % set for the single-phase circuits' kind in the
    ''' dialog are saved on OK and recalculated with: the single-phase circuit (4.35 A of 6 A, 27.5 %
    ''' spare) is warned about, the three-phase one (76 % spare over its 20 %) is not.
    ''' </summary>
    <Fact>
    Public Sub LoadAllowanceSetInItsDialogIsSavedAndWarnedAboutByTheCalculation()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                Try
                    texts.AddRange(Accepting(Of Global.ElectricalOM.LoadAllowanceForm)(
                        Sub() Invoke(project, "LoadAllowanceToolStripMenuItem_Click", Member(project, "LoadAllowanceToolStripMenuItem"), EventArgs.Empty),
                        Sub(f)
                            Dim editor = Member(f, "Editor")
                            Ctl(Of CheckBox)(editor, "CheckBoxAlarm").Checked = True
                            Dim row = Ctl(Of DataGridView)(editor, "Grid1Ph").Rows.Cast(Of DataGridViewRow)().Single(Function(r) CStr(r.Cells("ColumnKind").Value) = "Other load")
                            row.Cells("ColumnPercent").Value = "80 %"
                            f.BeginInvoke(New Action(Sub() Ctl(Of Button)(f, "OK_Button").PerformClick()))
                        End Sub))
                    Assert.Empty(texts)
                    ' Saved where the program reads it at its next start.
                    Dim saved = XElement.Parse(CStr(Functions.ValitadeRegistry().GetValue(LoadAllowanceAlarm.RegistryName)))
                    Assert.Equal("true", saved.@enabled)
                    Assert.Equal("80", saved.Elements("Kind").Single(Function(k) k.@key = "L1:25").@percent)
                    ' The warnings list after the recalculation.
                    Dim warnings = CType(Member(project, "DataGridViewErrors"), DataGridView).Rows.Cast(Of DataGridViewRow)().
                        Where(Function(r) CStr(r.Cells(3).Value).Contains("load allowance")).Select(Function(r) CStr(r.Cells(1).Value) & ": " & CStr(r.Cells(3).Value)).ToList()
                    Assert.Contains("DB1 -> FC2: The design current (Ib = 4.35 A) leaves 27.5% of the protective device rating (In = 6 A) spare, less than the 80% load allowance set for Other load (1Ph).", warnings)
                    Assert.DoesNotContain(warnings, Function(w) w.StartsWith("DB1 -> FC1"))
                Finally
                    ' The setting is the machine's: back to none for the other tests.
                    LoadAllowanceAlarm.FromText(Nothing)
                    LoadAllowanceAlarm.SaveToRegistry()
                End Try
            End Sub)
    End Sub

    ''' <summary>
    ''' BuildNetwork's network in a project window whose licence carries the arc flash module: the
    ''' state an activated education licence leaves (licence method Licensed, edition EDUCATION), set
    ''' for the window's start only.
    ''' </summary>
    Private Shared Function NetworkWithArcModule(texts As List(Of String)) As Network
        Dim window = Registered.OpenMainWindow()
        window.Close()
        Application.DoEvents()
        Functions.stateVars("Power") = "EDUCATION"
        SetLicence("Licensed")
        Dim net As New Network
        Try
            texts.AddRange(Answering(Of Form)(Sub()
                                                  Dim w As New Global.ElectricalOM.mainform
                                                  w.Show()
                                                  Application.DoEvents()
                                                  net.Project = w.MdiChildren.OfType(Of Global.ElectricalOM.main)().Single()
                                              End Sub, Nothing))
        Finally
            SetLicence("NotSet")
            Functions.stateVars("Power") = "ULTIMATE"
        End Try
        texts.AddRange(Answering(Of Form)(Sub() net.Supply = InsertSupply(net.Project), Nothing))
        net.Project.TreeView1.SelectedNode = net.Supply
        Click(net.Project, "TPNToolStripMenuItem_Click", "TPNToolStripMenuItem", texts)
        Dim board = CType(net.Supply.Nodes(0), db)
        net.Project.TreeView1.SelectedNode = board
        Click(net.Project, "ΤριφασικούΣτοιχείουToolStripMenuItem_Click", "ThreePhElementToolStripMenuItem", texts)
        net.Project.TreeView1.SelectedNode = board
        Click(net.Project, "SinglePhElementToolStripMenuItem_Click", "SinglePhElementToolStripMenuItem", texts)
        net.ThreePhase = CType(board.Nodes(0), element)
        net.SinglePhase = CType(board.Nodes(1), element)
        Return net
    End Function

    ''' <summary>With "Edit in cells" on, F2 on a circuit's header list cell opens the cell's list of values.</summary>
    <Fact>
    Public Sub F2OnAHeaderListCellOpensItsList()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                net.Project.TreeView1.SelectedNode = net.ThreePhase.Parent
                texts.AddRange(Answering(Of Form)(Sub() Ctl(Of TabControl)(net.Project, "TabControl2").SelectedTab = Ctl(Of TabPage)(net.Project, "TabPageCircuitsDetails"), Nothing))
                Dim editor = net.Project.CircuitsDetailsEditor
                CType(Member(editor, "ToolStripButtonEditInCells"), ToolStripButton).PerformClick()
                Dim details = Member(editor, "_tpn")
                Dim grid = Ctl(Of DataGridView)(details, "DataGridViewLoad")
                grid.CurrentCell = grid.Rows(0).Cells(15)
                Invoke(details, "CellEdit_KeyDown", grid, New KeyEventArgs(Keys.F2))
                For i = 1 To 5 : Application.DoEvents() : Next
                Dim list = Ctl(Of ComboBox)(details, "_listBox")
                Assert.True(list IsNot Nothing AndAlso list.Visible AndAlso list.Items.Count > 0)
            End Sub)
    End Sub

    ''' <summary>Checked set in code on a text button header cell of a grid stays as it was set.</summary>
    <Fact>
    Public Sub TextButtonHeaderCellKeepsTheCheckedStateSetInCode()
        Using grid As New DataGridView
            Dim cell As New DatagridViewTextButtonHeaderCell
            grid.Columns.Add(New DataGridViewTextBoxColumn With {.HeaderCell = cell})
            cell.Checked = True
            Assert.True(cell.Checked)
        End Using
    End Sub

    ''' <summary>Runs the action, hands the first new form of type T to answer, and confirms each message box with OK or Yes (its text noted).</summary>
    Private Shared Function Accepting(Of T As Form)(action As Action, answer As Action(Of T)) As List(Of String)
        Dim texts As New List(Of String)
        Dim answered As Boolean
        Dim before = Application.OpenForms.Cast(Of Form)().ToList()
        Dim idle As EventHandler =
            Sub(s, e)
                For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible AndAlso Not before.Contains(x)).ToList()
                    If f.GetType().Name = "MessageBoxForm" Then
                        Dim ok = f.Controls.OfType(Of Button)().FirstOrDefault(Function(b) {"OK", "Yes"}.Contains(b.Text.Replace("&", "")))
                        If ok Is Nothing OrElse texts.Contains(f.Text & ": " & CStr(Member(f, "msgbox_text"))) Then Continue For
                        texts.Add(f.Text & ": " & CStr(Member(f, "msgbox_text")))
                        f.BeginInvoke(New Action(AddressOf ok.PerformClick))
                    ElseIf Not answered AndAlso TypeOf f Is T Then
                        answered = True
                        answer(CType(f, T))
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
