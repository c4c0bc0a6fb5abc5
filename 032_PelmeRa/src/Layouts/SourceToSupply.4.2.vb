Imports System.Runtime.Serialization

Imports PelmeRa.Groups
Imports PelmeRa.Helpers
Imports PelmeRa.VDFTypes

Imports PelmeRa.Primitives
Imports MiviTro.Geometry
Imports MiviTro.Serialize
Imports MiviTro.Render

Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects

Imports System.Collections.Generic
Imports System.Linq

Imports ElectricalOMCommon
Imports ElectricalOMCommon.Collections
Imports ElectricalOMCommon.Collections.UndoRedo
Imports ElectricalOMCommon.TypeConverters

Namespace Layouts

    <Serializable()> _
    Partial Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchBoardOM, ISerializable

        Public Sub _reset_layout_manager_index(ByVal _index As UInteger) Implements SwitchBoardOM._reset_layout_manager_index
            ' The order is undo check, then the new value, then the post-op handler, so the
            ' handler sees the updated index.
            _check_undo()

            ' CInt throws OverflowException for values above Integer.MaxValue.
            _layout_manager_index._val = CInt(_index)

            _handle_change_of_index_post_op()
        End Sub

        Public Function _number_of_switches_effective_layout() As UInteger Implements SwitchBoardOM._number_of_switches_effective_layout

        End Function

        Public Function _distribution_supplies() As UInteger Implements SwitchBoardOM._distribution_supplies
            ' Counts supplies that are not Nothing and not SingleSourceOM. For example,
            ' {SingleSourceOM, other, Nothing} gives 1.
            Return Supplies.Where(Function(_circuit) _circuit IsNot Nothing AndAlso TryCast(_circuit, SingleSourceOM) Is Nothing).Count
        End Function

        Protected Sub _traverse_switchboards() Implements SwitchBoardOM._traverse_switchboards
            Dim _next As SwitchBoardOM = _get_active_next()

            If _next IsNot Nothing Then
                ' An open switch ends the walk here. The next board is handed
                ' _force_layout_manager_for_coupling instead of being traversed.
                If _switch_open() Then
                    _next._force_layout_manager_for_coupling()
                Else
                    ' This does not walk into a board whose _removing_coupled_switchboard is this
                    ' board.
                    If _next._removing_coupled_switchboard IsNot Me Then
                        _next._traverse_switchboards()
                    End If
                End If
            End If
        End Sub

        Public Function _eventually_supplied_from_here(ByVal _circuit As CircuitOM) As Object Implements SwitchBoardOM._eventually_supplied_from_here
            Dim _previous As SwitchBoardOM = _get_active_previous()
            If _previous IsNot Nothing Then
                ' Walks left only. The result is True if the circuit is the same object as any
                ' active previous board along the chain.
                Return _previous Is _circuit OrElse _previous._eventually_supplied_from_here(_circuit)
            End If
        End Function

        Protected Sub _prepare_for_layers_transfer()
        End Sub

        Public Overrides Sub _remove_as_supply_to_downstream_switchboards() Implements SwitchBoardOM._remove_as_supply_to_downstream_switchboards
            MyBase._remove_as_supply_to_downstream_switchboards()
        End Sub

        Public Function _leveled_supplies() As List(Of CircuitOM) Implements SwitchBoardOM._leveled_supplies
            Dim _leveled As LeveledOM
            Dim _return As New List(Of CircuitOM)

            For _i As Integer = 0 To _supplies.Length - 1
                _leveled = TryCast(_supplies(_i), LeveledOM)

                ' A LeveledOM supply with zero levels is not included.
                If _leveled IsNot Nothing AndAlso _leveled.NumberOfLevels > 0 Then
                    _return.Add(_leveled)
                End If
            Next

            Return _return
        End Function

        ''' <summary>
        ''' Uses the same test as _leveled_supplies but returns at the first match. An empty
        ''' _supplies gives False.
        ''' </summary>
        Public Function _has_leveled_supply_internal() As Boolean Implements SwitchBoardOM._has_leveled_supply_internal
            Dim _leveled As LeveledOM

            For _i As Integer = 0 To _supplies.Length - 1
                _leveled = TryCast(_supplies(_i), LeveledOM)

                If _leveled IsNot Nothing AndAlso _leveled.NumberOfLevels > 0 Then
                    Return True
                End If
            Next

            Return False
        End Function

        ''' <summary>
        ''' Recursive calls always pass True, so only the board where the walk starts can leave out
        ''' its own supplies.
        ''' </summary>
        Public Function _has_leveled_supply_from_left(Optional ByVal _inclusive As Boolean = True) As Boolean Implements SwitchBoardOM._has_leveled_supply_from_left
            Dim _previous As SwitchBoardOM = _get_active_previous()
            Dim _b As Boolean = False

            If _inclusive Then
                _b = _b Or _has_leveled_supply_internal()
            End If

            If _previous IsNot Nothing Then
                _b = _b OrElse _previous._has_leveled_supply_from_left(True)
            End If

            Return _b
        End Function

        Public Function _has_leveled_supply_from_right(Optional ByVal _inclusive As Boolean = True) As Boolean Implements SwitchBoardOM._has_leveled_supply_from_right
            Dim _next As SwitchBoardOM = _get_active_next()
            Dim _b As Boolean = False

            If _inclusive Then
                _b = _b Or _has_leveled_supply_internal()
            End If

            If _next IsNot Nothing Then
                _b = _b OrElse _next._has_leveled_supply_from_right(True)
            End If

            Return _b
        End Function

        Public Function _has_leveled_supply() As Boolean Implements SwitchBoardOM._has_leveled_supply
            ' Left is inclusive and right is exclusive, so this board's own supplies are checked
            ' only once while both directions are still walked.
            Return _has_leveled_supply_from_left() OrElse _has_leveled_supply_from_right(False)
        End Function

        Public Overridable Function _downstream_for_layout_management(ByVal _circuit As CircuitOM) As Boolean Implements GroupOM._downstream_for_layout_management
            ' This guard stops the walk from going round forever through coupled boards, which
            ' query each other via _coupled_switchboards_contains. A nested call on a board that
            ' is already being walked returns False, the Boolean default.
            If _going_downstream_for_layout_management = False Then
                _going_downstream_for_layout_management = True

                Dim _return As Boolean

                ' Every position is visited even after a match, and _return is not cleared between
                ' entries.
                For Each _position As PositionInformation In _position_information(False)
                    If _position._circuit Is _circuit Then
                        _return = True
                    Else
                        Dim _group As GroupOM = TryCast(_position._circuit, GroupOM)

                        If _group IsNot Nothing Then
                            If _group._downstream(_circuit) Then
                                _return = True
                            End If
                        End If

                        Dim _switchboard As SwitchBoardOM = TryCast(_position._circuit, SwitchBoardOM)

                        ' A switchboard entry counts when its active board's coupled chain
                        ' contains the circuit, and not only when the entry is the circuit itself.
                        If _switchboard IsNot Nothing AndAlso _switchboard.ActiveSwitchboard IsNot Nothing AndAlso _switchboard.ActiveSwitchboard._coupled_switchboards_contains(_circuit) Then
                            _return = True
                        End If
                    End If
                Next

                _going_downstream_for_layout_management = False

                Return _return
            End If
        End Function

        ''' <summary>
        ''' Each neighbour is searched only further in its own direction, so a left walk never turns
        ''' back right and two neighbours never call each other in a loop.
        ''' </summary>
        Public Function _downstream_group_not_eligible_for_layout_management(ByVal _circuit As CircuitOM) As Boolean Implements SwitchBoardOM._downstream_group_not_eligible_for_layout_management
            Dim _next As SwitchBoardOM = _get_active_next()
            Dim _previous As SwitchBoardOM = _get_active_previous()
            Dim _return As Boolean

            _return = _downstream_for_layout_management(_circuit)

            If _next IsNot Nothing Then
                _return = _return OrElse _next._downstream_group_not_eligible_for_layout_management_from_right(_circuit)
            End If

            If _previous IsNot Nothing Then
                _return = _return OrElse _previous._downstream_group_not_eligible_for_layout_management_from_left(_circuit)
            End If

            Return _return
        End Function

        Public Function _downstream_group_not_eligible_for_layout_management_from_left(ByVal _circuit As CircuitOM) As Boolean Implements SwitchBoardOM._downstream_group_not_eligible_for_layout_management_from_left
            Dim _previous As SwitchBoardOM = _get_active_previous()
            Dim _return As Boolean

            _return = _downstream_for_layout_management(_circuit)

            If _previous IsNot Nothing Then
                _return = _return OrElse _previous._downstream_group_not_eligible_for_layout_management_from_left(_circuit)
            End If

            Return _return
        End Function

        Public Function _downstream_group_not_eligible_for_layout_management_from_right(ByVal _circuit As CircuitOM) As Boolean Implements SwitchBoardOM._downstream_group_not_eligible_for_layout_management_from_right
            Dim _next As SwitchBoardOM = _get_active_next()
            Dim _return As Boolean

            _return = _downstream_for_layout_management(_circuit)

            If _next IsNot Nothing Then
                _return = _return OrElse _next._downstream_group_not_eligible_for_layout_management_from_right(_circuit)
            End If

            Return _return
        End Function

        Public Function _coupled_switchboards_contains(ByVal _circuit As CircuitOM) As Object Implements SwitchBoardOM._coupled_switchboards_contains
            Dim _next As SwitchBoardOM = _get_active_next()
            Dim _previous As SwitchBoardOM = _get_active_previous()
            Dim _b As Boolean

            ' A board counts as part of its own coupled chain.
            _b = _circuit Is Me

            If _previous IsNot Nothing Then
                _b = _b OrElse _previous._coupled_switchboards_contains_from_left(_circuit)
            End If

            If _next IsNot Nothing Then
                _b = _b OrElse _next._coupled_switchboards_contains_from_right(_circuit)
            End If

            Return _b
        End Function

        Public Function _coupled_switchboards_contains_from_left(ByVal _circuit As CircuitOM) As Object Implements SwitchBoardOM._coupled_switchboards_contains_from_left
            Dim _previous As SwitchBoardOM = _get_active_previous()
            Dim _b As Boolean

            _b = _circuit Is Me

            If _previous IsNot Nothing Then
                _b = _b OrElse _previous._coupled_switchboards_contains_from_left(_circuit)
            End If

            Return _b
        End Function

        Public Function _coupled_switchboards_contains_from_right(ByVal _circuit As CircuitOM) As Object Implements SwitchBoardOM._coupled_switchboards_contains_from_right
            Dim _next As SwitchBoardOM = _get_active_next()
            Dim _b As Boolean

            _b = _circuit Is Me

            If _next IsNot Nothing Then
                _b = _b OrElse _next._coupled_switchboards_contains_from_right(_circuit)
            End If

            Return _b
        End Function

        ''' <summary>
        ''' Unlike _coupled_switchboards_contains, this board itself is not tested, only its
        ''' neighbours. For a chain A-B-C called on B with _groups {A, B}, C is missing, so the
        ''' result is True.
        ''' </summary>
        Public Function _coupled_switchboards_not_contained_by(ByVal _groups As List(Of GroupOM)) As Object Implements SwitchBoardOM._coupled_switchboards_not_contained_by
            Dim _previous As SwitchBoardOM = _get_active_previous()
            Dim _next As SwitchBoardOM = _get_active_next()
            Dim _b As Boolean

            If _previous IsNot Nothing Then
                _b = _b OrElse _previous._coupled_switchboards_not_contained_by_from_left(_groups)
            End If

            If _next IsNot Nothing Then
                _b = _b OrElse _next._coupled_switchboards_not_contained_by_from_right(_groups)
            End If

            Return _b
        End Function

        Public Function _coupled_switchboards_not_contained_by_from_left(ByVal _groups As List(Of GroupOM)) As Object Implements SwitchBoardOM._coupled_switchboards_not_contained_by_from_left
            Dim _previous As SwitchBoardOM = _get_active_previous()
            Dim _b As Boolean

            ' True as soon as any board in this direction is missing from _groups. Because of
            ' OrElse, the walk stops at the first missing board.
            _b = Not _groups.Contains(Me)

            If _previous IsNot Nothing Then
                _b = _b OrElse _previous._coupled_switchboards_not_contained_by_from_left(_groups)
            End If

            Return _b
        End Function

        Public Function _coupled_switchboards_not_contained_by_from_right(ByVal _groups As List(Of GroupOM)) As Object Implements SwitchBoardOM._coupled_switchboards_not_contained_by_from_right
            Dim _next As SwitchBoardOM = _get_active_next()
            Dim _b As Boolean

            _b = Not _groups.Contains(Me)

            If _next IsNot Nothing Then
                _b = _b OrElse _next._coupled_switchboards_not_contained_by_from_right(_groups)
            End If

            Return _b
        End Function

        Protected Overrides Sub _handle_conductors_on_separate_pages(ByVal _hide_conductor As Boolean)
            ' Orphaned boards are left untouched, and no undo check is made for them.
            If Orphaned Then
                Exit Sub
            End If

            ' Runs before any change, the same as in _reset_layout_manager_index.
            _check_undo()

            ' A supply on a different layer always has its conductor shown or hidden. On the same
            ' layer, this happens only when the board is Untethered.
            If ActiveSupply.Layer(False) IsNot Layer(False) Then
                If _hide_conductor Then
                    ' The conductor is picked by the _supplies_indices entry at the active supply
                    ' index.
                    ActiveSupply._hide_conductor_on_separate_page(CInt(_supplies_indices(_active_supply_index._val)))
                Else
                    ActiveSupply._show_conductor_on_separate_page(CInt(_supplies_indices(_active_supply_index._val)))
                End If
            Else
                If Untethered Then
                    If _hide_conductor Then
                        ActiveSupply._hide_conductor_on_separate_page(CInt(_supplies_indices(_active_supply_index._val)))
                    Else
                        ActiveSupply._show_conductor_on_separate_page(CInt(_supplies_indices(_active_supply_index._val)))
                    End If
                End If
            End If
        End Sub

    End Class

End Namespace
