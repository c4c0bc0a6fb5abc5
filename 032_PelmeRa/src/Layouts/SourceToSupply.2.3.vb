Imports PelmeRa.VDFTypes
Imports PelmeRa.Primitives
Imports MiviTro.Geometry
Imports MiviTro.Professional
Imports ElectricalOMCommon
Imports PelmeRa.Groups

Namespace Layouts

    <Serializable()> _
    Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of PelmeRa.Primitives.CircuitOM), New})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchBoardOM


        ''' <summary>
        ''' Obtains vdgroup from right supply
        ''' </summary>
        ''' <param name="_cond"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function _obtain_vdgroups_from_right(Optional ByVal _cond As Boolean = False) As vdPrimaries.vdGroup

            ' With _cond True this board's own feeders are left out and only the boards to the
            ' right contribute. With the default False this board's feeders come first, then those
            ' of each active board further right.
            _obtain_vdgroups_from_right = New vdPrimaries.vdGroup

            'feds key
            If Not _cond Then
                'we need all the group of the feeders
                For Each ky As Object In _group
                    _obtain_vdgroups_from_right.AddItem(ky)
                Next
            End If

            'here we have some isuue with knowing the active switchboard visually, I need to change that in the first step
            If _next_switchboard._val IsNot Nothing Then
                Dim _active_next_switchboard As SwitchBoardOM = _get_active_next()
                If _active_next_switchboard IsNot Nothing Then
                    ' The call passes no flag, so the neighbour to the right takes the interface's
                    ' default for _cond. The walk moves one active board at a time to the right,
                    ' so the result gathers the chain from here rightwards.
                    _obtain_vdgroups_from_right.AddRange(_active_next_switchboard._obtain_vdgroups_from_right()) 'on our next switchboard
                End If
            End If

        End Function

        ''' <summary>
        ''' Obtains vdgroup from right supply
        ''' </summary>
        ''' <param name="_cond"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function _obtain_vdgroups_from_right_ifc(ByVal _cond As Boolean) As vdPrimaries.vdGroup Implements SwitchBoardOM._obtain_vdgroups_from_right
            Return _obtain_vdgroups_from_right(_cond)
        End Function

        Protected Function _obtain_vdgroups_from_left(Optional ByVal _cond As Boolean = False) As vdPrimaries.vdGroup

            _obtain_vdgroups_from_left = New vdPrimaries.vdGroup

            'feds key
            If Not _cond Then
                'we need all the group of the feeders
                For Each ky As Object In _group
                    _obtain_vdgroups_from_left.AddItem(ky)
                Next
            End If

            If _previous_switchboard._val IsNot Nothing Then
                Dim _switchboard_previous = _get_active_previous() 'obtain the active pr
                If _switchboard_previous IsNot Nothing Then
                    ' The same walk leftwards. It follows only the active previous board at each
                    ' step, so an inactive neighbour ends the chain.
                    _obtain_vdgroups_from_left.AddRange(_switchboard_previous._obtain_vdgroups_from_left())
                End If
            End If

        End Function

        Private Function _obtain_vdgroups_from_left_ifc(ByVal _cond As Boolean) As vdPrimaries.vdGroup Implements SwitchBoardOM._obtain_vdgroups_from_left
            Return _obtain_vdgroups_from_left(_cond)
        End Function

        Protected Sub _add_from_other_vdgroups()

            _check_undo_vdgroup()

            ' Both lookups pass True so this board's own feeders are never added to the groups.
            ' Only the neighbours' items on either side are linked in.
            Dim _left_vdgroup = _obtain_vdgroups_from_left(True)

            Dim _right_vdgroup = _obtain_vdgroups_from_right(True)

            _add_from_group(_left_vdgroup)
            _add_from_group(_right_vdgroup)

        End Sub

        Private Sub _add_from_other_vdgroups_ifc() Implements SwitchBoardOM._add_from_other_vdgroups
            _add_from_other_vdgroups()
        End Sub

        Protected Sub _remove_from_other_vdgroups()

            _check_undo_vdgroup()

            Dim _left_vdgroup = _obtain_vdgroups_from_left(True)

            Dim _right_vdgroup = _obtain_vdgroups_from_right(True)

            _remove_from_group(_left_vdgroup)
            _remove_from_group(_right_vdgroup)

        End Sub

        Private Sub _remove_from_other_vdgroups_ifc() Implements SwitchBoardOM._remove_from_other_vdgroups
            _remove_from_other_vdgroups()
        End Sub

        Public Sub _remove_from_other_vdgroups_left()

            _check_undo_vdgroup()
            Dim _left_vdgroup = _obtain_vdgroups_from_left(True)
            _remove_from_group(_left_vdgroup)

        End Sub

        Public Sub _remove_from_other_vdgroups_right()

            _check_undo_vdgroup()
            Dim _right_vdgroup = _obtain_vdgroups_from_right(True)
            _remove_from_group(_right_vdgroup)

        End Sub

        Public Sub _add_from_other_vdgroups_left()

            _check_undo_vdgroup()
            Dim _left_vdgroup = _obtain_vdgroups_from_left(True)
            _add_from_group(_left_vdgroup)

        End Sub

        Public Sub _add_from_other_vdgroups_right()

            _check_undo_vdgroup()
            Dim _right_vdgroup = _obtain_vdgroups_from_right(True)
            _add_from_group(_right_vdgroup)

        End Sub

        Public Sub _make_central_switchboard(ByVal _former_central_switchboard As SwitchBoardOM)

            _check_undo()

            'removes all others link points from each of the objects in the group, then central switchboard property is set to true
            'then add from other_vdgroups()
            If _former_central_switchboard IsNot Nothing Then
                _former_central_switchboard._remove_from_other_vdgroups()
            End If

            _make_not_central_switchboard_left()
            _make_not_central_switchboard_right()

            ' Order matters: the former central board drops its links, both sides lose the central
            ' flag, and only then is this board marked central. The remove-then-add pair clears
            ' links this board already held before it adds them again for the current chain.
            _central_switchboard._val = True
            _remove_from_other_vdgroups()
            _add_from_other_vdgroups()

        End Sub

        ReadOnly Property _is_central() As Boolean
            Get
                If _central_switchboard IsNot Nothing Then
                    ' A board counts as central when flagged so or when in presentation mode, and
                    ' always when it has no _central_switchboard holder.
                    Return _central_switchboard._val OrElse _presentation_mode
                End If
                Return True 'for now
            End Get
        End Property

        Protected Function _condition_for_managed_conductors() As Object

            Dim _condc_rt As Object

            If LayoutManager IsNot Nothing Then
                'We are adjusting the condition
                With LayoutManager
                    ' Or evaluates both comparisons. The result is True when this board's
                    ' orientation type matches the layout manager's, directly or mirrored.
                    _condc_rt = Orientation.GetType = .Orientation.GetType Or Orientation.GetType = Algo._mirror(.Orientation).GetType
                    Return _condc_rt
                End With
            End If

            ' With no layout manager the reordering always runs.
            Return True 'for no LayoutManager

        End Function

        Protected Sub _switchboard_reorientation_post_op()
            If LayoutManager IsNot Nothing Then
                LayoutManager._padding_adjustment_handler()
            End If
        End Sub

        Protected Overrides Sub _reorientation_before_layout_operation() 'just before rotations

            _check_undo()

            If _condition_for_managed_conductors() Then
                _perform_supplies_reordering_for_coupled_arrangement()
            End If

        End Sub

        Public Overrides Sub Reorientate(ByVal _matrix As Matrix, Optional ByVal _upstream As Boolean = True, Optional ByVal _layout As Boolean = True, Optional ByVal _reapply_receiver As Boolean = True)
            'obtain the central switchboard
            'whenever this occurs, then the orientation of all other switchboard reorients
            If _is_central Then
                MyBase.Reorientate(_matrix, _upstream, _layout, _reapply_receiver)
            Else
                ' A board that is not central passes the rotation to the central board, so the
                ' whole coupled chain turns as one.
                Dim _switchboard = CType(_obtain_central_switchboard(), LayoutOM)
                _switchboard.Reorientate(_matrix, _upstream, _layout, _reapply_receiver)
            End If
        End Sub

        Public Overrides Sub _copy_from_conductor_paddings(ByVal _circuit As LayoutOM, ByVal _old_ecs As Matrix, ByVal _new_ecs As Matrix)
            'nothing since from left side we are not getting padding of conductors
        End Sub

        Public Sub _make_previous_switchboard(ByVal _switchboard As SwitchBoardOM)

            'on the next switchboard this is the property that makes us know
            'wheter we are coupled on the left side
            _check_undo()
            ' A newly linked neighbour has no earlier active state, so the formerly-active flag
            ' for that side is reset.
            _previous_switchboard._val = _switchboard
            _formerly_active_to_left = False
            AfterModification()

        End Sub

        Protected Sub _make_next_switchboard(ByVal _switchboard As SwitchBoardOM)

            ''This happens on the leftside switchboard, the normal one
            _check_undo()
            _next_switchboard._val = _switchboard
            _formerly_active_to_right = False 'for the moment
            AfterModification()

        End Sub

        ''' <summary>
        ''' Utilized on coupling switchboards, to remove all the coupling devices
        ''' </summary>
        ''' <param name="s"></param>
        ''' <remarks></remarks>
        Protected Sub _remove_devices_from_coupling_swb(ByVal s As SwitchBoardOM)

            Dim db = CType(s.TreeNode, db)
            ' A coupling board carries no incoming RCD, CPD, earth, SC or isolating switch, and
            ' its conductor is hidden.
            CType(db, element)._use_rcd = False
            CType(db, element)._useCPD = False
            db._useIncomerEarth = False
            db._useIncomerSC = False
            db._use_isolating_switch = False
            db._HideConductor = True

        End Sub


        ''' <summary>
        ''' Creates the coupling switchboard for the next switchboard
        ''' </summary>
        ''' <remarks></remarks>
        Protected Sub _create_switchboard_for_next_switchboard()

            _check_undo()
            _switchboard_next._val = _create_switchboard() 'this is not a leftside switchboard but a rightside
            _remove_devices_from_coupling_swb(_switchboard_next._val) 'we remove the coupled devices
            _switchboard_next._val._undo_active = True

        End Sub

        Protected Sub _create_switchboard_for_previous_switchboard()

            _check_undo()
            _switchboard_previous._val = _create_switchboard()
            _remove_devices_from_coupling_swb(_switchboard_previous._val)
            _switchboard_previous._val._undo_active = True

        End Sub

        Private Sub _create_switchboard_for_previous_switchboard_ifc() Implements SwitchBoardOM._create_switchboard_for_previous_switchboard
            _create_switchboard_for_previous_switchboard()
        End Sub

        Protected Sub _prepare_for_coupling()

            'called before doing anything the coupling operation on the source
            _check_undo()
            Internal._initialize_next_array()
            Internal._make_coupler_open()

        End Sub

        Public Sub _initialize_previous_array()
            _check_undo()
            Internal._initialize_previous_array()
        End Sub

        Protected Sub _check_for_layer(ByVal _circuit As CircuitOM, ByVal _direction As Boolean)

            'Boolean _direction true means left switchboard, if it is not left then it means next switchboard
            'this happens at opening operation on the source
            Dim _root_container As RootContainer = _obtain_root_container()

            Dim _layer As vdPrimaries.vdLayer = _circuit.Layer

            ' Only circuits already keyed in the root container are recorded. True records to the
            ' left dictionary, False to the right.
            If _root_container._contains_key(_circuit) Then

                If _direction Then
                    _add_to_layers_dictionary_from_left(_root_container, _layer)
                Else
                    _add_to_layers_dictionary_from_right(_root_container, _layer)
                End If

            End If

        End Sub

        Public Sub _remove_conductor_paddings()
            'remove all tree paddings from the previously coupled arrangement

            Dim _supply As LayoutOM
            _check_undo()
            For _si As Integer = 0 To _supplies.Length - 1 Step 1
                _supply = _supplies(_si)
                If _supply IsNot Nothing Then
                    ' _supplies_indices is matched to _supplies by position, and empty slots are
                    ' skipped.
                    _remove_conductor_padding(_supply, _supplies_indices(_si))
                End If
            Next


        End Sub

        ''' <summary>
        ''' Removes all conductors that are not in the same layer with the current switchboard
        ''' </summary>
        ''' <remarks></remarks>
        Protected Sub _remove_conductors_other_layers()

            'remove all conductors in other layer
            'we gotta go through the supplies
            Dim _supply As CircuitOM
            For _si As Integer = 0 To _supplies.Length - 1 Step 1

                _supply = _supplies(_si)

                If _supply IsNot Nothing Then
                    'note that if that is performed on the next switchboard something like that
                    If Not _supply.Layer Is Layer Then
                        'remove conductors only if it has got
                        With Source
                            .DeleteConductor(_si)
                        End With
                    End If
                End If

            Next

        End Sub

        Protected Sub _remove_next_switchboard_from_layers_dictionary(ByVal _switchboard As SwitchBoardOM)
            _obtain_root_container()._remove_from_layers_dictionary(_switchboard)
        End Sub

        Public Sub _install_next_switchboard(ByVal _switchboard As SwitchBoardOM) Implements SwitchBoardOM._install_next_switchboard

            'new options for coupling
            If _switchboard Is Nothing Then
                ' With no board given, a copy without children is made, with a new db mirrored
                ' from this board's tree node, and it is linked back to this board.
                _switchboard = CType(clone_no_children(), SwitchBoardOM)
                _switchboard.TreeNode = New db
                _switchboard.TreeNode._mirror(TreeNode)
                _switchboard._make_previous_switchboard(Me)
            End If

            'all operation on the left switchboards must be performed on the most central switchboard

            _check_undo()

            'first go through vdgroups
            Dim _switchboard_left As SwitchBoardOM = _obtain_central_switchboard_left()
            _formerly_active_to_right = False
            ' The left central board drops its group links before the chain changes. It adds them
            ' back after the new board is linked and its entries are removed from the layers
            ' dictionary.
            _switchboard_left._remove_from_other_vdgroups() 'removing the left from the _switchboard_left
            _make_next_switchboard(_switchboard)

            _switchboard_left._make_central_switchboard(_switchboard_left) 'is the central one in this moment 

            ' Each side gets its own coupling board. This board's coupling board sits on the next
            ' side, and the new board's sits on its previous side.
            _create_switchboard_for_next_switchboard()
            _switchboard._create_switchboard_for_previous_switchboard()

            ' Set again after the coupling boards exist. This also resets the new board's
            ' formerly-active-to-left flag.
            _switchboard._make_previous_switchboard(Me) 'the new next_switchboard is ourself

            _switchboard._initialize_previous_array()

            'ne must remove the layout manager on the current switchboard and just
            _switchboard._remove_layout_manager()

            'remove the conductor paddings
            _switchboard._remove_conductor_paddings()

            'remove previos empty dangling supply
            _remove_next_switchboard_from_layers_dictionary(_switchboard)
            _switchboard_left._add_from_other_vdgroups()
            _reset_coords()
            ' The coupler starts open, so neither board feeds the other right after coupling.
            _prepare_for_coupling()
            _place_next_switchboard()
            _padding_adjustment_handler()
            If LayoutManager IsNot Nothing Then LayoutManager._padding_adjustment_handler()
            Update()
            _RunLayout()
            RaiseNeedLayout()
            _switchboard.RaiseDrawConductor()

        End Sub

        Protected Function _first_available_supply(ByRef index As Integer) As LayoutOM

            ' When every slot is Nothing the loop runs to the end, index is left at
            ' _supplies.Length and the result is Nothing. Example: three empty slots give index 3.
            For index = 0 To _supplies.Length - 1 Step 1
                If Not _supplies(index) Is Nothing Then
                    _first_available_supply = _supplies(index)
                    Exit For
                End If
            Next

        End Function

        Protected Sub _repair_pages(ByVal _former_central_switchboard As SwitchBoardOM)

            'we gonna repair the layers dictionary
            With _obtain_root_container()
                ' When the layout manager sits on another layer, this board is moved back onto its
                ' own layer in the root container.
                If Not _layout_manager._val.Layer Is Layer Then
                    ._appoint_new_circuit_to_layer(Me, Layer)
                End If
            End With

        End Sub

        Protected Function _remove_previous_switchboard_internal() As Boolean

            'the vdgroup stuf takes place here
            'in this case the current supply is going to do the operation over another current.
            _check_undo()
            'all operations must end in the most central switchboard

            Dim _former_central_switchboard As SwitchBoardOM = _obtain_central_switchboard()
            _previous_switchboard._val = Nothing

            _switchboard_previous._val = Nothing

            'we gotta avoid playing with the current vdgroup of the switchboard left
            'in the new form the vdgroup stays in the place it was
            _remove_all_references_previous()

            ' If nothing to the right is central any more, this board takes over as central and
            ' the former central board gives up its group links.
            If _obtain_central_switchboard_right() Is Nothing Then
                _make_central_switchboard(_former_central_switchboard)
            End If

            _obtain_central_switchboard()._add_from_other_vdgroups()

            Dim _is_on_pages_section As Boolean = _check_layout_manager()

            _repair_pages(_former_central_switchboard)
            _reset_coords()

            _padding_adjustment_handler()
            If LayoutManager IsNot Nothing Then LayoutManager._padding_adjustment_handler()
            ' The previous side pairs with the "a" coupler devices and the next side with the "b"
            ' devices, as in _reset_coupled_devices_previous and _reset_coupled_devices_next.
            Internal._remove_all_coupler_devices_a()
            AfterModification()
            Return True

        End Function

        Public Function _remove_previous_switchboard() As Boolean Implements SwitchBoardOM._remove_previous_switchboard
            _check_undo()
            Return _remove_previous_switchboard_internal()
        End Function

        Protected Sub _check_central()
            'check if there is some switchboards on the left of OUR switchboard if not, then we are the central switchboard
            If _obtain_central_switchboard_left() Is Nothing Then
                _check_undo()
                _make_central_switchboard(Nothing)
            End If
        End Sub

        Protected Sub _manage_vdgroup_for_decoupling_left()

            'remove all the subgroups on the lefgroup
            'The coupler devices are taken into account at this moment
            _check_undo()
            _remove_from_other_vdgroups_left()

        End Sub

        Private Sub _manage_vdgroup_for_decoupling_left_ifc() Implements SwitchBoardOM._manage_vdgroup_for_decoupling_left
            _manage_vdgroup_for_decoupling_left()
        End Sub

        Protected Sub _manage_vdgroup_for_decoupling_right()

            'At actvating and deactivatin time the coupling devices are taken into account
            'Coupling operation doesn't happen but decoupling operation, so our management is really simple
            _check_undo()
            _remove_from_other_vdgroups_right()

        End Sub

        Private Sub _manage_vdgroup_for_decoupling_right_ifc() Implements SwitchBoardOM._manage_vdgroup_for_decoupling_right
            _manage_vdgroup_for_decoupling_right()
        End Sub

        Public Sub _remove_next_switchboard_internal(Optional ByVal _clear_next_switchboard As Boolean = True)

            _check_undo()
            'all operation must be obtained by the central switchboard
            'conductors do not taken into account although, so each switchboard is going to update its conductors after doing the operation.
            'managing the vdgroup

            Dim _next_switchboard_active As SwitchBoardOM = _get_active_next()
            Dim _switchboard_central = _obtain_central_switchboard()
            ' The central board removes its group links while the chain is still intact and adds
            ' them back after the links are cleared, so the groups match the shortened chain.
            _switchboard_central._remove_from_other_vdgroups()

            _next_switchboard._val = Nothing
            _switchboard_next._val = Nothing
            _remove_all_references_next()
            'IMPORTANT: NOW IS BETTER TO CONTROL MANUALLY AFTER DECOUPLING THE VDGROUP
            _switchboard_central._add_from_other_vdgroups()

            ' And evaluates both sides, so the active next board must be set here even when
            ' _clear_next_switchboard is False. The neighbour is told to drop its previous link
            ' only while it is not being disposed, and it is laid out again only if that removal
            ' returns True.
            If _clear_next_switchboard And Not _next_switchboard_active._disposing Then
                If _next_switchboard_active._remove_previous_switchboard Then _next_switchboard_active.RaiseNeedLayout()
            End If

            Internal._remove_all_coupler_devices_b()
            _padding_adjustment_handler()

            If LayoutManager IsNot Nothing Then LayoutManager._padding_adjustment_handler()

            _reset_coords()
            AfterModification()

        End Sub

        Public Sub _remove_next_switchboard(Optional ByVal for_orphan As Boolean = False)

            _check_undo()
            Dim _next_switchboard_active As SwitchBoardOM = _get_active_next()
            Dim _undo_id As Integer

            ' Decoupling is refused while the coupler is closed in either direction, that is,
            ' while either board feeds from the other. With for_orphan the refusal makes no
            ' message.
            If _active_supply._val Is _next_switchboard_active Or _next_switchboard_active.ActiveSupply Is Me Then
                If Not for_orphan Then MessageBox.Show("Operation cannot be performed until coupler is made open.", "Coupling", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                Dim _tree_view As ElectricalOMCommon.Tree.TreeView = _obtain_tree_view()
                ' The whole decoupling forms one undo step named "Decoupling", and conductor
                ' redraws are held back until _remove_next_switchboard_internal returns.
                _tree_view._RaiseNeedsBeginUndo("Decoupling", False, _undo_id)
                Functions.SkipRaiseDrawConductor = True
                _remove_next_switchboard_internal(True)
                Functions.SkipRaiseDrawConductor = False
                _tree_view._RaiseNeedsEndUndo(_undo_id)
            End If

        End Sub

        ReadOnly Property _coupled() As Boolean Implements SwitchBoardOM._coupled
            Get
                Return _next_switchboard._val IsNot Nothing
            End Get
        End Property

        ReadOnly Property _coupled_previously() As Boolean Implements SwitchBoardOM._coupled_previously
            Get
                Return _previous_switchboard._val IsNot Nothing
            End Get
        End Property

        ReadOnly Property _coupled_after() As Boolean Implements SwitchBoardOM._coupled_after
            Get
                ' Same test as _coupled, which is true only when a next board is linked.
                Return _next_switchboard._val IsNot Nothing
            End Get
        End Property

        Public Overrides Sub _handle_cpd_from_source(ByVal node As element)

            _check_undo()

            Dim _node As element = node
            Dim _switchboard = _get_active_next()
            Dim _switchboard_previous = _get_active_previous()
            Dim _desc As String, _spec As String

            ' When this board is fed from its next neighbour, the CPD settings are pushed to that
            ' board as CoupledSide.Before, because this board sits before it. When fed from the
            ' previous neighbour they go as CoupledSide.After. Nothing for both strings is passed
            ' when CPD is off. Exit Sub skips the base handling in both coupled cases.
            If ActiveSupply Is _switchboard Then

                Dim _tag = CType(node, ElectricalOMCommon.Tree.TreeNode).Tag

                If _node.useCPD Then

                    _desc = CStr(_node.DeviceInSC.SymbolName.Clone)
                    _spec = CStr(_node.DeviceInSC.getShortDescription(_node.DeviceSettings, _node.CPDPoles, _node.ParallelProtection, _node._AFDD, _node._rcbo_type, , , True, , _node.HideKA).Clone)
                    _switchboard._handle_coupled_sc(node, _desc, _spec, CoupledSide.Before, False)

                Else

                    'i dont know
                    _switchboard._handle_coupled_sc(node, Nothing, Nothing, CoupledSide.Before, False)

                End If

                Exit Sub

            ElseIf ActiveSupply Is _switchboard_previous Then

                Dim _tag = CType(node, ElectricalOMCommon.Tree.TreeNode).Tag

                If _node.useCPD Then

                    _desc = CStr(_node.DeviceInSC.SymbolName.Clone)
                    _spec = CStr(_node.DeviceInSC.getShortDescription(_node.DeviceSettings, _node.CPDPoles, _node.ParallelProtection, _node._AFDD, _node._rcbo_type, , , True, , _node.HideKA).Clone)
                    _switchboard_previous._handle_coupled_sc(node, _desc, _spec, CoupledSide.After, False)

                Else

                    'i dont know
                    _switchboard_previous._handle_coupled_sc(node, Nothing, Nothing, CoupledSide.After, False)

                End If

                Exit Sub

            End If

            'we perform normal calling
            MyBase._handle_cpd_from_source(node)

        End Sub

        Public Overrides Sub _handle_rcd_from_source(ByVal node As element)

            _check_undo()

            Dim _node As element = node
            Dim _switchboard = _get_active_next()
            Dim _switchboard_previous = _get_active_previous()
            Dim _desc As String, _spec As String

            ' Same routing as _handle_cpd_from_source, for the RCD and earth settings.
            If ActiveSupply Is _switchboard Then

                Dim _tag = CType(node, ElectricalOMCommon.Tree.TreeNode).Tag

                If _node.use_rcd Then

                    _desc = CStr(_node.DeviceInRCD.SymbolName.Clone)
                    _spec = CStr(_node.getUseRCDDescription(False, True).Clone)
                    _switchboard._handle_coupled_earth(node, _desc, _spec, CoupledSide.Before, False)

                Else

                    'i dont know
                    _switchboard._handle_coupled_earth(node, Nothing, Nothing, CoupledSide.Before, False)

                End If

                Exit Sub

            ElseIf ActiveSupply Is _switchboard_previous Then

                Dim _tag = CType(node, ElectricalOMCommon.Tree.TreeNode).Tag

                If _node.use_rcd Then

                    _desc = CStr(_node.DeviceInRCD.SymbolName.Clone)
                    _spec = CStr(_node.getUseRCDDescription(False, True).Clone)
                    _switchboard_previous._handle_coupled_earth(node, _desc, _spec, CoupledSide.After, False)

                Else

                    'i dont know
                    _switchboard_previous._handle_coupled_earth(node, Nothing, Nothing, CoupledSide.After, False)

                End If

                Exit Sub

            End If

            'we perform normal calling
            MyBase._handle_rcd_from_source(node)

        End Sub

        Public Function _find_formerly_active_right() As Boolean
            Return _formerly_active_right._val
        End Function

        Public Function _find_formerly_active_left() As Boolean
            Return _formerly_active_left._val
        End Function

        Protected Overloads Sub _maintain_devices_internal(ByVal _other_node As db)

            'why do we need to do something like that? why is the auto commit setting ?
            Dim db = CType(TreeNode, db)
            ' The flag stays set only while usage and ids are copied from the other node, and it
            ' is cleared straight after.
            CType(db, element)._pre_make_close_op = True

            ' Usage is copied before the device ids.
            _copy_node_protective_devices_usage_internal(_other_node, db)
            _copy_node_protective_devices_ids(_other_node, db)

            CType(db, element)._pre_make_close_op = False

        End Sub

        Protected Sub _maintain_coupled_devices_next()

            _check_undo()

            ' Devices are carried over only when the board was active to this side before.
            ' Otherwise this board keeps its own settings.
            If _find_formerly_active_right() Then
                'We keep the active supply on the same place as it was before
                Dim _switchboard_next = _get_active_next()
                Dim _other_node = CType(_switchboard_next._previous_board.TreeNode, db)
                _maintain_devices_internal(_other_node)
            End If


        End Sub

        Protected Sub _maintain_coupled_devices_previous()

            _check_undo()

            If _find_formerly_active_left() Then
                Dim _switchboard_previous = _get_active_previous()
                Dim _other_node = CType(_switchboard_previous._next_board.TreeNode, db)
                _maintain_devices_internal(_other_node)
            End If

        End Sub

        Public Sub _coupler_devices_reversed_a(ByVal _reversed As Boolean)
            _check_undo()
            Internal._coupler_devices_reversed_a(_reversed)
        End Sub

        Public Sub _coupler_devices_reversed_b(ByVal _reversed As Boolean)
            _check_undo()
            Internal._coupler_devices_reversed_b(_reversed)
        End Sub


        ''' <summary>
        ''' It makes sense when coupler is closed only
        ''' </summary>
        ''' <remarks></remarks>
        Protected Sub _qmake_closed_next()

            ' Nothing to do if this board already feeds from the active next board.
            If ActiveSupply Is _get_active_next() Then
                Exit Sub
            End If

            _check_undo()
            Dim _boardx As SwitchBoardOM = Nothing
            Dim _boardz As SwitchBoardOM = Nothing

            Dim _board = CType(_switchboard_next._val, SourceToSupply(Of SourceType, ContainerType))
            'we are going to make coupled conductor handling before make closed conductor

            _boardx = _board._get_active_next()

            _handle_coupled_conductor(Nothing, Nothing, Nothing, CoupledSide.After)

            'must handle before doing the operation
            _boardz = _get_active_next()
            Dim _root_container As RootContainer = _obtain_root_container()
            Dim _has_group_object As Object = _root_container._contains_object(_board)
            ' The flag is read here because it is set to False a few lines below, and its earlier
            ' value decides whether _shift_down runs.
            Dim _was_active_to_right As Boolean = _formerly_active_to_right
            _coupling_swb_care(_board) 'check reset property
            'IMPORTANT: Treat the disposing differently, just because we would like to change supplies
            'ALSO Using the Make_Close_Post_Op() method just to disable the -TopNodeSwitch and -LastExtendedNodeC. (never is the PostOp applied)
            'here we need to know if the node is selected
            Dim _group_id As Guid
            ' _group_id starts empty, and the same variable is handed to _make_closed_post_op
            ' after the close.
            _open_close_pre_op(_group_id, _root_container, _board, False, True)
            'We are not reconstructing the Tree */TopNode.*
            'We are transfering the entire
            _formerly_active_to_right = False
            _boardz._formerly_active_to_left = True
            _board.MakeClosedForNextSwitchboard()
            _make_closed_post_op(_board, _boardz, -1, _obtain_root_container, _group_id)
            ' False selects the next side here. _qmake_closed_previous passes True for the
            ' previous side.
            _copy_coupling_board_devices(False)

            If _was_active_to_right Then
                ''We are not shifting node conductor to upper nodes',
                ''this operation is because Manage node appears to be extremely important in this case'.
                _shift_down()
                'Since shift down action is performed to shift down conductors(hidden conductors) and
                'connectors(pointer connectors), and to a lesser degree...conductors in the case of
                'that one of hidden conductors cannot satisfy the _node.IsEmpty() condition.
            End If

        End Sub

        Private Sub _qmake_closed_next_ifc() Implements SwitchBoardOM._qmake_closed_next
            _qmake_closed_next()
        End Sub

        ''' <summary>
        ''' this case the switchboard is being activated as right supply +1
        ''' </summary>
        ''' <remarks></remarks>
        Protected Sub _qmake_closed_previous()
            ' Nothing to do if this board already feeds from the active previous board.
            If ActiveSupply Is _get_active_previous() Then
                Exit Sub
            End If

            _check_undo()
            Dim _boardx As SwitchBoardOM = Nothing
            Dim _boardz As SwitchBoardOM = Nothing
            Dim _board = CType(_switchboard_previous._val, SourceToSupply(Of SourceType, ContainerType))

            _boardx = _board._get_active_previous()
            _handle_coupled_conductor(Nothing, Nothing, Nothing, CoupledSide.Before) 'we dont have any supply at the left side so that is normal to put as null

            _boardz = _get_active_previous() 'current formerly active to left
            Dim _root_container As RootContainer = _obtain_root_container()
            ' Read before it is reset below, because it decides whether _shift_down runs.
            Dim _was_active_to_left As Boolean = _formerly_active_to_left
            _coupling_swb_care(_board) 'check reset property obtention from the extended property
            'IMPORTANT: Treat the disposing differently, just because we would like to change supplies
            'ALSO Using the Make_Close_Post_Op() method just to disable the -TopNodeSwitch and -LastExtendedNodeC. (never is the PostOp applied)
            'here we need to know if the node is selected
            Dim _group_id As Guid
            _open_close_pre_op(_group_id, _root_container, _board, False, True)
            'We are not reconstructing the Tree */TopNode.*
            'We are transfering the entire
            _formerly_active_to_left = False
            _boardz._formerly_active_to_right = True
            _board.MakeClosedForPreviousSwitchboard()
            _make_closed_post_op(_board, _boardz, -1, _obtain_root_container, _group_id)
            _copy_coupling_board_devices(True)

            If _was_active_to_left Then
                _shift_down()
            End If

        End Sub

        Private Sub _qmake_closed_previous_ifc() Implements SwitchBoardOM._qmake_closed_previous
            _qmake_closed_previous()
        End Sub


        Public Sub _copy_coupling_board_devices(ByVal right As Boolean)

            If right Then
                Dim _switchboard_previous = CType(Me._switchboard_previous._val, SourceToSupply(Of SourceType, ContainerType))
                Dim _db = CType(_switchboard_previous._get_active_previous.SwitchboardNext.TreeNode, db)
                _switchboard_previous._exchange_couple_switchboard_devices(_db, CType(_switchboard_previous.TreeNode, db))
            Else
                Dim _switchboard_next = CType(Me._switchboard_next._val, SourceToSupply(Of SourceType, ContainerType))
                Dim _db = CType(_switchboard_next._get_active_next.SwitchboardPrevious.TreeNode, db)
                _switchboard_next._exchange_couple_switchboard_devices(_db, CType(_switchboard_next.TreeNode, db))
            End If
        End Sub

        Public Overrides ReadOnly Property SwitchboardspX() As Double
            Get
                Dim _central_switchboard As SwitchBoardOM = _obtain_central_switchboard()
                If Not _central_switchboard Is Me Then
                    If _central_switchboard Is Nothing Then
                        Return 0
                    End If
                    ' Boards that are not central report the central board's spacing, so the whole
                    ' chain shares one value. It is 0 when no central board is found.
                    Return _central_switchboard.SwitchboardspX
                Else
                    Return MyBase.SwitchboardspX
                End If
            End Get
        End Property

        Public Overrides ReadOnly Property SwitchboardspY() As Double
            Get
                Dim _central_switchboard As SwitchBoardOM = _obtain_central_switchboard()
                If Not _central_switchboard Is Me Then
                    If _central_switchboard Is Nothing Then
                        Return 0
                    End If
                    Return _central_switchboard.SwitchboardspY
                Else
                    Return MyBase.SwitchboardspY
                End If
            End Get
        End Property


        ''' <summary>
        ''' Obtins the previous switchboard of Me switchboard
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ReadOnly Property SwitchboardPrevious() As CircuitOM
            Get
                Return _switchboard_previous._val
            End Get
        End Property

        ReadOnly Property SwitchboardNext() As CircuitOM
            Get
                Return _switchboard_next._val
            End Get
        End Property

        Public Sub UpdatePowerSources()

            For Each _circuit In Supplies

                If TypeOf _circuit.Internal Is PowerSource Then

                    ' Each power-source supply's layout is refreshed before this board, so this
                    ' board lays out against the refreshed sources.
                    Dim _layout As LayoutOM = CType(CType(_circuit.Internal, PowerSource).ref.Group, LayoutOM) 'Should be, because power source doesn't have enter init method

                    _layout.Update()
                    _layout.Regrow()
                    _layout._RunLayout()

                End If

            Next

            Me.Update()
            Me.Regrow()
            Me._RunLayout()

        End Sub

        Protected Sub _coupled_devices_reparations()

            'operations for previous operation
            Source.CPDHandler()
            Source.RCDHandler()
            Source.IncomerIsolatorHandler()
            Source.IncomerEarthHandler()
            Source.IncomerSCHandler()
            Source.HideConductorHandler()

        End Sub

        Public Sub _reset_coupled_devices_previous()

            Internal._remove_all_coupler_devices_a()
            Internal._initialize_previous_array()

        End Sub

        Public Sub _reset_coupled_devices_next()

            Internal._remove_all_coupler_devices_b()

        End Sub

        Protected Sub _copy_protective_devices_information(ByVal _supply As db)
            _copy_node_protective_devices_usage_internal(_supply, CType(TreeNode, db))
            _copy_node_protective_devices_ids(_supply, CType(TreeNode, db))
        End Sub


    End Class

End Namespace
