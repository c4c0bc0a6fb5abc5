' Reorders the supplies feeding a switchboard and removes supplies from it. Reordering picks a
' sort, by the point each supply is fed from when any slot has a tie and by supply terminal
' otherwise. It then moves supplies, switchboards, reference configurations, index entries and the
' active and layout-manager pointers slot by slot from snapshots. Device graphics are rebuilt from
' a cloned copy, and a final `_replace_supplies` call always runs. Removal first detaches a supply
' from its parallel groups and clears a busbar-trunking flag, then runs the pre- and
' post-operations, with `RemoveSupply` adding an active-supply guard and tie dissolution in front.
Imports System.Runtime.Serialization

Namespace Layouts
    
    Partial Public Class SourceToSupply(Of SourceType As {New, Class, PelmeRa.Primitives.FeederOM},
                                              ContainerType As {Groups.BasicContainer(Of PelmeRa.Primitives.CircuitOM), New})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements PelmeRa.Primitives.SwitchBoardOM, ISerializable

        ''' <summary>
        ''' Copies devices from slot `_old_index` of the cloned graphic to slot `_index` on side
        ''' Two, then resets phase connections at the new slot. When not single-phase, the slots at
        ''' offsets one and two from each index are copied as well.
        ''' `_perform_supplies_reordering_internal` calls it only after every slot has been
        ''' reassigned.
        ''' </summary>
        Protected Sub _reconstruct_devices(_copy_graphic As Primitives.DeviceManager, _index As UInteger, _old_index As UInteger, _single_phase As Boolean)

            If Not _single_phase Then
                Internal._copy_devices_at(_copy_graphic, _old_index + 1, _index + 1, VDFTypes.FeederSide.Two, VDFTypes.FeederSide.Two, False, False, False)
                Internal._copy_devices_at(_copy_graphic, _old_index + 2, _index + 2, VDFTypes.FeederSide.Two, VDFTypes.FeederSide.Two, False, False, False)
            End If
            Internal._copy_devices_at(_copy_graphic, _old_index, _index, VDFTypes.FeederSide.Two, VDFTypes.FeederSide.Two, False, False, False)

            _reset_all_connections_from_phase(_index, Phase, VDFTypes.FeederSide.Two)

        End Sub

        ''' <summary>
        ''' Resolves supply `_u` to a layout, then maps its stored index entry to that layout's
        ''' internal index and side, and returns the layout's way point there.
        ''' </summary>
        Public Function _way_from_supply_index(_u As UInteger) As MiviTro.Geometry.gPoint
            Dim i As Object = _supplies_indices(_u)
            Dim l As Primitives.LayoutOM = _supplies.Item(_u)
            Dim index As UInteger = l._internal_index(CType(i, UInteger))
            Dim side As VDFTypes.FeederSide = l._side(CType(i, UInteger))

            Return l.Internal.Way(index, side)
        End Function

        ''' <summary>
        ''' Uses an exact type match, so a subclass of `Algo.Horizontal` still gets the vertical
        ''' comparer.
        ''' </summary>
        Protected Function _comparer_from_cumulative() As System.Collections.Generic.IComparer(Of UInteger)
            If Cumulative.GetType() = GetType(Algo.Horizontal) Then Return New HorizontalComparer(Me)
            Return New VerticalComparer(Me)
        End Function

        Protected Function _comparer_from_index() As System.Collections.Generic.IComparer(Of UInteger)
            Return New SwitchboardFromIndexComparer(Me)
        End Function

        ''' <summary>
        ''' Builds a numeric sort key for supply `u` by projecting its fed-from point onto
        ''' `_direction`. Right uses x, Left uses -x, Top uses y, and anything else uses -y. It
        ''' returns Nothing when no fed-from point is found.
        ''' </summary>
        Public Function _fed_from_key(u As UInteger, _direction As Algo.Relative) As Double?
            Dim gPnt As MiviTro.Geometry.gPoint = _fed_from(u)
            If gPnt Is Nothing Then Return Nothing
            Dim f As Func(Of MiviTro.Geometry.gPoint, Double)
            Dim tpe As Type = _direction.GetType()
            If tpe = GetType(Algo.Right) Then
                f = Function(ByVal p As MiviTro.Geometry.gPoint) p.x
            ElseIf tpe = GetType(Algo.Left) Then
                f = Function(ByVal p As MiviTro.Geometry.gPoint) -p.x
            ElseIf tpe = GetType(Algo.Top) Then
                f = Function(ByVal p As MiviTro.Geometry.gPoint) p.y
            Else
                f = Function(ByVal p As MiviTro.Geometry.gPoint) -p.y
            End If

            Dim _single As Double = f(gPnt)
            Dim _root_container As RootContainer = _obtain_root_container()
            ' The raw projection is used unless the board in slot `u` is attached to a tie and
            ' this board's bounding box is non-empty.
            If _root_container Is Nothing OrElse _root_container.TieOfSlot(TryCast(_switchboards.Item(u), Primitives.SwitchBoardOM)) Is Nothing Then Return _single
            Dim bbox = Internal.BoundingBox
            If bbox Is Nothing OrElse bbox.IsEmpty Then Return _single
            Dim _arr = New Double(1) {f(bbox.Min), f(bbox.Max)}

            Dim _min As Double = _arr.Min()
            Dim _max As Double = _arr.Max()

            ' Points outside the box are pushed beyond every inside key while staying ordered by
            ' distance. With min 0 and max 100, x=150 gives 9999950 and x=200 gives 9999900, both
            ' above any inside key, so the farther point sorts nearer the inside group. Likewise
            ' x=-50 gives -9999950 and x=-100 gives -9999900.
            If _single > _max Then
                Return _max + (10000000.0 - _single)
            ElseIf _single < _min Then
                Return _min - 10000000.0 - _single
            Else
                Return _single
            End If
        End Function

        ''' <summary>
        ''' True when the root container has ties and at least one switchboard slot here belongs to
        ''' one of them. False when no root container exists.
        ''' </summary>
        Protected Function _has_tie_slot() As Boolean
            Dim _root_container As RootContainer = _obtain_root_container()
            If _root_container Is Nothing OrElse _root_container._ties.Count = 0 Then Return False

            For _index As Integer = 0 To _switchboards.Length() - 1
                Dim _slot = _root_container.TieOfSlot(TryCast(_switchboards.Item(_index), Primitives.SwitchBoardOM))
                If _slot IsNot Nothing Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' Finds the point supply `u` is fed from. For a tied slot this is the tie's other-end
        ''' circuit re-terminated at `ActiveSwitchboard`. Otherwise it is a single source's box
        ''' midpoint or a layout's way point. Any exception yields Nothing.
        ''' </summary>
        Protected Function _fed_from(u As UInteger) As MiviTro.Geometry.gPoint
            Try
                Dim supply = _supplies.Item(u)
                If supply Is Nothing Then Return Nothing
                Dim _sb = TryCast(_switchboards.Item(u), Primitives.SwitchBoardOM)
                Dim _root_container As RootContainer = _obtain_root_container()
                Dim _tie = If(_root_container Is Nothing, Nothing, _root_container.TieOfSlot(_sb))

                If _tie IsNot Nothing Then Return CType(_tie.OtherEnd(_sb), Primitives.CircuitOM).Reterminal(ActiveSwitchboard)

                If TypeOf supply Is Primitives.SingleSourceOM Then
                    Return supply.Internal.BoundingBox.MidPoint()
                Else
                    Dim layout = CType(supply, Primitives.LayoutOM)
                    Dim _sin_index As Object = _supplies_indices(u)
                    Return layout.Internal.Way(layout._internal_index(_sin_index), layout._side(_sin_index))
                End If
            Catch
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Returns the indices of non-null supply slots, ordered by `FedFromComparer`. Empty slots
        ''' are left out, so the array can be shorter than `_supplies`.
        ''' </summary>
        Protected Function _sort_by_fed_from() As UInteger()
            Dim tmpList As New List(Of UInteger)
            For u As Integer = 0 To _supplies.Length() - 1
                If _supplies.Item(u) IsNot Nothing Then tmpList.Add(u)
            Next

            Dim retArr = tmpList.ToArray()

            Array.Sort(retArr, New FedFromComparer(Me))

            Return retArr
        End Function

        ''' <summary>
        ''' Rewrites the supply index of each configuration item taken from the snapshot at
        ''' `_from_index` to `_to_index`. Items holding -1 keep it. The list is then stored at
        ''' `_to_index` in the live array.
        ''' </summary>
        Protected Sub _move_references(_references_clone As List(Of SwitchesConfigurationItem)(), _from_index As UInteger, _to_index As UInteger)
            For Each ci As SwitchesConfigurationItem In _references_clone(_from_index)
                If ci._supply_index <> -1 Then
                    ci._supply_index = CInt(_to_index)
                End If
            Next

            _references_configurations(_to_index) = _references_clone(_from_index)
        End Sub

        ''' <summary>
        ''' Moves the entry at `_resulting_array(u)` into slot `_standard_sort(u)` for each `u`. For
        ''' example, resulting {2,0} with standard {0,2} swaps slots 0 and 2. Every read comes from
        ''' the snapshots taken here, so a slot already overwritten earlier in the loop is never
        ''' read back as a source.
        ''' </summary>
        Protected Sub _perform_supplies_reordering_internal(_resulting_array As UInteger(), _standard_sort As UInteger())
            _check_undo()

            Dim _references_clone = _references_configurations.Clone()
            Dim _switchboards_clone As Groups.BasicContainer(Of PelmeRa.Primitives.CircuitOM) = _switchboards.ShallowCopy()
            Dim _supplies_clone As Groups.BasicContainer(Of PelmeRa.Primitives.CircuitOM) = _supplies.ShallowCopy()
            Dim _supplies_indices_clone = _supplies_indices.Clone
            Dim _active_supply_index_clone As Groups.Ptr(Of Integer) = _active_supply_index._clone()
            Dim _layout_manager_supply_index_clone As Groups.Ptr(Of Integer) = _layout_manager_supply_index._clone()
            Dim _is_single_ph As Boolean = _single_ph()

            Dim _copy_graphic As Object = Internal._clone()

            ' Old side-Two devices and conductors are cleared before slots are reassigned. The
            ' graphic clone taken above keeps the originals for `_reconstruct_devices`.
            Internal._remove_indexed_devices_from_side(_resulting_array, VDFTypes.FeederSide.Two)
            DeleteConductors()

            Dim index_in As UInteger
            Dim index_out As UInteger

            Dim supply_clone As PelmeRa.Primitives.CircuitOM
            Dim switchboard_clone As PelmeRa.Primitives.CircuitOM

            For u As UInteger = 0 To _resulting_array.Length - 1
                index_in = _standard_sort(u)
                index_out = _resulting_array(u)

                supply_clone = _supplies_clone.Item(index_out)
                switchboard_clone = _switchboards_clone.Item(index_out)

                _supplies.NoQ(index_in)
                _supplies.Q(index_in, supply_clone)

                _switchboards.NoQ(index_in)
                _switchboards.Q(index_in, switchboard_clone)

                _move_references(_references_clone, index_out, index_in)

                _supplies_indices(index_in) = _supplies_indices_clone(index_out)

                ' Pointers are matched against their snapshot values, not the live ones. Once the
                ' active index moves from 2 to 0, a later iteration whose source is slot 0 cannot
                ' move it again.
                If _active_supply_index_clone._val = index_out Then
                    _active_supply_index._val = index_in
                End If

                If _layout_manager_supply_index_clone._val = index_out Then
                    _layout_manager_supply_index._val = index_in
                End If
            Next

            ' Devices are rebuilt in a second pass, only after all slot contents have moved.
            For u As UInteger = 0 To _resulting_array.Length - 1
                index_in = _standard_sort(u)
                index_out = _resulting_array(u)

                _reconstruct_devices(_copy_graphic, index_in, index_out, _is_single_ph)
            Next
        End Sub

        ''' <summary>
        ''' Used only when some non-null supplies are missing from `_standard_sort`. It builds an
        ''' order over every non-null slot, and a single source lying between two entries of the
        ''' same layout is moved to just after that layout's last entry. Both arrays are replaced
        ''' only if at least one source moved.
        ''' </summary>
        Protected Sub _keep_feeds_of_a_board_together(ByRef _resulting_array As UInteger(), ByRef _standard_sort As UInteger())
            Dim tmpList As New List(Of UInteger)
            For u As Integer = 0 To _supplies.Length() - 1
                If _supplies.Item(u) IsNot Nothing Then tmpList.Add(u)
            Next

            ' Equal counts mean the sort already covers every non-null supply, so nothing is
            ' changed.
            If tmpList.Count = _standard_sort.Length Then Return

            Dim consumedSources As New Queue(Of UInteger)(_resulting_array)
            Dim reservedSources As New HashSet(Of UInteger)(_standard_sort)

            Dim newOrder As New List(Of UInteger)
            For Each originalIndex As UInteger In tmpList
                ' Reserved slots take the sorted indices in sequence, and other slots keep their
                ' own index. For example, non-null {0,1,3} with standard {0,3} and resulting {3,0}
                ' gives {3,1,0}.
                newOrder.Add(If(reservedSources.Contains(originalIndex), consumedSources.Dequeue(), originalIndex))
            Next

            Dim isSingleSource As ItemSelector(Of UInteger, Boolean) = Function(_u As UInteger) TypeOf _supplies.Item(_u) Is PelmeRa.Primitives.SingleSourceOM
            Dim marked As New HashSet(Of UInteger)

            Dim i As Integer = 0
            While i < newOrder.Count
                Dim idx = newOrder(i)
                If isSingleSource(idx) AndAlso Not marked.Contains(idx) Then
                    Dim prevIdx = i - 1
                    While prevIdx >= 0 AndAlso isSingleSource(newOrder(prevIdx))
                        prevIdx -= 1
                    End While

                    Dim nextIdx = i + 1
                    While nextIdx < newOrder.Count AndAlso isSingleSource(newOrder(nextIdx))
                        nextIdx += 1
                    End While

                    ' Layouts are compared by reference. For example, newOrder {3,5,4} where 3 and
                    ' 4 share one layout and 5 is a single source gives prev 0, next 2 and `_max`
                    ' 2. After the removal, inserting at 2 yields {3,4,5}.
                    If prevIdx >= 0 AndAlso nextIdx < newOrder.Count AndAlso _supplies.Item(newOrder(prevIdx)) Is _supplies.Item(newOrder(nextIdx)) Then
                        Dim targetLayout = _supplies.Item(newOrder(prevIdx))
                        Dim _max = nextIdx
                        For j As Integer = nextIdx + 1 To newOrder.Count - 1
                            If _supplies.Item(newOrder(j)) Is targetLayout Then _max = j
                        Next

                        newOrder.RemoveAt(i)

                        Dim _last = _max
                        ' Sources already moved behind the same layout are stepped over, so later
                        ' moves land after earlier ones and keep their relative order.
                        While _last < newOrder.Count AndAlso marked.Contains(newOrder(_last))
                            _last += 1
                        End While

                        newOrder.Insert(_last, idx)
                        marked.Add(idx)

                        ' The index is not advanced here, because the removal shifted the next
                        ' entry into position `i`.
                        Continue While
                    End If
                End If
                i += 1
            End While

            If marked.Count = 0 Then Return

            _resulting_array = newOrder.ToArray()
            _standard_sort = tmpList.ToArray()
        End Sub

        ''' <summary>
        ''' Chooses a fed-from sort when any slot is tied and a supply-terminal sort otherwise, then
        ''' derives the target slot order. Slots are moved only when the two orders differ.
        ''' `_replace_supplies(True, False)` runs in either case.
        ''' </summary>
        Public Sub _perform_supplies_reordering() Implements Primitives.SwitchBoardOM._perform_supplies_reordering
            _check_undo()

            Dim _has_tie_slot As Boolean = Me._has_tie_slot()
            Dim _array As UInteger() = If(_has_tie_slot, _sort_by_fed_from(), _sort_by_supply_terminal())
            Dim _standard_sort = _obtain_standard_sort(_array)

            If Not _has_tie_slot Then _keep_feeds_of_a_board_together(_array, _standard_sort)
            If Not _same_order(_array, _standard_sort) Then _perform_supplies_reordering_internal(_array, _standard_sort)

            _replace_supplies(True, False)
        End Sub

        ''' <summary>
        ''' The central switchboard is obtained before reordering. Afterwards it raises a conductor
        ''' redraw in manual mode, or a layout request otherwise.
        ''' </summary>
        Public Sub _perform_supplies_reordering_and_redraw_conductors() Implements Primitives.SwitchBoardOM._perform_supplies_reordering_and_redraw_conductors
            _check_undo()

            Dim sb As PelmeRa.Primitives.SwitchBoardOM = _obtain_central_switchboard()

            _perform_supplies_reordering()
            If IsManualMode Then
                sb.RaiseDrawConductor()
            Else
                sb.RaiseNeedLayout()
            End If
        End Sub

        ''' <summary>
        ''' The next active board is read before this board is reordered, then the same call repeats
        ''' down that chain until no next board is returned.
        ''' </summary>
        Public Sub _perform_supplies_reordering_for_coupled_arrangement() Implements Primitives.SwitchBoardOM._perform_supplies_reordering_for_coupled_arrangement
            Dim _active_next As PelmeRa.Primitives.SwitchBoardOM = _get_active_next()

            _perform_supplies_reordering()
            If _active_next Is Nothing Then Return
            _active_next._perform_supplies_reordering_for_coupled_arrangement()
        End Sub

        ''' <summary>
        ''' Regrows the board, then redraws tie lines at `ActiveSwitchboard` only when a tie slot
        ''' still exists.
        ''' </summary>
        Protected Overridable Sub _remove_supply_post_op()
            Regrow()
            If _has_tie_slot() Then
                Dim _root_container As RootContainer = _obtain_root_container()
                If _root_container IsNot Nothing Then _root_container._redraw_tie_lines_at({ActiveSwitchboard})
            End If
        End Sub

        ''' <summary>
        ''' When slot `u` holds a switchboard whose own supply at index `u` is a busbar trunking
        ''' section, that section's occupied-by-switchboard flag is cleared. Any exception is
        ''' swallowed.
        ''' </summary>
        Protected Sub _remove_has_occupied_spare_btssection(u As UInteger)
            Try
                Dim circuit As PelmeRa.Primitives.CircuitOM = _switchboards.Item(u)
                If TypeOf circuit Is PelmeRa.Primitives.SwitchBoardOM Then
                    Dim sb As PelmeRa.Primitives.SwitchBoardOM = CType(circuit, PelmeRa.Primitives.SwitchBoardOM)
                    If TypeOf sb.Supplies().Item(u) Is PelmeRa.Primitives.BusBarTrunkingSectionOM Then
                        CType(sb.Supplies().Item(u), PelmeRa.Primitives.BusBarTrunkingSectionOM).HasOccupiedSupplyBySwitchboard = False
                    End If
                End If
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Detaches the supply or switchboard at slot `u` from its parallel groups. The remaining
        ''' peers of each group are all given one shared new list without it. Group lists of one or
        ''' fewer members are left alone, and any exception is swallowed.
        ''' </summary>
        Protected Sub _remove_parallel_switches(u As UInteger)
            Try
                Dim _db_whole = CType(TreeNode, ElectricalOMCommon.db)
                If TypeOf Supplies.Item(u) Is PelmeRa.Primitives.SingleSourceOM AndAlso TypeOf Supplies.Item(u).TreeNode Is ElectricalOMCommon.supply Then
                    Dim _db = CType(Supplies.Item(u).TreeNode, ElectricalOMCommon.supply)
                    If (_db.ParallelSources IsNot Nothing AndAlso _db.ParallelSources.Count > 1) OrElse (_db.ParallelNonIndenticalSources IsNot Nothing AndAlso _db.ParallelNonIndenticalSources.Count > 1) Then
                        Dim _paralel_sources As New List(Of ElectricalOMCommon.supply)
                        If _db.ParallelSources IsNot Nothing Then
                            For Each k As ElectricalOMCommon.supply In _db.ParallelSources
                                If k IsNot _db Then _paralel_sources.Add(k)
                            Next
                            For Each k As ElectricalOMCommon.supply In _paralel_sources
                                k.ParallelSources = _paralel_sources
                            Next
                        End If

                        Dim _paralel_nonidentical_sources As New List(Of ElectricalOMCommon.supply)
                        If _db.ParallelNonIndenticalSources IsNot Nothing Then
                            For Each k As ElectricalOMCommon.supply In _db.ParallelNonIndenticalSources
                                If k IsNot _db Then _paralel_nonidentical_sources.Add(k)
                            Next
                            For Each k As ElectricalOMCommon.supply In _paralel_nonidentical_sources
                                k.ParallelNonIndenticalSources = _paralel_nonidentical_sources
                            Next
                        End If

                    End If
                Else
                    ' For a slot that is not a single source with a supply node, it acts only when
                    ' this board allows parallel sources and the slot's switchboard node is among
                    ' its parallel switches. It then refreshes the general description.
                    If _db_whole.ParallelSwitches.Count > 1 Then
                        Dim sb = _switchboards.Item(u)
                        If _db_whole.AllowParallelSources Then
                            Dim _node_switchboard = CType(sb.TreeNode, ElectricalOMCommon.db)
                            If _db_whole.ParallelSwitches.Contains(_node_switchboard) Then

                                Dim _switches As New List(Of ElectricalOMCommon.db)
                                For Each k As ElectricalOMCommon.db In _db_whole.ParallelSwitches
                                    If k IsNot _node_switchboard Then _switches.Add(k)
                                Next

                                For Each k As ElectricalOMCommon.db In _switches
                                    k.ParallelSwitches = _switches
                                Next

                                GeneralDescription(False)
                            End If

                        End If

                    End If
                End If

            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' Parallel-group cleanup runs first, while `Supplies.Item(u)` still resolves to the supply
        ''' being removed. Regrowth and tie redraw come last.
        ''' </summary>
        Public Overridable Sub _RemoveSupply(u As UInteger) Implements PelmeRa.Primitives.SwitchBoardOM._RemoveSupply
            _remove_parallel_switches(u)
            _remove_has_occupied_spare_btssection(u)
            _remove_supply_pre_op(u)
            _remove_supply_post_op()
        End Sub

        ''' <summary>
        ''' Refuses to remove the active supply and shows a message instead. Otherwise it dissolves
        ''' any tie on slot `u`, when `u` is within the switchboard range, before removing it.
        ''' </summary>
        Public Sub RemoveSupply(u As UInteger)
            If u = _active_supply_index._val Then
                MessageBox.Show("Please first deactivate the supply (open the switch)", "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                Return
            End If

            Dim _root_container As RootContainer = _obtain_root_container()

            If _root_container IsNot Nothing AndAlso u < _switchboards.Length Then
                Dim tie = _root_container.TieOfSlot(TryCast(_switchboards.Item(u), Primitives.SwitchBoardOM))
                If tie IsNot Nothing Then _root_container._dissolve_tie(tie)
            End If

            _RemoveSupply(u)
        End Sub
    End Class
End Namespace
