' Handles decoupling a switchboard from its previous or next neighbour, closing couplers across a
' chain of coupled switchboards, and routing protective-device edits to the neighbour that feeds
' this board. Removing a neighbour clears both link fields and the references, re-forms the
' central switchboard's drawing groups, then recomputes padding and coordinates and removes
' coupler devices. Closing walks the chain one way: each board records itself, quick-closes the
' side it was reached from, and recurses onward while the switch on the far side stays closed.
' Most mutating methods call _check_undo before touching any state.
Imports ElectricalOMCommon
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdCollections
Imports System.ComponentModel
Imports MiviTro.Professional.vdFigures
Imports PelmeRa.VDFTypes
Imports PelmeRa.Primitives
Imports PelmeRa.Groups
Imports Wintellect.PowerCollections


Namespace Layouts
    
    Partial Public Class SourceToSupply(Of SourceType As {Class, New, FeederOM}, ContainerType As {New, BasicContainer(Of CircuitOM)})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)

        Implements SwitchBoardOM


        ''' <summary>
        ''' Moves this board back onto its own layer in the root container when the layout manager's
        ''' layer differs from it; nothing happens when there is no layout manager.
        ''' </summary>
        Protected Sub _repair_pages(_former_central_switchboard As SwitchBoardOM)

            Dim _root_container As RootContainer = _obtain_root_container()

            If (Not Me._layout_manager._val Is Nothing) Then

                ' The layout manager value must derive from BaseOM, or this cast throws.
                If (Not CType(Me._layout_manager._val, BaseOM).Layer Is Me.Layer) Then

                    _root_container._appoint_new_circuit_to_layer(Me, Me.Layer)

                End If

            End If

        End Sub

        ''' <summary>
        ''' handles the removal of the previous switchboard
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function _remove_previous_switchboard_internal() As Boolean

            ' Order here matters: the links are cleared first, then the central board and the
            ' layer manager are settled, then pages, coordinates and padding are rebuilt, and
            ' couplers are checked last.
            Call _check_undo()

            Dim _central_switchboard As SwitchBoardOM = _obtain_central_switchboard()

#If DEBUG Then

            ' Only debug builds check this; in release builds a missing central board fails later,
            ' at the _add_from_other_vdgroups call.
            If (_central_switchboard Is Nothing) Then

                Throw New InvalidProgramException("_central_switchboard cannot be null at this point")

            End If

