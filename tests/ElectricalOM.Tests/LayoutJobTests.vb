' Drives the project window's layout features through their real toolbar buttons and menu
' handlers, on the network that BuildNetwork builds. Each test gathers message and error texts
' into one list and checks it with NoErrors after each step, so that a failure shows everything
' seen so far. Changing the selection in the project tree is what makes the auto layout button
' show the board's mode. The preview test uses a timer to read the figures in the window the
' button opens, then closes that window.
Imports ElectricalOMCommon
Imports Xunit

''' <summary>The project window's schematic layout jobs: a board's auto and manual layout, the circuit layout preview.</summary>
Public Class LayoutJobTests

    Public Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
    End Sub

    ''' <summary>
    ''' Fails when any gathered text starts with "Unhandled" or with "EXC", the prefix the preview
    ''' test gives to caught exceptions. All the texts, joined, become the failure message, so the
    ''' cause shows in the test output.
    ''' </summary>
    Private Shared Sub NoErrors(texts As List(Of String))
        Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))
    End Sub

    ''' <summary>The auto layout button switches the selected board to manual layout and back; the button follows the board.</summary>
    <Fact>
    Public Sub AutoLayoutButtonSwitchesTheBoard()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                Dim board = CType(net.ThreePhase.Parent, db)
                Dim layout = CType(board.Tag, PelmeRa.Primitives.CircuitOM)
                Dim button = Ctl(Of ToolStripButton)(project, "ToolStripButtonAutoLayoutMode")
                ' The supply is selected first so that selecting the board is a real change of
                ' selection. The button's checked state then comes from the board's layout, which
                ' starts in auto mode.
                project.TreeView1.SelectedNode = net.Supply
                project.TreeView1.SelectedNode = board
                Assert.False(layout.IsManualMode)
                Assert.True(button.Checked)

                ' Each click switches the board's layout mode, and the button's checked state
                ' follows it.
                texts.AddRange(Answering(Of Form)(Sub() button.PerformClick(), Nothing))
                NoErrors(texts)
                Assert.False(button.Checked)
                Assert.True(layout.IsManualMode)

                texts.AddRange(Answering(Of Form)(Sub() button.PerformClick(), Nothing))
                NoErrors(texts)
                Assert.False(layout.IsManualMode)
                ' Going through the supply again makes the board a new selection. This checks that
                ' the button, read fresh from the board, shows auto layout once more.
                project.TreeView1.SelectedNode = net.Supply
                project.TreeView1.SelectedNode = board
                Assert.True(button.Checked)
            End Sub)
    End Sub

    ''' <summary>A switchboard is always laid out by hand: it reports manual layout, and the auto layout button leaves it so.</summary>
    <Fact>
    Public Sub SwitchboardStaysInManualLayout()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                project.TreeView1.SelectedNode = net.Supply
                Click(project, "SB3PhNToolStripMenuItem_Click", "SB3PhNToolStripMenuItem", texts)
                ' The test expects the new switchboard as the supply's second node.
                Dim sb = Assert.IsType(Of db)(net.Supply.Nodes(1))
                Assert.True(sb.isSwitchboard)
                Dim layout = CType(sb.Tag, PelmeRa.Primitives.CircuitOM)
                Dim button = Ctl(Of ToolStripButton)(project, "ToolStripButtonAutoLayoutMode")
                project.TreeView1.SelectedNode = sb
                Assert.True(layout.IsManualMode)
                Assert.False(button.Checked)

                ' On a switchboard the click must leave the layout in manual mode.
                texts.AddRange(Answering(Of Form)(Sub() button.PerformClick(), Nothing))
                NoErrors(texts)
                Assert.True(layout.IsManualMode)
            End Sub)
    End Sub

    ''' <summary>The circuit layout button previews the active supply's circuits: a window with their figures on a page of its own.</summary>
    <Fact>
    Public Sub CircuitLayoutPreviewShowsTheCircuits()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                Dim figures As New List(Of Object)
                ' Exceptions raised on the UI thread during the preview are recorded as EXC texts
                ' so that NoErrors reports them. The handler is removed in the Finally block so it
                ' does not reach later tests.
                Dim failed As Threading.ThreadExceptionEventHandler = Sub(o, e) texts.Add("EXC " & e.Exception.ToString())
                AddHandler Application.ThreadException, failed
                Try
                    ' Every 300 ms the tick finds any open print preview, copies the entities of
                    ' its schematic document into figures and closes the window. Because the close
                    ' is in the Finally block, it happens even when reading the document fails.
                    Using t As New Timer With {.Interval = 300}
                        AddHandler t.Tick,
                            Sub()
                                For Each f In Application.OpenForms.OfType(Of PelmeRa.PrintPreview)().ToList()
                                    Try
                                        Dim doc = CType(Member(Member(f, "_schematics_control"), "ActiveDoc"), MiviTro.Professional.vdObjects.vdDocument)
                                        figures.AddRange(doc.Model.Entities.Cast(Of Object)())
                                    Catch ex As Exception
                                        texts.Add("EXC " & ex.ToString())
                                    Finally
                                        f.Close()
                                    End Try
                                Next
                            End Sub
                        t.Start()
                        ' The timer is started before the click and ticks while it runs. Leaving
                        ' the Using block disposes the timer, so no ticks come after the click
                        ' returns.
                        Click(project, "ToolStripButtonDbLyout_Click", "ToolStripButtonDbLyout", texts)
                    End Using
                Finally
                    RemoveHandler Application.ThreadException, failed
                End Try
                NoErrors(texts)
                ' The board's figure and a figure for each of its two circuits, drawn on the preview's own page.
                Dim kinds = figures.Select(Function(x) x.GetType().Name).ToList()
                Assert.Contains("LeveledFeeder", kinds)
                Assert.Equal(2, kinds.Where(Function(k) k = "FinalCircuit").Count())
            End Sub)
    End Sub

End Class
