Imports ElectricalOMCommon
Imports Xunit

''' <summary>
''' The data folder's busbar trunking library (bb.dat) and cascading tables (c.dat), read at the
''' main window's start, and what the calculation and the reports take from them.
''' </summary>
Public Class LibraryDataJobTests
    Implements IDisposable

    Private ReadOnly _index As String

    Public Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
        _index = ReadIndex()
        PublishCascadingDevices()
        WriteLibraries()
    End Sub

    ' Apart from the constructor: Mono may set up the folders' class when it compiles a method using it, before Prepare.
    <Runtime.CompilerServices.MethodImpl(Runtime.CompilerServices.MethodImplOptions.NoInlining)>
    Private Shared Function ReadIndex() As String
        Return IO.File.ReadAllText(IO.Path.Combine(Directories.Dir.ProtectiveDevices.ToString(), "_g"))
    End Function

    ''' <summary>The shipped library's index goes back as it was, so later tests see its two manufacturers only.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        IO.File.WriteAllText(IO.Path.Combine(Directories.Dir.ProtectiveDevices.ToString(), "_g"), _index)
        GlobalData.DeviceManufactures.Clear()
        GlobalData.DeviceFamelies.Clear()
        GlobalData.DeviceTypes.Clear()
        GlobalData.DeviceIns.Clear()
        Dim selector = Electrical2OMeditionPDFunctions._PotectiveDeviceSelector
        Ui.SetMember(selector, "_isInit", False)
        selector.Init()
    End Sub

    ''' <summary>
    ''' The generic devices of the test library never cascade: a manufacturer of MCBs (63, 40 and
    ''' 16 A, 50 kA) is published beside it, as the device editor publishes one (the two shipped
    ''' are named unchanged, so their index entries stay).
    ''' </summary>
    Private Shared Sub PublishCascadingDevices()
        Dim device = Function(id As String, rating As Double)
                         Dim pts = Function(name As String, mult As Double(,)) New XElement(name,
                             Enumerable.Range(0, mult.GetLength(0)).Select(Function(i) New XElement("P", New XAttribute("x", mult(i, 0) * rating), New XAttribute("y", mult(i, 1)))))
                         Return New XElement("D", New XAttribute("Id", id), New XAttribute("Rating", rating),
                             New XElement("BCs", New XElement("BC", New XAttribute("V", 415), New XAttribute("Icu", 50), New XAttribute("Ics", 25)),
                                                 New XElement("BC", New XAttribute("V", 240), New XAttribute("Icu", 50), New XAttribute("Ics", 25))),
                             pts("CurveMax", {{1.45, 3600}, {2, 300}, {3, 60}, {5, 20}, {9.99, 5}, {10, 0.01}}),
                             pts("CurveMin", {{1.13, 3600}, {1.5, 600}, {2.5, 60}, {4.99, 10}, {5, 0.01}}))
                     End Function
        Dim catalogue = New XElement("Manufactures",
                            New XElement("M", New XAttribute("Name", "Generic"), New XAttribute("Version", 1)),
                            New XElement("M", New XAttribute("Name", "Generic single-phase"), New XAttribute("Version", 1)),
                            New XElement("M", New XAttribute("Name", "Cascade Test"), New XAttribute("Version", 1),
                                New XElement("T", New XAttribute("Id", "CTMCB"), New XAttribute("Name", "MCB"), New XAttribute("Type", CInt(DeviceType.EnumDeviceInType.MCB)),
                                    New XElement("F", New XAttribute("Id", "CTMCBC"), New XAttribute("Name", "MCB Type C"), New XAttribute("Compliance", "EN 60898"),
                                        New XAttribute("TrippingType", 0), New XAttribute("MCBCurveType", "C"),
                                        New XElement("Devices", device("CT63", 63), device("CT40", 40), device("CT16", 16))))))
        Dim source = IO.Path.Combine(IO.Path.GetTempPath(), "eom-cascade-devices-" & Guid.NewGuid().ToString("N") & ".xml")
        catalogue.Save(source)
        Assert.True(PublishDevs.jv({source, "_g"}))
        IO.File.Delete(source)
        Dim selector = Electrical2OMeditionPDFunctions._PotectiveDeviceSelector
        Ui.SetMember(selector, "_isInit", False)
        selector.Init()
    End Sub

    ''' <summary>
    ''' A busbar trunking library of one maker, family and 630 A busbar (peak withstand 52.5 kA),
    ''' and a cascading table by which an MCB of the family reinforces a smaller one of it to 25 kA,
    ''' in the shapes the busbars editor and the cascading tables are read in. Values made up.
    ''' </summary>
    Private Shared Sub WriteLibraries()
        Call New XElement("Manufactures",
            New XElement("Manufacture", New XAttribute("ID", "BBM"), New XAttribute("Description", "Busbar Maker"),
                New XElement("Famely", New XAttribute("ID", "BBF"), New XAttribute("Description", "LX Cu"),
                    New XElement("Busbar", New XAttribute("ID", "BB630"), New XAttribute("Description", "630A"), New XAttribute("Rating", 630),
                        New XAttribute("RVoltageDrop", 0.1), New XAttribute("XVoltageDrop", 0.05), New XAttribute("PeakkA", 52.5))))).Save(GlobalData.BusbarsFile)
        Call New XElement("Cascadings",
            New XElement("M", New XAttribute("M", "Cascade Test"),
                New XElement("U", New XAttribute("ID", "CTMCBC"),
                    New XElement("D", New XAttribute("ID", "CTMCBC"), New XAttribute("R", False), New XAttribute("V", 25))))).Save(GlobalData.CascadingFile)
    End Sub

    Private Shared Sub SetDevice(el As element, id As String)
        el.PDSCID = id
        el.Inn = el.DeviceInSC.Rating
        el.ResetTimeAmperesCurve()
    End Sub

    ''' <summary>A BTS inserted under a supply, with a section from its tree menu's "Add new BTS section" (BTS functions).</summary>
    Private Shared Function InsertSection(texts As List(Of String), ByRef project As Global.ElectricalOM.main) As db
        Dim p As Global.ElectricalOM.main = Nothing
        Dim supply As supply = Nothing
        texts.AddRange(Answering(Of Form)(Sub() p = Registered.OpenProject(), Nothing))
        texts.AddRange(Answering(Of Form)(Sub() supply = Registered.InsertSupply(p), Nothing))
        p.TreeView1.SelectedNode = supply
        Click(p, "SB3PhNToolStripMenuItem_Click", "BTS3phToolStripMenuItem", texts)
        Dim bts = supply.Nodes.OfType(Of db)().Single(Function(b) b.BusBarTrunkingSystem)
        p.TreeView1.SelectedNode = bts
        Dim at = bts.Bounds
        texts.AddRange(Answering(Of Form)(
            Sub()
                Invoke(p, "TreeView1_RIGHTCLICK", p.TreeView1, New MouseEventArgs(MouseButtons.Right, 1, at.X + 2, at.Y + 2, 0))
                Dim functions = Ctl(Of ContextMenuStrip)(p, "ContextMenuStrip1").Items.OfType(Of ToolStripMenuItem)().Single(Function(x) x.Text = "BTS functions")
                functions.DropDownItems.OfType(Of ToolStripMenuItem)().Single(Function(x) x.Text = "Add new BTS section").PerformClick()
            End Sub, Nothing))
        project = p
        Return bts.Nodes.OfType(Of db)().Single()
    End Function

    ''' <summary>
    ''' The cascading tables read at the start: a 16 A circuit under a board fed by a 63 A MCB with
    ''' a 40 A incomer of the same family has its breaking capacity reinforced to 25 kA, and the
    ''' board's incomer by its feeding device too; the cascading report's incomer row shows it.
    ''' </summary>
    <Fact>
    Public Sub CascadingTablesReinforceTheCircuitAndTheIncomer()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim board = CType(net.ThreePhase.Parent, db)
                SetDevice(board, "CT63")
                board.useIncomerSC = True
                board.PDSCIncomerId = "CT40"
                SetDevice(net.ThreePhase, "CT16")
                texts.AddRange(Answering(Of Form)(Sub() net.Project.updatecalcs(False), Nothing))
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))

                Assert.Equal(25.0, net.ThreePhase.reinforced_KA)
                Assert.Equal(25.0, board.IncomerReinforced_KA)
                Dim data = CType(Invoke(ProgramType("ReportDataSetFunctions"), "GetCascadingReportDataSet", net.Project, board), DataSet)
                Dim rows = data.Tables("Cacading").Rows.Cast(Of DataRow)().ToList()
                Dim incomer = rows.Single(Function(r) CStr(r("PD")).StartsWith("Incomer: "))
                Assert.Equal("25", CStr(incomer("reinforced_ka")))
                ' The board's own device has nothing above it but the supply: none.
                Assert.Equal("N/A", CStr(rows.Single(Function(r) CStr(r("PD")).StartsWith("Cascade Test\")).Item("reinforced_ka")))
            End Sub)
    End Sub

    ''' <summary>
    ''' The busbar trunking library read at the start: a BTS section that carries the library's
    ''' busbar takes its impedance from the busbar's tabled drop, and holds for the busbar trunking
    ''' schedule the busbar's peak withstand against the section's peak at its fault.
    ''' </summary>
    <Fact>
    Public Sub BusbarTrunkingSectionTakesTheLibrarysBusbar()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim project As Global.ElectricalOM.main = Nothing
                Dim section = InsertSection(texts, project)
                ' The busbar a section was given (its busbar selection), as a project holds it.
                section.BusbarId = "BB630"
                texts.AddRange(Answering(Of Form)(Sub() project.updatecalcs(False), Nothing))
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))

                ' The section's impedance from the busbar's tabled drop (three-phase: length × R·√3 / (1000·√3)).
                Assert.True(section.R1 > 0)
                Assert.Equal(section.length * 0.1 / 1000 / section.ParallelCables, section.R1, 9)
                ' The values the busbar trunking schedule's BusbarPeak and CalcPeak columns print for the section.
                Assert.Equal("52.5", section.BTS_PEAK_KA_REPORT)
                Dim peak = Electrical2OMeditionPDFunctions.RMStoPeak(section.NonLimitedIscMaxStartingPoint, section.Re_circuit, section.Xe_circuit * section._FreqXMultiplier, section.DC)
                Assert.True(peak > 0)
                Assert.Equal(CStr(Math.Round(peak / 1000, 2)), section.BTS_PEAK_CALC_KA_REPORT)
            End Sub)
    End Sub

End Class
