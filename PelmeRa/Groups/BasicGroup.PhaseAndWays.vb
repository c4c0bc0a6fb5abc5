Imports ElectricalOMCommon
Imports ElectricalOMCommon.Elements
Imports ElectricalOMCommon.Undo
Imports PelmeRa.Elements
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry

Namespace Groups
    Partial Public MustInherit Class BasicGroup(Of SourceType As {Class, FeederOM, New})
        Implements GroupOM, CircuitOM, IEnumerable(Of gPoint), System.Runtime.Serialization.ISerializable, IUndoRedo, IUndoHistoryOwner

        Public Overridable Property IsManualMode As Boolean Implements CircuitOM.IsManualMode
            Get
                Return Source.IsManualMode
            End Get
            Set(value As Boolean)
                ' An undo step is recorded only for a real change. Setting the same value adds no
                ' history.
                If Source.IsManualMode <> value Then
                    _check_undo()
                    Source.IsManualMode = value
                End If
            End Set
        End Property

        Public Overridable Property TreeNode As ElectricalOMCommon.Tree.TreeNode Implements Primitives.CircuitOM.TreeNode
            Get
                Return _source.TreeNode
            End Get
            Set(value As ElectricalOMCommon.Tree.TreeNode)
                ' Unlike IsManualMode, an undo step is recorded even when the same node is
                ' assigned.
                _check_undo()
                _source.TreeNode = value
            End Set
        End Property

        Public Overridable Sub EnableRaiseDrawConductorAbove(ByVal _guid As Guid) Implements Primitives.GroupOM.EnableRaiseDrawConductorAbove
            ' Only the token returned by DisableRaiseDrawConductorAbove can re-enable redraw. Any
            ' other Guid is ignored.
            If _no_raise_draw_conductor_above_lock IsNot Nothing AndAlso
                _guid.Equals(_no_raise_draw_conductor_above_lock) Then 'req'd
                _no_raise_draw_conductor_above_lock = Nothing
            End If
        End Sub

        Public Overridable Function DisableRaiseDrawConductorAbove() As Guid Implements Primitives.GroupOM.DisableRaiseDrawConductorAbove
            ' While redraw is already disabled, no new token is issued. Only the first caller can
            ' lift the lock.
            If _no_raise_draw_conductor_above_lock Is Nothing Then '    req'd
                _no_raise_draw_conductor_above_lock = Guid.NewGuid
                Return _no_raise_draw_conductor_above_lock
            End If
        End Function

        ''' <summary>
        ''' Redraws this conductor and then walks up through the parents. The climb stops at a group
        ''' on another layer unless force is set, and force is passed up with it.
        ''' </summary>
        Public Overridable Sub RaiseDrawConductorAbove(Optional force As Boolean = False) Implements Primitives.GroupOM.RaiseDrawConductorAbove
            If _no_raise_draw_conductor_above_lock IsNot Nothing Then
                Return

            ElseIf IsManualMode Then
                Return

            End If

            Call RaiseDrawConductor()

            'FIRST OF ALL ITS Parent // 2017: orphans dont have parent
            Dim x = _effective_group()

            ' Orphan groups have no effective group, so the climb ends here.
            Dim lr As LayoutOM
            If x IsNot Nothing Then

                lr = x 'Parent

            Else

                lr = Nothing

            End If

            If lr IsNot Nothing Then
                If lr.Layer Is Layer OrElse force Then
                    CType(lr, GroupOM).RaiseDrawConductorAbove(force)

                End If

            End If

        End Sub

        ''' <summary>
        ''' Each section is added before its own downstream sections, giving a depth-first order.
        ''' </summary>
        Protected Function _obtain_downstream_sections() As List(Of BusBarTrunkingSectionOM)
            Dim rt As New List(Of BusBarTrunkingSectionOM) 'DEFAULT

            Dim atm As CircuitOM
            For j As Integer = 0 To Atoms.Length - 1
                atm = Atoms(j)

                If TypeOf atm Is BusBarTrunkingSectionOM Then
                    rt.Add(CType(atm, BusBarTrunkingSectionOM))

                    rt.AddRange(CType(atm, GroupOM)._obtain_downstream_sections)


                End If

            Next

            Return rt

        End Function

        Private Function _obtain_downstream_sections_IGS() As List(Of BusBarTrunkingSectionOM) Implements GroupOM._obtain_downstream_sections
            Return _obtain_downstream_sections()
        End Function


        ''' <summary>
        ''' Finds the circuit that occupies a slot, including a multi-phase circuit that starts in
        ''' an earlier slot and spans this one.
        ''' </summary>
        Public Function _occupying_circuit_from_index(ByVal _index As UInteger) As CircuitOM Implements Primitives.GroupOM._occupying_circuit_from_index
            Dim wc = TryCast(Atoms, WaysContainer(Of CircuitOM))
            '   circuit at index

            Dim rc = _obtain_root_container()
            If rc IsNot Nothing AndAlso rc.AllowMultiTreeSources AndAlso AllSwitchboards IsNot Nothing AndAlso AllSwitchboards.Length > _index Then
                'May 6, 2018: EXPERIMENTAL:

                Dim _idx As Integer = _index

                ' An empty slot may be covered by a three-phase switchboard one or two slots back.
                ' Two back is checked only when the slot just before is empty. Example: 7 and 6
                ' empty, 5 three-phase, so 5 is used.
                If AllSwitchboards(_index) Is Nothing Then
                    If _index > 0 AndAlso AllSwitchboards(_index - 1) IsNot Nothing Then
                        If AllSwitchboards(_index - 1).Phase = Phase.L1L2L3 Then
                            _idx -= 1

                        End If

                    ElseIf _index > 1 AndAlso AllSwitchboards(_index - 2) IsNot Nothing Then
                        If AllSwitchboards(_index - 2).Phase = Phase.L1L2L3 Then
                            _idx -= 2

                        End If

                    End If

                End If

                ' Returned only when the switchboard's node is not attached to any TreeView and it
                ' has an auto spare node. Otherwise the lookup falls through to the container.
                If AllSwitchboards(_idx) IsNot Nothing AndAlso AllSwitchboards(_idx).TreeNode IsNot Nothing AndAlso CType(AllSwitchboards(_idx).TreeNode, System.Windows.Forms.TreeNode).TreeView Is Nothing AndAlso CType(AllSwitchboards(_idx), SwitchBoardOM).AutoSpareNode IsNot Nothing Then
                    Return AllSwitchboards(_idx)

                End If

            End If

            If wc IsNot Nothing Then


                Dim _all_containr = TryCast(AllSwitchboards, WaysContainer(Of CircuitOM))

                If wc._occupied(_index) Or _all_containr._occupied(_index) Then
                    ' The search goes back only to the start of the slot's group of three.
                    ' Example: index 5 gives depth 2, so slots 5, 4 and 3 are checked.
                    Dim depth As Integer = _index Mod 3
                    Dim ai As CircuitOM
                    Dim _sb As SwitchBoardOM

                    For i = 0 To depth
                        ai = wc.Item(_index - i)

                        If ai Is Nothing Then
                            _sb = _all_containr.Item(_index - i)

                            If _sb Is Nothing Then
                                Continue For

                            End If



                            Dim a_atm = _sb.ActiveSwitchboard()

                            If Elements.Functions._single_phase(a_atm.Phase) Then
                                Continue For
                            Else
                                Return a_atm

                            End If
                        End If

                        ' A circuit sitting in the slot itself is returned whatever its phase. An
                        ' earlier circuit is returned only if it is multi-phase, because only then
                        ' does it reach this slot.
                        If i = 0 Or Not Elements.Functions._single_phase(ai.Phase) Then
                            Return ai

                        End If
                    Next
                End If

            Else
                Return _circuit_extended(_index, False)


            End If

            Return Nothing 'SHOULD HAPPEN - MANAGED_INDEX -> UNMANAGED_INDEX

        End Function

        Public Sub ChangeOfKindHandler(_old_phase As Phase) Implements Primitives.CircuitOM.ChangeOfKindHandler
            ' Only floating elements that are not distribution boards are refreshed and regrown.
            If TypeOf TreeNode Is element AndAlso TypeOf TreeNode IsNot DistributionBoard AndAlso CType(TreeNode, element).Floating Then
                SymbolUpdate()
                CType(Me, LayoutOM).Regrow()

            End If

        End Sub

        ''' <summary>
        ''' Operation performed after <see cref="ChangeOfPhaseHandler(Phase)"/>
        ''' has passed the change of phase to the source
        ''' </summary>
        ''' <remarks></remarks>
        Protected Overridable Sub _change_of_phase_handler_post_op()
            ChangeOfPhaseForSwitchboard()

        End Sub

        ''' <summary>
        ''' Event handler for change of phase
        ''' Active for all vdf elements
        ''' </summary>
        ''' <param name="_old_phase"></param>
        ''' <remarks>
        ''' This event-handler applies to all groups, especially a switchboard
        ''' which must update the set-up position
        ''' </remarks>
        Public Overridable Sub ChangeOfPhaseHandler(_old_phase As Phase) Implements Primitives.CircuitOM.ChangeOfPhaseHandler
            ' The source takes the phase change first, so the switchboard step in the post
            ' operation reads the new phase.
            Source.ChangeOfPhaseHandler(_old_phase)

            _change_of_phase_handler_post_op()

        End Sub

        Public Overridable Function _phase_of(ByVal idx As UInteger, ByVal side As FeederSide) As Object
            If side = FeederSide.Two Then
                ' Side-two slots live after the first half of the store. Example: with half length
                ' 6, idx 2 on side Two reads slot 8.
                idx += CObj(Atoms).HalfLength 'desire index must be corrected.
            End If

            ' Returns Nothing for an empty slot and otherwise the boxed Phase, which is why the
            ' result is Object.
            Dim c As CircuitOM = Atoms.ActualStore(idx)
            If c Is Nothing Then
                Return Nothing
            Else
                Return c.Phase
            End If

        End Function

        Public Overridable Sub NeedsRearrangement() Implements GroupOM.NeedsRearrangement
            ' A top-level group has no parent to mark for rearrangement.
            If Me.Group Is Nothing Then
                'NOTHING

            Else
                Me.Group.Rearrangement = True

            End If
        End Sub

        Public Overridable Sub _replace_graphic(_graphic As VDFTypes.BaseShape) Implements Primitives.CircuitOM._replace_graphic

            _source._replace_graphic(_graphic)

        End Sub

        Protected Overridable Function _can_perform_phase_change() As Boolean
            Dim rt As Boolean = True

            Dim ai As GroupOM
            ' Only sub-groups are asked. Plain circuits and empty slots never block a change.
            ' Because And does not short-circuit, every sub-group is asked even after one refuses.
            For i As Integer = 0 To Atoms.Length - 1
                ai = TryCast(Me._circuit_extended(i), GroupOM)

                If ai Is Nothing Then
                    Continue For 'Aug 5, 2018

                End If 'NO CHECK IS PERFORMED DOWNSTREAM

                rt = rt And ai._can_perform_phase_change

            Next

            Return rt

        End Function

        Private Function _can_perform_phase_change_IGS() As Boolean Implements GroupOM._can_perform_phase_change
            Return _can_perform_phase_change()

        End Function

        ''' <summary>
        ''' An Atoms entry wins over a switchboard at the same index. Here only managed switchboards
        ''' are looked up, and a switchboard comes back as its active switchboard.
        ''' </summary>
        Public Function _circuit(ByVal index As UInteger) As CircuitOM Implements Primitives.ExposedGroupOM._circuit
            Dim atm = Atoms(index)
            Dim sb As SwitchBoardOM

            If atm Is Nothing Then

                atm = ManagedSwitchboards(index)

                If atm Is Nothing Then
                    Return Nothing
                Else

                    sb = TryCast(atm, SwitchBoardOM)
                    If sb IsNot Nothing Then
                        Return sb.ActiveSwitchboard

                    Else
                        Return atm

                    End If

                End If

                '   return switchboard

            Else
                sb = TryCast(atm, SwitchBoardOM)
                If sb IsNot Nothing Then
                    Return sb.ActiveSwitchboard

                Else
                    Return atm

                End If

            End If

        End Function

        ''' <summary>
        ''' Shared so that containers can be searched without a group instance. An Atoms entry wins
        ''' over a switchboard at the same index. _include_inactive returns the switchboard object
        ''' itself instead of its active one.
        ''' </summary>
        Public Shared Function _circuit_extended_from_containers(ByVal index As UInteger,
                                                                 _atoms As BasicContainer(Of CircuitOM),
                                                                 _managed_switchboards As BasicContainer(Of CircuitOM),
                                                                 _all_switchboards As BasicContainer(Of CircuitOM),
                                                                 Optional _include_inactive As Boolean = False) As Object

            '   now we have managed-switchboards
            Dim atm = _atoms(index)
            Dim sb As SwitchBoardOM
            If atm Is Nothing Then

                atm = _all_switchboards(index)

                If atm Is Nothing Then
                    Return Nothing
                Else

                    sb = TryCast(atm, SwitchBoardOM)
                    If sb IsNot Nothing Then
                        If _include_inactive Then
                            Return sb

                        Else
                            Return sb.ActiveSwitchboard

                        End If

                    Else
                        Return atm

                    End If

                End If

                '   return switchboard

            Else
                sb = TryCast(atm, SwitchBoardOM)
                If sb IsNot Nothing Then
                    If _include_inactive Then
                        Return sb

                    Else
                        Return sb.ActiveSwitchboard

                    End If

                Else
                    Return atm

                End If

            End If

        End Function

        ''' <summary>
        ''' Takes into account the switchboards, that are managed in switchboard comps
        ''' and also those that are referenced in VDF.
        ''' </summary>
        ''' <param name="index"></param>
        ''' <param name="_include_inactive">inactive switchboards and are not swapped on switchboard element comps</param>
        ''' <returns></returns>
        ''' <remarks>
        ''' 
        ''' What's an inactive switchboard?
        ''' An inactive switchboard, is either an orphan switchboard obj or a swapped one
        ''' referenced in VDF (old) instead of default one set by user (new)
        ''' 
        ''' Only called from sub-group _occupying_circuit functions
        ''' 
        ''' 2023: Nov 30
        ''' Gets called from the Source side for _circuit_extended(upstream_group._occupied point to -> Me)
        ''' in _occupying circuit.
        ''' 
        '''   applied casting below
        '''   CType(extd, FeederOM),,,,,,,,,,,,,,,,,,, assigning self to egrid
        '''   It is messing up the electrical analysis
        '''   Cast leads to wrong behavior related to group's preserve operation
        '''   for egrid
        ''' 
        ''' </remarks>
        Public Function _circuit_extended(ByVal index As UInteger, Optional _include_inactive As Boolean = False) As CircuitOM Implements Primitives.ExposedGroupOM._circuit_extended
            Return _circuit_extended_from_containers(index, Me.List, Me.ListSwitchboards, Me.ListAllSwitchboards, _include_inactive)

        End Function

        ''' <summary>
        ''' setioning for idx, side given inserting of _phase
        ''' called directly from a button on the dialog
        ''' </summary>
        ''' <param name="u"></param>
        ''' <param name="_ph"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function _available_index(ByVal u As UInteger, ByVal _ph As Phase) As Boolean
            ' A slot is free only if Atoms, the managed switchboards and all switchboards each
            ' accept the phase there.
            Return Atoms._available_index(u, _ph) AndAlso
                ManagedSwitchboards._available_index(u, _ph) AndAlso
                AllSwitchboards._available_index(u, _ph)

        End Function

        Private Function _available_index_IGS(ByVal u As UInteger, ByVal _ph As Phase) As Boolean Implements GroupOM._available_index
            Return _available_index(u, _ph)

        End Function

        Protected Function _find_available_index(ByRef _index As Integer, _ph As Phase) As Boolean
            '   first of all find available index
            '   depending on the type of the component
            For _index = 0 To Atoms.Length - 1
                If _available_index(_index, _ph) Then
                    Return True

                End If

            Next


        End Function


        ''' <summary>
        ''' Called after the ways value has been increased.
        ''' 
        ''' Raises the need of spares on the tree-view for the node,
        ''' from the old ways value to the new one.
        ''' </summary>
        ''' <param name="_old_ways_value"></param>
        ''' <param name="_new_ways_value"></param>
        ''' <remarks></remarks>
        Protected Overridable Sub _post_increase_ways(ByVal _node As DistributionBoard, ByVal _old_ways_value As Integer, ByVal _new_ways_value As Integer)
            _obtain_tree_view().RaiseNeedsSpares(_node, _old_ways_value, _new_ways_value)

        End Sub

        ''' <summary>
        ''' Determines the side of this group that supplies the switchboard
        ''' </summary>
        ''' <param name="_switchboard"></param>
        ''' <remarks></remarks>
        Protected Function _side_from_switchboard(ByVal _switchboard As SwitchBoardOM) As FeederSide

            'DETERMINES THE SUPPLY
            For j As Integer = 0 To _switchboard.Supplies.Length - 1
                If _switchboard.Supplies(j) Is Me Then
                    'After supply index
                    Return _side(_switchboard.SuppliesIndexes(j))

                End If

            Next

            Return FeederSide.One

        End Function

        Protected Overridable Sub _increase_ways_value_internal(dbNode As DistributionBoard,
                                          oldWaysValue As Integer,
                                          ByRef newWaysValue As Integer,
                                          _switchboard As SwitchBoardOM,
                                          _side As FeederSide)

            '    NEW WAYS VALUE MAY BE USED IN SERIALIZATION DATA
            newWaysValue = oldWaysValue + 2


            dbNode.ways_value = newWaysValue

        End Sub

        Public Overridable Sub _increase_ways_value(_switchboard As SwitchBoardOM, _side As FeederSide)

            ' TreeNode must be a DistributionBoard, or this cast throws.
            Dim db As DistributionBoard = CType(TreeNode, DistributionBoard)

            Dim oldWaysValue As Integer = db.ways_value, newWaysValue As Integer


            _increase_ways_value_internal(db, oldWaysValue, newWaysValue, _switchboard, _side)

            'WE WOULD HAVE TWO DIFFERENT OVERLOADS,
            'THE INTERNAL WOULD PERFORM THE NEW WAYS VALUES, AND POST WOULD PERFORM NOTHING,
            'ELSE
            'THE POST WOULD DO THE BLOODY WORK

            _post_increase_ways(db, oldWaysValue, newWaysValue)

        End Sub

        Public Overridable Sub _create_position_for_switchboard(ByRef _index As Integer, _switchboard As SwitchBoardOM) Implements Primitives.GroupOM._create_position_for_switchboard
            '   extends ways-value for the current group by two
            '   and returns the first available index

            If Not _find_available_index(_index, _switchboard.Phase) Then

                Call _increase_ways_value(_switchboard, _side_from_switchboard(_switchboard))

                _find_available_index(_index, _switchboard.Phase)

            End If

        End Sub

        Public Function _index_all_switchboards(ByVal _circuit As CircuitOM)
            '   side /is always one

            Dim _switchboard As SwitchBoardOM = TryCast(_circuit, SwitchBoardOM)
            If _switchboard IsNot Nothing Then
                Return AllSwitchboards.IndexOf(_switchboard)

            Else
                Return -1

            End If

        End Function

        ''' <summary>
        ''' If there is a preferred index for the particular switchboard above,
        ''' such index will be returned,
        '''
        ''' otherwise, non-nullable guid will be returned, and index must be an
        ''' available.
        ''' </summary>
        ''' <param name="_switchboard"></param>
        ''' <param name="_index"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function _prefer_index(ByVal _switchboard As SwitchBoardOM, ByVal _index As UInteger) As Guid Implements Primitives.GroupOM._prefer_index

            ' Only one reservation per switchboard at a time. A second request while one is held
            ' gets no usable token and leaves the stored index alone.
            If Not (_preferred_guid.ContainsKey(_switchboard)) Then
                Dim _preferred_guid_value = Guid.NewGuid

                _preferred_index(_switchboard) = _index
                _preferred_guid(_switchboard) = _preferred_guid_value

                Return _preferred_guid_value

            Else
                Return Nothing

            End If

        End Function

        Public Sub _free_index(ByVal _guid As Guid, ByVal _switchboard As SwitchBoardOM) Implements Primitives.GroupOM._free_index
            ' Only the holder of the matching token can release the reservation. Both entries are
            ' removed together.
            If _preferred_index.ContainsKey(_switchboard) Then

                '   used to isolate threads from each other

                If _preferred_guid(_switchboard).Equals(_guid) Then
                    _preferred_index.Remove(_switchboard)
                    _preferred_guid.Remove(_switchboard)

                End If

            End If

        End Sub

        ''' <summary>
        ''' Returns the first index of available index for particular element
        ''' </summary>
        ''' <param name="circuit"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function _index_of(ByVal circuit As CircuitOM) As Integer Implements Primitives.ExposedGroupOM._index_of
            ' Looks in Atoms, then in all switchboards, skipping managed switchboards. Returns -1
            ' when the circuit is in neither.
            Dim IsIndexValue As Integer = Atoms.IndexOf(circuit)

            If IsIndexValue = -1 Then
                Dim _switchboard As SwitchBoardOM = TryCast(circuit, SwitchBoardOM)

                If _switchboard IsNot Nothing Then
                    Return _index_all_switchboards(_switchboard)

                Else
                    Return -1

                End If
            Else
                Return IsIndexValue

            End If

        End Function

        ''' <summary>
        ''' Inclusive
        ''' </summary>
        ''' <param name="circuit"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function _index_of_incl(ByVal circuit As CircuitOM) As Integer Implements Primitives.ExposedGroupOM._index_of_incl
            Dim IsIndexValue As Integer = Atoms.IndexOf(circuit)

            If IsIndexValue = -1 Then
                Dim _switchboard As SwitchBoardOM = TryCast(circuit, SwitchBoardOM)

                If _switchboard IsNot Nothing Then
                    ' Unlike _index_of, managed switchboards are searched between Atoms and all
                    ' switchboards.
                    IsIndexValue = ManagedSwitchboards.IndexOf(_switchboard)
                    If IsIndexValue = -1 Then
                        IsIndexValue = _index_all_switchboards(_switchboard)
                    End If
                    Return IsIndexValue

                Else
                    Return -1

                End If
            Else
                Return IsIndexValue

            End If

        End Function


        ''' <summary>
        ''' Copied from _available-index
        ''' The result is that, returned uint value is available value for any of phases except three (where the rule is different).
        ''' The sole purpose to say the index must be available, is to correctly insert the group into Atoms container
        ''' </summary>
        ''' <returns>
        ''' available uint value
        ''' </returns>
        ''' <remarks></remarks>
        Public Function _first_available_index(_phase As Phase) As UInteger Implements Primitives.GroupOM._first_available_index

            ' Unlike _available_index, this check skips ManagedSwitchboards.
            Dim index As Integer, _available As Boolean

            For index = 0 To Atoms.Length - 1
                If Atoms._available_index(index, _phase) And AllSwitchboards._available_index(index, _phase) Then
                    _available = True
                    Exit For
                End If
            Next

            If _available Then
                Return index

            End If

            Dim p As Phase = Me.Phase

            ' With no free slot, a three-phase group grows by three slots and a single-phase group
            ' by one, and the first new slot is returned. Example: length 12 in a three-phase
            ' group resizes to 15 and returns 12. The growth follows this group's phase, not
            ' _phase.
            If p = Phase.L1L2L3 Then

                Dim i As Long = Atoms.Length + 3
                Resize(i)
                Return i - 3L

            Else
                Dim i As Long = Atoms.Length + 1
                Resize(i)
                Return i - 1L

            End If

        End Function

        ''' <summary>
        ''' Given index is a node-index
        ''' It is usually what is found from VDF file
        ''' </summary>
        ''' <param name="index"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overridable Function _internal_index(ByVal index As UInteger) As UInteger Implements Primitives.ExposedGroupOM._internal_index

            ' In the base class the node index and the internal index are the same.
            Return index

        End Function

        Public Overridable Sub ChangeOfPhaseForSwitchboard() Implements Primitives.CircuitOM.ChangeOfPhaseForSwitchboard

            ' Without a parent group there is no position to realign.
            If Group Is Nothing Then
                Return

            End If

            '   ELEMENT IS, done, checked for ue
            PhaseFunction.ChangeOfPhaseForSwitchboardHandler(Me, Group, CType(TreeNode, element), _obtain_root_container)

        End Sub

        Public Sub _handle_downstream_switchboard(_circuit As CircuitOM) Implements Primitives.GroupOM._handle_downstream_switchboard

            Dim sb As SwitchBoardOM
            For j As Integer = 0 To AllSwitchboards.Length - 1
                sb = AllSwitchboards(j)

                If sb Is Nothing Then
                    Continue For

                End If

                ' Clears this group's supply link to _circuit on every switchboard. The indexes
                ' are reset to -1.
                sb._reset_supply_information(_circuit, Me, -1, -1)

            Next

        End Sub

        ''' <summary>
        ''' For unmanaged switchboards only, raise conductor
        ''' if circuit is not on load for some reason
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub _redraw_conductors_for_unmanaged_dbs() Implements Primitives.GroupOM._redraw_conductors_for_unmanaged_dbs

            Dim sb As SwitchBoardOM
            For j As Integer = 0 To AllSwitchboards.Length - 1
                sb = AllSwitchboards(j)

                ' An unmanaged switchboard is one present in AllSwitchboards with no entry at the
                ' same index in ManagedSwitchboards.
                If sb IsNot Nothing And ManagedSwitchboards(j) Is Nothing Then
                    CType(sb, SwitchBoardOM).ActiveSwitchboard.RaiseDrawConductor()

                End If
            Next
        End Sub

        ''' <summary>
        ''' Converts a slot index into the position of its node in the tree. Empty slots still count
        ''' as one node each, and a three-phase circuit fills three slots but counts as one node.
        ''' Passing any non-Nothing value for _force_non_alternating keeps the plain alternating
        ''' count.
        ''' </summary>
        Public Overridable Function _find_node_index_from_real_index_internal(ByVal idx As UInteger,
                                                                              ByVal _object As CircuitOM,
                                                                              _atoms As BasicContainer(Of CircuitOM),
                                                                              Optional _force_non_alternating As Object = Nothing) As UInteger

            '_force_non_alternating,,this parameter forces function to return half as much index as actual atoms length
            '   function returns half the length of atoms when the circuit is inserted for the first time
            '   of the nature that is not alternating, otherwise, when user clicks revert back, the function
            '   will set the half-length to zero

            Dim _index As UInteger = 0

            Dim _circuit As CircuitOM

            Dim _non_alternating As Boolean
            Dim a As Integer
            'FALSE means alternating sides
            Dim _kind As UInteger = CObj(TreeNode).kind
            Dim three As Boolean = (Phase = Phase.L1L2L3)


            Dim _phase As Phase
            Dim _side As FeederSide = FeederSide.One

            Dim _half_length As Integer

            Dim ctp = TryCast(_atoms, ContainerPair(Of CircuitOM))
            Dim ctp_w = TryCast(_atoms, WaysContainerPair(Of CircuitOM))
            If ctp IsNot Nothing Or ctp_w IsNot Nothing Then
                If ctp IsNot Nothing Then
                    _half_length = ctp.HalfLength

                Else
                    _half_length = ctp_w.HalfLength

                End If

                ' Only kinds 1 and 2 on a two-sided container use the side-by-side order. Indices
                ' from the half length upward belong to side Two and are rebased to start from 0.
                If (_kind = 1 Or _kind = 2) And _force_non_alternating Is Nothing Then
                    _non_alternating = True
                    If idx >= _half_length Then
                        '   forces function to pick on the right-hand side
                        _side = FeederSide.Two
                        '  which is  3 * 2 = 6 (the fourth-node)
                        idx -= _half_length

                    End If
                End If

            End If

            ' Side-by-side count: the side-one slots are counted first, then the side-two slots at
            ' an offset of the half length. For a side-two slot the first loop also counts the
            ' side-one slot at the same position.
            If Not _non_alternating Then

                ' Alternating count: the result is the number of nodes before idx. Example: slot 0
                ' holds a three-phase circuit and slots 3 and 4 are empty, so idx 5 gives 3.
                For a = 0 To idx - 1
                    _circuit = _atoms.ElementAt(a)

                    _index = _index + 1
                    If _circuit IsNot Nothing Then

                        _phase = _circuit.Phase

                        ' Adding 2 to the loop counter skips the two extra slots a three-phase
                        ' circuit takes up. The Next step then lands on the slot after it.
                        Select Case _phase
                            Case Phase.none, Phase.L1, Phase.L1L2

                            Case Phase.L1L2L3
                                a += 2

                            Case Phase.L1L2L3
                                a += 2

                        End Select

                    End If

                Next
            Else
                '   the true index is simply the index
                'INDEX INVOKED HERE IS
                '0..1..2..3..o..o ... order used by tree-view !!!!!
                '   it gives the poitions for FULL-BRIDGES
                '   which is very important


                For a = 0 To idx

                    If a = idx And _side <> FeederSide.Two Then
                        '   a = 1, idx = 1
                        Exit For

                    End If

                    _circuit = _atoms.ElementAt(a)

                    _index = _index + 1
                    If _circuit IsNot Nothing Then

                        _phase = _circuit.Phase

                        Select Case _phase
                            Case Phase.none, Phase.L1, Phase.L1L2

                            Case Phase.L1L2L3
                                a += 2

                            Case Phase.L1L2L3
                                a += 2

                        End Select

                    End If

                Next

                '       this branch is very important...
                '   ... in which layered 2-3 order occurs

                Dim _idx As Integer = Math.Floor(idx / 3)
                Dim _spare_idx As Integer = Math.Floor(a / 3)
                Dim _remainder As Integer = a Mod 3
                Dim _template As Integer


                ' A three-phase group lists rows of three: L0 L1 L2, then R0 R1 R2, then L3. When
                ' the side-one count stops partway through a row, the rest of that row is counted.
                ' Example: half length 6, side-two idx 1 stops at slot 2, one more slot is
                ' counted, and the result is 4.
                If three And _side = FeederSide.Two And _spare_idx <= _idx And _remainder <> 0 Then
                    'THERE IS NOT NECESSARILY ANY FIRST NODE, 
                    'this part electively generates node = = 6 for the fourth1-node
                    _template = 3 - _remainder

                    For a = a To a + _template - 1
                        _circuit = _atoms.ElementAt(a)

                        _index = _index + 1
                        If _circuit IsNot Nothing Then

                            _phase = _circuit.Phase

                            Select Case _phase
                                Case Phase.none, Phase.L1, Phase.L1L2

                                Case Phase.L1L2L3
                                    a += 2

                                Case Phase.L1L2L3
                                    a += 2

                            End Select

                        End If

                    Next
                End If

                ' Side one of a three-phase group counts only the complete side-two rows before
                ' it. Example: idx 4 becomes 3, so side-one idx 4 gives 4 + 3 = 7.
                If three And _side = FeederSide.One Then
                    'IDX >= THREE 
                    idx = idx - (idx Mod 3)

                End If

                '   Fourth of all, third time is a charm
                For a = 0 To idx - 1
                    _circuit = _atoms.ElementAt(a + _half_length)

                    _index = _index + 1
                    If _circuit IsNot Nothing Then

                        _phase = _circuit.Phase

                        Select Case _phase
                            Case Phase.none, Phase.L1, Phase.L1L2

                            Case Phase.L1L2L3
                                a += 2

                            Case Phase.L1L2L3
                                a += 2

                        End Select

                    End If

                Next

            End If

            Return _index

        End Function

        Public Overridable Function _find_node_index_from_real_index(ByVal idx As UInteger, Optional _object As CircuitOM = Nothing) As UInteger Implements Primitives.GroupOM._find_node_index_from_real_index

            Return _find_node_index_from_real_index_internal(idx, _object, Me.Atoms)

        End Function

        ''' <summary>
        ''' Called when changes of the On Load event must not be 
        ''' operated over new numerating-system in an empty file
        ''' </summary>
        ''' <param name="idx"></param>
        ''' <param name="_object"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function _find_node_index_from_real_index_for_orphan_functions(ByVal idx As UInteger, Optional _object As CircuitOM = Nothing) As UInteger Implements Primitives.GroupOM._find_node_index_from_real_index_for_orphan_functions
            ' Counts only occupied slots from 0 to idx and stops before _object if it is met. rt
            ' starts at -1 so the first occupied slot maps to 0. Example: slots 0 and 2 occupied
            ' with idx 3 gives 1.
            Dim rt As Integer = -1
            Dim ai As CircuitOM

            For j As Integer = 0 To idx
                ai = Atoms(j)

                If _object IsNot Nothing Then
                    If ai Is _object Then
                        Exit For

                    End If

                End If

                'element is nothing
                If ai IsNot Nothing Then
                    rt += 1

                End If

            Next

            ' With no occupied slot in the range, 0 is returned, the same as for a single occupied
            ' slot.
            If rt = -1 Then
                Return 0

            Else
                Return rt

            End If
        End Function

    End Class

End Namespace
