' Extends a generic switchboard with behaviour that spreads along a chain of neighbouring
' switchboards, reached through _get_active_next to the right and _get_active_previous to the
' left. Setting manual mode pushes the value to both sides and picks the delegate run before
' conductors are drawn for movement. Managed pairs and the untethered flag travel recursively
' along that chain. Drawing conductors for this board's own supplies is guarded against re-entry.
' Layout manager creation always goes through one helper, which checks undo, builds the manager
' and then adjusts paddings, in that order.
Imports ElectricalOMCommon
Imports Algo = PelmeRa.Layouts.Algo
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports PelmeRa.Groups
Imports PelmeRa.Layouts.Spanners
Imports Wintellect.PowerCollections
Imports ElectricalOMCommon.Primitives

Namespace Layouts

    Partial Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchBoardOM, System.Runtime.Serialization.ISerializable
        Public Overrides Property IsManualMode() As Boolean
            Get
                Return MyBase.IsManualMode
            End Get
            Set(ByVal value As Boolean)
                IsManualModeInternal = value
                _apply_manual_mode_to_left(value)
                _apply_manual_mode_to_right(value)
                ' When manual mode is on but Movement is false, neither branch runs, so the
                ' delegate assigned earlier stays in place.
                If IsManualMode AndAlso Movement Then
                    _raise_draw_conductor_for_movement_preop = New raiseDrawConductorForMovementPreop(AddressOf _prepare_conductor_paddings)
                ElseIf Not IsManualMode Then
                    _raise_draw_conductor_for_movement_preop = New raiseDrawConductorForMovementPreop(AddressOf _do_nothing)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Recursive: this board's pairs come first, then each active right neighbour appends its
        ''' own, so the list runs left to right from here. The recursion stops at the first board
        ''' with no active next.
        ''' </summary>
        Public Function _obtain_managed_pairs_from_right(ByVal _manager As LayoutOM, Optional ByVal _unmanaged As Boolean = False) As List(Of Algo.Triplet) Implements SwitchBoardOM._obtain_managed_pairs_from_right
            Dim rightPairs As List(Of Algo.Triplet)
            Dim _right As SwitchBoardOM
            rightPairs = _obtain_managed_pairs_internal(_manager, _unmanaged)
            _right = _get_active_next()
            If Not _right Is Nothing Then rightPairs.AddRange(_right._obtain_managed_pairs_from_right(_manager, _unmanaged))
            Return rightPairs
        End Function

        ''' <summary>
        ''' Delegates to the central switchboard and does nothing when there is none.
        ''' </summary>
        Public Sub _prepare_conductor_paddings() Implements Primitives.SwitchBoardOM._prepare_conductor_paddings
            Dim sb As SwitchBoardOM
            sb = _obtain_central_switchboard()
            If Not sb Is Nothing Then
                sb._handle_drawing_of_conductors_coupled_arrangement()
            End If
        End Sub

        Public Sub _RaiseDrawConductorRestrictedForSelf()
            ' Re-entry guard: the flag is set before the loop and cleared after it, so a nested
            ' call made while drawing returns at once.
            If _drawing_conductor Then Return
            If Not _condition_to_raise_draw_conductor() Then Return
            _drawing_conductor = True
            Dim supply As LayoutOM
            Dim _db_root_container As RootContainer
            _db_root_container = _obtain_root_container()
            Dim _displaced_sources As Bag(Of CircuitOM)
            _displaced_sources = _db_root_container._get_displaced_dbs
            ' _supplies and _switchboards are read in parallel, so the supply at i is drawn
            ' against the switchboard at i.
            For i As Integer = 0 To _supplies.Length - 1
                supply = _supplies(i)
                If Not supply Is Nothing Then
                    If Not _displaced_sources.Contains(supply) AndAlso Not _is_managed_pair(supply, i) Then
                        If Not supply.BegunDispose AndAlso Not _condition_not_to_draw_conductor_for_presentation_mode(supply) Then
                            ' Only supplies that are not SingleSourceOM and sit on this board's
                            ' Layer are drawn.
                            If Not TypeOf supply Is SingleSourceOM And supply.Layer Is Layer Then
                                _check_undo()
                                ' BegunDispose is tested again after _check_undo, so a supply
                                ' whose disposal started during that call is not drawn.
                                If Not supply.BegunDispose Then
                                    supply.DrawConductorGroups(_switchboards(i))
                                End If
                            End If
                        End If
                    End If
                End If
            Next
            _drawing_conductor = False
        End Sub

        ''' <summary>
        ''' A first call with _inclusive False leaves this board's flag untouched and sets only the
        ''' boards to its left. Recursive calls pass True, so each neighbour sets its own flag.
        ''' </summary>
        Protected Sub _untethered_from_left(ByVal _value As Boolean, Optional ByVal _inclusive As Boolean = False) Implements SwitchBoardOM._untethered_from_left
            Dim _left As SwitchBoardOM
            If _inclusive Then
                UntetheredForSelf = _value
            End If
            _left = _get_active_previous()
            If Not _left Is Nothing Then
                _left._untethered_from_left(_value, True)
            End If
        End Sub
        ''' <summary>
        ''' Same as the left-hand version, walking through the active next boards instead.
        ''' </summary>
        Protected Sub _untethered_from_right(ByVal _value As Boolean, Optional ByVal _inclusive As Boolean = False) Implements SwitchBoardOM._untethered_from_right
            Dim _right As SwitchBoardOM
            If _inclusive Then
                UntetheredForSelf = _value
            End If
            _right = _get_active_next()
            If Not _right Is Nothing Then
                _right._untethered_from_right(_value, True)
            End If
        End Sub

        Public Sub InstallPowerSupplyAt(ByVal supply As CircuitOM, ByVal index As UInt32, ByVal root_container As RootContainer, Optional ByVal _from_index As Object = Nothing) Implements Primitives.SwitchBoardOM.InstallPowerSupplyAt
            _check_undo()
            InstallPowerSupply(supply, root_container, _from_index, index)
        End Sub

        ''' <summary>
        ''' Order matters: the manager must exist before its padding handler is invoked through
        ''' _layout_manager.
        ''' </summary>
        Protected Sub _check_layout_manager_internal(ByVal supply As LayoutOM, ByVal index As UInt32, ByVal _supply_index As UInt32)
            _check_undo()
            _make_layout_manager(supply, index, _supply_index)
            _layout_manager._val._padding_adjustment_handler()

        End Sub

        ''' <summary>
        ''' Returns True only when a manager was created now. It returns False both when one already
        ''' exists and when no supply is available. After the call, _index selects the matching
        ''' entry of _supplies_indices.
        ''' </summary>
        Public Function _check_layout_manager() As Boolean
            If LayoutManager Is Nothing Then
                Dim _index As Integer
                Dim supply As LayoutOM
                supply = _first_available_supply(_index)
                If supply Is Nothing Then Return False
                _check_layout_manager_internal(supply, _supplies_indices(_index), _index)
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Unlike _check_layout_manager, this ignores any existing LayoutManager. It sets
        ''' _making_not_central first, and the flag stays set even when no supply is found.
        ''' </summary>
        Public Function _force_layout_manager_for_coupling() As Boolean Implements Primitives.SwitchBoardOM._force_layout_manager_for_coupling
            _making_not_central = True
            Dim _index As Integer
            Dim supply As LayoutOM
            supply = _first_available_supply(_index)
            If supply Is Nothing Then Return False
            _check_layout_manager_internal(supply, _supplies_indices(_index), _index)
            Return True
        End Function

        ''' <summary>
        ''' This overload takes the supply and both indices from the caller instead of searching for
        ''' the first available supply.
        ''' </summary>
        Protected Function _check_layout_manager(ByVal supply As LayoutOM, ByVal index As UInt32, ByVal _supply_index As UInt32) As Boolean
            If LayoutManager Is Nothing Then
                _check_layout_manager_internal(supply, index, _supply_index)
                Return True
            Else
                Return False
            End If
        End Function
    End Class


End Namespace
