Imports ElectricalOMCommon
Imports Xunit

''' <summary>The project window's calculations: a board's feeder cable by its size, and the fault current limiting switch.</summary>
Public Class CalculationJobTests

    Public Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
    End Sub

    ''' <summary>
    ''' A sub-board's feeder cable made larger is recalculated with: its R1 is that of its cable's
    ''' tables for the new size, its voltage drop falls and its three-phase and single-phase
    ''' fault levels rise.
    ''' </summary>
    <Fact>
    Public Sub LargerSubBoardFeederLowersItsVoltageDropAndRaisesItsFaultLevel()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                Dim board = CType(net.SinglePhase.Parent, db)
                project.TreeView1.SelectedNode = board
                Click(project, "TPNToolStripMenuItem_Click", "TPNToolStripMenuItem", texts)
                Dim subBoard = board.Nodes.Cast(Of Object)().OfType(Of db)().Single()
                project.TreeView1.SelectedNode = subBoard
                Click(project, "ΤριφασικούΣτοιχείουToolStripMenuItem_Click", "ThreePhElementToolStripMenuItem", texts)
                ' A cable of the catalogue with its tables, as the cable selection leaves it, at 1.5 mm².
                subBoard.cable_code = "FG7R/S/Cu"
                subBoard._MethodCode = "A1_16"
                subBoard.s1 = 1.5
                texts.AddRange(Answering(Of Form)(Sub() project.updatecalcs(False), Nothing))
                Dim r1 = subBoard.R1, vd = subBoard.VD_L1_CIRCUIT_REPORT, isc = subBoard.maxIsc, isc1 = subBoard.MaxIsc1Ph
                Assert.True(r1 > 0 AndAlso vd > 0 AndAlso isc > 0, r1 & " " & vd & " " & isc)

                subBoard.s1 = 4
                texts.AddRange(Answering(Of Form)(Sub() project.updatecalcs(False), Nothing))
                Assert.True(subBoard.R1 < r1, subBoard.R1 & " " & r1)
                Assert.True(subBoard.VD_L1_CIRCUIT_REPORT < vd, subBoard.VD_L1_CIRCUIT_REPORT & " " & vd)
                Assert.True(subBoard.maxIsc > isc, subBoard.maxIsc & " " & isc)
                Assert.True(subBoard.MaxIsc1Ph > isc1, subBoard.MaxIsc1Ph & " " & isc1)
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))
            End Sub)
    End Sub

    ''' <summary>
    ''' Fault current limiting from the calculations menu: with it on, a board whose device limits
    ''' (a let-through curve, its limiting chosen) passes its circuits a limited fault below the
    ''' prospective one; with it off again, the prospective fault.
    ''' </summary>
    <Fact>
    Public Sub CurrentLimitingSwitchLimitsTheFaultPassedToTheCircuits()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                Dim board = CType(net.SinglePhase.Parent, db)
                Dim toggle = Sub() texts.AddRange(Answering(Of Form)(Sub() Ctl(Of ToolStripMenuItem)(project, "ToolStripMenuItemCalcsUseCurrentLimiting").PerformClick(), Nothing))
                Dim points = board.DeviceInSC.CurrentLimitingPoints
                Try
                    points.AddRange({New CurvePoint(100, 150), New CurvePoint(10000, 1500)})
                    board.UseLimited = True
                    texts.AddRange(Answering(Of Form)(Sub() project.updatecalcs(False), Nothing))
                    Dim isc = board.maxIsc
                    Assert.True(isc > 0)
                    Assert.Equal(isc, board.LimitedFaults_IscMax)
                    Assert.False(board.Has_LimitedFaults_IscMax)
                    Assert.Equal(isc, net.ThreePhase.LimitedIscMaxStartingPoint, 6)

                    toggle()
                    Assert.True(project.ProjectData.Main_UseCurrentLimiting)
                    Assert.Equal(isc, board.maxIsc, 6)
                    Assert.True(board.Has_LimitedFaults_IscMax)
                    Assert.True(board.LimitedFaults_IscMax < isc, board.LimitedFaults_IscMax & " " & isc)
                    Assert.Equal(board.LimitedFaults_IscMax, net.ThreePhase.LimitedIscMaxStartingPoint, 6)

                    toggle()
                    Assert.Equal(isc, board.LimitedFaults_IscMax, 6)
                    Assert.Equal(isc, net.ThreePhase.LimitedIscMaxStartingPoint, 6)
                Finally
                    points.Clear()
                End Try
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))
            End Sub)
    End Sub

End Class
