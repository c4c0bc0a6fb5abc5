' Gathers the root container's editing helpers: pushing a board clear of overlapping sibling
' boards, offering coupling, layout and supply choices through selector dialogs, token-guarded
' locks that suspend layout, reorientation and redraw, and the recording of undo snapshots. A lock
' is taken by a Disable call that returns a fresh Guid and is released only by the matching Enable
' call, so a caller whose Disable found the lock already taken cannot release the outer holder's
' lock. The undo helpers open a step through _begin_undo before adding a snapshot; the ordering,
' tie and container helpers add at most one snapshot of their kind per step by checking the
' history's _has_ flags, and skip recording while deserializing. Orphaning a circuit and
' reconnecting one both record a container snapshot before changing supplies.
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports PelmeRa.Layouts
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree
Imports ElectricalOMCommon.Undo
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Geometry
Imports Wintellect.PowerCollections

Partial Public Class RootContainer
    Implements System.Runtime.Serialization.ISerializable
    Implements IUndoRedo
    Implements IUndoHistoryOwner

#Region "Variables"
#End Region

#Region "Tree Management"
#End Region

#Region "I.Common Expert Operations"
    ''' <summary>
    ''' Shifts a board's subtree off any overlapping top-level sibling subtree on the same layer,
    ''' choosing the shortest axis-aligned move that clears every sibling. The own outline spans all
    ''' layers of the subtree, while siblings are measured only on the layer of the first figure
    ''' found under _top.
    ''' </summary>
    Public Sub _keep_arrangement_clear(ByVal _top As System.Windows.Forms.TreeNode)
        Dim this_board = TryCast(_top?.Tag, CircuitOM)
        ' Nodes without a CircuitOM tag, or not yet placed in a tree view, are left where they
        ' are.
        If this_board Is Nothing OrElse _top.TreeView Is Nothing Then Exit Sub
        Dim _own_outline = _subtree_outline_of(_top)
        ' A subtree with no figure that yields a bounding box has no outline and is not moved.
        If _own_outline Is Nothing Then Exit Sub
        ' Collect siblings' outlines on same layer
        Dim _sibling_outlines As New System.Collections.Generic.List(Of Outline)
        ' Only the tree view's root nodes are compared, so nested boards elsewhere in the tree
        ' never count as obstacles.
        For Each _n As System.Windows.Forms.TreeNode In _top.TreeView.Nodes
            If _n Is _top Then Continue For
            Dim _ol = _subtree_outline_of(_n, _own_outline.Layer)
            If _ol IsNot Nothing Then _sibling_outlines.Add(_ol)
        Next

        ' Tests the own box shifted by (dx, dy) against every sibling box. The comparisons are
        ' strict, so boxes that only touch do not overlap: own 0..10 against another at 10..20
        ' gives R1 = 10 > L2 = 10, which is false.
        Dim _overlaps = Function(_dx As Double, _dy As Double) As Boolean
                            Dim _L1 = _own_outline.MinX + _dx
                            Dim _R1 = _own_outline.MaxX + _dx
                            Dim _B1 = _own_outline.MinY + _dy
                            Dim _T1 = _own_outline.MaxY + _dy
                            For Each _other In _sibling_outlines
                                Dim _L2 = _other.MinX
                                Dim _R2 = _other.MaxX
                                Dim _B2 = _other.MinY
                                Dim _T2 = _other.MaxY
                                ' Rectangle overlap test
                                If _R1 > _L2 AndAlso _L1 < _R2 AndAlso _T1 > _B2 AndAlso _B1 < _T2 Then
                                    Return True
                                End If
                            Next
                            Return False
                        End Function

        ' A board that already overlaps nothing is left untouched and no undo step is opened.
        If Not _overlaps(0, 0) Then Exit Sub

        ' Try four directions with generous move distance (at least clear width).
        Dim _clearance As Double = 6.0
        Dim _candidates As New System.Collections.Generic.List(Of gPoint)
        For Each _other In _sibling_outlines
            ' Each sibling yields four moves that put the own box clearance units past one of its
            ' edges. With own X 0..10, a sibling at 5..15 and clearance 6, the right move is 15 +
            ' 6 - 0 = 21 and the left move is 5 - 6 - 10 = -11.
            _candidates.Add(New gPoint(_other.MaxX + _clearance - _own_outline.MinX, 0, 0))
            _candidates.Add(New gPoint(_other.MinX - _clearance - _own_outline.MaxX, 0, 0))
            _candidates.Add(New gPoint(0, _other.MaxY + _clearance - _own_outline.MinY, 0))
            _candidates.Add(New gPoint(0, _other.MinY - _clearance - _own_outline.MaxY, 0))
        Next

        ' A move that clears one sibling may still hit another, so every candidate is retested
        ' against all siblings.
        Dim _valid = _candidates.Where(Function(_c) Not _overlaps(_c.x, _c.y))
        ' Ranks moves by Manhattan length and keeps the first of equal ones; with no valid move,
        ' FirstOrDefault gives Nothing and the board stays put.
        Dim _best = _valid.OrderBy(Function(_mv) Math.Abs(_mv.x) + Math.Abs(_mv.y)).FirstOrDefault()
        ' The undo step is opened before the move so the move and the tie-line redraw belong to
        ' it.
        If _best IsNot Nothing Then
            ' Undo
            Dim _undo_on = Me._begin_undo

            ' Do
            _move_board(this_board, _best)
            _redraw_all_tie_lines()
        End If
    End Sub

    ''' <summary>
    ''' Unites the bounding boxes of every CircuitOM figure in the node's subtree, optionally only
    ''' those on the given layer. The result takes the layer of the first contributing figure and is
    ''' Nothing when none contributes.
    ''' </summary>
    Private Shared Function _subtree_outline_of(ByVal _node As System.Windows.Forms.TreeNode,
                                                Optional ByVal _layer As Object = Nothing) As Outline
        Dim _outline As Outline = Nothing

        ' Declared as Nothing first so the lambda can refer to itself for the recursion below.
        Dim _update_outline As System.Action(Of System.Windows.Forms.TreeNode) = Nothing
        _update_outline =
            Sub(_n As System.Windows.Forms.TreeNode)
                Dim _co = TryCast(_n?.Tag, CircuitOM)
                If _co IsNot Nothing AndAlso _co.Internal IsNot Nothing Then
                    Dim _fig = CType(_co.Internal, vdFigure)
                    If _fig IsNot Nothing AndAlso _fig.Layer IsNot Nothing Then
                        ' The layer filter compares by reference, so an equal but distinct layer
                        ' object does not match.
                        If _layer Is Nothing OrElse _fig.Layer Is CType(_layer, vdLayer) Then
                            Dim _bbox As Box = Nothing
                            ' A figure whose bounding box throws is skipped rather than ending the
                            ' walk.
                            Try
                                _bbox = _fig.BoundingBox
                            Catch
                            End Try
                            If _bbox IsNot Nothing Then
                                If _outline Is Nothing Then
                                    _outline = New Outline() With {
                                        .Layer = _fig.Layer,
                                        .MinX = _bbox.Min.x,
                                        .MinY = _bbox.Min.y,
                                        .MaxX = _bbox.Max.x,
                                        .MaxY = _bbox.Max.y
                                    }
                                Else
                                    ' Each edge only grows: an outline of 0..10 meeting a box of
                                    ' -2..8 becomes -2..10.
                                    If _bbox.Min.x < _outline.MinX Then _outline.MinX = _bbox.Min.x
                                    If _bbox.Min.y < _outline.MinY Then _outline.MinY = _bbox.Min.y
                                    If _bbox.Max.x > _outline.MaxX Then _outline.MaxX = _bbox.Max.x
                                    If _bbox.Max.y > _outline.MaxY Then _outline.MaxY = _bbox.Max.y
                                End If
                            End If
                        End If
                    End If
                End If

                If TypeOf _n Is System.Windows.Forms.TreeNode Then
                    ' Depth-first walk over every child, so the outline covers the whole subtree.
                    For Each _c As System.Windows.Forms.TreeNode In _n.Nodes
                        _update_outline(_c)
                    Next
                End If
            End Sub
        _update_outline(_node)
        Return _outline
    End Function

    ''' <summary>
    ''' Counts nodes from the board's node up to the root, inclusive: a root node gives 1, and a
    ''' board with no tree node gives 0.
    ''' </summary>
    Private Shared Function _tree_depth(ByVal _board As SwitchBoardOM) As Integer
        Dim _level As Integer = 0
        Dim _current As System.Windows.Forms.TreeNode = _board.TreeNode
        Do While _current IsNot Nothing
            _level += 1
            _current = _current.Parent
        Loop
        Return _level
    End Function

    ''' <summary>
    ''' Scans board.Switchboards and board.Supplies as parallel arrays by index, so Supplies must be
    ''' at least as long as Switchboards. An entry qualifies when its supply shares supply's
    ''' ActiveSwitchboard. The first qualifying entry whose SuppliesIndexes at that index equals way
    ''' is returned; failing that, the first qualifying entry; failing that, Nothing.
    ''' </summary>
    Private Shared Function _slot_fed_from(ByVal board As SwitchBoardOM,
                                            ByVal supply As SwitchBoardOM,
                                            ByVal way As Integer) As SwitchBoardOM

        Dim _result_A As SwitchBoardOM
        Dim _default As SwitchBoardOM = Nothing
        For _n As Integer = 0 To board.Switchboards.Length - 1
            Dim _other As SwitchBoardOM = TryCast(board.Switchboards(_n), SwitchBoardOM)
            Dim _supply As SwitchBoardOM = TryCast(board.Supplies(_n), SwitchBoardOM)
            ' Is it a provider?
            If _other IsNot Nothing AndAlso _supply IsNot Nothing AndAlso _supply.ActiveSwitchboard Is supply.ActiveSwitchboard Then
                If _other.SuppliesIndexes(_n) = way Then
                    Return _other
                Else
                    If _default Is Nothing Then
                        _default = _other
                    End If
                End If
            End If
        Next _n
        _result_A = _default

        Return _result_A

    End Function
    ''' <summary>
    ''' Offers the switchboards available for coupling before this one; a pick is applied through
    ''' ApplyCoupling, and an empty list shows a warning instead of the selector.
    ''' </summary>
    Public Sub _bring_up_available_switchboards_before(ByVal _switchboard As SwitchBoardOM)
        Dim _apply_choice = Function(_other As SwitchBoardOM)
                           Return ApplyCoupling(_switchboard, _other)
                       End Function
        Dim _options = _available_switchboards(_switchboard, False)
        If _options.Length > 0 Then
            Dim _selection As New SupplySelector(_apply_choice,
        _options, "Switchboard Selection", False)
        Else
            System.Windows.Forms.MessageBox.Show("There is no switchboard available for coupling before.",
                                                     "Coupling", System.Windows.Forms.MessageBoxButtons.OK,
                                                     System.Windows.Forms.MessageBoxIcon.Warning,
                                                     System.Windows.Forms.MessageBoxDefaultButton.Button1,
                                                     CType(&H40000, System.Windows.Forms.MessageBoxOptions))
        End If

    End Sub
    ''' <summary>
    ''' Mirrors the coupling-before flow, but passes True to _available_switchboards and applies the
    ''' pick through ApplyCouplingAfter.
    ''' </summary>
    Public Sub _bring_up_available_switchboards_after(ByVal _switchboard As SwitchBoardOM)
        Dim _apply_choice = Function(_other As SwitchBoardOM)
                           Return ApplyCouplingAfter(_switchboard, _other)
                       End Function
        Dim _options = _available_switchboards(_switchboard, True)
        If _options.Length > 0 Then
            Dim _selection As New SupplySelector(_apply_choice,
        _options, "Switchboard Selection", False)
        Else
            System.Windows.Forms.MessageBox.Show("There is no switchboard available for coupling after.",
                                                     "Coupling", System.Windows.Forms.MessageBoxButtons.OK,
                                                     System.Windows.Forms.MessageBoxIcon.Warning,
                                                     System.Windows.Forms.MessageBoxDefaultButton.Button1,
                                                     CType(&H40000, System.Windows.Forms.MessageBoxOptions))

        End If
    End Sub
    ''' <summary>
    ''' Offers layout managers for the switchboard; a pick is applied through ApplyLayoutManager,
    ''' and an empty list only shows a message.
    ''' </summary>
    Public Sub _bring_up_available_layout_managers(_switchboard As SwitchBoardOM)
        Dim _apply_choice = Function(_manager As LayoutManager)
                           Return ApplyLayoutManager(_switchboard, _manager)
                       End Function
        Dim _options = _available_layout_managers(_switchboard)
        If _options.Count > 0 Then
            Dim _selection As New SupplySelector(_apply_choice,
        _options, "Management Selection", False)
        Else
            MsgBox("There is nothing to do.")
        End If
    End Sub
    ''' <summary>
    ''' Returns the chosen DIN rail level through _level and reports True when one was chosen. With
    ''' the check flag set, no dialog is shown: more than one option returns False, otherwise the
    ''' first option is taken directly.
    ''' </summary>
    Public Function _bring_up_din_rail_levels(ByVal g As Object,
                                       ByRef _level As UInteger,
                                       Optional _check_that_only_one_option_exists As Boolean = False) As Boolean
        ' The form holding the levels is disposed when the Using block ends, on every return path.
        Using _levels = New DinRailLevels(g)
        ' Index 0 is selected before anything else, so the combo box must hold at least one level.
        _levels.ComboBox1.SelectedIndex = 0
        If _check_that_only_one_option_exists Then
            If _levels.ComboBox1.Items.Count > 1 Then
                Return False
            Else
                _level = CUInt(_levels.ComboBox1.Items(0))
                Return True
            End If
        End If
        ' On cancel _level keeps whatever value the caller passed in.
        If _levels.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            _level = CUInt(_levels.ComboBox1.SelectedItem)
            Return True
        Else
            Return False
        End If
        End Using
    End Function
