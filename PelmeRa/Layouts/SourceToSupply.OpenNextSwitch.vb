' Decides whether the switch to the next board may be opened, opens it, and keeps board-link state
' consistent when the board is copied, serialized or mirrored for presentation. Both severability
' checks resolve the circuit that would feed the board after the split and test it against the set
' returned by _downstream_groups_not_eligible_for_supply. _open_next_switch and both
' _initialize_references variants call _check_undo before changing anything. After a presentation
' mirror, the first post-op repairs links and drops boards outside the presentation copy, and the
' second marks the lowermost board of the previous-chain as central.
Imports System.Runtime.Serialization
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices
Imports MiviTro.Geometry
Imports MiviTro.Render
Imports DevExpress.Utils.Gesture
Imports MiviTro.Generics
Imports MiviTro.Serialize
Imports MiviTro.Professional.vdPrimaries
Imports Wintellect.PowerCollections
Imports ElectricalOMCommon.Functions
Imports PelmeRa.Elements
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports ConnectionsOM = System.Collections.Generic.List(Of PelmeRa.Primitives.CircuitOM)
Imports ConnectionCollectionsOM = System.Collections.Generic.List(Of System.Collections.Generic.List(Of PelmeRa.Primitives.CircuitOM))

Namespace Layouts
    Partial Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of Primitives.CircuitOM), New})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchBoardOM

#Region "Fields"

        ''' <summary>
        ''' Picks the right-side candidate supply: with no right coupling it searches for an
        ''' available supply, with a coupling to another board it takes the active next board, and
        ''' with a coupling to this board itself it keeps the current active supply. The result is
        ''' True when that candidate is not in the disallowed set.
        ''' </summary>
        Public Function _severable_from_left() As Boolean Implements Primitives.SwitchBoardOM._severable_from_left
            Dim CRight As CircuitOM = _coupled_switchboards_supply_from_right_internal()
            If CRight Is Nothing Then
                CRight = _find_available_supply_for_opening()
            ElseIf CRight IsNot Me Then
                CRight = _get_active_next()
            Else
                CRight = _active_supply._val
            End If

            ' The list is passed only because the helper takes a collector; its contents are not
            ' read afterwards.
            Dim _loops_collab As New List(Of CircuitOM)
            Dim _disallowed As OrderedSet(Of GroupOM) = _downstream_groups_not_eligible_for_supply(_loops_collab)
            Return Not _disallowed.Contains(CRight)
        End Function

        ''' <summary>
        ''' Mirrors _severable_from_left for the left side, using the left coupling and the active
        ''' previous board.
        ''' </summary>
        Public Function _severable_from_right() As Boolean Implements Primitives.SwitchBoardOM._severable_from_right
            Dim CLeft As CircuitOM = _coupled_switchboards_supply_from_left_internal()
            If CLeft Is Nothing Then
                CLeft = _find_available_supply_for_opening()
            ElseIf CLeft IsNot Me Then
                CLeft = _get_active_previous()
            Else
                CLeft = _active_supply._val
            End If

            Dim _loops_collab As New List(Of CircuitOM)
            Dim _disallowed As OrderedSet(Of GroupOM) = _downstream_groups_not_eligible_for_supply(_loops_collab)
            Return Not _disallowed.Contains(CLeft)
        End Function

        ''' <summary>
        ''' Only a supply link between this board and the active next board is checked. If the next
        ''' board is fed by this one, the next board is asked whether it can be severed on its left.
        ''' If this board is fed by the next one, this board's right side is checked. No next board,
        ''' or no supply link either way, gives True.
        ''' </summary>
        Public Function _can_open_next_switch() As Boolean Implements SwitchBoardOM._can_open_next_switch
            Dim curr_switchboard As SwitchBoardOM = _get_active_next()
            If curr_switchboard IsNot Nothing Then
                If curr_switchboard.ActiveSupply Is Me Then
                    Return curr_switchboard._severable_from_left()
                ElseIf ActiveSupply Is curr_switchboard Then
                    Return _severable_from_right()
                End If
            End If
            Return True
        End Function

        Public Sub _open_next_switch() Implements SwitchBoardOM._open_next_switch
            _check_undo()
            ' The left coupling and the next board are read before _open_next_switch_internal
            ' runs, so the values from before the opening decide what follows.
            Dim former_coupled As CircuitOM = _coupled_switchboards_supply_from_left_internal()
            Dim curr_switchboard As SwitchBoardOM = _get_active_next()
            _open_next_switch_internal()
            If curr_switchboard IsNot Nothing Then
                curr_switchboard._cleave()
            End If
            ' With no prior left coupling, this board becomes active and the former next board
            ' shifts down. The null-conditional call skips that step when there was no next board.
            ' Otherwise only this board shifts down.
            If former_coupled Is Nothing Then
                _qmake_active(True)
                CType(curr_switchboard, DynamicOM)?._shift_down()
            Else
                _shift_down()
            End If
        End Sub

        ''' <summary>
        ''' Builds a one-slot configuration array whose slot 0 holds an empty list, and sets the
        ''' previous and next lists to new empty lists.
        ''' </summary>
        Protected Sub _initialize_references()
            _check_undo()
            _references_configurations = CType(Array.CreateInstance(GetType(List(Of SwitchesConfigurationItem)), 1), List(Of SwitchesConfigurationItem)())
            _references_configurations(0) = New List(Of SwitchesConfigurationItem)
            _references_configurations_previous = New List(Of SwitchesConfigurationItem)
            _references_configurations_next = New List(Of SwitchesConfigurationItem)
        End Sub

        Protected Sub _initialize_references_alt()
            _check_undo()
            ' The array gets one slot per entry of Supplies.ActualStore, but only slot 0 is
            ' filled. Any other slots stay Nothing until set elsewhere.
            _references_configurations = CType(Array.CreateInstance(GetType(List(Of SwitchesConfigurationItem)), Supplies.ActualStore.Length), List(Of SwitchesConfigurationItem)())
            _references_configurations(0) = New List(Of SwitchesConfigurationItem)
            _references_configurations_previous = New List(Of SwitchesConfigurationItem)
            _references_configurations_next = New List(Of SwitchesConfigurationItem)
        End Sub
