' Routes edits on a set of coupled switchboards to the active one, copies reference configurations
' and supply indices from another instance, and shares one drawing group across the set. The shift
' and index-change overrides call _check_undo and then hand the call to ActiveSwitchboard when it
' is not this instance. The forwarded call repeats the check on the active board, where _active is
' Me, so the base logic runs on that board. The copy helpers take a source instance and fill this
' instance's reference lists, or fall back to _initialize_references_alt when the source has none.
Imports PelmeRa.Primitives
Imports ElectricalOMCommon
Imports PelmeRa.Groups
Imports PelmeRa.Elements
Imports MiviTro.Professional.vdPrimaries
Imports System.Runtime.Serialization
Namespace Layouts
    Partial Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchBoardOM, ISerializable
#Region "Routines"

        ''' <summary>
        ''' Opening counts as having an acting supply only when the coupled-from-left lookup returns
        ''' a non-null result, and that flag drives the internal check.
        ''' </summary>
        Function _switch_opening_possible() As Boolean Implements Primitives.SwitchBoardOM._switch_opening_possible
            Dim _acting_supply As Boolean = False
            Dim _m = _coupled_switchboards_supply_from_left_internal()
            If Not _m Is Nothing Then
                _acting_supply = True
            End If
            Return _switch_opening_possible_internal(_acting_supply)
        End Function

        Public Overrides Sub _shift_down()
            _check_undo()
            ' The cast needs ActiveSwitchboard to be a SourceToSupply with the same type
            ' arguments, or CType throws InvalidCastException.
            Dim _active As SourceToSupply(Of SourceType, ContainerType) = CType(ActiveSwitchboard, SourceToSupply(Of SourceType, ContainerType))
            If Not _active Is Me Then
                _active._shift_down()
                Return
            End If
            MyBase._shift_down()
        End Sub

        Public Overrides Sub _handle_change_of_index(ByVal _supply As LayoutOM, ByVal _f As Func(Of UInteger, UInteger))
            _check_undo()
            Dim _active As SourceToSupply(Of SourceType, ContainerType) = CType(ActiveSwitchboard, SourceToSupply(Of SourceType, ContainerType))
            If Not _active Is Me Then
                _active._handle_change_of_index(_supply, _f)
                Return
            End If
            MyBase._handle_change_of_index(_supply, _f)
        End Sub

        Public Overrides Sub _handle_change_of_index(ByVal _supply As LayoutOM, ByVal _old_index As UInteger, ByVal _new_index As UInteger)
            _check_undo()
            Dim _active As SourceToSupply(Of SourceType, ContainerType) = CType(ActiveSwitchboard, SourceToSupply(Of SourceType, ContainerType))
            If Not _active Is Me Then
                _active._handle_change_of_index(_supply, _old_index, _new_index)
                Return
            End If
            MyBase._handle_change_of_index(_supply, _old_index, _new_index)
        End Sub

        Sub _add_configuration_item(ByVal _u As UInteger, ByVal _item As SwitchesConfigurationItem) Implements Primitives.SwitchBoardOM._add_configuration_item
            ' _u is converted to Integer and used to index the array of lists, so the list in that
            ' slot must already exist; values above Integer.MaxValue make CInt throw
            ' OverflowException.
            _references_configurations(CInt(_u)).Add(_item)
        End Sub
        ''' <summary>
        ''' An active board pushes its vdGroup onto every board in _switchboards. An inactive board
        ''' takes vdGroup from the first active board it finds and keeps its own if none is active.
        ''' </summary>
        Protected Sub _make_vdgroup_common()
            If BetaVersionOldOpening Then
                Return
            End If
            If _switchboards Is Nothing Then
                Return
            End If
            If _active_switchboard Then
                For Each _e In _switchboards
                    Dim _m = CType(_e, GroupOM)
                    _m.vdGroup = vdGroup
                Next
                Return
            End If
            For Each _item In _switchboards
                Dim _rf = CType(_item, SourceToSupply(Of SourceType, ContainerType))
                If _rf._active_switchboard Then
                    vdGroup = _rf.vdGroup
                    Return
                End If
            Next
        End Sub
        Public Sub New(ByVal cp As SourceToSupply(Of SourceType, ContainerType))
            MyBase.New(cp)
            _default_copy_constructor(cp)
        End Sub
        Protected Sub _copy_supplies_indices(ByVal cp As SourceToSupply(Of SourceType, ContainerType))
            ' Array.Clone is shallow, so the new array holds the same element objects as cp.
            _supplies_indices = CType(cp._supplies_indices.Clone(), Object())
        End Sub
        Protected Sub _copy_references(ByVal cp As SourceToSupply(Of SourceType, ContainerType))
            If cp._references_configurations Is Nothing Then
                Return
            End If
            ' The cloned array is new, but each slot still refers to the same List instance as cp,
            ' so items added through _add_configuration_item show up in both. The previous and
            ' next lists are new lists holding the same items.
            _references_configurations = CType(cp._references_configurations.Clone(), List(Of SwitchesConfigurationItem)())
            _references_configurations_previous = New List(Of SwitchesConfigurationItem)(cp._references_configurations_previous)
            _references_configurations_next = New List(Of SwitchesConfigurationItem)(cp._references_configurations_next)
        End Sub
        Protected Sub _initialize_references_from_copy(ByVal cp As SourceToSupply(Of SourceType, ContainerType))
            ' When the source has references they are copied; otherwise this instance builds its
            ' own through _initialize_references_alt.
            If Not cp._references_configurations Is Nothing Then
                _copy_references(cp)
                Return
            End If
            _initialize_references_alt()
        End Sub

        Sub _prevent_conductors_for_presentation(ByVal _groups As Wintellect.PowerCollections.OrderedSet(Of GroupOM)) Implements Primitives.SwitchBoardOM._prevent_conductors_for_presentation
            ' A new list replaces any earlier participants and keeps the set's order; conductors
            ' are then deleted from this board.
            _groups_participating_in_presentation = New List(Of GroupOM)
            For Each _participant As GroupOM In _groups
                _groups_participating_in_presentation.Add(_participant)
            Next
            Me.DeleteConductors()
        End Sub
#End Region
#Region "Constructors"



#End Region
#Region "Properties"
#End Region

        ''' <summary>
        ''' Forwards the final circuits unchanged to the left-hand layout routine.
        ''' </summary>
        Private Sub SourceToSupply__layout_final_circuits_from_left(ByVal _final_circuits As System.Collections.Generic.List(Of Primitives.CircuitOM))
            _layout_final_circuits_from_left(_final_circuits)
        End Sub

        ''' <summary>
        ''' Forwards to the right-hand layout, and _downstream defaults to True when omitted.
        ''' </summary>
        Private Sub SourceToSupply__layout_final_circuits_from_right(ByVal _final_circuits As System.Collections.Generic.List(Of Primitives.CircuitOM), Optional ByVal _downstream As Boolean = True)
            _layout_final_circuits_from_right(_final_circuits, _downstream)
        End Sub

    End Class
End Namespace