#End Region

#Region "II.No Layout, No Reorientation, No Orderings..."

    Public ReadOnly Property NoLayout As Boolean
        Get
            Return _no_layout
        End Get
    End Property
    Public ReadOnly Property NoReorientation As Boolean
        Get
            Return _no_reorientation
        End Get
    End Property
    Public ReadOnly Property NoLayoutAfter() As Boolean
        Get
            Return _no_layout_after
        End Get
    End Property
    ''' <summary>
    ''' Only the first caller gets a real token; while the lock is held, further calls return
    ''' Guid.Empty and leave the lock with its holder.
    ''' </summary>
    Public Function DisableLayoutAfter() As Guid
        If _lock_no_layout_after Is Nothing Then
            Dim _new_guid As Guid = Guid.NewGuid()
            _lock_no_layout_after = _new_guid
            _no_layout_after = True
            Return _new_guid
        Else
            Return Guid.Empty
        End If
    End Function
    ''' <summary>
    ''' Only the token that took the lock releases it; any other token leaves the lock and the flag
    ''' unchanged.
    ''' </summary>
    Public Sub EnableLayoutAfter(ByVal _guid As Guid)
        If _lock_no_layout_after IsNot Nothing AndAlso _lock_no_layout_after.Equals(_guid) Then
            _lock_no_layout_after = Nothing
            _no_layout_after = False
        End If
    End Sub
    ''' <summary>
    ''' Same token scheme as DisableLayoutAfter, guarding the NoLayout flag.
    ''' </summary>
    Public Function DisableLayout() As Guid
        If _lock_no_layout Is Nothing Then
            Dim _new_guid As Guid = Guid.NewGuid()
            _lock_no_layout = _new_guid
            _no_layout = True
            Return _new_guid
        Else
            Return Guid.Empty
        End If
    End Function
    Public Sub EnableLayout(ByVal _guid As Guid)
        If _lock_no_layout IsNot Nothing AndAlso _lock_no_layout.Equals(_guid) Then
            _lock_no_layout = Nothing
            _no_layout = False
        End If
    End Sub
    ''' <summary>
    ''' Same token scheme as DisableLayoutAfter, guarding the NoReorientation flag.
    ''' </summary>
    Public Function DisableReorientation() As Guid
        If _lock_no_reorientation Is Nothing Then
            Dim _new_guid As Guid = Guid.NewGuid()
            _lock_no_reorientation = _new_guid
            _no_reorientation = True
            Return _new_guid
        Else
            Return Guid.Empty
        End If
    End Function
    Public Sub EnableReorientation(ByVal _guid As Guid)
        If _lock_no_reorientation IsNot Nothing AndAlso _lock_no_reorientation.Equals(_guid) Then
            _lock_no_reorientation = Nothing
            _no_reorientation = False
        End If
    End Sub
    ''' <summary>
    ''' Unlike the layout locks, this always hands back a fresh Guid, even when redraw is already
    ''' locked; such a Guid does not own the lock, so enabling with it later leaves the outer lock
    ''' in place.
    ''' </summary>
    Public Function DisableRedraw() As Guid
        ' The hovered figure is forgotten on every redraw lock attempt.
        _MouseOverFigure = Nothing
        Dim _guid As Guid = Guid.NewGuid
        DisableRedraw(_guid)
        Return _guid
    End Function
    Public Sub DisableRedraw(ByVal doc As vdDocument, ByVal guid As Guid)
        _MouseOverFigure = Nothing
        _disable_redraw_internal(doc, guid)
    End Sub
    Public Sub DisableRedraw(ByVal guid As Guid)
        _MouseOverFigure = Nothing
        _disable_redraw_internal(_doc, guid)
    End Sub

    ''' <summary>
    ''' The first Guid wins; later calls neither replace the stored Guid nor touch the document
    ''' until the holder releases it.
    ''' </summary>
    Protected Sub _disable_redraw_internal(ByVal doc As vdDocument, ByVal guid As Guid)
        _MouseOverFigure = Nothing
        If _lock_redraw Is Nothing Then
            _lock_redraw = guid
            doc.DisableRedraw = True
        End If

    End Sub
    Public Sub EnableRedraw(ByVal doc As vdDocument, ByVal guid As Guid, Optional ByVal doitnow As Boolean = True)
        _enable_redraw_with_redraw_internal(doc, guid, doitnow)
    End Sub
    Public Sub EnableRedraw(ByVal guid As Guid, Optional ByVal doitnow As Boolean = True)
        _enable_redraw_with_redraw_internal(_doc, guid, doitnow)
    End Sub
    ''' <summary>
    ''' A matching Guid re-enables the document, redraws it with doitnow passed through, and clears
    ''' the lock. A mismatched Guid does nothing. With no lock held at all, the document is redrawn
    ''' immediately regardless of doitnow.
    ''' </summary>
    Protected Sub _enable_redraw_with_redraw_internal(ByVal doc As vdDocument, ByVal guid As Guid, Optional ByVal doitnow As Boolean = True)
        If _lock_redraw IsNot Nothing Then
            Dim _lock As Guid = CType(_lock_redraw, Guid)
            If _lock.CompareTo(guid) = 0 Then
                doc.DisableRedraw = False
                doc.Redraw(doitnow)
                _lock_redraw = Nothing
            End If
        Else
            doc.Redraw(True)
        End If


    End Sub
    Public Sub _EnableRedraw(ByVal doc As vdDocument, ByVal guid As Guid)
        _enable_redraw_internal(doc, guid)
    End Sub
    Public Sub _EnableRedraw(ByVal guid As Guid)
        _enable_redraw_internal(_doc, guid)
    End Sub
    ''' <summary>
    ''' Re-enables redraw without redrawing. It returns True whenever a lock was held, even if the
    ''' Guid did not match and the lock stayed, and False only when no lock was held. The _doc
    ''' parameter shadows the field of the same name.
    ''' </summary>
    Protected Function _enable_redraw_internal(ByVal _doc As vdDocument, ByVal _other_lock As Guid) As Boolean
        If _lock_redraw IsNot Nothing Then
            Dim _lock As Guid = CType(_lock_redraw, Guid)
            If _lock.CompareTo(_other_lock) = 0 Then
                _doc.DisableRedraw = False
                _lock_redraw = Nothing
            End If
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Forcibly clears every lock and flag regardless of tokens, and resets the noting state. After
    ''' this, Enable calls with old layout tokens do nothing, and EnableRedraw with an old token
    ''' just redraws. The document is redrawn only if a redraw lock was actually held.
    ''' </summary>
    Public Sub _release_locks_left_held()
        _lock_no_layout = Nothing
        _no_layout = False

        _lock_no_layout_after = Nothing
        _no_layout_after = False

        _lock_no_reorientation = Nothing
        _no_reorientation = False

        _noting_drawn = False
        _drawn_while_noting = New HashSet(Of CircuitOM)
        If _lock_redraw IsNot Nothing Then
            _lock_redraw = Nothing
            If _doc IsNot Nothing Then
                _doc.DisableRedraw = False
                _doc.Redraw(True)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Collects the names of locks still held; the Conditional attribute removes calls to it from
    ''' builds without DEBUG defined.
    ''' </summary>
    <System.Diagnostics.Conditional("DEBUG")>
    Private Sub _trace_locks_left_held()
        Dim texts As System.Collections.Generic.List(Of String) = New System.Collections.Generic.List(Of String)
        If _lock_no_layout IsNot Nothing Then
            texts.Add("layout")
        End If
        If _lock_no_layout_after IsNot Nothing Then
            texts.Add("layout post-op")
        End If
        If _lock_no_reorientation IsNot Nothing Then
            texts.Add("reorientation")
        End If
        If _lock_redraw IsNot Nothing Then
            texts.Add("redraw")
        End If
    End Sub
