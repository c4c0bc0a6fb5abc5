Imports ElectricalOMCommon
Imports Xunit

''' <summary>
''' The schedule of test results' board items that reach the design network: a condition report
''' opened from the UK certificates tab of a project window with a board and its circuits.
''' </summary>
Public Class TestResultsBoardJobTests

    Public Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
    End Sub

    ''' <summary>Joins the UK certificates tab (as the licensed add-on does) and opens a new condition report, with the given boards added by hand, from its list.</summary>
    Private Shared Function OpenReport(project As Global.ElectricalOM.main, texts As List(Of String), ParamArray custom As DBTest()) As WelneZo.DB_TestResults
        texts.AddRange(Answering(Of Form)(Sub() project.SetUKFormAddin(), Nothing))
        texts.AddRange(Answering(Of Form)(Sub() project.UKFormsEnter(project.TabUKForms, EventArgs.Empty), Nothing))
        Dim uk = CType(Member(project, "UKForms"), WelneZo.UKForms)
        Dim c = WelneZo.UKForms.NewCertificate(WelneZo.CreateCertificate.EnumStandard.BS7671_2026, CertificateBase.EnumCertificateType.ElectricalInstallationConditionReport, False)
        For Each t In custom
            t.SetToCertificate(c)
            c.AddDBTest(t)
        Next
        uk.GridControl1.DataSource = New List(Of CertificateBase) From {c}
        texts.AddRange(Answering(Of Form)(Sub() uk.LoadCertificate(0), Nothing))
        NoErrors(texts)
        Return CType(Member(uk.ActiveCertificateForm, "_certificate_control"), WelneZo.EICR_TabPages_26).DB_TestResults1
    End Function

    Private Shared Sub NoErrors(texts As List(Of String))
        Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))
    End Sub

    Private Shared Function Shown(results As WelneZo.DB_TestResults) As DBTest
        Return CType(results.ComboboxDBs.SelectedItem, DBTest)
    End Function

    ''' <summary>
    ''' A board added by hand is linked to the board chosen in the tree and takes its circuits (its
    ''' own row stays); pressed again, the link is let go of and the rows stay. With no board chosen
    ''' the user is told so.
    ''' </summary>
    <Fact>
    Public Sub LinkTakesTheChosenBoardsCircuitsAndLetsGoOfThem()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim board = CType(net.ThreePhase.Parent, db)
                Dim t As New DBTest(Nothing, Nothing, False, 3) With {.Description = "Board by hand"}
                Dim own As New DBRow(Nothing, t, 3) With {.CircuitNo = "1.TP"}
                t.AddDBRow(own)
                Dim results = OpenReport(net.Project, texts, t)
                Assert.Same(t, Shown(results))
                Dim link = CType(Member(results, "ButtonLink1"), ToolStripItem)
                Assert.Equal("Associate with the design network selection", link.Text)

                net.Project.TreeView1.SelectedNode = net.Supply
                Dim told = Answering(Of Form)(Sub() link.PerformClick(), Nothing)
                Assert.Contains(told, Function(x) x.Contains("Select a board in the design network"))
                Assert.True(t.Custom)

                net.Project.TreeView1.SelectedNode = board
                texts.AddRange(Answering(Of Form)(Sub() link.PerformClick(), Nothing))
                NoErrors(texts)
                Assert.Same(board, t.db)
                Assert.Contains(t.DBRows, Function(r) r.element Is net.ThreePhase)
                Assert.Contains(t.DBRows, Function(r) r.element Is net.SinglePhase)
                Assert.Contains(own, t.DBRows)
                Assert.Equal("Remove association with the design network", link.Text)
                Dim rows = t.DBRows.ToList()

                texts.AddRange(Answering(Of Form)(Sub() link.PerformClick(), Nothing))
                NoErrors(texts)
                Assert.True(t.Custom)
                Assert.Null(t.db)
                Assert.Equal(rows, t.DBRows)
                Assert.Equal("Associate with the design network selection", link.Text)
            End Sub)
    End Sub

    ''' <summary>The focused three-phase circuit is split to a row for each phase, right under it; unchecked, it is one row again.</summary>
    <Fact>
    Public Sub SplitPhasesToRowsGivesTheCircuitARowForEachPhase()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim board = CType(net.ThreePhase.Parent, db)
                Dim results = OpenReport(net.Project, texts)
                results.UpdateFromTreeView(board)
                Dim t = Shown(results)
                Assert.Same(board, t.db)
                Dim count = t.DBRows.Count
                Dim i = t.DBRows.FindIndex(Function(r) r.element Is net.ThreePhase)
                Dim owner = t.DBRows(i)
                Dim before = owner.CircuitNo
                Dim number = before.Split("."c)(0)
                results.BandedGridView1.FocusedRowHandle = i
                Dim split = CType(Member(results, "SplitRowTo3x1PhsseToolStripMenuItem"), ToolStripMenuItem)

                split.Checked = True
                Assert.Equal(count + 2, t.DBRows.Count)
                Assert.Equal({number & ".L1", number & ".L2", number & ".L3"}, t.DBRows.Skip(i).Take(3).Select(Function(r) r.CircuitNo).ToArray())
                Assert.Same(owner, t.DBRows(i + 2).ExtraRowOwner)
                ' The board's refresh from the design keeps the split.
                t.SetDBRows(False)
                Assert.Equal({number & ".L1", number & ".L2", number & ".L3"}, t.DBRows.Skip(i).Take(3).Select(Function(r) r.CircuitNo).ToArray())
                Assert.Equal(count + 2, t.DBRows.Count)

                results.BandedGridView1.FocusedRowHandle = i + 1
                split.Checked = False
                Assert.Equal(count, t.DBRows.Count)
                Assert.False(owner.UseExtraRows)
                Assert.Equal(before, owner.CircuitNo)
                Assert.DoesNotContain(t.DBRows, Function(r) r.IsExtra)
            End Sub)
    End Sub

    ''' <summary>Every circuit of the board that has phases to split is split; a single-phase circuit stays one row.</summary>
    <Fact>
    Public Sub SplitPhasesForAllCircuitsSplitsTheThreePhaseOnes()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim board = CType(net.ThreePhase.Parent, db)
                Dim results = OpenReport(net.Project, texts)
                results.UpdateFromTreeView(board)
                Dim t = Shown(results)
                Dim count = t.DBRows.Count

                CType(Member(results, "SplitPhasesForAllCircuitsInTheDBToolStripMenuItem"), ToolStripItem).PerformClick()
                Assert.Equal(count + 2, t.DBRows.Count)
                Assert.Equal(2, t.DBRows.Where(Function(r) r.IsExtra).Count())
                Assert.True(t.DBRows.Where(Function(r) r.IsExtra).All(Function(r) r.ExtraRowOwner.element Is net.ThreePhase))
                Dim one = t.DBRows.Single(Function(r) r.element Is net.SinglePhase AndAlso Not r.IsExtra)
                Assert.False(one.UseExtraRows)
            End Sub)
    End Sub

    ''' <summary>The board of the circuit selected in the schematic is the one shown.</summary>
    <Fact>
    Public Sub SelectFromSchematicShowsTheSelectedCircuitsBoard()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim board = CType(net.ThreePhase.Parent, db)
                Dim other As New DBTest(Nothing, Nothing, False, 1) With {.Description = "Board by hand"}
                other.AddDBRow(New DBRow(Nothing, other, 1) With {.CircuitNo = "1.L1"})
                Dim results = OpenReport(net.Project, texts, other)
                Assert.Same(other, Shown(results))

                Dim figure = CType(CType(net.ThreePhase.Tag, PelmeRa.Primitives.CircuitOM).Internal, MiviTro.Professional.vdPrimaries.vdFigure)
                net.Project._schematics_control._multi_selections = New List(Of MiviTro.Professional.vdPrimaries.vdFigure) From {figure}
                texts.AddRange(Answering(Of Form)(Sub() CType(Member(results, "ToolStripButton1"), ToolStripItem).PerformClick(), Nothing))
                NoErrors(texts)
                Assert.Same(board, Shown(results).db)
                Assert.False(Shown(results).IsMain)
            End Sub)
    End Sub

End Class
