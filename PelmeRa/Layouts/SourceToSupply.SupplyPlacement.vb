' Chooses, places, shifts and clears the supplies of a switchboard layout, and builds new
' switchboards for extra supplies. The supply slots in _supplies are paired by position with
' _supplies_indices and with the reference lists in _references_configurations, and slot
' arithmetic repeatedly steps by _number(). Editing operations call _check_undo before they change
' state. Switchboards are chained, and the coupling checks walk that chain to the right. A new
' switchboard is cloned from this one and given a copied tree node, this Document and this Layer,
' and ends up sharing objects with its origin.
Imports MiviTro.Geometry
Imports System
Imports System.Runtime.Serialization.Formatters.Binary
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree
Imports System.Runtime.Serialization
Imports PelmeRa.Properties
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports System.Collections.Generic
Imports PelmeRa.Coupling
Imports ElectricalOMCommon.Elements
Imports MiviTro.Serialize

Namespace Layouts
    Partial Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchBoardOM, ISerializable
        ''' <summary>
        ''' Scans slots in order and returns at once on the first filled slot that is not a
        ''' SingleSourceOM, giving its from index and slot. If there is none, it falls back to the
        ''' first SingleSourceOM seen. For example, with [Nothing, SingleSource A, Other B] the
        ''' result is B with slot 2. If every slot is Nothing, the manager is Nothing and both
        ''' indices come out as 0.
        ''' </summary>
        Protected Sub _find_appropriate_layout_manager(ByRef _new_manager As LayoutOM, ByRef _new_from_index As Integer, ByRef _new_supply_index As Integer)
            Dim _first_multi_usage As LayoutOM
            Dim _first_multi_from As UInteger
            Dim _first_multi_supply_index As UInteger
            For i1 As Integer = 0 To _supplies.Length - 1
                _new_manager = _supplies(i1)
                If _new_manager IsNot Nothing Then
                    If TypeOf _new_manager IsNot SingleSourceOM Then
                        _new_from_index = _supplies_indices(i1)
                        _new_supply_index = i1
                        Exit Sub
                    Else
                        If _first_multi_usage Is Nothing Then
                            _first_multi_usage = _new_manager
                            _first_multi_from = _supplies_indices(i1)
                            _first_multi_supply_index = i1
                        End If
                    End If
                End If
            Next
            _new_manager = _first_multi_usage
            _new_from_index = CInt(_first_multi_from)
            _new_supply_index = CInt(_first_multi_supply_index)
        End Sub

        ''' <summary>
        ''' Subtracts _number() once when _u has reached _n; the threshold and the step are separate
        ''' values. With _n = 4 and _number() = 2, a _u of 5 becomes 3 and a _u of 3 is left alone.
        ''' </summary>
        Protected Sub _correct_index(ByRef _u As UInteger, ByVal _n As UInteger)
            If _u >= _n Then
                _u = _u - _number()
            End If
        End Sub
        ''' <summary>
        ''' When the left side is unconnected, the index is the former active switchboard's position
        ''' in _switchboards. If it is absent there, IndexOf gives -1 and CUInt raises an
        ''' OverflowException.
        ''' </summary>
        Protected Function _effective_active_supply_index() As UInteger
            If _active_supply_index._val = -1 Then
                'ie this is not connected on the left hand side
                Return CUInt(_switchboards.IndexOf(_former_active_switchboard._val))
            Else
                Return _active_supply_index._val
            End If
        End Function

        ''' <summary>
        ''' Closes a gap of _number() slots that starts at u by moving each later list down. The
        ''' loop runs in ascending order, so each destination has already been emptied or lies
        ''' inside the gap. With number 2, u 1 and length 6, slots 3, 4 and 5 move to 1, 2 and 3,
        ''' and slots 4 and 5 end up as new empty lists. Anything left in slots 1 and 2 is
        ''' overwritten, so clear them first, for example with _remove_references.
        ''' </summary>
        Protected Sub _shift_down_references(ByVal u As UInteger)
            Dim number As UInteger = Me._number
            Dim _final_u As UInteger = u + number
            If _final_u < Me._references_configurations.Length Then
                For i1 As Integer = CInt(_final_u) To Me._references_configurations.Length - 1
                    For Each _item In Me._references_configurations(i1)
                        ' Items marked -1 are not tied to a supply slot, so they keep that mark;
                        ' the others are renumbered to their new slot.
                        If _item._supply_index <> -1 Then
                            _item._supply_index = i1 - number
                        End If
                    Next
                    _references_configurations(i1 - number) = _references_configurations(i1)
                    _references_configurations(i1) = New List(Of SwitchesConfigurationItem)
                Next
            End If
        End Sub
        ''' <summary>
        ''' Does nothing when there is no array, the array is empty, or the slot holds Nothing.
        ''' Otherwise it detaches each item from the root container and then empties the list,
        ''' keeping the list object in place.
        ''' </summary>
        Protected Sub _remove_references(ByVal u As UInteger)
            _check_undo()
            If (Me._references_configurations IsNot Nothing AndAlso Me._references_configurations.Length > 0 AndAlso Me._references_configurations(u) IsNot Nothing) Then
                Dim _root_container As RootContainer = Me._obtain_root_container
                Dim _list As List(Of SwitchesConfigurationItem) = Me._references_configurations(u)
                For Each _item As SwitchesConfigurationItem In _list
                    _root_container._remove_switches_item(_item)
                Next
                Me._references_configurations(u).Clear()
            End If

        End Sub
        Private Sub _SwitchBoardOM_remove_supply(ByVal u As UInteger)
            _remove_supply(u)
        End Sub

        ''' <summary>
        ''' Compares ActiveSwitchboard references and recurses through _get_active_next. It returns
        ''' True at the first match and False once the chain ends.
        ''' </summary>
        Public Function _switchboard_already_appears_in_coupling_arrangement_from_right(ByVal _switchboard As SwitchBoardOM) As Boolean Implements SwitchBoardOM._switchboard_already_appears_in_coupling_arrangement_from_right
            If _switchboard.ActiveSwitchboard Is ActiveSwitchboard Then Return True
            Dim _next As SwitchBoardOM = _get_active_next()
            If _next IsNot Nothing Then
                Return _next._switchboard_already_appears_in_coupling_arrangement_from_right(_switchboard)
            End If
            Return False
        End Function

        ''' <summary>
        ''' The index covers the atoms first, so it is rebased past Atoms.Length. In a normal
        ''' layout, with 3 atoms, 4 supplies and _number() of 2, an index of 8 rebases to 5, which
        ''' is below 6, so the result is True; an index of 9 rebases to 6 and gives False. A
        ''' reversed layout instead allows any rebased index above 0.
        ''' </summary>
        Public Function _can_move_supply_up(ByVal _index As Integer) As Boolean Implements Primitives.SwitchBoardOM._can_move_supply_up
            _index = _index - Atoms.Length
            Dim _determine_if_reversed_layout As Object = Internal._determine_if_reversed_layout
            Dim _count = Supplies.Count
            Dim _n As UInteger = _number()
            If Not _determine_if_reversed_layout Then
                Return (_index < (_count - 1) * _n)
            Else
                Return _index > 0
            End If
        End Function
        ''' <summary>
        ''' Mirrors _can_move_supply_up: the lower bound applies in a normal layout and the upper
        ''' bound in a reversed one.
        ''' </summary>
        Public Function _can_move_supply_down(ByVal _index As Integer) As Boolean Implements Primitives.SwitchBoardOM._can_move_supply_down
            _index = _index - Atoms.Length
            Dim _determine_if_reversed_layout As Object = Internal._determine_if_reversed_layout
            Dim _count = Supplies.Count
            Dim _n As UInteger = _number()
            If Not _determine_if_reversed_layout Then
                Return (_index > 0)
            Else
                Return _index < (_count - 1) * _n
            End If
        End Function

        ''' <summary>
        ''' Only the rightward walk is consulted; switchboards to the left of this one are not
        ''' checked.
        ''' </summary>
        Public Function _switchboard_already_appears_in_coupling_arrangement(ByVal _switchboard As SwitchBoardOM) As Boolean Implements SwitchBoardOM._switchboard_already_appears_in_coupling_arrangement
            Return _switchboard_already_appears_in_coupling_arrangement_from_right(_switchboard)
        End Function
        ''' <summary>
        ''' The external connection on side Two at slot u is reset for every supply. Only a
        ''' SingleSourceOM is then placed into Internal.
        ''' </summary>
        Public Sub _handle_placement(ByVal _supply As LayoutOM, ByVal u As UInteger)
            _check_undo()
            _reset_external_connection(Internal, u, 0, FeederSide.Two)
            If TypeOf _supply Is SingleSourceOM Then
                Internal._place_supply(u, _supply)
            End If
        End Sub
        ''' <summary>
        ''' Only SingleSourceOM carries a switch_board back reference; other circuits are ignored.
        ''' </summary>
        Protected Sub _set_switchboard_for_supply(ByVal supply As CircuitOM, ByVal _switchboard As SwitchBoardOM)
            Dim _single_source As SingleSourceOM = TryCast(supply, SingleSourceOM)
            If _single_source IsNot Nothing Then
                _single_source.switch_board = _switchboard
            End If
        End Sub
        ''' <summary>
        ''' The lock is released only by the Guid that set it; any other Guid leaves it in place.
        ''' </summary>
        Protected Sub EnableSuppliesDocuments(ByVal _guid As Guid)
            If _disable_supplies_lock IsNot Nothing Then
                If _guid.Equals(_disable_supplies_lock) Then
                    _disable_supplies_lock = Nothing
                End If
            End If
        End Sub

        ''' <summary>
        ''' The tree node is copied from the first switchboard of the active arrangement when there
        ''' is one, otherwise from this node. The node and the clone are linked in both directions.
        ''' Document is assigned while the clone's supplies-documents lock is held, and the same
        ''' Guid then releases it.
        ''' </summary>
        Protected Function _create_switchboard() As SourceToSupply(Of SourceType, ContainerType)
            _check_undo()
            Dim _switchboard As SourceToSupply(Of SourceType, ContainerType) = clone_for_new_supply()
            Dim _base As LayoutOM = _switchboard
            Dim _node As TreeNode
            If ActiveSwitchboard IsNot Nothing AndAlso ActiveSwitchboard.Switchboards.Length > 0 AndAlso ActiveSwitchboard.Switchboards(0) IsNot Nothing Then
                _obtain_tree_view().NeedCopyDistributionCircuit(ActiveSwitchboard.Switchboards(0).TreeNode, _node)
            Else
                _obtain_tree_view().NeedCopyDistributionCircuit(TreeNode, _node)
            End If
            _apply_unique_id(_node)
            _switchboard.TreeNode = _node
            _node.ExtendedTag = _switchboard
            Dim _guid As Guid = _switchboard.DisableSuppliesDocuments
            _switchboard.Document = Document
            _switchboard.EnableSuppliesDocuments(_guid)
            _switchboard.RemoveFigure()
            _switchboard.Internal.Deleted = False
            _switchboard.Internal.Layer = Layer(False)
            _switchboard._point_to_same_objects(Me)
            Return _switchboard
        End Function
        ''' <summary>
        ''' Acts only on the active switchboard. ReDim takes an upper bound, so passing u - 1 sizes
        ''' the indices array to u entries, matching the u supply slots.
        ''' </summary>
        Public Sub _supply_container_resized_handler(ByVal u As UInteger, ByVal _container As BasicContainer(Of CircuitOM)) Implements SwitchBoardOM._supply_container_resized_handler
            If _active_switchboard Then
                _redim_preserve_supplies_indices(u - 1)
                _resize_switchboards_side_two(u)
            End If
        End Sub
        ''' <summary>
        ''' Forwards the container's Resized event so the resize logic lives in the public handler.
        ''' </summary>
        Private Sub _supplies_Resized(ByVal u As UInteger, ByVal _container As BasicContainer(Of CircuitOM)) Handles _supplies.Resized
            _supply_container_resized_handler(u, _container)
        End Sub
        ''' <summary>
        ''' Undo is recorded before the supply container changes size.
        ''' </summary>
        Public Sub _resize_supply_container(ByVal u As UInteger)
            _check_undo()
            _supplies._resize(u)
        End Sub
        Protected Sub _reorder_supplies_internal(ByVal _supply As CircuitOM, ByVal _index As UInteger, ByVal _old_index As UInteger)
        End Sub
    End Class

End Namespace