#End Region

#Region "III. Ordering Pages"

    ''' <summary>
    ''' Records a container snapshot, then rebuilds the layer-to-item dictionary from the layers box
    ''' in its current item order.
    ''' </summary>
    Public Sub ReorderPages()
        Me._copy_for_undo()
        Dim _new_layers = New ExtendedDictionary(Of vdLayer, LayersItem)
        For Each _page As LayersItem In Me._layers_box.Items
            _new_layers.Add(CType(_page.Tag, vdLayer), _page)
        Next
        Me._layers_items_dictionary = _new_layers
    End Sub

    ''' <summary>
    ''' Opens or joins an undo step through the tree view; with no tree view it returns False, so
    ''' callers skip recording altogether.
    ''' </summary>
    Protected Function _begin_undo() As Boolean
        If Me.TreeView IsNot Nothing Then
            Return ElectricalOMCommon.Tree.TreeView._begin_undo(
                Me.TreeView,
                CType(Me._undo_history, BasicUndoHistory),
               CType(Me, IUndoRedo))
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Signals the tree view that this container needs an undo object before storing the item;
    ''' TreeView must be set, which callers ensure by checking _begin_undo first.
    ''' </summary>
    Public Sub _add_undo_item(ByVal _item As ElectricalOMCommon.Undo.IUndoRedo)
        Me.TreeView._RaiseNeedsUndoObject(CType(Me, IUndoRedo))
        Me._undo_history.AddUndoItem(_item)
    End Sub
    ''' <summary>
    ''' Swaps in a whole ordering dictionary; the argument must be Nothing or an
    ''' ExtendedDictionary(Of vdLayer, OrderedSet(Of ComparableBaseOM)), or the cast throws.
    ''' </summary>
    Public Sub _replace_orderings(ByVal groups_coord As Object)
        Me._groups_coord = CType(groups_coord, ExtendedDictionary(Of vdLayer, OrderedSet(Of ComparableBaseOM)))
    End Sub
    ''' <summary>
    ''' Stores a clone of the set rather than the caller's instance, so later edits on either side
    ''' do not reach the other; a Nothing set keeps the layer key but maps it to Nothing.
    ''' </summary>
    Protected Sub _recreate_set(ByVal _layer As vdLayer,
                               ByVal _dictionary As ExtendedDictionary(Of vdLayer, OrderedSet(Of ComparableBaseOM)),
                               ByVal _set As OrderedSet(Of ComparableBaseOM),
                               Optional ByVal _comparer As System.Collections.Generic.IComparer(Of ComparableBaseOM) = Nothing)
        If _set IsNot Nothing Then
            Dim _count As Integer = _set.Count
            _dictionary(_layer) = _set.Clone
            Dim _new_count As Integer = _dictionary(_layer).Count
        Else
            _dictionary(_layer) = Nothing
        End If
    End Sub
    Public Sub _replace_orderings(ByVal _layer As vdLayer, ByVal groups_coord_set As OrderedSet(Of ComparableBaseOM))
        Me._recreate_set(_layer, Me._groups_coord, groups_coord_set)
    End Sub


    ''' <summary>
    ''' Records a layer's ordering only if that layer already has one, and at most once per layer
    ''' per undo step.
    ''' </summary>
    Public Sub _copy_orderings_for_undo(ByVal _layer As vdLayer)
        If Not Me._groups_coord.ContainsKey(_layer) Then Exit Sub

        If RootContainer._deserializing Then Return
        If Me._begin_undo AndAlso Not Me._undo_history._has_layer_orderings(_layer) Then
            Me._add_undo_item(New LayerOrderingAction(Me, _layer, Me._groups_coord(_layer)))
        End If
    End Sub
    ''' <summary>
    ''' Records the view centering on every call, with no check for an existing snapshot or for
    ''' deserialization.
    ''' </summary>
    Public Sub _copy_view_information_for_undo()
        If Me._begin_undo Then Me._add_undo_item(New ViewCenteringAction(Me))
    End Sub
    ''' <summary>
    ''' Records all layer orderings at once, at most once per undo step.
    ''' </summary>
    Public Sub _copy_orderings_for_undo()

        If RootContainer._deserializing Then Return
        If Me._begin_undo AndAlso Not Me._undo_history._has_orderings Then
            Me._add_undo_item(New OrderingAction(Me, Me._groups_coord))
        End If
    End Sub

#End Region

#Region "IV.Ties and Couplings"
    ''' <summary>
    ''' Records the tie state at most once per undo step.
    ''' </summary>
    Public Sub _check_undo_ties()

        If RootContainer._deserializing Then Return

        If Me._begin_undo AndAlso Not Me._undo_history._has_ties Then
            Me._add_undo_item(New TiesAction(Me))
        End If

    End Sub
    ''' <summary>
    ''' Returns the first valid tie that has the board as an end; invalid ties are skipped, and
    ''' Nothing comes back for a Nothing board or when no tie matches.
    ''' </summary>
    Public Function TieOfSlot(ByVal slot_switchboard As SwitchBoardOM) As TieConnection
        If slot_switchboard Is Nothing Then Return Nothing
        ' We are not interested in air switchboards not in a tie
        For Each _tie In Me._ties
            If _tie.IsEnd(slot_switchboard) AndAlso _tie.IsValid Then
                Return _tie
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' True when a single tie links both boards; two boards tied only through a third board count
    ''' as not tied.
    ''' </summary>
    Public Function AreTied(ByVal a As SwitchBoardOM, ByVal b As SwitchBoardOM) As Boolean
        For Each _tie In Me._ties
            If _tie.Ties(a) AndAlso _tie.Ties(b) Then
                Return True
            End If
        Next
        Return False
    End Function