#End If

            ' Both the previous link and the previous switchboard field are null before
            ' _remove_all_references_previous runs.
            Me._previous_switchboard._val = Nothing
            Me._switchboard_previous._val = Nothing

            Call Me._remove_all_references_previous()

            ' With no central board on the right, this board is made central and receives the
            ' former central board.
            Dim _swb_right As SwitchBoardOM = Me._obtain_central_switchboard_right()

            If (_swb_right Is Nothing) Then

                'this means that the current switchboard relates is a single one
                Call Me._make_central_switchboard(_central_switchboard)

            End If

            'change the layermanager ownership
            Me._obtain_central_switchboard()._add_from_other_vdgroups()

            'maintain the layer manager consistent
            Call Me._check_layout_manager()

            'repair all pages
            Call Me._repair_pages(_central_switchboard)

            'correct the coords of the current switchboard and its generated components
            Call Me._reset_coords()
            ' Padding is recomputed for this board first, then for its layout manager when one
            ' exists.
            Call Me._padding_adjustment_handler()

            If (Not Me.LayoutManager Is Nothing) Then

                Call Me.LayoutManager._padding_adjustment_handler()

            End If

            'check the couplers
            Call Me.Internal._remove_all_coupler_devices_a()

            ' Always returns True once it finishes; failures can only surface as exceptions.
            Call Me.AfterModification()

            Return True

        End Function


        ''' <summary>
        ''' Makes this board central, with no former central board, only when no central switchboard
        ''' exists on its left.
        ''' </summary>
        Protected Sub _check_central()

            If (Me._obtain_central_switchboard_left() Is Nothing) Then

                Call _check_undo()
                Call Me._make_central_switchboard(Nothing)

            End If

        End Sub


        ''' <summary>
        ''' Undo check, then removal from the other drawing groups on the left side only.
        ''' </summary>
        Protected Sub _manage_vdgroup_for_decoupling_left() Implements SwitchBoardOM._manage_vdgroup_for_decoupling_left

            Call _check_undo()
            Call Me._remove_from_other_vdgroups_left()

        End Sub


        ''' <summary>
        ''' Mirror of the left-side method, removing from the right-side groups.
        ''' </summary>
        Protected Sub _manage_vdgroup_for_decoupling_right() Implements SwitchBoardOM._manage_vdgroup_for_decoupling_right

            Call _check_undo()
            Call Me._remove_from_other_vdgroups_right()

        End Sub


        ''' <summary>
        ''' Detaches the next neighbour. With _clear_next_switchboard at its default of True, it
        ''' also asks that neighbour to drop its back link.
        ''' </summary>
        Public Sub _remove_next_switchboard_internal(Optional _clear_next_switchboard As Boolean = True)

            Call _check_undo()

            'this code handles decoupling devices before the supply. So the central switchboard must be
            'to the left and the next one to the right

            Dim _former_next_board As SwitchBoardOM = Me._get_active_next()
            ' The former next board is read before the link fields are cleared, because it is
            ' still needed after they are gone.
            Dim _central_switchboard As SwitchBoardOM = Me._obtain_central_switchboard()

            ' The central board leaves the other drawing groups before the links change and
            ' rejoins them afterwards, so group membership is rebuilt for the new chain.
            _central_switchboard._remove_from_other_vdgroups()

            Me._next_switchboard._val = Nothing
            Me._switchboard_next._val = Nothing

            Call Me._remove_all_references_next()

            _central_switchboard._add_from_other_vdgroups()

            ' The back link is not cleared when the caller passes False, when there was no next
            ' board, or when the former neighbour is already disposing.
            If (_clear_next_switchboard AndAlso Not _former_next_board Is Nothing AndAlso Not _former_next_board._disposing) Then

                ' The former neighbour gets a layout request only when its own removal of the
                ' previous link reports success.
                If (_former_next_board._remove_previous_switchboard()) Then

                    _former_next_board.RaiseNeedLayout()

                End If

            End If

            'In a normal operation we do not need to remove them but this is specific case of removing the next connected
            'switchboard as orphan. We also need to be updated with the orphaned branches chopped from
            'the right post section

            Call Me.Internal._remove_all_coupler_devices_b()

            ' Unlike the previous-side removal, padding is adjusted here before coordinates are
            ' reset.
            Call Me._padding_adjustment_handler()

            If (Not Me.LayoutManager Is Nothing) Then

                Call Me.LayoutManager._padding_adjustment_handler()

            End If

            Call Me._reset_coords()

            Call Me.AfterModification()

        End Sub

        ''' <summary>
        ''' Public entry for decoupling the next board. It refuses while a closed coupler makes
        ''' either board the other's active supply, and otherwise runs the internal removal inside
        ''' one undo step.
        ''' </summary>
        Public Sub _remove_next_switchboard(Optional for_orphan As Boolean = False) Implements Primitives.SwitchBoardOM._remove_next_switchboard

            Call _check_undo()

            Dim _active_next As SwitchBoardOM = Me._get_active_next()

            If Not _active_next Is Nothing Then

                ' Blocks when this board is fed by the next one, or the next one is fed by this
                ' board.
                If Me._active_supply._val Is _active_next OrElse _active_next.ActiveSupply Is Me Then

                    ' Orphan removal gives up silently rather than showing the message.
                    If for_orphan Then Exit Sub

                    Call MessageBox.Show("Operation cannot be performed until coupler is made open.", "Coupling", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))

                    Exit Sub

                End If

            End If

            ' The tree view opens and closes the "Decoupling" undo group around the whole removal.
            Dim _tree As Tree.TreeView = Me._obtain_tree_view()

            Dim _old_undo_id As Integer

            Call _tree._RaiseNeedsBeginUndo("Decoupling", False, _old_undo_id)
            ' The global conductor-drawing flag is saved, forced on during removal, and then
            ' restored to its saved value.
            Dim _skip_raise_draw As Boolean = ElectricalOMCommon.Functions.SkipRaiseDrawConductor
            ElectricalOMCommon.Functions.SkipRaiseDrawConductor = True
            Call Me._remove_next_switchboard_internal()
            ElectricalOMCommon.Functions.SkipRaiseDrawConductor = _skip_raise_draw
            Call _tree._RaiseNeedsEndUndo(_old_undo_id)

        End Sub

        ''' <summary>
        ''' When the active supply is a coupled neighbour, a CPD change on this board's source is
        ''' forwarded to that neighbour as a coupled short-circuit device. Otherwise a tie feeding
        ''' device is tried, and the base handler runs only if none is shown.
        ''' </summary>
        Public Overrides Sub _handle_cpd_from_source(node As element) Implements Primitives.LayoutOM._handle_cpd_from_source

            Call _check_undo()

            Dim _selected_node As element = node

            Dim _relative_switchboard_next As SwitchBoardOM = Me._get_active_next()
            Dim _relative_switchboard_previous As SwitchBoardOM = Me._get_active_previous()

            ' The next board as supply puts the device on the Before side of that board.
            If (Not Me.ActiveSupply Is Nothing AndAlso CType(Me.ActiveSupply, Object) Is _relative_switchboard_next) Then

                Dim _device_information As Object = CType(node, Tree.TreeNode).Tag

                If (_selected_node.useCPD) Then
                    ' The symbol name and short description are copied with Clone, so the
                    ' neighbour receives its own strings.
                    Dim _short_name As String = CType(_selected_node.DeviceInSC.SymbolName.Clone, String)
                    Dim _description As String = CType(_selected_node.DeviceInSC.getShortDescription(_selected_node.DeviceSettings, _selected_node.CPDPoles, _selected_node.ParallelProtection, _selected_node._AFDD, _selected_node._BiDir,
                                                                            _selected_node._rcbo_type, False, False, True, Nothing, _selected_node.HideKA, _selected_node, False).Clone, String)
                    'make sure that kA text is hidden in the tree descriptions

                    Call _relative_switchboard_next._handle_coupled_sc(node, _short_name, _description, CoupledSide.Before, False)

                Else

                    ' With useCPD off, Nothing is passed for both name and description.
                    Call _relative_switchboard_next._handle_coupled_sc(node, Nothing, Nothing, CoupledSide.Before, False)

                End If

                Exit Sub

            End If

            ' The previous board as supply puts the device on the After side of that board.
            If (Not Me.ActiveSupply Is Nothing AndAlso CType(Me.ActiveSupply, Object) Is _relative_switchboard_previous) Then

                Dim _device_information As Object = CType(node, Tree.TreeNode).Tag

                If (_selected_node.useCPD) Then

                    'We assume here that no alternative device in C&P switchboard is allowed
                    Dim _short_name As String = CType(_selected_node.DeviceInSC.SymbolName.Clone, String)
                    Dim _description As String = CType(_selected_node.DeviceInSC.getShortDescription(_selected_node.DeviceSettings, _selected_node.CPDPoles, _selected_node.ParallelProtection, _selected_node._AFDD, _selected_node._BiDir,
                                            _selected_node._rcbo_type, False, False, True, Nothing, _selected_node.HideKA, _selected_node, False).Clone, String)
                    'make sure that kA text is hidden in the tree descriptions
                    Call _relative_switchboard_previous._handle_coupled_sc(node, _short_name, _description, CoupledSide.After, False)

                Else

                    Call _relative_switchboard_previous._handle_coupled_sc(node, Nothing, Nothing, CoupledSide.After, False)

                End If

                Exit Sub

            End If

            ' True marks the CPD path; the RCD handler passes False to the same call.
            Dim _tie_device_shown As Boolean = Me._show_tie_feeding_device(node, True)

            If _tie_device_shown = False Then

                Call MyBase._handle_cpd_from_source(node)

            End If

        End Sub


        ''' <summary>
        ''' Same routing as the CPD handler, but for residual-current devices through
        ''' _handle_coupled_earth, using the RCD symbol and the RCD description.
        ''' </summary>
        Public Overrides Sub _handle_rcd_from_source(node As element) Implements Primitives.LayoutOM._handle_rcd_from_source

            Call _check_undo()

            Dim _selected_node As element = node

            Dim _relative_switchboard_next As SwitchBoardOM = Me._get_active_next()
            Dim _relative_switchboard_previous As SwitchBoardOM = Me._get_active_previous()

            If (Not Me.ActiveSupply Is Nothing AndAlso CType(Me.ActiveSupply, Object) Is _relative_switchboard_next) Then

                Dim _device_information As Object = CType(node, Tree.TreeNode).Tag

                If (_selected_node.use_rcd) Then

                    Dim _short_name As String = CType(_selected_node.DeviceInRCD.SymbolName.Clone, String)
                    Dim _description As String = CType(_selected_node.getUseRCDDescription(False, True).Clone, String)

                    Call _relative_switchboard_next._handle_coupled_earth(node, _short_name, _description, CoupledSide.Before, False)

                Else

                    ' With use_rcd off, Nothing is passed for both name and description.
                    Call _relative_switchboard_next._handle_coupled_earth(node, Nothing, Nothing, CoupledSide.Before, False)

                End If

                Exit Sub

            End If

            If (Not Me.ActiveSupply Is Nothing AndAlso CType(Me.ActiveSupply, Object) Is _relative_switchboard_previous) Then

                Dim _device_information As Object = CType(node, Tree.TreeNode).Tag

                If (_selected_node.use_rcd) Then

                    Dim _short_name As String = CType(_selected_node.DeviceInRCD.SymbolName.Clone, String)
                    Dim _description As String = CType(_selected_node.getUseRCDDescription(False, True).Clone, String)

                    Call _relative_switchboard_previous._handle_coupled_earth(node, _short_name, _description, CoupledSide.After, False)

                Else

                    Call _relative_switchboard_previous._handle_coupled_earth(node, Nothing, Nothing, CoupledSide.After, False)

                End If

                Exit Sub

            End If

            ' The base RCD handler runs only when no tie feeding device was shown.
            Dim _tie_device_shown As Boolean = Me._show_tie_feeding_device(node, False)

            If _tie_device_shown = False Then

                Call MyBase._handle_rcd_from_source(node)

            End If

        End Sub


        ''' <summary>
        ''' Returns the stored formerly-active-right flag unchanged.
        ''' </summary>
        Public Function _find_formerly_active_right() As Boolean
            Return Me._formerly_active_right._val
        End Function

        Public Function _find_formerly_active_left() As Boolean
            Return Me._formerly_active_left._val
        End Function


        ''' <summary>
        ''' Undo check, then the reversal flag is passed to the internal coupler devices on side a.
        ''' </summary>
        Public Sub _coupler_devices_reversed_a(_reversed As Boolean) Implements Primitives.SwitchBoardOM._coupler_devices_reversed_a

            Call _check_undo()

            Me.Internal._coupler_devices_reversed_a(_reversed)

        End Sub

        ''' <summary>
        ''' Side b counterpart of the method above.
        ''' </summary>
        Public Sub _coupler_devices_reversed_b(_reversed As Boolean) Implements Primitives.SwitchBoardOM._coupler_devices_reversed_b

            Call _check_undo()

            Me.Internal._coupler_devices_reversed_b(_reversed)

        End Sub

        ''' <summary>
        ''' code that handles as quick make as possible next switchboards as closed with no recursive passage in order to avoid treeview duplicate entropy
        ''' </summary>
        ''' <remarks></remarks>
        Protected Sub _qmake_closed_next() Implements SwitchBoardOM._qmake_closed_next

            ' Quick-closes the coupling to the next board without recursing. It does nothing when
            ' the next board is already the active supply or when no next board is linked.
            If Me.ActiveSupply Is Me._get_active_next() Then Exit Sub

            ' The next board must be the same generic SourceToSupply type, or this cast throws.
            Dim _switchboard_next As SourceToSupply(Of SourceType, ContainerType) = CType(Me._switchboard_next._val, SourceToSupply(Of SourceType, ContainerType))

            If Not _switchboard_next Is Nothing Then

                Call _check_undo()

                Dim _board_next As SwitchBoardOM = _switchboard_next._get_active_next()

                ' Clears the coupled conductor on the After side before the neighbour is closed.
                Me._handle_coupled_conductor(Nothing, Nothing, Nothing, CoupledSide.After)

                Dim _relative_board_next As SwitchBoardOM = Me._get_active_next()
                Dim _root_container As RootContainer = Me._obtain_root_container()
                Dim _layer_contains As Object = _root_container._contains_object(_switchboard_next)
                ' The flag is captured before it is reset below, because it later decides whether
                ' _shift_down runs.
                Dim _formerly_active_to_right As Boolean = Me._formerly_active_to_right

                ' The layer difference is always passed as -1 here.
                Dim _layer_diff As Integer = -1

                Call _coupling_swb_care(_switchboard_next)

                Dim _undo_id As Guid

                'This code handles a case where the relative switchboard is not in the same layer of the previous one
                Call _open_close_pre_op(_undo_id, _root_container, _switchboard_next, False, True)

                ' After closing, this board is no longer marked as formerly active to the right,
                ' and the board beyond is marked as formerly active to the left.
                Me._formerly_active_to_right = False

                If Not _relative_board_next Is Nothing Then

                    _relative_board_next._formerly_active_to_left = True

                End If

                If Not _switchboard_next Is Nothing Then

                    ' Sequence: close the neighbour, run the post-operation, then copy coupling
                    ' devices with right set to False, which uses the next-side branch.
                    Call _switchboard_next.MakeClosedForNextSwitchboard()
                    Call _make_closed_post_op(_switchboard_next, _relative_board_next, _layer_diff, Me._obtain_root_container(), _undo_id)
                    Call Me._copy_coupling_board_devices(False)

                End If

                ' Example: if this board was formerly active to the right when the method started,
                ' the drawing shifts down once the close is done.
                If _formerly_active_to_right Then

                    Call _shift_down()

                End If

            End If

        End Sub

        ''' <summary>
        ''' code that handles as quick make as possible previous switchboards as closed with no recursive passage in order to avoid treeview duplicate entropy
        ''' </summary>
        ''' <remarks></remarks>
        Protected Sub _qmake_closed_previous() Implements SwitchBoardOM._qmake_closed_previous

            ' Mirror of _qmake_closed_next for the previous side, using the Before conductor side
            ' and copy direction True.
            If Me.ActiveSupply Is Me._get_active_previous() Then Exit Sub

            Dim _switchboard_previous As SourceToSupply(Of SourceType, ContainerType) = CType(Me._switchboard_previous._val, SourceToSupply(Of SourceType, ContainerType))

            Dim _undo_id As Guid

            If Not _switchboard_previous Is Nothing Then

                Call _check_undo()

                Dim _board_previous As SwitchBoardOM = _switchboard_previous._get_active_previous()

                Me._handle_coupled_conductor(Nothing, Nothing, Nothing, CoupledSide.Before)

                Dim _relative_board_previous As SwitchBoardOM = Me._get_active_previous()
                Dim _root_container As RootContainer = Me._obtain_root_container()
                Dim _formerly_active_to_left As Boolean = Me._formerly_active_to_left

                Call _coupling_swb_care(_switchboard_previous)

                Call _open_close_pre_op(_undo_id, _root_container, _switchboard_previous, False, True)

                Me._formerly_active_to_left = False

                ' Here the previous relative board is dereferenced without a null check, unlike
                ' the next-side method.
                _relative_board_previous._formerly_active_to_right = True

                Call _switchboard_previous.MakeClosedForPreviousSwitchboard()
                Call _make_closed_post_op(_switchboard_previous, _relative_board_previous, -1, Me._obtain_root_container(), _undo_id)
                Call Me._copy_coupling_board_devices(True)

                If _formerly_active_to_left Then

                    Call _shift_down()

                End If


            End If


        End Sub

        ''' <summary>
        ''' Swaps coupling devices between a coupled neighbour's tree node and the tree node of the
        ''' circuit that couples into it. True selects the previous board and its previous board's
        ''' SwitchboardNext circuit; False selects the next board and its next board's
        ''' SwitchboardPrevious circuit.
        ''' </summary>
        Public Sub _copy_coupling_board_devices(right As Boolean)

            If right Then

                Dim _coupled_switchboard As SourceToSupply(Of SourceType, ContainerType) = CType(Me._switchboard_previous._val, SourceToSupply(Of SourceType, ContainerType))

                ' The method does nothing unless the coupled board, the board beyond it, the
                ' coupling circuit and both tree nodes all exist.
                If Not _coupled_switchboard Is Nothing AndAlso Not _coupled_switchboard._get_active_previous() Is Nothing Then

                    Dim _relevant_coupling_circuit As CircuitOM = _coupled_switchboard._get_active_previous().SwitchboardNext

                    If Not _relevant_coupling_circuit Is Nothing AndAlso Not _relevant_coupling_circuit.TreeNode Is Nothing Then

                        If Not _coupled_switchboard.TreeNode Is Nothing Then

                            ' Both tree nodes must be DistributionBoard instances, or these casts
                            ' throw.
                            Dim _node_other As DistributionBoard = CType(_relevant_coupling_circuit.TreeNode, DistributionBoard)
                            Dim _node As DistributionBoard = CType(_coupled_switchboard.TreeNode, DistributionBoard)

                            Call _coupled_switchboard._exchange_couple_switchboard_devices(_node_other, _node)

                        End If

                    End If

                End If

            Else

                Dim _coupled_switchboard As SourceToSupply(Of SourceType, ContainerType) = CType(Me._switchboard_next._val, SourceToSupply(Of SourceType, ContainerType))

                If Not _coupled_switchboard Is Nothing AndAlso Not _coupled_switchboard._get_active_next() Is Nothing Then

                    Dim _relevant_coupling_circuit As CircuitOM = _coupled_switchboard._get_active_next().SwitchboardPrevious

                    If Not _relevant_coupling_circuit Is Nothing AndAlso Not _relevant_coupling_circuit.TreeNode Is Nothing AndAlso Not _coupled_switchboard.TreeNode Is Nothing Then

                        Dim _node_other As DistributionBoard = CType(_relevant_coupling_circuit.TreeNode, DistributionBoard)
                        Dim _node As DistributionBoard = CType(_coupled_switchboard.TreeNode, DistributionBoard)
                        Call _coupled_switchboard._exchange_couple_switchboard_devices(_node_other, _node)

                    End If

                End If

            End If

        End Sub

        ''' <summary>
        ''' Refreshes every supply circuit whose Internal is a PowerSource by running Update, Regrow
        ''' and then a layout on its group, and finally does the same on this board.
        ''' </summary>
        Public Sub UpdatePowerSources()

            For Each _circuit As CircuitOM In Me.Supplies

                If TypeOf _circuit.Internal Is PowerSource Then

                    ' The power source's ref.Group must be a LayoutOM, or this cast throws.
                    Dim _group As LayoutOM = CType(CType(_circuit.Internal, PowerSource).ref.Group, LayoutOM)

                    Call _group.Update()
                    Call _group.Regrow()
                    Call _group._RunLayout(True)

                End If

            Next

            Call Me.Update()
            Call Me.Regrow()
            Call Me._RunLayout(True)

        End Sub

        ''' <summary>
        ''' Re-runs the source's six device handlers in a fixed order: CPD, RCD, incomer isolator,
        ''' incomer earth, incomer short-circuit, then hide conductor.
        ''' </summary>
        Protected Sub _coupled_devices_reparations()

            Call Me.Source.CPDHandler()
            Call Me.Source.RCDHandler()
            Call Me.Source.IncomerIsolatorHandler()
            Call Me.Source.IncomerEarthHandler()
            Call Me.Source.IncomerSCHandler()
            Call Me.Source.HideConductorHandler()

        End Sub


        ''' <summary>
        ''' Used when current arrives from the left. Both ends of the link to the next board are
        ''' reset, side b is reversed, and a closed coupler is installed on this board before the
        ''' handlers re-run.
        ''' </summary>
        Protected Sub _coupled_devices_reparations_through_left(_formerly_active_to_supply As Boolean)

            Dim _switchboard_next As SwitchBoardOM = Me._get_active_next()

            Call _switchboard_next._reset_coupled_devices_previous()
            Call Me._reset_coupled_devices_next()

            Call Me._coupler_devices_reversed_b(True)
            Call Me._install_closed_coupler()

            If _formerly_active_to_supply Then

                ' Protective device data is copied from the next board's SwitchboardPrevious node
                ' only when this board formerly fed the supply.
                Call Me._copy_protective_devices_information(CType(_switchboard_next.SwitchboardPrevious.TreeNode, DistributionBoard))

            End If

            Call Me._coupled_devices_reparations()


        End Sub

        ''' <summary>
        ''' Mirror for current arriving from the right. The closed coupler is installed on the
        ''' previous board, and side a of this board is reversed.
        ''' </summary>
        Protected Sub _coupled_devices_reparations_through_right(_formerly_active_to_supply As Boolean)

            Dim _switchboard_previous As SwitchBoardOM = Me._get_active_previous()

            Call _switchboard_previous._reset_coupled_devices_next()

            Call _switchboard_previous._install_closed_coupler()

            Call Me._reset_coupled_devices_previous()

            Call Me._coupler_devices_reversed_a(True)

            If _formerly_active_to_supply Then

                Call Me._copy_protective_devices_information(CType(_switchboard_previous.SwitchboardNext.TreeNode, DistributionBoard))

            End If

            Call Me._coupled_devices_reparations()

        End Sub

        ''' <summary>
        ''' Records this board as the former active switchboard, but only if it is in the
        ''' _switchboards collection.
        ''' </summary>
        Protected Sub _pre_activation()

            If (Me._switchboards.Contains(Me) = True) Then


                Me._former_active_switchboard._val = Me

            End If

        End Sub

        ''' <summary>
        ''' Walks rightwards. Each board quick-closes its previous side, then hands on to the next
        ''' board while a next link exists and the right switch is closed.
        ''' </summary>
        Public Sub _follow_activations_through_right() Implements Primitives.SwitchBoardOM._follow_activations_through_right

            Call _check_undo()

            Call Me._pre_activation()

            'register the appearance of the current switchboard as the current active in the loop
            Call Me._qmake_closed_previous()

            ' The walk stops at the first board with no next link or with an open right switch.
            If ((Not Me._next_switchboard._val Is Nothing) And (Not Me._right_switch_open)) Then

                Call Me._get_active_next()._follow_activations_through_right()

            End If

        End Sub

        ''' <summary>
        ''' Leftward twin of the walk: the next side is closed, and the walk continues through the
        ''' previous link while the left switch is closed.
        ''' </summary>
        Public Sub _follow_activations_through_left() Implements Primitives.SwitchBoardOM._follow_activations_through_left

            Call _check_undo()

            Call Me._pre_activation()
            'register the appearance of the current switchboard as the current active in the loop
            Call Me._qmake_closed_next()

            If ((Not Me._previous_switchboard._val Is Nothing) AndAlso (Not Me._left_switch_open)) Then

                Call Me._get_active_previous()._follow_activations_through_left()

            End If

        End Sub

        ''' <summary>
        ''' Starts both walks from this board without closing this board itself. The right walk runs
        ''' first, then the left.
        ''' </summary>
        Public Sub _follow_passage_of_current()

            Call _check_undo()

            If ((Not Me._next_switchboard._val Is Nothing) AndAlso (Not Me._right_switch_open)) Then

                Call Me._get_active_next()._follow_activations_through_right()

            End If

            If ((Not Me._previous_switchboard._val Is Nothing) AndAlso (Not Me._left_switch_open)) Then

                Call Me._get_active_previous()._follow_activations_through_left()

            End If

        End Sub

        ''' <summary>
        ''' Handles the internal closure of the switch
        ''' </summary>
        ''' <remarks></remarks>
        Protected Sub _close_next_switch_internal()

            ' Undo check, then the internal coupler is set closed; no neighbour is updated here.
            Call _check_undo()

            Call Me.Internal._make_coupler_closed()

        End Sub


        ''' <summary>
        ''' Builds an empty list for _downstream_groups_not_eligible_for_supply, then asks
        ''' _allowable_activation_internal whether the previous board may supply this one.
        ''' </summary>
        Public Function _can_be_supplied_by_previous_switchboard() As Boolean Implements Primitives.SwitchBoardOM._can_be_supplied_by_previous_switchboard

            Dim _forbidden_circuits As New List(Of CircuitOM)

            Return Me._allowable_activation_internal(Me._downstream_groups_not_eligible_for_supply(_forbidden_circuits), Me._get_active_previous())

        End Function

        ''' <summary>
        ''' Same check, with the next board as the prospective supply.
        ''' </summary>
        Public Function _can_be_supplied_by_next_switchboard() As Boolean Implements Primitives.SwitchBoardOM._can_be_supplied_by_next_switchboard

            Dim _forbidden_circuits As New List(Of CircuitOM)

            Return Me._allowable_activation_internal(Me._downstream_groups_not_eligible_for_supply(_forbidden_circuits), Me._get_active_next())

        End Function

        ''' <summary>
        ''' Returns False when closing would put the governing supply circuit under one of the
        ''' switchboards that the closure joins.
        ''' </summary>
        Public Function CheckIfCanBeClosed() As Boolean Implements SwitchBoardOM.CheckIfCanBeClosed

            Dim _switchboards_featured As New List(Of SwitchBoardOM)

            Dim _circular_result As Boolean = False

            ' Starts with every switchboard coupled to this one, and the walk below then extends
            ' that set to the right.
            Call _optain_all_coupled_switchboards(_switchboards_featured, _circular_result, True, True)

            Dim _next As SwitchBoardOM = _get_active_next()

            ' The walk stops at a board already collected, so a ring of boards ends the loop
            ' instead of repeating.
            While _next Is Nothing = False AndAlso _switchboards_featured.Contains(_next) = False

                _switchboards_featured.Add(_next)

                ' The collected board is kept, but the walk goes no further past an open right
                ' switch or a missing next board.
                If (_next._right_switch_open OrElse _next._get_next_switchboard Is Nothing) Then

                    Exit While

                End If

                _next = _next._get_next_switchboard.ActiveSwitchboard

            End While

            Dim _switchboard_treenodes As New List(Of Tree.TreeNode)

            For Each _switchboard As SwitchBoardOM In _switchboards_featured

                _switchboard_treenodes.Add(_switchboard.TreeNode)

            Next

            Dim _highest_reference As SwitchBoardOM = getThePatentCoupledSwitchboard()
            ' The supply of the parent coupled switchboard wins; without one, this board's own
            ' active supply is used.
            Dim _highest_supply As LayoutOM = If(_highest_reference Is Nothing, Me.ActiveSupply, _highest_reference.ActiveSupply)

            If Not _highest_supply Is Nothing AndAlso TypeOf _highest_supply Is CircuitOM Then

                ' Example: if boards A and B are collected and the supply circuit's node lies
                ' anywhere under B's tree node, the ancestor walk meets B and returns False.
                Dim _parent As Tree.TreeNode = CType(_highest_supply, CircuitOM).TreeNode.Parent

                While Not _parent Is Nothing

                    If (_switchboard_treenodes.Contains(_parent)) Then

                        Return False

                    End If

                    _parent = _parent.Parent

                End While

            End If

            Return True

        End Function

        ''' <summary>
        ''' Returns True when prospect_parent's parent is node. Otherwise it searches switchboard
        ''' subnodes and then follows the next-board chain, tracking boards in visited.
        ''' </summary>
        Public Function checkForCircleInTree(_next_switchboard As SwitchBoardOM, node As Tree.TreeNode, prospect_parent As Tree.TreeNode, ByRef visited As List(Of SwitchBoardOM)) As Boolean

            If prospect_parent.Parent Is node Then

                Return True

            Else

                For Each _subnode As Tree.TreeNode In node.Nodes

                    If _subnode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Switchboard Then

                        ' The loop returns on the first switchboard-type child, so only that child
                        ' is searched at this level.
                        Return checkForCircleInTree(_next_switchboard, _subnode, prospect_parent, visited)

                    End If

                Next

                ' The chain step follows the next board only through a closed switch and only to a
                ' board not yet visited; an open switch or an end of chain gives False.
                visited.Add(_next_switchboard)

                Dim _next As SwitchBoardOM = _next_switchboard._get_next_switchboard()

                If Not _next Is Nothing Then

                    If Not visited.Contains(_next) Then

                        If Not _next_switchboard._switch_open() Then

                            Return checkForCircleInTree(_next, _next.TreeNode, prospect_parent, visited)

                        End If

                    Else

                        'This means that the switchboard has been already visited and hence here is a cycle
                        Return False

                    End If

                End If

            End If

            Return False

        End Function

        ''' <summary>
        ''' Offers this board and its active next board as supply candidates in a SupplySelector
        ''' whose callback is TryCloseCoupler, and reports whether the selector ends with
        ''' DialogResult OK.
        ''' </summary>
        Public Function _bring_up_decision_about_supply(Optional from_double_click As Boolean = False) As Boolean Implements Primitives.SwitchBoardOM._bring_up_decision_about_supply

            Dim _board_b As SwitchBoardOM = Me._get_active_next()

            Dim _applicable_boards As New List(Of Object)

            _applicable_boards.Add(Me)

            If Not _board_b Is Nothing Then

                _applicable_boards.Add(_board_b)

            End If

            ' A board that is an immediate coupling section is removed from the candidates.
            If Me.IsImediatedCouplingSection Then

                _applicable_boards.Remove(Me)

            End If

            If Not _board_b Is Nothing AndAlso _board_b.IsImediatedCouplingSection Then

                _applicable_boards.Remove(_board_b)

            End If

            ' Example: a double click with both boards still eligible narrows the list to this
            ' board alone.
            If from_double_click AndAlso _applicable_boards.Count > 1 Then

                _applicable_boards.Clear()

                _applicable_boards.Add(Me)

            End If

            ' If both boards were removed, this board is offered anyway, so the list is never
            ' empty.
            If _applicable_boards.Count = 0 Then

                _applicable_boards.Add(Me)

            End If

            Dim _supply_selector As New SupplySelector(AddressOf TryCloseCoupler, _applicable_boards.ToArray(), "Coupled Switchboard Supply Selection", False)

            Return CType(_supply_selector, Form).DialogResult = System.Windows.Forms.DialogResult.OK

        End Function

        ''' <summary>
        ''' Closes the coupler, then walks the chain. True starts a rightward walk from the next
        ''' board, so this board is fed from the left; False walks leftwards from this board.
        ''' </summary>
        Public Sub _close_next_switch(_become_supply As Boolean) Implements Primitives.SwitchBoardOM._close_next_switch

            Call _check_undo()

            Call Me._close_next_switch_internal()

            If _become_supply Then

                ' A missing active next board makes this call throw.
                Call Me._get_active_next()._follow_activations_through_right()

            Else

                Call Me._follow_activations_through_left()

            End If


        End Sub

        ''' <summary>
        ''' Registers this board on the layer, then repeats for each next board while the raw next
        ''' link is set.
        ''' </summary>
        Public Overridable Sub _add_to_layers_dictionary_from_right(_root_container As RootContainer, _layer As MiviTro.Professional.vdPrimaries.vdLayer) Implements Primitives.SwitchBoardOM._add_to_layers_dictionary_from_right

            Call _check_undo()

            MyBase._add_to_layers_dictionary(_root_container, _layer)

            If Not Me._next_switchboard._val Is Nothing Then

                Call Me._get_active_next()._add_to_layers_dictionary_from_right(_root_container, _layer)

            End If

        End Sub

        ''' <summary>
        ''' Leftward twin, following the previous links.
        ''' </summary>
        Public Overridable Sub _add_to_layers_dictionary_from_left(_root_container As RootContainer, _layer As MiviTro.Professional.vdPrimaries.vdLayer) Implements Primitives.SwitchBoardOM._add_to_layers_dictionary_from_left

            Call _check_undo()

            MyBase._add_to_layers_dictionary(_root_container, _layer)

            If Not Me._previous_switchboard._val Is Nothing Then

                Call Me._get_active_previous()._add_to_layers_dictionary_from_left(_root_container, _layer)

            End If

        End Sub


        Public Overrides Sub _add_to_layers_dictionary(_root_container As RootContainer, _layer As MiviTro.Professional.vdPrimaries.vdLayer) Implements Primitives.CircuitOM._add_to_layers_dictionary

            MyBase._add_to_layers_dictionary(_root_container, _layer)

        End Sub

        ''' <summary>
        ''' Undo check, then the internal coupler is set open.
        ''' </summary>
        Protected Sub _open_next_switch_internal()

            Call _check_undo()

            Me.Internal._make_coupler_open()

        End Sub

        ''' <summary>
        ''' Returns the first supply slot that is set and not among this board's downstream groups,
        ''' including those reached through closed couplers on the left; returns Nothing if there is
        ''' none.
        ''' </summary>
        Public Function _find_available_supply_for_opening() As GroupOM

            Dim _downstream_groups As OrderedSet(Of GroupOM) = Me._downstream_groups(True)

            Call Me._downstream_groups_from_left_closed(_downstream_groups, False)

            Dim _supply As GroupOM
            Dim _downstream_group As GroupOM

            ' Example: supplies [Nothing, G1, G2] with G1 downstream skip index 0 and G1, and
            ' return G2.
            For _index As Integer = 0 To Me._supplies.Length - 1 Step 1

                _downstream_group = Me._supplies.Item(_index)

                If Not _downstream_group Is Nothing AndAlso Not _downstream_groups.Contains(_downstream_group) Then

                    _supply = _downstream_group

                    Exit For

                End If

            Next

            Return _supply

        End Function

    End Class


End Namespace
