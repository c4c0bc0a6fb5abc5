Imports ElectricalOMCommon
Imports Xunit

''' <summary>The project window's schematic layout jobs: a board's auto and manual layout.</summary>
Public Class LayoutJobTests

    Public Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareFrames()
        PublishDeviceLibrary()
        WriteCircuitTypes()
    End Sub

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
                project.TreeView1.SelectedNode = net.Supply
                project.TreeView1.SelectedNode = board
                Assert.False(layout.IsManualMode)
                Assert.True(button.Checked)

                texts.AddRange(Answering(Of Form)(Sub() button.PerformClick(), Nothing))
                NoErrors(texts)
                Assert.False(button.Checked)
                Assert.True(layout.IsManualMode)

                texts.AddRange(Answering(Of Form)(Sub() button.PerformClick(), Nothing))
                NoErrors(texts)
                Assert.False(layout.IsManualMode)
                project.TreeView1.SelectedNode = net.Supply
                project.TreeView1.SelectedNode = board
                Assert.True(button.Checked)
            End Sub)
    End Sub

End Class