#End Region

#Region "Package Item"

    ''' <summary>
    ''' Records the whole container at most once per undo step, so repeated edits within the step
    ''' keep the earliest state.
    ''' </summary>
    Public Sub _copy_for_undo()
        If RootContainer._deserializing Then Exit Sub
        If Me._begin_undo AndAlso Not Me._undo_history._has_replacements Then
            Me._add_undo_item(New RootContainerAction(Me))
        End If
    End Sub
    Public Shared Function _has_replacement_undo() As Boolean
        Return False
    End Function
    Public Shared Function _has_replacement_redo() As Boolean
        Return False
    End Function
#End Region

#Region "Undo/Redo"

    ''' <summary>
    ''' Undo and redo are delegated entirely to the container's undo history.
    ''' </summary>
    Public Function Undo() As Boolean Implements IUndoRedo.Undo
        Return Me._undo_history.Undo()
    End Function
    Public Function Redo() As Boolean Implements IUndoRedo.Redo
        Return Me._undo_history.Redo()
    End Function
#End Region
    ''' <summary>
    ''' Requires the history to be a BasicUndoHistory, or the cast throws.
    ''' </summary>
    Public Sub _update_actions_id_for_redo(ByVal actions_id As UInt64) _
    Implements ElectricalOMCommon.Undo.IUndoRedo._update_actions_id_for_redo
        CType(Me._undo_history, BasicUndoHistory)._update_actions_id_for_redo(actions_id)
    End Sub

    Public Sub _update_actions_id_for_undo(ByVal actions_id As UInt64) _
    Implements ElectricalOMCommon.Undo.IUndoRedo._update_actions_id_for_undo
        CType(Me._undo_history, BasicUndoHistory)._update_actions_id_for_undo(actions_id)
    End Sub

    ''' <summary>
    ''' Hides the supply's figure and, for a power source, flags it as orphaned; Internal must be a
    ''' BaseShape.
    ''' </summary>
    Public Sub _make_supply_for_orphaned_circuit_invisible(ByVal _new_supply As CircuitOM)
        CType(_new_supply.Internal, BaseShape)._make_invisible()
        If (TypeOf (_new_supply.Internal) Is PowerSource) Then DirectCast(_new_supply.Internal, PowerSource)._orphand_source = True
    End Sub
    ''' <summary>
    ''' Reverses _make_supply_for_orphaned_circuit_invisible: shows the figure again and clears the
    ''' orphan flag on a power source.
    ''' </summary>
    Public Sub _make_supply_for_orphaned_circuit_visible(ByVal _supply As CircuitOM)
        CType(_supply.Internal, BaseShape)._make_visible()
        If (TypeOf (_supply.Internal) Is PowerSource) Then DirectCast(_supply.Internal, PowerSource)._orphand_source = False
    End Sub
    ''' <summary>
    ''' Hides the new supply, relabels its tree node, which must be a supply node, and detaches the
    ''' group from downstream switchboards before marking it orphaned.
    ''' </summary>
    Protected Sub _orphaned_post_op(ByVal _group As GroupOM, ByVal _new_supply As GroupOM)
        Dim _switchboard As SwitchBoardOM = TryCast(_group, SwitchBoardOM)
        Dim _g1 As GroupOM = _group
        _make_supply_for_orphaned_circuit_invisible(CType(_new_supply, CircuitOM))
        DirectCast(CType(_new_supply, CircuitOM).TreeNode, supply).Description = "Disconnected supply"
        DirectCast(CType(_new_supply, CircuitOM).TreeNode, supply).VELROTEC_supply_method_index =
            3
        _group._remove_as_supply_to_downstream_switchboards()
        ' For a switchboard the orphan flags go on its active switchboard rather than on the board
        ' passed in.
        If _switchboard IsNot Nothing AndAlso _switchboard.ActiveSwitchboard IsNot Nothing Then
            _g1 = _switchboard.ActiveSwitchboard
        End If

        _g1.Orphaned = True
        _g1.Untethered = False
    End Sub
    ''' <summary>
    ''' Small three-phase boards are switched to manual mode before orphaning and get their
    ''' conductors redrawn afterwards. The board's own ActiveSupply, read after preparation, serves
    ''' as the disconnected supply. No undo snapshot is recorded here.
    ''' </summary>
    Public Function _orphan_switchboard(ByVal _switchboard As SwitchBoardOM) As CircuitOM
        If _switchboard.Small3ph Then
            CType(_switchboard, LayoutOM)._make_downstream_db_manual_mode(FeederSide.One)
        End If

        ' The flag is raised only while the board is prepared and its supply processed.
        Me.UnderOrphanSwitchboardAction = True
        _switchboard._prepare_to_be_orphaned()
        Dim _new_supply As GroupOM = _switchboard.ActiveSupply

        _orphaned_post_op(_switchboard, _new_supply)

        Me.UnderOrphanSwitchboardAction = False

        If _switchboard.Small3ph Then
            _switchboard._draw_conductors_manual_mode()
        End If

        Return CType(_new_supply, CircuitOM)
    End Function
    ''' <summary>
    ''' Records a container snapshot, then builds a single source for the given supply node facing
    ''' the group's layout orientation, bottom unless the layout says top, right or left. The source
    ''' is placed on the group's layer and added before the orphan post-processing. The group must
    ''' be a LayoutOM, and the node a supply node.
    ''' </summary>
    Public Function _orphan_circuit(ByVal _new_supply_node As ElectricalOMCommon.Tree.TreeNode, ByVal _group As GroupOM) As CircuitOM
        Me._copy_for_undo()
        Dim _orientation As Algo.Relative = Algo._bottom
        If CType(_group, LayoutOM).LayoutOrientation Is GetType(Algo.Top) Then
            _orientation = Algo._top
        ElseIf CType(_group, LayoutOM).LayoutOrientation Is GetType(Algo.Right) Then
            _orientation = Algo._right
        ElseIf CType(_group, LayoutOM).LayoutOrientation Is GetType(Algo.Left) Then
            _orientation = Algo._left
        End If
        Dim _new_supply As SingleSource = _create_single_source_for_node(CType(_new_supply_node, supply), _orientation)
        _new_supply.Layer(False) = CType(_group, BaseOM).Layer(False)
        Add(_new_supply)
        _orphaned_post_op(_group, _new_supply)
        Return _new_supply
    End Function

    ''' <summary>
    ''' Each RemoveAt shifts the next child into _node_index, so one removal per phase clears
    ''' consecutive children: three phases at index 2 remove the children originally at 2, 3 and 4,
    ''' stopping early if fewer remain. Switchboard and single-source supplies are left untouched.
    ''' </summary>
    Protected Sub _fix_spares_for_reconnection(ByVal _supply As CircuitOM,
                                               ByVal _group As GroupOM,
                                               ByVal _node_index As Integer)
        If Not TypeOf _supply Is SwitchBoardOM AndAlso
            Not TypeOf _supply Is SingleSourceOM Then
            Dim _children As ExtendedTreeNodeCollection = _supply.TreeNode.Nodes
            Dim _phases_number As Integer
            Dim _neutral As Boolean
            _group._number_and_phase(_phases_number, _neutral)
            For _j As Integer = 0 To _phases_number - 1
                If _children.Nodes.Count > _node_index Then
                    _children.RemoveAt(_node_index)
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Records a container snapshot, filters the candidate supplies, then opens a non-modal
    ''' selection dialog; the reconnection itself runs later, from the dialog's callback.
    ''' </summary>
    Public Sub _reconnect_distribution_circuit(ByVal _group As GroupOM)
        Me._copy_for_undo()

        ' Each choice made in the dialog creates a fresh ReconnectCapture bound to this group and
        ' container.
        Dim _apply_choice = Function(_selection As SupplySelectionX.SupplySelection)
                            Dim _capture As New ReconnectCapture(Nothing) With {.Circuit2 = _group, .Root = Me}
                            _capture.ReconnectOrphan(_selection)
                        End Function


        Dim _options1 = _available_supplies(_group)

        ' For each reconnectable, supply, first test to be offline
        ' In the new data model, also need to work on eliminating any
        ' reconnectable bus of a switchboard.


        Dim _unselectables As New System.Collections.Generic.List(Of CircuitOM)
        ' Deleted or invisible supplies, and the supply the group currently hangs under, are
        ' marked unselectable. Or evaluates both sides, so every candidate needs a non-Nothing
        ' Internal.
        For Each _figure As CircuitOM In _options1

            If _figure.Deleted Or _figure.Internal.visibility = MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum.Invisible Then
                _unselectables.Add(_figure)
            ElseIf _figure.TreeNode IsNot Nothing AndAlso TypeOf _figure.TreeNode Is ElectricalOMCommon.supply AndAlso
               CType(_group, CircuitOM).TreeNode IsNot Nothing AndAlso
           CType(_group, CircuitOM).TreeNode.Parent Is _figure.TreeNode Then
                _unselectables.Add(_figure)
            End If
        Next

        Dim _options2 = _available_supplies_with_available_positions(
        _options1, _group,
                                                                     True, _unselectables)


        ' The dialog is kept in a field, replacing any previous one.
        Me._supply_selection_dialog = New SupplySelectionX(_apply_choice, _options2, _group, Me)
        Dim _downstream As SwitchBoardOM = TryCast(_group, SwitchBoardOM)
        ' A picked group that is no switchboard offers no tie ways.
        Me._supply_selection_dialog.TieWays =
            Function(_input_tie_way_box As GroupOM) _tie_ways_to_connect(_downstream, TryCast(_input_tie_way_box, SwitchBoardOM))
        Me._supply_selection_dialog.SplitContainer2.SplitterDistance = 400
        Me._supply_selection_dialog.TopMost = True ' bring to foreground
        Me._supply_selection_dialog.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow

        ' Show returns at once, so this method ends before any choice is made; the snapshot taken
        ' on entry is the state an undo restores.
        Me._supply_selection_dialog.Show(Me._schematics_control)
    End Sub
End Class
