' Creates supply nodes with their single-source circuits, makes a chosen supply active on its
' switchboard group, and clears the drawn figures of circuits that no supply holds any more.
' Activation first asks about feeding ties and then runs inside _begin_switching/_end_switching.
' Inside that bracket it closes the switchboard on the supply's index, resolves the ties against
' the new active switchboard and regrows the coupled switchboards. Both public creation paths end
' in _finish_up_creation_of_supply, which places the circuit at the cursor and adds its node to
' the tree. Drawn circuits are recorded in shared collections that the removal passes consume and
' reset, so _start_noting_drawn must run before any drawing that is to be tracked.
Imports System.Configuration.Configuration
Imports System.Linq.Expressions
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports ElectricalOMCommon
Imports MiviTro.Geometry
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries

Partial Public Class RootContainer : Implements System.Runtime.Serialization.ISerializable, Undo.IUndoRedo, Undo.IUndoHistoryOwner


    ''' <summary>
    ''' Outside parallel or orphaning mode, and only when ties exist, the tie choices are gathered
    ''' before anything changes. A Nothing answer sets ActivationCancelled and returns before any
    ''' undo copy is taken. for_parallel also keeps the tree's existing nodes.
    ''' </summary>
    Public Sub _activate_supply(_supply As CircuitOM, Optional for_parallel As Boolean = False, Optional for_make_orphaned As Boolean = False)

        ' Reset on every call so callers read the outcome of this call only.
        ActivationCancelled = False
        Dim saved_states As Dictionary(Of TieConnection, Boolean) = Nothing

        If Not for_parallel AndAlso Not for_make_orphaned AndAlso _ties.Count > 0 Then
            Dim swbd As SwitchBoardOM = Nothing
            ' Taking element 0 throws when the group has no switchboards; the catch leaves swbd
            ' Nothing, and the tie question is skipped.
            Try
                swbd = CType(DirectCast(_supply, GroupOM).ListAllSwitchboards(0), SwitchBoardOM)
            Catch ex As Exception
                'no switchboards!
            End Try
            If swbd IsNot Nothing Then
                ' The question is needed only when activation moves away from another active
                ' switchboard.
                If swbd.ActiveSwitchboard IsNot swbd Then
                    Dim supply_index = swbd.Supplies.IndexOf(_supply)
                    Dim feeding_ties = _ties_feeding(swbd.ActiveSwitchboard)
                    If supply_index >= 0 AndAlso feeding_ties.Count > 0 Then
                        saved_states = _ask_ties_before_switching(feeding_ties, swbd, supply_index)
                        If saved_states Is Nothing Then
                            ActivationCancelled = True
                            Return
                        End If
                    End If
                End If
            End If
        End If

        ' The Finally at the end closes this bracket even when activation throws.
        Dim b_need_to_switch As Boolean = Not for_parallel AndAlso Not for_make_orphaned AndAlso _has_ties(_supply)
        If (b_need_to_switch) Then
            _begin_switching()
        End If

        Try
            _copy_for_undo()
            Dim _group = DirectCast(_supply, GroupOM)
            Dim _node As supply = _supply.TreeNode

            'get rid of switchboards down to any closed switchboards
            Dim swbd_downToClose As SwitchBoardOM = Nothing
            If _node.MainDb IsNot Nothing Then
                For Each _db In _node.MainDb.Nodes
                    If TypeOf _db Is DistributionBoard Then
                        _find_swb_downToClose(swbd_downToClose, _db)
                    End If
                Next
                If swbd_downToClose IsNot Nothing Then
                    swbd_downToClose.TreeNode.RemoveWithCircuit()
                End If
            End If

            Dim switchboard As SwitchBoardOM = _group.ListAllSwitchboards(0)
            If switchboard IsNot Nothing Then
                Dim swb_of_concern = switchboard.ActiveSwitchboard
                If swb_of_concern IsNot switchboard Then
                    Dim index As Int32 = switchboard.Supplies.IndexOf(_supply)
                    If index >= 0 Then


                        ' Read before MakeClosed, while swb_of_concern is still active; after the
                        ' switch these ties are resolved against switchboard.ActiveSwitchboard,
                        ' the new active one.
                        Dim feeding_tie_connections = _ties_feeding(swb_of_concern)

                        swb_of_concern.MakeClosed(index, for_parallel, for_make_orphaned)
                        swb_of_concern.Internal.Update()

                        If feeding_tie_connections.Count > 0 Then
                            ' saved_states holds the answers gathered at the start, or Nothing
                            ' when no question was asked.
                            _resolve_ties_after_switching(feeding_tie_connections, switchboard.ActiveSwitchboard, Not for_parallel AndAlso Not for_make_orphaned, saved_states)
                            If Not SkipRaiseDrawConductor Then
                                _redraw_all_tie_lines()
                            End If
                        End If

                        'DRAW
                        Dim l As New List(Of SwitchBoardOM)
                        ' Every coupled switchboard other than the new active one is regrown to
                        ' match the new closed state.
                        switchboard._optain_all_coupled_switchboards(l, False)
                        For Each s In l
                            If s IsNot switchboard.ActiveSwitchboard Then
                                s.Regrow()
                            End If
                        Next
                    End If
                Else
                    ' Here the switchboard is its own active one. When its node is outside any
                    ' tree view, the switch is forced closed on the active supply's index if there
                    ' are several supplies, or on 0 if none is active. Example: three supplies
                    ' with the second active give _force_make_closed(1).
                    SkipRaiseDrawConductor = True
                    If swb_of_concern.TreeNode.TreeView Is Nothing Then
                        If swb_of_concern.ActiveSupply IsNot Nothing Then
                            If swb_of_concern.Supplies.Count > 1 Then
                                Dim ID = DisableLayout()
                                swb_of_concern.Internal._force_make_closed(swb_of_concern.Supplies.IndexOf(swb_of_concern.ActiveSupply))
                                swb_of_concern.Regrow()
                                EnableLayout(ID)
                            End If
                        ElseIf swb_of_concern.Supplies.Count > 0 Then
                            Dim ID = DisableLayout()
                            swb_of_concern.Internal._force_make_closed(0)
                            swb_of_concern.Regrow()
                            EnableLayout(ID)
                        End If
                    End If
                    SkipRaiseDrawConductor = False
                End If
            End If

            ' In single-tree mode the tree shows only the activated supply.
            If Not for_parallel AndAlso Not TreeView.AllowMultiTreeSources Then
                TreeView.Nodes.ClearWithoutEvents()
                TreeView.Nodes.AddWithCircuit(_node)
            End If

            TreeView._RaiseMakeActiveSupply(_node)
        Finally
            If b_need_to_switch Then
                _end_switching()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' After an undo copy, makes sure the group's first switchboard has a layout manager and passes
    ''' index 0 to _find_and_remove_switch.
    ''' </summary>
    Public Sub ActivateParallelCoupledSource(_supply As CircuitOM)
        _copy_for_undo()
        Dim _group = DirectCast(_supply, GroupOM)
        Dim _node As supply = _supply.TreeNode

        Dim swbd = _group.ListAllSwitchboards(0)
        If swbd IsNot Nothing Then
            CType(swbd, SwitchBoardOM).CheckFixLayoutManager()
            Dim index As Int32 = 0
            swbd.Internal._find_and_remove_switch(index)

        End If

    End Sub

    ''' <summary>
    ''' Whether the node is copied from _copyfrom or built fresh for the type, it gets a unique id
    ''' before being returned.
    ''' </summary>
    Private Function _get_new_supply_node(type As Int32, Optional _copyfrom As supply = Nothing) As supply
        Dim _supply As supply
        If _copyfrom IsNot Nothing Then
            TreeView.NeedCopySupply(_copyfrom, _supply)
        Else
            _supply = _schematics_control._main.CreateSupplyNode(type)
        End If
        _apply_unique_id(_supply)
        Return _supply
    End Function

    ''' <summary>
    ''' Links the node and circuit both ways through ExtendedTag and TreeNode. A copy clones the
    ''' source layout without children and strips its devices from position 0 on its phase. A new
    ''' circuit is a SingleSource laid out from the bottom.
    ''' </summary>
    Private Function _get_new_supply_circuit(type As Int32, Optional _copyfrom As supply = Nothing) As CircuitOM
        _copy_for_undo()
        Dim _new_supply = _get_new_supply_node(type, _copyfrom)
        Dim _new_circuit As CircuitOM
        If _copyfrom IsNot Nothing Then
            _new_circuit = CType(CType(_copyfrom.ExtendedTag, LayoutOM).clone_no_children, CircuitOM)

            CType(_new_circuit, ExposedLayoutOM).RemoveAllDevices(0, _new_circuit.Phase)
            _new_supply.ExtendedTag = _new_circuit
            _new_circuit.TreeNode = _new_supply
        Else
            'create new circuit
            _new_circuit = New Layouts.SingleSource(_new_supply.SupplySymbolName, Layouts.Algo._bottom)
            ' Only the three-phase measurement type gets phase L1L2L3.
            If type = Electrical.TypeMeasurement.ThreeP Then
                _new_circuit.Phase = ElectricalOMCommon.Elements.Phase.L1L2L3
            End If
            _new_circuit.TreeNode = _new_supply
            _new_supply.ExtendedTag = _new_circuit
        End If
        Return _new_circuit

    End Function

    ''' <summary>
    ''' With multiple tree sources, the label carries the position the node will take: two nodes
    ''' already in the tree give "Supply 3". Any lang other than "_en" gets the Greek label.
    ''' </summary>
    Private Sub _set_supply_node_text(_supply As supply)
        Dim text_append = ""
        If AllowMultiTreeSources Then
            text_append = text_append + " " + (TreeView.Nodes.Count + 1).ToString
        End If
        If lang = "_en" Then
            _supply.Text = "Supply" + text_append
        Else
            _supply.Text = "Παροχή" + text_append
        End If
    End Sub

    Private Sub _set_supply_layer(_supply As supply)
        ' With no layer selected, the circuit's layer is left as it is.
        If _layers_box.SelectedItem IsNot Nothing Then
            _supply.ExtendedTag.Layer = _layers_box.SelectedItem.Tag
        End If
    End Sub

    Private Function _cursor_position() As gPoint
        Return _doc.CursorPos(_most_recent_location)
    End Function


    ''' <summary>
    ''' existing = True keeps a copied node's text. In single-tree mode, the current root node and
    ''' its circuit are removed first, so the new supply replaces it.
    ''' </summary>
    Private Sub _finish_up_creation_of_supply(_new_supply As supply, Optional existing As Boolean = False)
        _copy_for_undo()
        If Not existing Then
            _set_supply_node_text(_new_supply)
        End If


        If Not TreeView.AllowMultiTreeSources AndAlso TreeView.Nodes.Count > 0 Then
            TreeView.Nodes.RemoveWithCircuit(TreeView.Nodes(0))
        End If

        If _layers_box.Items.Count > 0 Then
            _new_or_pasting_supply = True
        End If

        _new_or_pasting_supply = False

        Dim _circuit = _new_supply.ExtendedTag
        ' A new layer is created when none exist or the active layer is a drafting page.
        If _layers_dictionary.Count <= 0 OrElse _is_drafting_page(_active_layer) Then
            _create_layer(_circuit, False, True)
        Else
            _circuit.Layer = Document.ActiveLayer
        End If
        _AddSingleSourceNoLayout(_circuit)

        TreeView.Nodes.AddWithCircuit(_new_supply)

        'assign orgin
        Dim _layout As Object = _circuit.Origin


        ' Moves the origin to the cursor and records the move: an old origin (10, 5) with the
        ' cursor at (40, 25) gives a displacement of (30, 20).
        Dim _orgin_here = _cursor_position()
        Dim _disp = _orgin_here - CType(_layout, gPoint)
        _circuit.Origin = _orgin_here
        _circuit.Displacement = _disp
        _circuit.GeneralDescription()

        TreeView._RaiseMakeActiveSupply(_new_supply)
        ' Undo tracking starts only after placement and the activation event.
        _circuit._undo_active = True

    End Sub

    ''' <summary>
    ''' Copies with redraw off and passes existing = True, so the copied text is kept.
    ''' </summary>
    Public Function _create_new_supply_from_existing(_supply As supply, Optional with_names As Boolean = False) As supply
        _copy_for_undo()
        Dim _id = DisableRedraw()
        Dim new_supply = _schematics_control._main.copy_supply(_supply, True, True, Nothing, with_names)
        _finish_up_creation_of_supply(new_supply, True)
        EnableRedraw(_id, True)
        Return new_supply
    End Function

    ''' <summary>
    ''' Errors from reorienting or zooming are swallowed, so EnableRedraw still runs and the new
    ''' supply is still returned.
    ''' </summary>
    Public Function _create_new_supply_from_scratch(type As Int32) As supply

        _copy_for_undo()

        Dim _id = DisableRedraw()
        Dim _new_supply = _schematics_control._main.CreateSupplyNode(type)
        _apply_unique_id(_new_supply)
        _create_single_source_for_node(_new_supply)
        _finish_up_creation_of_supply(_new_supply)

        Try
            Dim _orientation = _schematics_control._main.getOrientationKindFromOption
            ' A negative option keeps the default orientation and view. Reorientation runs with
            ' undo off, and the Finally restores undo even on failure.
            If _orientation >= 0 Then
                _new_supply.ExtendedTag._undo_active = False
                Try
                    _new_supply.ExtendedTag.Reorientate(_orientation)
                Finally
                    _new_supply.ExtendedTag._undo_active = True
                End Try
                Dim ly As LayoutOM = _new_supply.ExtendedTag
                ' Zooms to the layout's bounding box, then enlarges the view by 20% (100 becomes
                ' 120) to leave a margin.
                _doc.ZoomWindow(ly.BoundingBox.min, ly.BoundingBox.max)
                With _doc
                    .ViewSize *= 1.2
                End With
            End If

        Catch ex As Exception

        End Try

        EnableRedraw(_id)

        Return _new_supply
    End Function

    ''' <summary>
    ''' With install_right, the given switchboard is installed after the parent and the parent's
    ''' next switch is closed with True. Otherwise the given switchboard takes a clone of the
    ''' parent's origin, installs the parent after itself and closes its own next switch with False.
    ''' </summary>
    Public Sub _copy_coupling_switboard(parent_switchboad As SwitchBoardOM, install_right As Boolean, given_node As DistributionBoard)
        Dim _ref As Layouts.Algo.Relative = Layouts.Algo._bottom
        If parent_switchboad.LayoutOrientation Is GetType(Layouts.Algo.Top) Then
            _ref = Layouts.Algo._top
        ElseIf parent_switchboad.LayoutOrientation Is GetType(Layouts.Algo.Right) Then
            _ref = Layouts.Algo._right
        ElseIf parent_switchboad.LayoutOrientation Is GetType(Layouts.Algo.Left) Then
            _ref = Layouts.Algo._left
        End If
        Dim _node = given_node
        ' A layout manager is created only when the parent has none.
        If parent_switchboad.LayoutManager Is Nothing Then
            parent_switchboad.CheckFixLayoutManager()
            Dim _manager As Primitives.LayoutOM = parent_switchboad.LayoutManager
        End If

        If install_right Then
            parent_switchboad._install_next_switchboard(_node.ExtendedTag)
            parent_switchboad._close_next_switch(True)
        Else
            'copy the origin first!
            Dim _origin As Object = DirectCast(parent_switchboad, LayoutOM).Origin.Clone
            CType(_node.ExtendedTag, SwitchBoardOM).Origin = _origin
            CType(_node.ExtendedTag, SwitchBoardOM)._install_next_switchboard(parent_switchboad)
            CType(_node.ExtendedTag, SwitchBoardOM)._close_next_switch(False)
        End If

    End Sub
    ''' <summary>
    ''' Anything noted earlier is dropped; noting stays on until
    ''' _remove_figures_not_held_by_a_supply turns it off.
    ''' </summary>
    Public Shared Sub _start_noting_drawn()
        _drawn_while_noting = New HashSet(Of CircuitOM)
        _noting_drawn = True
    End Sub
    ''' <summary>
    ''' Records only while noting is on; Nothing is ignored and each circuit is held once.
    ''' </summary>
    Public Shared Sub _note_drawn(_circuit As CircuitOM)
        If _noting_drawn AndAlso _circuit IsNot Nothing Then
            _drawn_while_noting.Add(_circuit)
        End If
    End Sub
    ''' <summary>
    ''' Entries stay until a removal pass actually removes that circuit's figure.
    ''' </summary>
    Public Sub _note_drawn_after_a_paste(_circuit As CircuitOM)
        If _circuit IsNot Nothing Then
            _drawn_after_a_paste.Add(_circuit)
        End If
    End Sub

    Public Sub _note_drawn_while_not_in_the_tree(_circuit As CircuitOM)
        If _circuit IsNot Nothing AndAlso Not _drawn_while_not_in_the_tree.Contains(_circuit) Then
            _drawn_while_not_in_the_tree.Add(_circuit)
        End If
    End Sub

    ''' <summary>
    ''' The list is swapped out first, so circuits noted during the loop wait for the next pass. A
    ''' circuit is skipped when its node has a parent, is de-energised on a tie, or is a switchboard
    ''' that is not its own active one. Otherwise its figure and all figures below its node are
    ''' removed. Each circuit has its own Try, so one failure does not stop the rest.
    ''' </summary>
    Public Sub _remove_figures_of_boards_not_in_the_tree()

        Dim l = _drawn_while_not_in_the_tree
        _drawn_while_not_in_the_tree = New List(Of CircuitOM)

        For Each _c In l
            Try
                Dim _top = _c.TreeNode
                If _top IsNot Nothing AndAlso _top.Parent IsNot Nothing Then
                    Continue For
                End If
                If _de_energised_on_a_tie(_top) Then
                    Continue For
                End If
                Dim swb = TryCast(_c, SwitchBoardOM)
                If swb IsNot Nothing Then
                    If swb.ActiveSwitchboard IsNot swb Then
                        Continue For
                    End If
                    swb._RemoveFigure()
                Else
                    _c.RemoveFigure()
                End If
                If _top IsNot Nothing Then
                    _remove_figures_below(_top)
                End If

            Catch ex As Exception

            End Try
        Next

        _remove_figures_not_held_by_a_supply()
    End Sub

    ''' <summary>
    ''' True only for a switchboard node, read from Tag, whose tie has this switchboard as DeadEnd.
    ''' </summary>
    Private Function _de_energised_on_a_tie(_top As Tree.TreeNode) As Boolean

        If _top Is Nothing Then Return False
        'node switching on tie connection
        Dim swb = TryCast(_top.Tag, SwitchBoardOM)
        If swb Is Nothing Then Return False

        Dim tie = TieOfSlot(swb)
        Return tie IsNot Nothing AndAlso tie.DeadEnd Is swb

    End Function
    ''' <summary>
    ''' Ends noting and checks the noted circuits together with those drawn after a paste.
    ''' </summary>
    Private Sub _remove_figures_not_held_by_a_supply()
        Dim l As HashSet(Of CircuitOM) = _drawn_while_noting
        _noting_drawn = False
        _drawn_while_noting = New HashSet(Of CircuitOM)
        l.UnionWith(_drawn_after_a_paste)

        Try
            'remove any figures of circuits under a supply
            Dim c_under_supply As New HashSet(Of Object)
            Dim nodes_under_supply As New HashSet(Of Object)

            ' The single sources in Atoms and their nodes mark what a supply still holds.
            For Each s In Atoms
                Dim [single] As SingleSourceOM = s
                If [single] Is Nothing Then Continue For
                c_under_supply.Add([single])
                If [single].TreeNode Is Nothing Then Continue For
                nodes_under_supply.Add([single].TreeNode)
            Next
            Dim to_remove As New List(Of CircuitOM)
            For Each _c In l
                If _c Is Nothing Then Continue For
                ' A single source missing from Atoms has lost its supply.
                If TypeOf _c Is SingleSourceOM Then
                    'draG tab may cause this
                    If Not c_under_supply.Contains(_c) Then
                        to_remove.Add(_c)
                    End If
                    Continue For
                End If

                Dim swb = TryCast(_c, SwitchBoardOM)
                If swb IsNot Nothing AndAlso swb.ActiveSwitchboard IsNot swb Then
                    Continue For
                End If

                Dim _top_most_node = _c.TreeNode
                If _top_most_node Is Nothing Then Continue For

                ' Climbs to the root node. The figure is kept when that root belongs to a held
                ' supply, is a distribution board shown in a tree view, or is a tie's dead end.
                While _top_most_node.Parent IsNot Nothing
                    _top_most_node = _top_most_node.Parent
                End While
                If nodes_under_supply.Contains(_top_most_node) OrElse
                    c_under_supply.Contains(_top_most_node.ExtendedTag) OrElse
                        (TypeOf _top_most_node Is DistributionBoard AndAlso _top_most_node.TreeView IsNot Nothing) OrElse
                            _de_energised_on_a_tie(_top_most_node) Then
                    Continue For
                End If

                ' Among the remaining roots, only distribution boards, elements and single-source
                ' nodes have their circuits' figures removed.
                If TypeOf _top_most_node Is DistributionBoard OrElse TypeOf (_top_most_node) Is element OrElse TypeOf _top_most_node.ExtendedTag Is SingleSourceOM Then
                    to_remove.Add(_c)
                End If


            Next

            For Each _c In to_remove
                ' Circuits that are kept stay in the paste list for the next pass.
                _drawn_after_a_paste.Remove(_c)
                Try
                    If TypeOf _c Is SwitchBoardOM Then
                        CType(_c, SwitchBoardOM)._RemoveFigure()
                    Else
                        _c.RemoveFigure()
                    End If
                Catch ex As Exception

                End Try
            Next

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Depth-first over all descendants; a failed removal is swallowed and the recursion into that
    ''' node's children still runs.
    ''' </summary>
    Private Sub _remove_figures_below(_node As Tree.TreeNode)
        For Each _sub As Tree.TreeNode In _node.Nodes
            Try
                Dim _c As CircuitOM = TryCast(_sub.ExtendedTag, CircuitOM)
                If _c IsNot Nothing Then
                    _c.RemoveFigure()
                End If
            Catch ex As Exception

            End Try
            _remove_figures_below(_sub)
        Next
    End Sub

    ''' <summary>
    ''' For a switchboard, the conductor index is the position of _supply in Supplies: the third
    ''' supply gives _circuit(2). Any other circuit, or a supply that is not found, gives conductor
    ''' 0; an exception gives Nothing.
    ''' </summary>
    Friend Shared Function _incoming_conductor_of(_circuit As CircuitOM, _supply As CircuitOM) As ConductorOM
        Try
            Dim swbd As SwitchBoardOM = TryCast(_circuit, SwitchBoardOM)
            If swbd IsNot Nothing Then
                For i = 0 To swbd.Supplies.Length - 1
                    If swbd.Supplies(i) Is _supply Then
                        Return _circuit(CUInt(i))
                    End If
                Next
            End If
            Return _circuit(0UI)
        Catch ex As Exception

        End Try
        Return Nothing
    End Function


End Class
