' Part of a generic switchboard class that answers layout-manager and coupling questions by
' walking a chain of boards linked through _get_active_previous and _get_active_next. Walks toward
' the left follow only previous boards and walks toward the right follow only next boards, so each
' board in the chain is visited once per direction. The arrays _supplies, _supplies_indices and
' _switchboards are read as parallel tables that share a position. Methods that change state call
' _check_undo before writing. TryCloseCoupler checks that closing a coupler is allowed, then does
' the closing inside a single undo block with conductor redraws held back until the end.
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Windows.Forms
Imports ElectricalOMCommon.Functions
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.Templates
Imports PelmeRa.VDFTypes
Imports ElectricalOMCommon.VB.Functions
Imports ElectricalOMCommon

Namespace Layouts


	
	Partial Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {New, BasicContainer(Of CircuitOM)})
		Inherits BaseExtensionBoard(Of SourceType, ContainerType)
		Implements Global.PelmeRa.Primitives.SwitchBoardOM

#Region "LayoutManager"

		''' <summary>
		''' Every board reports the central switchboard's value, so the boards share one
		''' layout-manager index. A stored value below zero is reported as 0; for example, -1 reads
		''' as 0.
		''' </summary>
		Public ReadOnly Property LayoutManagerFromIndex() As Integer Implements SwitchBoardOM.LayoutManagerFromIndex
			Get
				' Non-central boards delegate, so their own _layout_manager_index is never read
				' here.
				If Not _is_central Then
					Return _obtain_central_switchboard().LayoutManagerFromIndex
				End If
				Dim _val = _layout_manager_index._val
				If _val < 0 Then _val = 0
				Return _val
			End Get
		End Property
#End Region

		''' <summary>
		''' Matches a supply and an index to the switchboard at the same position in the parallel
		''' tables. Both the argument and each stored supply are first replaced by their
		''' ActiveSwitchboard when they are switchboards, so entries compare by active board. For
		''' example, if the supply sits at position 2 and _supplies_indices(2) = 1, asking with
		''' index 1 returns _switchboards(2), while asking with index 0 keeps searching. Returns
		''' Nothing when nothing matches.
		''' </summary>
		Public Function _find_switchboard_from_supply(ByVal _supply As Global.PelmeRa.Primitives.LayoutOM, ByVal _index As UInteger) As Global.PelmeRa.Primitives.SwitchBoardOM Implements Global.PelmeRa.Primitives.SwitchBoardOM._find_switchboard_from_supply
			Dim _supply_switchboard = TryCast(_supply, Global.PelmeRa.Primitives.SwitchBoardOM)
			If _supply_switchboard IsNot Nothing Then _supply = _supply_switchboard.ActiveSwitchboard
			For _i_supply_group As Integer = 0 To _supplies.Length - 1
				Dim _supply_group As GroupOM = _supplies(_i_supply_group)
				Dim _s As Global.PelmeRa.Primitives.SwitchBoardOM = TryCast(_supply_group, Global.PelmeRa.Primitives.SwitchBoardOM)
				If _s IsNot Nothing Then _supply_group = _s.ActiveSwitchboard
				If _supply_group Is _supply Then
					' The length check allows _supplies_indices to be shorter than _supplies;
					' positions past its end never match.
					If _i_supply_group < _supplies_indices.Length AndAlso _supplies_indices(_i_supply_group) = _index Then
						Return _switchboards(_i_supply_group)
					End If
				End If
			Next
			Return Nothing
		End Function

		Public Sub _inactive_supply_disposal_pre_op(ByVal _supply As Global.PelmeRa.Primitives.LayoutOM) Implements Global.PelmeRa.Primitives.SwitchBoardOM._inactive_supply_disposal_pre_op
			' Once disposal has begun the call does nothing. Otherwise the undo check runs first,
			' then the removal, then the post-removal step, in that order.
			If Not _begun_dispose Then
				_check_undo()
				_inactive_supply_disposal_pre_op_internal(_supply)
				_remove_supply_post_op()
			End If
		End Sub
		''' <summary>
		''' The index is written into the active switchboard's table at this board's position. If Me
		''' is not in that list, nothing is changed.
		''' </summary>
		Public Sub _reset_index_for_supply(ByVal _index As UInteger, ByVal _supply As Global.PelmeRa.Primitives.LayoutOM) Implements Global.PelmeRa.Primitives.SwitchBoardOM._reset_index_for_supply
			_check_undo()
			Dim _this_switchboard As SourceToSupply(Of SourceType, ContainerType) = ActiveSwitchboard
			' The position is looked up in the active board's table, which may belong to a
			' different board than Me.
			Dim _i_switchboard = _this_switchboard._switchboards.IndexOf(Me)
			If _i_switchboard < 0 Then Exit Sub
			_this_switchboard._supplies_indices(_i_switchboard) = _index
		End Sub

#Region "LayoutManager"
		Public Sub _reset_layout_manager_index(ByVal _index As UInteger) Implements Global.PelmeRa.Primitives.SwitchBoardOM._reset_layout_manager_index
			' The undo check comes before the write so the old index can be restored.
			_check_undo()
			_layout_manager_index._val = _index
			' Runs after the new value is stored, so the post-op step sees the updated index.
			_handle_change_of_index_post_op()
		End Sub
#End Region

		Public Function _number_of_switches_effective_layout() As UInteger Implements Global.PelmeRa.Primitives.SwitchBoardOM._number_of_switches_effective_layout
		End Function

		''' <summary>
		''' Counts supplies that are not Nothing and are not single sources. For example, a single
		''' source, a group and an empty slot give 1.
		''' </summary>
		Public Function _distribution_supplies() As UInteger Implements Global.PelmeRa.Primitives.SwitchBoardOM._distribution_supplies
			Return Supplies.Where(Function(_circuit As Global.PelmeRa.Primitives.CircuitOM) _circuit IsNot Nothing AndAlso TryCast(_circuit, Global.PelmeRa.Primitives.SingleSourceOM) Is Nothing).Count()
		End Function

		''' <summary>
		''' Walks forward through next boards. An open switch ends the walk, and the board after it
		''' is told to force its layout manager for coupling. A closed switch passes the walk on,
		''' except into a board whose _removing_coupled_switchboard is this board.
		''' </summary>
		Protected Sub _traverse_switchboards() Implements Global.PelmeRa.Primitives.SwitchBoardOM._traverse_switchboards
			Dim _next_switchboard = CType(_get_active_next(), Global.PelmeRa.Primitives.SwitchBoardOM)
			If _next_switchboard IsNot Nothing Then
				If _switch_open() Then
					_next_switchboard._force_layout_manager_for_coupling()
				Else
					If _next_switchboard._removing_coupled_switchboard IsNot Me Then
						_next_switchboard._traverse_switchboards()
					End If
				End If
			End If
		End Sub
		''' <summary>
		''' True when the circuit is any board reached by walking previous boards; this board itself
		''' is not compared. For chain A, B, C, calling it on C with A checks B (no match), then
		''' recurses into B, which finds A. With no previous board the result stays Nothing.
		''' </summary>
		Public Function _eventually_supplied_from_here(ByVal _circuit As Global.PelmeRa.Primitives.CircuitOM) As Object Implements Global.PelmeRa.Primitives.SwitchBoardOM._eventually_supplied_from_here
			Dim previous_switchboard As Global.PelmeRa.Primitives.SwitchBoardOM = _get_active_previous()
			If previous_switchboard IsNot Nothing Then
				_eventually_supplied_from_here = previous_switchboard Is _circuit OrElse previous_switchboard._eventually_supplied_from_here(_circuit)
			End If
		End Function

#Region "Layer"
		Protected Sub _prepare_for_layers_transfer()
		End Sub
#End Region


		''' <summary>
		''' Keeps the order of _supplies and includes only supplies that are LeveledOM with at least
		''' one level.
		''' </summary>
		Public Function _leveled_supplies() As List(Of Global.PelmeRa.Primitives.CircuitOM) Implements Global.PelmeRa.Primitives.SwitchBoardOM._leveled_supplies
			Dim _leveled_list As New List(Of Global.PelmeRa.Primitives.CircuitOM)
			For _i As Integer = 0 To _supplies.Length - 1
				Dim _leveled As Global.PelmeRa.Primitives.LeveledOM = TryCast(_supplies(_i), Global.PelmeRa.Primitives.LeveledOM)
				If _leveled IsNot Nothing AndAlso _leveled.NumberOfLevels > 0 Then
					_leveled_list.Add(_leveled)
				End If
			Next
			Return _leveled_list
		End Function

		''' <summary>
		''' Applies the same test as _leveled_supplies but stops at the first match.
		''' </summary>
		Public Function _has_leveled_supply_internal() As Boolean Implements SwitchBoardOM._has_leveled_supply_internal
			For _i As Integer = 0 To _supplies.Length - 1
				Dim _leveled As Global.PelmeRa.Primitives.LeveledOM = TryCast(_supplies(_i), Global.PelmeRa.Primitives.LeveledOM)
				If _leveled IsNot Nothing AndAlso _leveled.NumberOfLevels > 0 Then
					Return True
				End If
			Next
			Return False
		End Function

		''' <summary>
		''' _inclusive decides only whether this board's own supplies count. Previous boards are
		''' always asked with True, and OrElse stops the walk as soon as a match is found.
		''' </summary>
		Public Function _has_leveled_supply_from_left(Optional ByVal _inclusive As Boolean = True) As Boolean Implements Global.PelmeRa.Primitives.SwitchBoardOM._has_leveled_supply_from_left
			Dim previous_switchboard As Global.PelmeRa.Primitives.SwitchBoardOM = _get_active_previous()
			Dim _has_leveled As Boolean = False
			If _inclusive Then
				_has_leveled = _has_leveled OrElse _has_leveled_supply_internal()
			End If
			If previous_switchboard IsNot Nothing Then
				_has_leveled = _has_leveled OrElse previous_switchboard._has_leveled_supply_from_left(True)
			End If
			Return _has_leveled
		End Function

		''' <summary>
		''' Mirror of _has_leveled_supply_from_left, walking next boards instead.
		''' </summary>
		Public Function _has_leveled_supply_from_right(Optional ByVal _inclusive As Boolean = True) As Boolean Implements Global.PelmeRa.Primitives.SwitchBoardOM._has_leveled_supply_from_right
			Dim next_switchboard As Global.PelmeRa.Primitives.SwitchBoardOM = _get_active_next()
			Dim _has_leveled As Boolean = False
			If _inclusive Then
				_has_leveled = _has_leveled OrElse _has_leveled_supply_internal()
			End If
			If next_switchboard IsNot Nothing Then
				_has_leveled = _has_leveled OrElse next_switchboard._has_leveled_supply_from_right(True)
			End If
			Return _has_leveled
		End Function

		''' <summary>
		''' True if the circuit is a direct position entry, lies downstream of a group entry, or
		''' belongs to the coupled chain of a switchboard entry. The
		''' _going_downstream_for_layout_management flag makes a re-entrant call on the same board
		''' return False, which stops cycles through groups or coupled boards that lead back here.
		''' </summary>
		Public Overridable Function _downstream_for_layout_management(ByVal _circuit As Global.PelmeRa.Primitives.CircuitOM) As Boolean Implements SwitchBoardOM._downstream_for_layout_management
			Dim _is_downstream As Boolean
			If Not _going_downstream_for_layout_management Then
				_going_downstream_for_layout_management = True
				' The loop does not exit early, so every entry is checked even after a match.
				For Each _info As PositionInformation In _position_information(False)
					If _info._circuit Is _circuit Then
						_is_downstream = True
					Else
						Dim _group As Global.PelmeRa.Primitives.GroupOM = TryCast(_info._circuit, Global.PelmeRa.Primitives.GroupOM)
						If _group IsNot Nothing AndAlso _group._downstream(_circuit) Then
							_is_downstream = True
						End If
						Dim _switchboard As Global.PelmeRa.Primitives.SwitchBoardOM = TryCast(_info._circuit, Global.PelmeRa.Primitives.SwitchBoardOM)
						If _switchboard IsNot Nothing AndAlso _switchboard.ActiveSwitchboard IsNot Nothing AndAlso _switchboard.ActiveSwitchboard._coupled_switchboards_contains(_circuit) Then
							_is_downstream = True
						End If
					End If
				Next
				_going_downstream_for_layout_management = False
			End If
			Return _is_downstream
		End Function

		''' <summary>
		''' Combines this board's own test with separate walks to the right and to the left. Each
		''' directional walk tests only the boards on its own side, so no board is tested twice.
		''' </summary>
		Public Function _downstream_group_not_eligible_for_layout_management(ByVal _circuit As Global.PelmeRa.Primitives.CircuitOM) As Boolean Implements Global.PelmeRa.Primitives.SwitchBoardOM._downstream_group_not_eligible_for_layout_management
			Dim next_switchboard As Global.PelmeRa.Primitives.SwitchBoardOM = _get_active_next()
			Dim previous_switchboard As Global.PelmeRa.Primitives.SwitchBoardOM = _get_active_previous()
			Dim _not_eligible As Boolean = _downstream_for_layout_management(_circuit)
			If next_switchboard IsNot Nothing Then
				_not_eligible = _not_eligible OrElse next_switchboard._downstream_group_not_eligible_for_layout_management_from_right(_circuit)
			End If
			If previous_switchboard IsNot Nothing Then
				_not_eligible = _not_eligible OrElse previous_switchboard._downstream_group_not_eligible_for_layout_management_from_left(_circuit)
			End If
			Return _not_eligible
		End Function

		Public Function _downstream_group_not_eligible_for_layout_management_from_left(ByVal _circuit As Global.PelmeRa.Primitives.CircuitOM) As Boolean Implements Global.PelmeRa.Primitives.SwitchBoardOM._downstream_group_not_eligible_for_layout_management_from_left
			Dim previous_switchboard As Global.PelmeRa.Primitives.SwitchBoardOM = _get_active_previous()
			Dim _not_eligible As Boolean = _downstream_for_layout_management(_circuit)
			If previous_switchboard IsNot Nothing Then
				_not_eligible = _not_eligible OrElse previous_switchboard._downstream_group_not_eligible_for_layout_management_from_left(_circuit)
			End If
			Return _not_eligible
		End Function

		Public Function _downstream_group_not_eligible_for_layout_management_from_right(ByVal _circuit As Global.PelmeRa.Primitives.CircuitOM) As Boolean Implements Global.PelmeRa.Primitives.SwitchBoardOM._downstream_group_not_eligible_for_layout_management_from_right
			Dim next_switchboard As Global.PelmeRa.Primitives.SwitchBoardOM = _get_active_next()
			Dim _not_eligible As Boolean = _downstream_for_layout_management(_circuit)
			If next_switchboard IsNot Nothing Then
				_not_eligible = _not_eligible OrElse next_switchboard._downstream_group_not_eligible_for_layout_management_from_right(_circuit)
			End If
			Return _not_eligible
		End Function

		''' <summary>
		''' True if the circuit is this board or any board reached through the previous or next
		''' chain. The Boolean is returned boxed as Object.
		''' </summary>
		Public Function _coupled_switchboards_contains(ByVal _circuit As Global.PelmeRa.Primitives.CircuitOM) As Object Implements Global.PelmeRa.Primitives.SwitchBoardOM._coupled_switchboards_contains
			Dim next_switchboard As Global.PelmeRa.Primitives.SwitchBoardOM = _get_active_next()
			Dim previous_switchboard As Global.PelmeRa.Primitives.SwitchBoardOM = _get_active_previous()
			Dim _contains As Boolean = _circuit Is Me
			If previous_switchboard IsNot Nothing Then
				_contains = _contains OrElse previous_switchboard._coupled_switchboards_contains_from_left(_circuit)
			End If
			If next_switchboard IsNot Nothing Then
				_contains = _contains OrElse next_switchboard._coupled_switchboards_contains_from_right(_circuit)
			End If
			Return _contains
		End Function

		Public Function _coupled_switchboards_contains_from_left(ByVal _circuit As Global.PelmeRa.Primitives.CircuitOM) As Object Implements Global.PelmeRa.Primitives.SwitchBoardOM._coupled_switchboards_contains_from_left
			Dim previous_switchboard As Global.PelmeRa.Primitives.SwitchBoardOM = _get_active_previous()
			Dim _contains As Boolean = _circuit Is Me
			If previous_switchboard IsNot Nothing Then
				_contains = _contains OrElse previous_switchboard._coupled_switchboards_contains_from_left(_circuit)
			End If
			Return _contains
		End Function

		Public Function _coupled_switchboards_contains_from_right(ByVal _circuit As Global.PelmeRa.Primitives.CircuitOM) As Object Implements Global.PelmeRa.Primitives.SwitchBoardOM._coupled_switchboards_contains_from_right
			Dim next_switchboard As Global.PelmeRa.Primitives.SwitchBoardOM = _get_active_next()
			Dim _contains As Boolean = _circuit Is Me
			If next_switchboard IsNot Nothing Then
				_contains = _contains OrElse next_switchboard._coupled_switchboards_contains_from_right(_circuit)
			End If
			Return _contains
		End Function

		''' <summary>
		''' Unlike the directional versions, this board itself is not tested, only its neighbours.
		''' For chain A, B, C called on B with groups {A, B}, the left walk finds A contained, and
		''' the right walk finds C missing, so the result is True.
		''' </summary>
		Public Function _coupled_switchboards_not_contained_by(ByVal _groups As List(Of Global.PelmeRa.Primitives.GroupOM)) As Object Implements Global.PelmeRa.Primitives.SwitchBoardOM._coupled_switchboards_not_contained_by
			Dim _not_contained As Boolean
			Dim previous_switchboard As Global.PelmeRa.Primitives.SwitchBoardOM = _get_active_previous()
			Dim next_switchboard As Global.PelmeRa.Primitives.SwitchBoardOM = _get_active_next()
			If previous_switchboard IsNot Nothing Then
				_not_contained = _not_contained OrElse previous_switchboard._coupled_switchboards_not_contained_by_from_left(_groups)
			End If
			If next_switchboard IsNot Nothing Then
				_not_contained = _not_contained OrElse next_switchboard._coupled_switchboards_not_contained_by_from_right(_groups)
			End If
			Return _not_contained
		End Function

		Public Function _coupled_switchboards_not_contained_by_from_left(ByVal _groups As List(Of Global.PelmeRa.Primitives.GroupOM)) As Object Implements Global.PelmeRa.Primitives.SwitchBoardOM._coupled_switchboards_not_contained_by_from_left
			Dim _not_contained As Boolean
			Dim previous_switchboard As Global.PelmeRa.Primitives.SwitchBoardOM = _get_active_previous()
			' Each board on the walk checks itself against the list before recursing further left.
			_not_contained = Not _groups.Contains(Me)
			If previous_switchboard IsNot Nothing Then
				_not_contained = _not_contained OrElse previous_switchboard._coupled_switchboards_not_contained_by_from_left(_groups)
			End If
			Return _not_contained
		End Function

		Public Function _coupled_switchboards_not_contained_by_from_right(ByVal _groups As List(Of Global.PelmeRa.Primitives.GroupOM)) As Object Implements Global.PelmeRa.Primitives.SwitchBoardOM._coupled_switchboards_not_contained_by_from_right
			Dim _not_contained As Boolean
			Dim next_switchboard As Global.PelmeRa.Primitives.SwitchBoardOM = _get_active_next()
			_not_contained = Not _groups.Contains(Me)
			If next_switchboard IsNot Nothing Then
				_not_contained = _not_contained OrElse next_switchboard._coupled_switchboards_not_contained_by_from_right(_groups)
			End If
			Return _not_contained
		End Function

		''' <summary>
		''' Orphaned boards are skipped. The active supply's conductor is hidden or shown on a
		''' separate page when that supply is on another layer than this board (compared by
		''' reference), or when the board is untethered. The conductor is identified by the stored
		''' index at the active supply's position.
		''' </summary>
		Protected Overrides Sub _handle_conductors_on_separate_pages(ByVal _hide_conductor As Boolean)
			If Not Orphaned Then
				_check_undo()
				If CType(ActiveSupply, Global.PelmeRa.Primitives.BaseOM).Layer(False) IsNot Layer(False) Then
					If _hide_conductor Then
						ActiveSupply._hide_conductor_on_separate_page(CInt(_supplies_indices(_active_supply_index._val)))
					Else
						ActiveSupply._show_conductor_on_separate_page(CInt(_supplies_indices(_active_supply_index._val)))
					End If
				ElseIf Untethered Then
					If _hide_conductor Then
						ActiveSupply._hide_conductor_on_separate_page(CInt(_supplies_indices(_active_supply_index._val)))
					Else
						ActiveSupply._show_conductor_on_separate_page(CInt(_supplies_indices(_active_supply_index._val)))
					End If
				End If
			End If
		End Sub

		''' <summary>
		''' When _switchboard is Me, the coupler is closed toward the next board: that board must
		''' accept supply from its previous board, and the tree must not form a circle. Otherwise
		''' this board must accept supply from its next board. Every refusal shows an error and
		''' returns False before any undo block is opened.
		''' </summary>
		Private Function TryCloseCoupler(ByVal _switchboard As Global.PelmeRa.Primitives.SwitchBoardOM) As Boolean
			Dim _undo_index As Integer
			Dim _tree_view As Global.ElectricalOMCommon.Tree.TreeView = _obtain_tree_view()
			Dim _from_previous As Boolean
			If _switchboard Is Me Then
				_from_previous = True
				Dim next_switchboard As Global.PelmeRa.Primitives.SwitchBoardOM = _get_next_switchboard()
				If next_switchboard IsNot Nothing AndAlso Not next_switchboard._can_be_supplied_by_previous_switchboard() Then
					MessageBox.Show("This action cannot be allowed.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
					Return False
				End If
				If next_switchboard IsNot Nothing Then
					' A new visited list is used for each circle check, so earlier searches do not
					' affect it.
					Dim _visited As New List(Of Global.PelmeRa.Primitives.SwitchBoardOM)
					If checkForCircleInTree(next_switchboard, next_switchboard.TreeNode, _switchboard.TreeNode, _visited) Then
						MessageBox.Show("This action cannot be allowed (Circle)", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
						Return False
					End If
				End If
			Else
				_from_previous = False
				If Not _can_be_supplied_by_next_switchboard() Then
					MessageBox.Show("This action cannot be allowed.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
					Return False
				End If
			End If
			' The same _undo_index is later passed to _RaiseNeedsEndUndo, so the begin and end
			' calls form one pair.
			_tree_view._RaiseNeedsBeginUndo("Coupler closing", True, _undo_index)
			Dim _skip_raise_draw_conductor As Boolean = Global.ElectricalOMCommon.Functions.SkipRaiseDrawConductor
			' Conductor redraws are held back during the closing. The previous setting is saved so
			' it can be restored after a single explicit redraw.
			Global.ElectricalOMCommon.Functions.SkipRaiseDrawConductor = True
			' The flag is set only for the duration of _close_next_switch.
			RootContainer.UnderClosingNextSwitch = True
			_close_next_switch(_from_previous)
			RootContainer.UnderClosingNextSwitch = False
			' Only boards with more than one module force the active supply closed and regrow. A
			' negative active supply index skips the force but still regrows.
			If _switchboard.Switchboards._ModulesCount > 1 Then
				Dim _active_supply_index_value As Integer = _switchboard.ActiveSupplyIndex
				If _active_supply_index_value >= 0 Then
					_switchboard.Internal._force_make_closed(_active_supply_index_value)
				End If
				_switchboard.Regrow()
			End If
			_switchboard.ActiveSwitchboard.RaiseDrawConductor()
			Global.ElectricalOMCommon.Functions.SkipRaiseDrawConductor = _skip_raise_draw_conductor
			' The tree selection moves to the active board before the undo block ends.
			_tree_view.SelectedNode = _switchboard.ActiveSwitchboard.TreeNode
			_tree_view._RaiseNeedsEndUndo(_undo_index)
			Return True
		End Function

		''' <summary>
		''' Tests the supply at the given position; a position outside _supplies raises the array's
		''' index exception.
		''' </summary>
		Private Function IsSingleSourceAt(ByVal _u As UInteger) As Boolean
			Return TypeOf _supplies(_u) Is Global.PelmeRa.Primitives.SingleSourceOM
		End Function
    End Class

End Namespace
