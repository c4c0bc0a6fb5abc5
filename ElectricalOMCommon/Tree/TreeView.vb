' A tree control that keeps its own node wrapper in step with the base control's top-level nodes,
' records each top-level insert and remove as an undo item, zooms the drawing document to the
' graphics behind a node, and passes many requests to host code through events. Callers change
' nodes through the wrapper returned by Nodes. The wrapper's events run the handlers here, which
' apply the change to MyBase.Nodes, raise a public event for non-spare nodes and build an undo
' item. _add_undo_item asks the host through NeedsUndoInformation whether recording is on and
' under which session id, and opens a new session in _undo_history when that id changes. Public
' flags such as ZoomToNodeAllow, UnderCalc and UnderMultiSelectOperation are set by callers to
' suppress zooming or undo recording.
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdObjects
Imports ElectricalOMCommon.Elements
Imports ElectricalOMCommon.Undo

Namespace Tree
Public Class TreeView
    Inherits TreeViewMS
    Implements IUndoRedo, IUndoHistoryOwner

    Public _net As ElectricalNetwork
    Public _doc As vdDocument
    Public _main As Object
    Public ForceSkipTreeSelectEvent As Boolean
    Public AllowMultiTreeSources As Boolean
    Public SkipTreeSelectEvent As Boolean
    Public UnderTreeNodeDragDrop As Boolean
    ''' <summary>
    ''' When True, ZoomToNode does nothing.
    ''' </summary>
    Public mainUnderUndoRedoForZoomSelectedNode As Boolean
    ''' <summary>
    ''' When True, top-level inserts and removes are not recorded for undo, and NodeRemovedHandler
    ''' and NodeRemovedAtHandler skip the removal entirely.
    ''' </summary>
    Public UnderCalc As Boolean
    Public UnderReport As Boolean
    ''' <summary>
    ''' When True, _store_selected_node_for_undo records nothing.
    ''' </summary>
    Public UnderMultiSelectOperation As Boolean
    ''' <summary>
    ''' Shared by every instance. It is True between RaiseStartPastingTree and RaiseStopPastingTree
    ''' on any tree.
    ''' </summary>
    Public Shared _performing_paste As Boolean = False

    ''' <summary>
    ''' Empties this tree's own history with ClearAll. The per-node undo cleared by ClearUndo is
    ''' left alone.
    ''' </summary>
    Public Sub _clear_undo_history() Implements IUndoHistoryOwner._clear_undo_history
        Me._undo_history.ClearAll()
    End Sub

    ''' <summary>
    ''' The wrapper callers use to add and remove top-level nodes. Its events drive the Handles
    ''' methods below, which mirror each change into MyBase.Nodes.
    ''' </summary>
    Protected WithEvents _nodes As New ExtendedTreeNodeCollection
    Protected Overrides Sub Dispose(disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
    Protected _copying As Boolean
    Protected _pasting As Boolean
    ''' <summary>
    ''' Receives every item passed through _add_undo_item. Undo and Redo at the end of the class
    ''' delegate to it.
    ''' </summary>
    Public _undo_history As New TreeViewUndoHistory
    ''' <summary>
    ''' Starts False, so ZoomToNode does nothing until a caller sets it. The delete, cut and paste
    ''' raisers clear it while they run and then set it to True, whatever its value was before.
    ''' </summary>
    Public ZoomToNodeAllow As Boolean = False
    Public UnderMacroAction As Boolean = False
    ''' <summary>
    ''' Undo history for the tree. It adds lookups by action type within the active session.
    ''' </summary>
    Public Class TreeViewUndoHistory
        Inherits UndoHistory
        Public Sub New()

        End Sub
        ''' <summary>
        ''' Advances the given enumerator until it meets an item castable to T. An empty sequence
        ''' returns False. The enumerator is consumed up to the match, so a fresh one is needed for
        ''' each call.
        ''' </summary>
        Public Shared Function _has_t_of_session(Of T As BaseUndoAction)(_stack_enumerator As IEnumerator) As Boolean
            While (_stack_enumerator.MoveNext)
                If TryCast(_stack_enumerator.Current, T) IsNot Nothing Then
                    Return True
                End If
            End While
            Return False
        End Function
        ''' <summary>
        ''' Searches only the history's active session, not the whole stack.
        ''' </summary>
        Public Function _has_t_of_session(Of T As BaseUndoAction)() As Boolean
            Return _has_t_of_session(Of T)(Me._ActiveSession.GetEnumerator)
        End Function
        ''' <summary>
        ''' Returns False, so the check in _add_undo_item lets every SelectedNodeUndoAction through.
        ''' </summary>
        Public Function _has_selected_node_undo_action() As Boolean
            Return False
        End Function
    End Class
    ''' <summary>
    ''' Depth-first: each child subtree is cleared before the node itself.
    ''' </summary>
    Sub _clear_undo_internal(n As TreeNode)
        For Each c As TreeNode In n.Nodes
            Me._clear_undo_internal(c)
        Next
        n.ClearUndo()
    End Sub
    ''' <summary>
    ''' Clears the per-node undo of every node reachable from the top level, then empties the
    ''' history's redo and undo stacks.
    ''' </summary>
    Sub ClearUndo()
        For Each top_node As TreeNode In Me.Nodes
            Me._clear_undo_internal(top_node)
        Next
        Me._undo_history.ClearRedo()
        Me._undo_history.ClearUndo()
    End Sub
    Public Overridable Function _has_replacement_undo() As Boolean
        Return False
    End Function
    Public Overridable Function _has_replacement_redo() As Boolean
        Return False
    End Function
    ''' <summary>
    ''' Asks the host through an event. With no handler attached, the ByRef flag keeps its default
    ''' and the result is False.
    ''' </summary>
    ReadOnly Property UnderUndo As Boolean
        Get
            Dim _under_undo As Boolean
            RaiseEvent NeedsUnderUndoInformation(_under_undo)
            Return _under_undo
        End Get
    End Property
    ReadOnly Property Copying As Boolean
        Get
            Return Me._copying
        End Get
    End Property
    ''' <summary>
    ''' Returns the wrapper rather than the base collection. Only changes made through it reach the
    ''' handlers that record undo; changes made directly on MyBase.Nodes bypass them.
    ''' </summary>
    ReadOnly Property Nodes() As ExtendedTreeNodeCollection
        Get
            Return Me._nodes
        End Get
    End Property
    Sub New()
        MyBase.New()
        ' Binds the wrapper to the base list so both refer to the same top-level nodes.
        Me._nodes.Nodes = MyBase.Nodes
    End Sub
    Public Shadows Property [ExtendedTag] As Object
        Get
            Return MyBase.Tag
        End Get
        Set(value As Object)
            ' The old Tag is captured before the assignment, so undoing this item gives back the
            ' previous value.
            Me._add_undo_item(New ProperyUndoAction(Me, "Tag", MyBase.Tag))
            MyBase.Tag = value
        End Set
    End Property
    Public Shadows Property SelectedNode As TreeNode
        Get
            ' A selected node taken out of the tree is no selection (Mono keeps it selected when the
            ' change of selection its removal makes is cancelled).
            If MyBase.SelectedNode IsNot Nothing AndAlso MyBase.SelectedNode.Parent Is Nothing AndAlso Not MyBase.Nodes.Contains(MyBase.SelectedNode) Then Return Nothing
            Return MyBase.SelectedNode
        End Get
        Set(value As TreeNode)
            ' Setting the selection records no undo. _store_selected_node_for_undo does that
            ' separately.
            MyBase.SelectedNode = value
        End Set
    End Property
    Sub _store_selected_node_for_undo()
        If Not Me.UnderMultiSelectOperation Then
            Me._add_undo_item(New SelectedNodeUndoAction(Me, "SelectedNode", Me.SelectedNode))
        End If
    End Sub

    ''' <summary>
    ''' Returns the graphic object behind a node, or Nothing when the node has no tag or the tag has
    ''' no document. A Spare node is first replaced by its parent. A Supply node with children uses
    ''' its first child's source graphic. All other nodes use their own source graphic, except the
    ''' FC cases below.
    ''' </summary>
    Function getGraphics(node As TreeNode)
        If node IsNot Nothing AndAlso node.Name.StartsWith("Spare") Then node = node.Parent
        Dim retobj As Object
        If node IsNot Nothing AndAlso node.ExtendedTag IsNot Nothing AndAlso node.ExtendedTag.document IsNot Nothing Then
            ' FC nodes whose kind is not "1000" take their own graphic. Kind "1000" takes the
            ' parent's source graphic.
            If node.TreeNodeType = TreeNode.EnumTreeNodeType.FC Then
                If CType(node, element)._kind <> "1000" Then
                    retobj = node.ExtendedTag._graphic
                Else
                    'For parallel sources.
                    retobj = node.Parent.ExtendedTag.source._graphic
                End If
            ElseIf node.Name.StartsWith("Supply") Then
                If node.Nodes.Count = 0 Then
                    retobj = node.ExtendedTag.source._graphic
                Else
                    retobj = node.Nodes(0).ExtendedTag.source._graphic
                End If
            Else
                retobj = node.ExtendedTag.source._graphic
            End If
        Else
            retobj = Nothing
        End If
        Return retobj
    End Function

    ''' <summary>
    ''' Zooms the document to a box built from the node's graphics and, where they share a layer,
    ''' its parent's. All errors are swallowed, so a failed zoom leaves the view as it was. _far
    ''' only changes the final enlargement factor.
    ''' </summary>
    Sub ZoomToNode(node As TreeNode, Optional _far As Boolean = False)
        If Not Me.UnderMacroAction AndAlso ZoomToNodeAllow AndAlso Not Me.mainUnderUndoRedoForZoomSelectedNode AndAlso Not Me.UnderUndo Then
            Try
                Dim spare_element As spare = Nothing
                Dim use_spares As Boolean = False
                Dim _include_box As Box = Nothing
                ' For a spare, the zoom target becomes its ParentForSchedules. The spare's
                ' switchboard box is included only when the switchboard sits on the active layer
                ' of that parent's document.
                If node IsNot Nothing AndAlso node.Name.StartsWith("Spare") Then
                    use_spares = True
                    spare_element = node
                    If spare_element.OccupiedBySwitchboard AndAlso spare_element.Switchboard.Layer Is spare_element.ParentForSchedules.Tag.Document.ActiveLayer Then
                        _include_box = spare_element.Switchboard.BoundingBox
                    End If
                    node = spare_element.ParentForSchedules
                End If
                If node IsNot Nothing AndAlso node.ExtendedTag IsNot Nothing AndAlso node.ExtendedTag.document IsNot Nothing Then
                    Dim _box As Box
                    ' An FC node with a parent normally gets its own box plus the parent box. When
                    ' its kind is "1000", or the parent is compacted and the node is not forced on
                    ' display, only the parent box is used.
                    If node.TreeNodeType = TreeNode.EnumTreeNodeType.FC AndAlso node.Parent IsNot Nothing Then
                        If (CType(node, element)._kind <> "1000" AndAlso (Not node.Parent.Tag.CompactedMode OrElse node.Tag._forced_display)) Then
                            _box = New Box(node.ExtendedTag.boundingbox)
                            _box.AddBox(Me.get_parent_box(node, node))
                        Else
                            _box = get_parent_box(node, node)
                        End If
                    ElseIf node.TreeNodeType = TreeNode.EnumTreeNodeType.None Then
                        If node.Nodes.Count = 0 Then
                            _box = New Box(node.ExtendedTag.source._graphic._boxdb)
                        ElseIf node.Nodes(0).ExtendedTag IsNot Nothing Then
                            _box = New Box(node.ExtendedTag.source._graphic._boxdb)
                            _box.AddBox(node.Nodes(0).ExtendedTag.source._graphic._boxdb)
                        Else
                            If (node.Nodes(0).TreeNodeType = TreeNode.EnumTreeNodeType.Spare) AndAlso CType(node.Nodes(0), spare)._auto_node Then
                                _box = New Box(node.ExtendedTag.source._graphic._boxdb)
                                Try
                                    _box.AddBox(CType(node.Nodes(0), spare).Switchboard.source._graphic._boxdb)
                                Catch ex As Exception
                                End Try
                            Else
                                _box = New Box(node.ExtendedTag.source._graphic._boxdb)
                            End If
                        End If
                    Else
                        ' Other node types start from their own source box. The parent box is
                        ' added only when the node is not an untethered db and its parent's tag is
                        ' on the same layer.
                        _box = New Box(node.ExtendedTag.source._graphic._boxdb)
                        Dim untethered As Boolean = False
                        If TypeOf node Is db Then
                            Try
                                untethered = node.ExtendedTag.Untethered
                            Catch ex As Exception
                            End Try
                        End If
                        If Not untethered AndAlso node.Parent IsNot Nothing AndAlso node.Parent.ExtendedTag IsNot Nothing AndAlso node.Parent.ExtendedTag.Layer Is node.ExtendedTag.Layer Then
                            ' With a spare, get_parent_box receives the spare rather than the
                            ' node, so the box can come from the spare's own slot in its db.
                            If use_spares Then
                                _box.AddBox(Me.get_parent_box(node, spare_element))
                                If _include_box IsNot Nothing Then
                                    _box.AddBox(_include_box)
                                End If
                            Else
                                _box.AddBox(Me.get_parent_box(node, node))
                            End If
                        End If
                    End If
                    ' Keeps only boxes lying in the Z=0 plane at four decimals. A ZMax of 0.00004
                    ' rounds to 0 and is kept; 0.0001 discards the box, and nothing is zoomed.
                    If Math.Round(_box.ZMin, 4) <> 0 OrElse Math.Round(_box.ZMax, 4) <> 0 Then
                        _box = Nothing
                    End If
                    If _box IsNot Nothing AndAlso Not _box.IsEmpty Then
                        Me._doc.ZoomWindow(_box.Min, _box.Max)
                        ' After zooming to the box, the view is enlarged by 1.25, or 1.75 when
                        ' _far is set, to leave margin around the node.
                        Dim increase As Double = 1.25
                        If _far Then
                            increase = 1.75
                        End If
                        If node.TreeNodeType = TreeNode.EnumTreeNodeType.FC Then
                            Me._doc.ViewSize *= increase
                        ElseIf node.TreeNodeType = TreeNode.EnumTreeNodeType.None AndAlso node.Nodes.Count = 0 Then
                            ' A childless node of type None gets a much wider view, six times the
                            ' fitted size.
                            Me._doc.ViewSize = Me._doc.ViewSize * 6
                        ElseIf use_spares Then
                            Me._doc.ViewSize *= increase 'Added it but is not correct. Workaraound for this case.
                        Else
                            Me._doc.ViewSize *= increase 'Added it but is not correct. Workaraound for this case.
                        End If
                    End If
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Returns a box for the parent. When spare_element's parent is a plain db (not a switchboard,
    ''' kind "0", not split), the element's node index is mapped to a real index and resolved to an
    ''' object whose _boxdb is returned. Otherwise, or if that lookup yields Nothing, a new box is
    ''' made from node.Parent's source graphic.
    ''' </summary>
    Function get_parent_box(node As TreeNode, spare_element As TreeNode) As Box
        get_parent_box = Nothing
        If spare_element IsNot Nothing AndAlso TypeOf spare_element.Parent Is db AndAlso Not CType(spare_element.Parent, db).isSwitchboard AndAlso CType(spare_element.Parent, db).kind = "0" AndAlso Not CType(spare_element.Parent, db).isSplitDB Then
            Dim parent_index As Double = spare_element.Parent.ExtendedTag._find_real_index_from_node_index(spare_element, spare_element.Parent)
            Dim parent_object As Object = spare_element.Parent.ExtendedTag._determine_level_and_local_index(parent_index, 0, 0)
            If parent_object IsNot Nothing Then
                get_parent_box = CType(parent_object, Object)._boxdb
            End If
        End If
        If get_parent_box Is Nothing Then
            get_parent_box = New Box(CType(node.Parent.ExtendedTag.source._graphic, Object)._boxdb)
        End If
    End Function

    ''' <summary>
    ''' True while TreeNode._deserializing is set. Otherwise the host answers through
    ''' NeedsDoInformation, which gives False when no handler is attached.
    ''' </summary>
    Function _no_events() As Boolean
        Dim _no_events1 As Boolean
        If TreeNode._deserializing Then
            Return True
        Else
            Me._RaiseNeedsDoInformation(_no_events1)
            Return _no_events1
        End If
    End Function
#Region "ADD_UNDOS"
    ''' <summary>
    ''' Opens a new session only when the session id changes: the current session is ended, a new
    ''' one begun and the id stored. For ids 7, 7, 8, the first two items share one session and the
    ''' third starts another.
    ''' </summary>
    Shared Sub _begin_undo(_history As BasicUndoHistory, _session_id As ULong)
        If _history._session_id <> _session_id Then
            _history.EndUndo()
            _history.BeginUndo("")
            _history._session_id = _session_id
        End If
    End Sub
    ''' <summary>
    ''' Asks the host whether undo is being recorded and under which session. The history is touched
    ''' only when recording is on, and that flag is returned.
    ''' </summary>
    Shared Function _begin_undo(_tree_view As TreeView, _history As BasicUndoHistory, _object As IUndoRedo) As Boolean
        Dim _session_id As ULong
        Dim _under_undo1 = False
        _tree_view._RaiseNeedsUndoInformation(_under_undo1, _session_id)
        If _under_undo1 Then
            _begin_undo(_history, _session_id)
        End If
        Return _under_undo1
    End Function
    Protected Function _begin_undo() As Boolean
        Return _begin_undo(Me, Me._undo_history, Me)
    End Function
    ''' <summary>
    ''' Returns False when the host is not recording. Otherwise it attaches the item to this tree,
    ''' tells the host through NeedsUndoObject that this tree holds undo data, and appends the item
    ''' to the current session.
    ''' </summary>
    Protected Function _add_undo_item(_item As ITreeUndoRedo) As Boolean
        If Me._begin_undo() Then
            If Not _item.GetType Is GetType(SelectedNodeUndoAction) OrElse Not Me._undo_history._has_selected_node_undo_action Then
                _item.TreeView = Me
                Me._RaiseNeedsUndoObject(Me)
                Me._undo_history.AddUndoItem(_item)
                Return True
            End If
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' _index is the node's position in the base top-level list, so undo can put it back at the
    ''' same place. Nothing is recorded under UnderCalc.
    ''' </summary>
    Private Sub _insert_undo_preparations(_node As TreeNode, _index As UInteger)
        If Not Me.UnderCalc Then
            Me._add_undo_item(New InsertUndoAction(_node, _index, Nothing))
        End If
    End Sub
    Private Sub _remove_undo_preparations(_node As TreeNode, _index As UInteger)
        If Not Me.UnderCalc Then
            Me._add_undo_item(New RemoveUndoAction(_node, _index, Nothing))
        End If
    End Sub
#End Region
    ''' <summary>
    ''' The index is read after the add, so it is the position the node actually took. Spares get no
    ''' public event but are still recorded.
    ''' </summary>
    Sub NodeAddedHandler(node As TreeNode) Handles _nodes.NodeAdded
        MyBase.Nodes.Add(node)
        If node.TreeNodeType <> TreeNode.EnumTreeNodeType.Spare Then RaiseEvent NodeAdded(node)
        Dim _index As UInteger = MyBase.Nodes.IndexOf(node)
        Me._insert_undo_preparations(node, _index)
    End Sub
    ''' <summary>
    ''' Same as NodeAddedHandler, but no public event is raised.
    ''' </summary>
    Sub NodeAddedWithCircuitHandler(node As TreeNode) Handles _nodes.NodeAddedWithCircuit
        MyBase.Nodes.Add(node)
        Dim _index As UInteger = MyBase.Nodes.IndexOf(node)
        Me._insert_undo_preparations(node, _index)
    End Sub
    Sub NodeInsertedHandler(idx As Integer, node As TreeNode) Handles _nodes.NodeInserted
        MyBase.Nodes.Insert(idx, node)
        If node.TreeNodeType <> TreeNode.EnumTreeNodeType.Spare Then RaiseEvent NodeInserted(idx, node)
        Me._insert_undo_preparations(node, idx)
    End Sub
    ''' <summary>
    ''' A node already in the base list is neither inserted again nor recorded again.
    ''' </summary>
    Sub NodeInsertedWithCircuitHandler(idx As Integer, node As TreeNode) Handles _nodes.NodeInsertedWithCircuit
        If Not MyBase.Nodes.Contains(node) Then
            MyBase.Nodes.Insert(idx, node)
            Me._insert_undo_preparations(node, idx)
        End If
    End Sub
    ''' <summary>
    ''' The index is read before removal so the undo item keeps the old position. A node not at the
    ''' top level is detached from wherever it sits with node.Remove(), and no undo item is made for
    ''' it.
    ''' </summary>
    Sub NodeRemovedHandler(node As TreeNode) Handles _nodes.NodeRemoved
        If Not Me.UnderCalc Then
            Dim index As Integer = MyBase.Nodes.IndexOf(node)
            If index >= 0 Then
                MyBase.Nodes.Remove(node)
            Else
                node.Remove()
            End If
            If node.TreeNodeType <> TreeNode.EnumTreeNodeType.Spare Then RaiseEvent NodeRemoved(node)
            If index >= 0 Then Me._remove_undo_preparations(node, index)
        End If
    End Sub
    Sub NodeRemovedAtHandler(idx As Integer) Handles _nodes.NodeRemovedAt
        If Not Me.UnderCalc Then
            ' The node must be fetched before RemoveAt, since the index no longer points to it
            ' afterwards. Spares are recognised here by name prefix, not by node type.
            Dim node As System.Windows.Forms.TreeNode = MyBase.Nodes(idx)
            MyBase.Nodes.RemoveAt(idx)
            If (Not node.Name.StartsWith("Spare")) Then
                RaiseEvent NodeRemovedAt(node, idx)
            End If
            Me._remove_undo_preparations(node, idx)
        End If
    End Sub
    ''' <summary>
    ''' Only top-level nodes are handled; any other node is ignored silently. Unlike
    ''' NodeRemovedHandler, UnderCalc does not stop the removal itself, only its undo record.
    ''' </summary>
    Sub NodeRemovedNoDisposalHandler(node As TreeNode) Handles _nodes.NodeRemovedNoDisposal
        Dim index As Integer = MyBase.Nodes.IndexOf(node)
        If index >= 0 Then
            MyBase.Nodes.Remove(node)
            If node.TreeNodeType <> TreeNode.EnumTreeNodeType.Spare Then RaiseEvent NodeRemovedNoDisposal(node)
            Me._remove_undo_preparations(node, index)
        End If
    End Sub
    ''' <summary>
    ''' Same as NodeRemovedNoDisposalHandler, but no public event is raised.
    ''' </summary>
    Sub NodeRemovedWithCircuitHandler(node As TreeNode) Handles _nodes.NodeRemovedWithCircuit
        Dim index As Integer = MyBase.Nodes.IndexOf(node)
        If index >= 0 Then
            MyBase.Nodes.Remove(node)
            Me._remove_undo_preparations(node, index)
        End If
    End Sub

    ''' <summary>
    ''' Zooming is switched off while the node is selected, so the selection change does not move
    ''' the view. The handler gets Nothing for both sender and args.
    ''' </summary>
    Sub RaiseDeleteToolStripMenuItem(node As TreeNode)
        Me.ZoomToNodeAllow = False
        Me.SelectedNode = node
        RaiseEvent DeleteToolStripMenuItem(Nothing, Nothing)
        Me.ZoomToNodeAllow = True
    End Sub
    Sub RaiseCutToolStripMenuItem(node As TreeNode)
        Me.ZoomToNodeAllow = False
        Me.SelectedNode = node
        RaiseEvent CutToolStripMenuItem(Nothing, Nothing)
        Me.ZoomToNodeAllow = True
    End Sub
    ''' <summary>
    ''' Unlike delete, cut and paste, this leaves ZoomToNodeAllow untouched.
    ''' </summary>
    Sub RaiseCopyToolStripMenuItem(node As TreeNode)
        Me.SelectedNode = node
        RaiseEvent CopyToolStripMenuItem(Nothing, Nothing)
    End Sub
    Sub RaisePasteToolStripMenuItem(node As TreeNode, idx As UShort)
        Me.ZoomToNodeAllow = False
        ' Selects the child at idx of node. An idx beyond its children throws before the event is
        ' raised.
        Me.SelectedNode = node.Nodes(idx)
        RaiseEvent PasteToolStripMenuItem(Nothing, Nothing)
        Me.ZoomToNodeAllow = True
    End Sub

    ''' <summary>
    ''' The handler is expected to set the ByRef out to the copy it makes. With no handler, out
    ''' keeps the value the caller passed.
    ''' </summary>
    Event _NeedCopy(node As TreeNode, ByRef out As TreeNode)
    Event _NeedCopyDistributionCircuit(node As TreeNode, ByRef out As TreeNode)
    Event _NeedCopyElement(node As TreeNode, ByRef out As TreeNode)
    Event _NeedCopySupply(node As TreeNode, ByRef out As TreeNode)
    Event _NeedsUpdateFrameIndex(_frame_size As String, visible As Boolean)
    Event _NeedsFrameInformation(_frame_size As String, ByRef _file_name As String, ByRef _scale_factor As Double)

    Event NodeAdded(node As TreeNode)
    Event NodeInserted(idx As Integer, node As TreeNode)
    Event NodeRemoved(node As TreeNode)
    Event NodeRemovedAt(node As TreeNode, idx As Integer)
    Event NodeRemovedNoDisposal(node As TreeNode)
    Event CutToolStripMenuItem(sender As Object, events As EventArgs)
    Event CopyToolStripMenuItem(sender As Object, events As EventArgs)
    Event PasteToolStripMenuItem(sender As Object, events As EventArgs)
    Event DeleteToolStripMenuItem(sender As Object, events As EventArgs)

    Sub NeedCopyDistributionCircuit(node As TreeNode, ByRef out As TreeNode)
        RaiseEvent _NeedCopyDistributionCircuit(node, out)
    End Sub
    Sub NeedCopyElement(node As TreeNode, ByRef out As TreeNode)
        RaiseEvent _NeedCopyElement(node, out)
    End Sub
    Sub NeedCopySupply(node As TreeNode, ByRef out As TreeNode)
        RaiseEvent _NeedCopySupply(node, out)
    End Sub
    Event MakeActiveSupply(node As TreeNode)
    Sub _RaiseMakeActiveSupply(node As TreeNode)
        RaiseEvent MakeActiveSupply(node)
    End Sub
    Sub RaiseNeedsRemoval(parent_node As TreeNode, node As TreeNode)
        RaiseEvent NeedsRemovalFromParentNode(parent_node, node)
    End Sub
    Sub RaiseNeedsRemoval(node As TreeNode)
        RaiseEvent NeedsRemoval(node)
    End Sub
    Sub RaiseNeedsInsertion(idx As Integer, phase As Phase, parent As TreeNode, node As TreeNode)
        RaiseEvent NeedsInsertion(idx, phase, parent, node)
    End Sub
    Sub RaiseNeedsMakeOccupied(idx As Integer, phase As Phase, parent As TreeNode, node As TreeNode)
        RaiseEvent NeedsMakeOccupied(idx, phase, parent, node)
    End Sub
    Sub RaiseNeedsMakeUnoccupied(idx As Integer, phase As Phase, parent As TreeNode, node As TreeNode)
        RaiseEvent NeedsMakeUnoccupied(idx, phase, parent, node)
    End Sub
    Sub RaiseNeedsUpdateFrameIndex(_frame_size As String, _visible As Boolean)
        RaiseEvent _NeedsUpdateFrameIndex(_frame_size, _visible)
    End Sub
    Sub RaiseNeedsFrameInformation(_frame_size As String, ByRef _file_name As String, ByRef _scale_factor As Double)
        RaiseEvent _NeedsFrameInformation(_frame_size, _file_name, _scale_factor)
    End Sub
    ''' <summary>
    ''' Removes the top-level node at _index and records the removal. No event is raised and
    ''' UnderCalc is not checked before removing.
    ''' </summary>
    Sub NodeRemovedNoEventAt(_index As Integer) Handles _nodes.NodeRemovedNoEventAt
        Dim node As TreeNode = Me.Nodes(_index)
        MyBase.Nodes.RemoveAt(_index)
        Me._remove_undo_preparations(node, _index)
    End Sub
    ''' <summary>
    ''' Snapshots index and node pairs, then removes from the highest index down so the remaining
    ''' indices stay valid. With A, B, C at 0, 1, 2, C goes at 2, then B at 1, then A at 0, and each
    ''' undo item keeps its original index. No event is raised here.
    ''' </summary>
    Sub RaiseCleared() Handles _nodes.Cleared
        Dim ll As New List(Of System.Array)
        For idx As Integer = 0 To MyBase.Nodes.Count - 1
            Dim node As TreeNode = DirectCast(MyBase.Nodes(idx), TreeNode)
            ll.Add(New Object(1) {idx, node})
        Next
        ll.Reverse()
        For Each arr In ll
            MyBase.Nodes.RemoveAt(arr(0))
            Me._remove_undo_preparations(arr(1), arr(0))
        Next
    End Sub
    Sub UpdateLayersDictionaries()
        RaiseEvent NeedsUpdateLayers()
    End Sub
    Sub UndoRedo()
        RaiseEvent NeedsUndoRedo()
    End Sub
    Sub StopUndoRedo()
        RaiseEvent NeedsStopUndoRedo()
    End Sub
    ''' <summary>
    ''' The flag is set before the event so handlers already see Copying as True.
    ''' </summary>
    Sub RaiseStartCopyingTree()
        Me._copying = True
        RaiseEvent StartCopyingTree()
    End Sub
    Sub RaiseStopCopyingTree()
        ' The event is raised before the flag is cleared, so handlers still see Copying as True.
        RaiseEvent StopCopyingTree()
        Me._copying = False
    End Sub
    ''' <summary>
    ''' Sets both the instance flag and the shared one before handlers run.
    ''' </summary>
    Sub RaiseStartPastingTree()
        Me._pasting = True
        _performing_paste = True
        RaiseEvent StartPastingTree()
    End Sub
    Sub RaiseStopPastingTree()
        ' Handlers run while both paste flags are still True. The shared flag is then cleared for
        ' every instance.
        RaiseEvent StopPastingTree()
        Me._pasting = False
        _performing_paste = False
    End Sub
    Sub RaiseStartCopyingDB(node As TreeNode)
        RaiseEvent StartCopyingDB(node)
    End Sub
    Sub RaiseStopCopyingDB(node As TreeNode)
        RaiseEvent StopCopyingDB(node)
    End Sub
    Sub RaiseNeedsTrackBarUpdate(_value As Integer)
        RaiseEvent NeedsTrackBarUpdate(_value)
    End Sub
    Sub EnableRedraw(doc As vdDocument, guid As Guid)
        RaiseEvent NeedsEnableRedraw(doc, guid)
    End Sub
    Sub DisableRedraw(doc As vdDocument, guid As Guid)
        RaiseEvent NeedsDisableRedraw(doc, guid)
    End Sub
    Event NeedsSpecialTreatment(_circuit As Object)
    Sub RaiseNeedsSpecialTreatment(_circuit As Object)
        RaiseEvent NeedsSpecialTreatment(_circuit)
    End Sub
    Event NeedsParallelSourcesSelection(_fed As TreeNode, _connection As TreeNode)
    Sub RaiseNeedsParallelSourcesSelection(_fed As TreeNode, _connection As TreeNode)
        RaiseEvent NeedsParallelSourcesSelection(_fed, _connection)
    End Sub
    Event NeedsSpares(_node As db, _old_ways As UInteger, _new_ways As UInteger)
    Event Cleared()
#Region "UNDOREDO"
    Event NeedsUndoRedo()
    Event NeedsStopUndoRedo()
#End Region
#Region "UPDATE_LAYERS"
    Event NeedsUpdateLayers()
#End Region
    Event NeedsAddition(parent As TreeNode, node As TreeNode)
    Event NeedsInsertion(idx As Integer, phase As Phase, parent As TreeNode, node As TreeNode)
    Event NeedsRemoval(node As TreeNode)
    Event NeedsRemovalFromParentNode(parent_node As TreeNode, Rnode As TreeNode)
    Event NeedsMakeOccupied(idx As Integer, phase As Phase, parent As TreeNode, node As TreeNode)
    Event NeedsMakeUnoccupied(idx As Integer, phase As Phase, parent As TreeNode, node As TreeNode)
    Event StartCopyingTree()
    Event StopCopyingTree()
    Event StartCopyingDB(node As TreeNode)
    Event StopCopyingDB(node As TreeNode)
    Event StartPastingTree()
    Event StopPastingTree()
    Event NeedsEnableRedraw(doc As vdDocument, guid As Guid)
    Event NeedsDisableRedraw(doc As vdDocument, guid As Guid)
    Event NeedsTrackBarUpdate(_value As Integer)
    Event PropertyChanged(sender As Object, e As EventArgs)
    Public Sub _RaiseNeedsUpdateCalcs()
        RaiseEvent NeedsUpdateCalcs()
    End Sub
    ''' <summary>
    ''' The events from here to NeedsEndUndo pass values back through ByRef parameters that the host
    ''' handler fills in. With no handler attached, each keeps the value the caller passed.
    ''' </summary>
    Event NeedsUnderUndoInformation(ByRef _undo_redo As Boolean)
    Event NeedsInsertUndoAction(_u As UInteger, node As TreeNode, _parent_key As String)
    Event NeedsRemoveUndoAction(_u As UInteger, node As TreeNode, _parent_key As String)
    Event NeedsUndoObject(_object As IUndoRedo)
    Event NeedsUndoSessionID(ByRef _session_id As ULong)
    Event NeedsUndoInformation(ByRef _undo_redo As Boolean, ByRef _session_id As ULong)
    Event NeedsDoInformation(ByRef _doing_something As Boolean)
    ''' <summary>
    ''' _undo_lock is filled in by the host at begin time. It is the value to pass to NeedsEndUndo.
    ''' </summary>
    Event NeedsBeginUndo(description As String, updateCalcs As Boolean, ByRef _undo_lock As Integer)
    Event NeedsBeginUndoSpanningEvents(description As String, updateCalcs As Boolean, ByRef _undo_lock As Integer)
    Event NeedsEndUndo(_undo_lock As Integer)
    Public Sub _RaiseNeedsUnderUndoInformation(ByRef _under_undo As Boolean)
        RaiseEvent NeedsUnderUndoInformation(_under_undo)
    End Sub
    Public Sub _RaiseNeedsInsertUndoAction(_index As UInteger, _node As TreeNode, _parent_key As String)
        RaiseEvent NeedsInsertUndoAction(_index, _node, _parent_key)
    End Sub
    Public Sub _RaiseNeedsRemoveUndoAction(_index As UInteger, _node As TreeNode, _parent_key As String)
        RaiseEvent NeedsRemoveUndoAction(_index, _node, _parent_key)
    End Sub
    Public Sub _RaiseNeedsUndoObject(_object As IUndoRedo)
        RaiseEvent NeedsUndoObject(_object)
    End Sub
    Public Sub _RaiseNeedsUndoSessionID(ByRef _session_id As ULong)
        RaiseEvent NeedsUndoSessionID(_session_id)
    End Sub
    Public Sub _RaiseNeedsUndoInformation(ByRef _under_undo As Boolean, ByRef _session_id As ULong)
        RaiseEvent NeedsUndoInformation(_under_undo, _session_id)
    End Sub
    Public Sub _RaiseNeedsDoInformation(ByRef _doing_something As Boolean)
        RaiseEvent NeedsDoInformation(_doing_something)
    End Sub
    Public Sub _RaiseNeedsBeginUndo(description As String, updateCalcs As Boolean, ByRef _undo_lock As Integer)
        RaiseEvent NeedsBeginUndo(description, updateCalcs, _undo_lock)
    End Sub
    Public Sub _RaiseNeedsBeginUndoSpanningEvents(description As String, updateCalcs As Boolean, ByRef _undo_lock As Integer)
        RaiseEvent NeedsBeginUndoSpanningEvents(description, updateCalcs, _undo_lock)
    End Sub
    Public Sub _RaiseNeedsEndUndo(_undo_lock As Integer)
        RaiseEvent NeedsEndUndo(_undo_lock)
    End Sub
    Sub RaiseNeedsSpares(_node As db, _old_ways As UInteger, _new_ways As UInteger)
        RaiseEvent NeedsSpares(_node, _old_ways, _new_ways)
    End Sub
    Event NeedsUpdateCalcs()
    Sub RaiseNeedCopy(node As TreeNode, ByRef out As TreeNode)
        RaiseEvent _NeedCopy(node, out)
    End Sub
    Event NeedsReplacementAction(_node As TreeNode)
    Sub RaiseNeedsReplacementAction(_node As TreeNode)
        RaiseEvent NeedsReplacementAction(_node)
    End Sub
    Event NeedsFloatingMenuItemUpdate(_node As TreeNode)
    Sub _raise_needs_floating_menu_item_update(_node As TreeNode)
        RaiseEvent NeedsFloatingMenuItemUpdate(_node)
    End Sub
    ''' <summary>
    ''' Forwarded to the history, which owns the action ids.
    ''' </summary>
    Sub _update_actions_id_for_redo(actions_id As ULong) Implements IUndoRedo._update_actions_id_for_redo
        Me._undo_history._update_actions_id_for_redo(actions_id)
    End Sub
    Sub _update_actions_id_for_undo(actions_id As ULong) Implements IUndoRedo._update_actions_id_for_undo
        Me._undo_history._update_actions_id_for_undo(actions_id)
    End Sub
    ''' <summary>
    ''' Redo and Undo act only on this tree's history. They report the history's own result.
    ''' </summary>
    Public Function Redo() As Boolean Implements IUndoRedo.Redo
        Return Me._undo_history.Redo()
    End Function

    Public Function Undo() As Boolean Implements IUndoRedo.Undo
        Return Me._undo_history.Undo()
    End Function
End Class
End Namespace
