Imports ElectricalOMCommon
Imports Xunit

''' <summary>The project window's network: boards and circuits inserted, copied, deleted, found, and calculated.</summary>
Public Class NetworkTests

    Public Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
    End Sub

    ''' <summary>A board from its menu item under the supply, then a three-phase and a single-phase final circuit under it.</summary>
    <Fact>
    Public Sub BoardAndFinalCircuitsGoUnderTheSupplyAndOnTheSchematic()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))

                ' supply -> board -> circuits: the board takes four ways of three spares; the
                ' three-phase circuit takes the first three spares, the single-phase one the next.
                Dim board = Assert.IsType(Of db)(Assert.Single(net.Supply.Nodes.Cast(Of Object)()))
                Assert.Equal(element.EnumType.ThreePhase, CType(board.type, element.EnumType))
                Assert.Same(net.ThreePhase, board.Nodes(0))
                Assert.Same(net.SinglePhase, board.Nodes(1))
                Assert.Equal(3, net.ThreePhase.type)
                Assert.Equal(1, net.SinglePhase.type)
                Assert.Equal(8, board.Nodes.Cast(Of Object)().OfType(Of spare)().Count())
                ' Each has its figure on the schematic, and the new board's default device is the library's.
                Assert.NotNull(board.ExtendedTag)
                Assert.NotNull(net.ThreePhase.ExtendedTag)
                Assert.NotNull(net.SinglePhase.ExtendedTag)
                Assert.Equal("D974045FD52292B4A1FDA04", board.DeviceInSC.Id)
            End Sub)
    End Sub

    ''' <summary>The recalculation after each insert: design current and voltage drop by the calculation's own formula.</summary>
    <Fact>
    Public Sub InsertedCircuitsCarryTheirDesignCurrentAndVoltageDrop()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))

                ' Ib = P / U for the single-phase circuit, P / (√3 U) for the three-phase one.
                Dim one = net.SinglePhase, three = net.ThreePhase
                Assert.True(one.watt > 0)
                Assert.Equal(one.watt / one.VoltsPhase, one.Ib, 6)
                Assert.Equal(three.watt / (Math.Sqrt(3) * three.VoltsThreePhase), three.Ib, 6)
                ' Voltage drop of the cable in percent: 100·k·Ib·(R1·L·cosφ·Ct + X1·L·sinφ) / U0,
                ' k = 2 for the single-phase loop, 1 per line of the three-phase circuit.
                Dim vd = Function(el As element, k As Double) 100 * k * el.Ib * (el.R1 * el.LengthFactor * el.pf * el.Ct + el.X1 * el.LengthFactor * Math.Sqrt(1 - el.pf * el.pf)) / el.VoltsPhase
                Assert.True(one.VD_L1_CIRCUIT_REPORT > 0)
                Assert.Equal(vd(one, 2), one.VD_L1_CIRCUIT_REPORT, 6)
                Assert.Equal(vd(three, 1), three.VD_L1_CIRCUIT_REPORT, 6)
                ' At the end of the circuit the board's own drop adds to the circuit's.
                Dim board = CType(one.Parent, db)
                Assert.Equal(board.vd_L1_per + one.VD_L1_CIRCUIT_REPORT, one.vd_L1_per, 6)
            End Sub)
    End Sub

    ''' <summary>Copy a circuit, paste it on a spare, delete the other one (confirmed).</summary>
    <Fact>
    Public Sub CopyPasteAndDeleteACircuit()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                Dim board = CType(net.SinglePhase.Parent, db)
                project.TreeView1.Focus()

                project.TreeView1.SelectedNode = net.SinglePhase
                Click(project, "CopyToolStripMenuItem_Click", "CopyToolStripMenuItem", texts)
                project.TreeView1.SelectedNode = board.Nodes(2)
                Click(project, "PasteToolStripMenuItem_Click", "PasteToolStripMenuItem", texts)
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC") OrElse t.Contains("Error")), String.Join(vbLf, texts))
                ' The copy stands on the spare as a circuit of its own, with the same load.
                Dim copy = Assert.IsType(Of element)(board.Nodes(2))
                Assert.NotSame(net.SinglePhase, copy)
                Assert.NotEqual(net.SinglePhase.Name, copy.Name)
                Assert.Equal(net.SinglePhase.watt, copy.watt)
                Assert.Equal(net.SinglePhase.Ib, copy.Ib, 6)
                Assert.Equal(7, board.Nodes.Cast(Of Object)().OfType(Of spare)().Count())

                ' Deleting the three-phase circuit (answered Yes) gives its three ways back as spares.
                project.TreeView1.SelectedNode = net.ThreePhase
                Dim asked = Confirming(Sub() Click(project, "DeleteToolStripMenuItem_Click", "DeleteToolStripMenuItem", texts))
                Assert.Equal({"Delete"}, asked)
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))
                Assert.Null(net.ThreePhase.Parent)
                Assert.Equal(10, board.Nodes.Cast(Of Object)().OfType(Of spare)().Count())
                Assert.Equal(2, board.Nodes.Cast(Of Object)().Count(Function(n) Not TypeOf n Is spare))
            End Sub)
    End Sub

    ''' <summary>The status bar's find: a circuit by (part of) its description; none found says so.</summary>
    <Fact>
    Public Sub FindLocatesACircuitByItsDescription()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                net.SinglePhase._Description = "Kitchen sockets"
                net.ThreePhase._Description = "Workshop saw"
                project.TreeView1.SelectedNode = net.Supply

                Dim box = CType(Member(project, "ToolStripTextBox1"), ToolStripTextBox)
                box.Text = "KITCHEN"
                Click(project, "ToolStripButton1_Click", "ToolStripButtonFind", texts)
                Assert.Same(net.SinglePhase, project.TreeView1.SelectedNode)

                box.Text = "garage"
                Click(project, "ToolStripButton1_Click", "ToolStripButtonFind", texts)
                Assert.Contains(texts, Function(t) t.Contains("No circuits found!"))
                Assert.Same(net.SinglePhase, project.TreeView1.SelectedNode)
            End Sub)
    End Sub

    ''' <summary>A three-phase circuit needs an L1 spare to start on: on an L2 spare the insert is refused.</summary>
    <Fact>
    Public Sub ThreePhaseCircuitOnASpareOtherThanL1IsRefused()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                Dim board = CType(net.SinglePhase.Parent, db)
                Dim before = board.Nodes.Cast(Of Object)().ToList()
                Dim l2 = CType(board.Nodes(2), spare)
                Assert.NotEqual(Color.Sienna, l2.Color)

                project.TreeView1.SelectedNode = l2
                texts.Clear()
                Click(project, "ΤριφασικούΣτοιχείουToolStripMenuItem_Click", "ThreePhElementToolStripMenuItem", texts)
                Assert.Contains(texts, Function(t) t.Contains("Please choose L1 phase"))
                Assert.Equal(before, board.Nodes.Cast(Of Object)().ToList())
            End Sub)
    End Sub

    ''' <summary>Runs the action answering Yes to the question boxes it asks; gives their captions.</summary>
    Private Shared Function Confirming(action As Action) As List(Of String)
        Dim asked As New List(Of String)
        Dim idle As EventHandler =
            Sub(s, e)
                For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible AndAlso x.GetType().Name = "MessageBoxForm").ToList()
                    Dim yes = f.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text.Replace("&", "") = "Yes")
                    If yes Is Nothing Then Continue For
                    asked.Add(f.Text)
                    yes.PerformClick()
                Next
            End Sub
        AddHandler Application.Idle, idle
        Try
            action()
        Finally
            RemoveHandler Application.Idle, idle
        End Try
        Return asked
    End Function

End Class