#End Region

#Region "CTORS"

        ''' <summary>
        ''' An active board serializes its circuits through the base class. Any other board writes a
        ''' shallow copy of its active switchboard's list under "atoms". It writes nothing when
        ''' there is no active switchboard or that board has no list.
        ''' </summary>
        Protected Overrides Sub _get_circuits_data(info As SerializationInfo, context As StreamingContext)
            If _active_switchboard Then
                MyBase._get_circuits_data(info, context)
            Else
                If ActiveSwitchboard IsNot Nothing AndAlso ActiveSwitchboard.List IsNot Nothing Then
                    info.AddValue("atoms", ActiveSwitchboard.List.ShallowCopy)
                End If
            End If

        End Sub
        ''' <summary>
        ''' A Nothing key gets a fresh, unshared holder. Any other key gets the holder stored for it
        ''' in _separated_formerly_active_right, and the factory creates and stores one on the key's
        ''' first request.
        ''' </summary>
        Private Shared Function _separate_formerly_active_right(_left As Ptr(Of Boolean)) As Ptr(Of Boolean)
            If _left Is Nothing Then Return New Ptr(Of Boolean)
            Return _separated_formerly_active_right.GetValue(_left, Function(k) New Ptr(Of Boolean))
        End Function
#End Region

#Region "Memento"

        Public Overrides Sub _mirror(_cp As ComparableBaseOM)
            MyBase._mirror(_cp)
            Dim cp As SourceToSupply(Of SourceType, ContainerType) = CType(_cp, SourceToSupply(Of SourceType, ContainerType))

            ' The containers are shallow-copied, so this board and cp hold the same element
            ' references in separate containers. The holder fields below are taken through _clone,
            ' while __active_switchboard, _complete_copy and _phase_change are assigned directly.
            _switchboards = cp._switchboards.ShallowCopy()
            _supplies = cp._supplies.ShallowCopy()
            _copy_supplies_indices(cp)

            _layout_manager = cp._layout_manager._clone()
            _layout_manager_index = cp._layout_manager_index._clone()
            _layout_manager_supply_index = cp._layout_manager_supply_index._clone()
            _active_supply = cp._active_supply._clone()
            _active_supply_index = cp._active_supply_index._clone()
            _closed = cp._closed._clone()
            __active_switchboard = cp.__active_switchboard
            _complete_copy = cp._complete_copy
            _phase_change = cp._phase_change
            _next_switchboard = cp._next_switchboard._clone()
            _switchboard_next = cp._switchboard_next._clone()
            _previous_switchboard = cp._previous_switchboard._clone()
            _switchboard_previous = cp._switchboard_previous._clone()
            _central_switchboard = cp._central_switchboard._clone()

            _formerly_active_left = cp._formerly_active_left._clone()
            _formerly_active_right = cp._formerly_active_right._clone()
            _former_active_switchboard = cp._former_active_switchboard._clone()

            ' The reference configurations are copied last, after every other field has been taken
            ' from cp.
            _initialize_references_from_copy(cp)
        End Sub

