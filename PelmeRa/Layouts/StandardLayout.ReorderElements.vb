' Rebuilds this layout after its circuits have been reordered in the tree. It captures each
' circuit's old position, side and internal index, plus a `_clone` of the device holder, then
' empties atoms, devices, switchboards and the group registration. Each circuit is put back at the
' site derived from its tree node, and its devices are copied from the clone. Coordinates, groups
' and orientations are then redone, and the parent is asked for layout. A shared helper copies
' `vdGroup` items, skipping one figure.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Elements
Imports ElectricalOMCommon.Tree
Imports PelmeRa.Groups
Imports PelmeRa.Layouts.Constructors
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry

Namespace Layouts

    
    Partial Public MustInherit Class StandardLayout(Of SourceType As {Class, FeederOM, New})
        Inherits BasicLayout(Of SourceType)

        Public Overrides Sub ReorderElements()
            _check_undo()
            Dim _to, old, conv_index As UInteger
            Dim side, _to_side As FeederSide
            Dim list As ContainerPair(Of CircuitOM) = TryCast(Atoms, ContainerPair(Of CircuitOM))
            Dim ws As WaysContainerPair(Of CircuitOM) = TryCast(Atoms, WaysContainerPair(Of CircuitOM))
            Dim c As CircuitOM
            Dim layout_java As LayoutOM
            ' Taken before `_remove_all_devices`; every device copy in the loop reads from this
            ' object.
            Dim clone_obj = Internal._clone
            ' Must be read before the clear below, because the old index, side and internal index
            ' come only from here.
            Dim pos_info_list = _position_information(False)
            Dim rc = _obtain_root_container()


            Dim circs_orientation_changed As New List(Of CircuitOM)

            '_____Очищаем структуру ланчера___
            rc._remove_group_all_below(Me)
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
                ' The new site is found from where the circuit's node now sits under this layout's
                ' node.
                Dim _new_site = _find_real_index_from_node_index(n, TreeNode)
                Dim _new_internal = _internal_index(_new_site)
                Dim _side_from_other As FeederSide = _side(_new_site)
                ' Only circuits added here are passed to `ReorientateDependentsRestricted`.
                If _side_from_plan = _side_from_other Then
                    circs_orientation_changed.Add(c)
                Else
                    If layout_java IsNot Nothing AndAlso Not layout_java.Orientation.GetType = Orientation(pi._index).GetType Then
                        circs_orientation_changed.Add(layout_java)
                    End If
                End If

                Atoms.Q(_new_site, c)
                Dim ph_indx() As UInteger = _phase_indexes(c.Phase)
                For Each ind As UInteger In ph_indx
                    ' Each phase offset is added to both internal bases. For example, old 6, new 9
                    ' and offsets 0, 1, 2 copy 6→9, 7→10 and 8→11.
                    Internal._copy_devices_at(clone_obj, CUInt(_old_internal + ind), CUInt(_new_internal + ind), _side_from_plan, _side_from_other, False, False, True)
                Next


                '_______ВТОРАЯ ЧАСТЬ__________
                'конвертация обратно НЕ НУЖНА!
                layout_java = TryCast(c, LayoutOM)
                c.IsManualMode = False
                ' The padding is removed for the old index (`pi._index`), not for the new site.
                If layout_java IsNot Nothing Then layout_java._remove_conductor_padding(Me, pi._index)
            Next

            ' With every atom placed, this rebuilds padding, coordinates and group membership,
            ' then orientations and growth.
            _padding_adjustment_handler()
            Atoms._reset_coords_no_order(0UI, Nothing)
            _add_group_coord_below(Nothing)
            _add_group_all_below()
            ReorientateDependentsRestricted(circs_orientation_changed)
            Regrow()
            ' The `Else` belongs to the inner `If`. With no group nothing is sent; with a group,
            ' `_acting_extension` chooses between raising `NeedLayout` and `_SendForLayout`.
            If Group IsNot Nothing Then If Not _acting_extension Then Group._SendForLayout(Me) Else RaiseNeedLayout()
            ' `CType` throws if the tree node is not a `db`.
            CType(TreeNode, db)._FixDBWays(False)
        End Sub

        ''' <summary>
        ''' Items are compared by reference, so only the exact `_excluded` figure is skipped. With
        ''' `Nothing`, every item is added.
        ''' </summary>
        Protected Shared Sub _copy_vdgroup_items_to(ByVal _from As MiviTro.Professional.vdPrimaries.vdGroup, ByVal _to As MiviTro.Professional.vdPrimaries.vdGroup, Optional ByVal _excluded As MiviTro.Professional.vdPrimaries.vdFigure = Nothing)
            For Each item In _from
                If item IsNot _excluded Then
                    _to.AddItem(item)
                End If
            Next
        End Sub
    End Class
End Namespace
