Imports ElectricalOMCommon
Imports ElectricalOMCommon.Elements
Imports ElectricalOMCommon.Tree
Imports PelmeRa.Groups
Imports PelmeRa.Layouts.Constructors
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry

Namespace Layouts

    <Serializable()>
    Public MustInherit Class StandardLayout(Of SourceType As {Class, FeederOM, New})
        Inherits BasicLayout(Of SourceType)

        Public Overridable Sub Kind(ByVal _old As UInteger, ByVal _new As UInteger)
            ' Nothing happens while copying or when the kind is unchanged. A zero on either side
            ' rebuilds instead of remapping.
            If _old = _new Or Copying Then Exit Sub
            If _old > 0 And _new > 0 Then
                ReorderElements(_old, _new, True)
            Else
                RecreateDB(_new, False)
            End If
        End Sub
        Public Overridable Sub SetEmptyForNeutral()
            Internal._draw_ways()
            Document.Redraw(True)
        End Sub

        Protected Function _new_index_from_old(ByVal _old_index As Integer, ByVal _formerly_alternating As Boolean, ByVal _old_half_length As Integer, ByVal _alternating As Boolean, ByVal _new_half_length As Integer) As UInteger
            Dim div As UInteger
            If Phase = Phase.Three Then div = 3 Else div = 1
            ' When the alternation is unchanged, the index is kept as it is and both half lengths
            ' are ignored.
            If _alternating = _formerly_alternating Then Return _old_index
            If _formerly_alternating = False Then
                ' Going from non-alternating to alternating: slots move in blocks of div. Even
                ' blocks go to the top half and odd blocks to the bottom half, keeping their
                ' offset. With div = 3, index 7 is block 2, so 3 + 1 = 4 on top; index 10 is block
                ' 3, so new half length + 4 below.
                Dim howmanygroupsdiv As Double = Math.Floor(_old_index / div) 'количество групп по div, начальный index кратен div
                Dim howmanygroups As Double = Math.Floor(howmanygroupsdiv / 2) * div 'количество групп
                Dim rest As Double = howmanygroups + _old_index Mod div
                If howmanygroupsdiv Mod 2 = 0 Then Return rest
                Return _new_half_length + rest
            Else
                ' The reverse mapping interleaves the halves again. With div = 3 and half length
                ' 6, top index 4 becomes 2*1*3 + 1 = 7, and bottom index 10 becomes (2*1 + 1)*3 +
                ' 1 = 10. The offset is taken from the old index itself, so it matches only when
                ' the half length is a multiple of div.
                Dim ind As UInteger, parita_flip As UInteger
                If _old_index < _old_half_length Then 'если в алтернатив была сверху, в параллели, этот сегмент по определению будет сверху
                    'здесь смотри ничего не меняется
                    parita_flip = Math.Floor(_old_index / div)
                    ind = 2 * parita_flip * div + _old_index Mod div
                Else 'индекс был индексом нижнего сегмента, надо все переинтерпретировать, согласно четности парной и не парной
                    parita_flip = Math.Floor((_old_index - _old_half_length) / div)
                    ind = (2 * parita_flip + 1) * div + _old_index Mod div
                End If
                Return ind
            End If


        End Function

        Public Overrides Sub ReorderElements()
            _check_undo()
            Dim _to, old, conv_index As UInteger
            Dim side, _to_side As FeederSide
            Dim list As ContainerPair(Of CircuitOM) = TryCast(Atoms, ContainerPair(Of CircuitOM))
            Dim ws As WaysContainerPair(Of CircuitOM) = TryCast(Atoms, WaysContainerPair(Of CircuitOM))
            Dim c As CircuitOM
            Dim layout_java As LayoutOM
            Dim clone_obj = Internal._clone
            Dim pos_info_list = _position_information(False)
            Dim rc = _obtain_root_container()


            Dim circs_orientation_changed As New List(Of CircuitOM)

            '_____Очищаем структуру ланчера___
            rc._remove_group_all_below(Me)
            ' Devices and containers are emptied here and refilled from pos_info_list in tree-node
            ' order.
            Internal._remove_all_devices()
            Atoms.Clear()
            ManagedSwitchboards.Clear()
            AllSwitchboards.Clear()
            'конец___Очищаем структуру ланчера

            Dim _pos2 As UInteger

            For Each pi In pos_info_list
                c = pi._circuit
                If c Is Nothing Then 'если контура нет, пропускаем
                    Continue For
                End If
                c.IsManualMode = False
                layout_java = TryCast(c, LayoutOM)
                Dim _old_site = pi._index
                Dim _side_from_plan = pi._side
                Dim _old_internal = pi._internal_index
                Dim n = c.TreeNode
                Dim _new_site = _find_real_index_from_node_index(n, TreeNode)
                Dim _new_internal = _internal_index(_new_site)
                Dim _side_from_other As FeederSide = _side(_new_site)
                If _side_from_plan = _side_from_other Then
                    circs_orientation_changed.Add(c)
                Else
                    If layout_java IsNot Nothing AndAlso Not layout_java.Orientation.GetType = Orientation(pi._index).GetType Then
                        circs_orientation_changed.Add(layout_java)
                    End If
                End If

                Atoms.Q(_new_site, c)
                Dim ph_indx() As UInteger = _phase_indexes(c.Phase)
                ' Devices are copied once per phase slot, at the circuit's internal index plus
                ' each phase offset.
                For Each ind As UInteger In ph_indx
                    Internal._copy_devices_at(clone_obj, CUInt(_old_internal + ind), CUInt(_new_internal + ind), _side_from_plan, _side_from_other, False, False, True)
                Next


                '_______ВТОРАЯ ЧАСТЬ__________
                'конвертация обратно НЕ НУЖНА!
                layout_java = TryCast(c, LayoutOM)
                c.IsManualMode = False
                If layout_java IsNot Nothing Then layout_java._remove_conductor_padding(Me, pi._index)
            Next

            _padding_adjustment_handler()
            Atoms._reset_coords_no_order(0UI, Nothing)
            _add_group_coord_below(Nothing)
            _add_group_all_below()
            ' Only circuits collected in circs_orientation_changed are reoriented.
            ReorientateDependentsRestricted(circs_orientation_changed)
            Regrow()
            ' The Else belongs to the inner If. A layout in a group is sent to it unless
            ' _acting_extension, in which case RaiseNeedLayout is called. Without a group, neither
            ' happens.
            If Group IsNot Nothing Then If Not _acting_extension Then Group._SendForLayout(Me) Else RaiseNeedLayout()
            ' Throws InvalidCastException if TreeNode is not a db.
            CType(TreeNode, db)._FixDBWays(False)
        End Sub


        Public Overrides Sub ReorderElements(ByVal _old As UInteger, ByVal _new As UInteger, Optional ByVal _retain_orientation As Boolean = False)
            _check_undo()
            Dim conv_index, new_conv_index, _to As UInteger
            Dim side, _to_side As FeederSide
            ' Shallow copies are taken before any transfer, so every _transfer_from below reads
            ' the old slots and not ones already overwritten in this loop.
            Dim list_old As BasicContainer(Of CircuitOM) = Atoms.ShallowCopy
            Dim list_man_old As BasicContainer(Of CircuitOM) = ManagedSwitchboards.ShallowCopy
            Dim list_all_old As BasicContainer(Of CircuitOM) = AllSwitchboards.ShallowCopy

            Dim board As SwitchBoardOM
            Dim list As ContainerPair(Of CircuitOM) = TryCast(Atoms, ContainerPair(Of CircuitOM))
            Dim ws As WaysContainerPair(Of CircuitOM) = TryCast(Atoms, WaysContainerPair(Of CircuitOM))
            Dim pair_found As Boolean
            Dim c As CircuitOM
            Dim clone_obj = Internal._clone
            Dim layout_java As LayoutOM
            ' Positions, sides and internal indexes are captured before Reversed and Alternating
            ' change, so they describe the old arrangement.
            Dim pos_info_list = _position_information(False)

            '______НАЧАЛО Часть переделывания нейтрали
            Dim half_length_old As Integer
            Dim old_alternating As Boolean
            If list IsNot Nothing Then
                pair_found = True
                half_length_old = list.HalfLength
                old_alternating = Internal.Alternating
                CType(Internal._devices_b, Object)._suppress_event = True
            ElseIf ws IsNot Nothing Then
                pair_found = True
                half_length_old = ws.HalfLength
                old_alternating = Internal.Alternating
                CType(Internal._devices_b, Object)._suppress_event = True
            End If
            CType(Internal._devices, Object)._suppress_event = True
            '_____КОНЕЦ ПЕРЕДЕЛЫВАЕМ Нейтраль в Standart layout

            If _new = 1 Or _new = 3 Then
                Internal.Reversed = True
            Else
                Internal.Reversed = False
            End If
            ReapplyReceiver()
            '____ДАЛЬШЕ ЧАСТЬ перестроения Нейтрали в StandartLayout
            Dim alternating_switched As Boolean
            If _new = 1 Or _new = 2 Then 'устанавливается алтернатив
                Internal.Alternating = True
                alternating_switched = True
            ElseIf pair_found Then '  устанавливается не алтернатив
                Internal.Alternating = False
            End If

            Dim rc As RootContainer = _obtain_root_container()
            rc._remove_group_all_below(Me)

            ' Both half lengths are half_length_old, so the halves keep their size. The new
            ' alternation comes from alternating_switched, which is True only for kinds 1 and 2.
            ' When neither paired container is present, old_alternating stays False and the half
            ' length stays 0.
            Dim f_function = Function(index As UInteger) _new_index_from_old(CInt(index), old_alternating, half_length_old, alternating_switched, half_length_old)
            ' Devices are copied from clone_obj, which was taken before this removal, so clearing
            ' first loses nothing.
            Internal._remove_all_devices()

            For Each pi In pos_info_list
                conv_index = pi._internal_index
                side = pi._side
                _to = f_function.Invoke(pi._index)
                _to_side = _side(_to)
                new_conv_index = _internal_index(_to)

                Internal._copy_devices_at(clone_obj, conv_index, new_conv_index, side, _to_side, False)

                List._transfer_from(list_old, pi._index, _to)
                ListSwitchboards._transfer_from(list_man_old, pi._index, _to)
                ListAllSwitchboards._transfer_from(list_all_old, pi._index, _to)

                If pi._circuit IsNot Nothing Then
                    layout_java = TryCast(pi._circuit, LayoutOM)
                    board = TryCast(pi._circuit, SwitchBoardOM)
                    If board IsNot Nothing Then
                        If board.LayoutManager Is Me Then
                            pi._circuit.IsManualMode = False
                            ' A board managed by this layout has its padding removed only at its
                            ' LayoutManagerFromIndex slot.
                            If pi._index = board.LayoutManagerFromIndex Then
                                layout_java._remove_conductor_padding(Me, pi._index)
                            End If
                        Else
                            pi._circuit.IsManualMode = False
                            If layout_java IsNot Nothing Then
                                layout_java._remove_conductor_padding(Me, pi._index)
                            End If
                        End If
                    End If

                End If
            Next

            ' Dependents are remapped with the same function, so their indexes agree with the
            ' moved circuits.
            _downstream_change_of_index(f_function)

            'СОРТИРОВКА по оси
            Atoms._reset_coords_no_order(0UI, Nothing)
            ManagedSwitchboards._reset_coords_no_order(0UI, Nothing)
            _add_group_coord_below(Nothing)
            _add_group_all_below()
            _padding_adjustment_handler()


            ReorientateDependents(False)
            Regrow()
            _recreate_db_labels()

            ' Same nesting as above: RaiseNeedLayout runs only when a group exists and
            ' _acting_extension is set.
            If Group IsNot Nothing Then If Not _acting_extension Then Group._SendForLayout(Me) Else RaiseNeedLayout()
            CType(TreeNode, db)._FixDBWays(False)
        End Sub

        Protected Shared Sub _copy_vdgroup_items_to(ByVal _from As MiviTro.Professional.vdPrimaries.vdGroup, ByVal _to As MiviTro.Professional.vdPrimaries.vdGroup, Optional ByVal _excluded As MiviTro.Professional.vdPrimaries.vdFigure = Nothing)
            For Each item In _from
                ' Exclusion is by reference. The default Nothing excludes no real item.
                If item IsNot _excluded Then
                    _to.AddItem(item)
                End If
            Next
        End Sub

        Protected Overridable Sub _prepare_for_recreation()

        End Sub
        Protected Overridable Sub _move_board_to_location(ByVal _board As LayoutOM)
            ' Example: layout origin (10,5) and board origin (4,2) give a shift of (6,3). The
            ' board lands on the layout origin and the shift is kept as its displacement.
            Dim shift As gPoint = Origin(False) - _board.Origin(False)
            Dim c As CircuitOM = _board
            c.Origin(False) += shift
            c.Displacement(False) = shift
        End Sub
    End Class
End Namespace