#End Region

#Region "Enduser"


        Public Overrides Sub _presentation_mode_mirror_post_op(_original As CircuitOM) Implements Primitives.ComparableBaseOM._presentation_mode_mirror_post_op
            ' When the original is not its own active switchboard, the whole post-op is handed to
            ' _source and this board does no repair itself.
            If CType(_original, SwitchBoardOM).ActiveSwitchboard IsNot _original Then
                _source._presentation_mode_mirror_post_op(_original)
                Return
            End If
            MyBase._presentation_mode_mirror_post_op(_original)
            Dim _U = _switchboards
            Dim otherBoard As SourceToSupply(Of SourceType, ContainerType)
            Dim RC As RootContainer = _obtain_root_container()
            ' Containers and each linked-board holder are pointed at their repaired circuits
            ' before the stores are filtered below.
            _repair_container(_supplies)
            _repair_container(_switchboards)
            _layout_manager._val = _repaired_circuit(_layout_manager._val)
            _active_supply._val = _repaired_circuit(_active_supply._val)
            _next_switchboard._val = _repaired_circuit(_next_switchboard._val)
            _previous_switchboard._val = _repaired_circuit(_previous_switchboard._val)
            _switchboard_next._val = _repaired_circuit(_switchboard_next._val)
            _switchboard_previous._val = _repaired_circuit(_switchboard_previous._val)
            ' The cast reaches the raw _store, _modules and _count fields. Any other board that is
            ' not a presentation copy is cleared from both arrays, and the count drops by one but
            ' never below zero.
            Dim __switchboards As Container(Of CircuitOM) = CObj(_switchboards)
            For u = 0 To __switchboards._store.Length - 1
                otherBoard = __switchboards._store(u)
                If otherBoard IsNot Nothing AndAlso otherBoard IsNot Me AndAlso Not RC._is_presentation_copy(otherBoard) Then
                    __switchboards._store(u) = Nothing
                    __switchboards._modules(u) = Nothing
                    If __switchboards._count > 0 Then __switchboards._count -= 1
                End If
            Next

            ' Each remaining board in the container, plus the boards in the next and previous
            ' holders, is made to share this board's objects.
            For u As Integer = 0 To _switchboards.Length - 1
                otherBoard = _switchboards(u)
                If otherBoard IsNot Nothing AndAlso otherBoard IsNot Me Then otherBoard._point_to_same_objects(Me)
            Next
            otherBoard = _switchboard_next._val
            If otherBoard IsNot Nothing AndAlso otherBoard IsNot Me Then otherBoard._point_to_same_objects(Me)
            otherBoard = _switchboard_previous._val
            If otherBoard IsNot Nothing AndAlso otherBoard IsNot Me Then otherBoard._point_to_same_objects(Me)
        End Sub

        Public Overrides Sub _presentation_mode_mirror_post_op_two(_original As CircuitOM) Implements Primitives.ComparableBaseOM._presentation_mode_mirror_post_op_two
            MyBase._presentation_mode_mirror_post_op_two(_original)
            ' The central flag is handed down only when this board is active, has a central
            ' holder, and neither side already reports a central switchboard.
            If ActiveSwitchboard Is Me AndAlso _central_switchboard IsNot Nothing AndAlso
                _obtain_central_switchboard_left() Is Nothing AndAlso _obtain_central_switchboard_right() Is Nothing Then
                Dim lowermost As SourceToSupply(Of SourceType, ContainerType) = Me
                ' The chain set ends the walk if the previous links form a cycle, because Add
                ' returns False for a board already visited. The walk also stops at the first
                ' previous link that is not this same generic type.
                Dim _chain As New HashSet(Of Object) From {Me}
                Do While TypeOf lowermost._get_active_previous() Is SourceToSupply(Of SourceType, ContainerType) AndAlso
                _chain.Add(lowermost._get_active_previous)
                    lowermost = lowermost._get_active_previous()
                Loop
                ' The lowermost board reached gets its central flag set to True, provided it has a
                ' central holder.
                If lowermost._central_switchboard IsNot Nothing Then
                    lowermost._central_switchboard._val = True
                End If
            End If
        End Sub
#End Region
    End Class

End Namespace
