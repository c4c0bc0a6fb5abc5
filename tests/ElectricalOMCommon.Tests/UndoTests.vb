Imports ElectricalOMCommon
Imports ElectricalOMCommon.Undo
Imports Xunit

''' <summary>
''' The program's undo: the project tree records its changes in its own history and hands itself
''' to the host's UndoObjectsHistory, joined the way the main window joins them.
''' </summary>
Public Class UndoTests

    Public Sub New()
        ProgramData.Prepare()
    End Sub

    <Fact>
    Public Sub AddingATreeNodeUndoesAndRedoesThroughTheHostHistory()
        Dim tv As New Tree.TreeView
        Dim history As New UndoObjectsHistory
        Dim recording As Boolean = True
        AddHandler tv.NeedsUndoInformation, Sub(ByRef underUndo As Boolean, ByRef sessionId As ULong)
                                                underUndo = recording
                                                sessionId = history._session_id
                                            End Sub
        AddHandler tv.NeedsUndoObject, Sub(o As IUndoRedo) history.AddUndoItem(o)

        history.BeginUndo("Add board")
        Dim node As New Tree.TreeNode("DB1")
        tv.Nodes.Add(node)
        history.EndUndo()
        recording = False

        Assert.True(history.HasUndo)
        Assert.Equal("Add board", history.NextUndoDescription)
        Assert.Equal(1, tv.Nodes.Count)

        history._prepare_objects_undo()
        history.Undo()
        Assert.Equal(0, tv.Nodes.Count)
        Assert.True(history.HasRedo)

        history._prepare_objects_redo()
        history.Redo()
        Assert.Equal(1, tv.Nodes.Count)
        Assert.Same(node, tv.Nodes(0))
    End Sub

End Class
