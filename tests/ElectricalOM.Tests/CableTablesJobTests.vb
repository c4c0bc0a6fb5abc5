Imports ElectricalOMCommon
Imports Xunit

''' <summary>The cable rating tables of the catalogue (BS 7671 Appendix 4 and the others), as the calculation and the catalogue read them, behind the licence check.</summary>
Public Class CableTablesJobTests

    Public Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
    End Sub

    ''' <summary>
    ''' A single-phase circuit on the catalogue's PVC flat twin and earth (6242Y type, table 4D5),
    ''' clipped direct (method C), recalculated: its rating and R1 are table 4D5's, 27 A and
    ''' 18 mV/A/m at 2.5 mm², 20 A and 29 mV/A/m at 1.5 mm², and its voltage drop follows them.
    ''' </summary>
    <Fact>
    Public Sub FlatTwinAndEarthTakesTable4D5()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim circuit = net.SinglePhase
                ' As the cable selection leaves it: the cable, method A1_8 (clipped direct) and its table key.
                circuit.cable_code = "EarthsureFlat+E/M/Cu"
                circuit._MethodCode = "A1_8"
                circuit.install_method_code = "1/8/1"
                circuit.s1 = 2.5
                texts.AddRange(Answering(Of Form)(Sub() net.Project.updatecalcs(False), Nothing))
                Assert.Equal(27, circuit.it)
                Assert.Equal(18 * circuit.length / 2000, circuit.R1, 9)
                Dim vd = circuit.VD_L1_CIRCUIT_REPORT
                Assert.True(vd > 0)

                circuit.s1 = 1.5
                texts.AddRange(Answering(Of Form)(Sub() net.Project.updatecalcs(False), Nothing))
                Assert.Equal(20, circuit.it)
                Assert.Equal(29 * circuit.length / 2000, circuit.R1, 9)
                Assert.Equal(vd * 29 / 18, circuit.VD_L1_CIRCUIT_REPORT, 6)
                Assert.Empty(texts)
            End Sub)
    End Sub

    ''' <summary>
    ''' A single-phase circuit on 6491B single-core thermosetting cable (table 4E1), 2.5 mm² clipped
    ''' direct (reference method C), calculated: its tabulated current is the table's 34 A and its R1
    ''' half of 19 mV/A/m over its length.
    ''' </summary>
    <Fact>
    Public Sub ThermosettingSingleCoreCircuitGetsItsTabulatedRating()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim circuit = net.SinglePhase
                circuit.cable_code = "6491B/S/Cu"
                circuit._MethodCode = "A1_11"
                circuit.install_method_code = "1/11/1"
                circuit.s1 = 2.5
                texts.AddRange(Answering(Of Form)(Sub() net.Project.updatecalcs(False), Nothing))
                Assert.Equal(34, circuit.it)
                Assert.Equal(19 * circuit.length / 2000, circuit.R1, 9)
            End Sub)
    End Sub

    ''' <summary>
    ''' Every cable of the catalogue finds its current-carrying capacity and voltage drop tables
    ''' through the program's dispatcher, but the few the README names as not in the sources.
    ''' </summary>
    <Fact>
    Public Sub EveryCatalogueCableFindsItsTables()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                texts.AddRange(Answering(Of Form)(Sub() OpenProject(), Nothing))
                Dim dispatcher = ProgramType("load_data_tables")
                Dim missing As New List(Of String)
                For Each cable As Hashtable In Electrical2OMeditionFunctions.cables.Values
                    For Each t In {"table_A", "table_V"}
                        If Invoke(dispatcher, "getTableOfCable", CStr(cable(t))) Is Nothing Then missing.Add(CStr(cable("code")) & " " & CStr(cable(t)))
                    Next
                Next
                ' Named in the README: the SWA ECC (SANS 1507) tables, whose form the callers don't
                ' tell, and the obsolete Imperial cable's, which no loader holds.
                Dim named = {" SANS1507-3_", " SANS1507-4_", " Imperial_S_"}
                Dim unnamed = missing.Where(Function(m) Not named.Any(Function(n) m.Contains(n))).ToList()
                Assert.True(unnamed.Count = 0, String.Join(vbLf, unnamed))
            End Sub)
    End Sub

    ''' <summary>
    ''' Under NEC USA (chosen in the options) a new single-phase circuit takes the 75 °C single-conductor
    ''' cable; in raceway (NEC500_1) its It is Table 310.16's, 25 A at 12 AWG. 10 AWG chosen in its
    ''' editor gives 35 A and the voltage drop in the ratio of the sizes' resistances (3.9 to 6.6 Ω/km);
    ''' back on 12 AWG, the import's auto-size step for the current takes the 32.5 A circuit up to 10 AWG.
    ''' </summary>
    <Fact>
    Public Sub NecSingleConductorCircuitTakesItsRatingTable()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim first As Global.ElectricalOM.main = Nothing
                texts.AddRange(Answering(Of Form)(Sub() first = OpenProject(), Nothing))
                Dim regulation = Function(index As Integer) Answering(Of Global.ElectricalOM.OptionsNew)(
                    Sub() Invoke(first, "ΡυθμίσειςToolStripMenuItem_Click", Member(first, "ΡυθμίσειςToolStripMenuItem"), EventArgs.Empty),
                    Sub(f)
                        Ctl(Of ComboBox)(f, "ComboBoxCoreReg").SelectedIndex = index
                        Ctl(Of Button)(f, "OK_Button").PerformClick()
                    End Sub)
                ' The options as they were: NEC's defaults change others the options store.
                Dim key = Functions.ValitadeRegistry()
                Dim stored = key.GetValueNames().ToDictionary(Function(n) n, Function(n) key.GetValue(n))
                texts.AddRange(regulation(2))
                Try
                    Dim net = BuildNetwork(texts)
                    Dim circuit = net.SinglePhase
                    Assert.Equal("NEC-USA-75-S", circuit.cable_code)
                    circuit._MethodCode = "NEC500_1"
                    circuit.s1 = USA_Functions.AWGtomm2(12)
                    circuit.useCPD = False
                    circuit.pf = 1
                    circuit.watt = 32.5 * circuit.VoltsPhase
                    texts.AddRange(Answering(Of Form)(Sub() net.Project.updatecalcs(False), Nothing))
                    Assert.Equal(25, circuit.it)
                    Dim vd = circuit.VD_L1_CIRCUIT_REPORT

                    net.Project.TreeView1.SelectedNode = circuit
                    texts.AddRange(Answering(Of Form)(Sub() Invoke(net.Project, "ToolStripMenuItem2_Click", Member(net.Project, "ToolStripMenuItem2"), EventArgs.Empty), Nothing))
                    Dim editor = net.Project.FinalCircuitEditor1
                    editor.ComboBox4.SelectedItem = USA_Functions.AWGtomm2(10)
                    texts.AddRange(Answering(Of Form)(Sub() editor.Button1.PerformClick(), Nothing))
                    Assert.Equal(35, circuit.it)
                    Assert.Equal(vd * 3.9 / 6.6, circuit.VD_L1_CIRCUIT_REPORT, 6)

                    circuit.s1 = USA_Functions.AWGtomm2(12)
                    texts.AddRange(Answering(Of Form)(Sub() net.Project.updatecalcs(False), Nothing))
                    Assert.Equal(32.5, circuit.Iz)
                    ' The import's current step (its voltage-drop step follows it, with its own limit).
                    texts.AddRange(Answering(Of Form)(Sub() Invoke(ProgramType("PDImportAutoSize"), "SizeCableForCurrent", circuit, net.Project), Nothing))
                    Assert.Equal(USA_Functions.AWGtomm2(10), circuit.s1)
                    Assert.Equal(35, circuit.it)
                    Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))
                Finally
                    texts.AddRange(regulation(0))
                    key = Functions.ValitadeRegistry()
                    For Each n In key.GetValueNames().Except(stored.Keys)
                        key.DeleteValue(n)
                    Next
                    For Each v In stored
                        key.SetValue(v.Key, v.Value)
                    Next
                End Try
            End Sub)
    End Sub

    ''' <summary>
    ''' A busbar trunking system with a section, inserted from the menus and calculated: its schedule
    ''' (the reports tab's busbar trunking schedule data) has the system's row, with the section's
    ''' busbar (copper, generic) and the section's row.
    ''' </summary>
    <Fact>
    Public Sub BusbarTrunkingScheduleIsProduced()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim project As Global.ElectricalOM.main = Nothing
                Dim supply As supply = Nothing
                texts.AddRange(Answering(Of Form)(Sub() project = OpenProject(), Nothing))
                texts.AddRange(Answering(Of Form)(Sub() supply = InsertSupply(project), Nothing))
                project.TreeView1.SelectedNode = supply
                Click(project, "SB3PhNToolStripMenuItem_Click", "BTS3phToolStripMenuItem", texts)
                Dim bts = supply.Nodes.OfType(Of db)().Single(Function(b) b.BusBarTrunkingSystem)
                project.TreeView1.SelectedNode = bts
                Dim at = bts.Bounds
                texts.AddRange(Answering(Of Form)(
                    Sub()
                        Invoke(project, "TreeView1_RIGHTCLICK", project.TreeView1, New MouseEventArgs(MouseButtons.Right, 1, at.X + 2, at.Y + 2, 0))
                        Dim functions = Ctl(Of ContextMenuStrip)(project, "ContextMenuStrip1").Items.OfType(Of ToolStripMenuItem)().Single(Function(x) x.Text = "BTS functions")
                        functions.DropDownItems.OfType(Of ToolStripMenuItem)().Single(Function(x) x.Text = "Add new BTS section").PerformClick()
                    End Sub, Nothing))
                Dim section = bts.Nodes.OfType(Of db)().Single()
                texts.AddRange(Answering(Of Form)(Sub() project.updatecalcs(False), Nothing))
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))

                Dim data = CType(Invoke(ProgramType("ReportDataSetFunctions"), "GetBTSReportDataSet", project, bts), DataSet)
                Dim row = data.Tables("BTS").Rows.Cast(Of DataRow)().Single()
                Assert.Equal(section.it & "A Copper (Cu) Generic", CStr(row("BTS")))
            End Sub)
    End Sub

    ''' <summary>
    ''' Grouping and burial factors as the circuit editor takes them: one multi-core single-phase
    ''' cable of method 118 reads the grouping table's first column (0.86 at 95 mm²), and a cable of
    ''' buried method 23 laid 3.5 m deep is derated as at 3 m (0.89), not left at 1.
    ''' </summary>
    <Fact>
    Public Sub SingleGroupAndDeepBuriedCableTakeTheirFactors()
        Dim functions = ProgramType("Functions")
        Assert.Equal(0.86, CDbl(Invoke(functions, "getCg118119120", 95.0, 118, 1, 1, 1, False)))
        Assert.Equal(0.89, CDbl(Invoke(functions, "getCc1", 23, 3.5, 1, 95.0, "BS")))
    End Sub

    ''' <summary>A thermoplastic cable's trunking factor grows with its size: 120 mm² takes more room than 95 mm².</summary>
    <Fact>
    Public Sub TrunkingFactorGrowsWithTheCableSize()
        Dim functions = ProgramType("Functions")
        Assert.True(CDbl(Invoke(functions, "getCableFactorForTranking", 120.0, 70.0)) > CDbl(Invoke(functions, "getCableFactorForTranking", 95.0, 70.0)))
    End Sub

    ''' <summary>
    ''' A single-phase circuit on single-core PILC cable in ducts in the ground (V22_1, table 22/1/1),
    ''' calculated at 70 mm²: its tabulated current is 250 A, between 205 A at 50 mm² and 300 A at 95 mm².
    ''' </summary>
    <Fact>
    Public Sub PilcCableInDuctsTakesItsRatingAt70()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim circuit = net.SinglePhase
                circuit.cable_code = "PILC/PVC_S_A"
                circuit._MethodCode = "V22_1"
                circuit.install_method_code = "22/1/1"
                circuit.s1 = 70
                texts.AddRange(Answering(Of Form)(Sub() net.Project.updatecalcs(False), Nothing))
                Assert.Equal(250, circuit.it)
            End Sub)
    End Sub

End Class
