Imports ElectricalOMCommon
Imports Xunit

''' <summary>The project window's fault levels behind a UPS that contributes to the fault.</summary>
Public Class FaultJobTests

    Public Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
    End Sub

    ''' <summary>
    ''' A UPS with an internal resistance (kept by projects of version 18 and before) adds its
    ''' contribution to the fault: its three-phase and single-phase circuits start from the UPS's
    ''' fault with that resistance in parallel, above the UPS's own, and the fault at the end of
    ''' a circuit's cable stays below it.
    ''' </summary>
    <Fact>
    Public Sub UpsInternalResistanceRaisesTheFaultItsCircuitsStartFrom()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                Dim board = CType(net.SinglePhase.Parent, db)
                project.TreeView1.SelectedNode = board
                Click(project, "SB3PhNToolStripMenuItem_Click", "UPS3PhToolStripMenuItem", texts)
                Dim ups = board.Nodes.Cast(Of Object)().OfType(Of db)().Single(Function(b) b.IsUPS)
                project.TreeView1.SelectedNode = ups
                Click(project, "ΤριφασικούΣτοιχείουToolStripMenuItem_Click", "ThreePhElementToolStripMenuItem", texts)
                project.TreeView1.SelectedNode = ups
                Click(project, "SinglePhElementToolStripMenuItem_Click", "SinglePhElementToolStripMenuItem", texts)
                Dim circuits = ups.Nodes.Cast(Of Object)().OfType(Of element)().Where(Function(c) TypeOf c IsNot db AndAlso Not c.IsSpareLocal).ToList()
                Dim three = circuits.Single(Function(c) c.type = 3)
                Dim onePhase = circuits.Single(Function(c) c.type = 1)

                ups.UPS_R = 0.05
                texts.AddRange(Answering(Of Form)(Sub() project.updatecalcs(False), Nothing))
                Assert.True(ups.maxIsc > 0 AndAlso ups.maxIscWithUPSContribution > ups.maxIsc, ups.maxIsc & " " & ups.maxIscWithUPSContribution)
                Assert.True(ups.maxIscWithUPSContribution1Ph > ups.MaxIsc1Ph, ups.MaxIsc1Ph & " " & ups.maxIscWithUPSContribution1Ph)
                Assert.Equal(ups.maxIscWithUPSContribution, three.NonLimitedIscMaxStartingPoint, 6)
                Assert.Equal(ups.maxIscWithUPSContribution, three.LimitedIscMaxStartingPoint, 6)
                Assert.Equal(ups.maxIscWithUPSContribution1Ph, onePhase.LimitedIscMaxStartingPoint, 6)
                Assert.True(three.maxIsc < three.LimitedIscMaxStartingPoint, three.maxIsc & " " & three.LimitedIscMaxStartingPoint)
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))
            End Sub)
    End Sub

End Class
