Imports Wintellect.PowerCollections
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdObjects
Imports sCommandNames = PelmeRa.Commands.Names
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.DrawWorkSpace
Imports ElectricalOMCommon

Namespace Layouts
	
	Partial Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), New})
		Inherits BaseExtensionBoard(Of SourceType, ContainerType)
		Implements PelmeRa.Primitives.SwitchBoardOM,System.Runtime.Serialization.ISerializable
''' <summary>
''' We disregard the extensions, the same are not getting created when someone else
''' is checking out a command.
''' </summary>
''' <param name="u">The new Supply Index that will be the occupied.</param>
''' <remarks>The variable there is open.</remarks>
		Protected Sub _internal_make_open(u As UInteger)
            Dim root_container As RootContainer = _obtain_root_container()
            If root_container IsNot Nothing Then
                If Not root_container._copying_db Then
                    _check_undo()
                    Internal._make_open(u)
                    _closed._val = False
                End If
            End If
		End Sub
		Private Sub SwitchBoardOM_internal_make_open(ByVal u As UInteger)
			_internal_make_open(u)
		End Sub
		Protected Sub ConditionalMakeOpen(ByVal _other_board As SwitchBoardOM)
			_check_undo()
			' An index of -1 means no active supply, so the board is opened internally at index 0.
			If _active_supply_index._val <> -1 Then MakeOpen(_other_board, False) Else _make_open_internal(_other_board, 0)
		End Sub
		Protected Sub _make_open(ByVal _other_board As SwitchBoardOM)
			_check_undo()
			'Watch the usage of the RootContainer.
			ConditionalMakeOpen(_other_board)
		End Sub
''' <summary>
''' Strategy for the first valid eligible is probably not good. We could exhaust everything here.
''', or should actually for an open switchboard we need only look at the "new" children coming from behind.
''' => In such a case this is not called at all. This is fine, because the contract here is though full.
''' </summary>
''' <remarks>All current downward are considered. (behind the switch, to the right in other words.
''' Everything from back to the left is the upstream.</remarks>
		Public Function _allowable_activation(_u As UInteger) As Boolean Implements LayoutOM._allowable_activation, Primitives.SwitchBoardOM._allowable_activation
			' The ineligible set covers this board plus every board reachable through closed
			' switches on either side. A supply already in that set cannot be activated.
			Dim _downstreams As OrderedSet(Of GroupOM) = _downstream_groups_not_eligible_for_supply()
			Dim _previous As SwitchBoardOM = _get_active_previous()
			Dim _next As SwitchBoardOM = _get_active_next()
            If Not _previous Is Nothing AndAlso _previous_switch_closed() Then _downstream_groups_from_left_closed(_downstreams, True)
            If Not _next Is Nothing AndAlso _next_switch_closed() Then _downstream_groups_from_right_closed(_downstreams, True)
            ' An out-of-range index or an empty slot returns False instead of throwing.
            If _u < _supplies.Length Then
                If _supplies(_u) IsNot Nothing Then
                    Return Me._allowable_activation_internal(_downstreams, _supplies(_u))
                End If
            End If
			Return False
		End Function
    End Class

End Namespace
