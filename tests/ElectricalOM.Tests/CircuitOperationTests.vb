' Drives the project window's circuit commands against a freshly built network and checks the tree
' nodes they leave behind. Each test builds a network through Calculated, selects a node in the
' project's tree, then fires a handler through Click, Choose or Pressing. Message box texts and
' escaped errors all go into one list that the test owns. Pressing hooks Application.Idle so that
' boxes and dialogs raised inside a handler are answered while that handler is still blocked in
' them. Failed scans the list for the prefixes Pressing writes, and each assertion prints the
' joined list as its message.
Imports ElectricalOMCommon
Imports Xunit

''' <summary>The project window's circuit operations: motor starter, spare ways, diversity, change phase, floating boards and loads, street lighting and unknown networks, paste special, cut and delete of a tree multi-selection.</summary>
Public Class CircuitOperationTests
    ''' <summary>
    ''' xUnit creates a new instance for every Fact, so the program and cable data are prepared
    ''' again before each test.
    ''' </summary>
    Public Sub New()
        ProgramData.Prepare()
        ' Both calls finish before any network is built, since each test calls Calculated or
        ' BuildNetwork only after construction.
        ProgramData.PrepareCable()
    End Sub

    ''' <summary>
    ''' A network whose recalculation has run, registered again as a licensed program stays (see
    ''' EditingTests).
    ''' </summary>
    Private Shared Function Calculated(texts As List(Of String)) As Network
        ' The same list goes to BuildNetwork, so anything it adds comes ahead of the test's own
        ' entries.
        Dim net = BuildNetwork(texts)
        ' The flag is set after the build, so it holds for the rest of the test whatever the build
        ' left in stateVars("IsReg").
        Functions.stateVars("IsReg") = True
        Return net
    End Function

    ''' <summary>
    ''' Matches the two prefixes Pressing writes: "Unhandled: " for the exception form and "EXC "
    ''' for an exception escaping the action; an ordinary box entry reads "caption: message" and
    ''' does not match unless its caption starts with one of those words.
    ''' </summary>
    Private Shared Function Failed(texts As List(Of String)) As Boolean
        Return texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC"))
    End Function

    ''' <summary>
    ''' Runs the action answering the program's message boxes with the named button (OK or Yes) and
    ''' the first shown form of type T with answer; gives the boxes' texts and any error let out.
    ''' </summary>
    Private Shared Function Pressing(Of T As Form)(action As Action, button As String, answer As Action(Of T)) As List(Of String)
        Dim texts As New List(Of String)
        ' Makes answer run at most once, on the first visible form of type T; later idle passes
        ' would otherwise call it again on the same dialog while it is still open.
        Dim answered As Boolean
        Dim idle As EventHandler =
            Sub(s, e)
                ' Idle fires whenever the message loop empties, including the nested loop of a
                ' modal box, which is how this reaches boxes shown from inside the action; ToList
                ' takes a snapshot because clicking or closing a form changes
                ' Application.OpenForms during the loop.
                For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible).ToList()
                    ' Boxes are recognised by type name and checked before the T case, so even
                    ' with T = Form a message box is never handed to answer.
                    If f.GetType().Name = "MessageBoxForm" Then
                        texts.Add(f.Text & ": " & CStr(Member(f, "msgbox_text")))
                        ' The "&" mnemonic marker is stripped before comparing, so a button shown
                        ' as "&Yes" matches "Yes"; when no button matches, the box is closed
                        ' instead.
                        Dim b = f.Controls.OfType(Of Button)().FirstOrDefault(Function(x) x.Text.Replace("&", "") = button)
                        If b IsNot Nothing Then b.PerformClick() Else f.Close()
                    ElseIf f.GetType().Name = "UnhandleExceptionMessage" Then
                        ' The exception form is only closed, never answered; its "Unhandled"
                        ' prefix is what Failed looks for.
                        texts.Add("Unhandled: " & Member(f, "exeption").ToString())
                        f.Close()
                    ElseIf answer IsNot Nothing AndAlso Not answered AndAlso TypeOf f Is T Then
                        answered = True
                        ' This runs inside the dialog's own modal loop, so answer can set controls
                        ' and click OK to end it.
                        answer(CType(f, T))
                    End If
                Next
            End Sub
        ' The handler is attached before the action runs, so boxes shown synchronously by the
        ' action are seen.
        AddHandler Application.Idle, idle
        Try
            action()
        Catch ex As Exception
            ' An exception from the action is recorded instead of thrown, so the test still
            ' reaches its Failed assertion, which prints every text gathered.
            texts.Add("EXC " & ex.ToString())
        Finally
            ' Application.Idle is a shared event, so a handler left attached would keep answering
            ' boxes in later tests.
            RemoveHandler Application.Idle, idle
        End Try
        Return texts
    End Function

    ''' <summary>
    ''' Fires the named handler with the named menu item as sender and empty event args, answering
    ''' boxes with button ("OK" unless another is given); no dialog is answered because answer is
    ''' Nothing.
    ''' </summary>
    Private Shared Sub Choose(project As Global.ElectricalOM.main, handler As String, item As String, texts As List(Of String), Optional button As String = "OK")
        texts.AddRange(Pressing(Of Form)(Sub() Invoke(project, handler, Member(project, item), EventArgs.Empty), button, Nothing))
    End Sub

    ''' <summary>A three-phase motor starter under the supply: a starter board with its three-phase motor circuit.</summary>
    <Fact>
    Public Sub MotorStarterComesWithItsMotorCircuit()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = Calculated(texts)
                Dim project = net.Project
                project.TreeView1.SelectedNode = net.Supply
                ' The same handler name is used with other item names in the tests below; the
                ' assertions show that the item passed decides what is built.
                Click(project, "SB3PhNToolStripMenuItem_Click", "MOTORSTARTER_3PhNToolStripMenuItem8", texts)
                Assert.False(Failed(texts), String.Join(vbLf, texts))

                ' The new node lands at index 1 under the supply, after the node the built network
                ' already has at index 0.
                Dim starter = Assert.IsType(Of db)(net.Supply.Nodes(1))
                Assert.Equal("103", starter.kind)
                ' Assert.Single fails if the starter has no child or more than one.
                Dim motor = Assert.IsType(Of element)(Assert.Single(starter.Nodes.Cast(Of Object)()))
                Assert.Equal(3, motor.type)
                Assert.Equal("Motor", motor._Description)
                Assert.NotNull(motor.ExtendedTag)
            End Sub)
    End Sub

    ''' <summary>Spare ways on a switchboard: the dialog's number of three-phase spares is added after its circuits, each a spare way with its figure.</summary>
    <Fact>
    Public Sub SpareWaysGoOnASwitchboard()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = Calculated(texts)
                Dim project = net.Project
                project.TreeView1.SelectedNode = net.Supply
                Click(project, "SB3PhNToolStripMenuItem_Click", "SB3PhNToolStripMenuItem", texts)
                Dim sb = Assert.IsType(Of db)(net.Supply.Nodes(1))
                Assert.Equal("0", sb.kind)
                project.TreeView1.SelectedNode = sb
                ' A circuit is added first so that the spares follow an existing one; the count
                ' goes from 1 to 3 after two spares.
                Click(project, "ΤριφασικούΣτοιχείουToolStripMenuItem_Click", "ThreePhElementToolStripMenuItem", texts)
                Assert.Equal(1, sb.Nodes.Count)

                project.TreeView1.SelectedNode = sb
                texts.AddRange(Pressing(Of Global.ElectricalOM.SwitchBoardSpares)(
                    Sub() Invoke(project, "AddSpareWaysToolStripMenuItem_Click", Member(project, "AddSpareWaysToolStripMenuItem"), EventArgs.Empty), "OK",
                    Sub(d)
                        ' The dialog's TextBoxExNo is expected to read "0" when it opens, before
                        ' the count is set.
                        Assert.Equal("0", CType(Member(d, "TextBoxExNo"), TextBox).Text)
                        ' Two spares plus the one circuit already present give the 3 nodes
                        ' asserted after OK.
                        CType(Member(d, "NumericUpDownNoScroll1"), NumericUpDown).Value = 2
                        CType(Member(d, "OK_Button"), Button).PerformClick()
                    End Sub))
                Assert.False(Failed(texts), String.Join(vbLf, texts))
                Assert.Equal(3, sb.Nodes.Count)
                ' Skip(1) leaves out the circuit added first, so only the spares are checked;
                ' Cast(Of element) throws if any child is of another type.
                Dim spares = sb.Nodes.Cast(Of element)().Skip(1).ToList()
                Assert.All(spares, Sub(sp)
                                       Assert.True(sp.TypeElement.IsSpare)
                                       Assert.Equal(3, sp.type)
                                       Assert.NotNull(sp.ExtendedTag)
                                   End Sub)
            End Sub)
    End Sub

    ''' <summary>Diversity factors of a domestic board: of its "other" circuits the largest takes the first Table H2 factor, the rest the others (1.0, 0.4, 0.4).</summary>
    <Fact>
    Public Sub DiversityFactorsFollowTableH2ForTheBoard()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = Calculated(texts)
                Dim project = net.Project
                Dim board = CType(net.SinglePhase.Parent, db)
                ' Two single-phase circuits are added beside net.SinglePhase, giving the three
                ' type-1, kind "25" circuits counted below.
                For i = 1 To 2
                    project.TreeView1.SelectedNode = board
                    Click(project, "SinglePhElementToolStripMenuItem_Click", "SinglePhElementToolStripMenuItem", texts)
                Next
                Dim others = board.Nodes.Cast(Of Object)().OfType(Of element)().Where(Function(c) c.type = 1 AndAlso c.kind = "25").ToList()
                Assert.Equal(3, others.Count)
                ' With 1000, 3000 and 2000 W, the largest is at index 1, so it takes 1.0 and the
                ' other two take 0.4, giving the expected {0.4, 1.0, 0.4} in tree order.
                others(0).watt = 1000 : others(1).watt = 3000 : others(2).watt = 2000
                ' The premises type is set before the command runs, so the calculation treats the
                ' board as domestic.
                board.PremisesSettings.PremisesType = PremisesSettings.EnumPremisesType.Domestic

                project.TreeView1.SelectedNode = board
                Choose(project, "ΣυντελεστέςΕτεροχρονισμούToolStripMenuItem_Click", "ΣυντελεστέςΕτεροχρονισμούToolStripMenuItem", texts)
                Assert.False(Failed(texts), String.Join(vbLf, texts))
                ' Choose answers this question with OK; finding its text shows the board-wide
                ' calculation was offered and accepted.
                Assert.Contains(texts, Function(t) t.Contains("Calculate the diversity factors for the board"))
                Assert.Equal({0.4, 1.0, 0.4}, others.Select(Function(c) c.dfSaved))
            End Sub)
    End Sub

    ''' <summary>Change phase: the three-phase circuit, confirmed, stands again in its place as a single-phase circuit.</summary>
    <Fact>
    Public Sub ChangePhaseTurnsAThreePhaseCircuitSinglePhase()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = Calculated(texts)
                Dim project = net.Project
                Dim board = CType(net.SinglePhase.Parent, db)
                project.TreeView1.SelectedNode = net.ThreePhase
                ' The confirmation is answered OK by Choose; the question's text is checked just
                ' below.
                Choose(project, "ΑλλαγήΦάσηςToolStripMenuItem_Click", "ΑλλαγήΦάσηςToolStripMenuItem", texts)
                Assert.False(Failed(texts), String.Join(vbLf, texts))
                Assert.Contains(texts, Function(t) t.Contains("Change circuit phase? ( 3Ph -> 1ph )"))

                ' The replacement takes index 0, where the three-phase circuit stood, and NotSame
                ' shows a new node object replaced the old one rather than the old one being
                ' altered.
                Dim changed = Assert.IsType(Of element)(board.Nodes(0))
                Assert.NotSame(net.ThreePhase, changed)
                Assert.Equal(1, changed.type)
                Assert.NotNull(changed.ExtendedTag)
                Assert.Same(changed, project.TreeView1.SelectedNode)
            End Sub)
    End Sub

    ''' <summary>Disconnect a board (confirmed): it stays in the tree as a floating board; Reconnect joins it again.</summary>
    <Fact>
    Public Sub BoardDisconnectsAndReconnects()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = Calculated(texts)
                Dim project = net.Project
                Dim board = CType(net.SinglePhase.Parent, db)
                project.TreeView1.SelectedNode = board
                ' Called directly to set the floating item's state for the selected board; Enabled
                ' shows that the board qualifies.
                Invoke(project, "prepare_floating_menu_item")
                Assert.True(CType(Member(project, "FloatingToolStripMenuItem"), ToolStripItem).Enabled)
                ' The handler takes no arguments; its confirmation is answered OK.
                texts.AddRange(Pressing(Of Form)(Sub() Invoke(project, "_floating_menu_item_clicked_handler"), "OK", Nothing))
                Assert.False(Failed(texts), String.Join(vbLf, texts))
                ' Orphaned on the board's ExtendedTag is how the floating state is read.
                Dim group = CType(board.ExtendedTag, PelmeRa.Primitives.GroupOM)
                Assert.True(group.Orphaned)

                ' Reconnect shows the supplies and boards to connect to: the supply is chosen.
                project.TreeView1.SelectedNode = board
                ' The reconnect handler leaves a non-modal chooser open, which is found below
                ' among the open forms; Single fails if there is none or more than one.
                texts.AddRange(Pressing(Of Form)(Sub() Invoke(project, "_floating_menu_item_clicked_handler_Recconect"), "OK", Nothing))
                Assert.False(Failed(texts), String.Join(vbLf, texts))
                Dim chooser = Application.OpenForms.OfType(Of PelmeRa.SupplySelectionX)().Single()
                Dim boards = CType(Member(chooser, "DistributionBoards"), ListBox)
                ' FindIndex gives -1 when no item's text equals the supply's text, which would
                ' leave nothing selected.
                boards.SelectedIndex = boards.Items.Cast(Of Object)().ToList().FindIndex(Function(i) i.ToString() = net.Supply.Text)
                ' The click is wrapped in Pressing so that any box shown on selection is answered
                ' and recorded.
                texts.AddRange(Pressing(Of Form)(Sub() CType(Member(chooser, "SelectButton"), Button).PerformClick(), "OK", Nothing))
                Assert.False(Failed(texts), String.Join(vbLf, texts))
                Assert.False(CType(board.ExtendedTag, PelmeRa.Primitives.GroupOM).Orphaned)
                ' Same checks that the board is reattached under the very supply node, not a copy
                ' of it.
                Assert.Same(net.Supply, board.Parent)
            End Sub)
    End Sub

    ''' <summary>A lighting column under the supply: a street-lighting board LC1; a circuit under it is made a lighting circuit.</summary>
    <Fact>
    Public Sub StreetLightingColumnTakesLightingCircuits()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = Calculated(texts)
                Dim project = net.Project
                project.TreeView1.SelectedNode = net.Supply
                Click(project, "SB3PhNToolStripMenuItem_Click", "StreetLighting_3PhToolStripMenuItem", texts)
                Assert.False(Failed(texts), String.Join(vbLf, texts))
                Dim column = Assert.IsType(Of db)(net.Supply.Nodes(1))
                Assert.True(column.StreetLight)
                Assert.Equal("100", column.kind)
                Assert.Equal("LC1", column._PlanPrefix)
                Assert.NotNull(column.ExtendedTag)

                project.TreeView1.SelectedNode = column
                Click(project, "SinglePhElementToolStripMenuItem_Click", "SinglePhElementToolStripMenuItem", texts)
                Assert.False(Failed(texts), String.Join(vbLf, texts))
                Dim lamp = Assert.IsType(Of element)(Assert.Single(column.Nodes.Cast(Of Object)()))
                Assert.NotNull(lamp.ExtendedTag)
            End Sub)
    End Sub

    ''' <summary>An unknown network under the supply: a switchboard marked unknown, with its figure.</summary>
    <Fact>
    Public Sub UnknownNetworkGoesUnderTheSupply()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = Calculated(texts)
                Dim project = net.Project
                project.TreeView1.SelectedNode = net.Supply
                Click(project, "SB3PhNToolStripMenuItem_Click", "Unknown3PhToolStripMenuItem", texts)
                Assert.False(Failed(texts), String.Join(vbLf, texts))
                Dim unknown = Assert.IsType(Of db)(net.Supply.Nodes(1))
                Assert.True(unknown.UnknownNet)
                Assert.Equal("Unknown network", unknown.kind_description)
                Assert.NotNull(unknown.ExtendedTag)
            End Sub)
    End Sub

    ''' <summary>Paste special with only the protective devices chosen: the copied circuit's device goes onto the target, its cable does not.</summary>
    <Fact>
    Public Sub PasteSpecialCopiesOnlyTheChosenDetails()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = Calculated(texts)
                Dim project = net.Project
                Dim board = CType(net.SinglePhase.Parent, db)
                project.TreeView1.SelectedNode = board
                Click(project, "SinglePhElementToolStripMenuItem_Click", "SinglePhElementToolStripMenuItem", texts)
                ' The new circuit is at index 2, after the three-phase circuit at 0 and the
                ' single-phase one at 1.
                Dim other = Assert.IsType(Of element)(board.Nodes(2))
                ' The source gets cable 5 and a distinct device, and NotEqual confirms the target
                ' starts without that device, so both outcomes can be told apart after pasting.
                net.SinglePhase.cable = 5
                net.SinglePhase._PDSCId = "GENMCBC20"
                Assert.NotEqual("GENMCBC20", other._PDSCId)

                project.TreeView1.SelectedNode = net.SinglePhase
                Click(project, "CopyToolStripMenuItem_Click", "CopyToolStripMenuItem", texts)
                ' The copy is taken from the source before the target is selected, because paste
                ' acts on the selected node.
                project.TreeView1.SelectedNode = other
                texts.AddRange(Pressing(Of Global.ElectricalOM.PasteSpecialSettings)(
                    Sub() Invoke(project, "PasteCableDetailsToolStripMenuItem_Click", Member(project, "PasteSpecialToolStripMenuItem"), EventArgs.Empty), "OK",
                    Sub(d)
                        ' With the cable box unchecked the cable stays 0 on the target rather than
                        ' taking the source's 5, while the device is still copied.
                        CType(Member(d, "CheckBoxIncludeCable"), CheckBox).Checked = False
                        CType(Member(d, "OK_Button"), Button).PerformClick()
                    End Sub))
                Assert.False(Failed(texts), String.Join(vbLf, texts))
                Assert.Equal("GENMCBC20", other._PDSCId)
                Assert.Equal(0, other.cable)
            End Sub)
    End Sub

    ''' <summary>Cut with two circuits selected in the tree: both leave the board (their ways become spares) and both are on the clipboard.</summary>
    <Fact>
    Public Sub CutWithATreeMultiSelectionTakesEverySelectedCircuit()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = Calculated(texts)
                Dim project = net.Project
                Dim board = CType(net.SinglePhase.Parent, db)
                ' Multi-selection is switched on before SelectedNodes is filled, as both cut and
                ' delete are tested in that mode.
                CType(Member(project, "MultiSelectionsToolStripMenuItem"), ToolStripMenuItem).Checked = True
                ' SelectedNode is set to the first node of the list as well as SelectedNodes.
                project.TreeView1.SelectedNode = net.ThreePhase
                project.TreeView1.SelectedNodes = New ArrayList From {net.ThreePhase, net.SinglePhase}
                ' The tree is given focus before Cut fires.
                project.TreeView1.Focus()
                Click(project, "CutToolStripMenuItem_Click", "CutToolStripMenuItem", texts)
                Assert.False(Failed(texts), String.Join(vbLf, texts))

                ' A Nothing parent shows that each node has left the tree.
                Assert.Null(net.ThreePhase.Parent)
                Assert.Null(net.SinglePhase.Parent)
                Assert.Equal(12, board.Nodes.Cast(Of Object)().OfType(Of spare)().Count())
                ' The cut nodes are read from the first element of the object array held in the
                ' main window's paste member.
                Dim cut = Assert.IsType(Of List(Of ElectricalOMCommon.Tree.TreeNode))(CType(Member(project.MdiParent, "paste"), Object())(0))
                ' {3, 1} follows the selection order: ThreePhase first, then SinglePhase.
                Assert.Equal({3, 1}, cut.Cast(Of element)().Select(Function(c) CInt(c.type)))
            End Sub)
    End Sub

    ''' <summary>Delete with two circuits selected in the tree, confirmed: both go and their ways become spares.</summary>
    <Fact>
    Public Sub DeleteWithATreeMultiSelectionRemovesEverySelectedCircuit()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = Calculated(texts)
                Dim project = net.Project
                Dim board = CType(net.SinglePhase.Parent, db)
                CType(Member(project, "MultiSelectionsToolStripMenuItem"), ToolStripMenuItem).Checked = True
                project.TreeView1.SelectedNode = net.ThreePhase
                project.TreeView1.SelectedNodes = New ArrayList From {net.ThreePhase, net.SinglePhase}
                ' Delete is answered "Yes" rather than OK; a box without a Yes button would only
                ' be closed.
                Choose(project, "DeleteToolStripMenuItem_Click", "DeleteToolStripMenuItem", texts, "Yes")
                Assert.False(Failed(texts), String.Join(vbLf, texts))
                ' Entries read "caption: message", so this checks for a box whose caption starts
                ' with "Delete".
                Assert.Contains(texts, Function(t) t.StartsWith("Delete"))

                Assert.Null(net.ThreePhase.Parent)
                Assert.Null(net.SinglePhase.Parent)
                Assert.Equal(12, board.Nodes.Cast(Of Object)().OfType(Of spare)().Count())
            End Sub)
    End Sub

    ''' <summary>Convert a circuit (confirmed) to a floating load in its way, and back again to a connected one.</summary>
    <Fact>
    Public Sub CircuitConvertsToAFloatingLoadAndBack()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = Calculated(texts)
                Dim project = net.Project
                Dim board = CType(net.SinglePhase.Parent, db)
                project.TreeView1.SelectedNode = net.SinglePhase
                ' The same handler converts in both directions; which way it goes depends on the
                ' selected node.
                Choose(project, "ΜετατροπήΣεΠίνακαΔιανομήςToolStripMenuItem_Click", "ΜετατροπήΣεΠίνακαΔιανομήςToolStripMenuItem", texts)
                Assert.False(Failed(texts), String.Join(vbLf, texts))
                Assert.Contains(texts, Function(t) t.EndsWith("Please confirm conversion"))
                ' The floating load takes index 1, where the single-phase circuit stood, as a new
                ' node object.
                Dim floating = Assert.IsType(Of element)(board.Nodes(1))
                Assert.NotSame(net.SinglePhase, floating)
                Assert.True(floating.Floating)
                ' The key is carried over from the original circuit to its replacement.
                Assert.Equal(net.SinglePhase.Key, floating.Key)
                Assert.NotNull(floating.ExtendedTag)

                project.TreeView1.SelectedNode = floating
                ' Run again on the floating node, the command converts it back to a connected
                ' circuit in the same position.
                Choose(project, "ΜετατροπήΣεΠίνακαΔιανομήςToolStripMenuItem_Click", "ΜετατροπήΣεΠίνακαΔιανομήςToolStripMenuItem", texts)
                Assert.False(Failed(texts), String.Join(vbLf, texts))
                Dim connected = Assert.IsType(Of element)(board.Nodes(1))
                Assert.False(connected.Floating)
                Assert.NotNull(connected.ExtendedTag)
            End Sub)
    End Sub

End Class
