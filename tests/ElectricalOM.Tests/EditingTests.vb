Imports ElectricalOMCommon
Imports Xunit

''' <summary>The project window's editing: the other inserts (board kinds, DC source), paste cable details, move, JB in-between, board conversion, templates, and a second project beside an open one.</summary>
Public Class EditingTests

    Public Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
    End Sub

    ''' <summary>
    ''' A network whose recalculation has run. The calculation takes the registration away when no
    ''' licence serial is stored (main.updatecalcs); a licensed program has one, so the test sets
    ''' again the state a passed check leaves.
    ''' </summary>
    Private Shared Function Calculated(texts As List(Of String)) As Network
        Dim net = BuildNetwork(texts)
        Functions.stateVars("IsReg") = True
        Return net
    End Function

    ''' <summary>
    ''' The three-phase items of the shared switchboard handler under a supply: junction box, transfer
    ''' switch, transformer, UPS, AC/DC rectifier and busbar trunking, each a switchboard of its kind with its figure.
    ''' </summary>
    <Fact>
    Public Sub ThreePhaseBoardKindsGoUnderTheSupply()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = Calculated(texts)
                Dim project = net.Project
                For Each item In {"JB_3PhNToolStripMenuItem", "TRSWITCH_3PhNToolStripMenuItem4", "TRANSOFRMER_3PhNToolStripMenuItem6", "UPS3PhToolStripMenuItem", "ACToDC3PHToolStripMenuItem"}
                    project.TreeView1.SelectedNode = net.Supply
                    Click(project, "SB3PhNToolStripMenuItem_Click", item, texts)
                Next
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))

                Dim boards = net.Supply.Nodes.Cast(Of Object)().Skip(1).Cast(Of db)().ToList()
                Assert.Equal({"100", "101", "102", "104", "102"}, boards.Select(Function(b) b.kind))
                Assert.Equal({"Junction box", "Transfer Switch", "Transformer", "UPS", "Rectifier"}, boards.Select(Function(b) b.kind_description))
                Assert.All(boards, Sub(b)
                                       Assert.True(b.isSwitchboard)
                                       Assert.Equal(3, b.type)
                                       Assert.NotNull(b.ExtendedTag)
                                   End Sub)
                ' Only the rectifier gives DC downstream.
                Assert.Equal({False, False, False, False, True}, boards.Select(Function(b) b._TransformerDC))

                ' The busbar trunking item goes through the same handler: a trunking system switchboard.
                project.TreeView1.SelectedNode = net.Supply
                Click(project, "SB3PhNToolStripMenuItem_Click", "BTS3phToolStripMenuItem", texts)
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))
                Dim bts = Assert.IsType(Of db)(net.Supply.Nodes(6))
                Assert.True(bts.BusBarTrunkingSystem)
                Assert.True(bts.isSwitchboard)
                Assert.Equal("BTS", bts.Text)
                Assert.NotNull(bts.ExtendedTag)
            End Sub)
    End Sub

    ''' <summary>The single-phase items of the shared handler on a distribution board take its first free way.</summary>
    <Fact>
    Public Sub SinglePhaseJunctionBoxTakesTheBoardsFirstFreeWay()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = Calculated(texts)
                Dim project = net.Project
                Dim board = CType(net.SinglePhase.Parent, db)
                Dim way = board.Nodes(2)
                Assert.IsType(Of spare)(way)

                project.TreeView1.SelectedNode = board
                Click(project, "SB1PhNToolStripMenuItem1_Click", "JB_1PhNToolStripMenuItem1", texts)
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))
                Dim jb = Assert.IsType(Of db)(board.Nodes(2))
                Assert.Equal("100", jb.kind)
                Assert.Equal("Junction box", jb.kind_description)
                Assert.Equal(1, jb.type)
                Assert.NotNull(jb.ExtendedTag)
            End Sub)
    End Sub

    ''' <summary>The DC source item: a single-phase supply node marked DC, with its figure.</summary>
    <Fact>
    Public Sub DcSourceFromItsMenuItem()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim project As Global.ElectricalOM.main = Nothing
                texts.AddRange(Answering(Of Form)(Sub() project = Registered.OpenProject(), Nothing))
                Click(project, "SPNToolStripMenuItem1_Click", "Menu_DCSourceBatteryToolStripMenuItem", texts)
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))

                Dim source = Assert.IsType(Of supply)(Assert.Single(project.TreeView1.Nodes.Cast(Of Object)()))
                Assert.Equal(1, source.type)
                Assert.True(source._TransformerDC)
                Assert.Equal("DC Source", source.Text)
                Assert.NotNull(source.ExtendedTag)
                Assert.Same(source, project.ActiveSupply)
            End Sub)
    End Sub

    ''' <summary>File > New beside a project with a calculated network: both stay open, the first unchanged.</summary>
    <Fact>
    Public Sub NewProjectLeavesTheOpenOneOpen()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = Calculated(texts)
                Dim first = net.Project
                Dim window = CType(first.MdiParent, Global.ElectricalOM.mainform)
                texts.AddRange(Answering(Of Form)(Sub() CType(Member(window, "NewFileToolStripMenuItem"), ToolStripItem).PerformClick(), Nothing))
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.Contains("Save changes")), String.Join(vbLf, texts))

                Assert.False(window.IsDisposed)
                Assert.Equal(2, window.MdiChildren.Length)
                Dim second = window.MdiChildren.OfType(Of Global.ElectricalOM.main)().Single(Function(m) m IsNot first)
                Assert.False(first.IsDisposed)
                Assert.Same(net.Supply, Assert.Single(first.TreeView1.Nodes.Cast(Of Object)()))
                Assert.Equal(0, second.TreeView1.Nodes.Count)
            End Sub)
    End Sub

    ''' <summary>Paste cable details: the copied single-phase circuit's cable goes onto the selected single-phase circuit only.</summary>
    <Fact>
    Public Sub PasteCableDetailsCopiesTheCableOntoACircuitOfTheSameKind()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = Calculated(texts)
                Dim project = net.Project
                Dim board = CType(net.SinglePhase.Parent, db)
                project.TreeView1.SelectedNode = board
                Click(project, "SinglePhElementToolStripMenuItem_Click", "SinglePhElementToolStripMenuItem", texts)
                Dim other = Assert.IsType(Of element)(board.Nodes(2))
                Assert.Equal(0, other.cable)
                net.SinglePhase.cable = 5

                project.TreeView1.SelectedNode = net.SinglePhase
                Click(project, "CopyToolStripMenuItem_Click", "CopyToolStripMenuItem", texts)
                project.TreeView1.SelectedNode = other
                Click(project, "PasteCableDetailsToolStripMenuItem_Click", "PasteCableDetailsToolStripMenuItem", texts)
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))
                Assert.Equal(5, other.cable)
                Assert.Same(other, board.Nodes(2))

                ' A three-phase circuit is no target for a single-phase circuit's details.
                project.TreeView1.SelectedNode = net.ThreePhase
                Click(project, "PasteCableDetailsToolStripMenuItem_Click", "PasteCableDetailsToolStripMenuItem", texts)
                Assert.Equal(0, net.ThreePhase.cable)
            End Sub)
    End Sub

    ''' <summary>Move above (the drag-and-drop menu): the dragged circuit takes the target's way, the target moves after it.</summary>
    <Fact>
    Public Sub MoveAboveReordersTheBoardsWays()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = Calculated(texts)
                Dim project = net.Project
                Dim board = CType(net.SinglePhase.Parent, db)
                Dim window = project.MdiParent
                SetMember(window, "e_dropnode", net.SinglePhase)
                SetMember(window, "e_targetnode", net.ThreePhase)
                Click(project, "AboveToolStripMenuItem_Click", "AboveToolStripMenuItem", texts)
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))

                ' The two circuits stand again on the board (as new nodes), in the new order, renumbered.
                Dim circuits = board.Nodes.Cast(Of Object)().Where(Function(n) Not TypeOf n Is spare).Cast(Of element)().ToList()
                Assert.Equal(2, circuits.Count)
                Dim first = circuits(0), second = circuits(1)
                Assert.Equal("[1.L1] FC2", first.Text)
                Assert.Equal(1, first.type)
                Assert.Equal("[2.L1,L2,L3] FC1", second.Text)
                Assert.Equal(3, second.type)
                Assert.NotNull(first.ExtendedTag)
                Assert.NotNull(second.ExtendedTag)
            End Sub)
    End Sub

    ''' <summary>Replace and delete, as paste-replace calls it, with no target node: nothing happens and no error comes out.</summary>
    <Fact>
    Public Sub ReplaceAndDeleteWithNoTargetLeavesTheBoard()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = Calculated(texts)
                Dim project = net.Project
                Dim window = project.MdiParent
                SetMember(window, "e_dropnode", net.SinglePhase)
                SetMember(window, "e_targetnode", Nothing)
                texts.AddRange(Answering(Of Form)(Sub() Invoke(project, "AndDeleteToolStripMenuItem_Click", Member(project, "ΕπικόλησηΜεΑντικατάστασηToolStripMenuItem"), EventArgs.Empty), Nothing))
                Assert.True(texts.Count = 0, String.Join(vbLf, texts))
                Assert.Same(net.SinglePhase, net.SinglePhase.Parent.Nodes(1))
            End Sub)
    End Sub

    ''' <summary>Switchboard to distribution board: a junction box under the supply, confirmed, becomes a distribution board.</summary>
    <Fact>
    Public Sub JunctionBoxConvertsToADistributionBoardWhenConfirmed()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = Calculated(texts)
                Dim project = net.Project
                project.TreeView1.SelectedNode = net.Supply
                Click(project, "SB3PhNToolStripMenuItem_Click", "JB_3PhNToolStripMenuItem", texts)
                Dim jb = CType(net.Supply.Nodes(1), db)
                Assert.True(jb.isSwitchboard)

                project.TreeView1.SelectedNode = jb
                Dim asked As New List(Of String)
                Dim idle As EventHandler =
                    Sub(s, e)
                        For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible AndAlso x.GetType().Name = "MessageBoxForm").ToList()
                            asked.Add(CStr(Member(f, "msgbox_text")))
                            Dim ok = f.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text.Replace("&", "") = "OK")
                            If ok IsNot Nothing Then ok.PerformClick() Else f.Close()
                        Next
                    End Sub
                AddHandler Application.Idle, idle
                Try
                    Invoke(project, "ΜετατροπήΣεΠίνακαΔιανομήςToolStripMenuItem_Click", Member(project, "ΜετατροπήΣεΠίνακαΔιανομήςToolStripMenuItem"), EventArgs.Empty)
                Finally
                    RemoveHandler Application.Idle, idle
                End Try
                Assert.Equal({"Please confirm conversion"}, asked)

                Dim board = Assert.IsType(Of db)(net.Supply.Nodes(1))
                Assert.False(board.isSwitchboard)
                Assert.Equal("0", board.kind)
                Assert.NotNull(board.ExtendedTag)
            End Sub)
    End Sub

    ''' <summary>
    ''' A supply with its board and circuits saved as a template: the copy for the template lays
    ''' nothing out (it stands on no page), the template's Insert reads the supply back with them, and
    ''' the paste puts them back on the project's schematic.
    ''' </summary>
    <Fact>
    Public Sub SupplyTemplatePastesBackWithItsBoardAndCircuits()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = Calculated(texts)
                Dim project = net.Project
                project.TreeView1.SelectedNode = net.Supply
                Dim name = "Net" & Guid.NewGuid().ToString("N")
                texts.AddRange(Answering(Of Global.ElectricalOM.RenameTemplateDialog)(
                    Sub() Invoke(project, "ΑποθήκευσηΣτοιχείουToolStripMenuItem_Click", Member(project, "ΑποθήκευσηΣτοιχείουToolStripMenuItem"), EventArgs.Empty),
                    Sub(d)
                        CType(Member(d, "TextBoxEx1"), Control).Text = name
                        CType(Member(d, "OK_Button"), Button).PerformClick()
                    End Sub))
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled")), String.Join(vbLf, texts))
                Assert.Contains(texts, Function(t) t.EndsWith("Template added"))

                Dim templates = project.TemplatesControl
                texts.AddRange(Answering(Of Form)(Sub() Invoke(templates, "InsertToolStripMenuItem_Click", Member(templates, "LoadToolStripMenuItem"), EventArgs.Empty), Nothing))
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled")), String.Join(vbLf, texts))
                Dim read = Assert.IsType(Of supply)(CType(Member(project.MdiParent, "paste"), Object())(0))
                Dim board = Assert.IsType(Of db)(Assert.Single(read.Nodes.Cast(Of Object)()))
                Assert.Equal(10, board.Nodes.Count)
                Assert.Equal({3, 1}, board.Nodes.Cast(Of Object)().Where(Function(n) Not TypeOf n Is spare).Cast(Of element)().Select(Function(c) CInt(c.type)))
                IO.File.Delete(Directories.Dir.Templates.ToString() & CStr(CType(Member(templates, "TreeView1"), TreeView).SelectedNode.Tag))

                ' Pasted into the project (one supply a project here: it takes the place of the one there),
                ' the supply stands with its board and circuits, each with its figure, and is the active supply.
                project.TreeView1.SelectedNode = Nothing
                Click(project, "PasteToolStripMenuItem_Click", "PasteToolStripMenuItem", texts)
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC") OrElse t.Contains("Error pasting")), String.Join(vbLf, texts))
                Dim pasted = Assert.IsType(Of supply)(Assert.Single(project.TreeView1.Nodes.Cast(Of Object)()))
                Assert.NotSame(net.Supply, pasted)
                Assert.Same(pasted, project.ActiveSupply)
                Assert.NotNull(pasted.ExtendedTag)
                Dim pastedBoard = Assert.IsType(Of db)(Assert.Single(pasted.Nodes.Cast(Of Object)()))
                Assert.Equal("DB1", pastedBoard.Text)
                Assert.NotNull(pastedBoard.ExtendedTag)
                Dim circuits = pastedBoard.Nodes.Cast(Of Object)().Where(Function(n) Not TypeOf n Is spare).Cast(Of element)().ToList()
                Assert.Equal({"[1.L1,L2,L3] FC1", "[2.L1] FC2"}, circuits.Select(Function(c) c.Text))
                Assert.All(circuits, Sub(c) Assert.NotNull(c.ExtendedTag))
            End Sub)
    End Sub

    ''' <summary>Insert JB in-between: the circuit moves under a new junction box that takes its way on the board.</summary>
    <Fact>
    Public Sub JunctionBoxInBetweenTakesTheCircuitsWay()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = Calculated(texts)
                Dim project = net.Project
                Dim board = CType(net.SinglePhase.Parent, db)
                project.TreeView1.SelectedNode = net.SinglePhase
                Click(project, "InsertJBInbetweenToolStripMenuItem_Click", "InsertJBInbetweenToolStripMenuItem", texts)
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))

                Dim jb = Assert.IsType(Of db)(board.Nodes(1))
                Assert.Equal("100", jb.kind)
                Assert.True(jb.isSwitchboard)
                Assert.Equal(1, jb.type)
                Assert.NotNull(jb.ExtendedTag)
                Assert.Same(net.SinglePhase, Assert.Single(jb.Nodes.Cast(Of Object)()))
                Assert.Same(jb, project.TreeView1.SelectedNode)
            End Sub)
    End Sub

    ''' <summary>PF correction on a three-phase board: a three-phase PFC circuit takes the first free L1 way (the third way: the single-phase circuit holds the second's L1) and its two followers, with its figure.</summary>
    <Fact>
    Public Sub PfCorrectionTakesThreeFreeWaysOfTheBoard()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = Calculated(texts)
                Dim project = net.Project
                Dim board = CType(net.SinglePhase.Parent, db)
                project.TreeView1.SelectedNode = board
                Click(project, "ΠυκνωτήςToolStripMenuItem_Click", "PFCorrectionToolStripMenuItem", texts)
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))

                Dim pfc = Assert.IsType(Of element)(board.Nodes(4))
                Assert.Equal("[3.L1,L2,L3] PFC", pfc.Text)
                Assert.Equal("999", pfc.kind)
                Assert.Equal(3, pfc.type)
                Assert.Equal("Power Factor Correction", pfc.kind_description)
                Assert.NotNull(pfc.ExtendedTag)
                Assert.Same(pfc, project.TreeView1.SelectedNode)
            End Sub)
    End Sub

    ''' <summary>
    ''' The started program's main window is the form's default instance (the application's
    ''' OnCreateMainForm makes My.Forms.mainform the main form), which the swap reads the dragged
    ''' nodes from: the window the tests open takes that place.
    ''' </summary>
    Private Shared Sub AsStarted(window As Form)
        Dim forms = ProgramType("My.MyProject").GetProperty("Forms", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).GetValue(Nothing)
        SetMember(forms, "m_mainform", window)
    End Sub

    ''' <summary>Swap (the menu a drop shows): two single-phase circuits of a board change ways.</summary>
    <Fact>
    Public Sub SwapExchangesTheWaysOfTwoCircuits()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = Calculated(texts)
                Dim project = net.Project
                Dim board = CType(net.SinglePhase.Parent, db)
                project.TreeView1.SelectedNode = board
                Click(project, "SinglePhElementToolStripMenuItem_Click", "SinglePhElementToolStripMenuItem", texts)
                Dim other = Assert.IsType(Of element)(board.Nodes(2))
                Dim window = project.MdiParent
                AsStarted(window)
                SetMember(window, "e_dropnode", net.SinglePhase)
                SetMember(window, "e_targetnode", other)
                ' The drop shows the drag menu, with Swap offered for two circuits of one kind.
                Invoke(project, "TreeView1_DragDrop", project.TreeView1, New DragEventArgs(Nothing, 0, 0, 0, DragDropEffects.Move, DragDropEffects.Move))
                Dim menu = CType(Member(project, "ContextMenuStrip2"), ContextMenuStrip)
                Assert.True(CType(Member(project, "SwapToolStripMenuItem"), ToolStripItem).Enabled)
                menu.Close()
                Click(project, "SwapToolStripMenuItem_Click", "SwapToolStripMenuItem", texts)
                Assert.True(texts.Count = 0, String.Join(vbLf, texts))

                Assert.Same(other, board.Nodes(1))
                Assert.Same(net.SinglePhase, board.Nodes(2))
                Assert.NotNull(other.ExtendedTag)
                Assert.NotNull(net.SinglePhase.ExtendedTag)
            End Sub)
    End Sub

    ''' <summary>Copy with two circuits selected in the tree, paste on a free L1 way: both circuits come in, one after the other.</summary>
    <Fact>
    Public Sub MultiPasteBringsEveryCopiedCircuit()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = Calculated(texts)
                Dim project = net.Project
                Dim board = CType(net.SinglePhase.Parent, db)
                CType(Member(project, "MultiSelectionsToolStripMenuItem"), ToolStripMenuItem).Checked = True
                project.TreeView1.SelectedNode = net.ThreePhase
                project.TreeView1.SelectedNodes = New ArrayList From {net.ThreePhase, net.SinglePhase}
                Click(project, "CopyToolStripMenuItem_Click", "CopyToolStripMenuItem", texts)
                project.TreeView1.SelectedNode = board.Nodes(4)
                Click(project, "PasteToolStripMenuItem_Click", "PasteToolStripMenuItem", texts)
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))

                Dim circuits = board.Nodes.Cast(Of Object)().Where(Function(n) Not TypeOf n Is spare).Cast(Of element)().ToList()
                Assert.Equal(4, circuits.Count)
                Assert.Equal({3, 1, 3, 1}, circuits.Select(Function(c) CInt(c.type)))
                Assert.Same(circuits(3), board.Nodes(5))
                Assert.DoesNotContain(circuits(2), {net.ThreePhase, net.SinglePhase})
                Assert.All(circuits, Sub(c) Assert.NotNull(c.ExtendedTag))
            End Sub)
    End Sub

    ''' <summary>Surge protection on a three-phase board: a three-pole SPD takes the first free L1 way and its two followers, with its figure.</summary>
    <Fact>
    Public Sub SpdTakesThreeFreeWaysOfTheBoard()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = Calculated(texts)
                Dim project = net.Project
                Dim board = CType(net.SinglePhase.Parent, db)
                project.TreeView1.SelectedNode = board
                Click(project, "ToolStripMenuItemSPD_Click", "ToolStripMenuItemSPD", texts)
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))

                Dim spd = Assert.IsType(Of element)(board.Nodes(4))
                Assert.True(spd.SPD)
                Assert.Equal(3, spd.type)
                Assert.Equal("BC40D7A6C18FFDDFAF07902E", spd._PDSCId)
                Assert.NotNull(spd.ExtendedTag)
            End Sub)
    End Sub

    ''' <summary>A three-phase extension board on a board: it takes three free ways, with its RCCB incomer and its figure.</summary>
    <Fact>
    Public Sub ExtensionBoardTakesThreeFreeWaysOfTheBoard()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = Calculated(texts)
                Dim project = net.Project
                Dim board = CType(net.SinglePhase.Parent, db)
                project.TreeView1.SelectedNode = board
                Click(project, "PhNToolStripMenuItem_Click", "EM3PhNToolStripMenuItem", texts)
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))

                Dim ext = Assert.IsType(Of db)(board.Nodes(4))
                Assert.Equal("[3.L1,L2,L3] DB EXT", ext.Text)
                Assert.Equal(3, ext.type)
                Assert.Equal("ECAD3FECE84C455621CB6AC7", ext._RCDIncomerId)
                Assert.IsAssignableFrom(Of PelmeRa.Primitives.ExtensionBoardOM)(ext.ExtendedTag)
            End Sub)
    End Sub

    ''' <summary>A board saved as a template and pasted on a spare way of a board: the board stands on the way, without an error box.</summary>
    <Fact>
    Public Sub BoardTemplatePastesOnAWay()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = Calculated(texts)
                Dim project = net.Project
                Dim board = CType(net.ThreePhase.Parent, db)
                project.TreeView1.SelectedNode = board
                texts.AddRange(Answering(Of Global.ElectricalOM.RenameTemplateDialog)(
                    Sub() Invoke(project, "ΑποθήκευσηΣτοιχείουToolStripMenuItem_Click", Member(project, "ΑποθήκευσηΣτοιχείουToolStripMenuItem"), EventArgs.Empty),
                    Sub(d)
                        CType(Member(d, "TextBoxEx1"), Control).Text = "Board" & Guid.NewGuid().ToString("N")
                        CType(Member(d, "OK_Button"), Button).PerformClick()
                    End Sub))
                Dim templates = project.TemplatesControl
                texts.AddRange(Answering(Of Form)(Sub() Invoke(templates, "InsertToolStripMenuItem_Click", Member(templates, "LoadToolStripMenuItem"), EventArgs.Empty), Nothing))
                IO.File.Delete(Directories.Dir.Templates.ToString() & CStr(CType(Member(templates, "TreeView1"), TreeView).SelectedNode.Tag))

                Dim way = board.Nodes.OfType(Of spare)().First(Function(w) w.Color = Color.Sienna)
                Dim index = way.Index
                project.TreeView1.SelectedNode = way
                Click(project, "PasteToolStripMenuItem_Click", "PasteToolStripMenuItem", texts)
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC") OrElse t.Contains("Error")), String.Join(vbLf, texts))
                Dim pasted = Assert.IsType(Of db)(board.Nodes(index))
                Assert.NotNull(pasted.ExtendedTag)
            End Sub)
    End Sub

    ''' <summary>A three-phase circuit asked for on an L1 way whose next way holds a circuit: no way is free, and that circuit stays.</summary>
    <Fact>
    Public Sub ThreePhaseCircuitOnAWayBeforeACircuitKeepsThatCircuit()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = Calculated(texts)
                Dim project = net.Project
                Dim board = CType(net.SinglePhase.Parent, db)
                Dim way = board.Nodes.OfType(Of spare)().First(Function(w) w.Color = Color.Sienna)
                Dim index = way.Index
                project.TreeView1.SelectedNode = board.Nodes(index + 1)
                Click(project, "SinglePhElementToolStripMenuItem_Click", "SinglePhElementToolStripMenuItem", texts)
                Dim circuit = board.Nodes(index + 1)
                Assert.IsNotType(Of spare)(circuit)
                project.TreeView1.SelectedNode = way
                Click(project, "ΤριφασικούΣτοιχείουToolStripMenuItem_Click", "ThreePhElementToolStripMenuItem", texts)
                Assert.Contains(texts, Function(t) t.Contains("No available way found"))
                Assert.Same(circuit, board.Nodes(index + 1))
            End Sub)
    End Sub

    ''' <summary>A cable renamed to the cable ID another circuit already has: the edit counts as a clash.</summary>
    <Fact>
    Public Sub CableRenamedToAnIDInUseClashes()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = Calculated(texts)
                Dim project = net.Project
                Invoke(project.Options, "EnsureDuplicateCableIDsControls")
                Ctl(Of CheckBox)(project.Options, "CheckBoxDuplicateCableIDs").Checked = True
                net.ThreePhase._CableID = "C1"
                net.SinglePhase._CableID = "C1"
                Dim editType = ProgramType("main+CableIDEdit")
                Dim edits = CType(Activator.CreateInstance(GetType(List(Of )).MakeGenericType(editType)), IList)
                edits.Add(Activator.CreateInstance(editType, net.SinglePhase, "C2"))
                Assert.True(CBool(Invoke(project, "CableIDEditChangesClashes", edits, False)))
            End Sub)
    End Sub

    ''' <summary>Surge protection on a picked L1 spare whose next way holds a circuit: no three free ways, so the circuit stays.</summary>
    <Fact>
    Public Sub SpdOnASpareFollowedByACircuitKeepsTheCircuit()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = Calculated(texts)
                Dim project = net.Project
                Dim board = CType(net.SinglePhase.Parent, db)
                project.TreeView1.SelectedNode = board.Nodes(5)
                Click(project, "SinglePhElementToolStripMenuItem_Click", "SinglePhElementToolStripMenuItem", texts)
                Dim circuit = Assert.IsType(Of element)(board.Nodes(5))
                project.TreeView1.SelectedNode = board.Nodes(4)
                Click(project, "ToolStripMenuItemSPD_Click", "ToolStripMenuItemSPD", texts)
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))
                Assert.Same(circuit, board.Nodes(5))
                Assert.IsType(Of spare)(board.Nodes(4))
            End Sub)
    End Sub

    ''' <summary>PF correction on an L1 spare whose next way holds a circuit: refused, and the circuit keeps its way.</summary>
    <Fact>
    Public Sub PfCorrectionOnAnL1WayBeforeACircuitLeavesTheCircuit()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = Calculated(texts)
                Dim project = net.Project
                Dim board = CType(net.SinglePhase.Parent, db)
                project.TreeView1.SelectedNode = board.Nodes(5)
                Click(project, "SinglePhElementToolStripMenuItem_Click", "SinglePhElementToolStripMenuItem", texts)
                Dim circuit = Assert.IsType(Of element)(board.Nodes(5))
                project.TreeView1.SelectedNode = board.Nodes(4)
                Click(project, "ΠυκνωτήςToolStripMenuItem_Click", "PFCorrectionToolStripMenuItem", texts)
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))

                Assert.Same(circuit, board.Nodes(5))
                Assert.IsType(Of spare)(board.Nodes(4))
                Assert.Contains(texts, Function(t) t.Contains("No available way found"))
            End Sub)
    End Sub

    ''' <summary>Insert JB in-between: the junction box's feeder takes the route the circuit's feeder had from the board, and the circuit gets its own feeder from the junction box.</summary>
    <Fact>
    Public Sub JunctionBoxInBetweenTakesTheCircuitsRoute()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = Calculated(texts)
                Dim project = net.Project
                Dim board = CType(net.SinglePhase.Parent, db)
                Dim route = Function(node As element) CType(CType(node.Tag, PelmeRa.Primitives.CircuitOM).Conductor(0).Internal, PelmeRa.Primitives.PolyOM).Vertexes().Cast(Of MiviTro.Geometry.Vertex)().Select(Function(v) Math.Round(v.x, 3) & "," & Math.Round(v.y, 3)).ToList()
                Dim before = route(net.SinglePhase)
                project.TreeView1.SelectedNode = net.SinglePhase
                Click(project, "InsertJBInbetweenToolStripMenuItem_Click", "InsertJBInbetweenToolStripMenuItem", texts)
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))

                Dim jb = Assert.IsType(Of db)(board.Nodes(1))
                Dim jbRoute = route(jb)
                If jbRoute.First() <> before.First() Then jbRoute.Reverse()
                Assert.Equal(before, jbRoute)
                Assert.NotEqual(before, route(net.SinglePhase))
            End Sub)
    End Sub

End Class
