Imports ElectricalOMCommon
Imports Xunit

''' <summary>
''' Two values of the recalculation: a motor's (or a marked load's) starting curve, which the
''' selectivity study draws and the report's selectivity list takes, and each line's voltage drop
''' over the circuit's limit, which the circuit details' voltage drop grid marks red.
''' </summary>
Public Class MotorCurveVdErrorJobTests
    Public Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
    End Sub

    Private Shared Sub Recalculate(net As Network, texts As List(Of String))
        texts.AddRange(Answering(Of Form)(Sub() net.Project.updatecalcs(False), Nothing))
    End Sub

    Private Shared Function Failed(texts As List(Of String)) As Boolean
        Return texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC"))
    End Function

    ''' <summary>The selectivity study tab, opened with the circuit chosen in the tree: its viewer's starting curve.</summary>
    Private Shared Function StudyStartingCurve(net As Network, circuit As element, texts As List(Of String)) As TimeAmparesCurve
        Dim project = net.Project
        texts.AddRange(Answering(Of Form)(Sub() Ctl(Of TabControl)(project, "TabControl2").SelectedTab = Ctl(Of TabPage)(project, "TabPageDiscriminationStudy"), Nothing))
        texts.AddRange(Answering(Of Form)(Sub() project.TreeView1.SelectedNode = circuit.Parent, Nothing))
        texts.AddRange(Answering(Of Form)(Sub() project.TreeView1.SelectedNode = circuit, Nothing))
        Return project.DiscriminationStudyControl1.PdViewer1.CurveViewer1.MotorCurve
    End Function

    ''' <summary>
    ''' A motor starting at 6 × its design current for 3.9 s: after the recalculation the selectivity
    ''' study shows its starting curve, the motor's asymmetric peak (1.6) at 0.01 s, the starting
    ''' current to the start's end, then the design current.
    ''' </summary>
    <Fact>
    Public Sub MotorStartingCurveIsShownInTheSelectivityStudy()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim motor = net.ThreePhase
                motor.kind = "0"
                motor.MotorStartingCurrentM = 6
                Recalculate(net, texts)
                Dim curve = StudyStartingCurve(net, motor, texts)
                Assert.False(Failed(texts), String.Join(vbLf, texts))
                Assert.True(motor.TypeElement.IsMotor)

                Assert.NotNull(curve)
                Assert.Same(motor.MotorTimeAmperesCurve, curve)
                Dim ib = motor.Ib
                Assert.True(ib > 0)
                Assert.Equal({6 * ib * 1.6, 6 * ib, 6 * ib, 0.7 * 6 * ib, ib, ib}, curve.MaxCurve.Select(Function(p) p.x).ToArray(), New Comparer())
                Assert.Equal({0.01, 0.1, 0.7 * 3.9, 0.85 * 3.9, 3.9, 10000}, curve.MaxCurve.Select(Function(p) p.y).ToArray(), New Comparer())
            End Sub)
    End Sub

    ''' <summary>
    ''' A load other than a motor has a starting curve only when marked for its starting current
    ''' (LEDSC): then, without a device of its own, the study shows its square starting curve and the
    ''' report's circuit selection lists it for the selectivity report; unmarked, or without load,
    ''' neither.
    ''' </summary>
    <Fact>
    Public Sub LoadsStartingCurveFollowsItsStartingCurrentMark()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim load = net.ThreePhase
                load.MotorStartingCurrentM = 5
                load.MotorStartingCurentDuration = 2
                load.useCPD = False
                load.use_rcd = False
                Assert.False(load.TypeElement.IsMotor)

                Recalculate(net, texts)
                Assert.Null(StudyStartingCurve(net, load, texts))
                Assert.Null(load.MotorTimeAmperesCurve)
                Assert.DoesNotContain(load.Name, SelectivityList(net, texts))

                load.LEDSC = True
                Recalculate(net, texts)
                Dim curve = StudyStartingCurve(net, load, texts)
                Assert.False(Failed(texts), String.Join(vbLf, texts))
                Assert.NotNull(curve)
                Assert.Same(load.MotorTimeAmperesCurve, curve)
                Dim ib = load.Ib
                Assert.Equal({5 * ib, 5 * ib, ib, ib}, curve.MaxCurve.Select(Function(p) p.x).ToArray(), New Comparer())
                Assert.Equal({0.01, 2, 2, 10000}, curve.MaxCurve.Select(Function(p) p.y).ToArray(), New Comparer())
                Assert.Contains(load.Name, SelectivityList(net, texts))

                ' No load, no current to draw on the study's log scale: no curve.
                load.watt = 0
                Recalculate(net, texts)
                Assert.Null(StudyStartingCurve(net, load, texts))
                Assert.False(Failed(texts), String.Join(vbLf, texts))
            End Sub)
    End Sub

    ''' <summary>The report's circuit selection from the reports tab: the circuits its selectivity tab lists.</summary>
    Private Shared Function SelectivityList(net As Network, texts As List(Of String)) As List(Of String)
        Dim project = net.Project
        Dim names As New List(Of String)
        texts.AddRange(Answering(Of Global.ElectricalOM.DB_SelectionForReport)(
            Sub() Invoke(project.Reportview1, "ToolStripButton2_Click", Member(project.Reportview1, "ToolStripButton2"), EventArgs.Empty),
            Sub(f)
                Dim grid = Ctl(Of DataGridView)(f, "DataGridViewSelectivity")
                names.AddRange(grid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) Ctl(Of Dictionary(Of String, element))(f, "CircuitsDic")(CStr(r.Cells(0).Value)).Name))
                f.DialogResult = DialogResult.Cancel
            End Sub))
        Return names
    End Function

    ''' <summary>
    ''' The circuit details' voltage drop grid after the recalculation: the single-phase circuit on
    ''' 150 m of 1.5 mm² cable, above its limit, has its circuit text and total drop in red; the
    ''' three-phase circuit under its limit has neither.
    ''' </summary>
    <Fact>
    Public Sub CircuitOverItsVoltageDropLimitIsRedInTheDetailsGrid()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                Dim over = net.SinglePhase
                over.cable_code = "FG7R/S/Cu"
                over._MethodCode = "A1_16"
                over.s1 = 1.5
                over.length = 150
                Recalculate(net, texts)
                Assert.True(over.maxVoldDrop > 0)
                Assert.True(over.VD_TOTAL_Calcs > over.maxVoldDrop, over.VD_TOTAL_Calcs & " / " & over.maxVoldDrop)
                Assert.True(net.ThreePhase.VD_TOTAL_Calcs > 0 AndAlso net.ThreePhase.VD_TOTAL_Calcs < net.ThreePhase.maxVoldDrop, net.ThreePhase.VD_TOTAL_Calcs & " / " & net.ThreePhase.maxVoldDrop)

                project.TreeView1.SelectedNode = over.Parent
                texts.AddRange(Answering(Of Form)(Sub() Ctl(Of TabControl)(project, "TabControl2").SelectedTab = Ctl(Of TabPage)(project, "TabPageCircuitsDetails"), Nothing))
                Assert.False(Failed(texts), String.Join(vbLf, texts))
                Dim editor = project.CircuitsDetailsEditor
                Dim row = Function(phase As String, el As element) Ctl(Of DataGridView)(Member(editor, phase), "DataGridViewVD").Rows.Cast(Of DataGridViewRow)().Single(Function(r) CStr(r.Cells(0).Value) = el.Name)
                Dim red = Function(r As DataGridViewRow) {r.Cells(1).Style.ForeColor = Color.Red, r.Cells(4).Style.ForeColor = Color.Red}
                Assert.Equal({True, True}, red(row("_spn", over)))
                Assert.Equal({False, False}, red(row("_tpn", net.ThreePhase)))
            End Sub)
    End Sub

    ''' <summary>
    ''' Only the lines a circuit carries are held against its limit, and a phase-phase circuit's
    ''' pair by its drop: on a board whose feeder drops more on the line of a heavy single-phase
    ''' circuit, a light circuit on another line, and then across the heavy line and another, with
    ''' the board's limit between its own drop and its drop on the heavy line, is not marked; the
    ''' heavy circuit over the same limit is.
    ''' </summary>
    <Fact>
    Public Sub OnlyTheLinesACircuitCarriesAreHeldAgainstItsLimit()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                Dim board = CType(net.SinglePhase.Parent, db)
                project.TreeView1.SelectedNode = board
                Click(project, "SinglePhElementToolStripMenuItem_Click", "SinglePhElementToolStripMenuItem", texts)
                Dim heavy = net.SinglePhase, light = CType(board.Nodes(2), element)
                Assert.NotEqual(heavy.Color, light.Color)
                net.ThreePhase.IsActive = False
                heavy.watt = 6000
                light.watt = 100
                For Each el In {CType(board, element), heavy, light}
                    el.cable_code = "FG7R/S/Cu"
                    el._MethodCode = "A1_16"
                    el.s1 = 6
                    el.length = If(el Is board, 60, 5)
                Next
                Dim h = If(heavy.Color = Color.Sienna, 0, If(heavy.Color = Color.Black, 1, 2))
                texts.AddRange(Answering(Of Form)(Sub() Ctl(Of TabControl)(project, "TabControl2").SelectedTab = Ctl(Of TabPage)(project, "TabPageCircuitsDetails"), Nothing))

                ' The board's own voltage drop limit for its circuits, between the light circuit's
                ' drop and its drop on the heavy line; the circuits details grid shown again.
                Dim redWithLimitBetween =
                    Function(el As element) As Boolean
                        Recalculate(net, texts)
                        Dim onHeavyLine = {light.vd_L1_per, light.vd_L2_per, light.vd_L3_per}(h)
                        Assert.True(onHeavyLine > light.VD_TOTAL_Calcs, onHeavyLine & " / " & light.VD_TOTAL_Calcs)
                        board.DefineVD = True
                        board.VoltDropPercentageUserDefined = (onHeavyLine + light.VD_TOTAL_Calcs) / 2
                        Recalculate(net, texts)
                        Assert.Equal(board.VoltDropPercentageUserDefined, light.maxVoldDrop)
                        project.TreeView1.SelectedNode = net.Supply
                        texts.AddRange(Answering(Of Form)(Sub() project.TreeView1.SelectedNode = board, Nothing))
                        Assert.False(Failed(texts), String.Join(vbLf, texts))
                        Dim rows = Ctl(Of DataGridView)(Member(project.CircuitsDetailsEditor, "_spn"), "DataGridViewVD").Rows.Cast(Of DataGridViewRow)()
                        Return rows.Single(Function(r) CStr(r.Cells(0).Value) = el.Name).Cells(4).Style.ForeColor = Color.Red
                    End Function

                Assert.False(redWithLimitBetween(light))
                Assert.True(redWithLimitBetween(heavy))
                ' Across the heavy line and the next.
                light._PhPh = If(h = 2, 2, 1)
                Assert.True(light.IsPhPh)
                Assert.False(redWithLimitBetween(light))
                Assert.True(redWithLimitBetween(heavy))
            End Sub)
    End Sub

    ''' <summary>Equal to 6 places.</summary>
    Private Class Comparer
        Implements IEqualityComparer(Of Double)
        Public Overloads Function Equals(a As Double, b As Double) As Boolean Implements IEqualityComparer(Of Double).Equals
            Return Math.Abs(a - b) < 0.000001
        End Function
        Public Overloads Function GetHashCode(d As Double) As Integer Implements IEqualityComparer(Of Double).GetHashCode
            Return 0
        End Function
    End Class

End Class
