Imports MiviTro.Generics
Imports PelmeRa.Primitives
Imports PelmeRa.Groups

Namespace Layouts


    ''' <summary>
    ''' A board in a coupled group. Walks along the previous and next boards to page, restore,
    ''' tether and untether, and collect circuits. Also installs and removes the devices that couple
    ''' it to its neighbours.
    ''' </summary>
    <Serializable()>
    Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New},
                                    ContainerType As {BasicContainer(Of CircuitOM), New}
                                  ) : Inherits BaseExtensionBoard(Of SourceType, ContainerType) : Implements SwitchBoardOM


        ''' <summary>
        ''' Copies the non-switch devices of the first batch that couple the other board to its
        ''' active supply, each cloned and installed at index 0 on side Two. It returns False when
        ''' there is no active supply or that supply is neither neighbour. It returns True when the
        ''' batch is empty, so the caller then skips its per-phase copy.
        ''' </summary>
        Protected Overridable Function _copy_coupled_devices_active_supply( _
                                                 _other_switchboard As SwitchBoardOM) As Boolean
            Dim _active_supply = _other_switchboard.ActiveSupply

            If _active_supply Is Nothing Then Return False


            Dim _is_previous = _active_supply Is _other_switchboard._get_previous_switchboard()

            Dim _is_next = _active_supply Is _other_switchboard._get_next_switchboard()

            If Not (_is_previous Or _is_next) Then Return False

            Dim _arrangement As VDFTypes.ReversibleArrangement

            If _is_previous Then
                _arrangement = _other_switchboard.Internal._coupled_devices_a
            Else
                _arrangement = _other_switchboard.Internal._coupled_devices_b
            End If

            Dim _first_batch_set = _arrangement(0)

            Dim _target As VDFTypes.BaseShape

            Dim _current_node = _first_batch_set.First

            If _current_node Is Nothing Then Return True

            ' A switch at the head is skipped by jumping straight to the loop, which starts from
            ' the following node. Switches are never copied.
            If TypeOf _current_node.Value Is VDFTypes.Switch Then GoTo there

            _target = _current_node.Value.Clone()

            Internal._prepare_device_for_orientation(_target, VDFTypes.FeederSide.Two)

            Internal._install_external_device_q(_target, 0, VDFTypes.FeederSide.Two)

there:
            While _current_node.Next IsNot Nothing

                _current_node = _current_node.Next

                If TypeOf _current_node.Value Is VDFTypes.Switch Then Continue While

                _target = _current_node.Value.Clone()

                Internal._prepare_device_for_orientation(_target, VDFTypes.FeederSide.Two)

                Internal._install_external_device_q(_target, 0, VDFTypes.FeederSide.Two)

            End While


            Return True
        End Function

        Public Sub _copy_switchboard_db_node_post_op(_other_switchboard As SwitchBoardOM) Implements SwitchBoardOM._copy_switchboard_db_node_post_op

            ' Undo state is checked before any device is copied.
            Call _check_undo()

            ' True here means the coupled-device copy did not happen, so devices are copied per
            ' supply instead.
            Dim _is_result = Not _copy_coupled_devices_active_supply(_other_switchboard)


            If _is_result Then

                Dim _supply_index = _other_switchboard.ActiveSupplyIndex

                Dim _supplies_count As UInt32 = If(Phase = ElectricalOMCommon.Elements.Phase.ACThreePhases, 3, 1)

                ' Source slots are offset by the other board's active supply index. With three
                ' phases and index 2, slots 2, 3 and 4 are copied into 0, 1 and 2.
                For i As Integer = 0 To _supplies_count - 1

                    Internal._copy_devices_at(_other_switchboard.Internal, _supply_index + i, i,
                                              VDFTypes.FeederSide.Two, VDFTypes.FeederSide.Two, True, False, False)

                Next

                Internal._find_and_remove_switch(0)

            End If

            ' Only the copy of SuppliesIndexes is guarded against -1. The per-phase copy above
            ' still runs with whatever ActiveSupplyIndex holds.
            If _other_switchboard.ActiveSupplyIndex = -1 Then Return

            _former_index_from_supply = _other_switchboard.SuppliesIndexes(_other_switchboard.ActiveSupplyIndex)

            Return

        End Sub

        Public Sub _HandlePage(Optional _force As Boolean = False)

            If Not _active_switchboard Then Return

            For i As Integer = 0 To _supplies.Length - 1

                Dim x As LayoutOM = _supplies(i)

                If x Is Nothing Then Continue For

                If TypeOf x Is SingleSourceOM Then Continue For


                ' A supply is paged out when it is on a different layer, when forced, or when this
                ' board is untethered. Otherwise it is restored. _switchboards must be indexed in
                ' parallel with _supplies.
                If Not x.Layer Is Layer Or _force Or Untethered Then
                    x._PageCircuitInternal(_switchboards(i))
                Else
                    x._RestoreCircuitInternal(_switchboards(i))
                End If

            Next

        End Sub

        Public Sub _HandleRestore(Optional _force As Boolean = False)

            For i As Integer = 0 To _supplies.Length - 1

                Dim x As LayoutOM = _supplies(i)

                If x Is Nothing Then Continue For
                If TypeOf x Is SingleSourceOM Then Continue For


                ' Unlike _HandlePage, this neither checks for an active switchboard nor touches
                ' supplies on other layers unless forced.
                If x.Layer Is Layer Or _force Then
                    x._RestoreCircuitInternal(_switchboards(i))
                End If

            Next

        End Sub

        Protected Sub _handle_untether_for_self()

            Call _HandlePage(True)

        End Sub


        Protected Sub _handle_untether_from_right(Optional _inclusive As Boolean = True) _
                 Implements SwitchBoardOM._handle_untether_from_right

            If _inclusive Then _handle_untether_for_self()
            If Not _next_switchboard._val Is Nothing Then _get_active_next._handle_untether_from_right()

        End Sub

        Protected Sub _handle_untether_from_left(Optional _inclusive As Boolean = True) _
             Implements SwitchBoardOM._handle_untether_from_left

            If _inclusive Then _handle_untether_for_self()
            If Not _previous_switchboard._val Is Nothing Then _get_active_previous._handle_untether_from_left()

        End Sub

        Protected Sub _handle_untether_internal() _
            Implements SwitchBoardOM._handle_untether_internal

            ' Neighbours are walked with _inclusive False, and this board is handled last. Each
            ' board is then processed once, and padding and AfterModification run once for the
            ' whole group.
            Call _handle_untether_from_left(False)
            Call _handle_untether_from_right(False)
            Call _handle_untether_for_self()

            If Not LayoutManager Is Nothing Then LayoutManager._padding_adjustment_handler()

            Call AfterModification()

        End Sub


        Protected Sub _handle_tether_for_self()


            Call _HandleRestore(True)

        End Sub

        Protected Sub _handle_tether_from_right(Optional _inclusive As Boolean = True) _
            Implements SwitchBoardOM._handle_tether_from_right

            If _inclusive Then _handle_tether_for_self()
            If Not _next_switchboard._val Is Nothing Then _get_active_next._handle_tether_from_right()

        End Sub

        Protected Sub _handle_tether_from_left(Optional _inclusive As Boolean = True) _
           Implements SwitchBoardOM._handle_tether_from_left

            If _inclusive Then _handle_tether_for_self()
            If Not _previous_switchboard._val Is Nothing Then _get_active_previous._handle_tether_from_left()

        End Sub

        Protected Sub _handle_tether_internal() _
                Implements SwitchBoardOM._handle_tether_internal

            ' The same order as untethering: neighbours first without this board, then this board,
            ' then one padding adjustment.
            Call _handle_tether_from_left(False)
            Call _handle_tether_from_right(False)
            Call _handle_tether_for_self()

            If Not LayoutManager Is Nothing Then LayoutManager._padding_adjustment_handler()

            Call AfterModification()

        End Sub

        Protected Sub _after_change_of_layer_for_self() _
                Implements SwitchBoardOM._after_change_of_layer_for_self

            ' Circuits are paged before other-layer conductors are removed, and the conductor
            ' redraw is raised last.
            Call _HandlePage()

            Call _remove_conductors_other_layers()

            Call _notify_downstream_switchboards_of_change_of_layer()

            Call _recreate_db_labels()

            Call RaiseDrawConductor()

        End Sub

        Protected Sub _after_change_of_layer_from_right(Optional _inclusive As Boolean = True) _
                  Implements SwitchBoardOM._after_change_of_layer_from_right

            If _inclusive Then _after_change_of_layer_for_self()
            If Not _next_switchboard._val Is Nothing Then _get_active_next._after_change_of_layer_from_right()

        End Sub

        Protected Sub _after_change_of_layer_from_left(Optional _inclusive As Boolean = True) _
                 Implements SwitchBoardOM._after_change_of_layer_from_left

            If _inclusive Then _after_change_of_layer_for_self()
            If Not _previous_switchboard._val Is Nothing Then _get_active_previous._after_change_of_layer_from_left()

        End Sub

        Protected Overrides Sub _after_change_of_layer_internal()

            Call _after_change_of_layer_from_left(False)
            Call _after_change_of_layer_from_right(False)
            Call _after_change_of_layer_for_self()

        End Sub

        Private _after_change_of_layer As Boolean
        Public Overrides Sub AfterChangeofLayer(_old_layer As MiviTro.Professional.vdPrimaries.vdLayer)

            ' Guards against re-entry while the base call is running, and while a layer is being
            ' made.
            If _after_change_of_layer Or _making_layer Then Return

            _after_change_of_layer = True

            Call MyBase.AfterChangeofLayer(_old_layer)

            _after_change_of_layer = False

        End Sub

        Public Function _obtain_central_switchboard_left() As SwitchBoardOM _
                  Implements SwitchBoardOM._obtain_central_switchboard_left

            If _is_central Then Return Me

            If Not _previous_switchboard._val Is Nothing Then

                ' Returns Nothing when a previous link exists but no active previous board
                ' resolves, rather than searching further.
                If _get_active_previous Is Nothing Then Return Nothing

                Return _get_active_previous._obtain_central_switchboard_left

            End If

            Return Nothing

        End Function

        Public Function _obtain_central_switchboard_right() As SwitchBoardOM _
                       Implements SwitchBoardOM._obtain_central_switchboard_right

            If _is_central Then Return Me

            If Not _next_switchboard._val Is Nothing Then
                If _get_active_next Is Nothing Then Return Nothing

                Return _get_active_next._obtain_central_switchboard_right

            End If


            Return Nothing

        End Function

        Public Function _obtain_central_switchboard() As SwitchBoardOM _
                     Implements SwitchBoardOM._obtain_central_switchboard

            Dim _result = _obtain_central_switchboard_left()

            If _result Is Nothing Then _result = _obtain_central_switchboard_right()

            If _result Is Nothing Then _result = Me

            ' Left is searched before right, with this board as the fallback. The caller gets that
            ' board's ActiveSwitchboard, not the central board itself.
            Return _result.ActiveSwitchboard

        End Function

        Public Function _obtain_all_dbs_from_right() As List(Of CircuitOM)
            Dim _result As List(Of CircuitOM) = MyBase._obtain_all_dbs(VDFTypes.FeederSide.One)

            If Not _next_switchboard._val Is Nothing Then
                _result.AddRange(_get_active_next._obtain_all_dbs_from_right())
            End If

            Return _result
        End Function

        Public Function _obtain_all_dbs_from_left(Optional _include_downstream As Boolean = True) As List(Of CircuitOM)

            Dim _result As List(Of CircuitOM)


            If _include_downstream Then
                _result = MyBase._obtain_all_dbs()
            Else
                _result = New List(Of CircuitOM)
            End If

            If Not _previous_switchboard._val Is Nothing Then
                ' The previous board's chain is prepended, so the result runs from the leftmost
                ' board. Only the first board's own circuits can be left out, because each
                ' recursive call includes its own.
                _result.InsertRange(0, _get_active_previous._obtain_all_dbs_from_left)
            End If

            Return _result
        End Function

        Public Function _obtain_managed_dbs_from_right(ByRef _pairs As List(Of Algo.Triplet),
                    Optional _inclusive As Boolean = False) As List(Of CircuitOM)

            Dim _own_pairs As List(Of Algo.Triplet) = Nothing

            Dim _result As List(Of CircuitOM) = MyBase._obtain_managed_dbs(_own_pairs, VDFTypes.FeederSide.One, _inclusive)

            If Not _pairs Is Nothing Then
                ' The incoming pairs go in front of this board's pairs, so the accumulated list
                ' stays in left-to-right board order. This assumes the base call always fills
                ' _own_pairs.
                _own_pairs.InsertRange(0, _pairs)
            End If

            _pairs = _own_pairs

            If Not _next_switchboard._val Is Nothing Then
                _result.AddRange(_get_active_next._obtain_managed_dbs_from_right(_pairs, _inclusive))
            End If

            Return _result

        End Function

        Protected Function _obtain_managed_dbs_from_left(ByRef _pairs As List(Of Algo.Triplet),
            Optional _inclusive As Boolean = False,
                   Optional _include_downstream As Boolean = True) As List(Of CircuitOM) _
                   Implements SwitchBoardOM._obtain_managed_dbs_from_left
            Dim _result As List(Of CircuitOM)
            Dim _own_pairs As List(Of Algo.Triplet) = Nothing

            If _include_downstream Then
                _result = MyBase._obtain_managed_dbs(_own_pairs, VDFTypes.FeederSide.One, _inclusive)
            Else
                _result = New List(Of CircuitOM)
                _own_pairs = New List(Of Algo.Triplet)
            End If

            If Not _pairs Is Nothing Then
                ' The incoming pairs go after this board's pairs. The previous board then prepends
                ' its own, keeping left-to-right order.
                _own_pairs.AddRange(_pairs)
            End If

            _pairs = _own_pairs

            If Not _previous_switchboard._val Is Nothing Then
                _result.InsertRange(0, _get_active_previous._obtain_managed_dbs_from_left(_pairs, _inclusive, True))
            End If

            Return _result
        End Function

        Protected Sub _add_from_coupled_switchboards_left(_pairs As List(Of Algo.Triplet),
            _list As List(Of CircuitOM),
                                                    _source As CircuitOM,
                                                    Optional _inclusive As Boolean = True) _
                                             Implements SwitchBoardOM._add_from_coupled_switchboards_left

            If _inclusive Then
                ' The pairs and boards of previous boards are inserted at the front, so both lists
                ' end in left-to-right order. Each pair links _source to a board.
                _pairs.Insert(0, New Algo.Triplet(_source, Me))
                _list.Insert(0, Me)
            End If

            If Not _previous_switchboard._val Is Nothing Then
                _get_active_previous._add_from_coupled_switchboards_left(_pairs, _list, _source)
            End If

        End Sub

        Protected Sub _add_from_coupled_switchboards_right(_pairs As List(Of Algo.Triplet),
             _list As List(Of CircuitOM),
                                                     _source As CircuitOM,
                                                     Optional _inclusive As Boolean = True) _
                                                    Implements SwitchBoardOM._add_from_coupled_switchboards_right

            If _inclusive Then
                _pairs.Add(New Algo.Triplet(_source, Me))
                _list.Add(Me)
            End If

            If Not _next_switchboard._val Is Nothing Then
                _get_active_next._add_from_coupled_switchboards_right(_pairs, _list, _source)
            End If

        End Sub

        Protected Function _obtain_managed_dbs_internal(ByRef _pairs As List(Of Algo.Triplet),
                     Optional _inclusive As Boolean = False) As List(Of CircuitOM)

            Dim _pairs_left As List(Of Algo.Triplet) = Nothing

            Dim _pairs_right As List(Of Algo.Triplet) = Nothing

            Dim _list_right = _obtain_managed_dbs_from_right(_pairs_right, _inclusive:=_inclusive)

            ' Excludes this board's own list, because the right-hand walk already includes it. The
            ' combined order is left boards, this board, then right boards, for both lists and
            ' pairs.
            Dim _list = _obtain_managed_dbs_from_left(_pairs_left, _inclusive:=_inclusive, _include_downstream:=False)

            _list.AddRange(_list_right)

            _pairs_left.AddRange(_pairs_right)

            _pairs = _pairs_left

            Return _list

        End Function

        Protected Function _obtain_all_dbs_internal() As List(Of CircuitOM)

            Dim _right = _obtain_all_dbs_from_right()

            ' Passing False keeps this board's own circuits out of the left walk; the right walk
            ' supplies them once.
            Dim _left = _obtain_all_dbs_from_left(False)

            _left.AddRange(_right)

            Return _left
        End Function

        Public Overrides Function _obtain_all_dbs(Optional _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) _
            As IEnumerable(Of CircuitOM)

            ' Any board other than the central one answers with the central board's result, so
            ' every board in the coupled group returns the same list. _side is not passed on.
            If Not _is_central Then Return DirectCast(_obtain_central_switchboard(), LayoutOM)._obtain_all_dbs(VDFTypes.FeederSide.One)

            Return _obtain_all_dbs_internal()

        End Function

        Public Overrides Function _obtain_managed_dbs(ByRef _pairs As List(Of Algo.Triplet),
                        Optional _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One,
                         Optional _inclusive As Boolean = False) As IEnumerable(Of CircuitOM)

            ' Delegates to the central board. The internal walk never uses _side.
            If Not _is_central Then Return DirectCast(_obtain_central_switchboard(), LayoutOM)._obtain_managed_dbs(_pairs, _side, _inclusive)

            Return _obtain_managed_dbs_internal(_pairs, _inclusive)

        End Function

        Protected Sub _have_placement()
            ' When a previous board is linked, placement runs from it, because a device installed
            ' before this board sits between the two. Otherwise it runs from this board.
            If Not _previous_switchboard._val Is Nothing Then
                _get_active_previous()._place_next_switchboards()
            Else
                _place_next_switchboards()
            End If
        End Sub

        Public Sub InstallCoupledDeviceAfter(_device As VDFTypes.BaseShape)

            Call Internal._install_device_next(_device)

            Call _place_next_switchboards()

        End Sub


        Public Sub InstallCoupledDeviceAfter(_device As VDFTypes.BaseShape, _u As UInt32)

            Call Internal._install_device_next(_device, _u)

            Call _place_next_switchboards()

        End Sub


        Public Sub InstallCoupledDeviceBefore(_device As VDFTypes.BaseShape)

            Call Internal._install_device_previous(_device)

            Call _have_placement()

        End Sub

        Public Sub InstallCoupledDeviceBefore(_device As VDFTypes.BaseShape, _u As UInt32)

            Call Internal._install_device_previous(_device, _u)

            Call _have_placement()

        End Sub


        Public Sub RemoveCoupledDeviceAfter(_u As UInt32)

            Call Internal._remove_coupled_batch_next(_u)
            ' The remaining coupled devices are repositioned before the boards are placed again.
            Call Internal._reposition_coupled_devices_next()

            Call _place_next_switchboards()

        End Sub

        Public Sub RemoveCoupledDeviceBefore(_u As UInt32)

            Call Internal._remove_coupled_batch_previous(_u)
            Call Internal._reposition_coupled_devices_previous()

            Call _have_placement()

        End Sub

        Public Sub ChangeCoupledDeviceLabelOrientationBefore(_u As UInt32)

            ' Undo state is checked before the label orientation changes.
            Call _check_undo()

            Call Internal._change_coupled_device_label_orientation_before(_u)

        End Sub

        Public Sub ChangeCoupledDeviceLabelOrientationAfter(_u As UInt32)

            Call _check_undo()

            Call Internal._change_coupled_device_label_orientation_after(_u)

        End Sub

    End Class


End Namespace
