Imports PelmeRa.Primitives
Imports PelmeRa.Groups
Imports MiviTro.Geometry
Imports ElectricalOMCommon


Namespace Layouts

	<Serializable>
	Partial Public Class SourceToSupply(Of SourceType As {New, Class, FeederOM}, ContainerType As {New, BasicContainer(Of CircuitOM)})
		Inherits BaseExtensionBoard(Of SourceType, ContainerType)
		Implements SwitchBoardOM

		Protected Sub _reconstruct_devices(_copy_graphic As DeviceManager, _index As UInteger, _old_index As UInteger, _single_phase As Boolean)
			' A three-phase supply uses three consecutive device positions (index, +1, +2), so all
			' three must move. A single-phase supply uses one.
			If Not _single_phase Then
				Internal._copy_devices_at(_copy_graphic, _old_index + 1, _index + 1, VDFTypes.FeederSide.Two, VDFTypes.FeederSide.Two, False, False, False)
				Internal._copy_devices_at(_copy_graphic, _old_index + 2, _index + 2, VDFTypes.FeederSide.Two, VDFTypes.FeederSide.Two, False, False, False)
			End If
			Internal._copy_devices_at(_copy_graphic, _old_index, _index, VDFTypes.FeederSide.Two, VDFTypes.FeederSide.Two, False, False, False)
			' Connections are reset only after all the phase positions have been copied.
			_reset_all_connections_from_phase(_index, Phase, VDFTypes.FeederSide.Two)
		End Sub

		Public Function _way_from_supply_index(_u As UInteger) As gPoint
			Dim _u_supply_internal_index As Object = _supplies_indices(_u)
			With CType(_supplies(_u), LayoutOM)
				' The supply slot is mapped through its stored internal index to the way point on
				' that supply's side.
				Dim _internal_index As UInteger = ._internal_index(_u_supply_internal_index)
				Dim _feeder_side As VDFTypes.FeederSide = ._side(_u_supply_internal_index)
				Return .Internal.Way(_internal_index, _feeder_side)
			End With
		End Function

		Protected Function _comparer_from_cumulative() As IComparer(Of UInteger)
			' This is an exact type match, so any type derived from Algo.Horizontal gets the
			' vertical comparer.
			If Cumulative.GetType() Is GetType(Algo.Horizontal) Then
				Return New HorizontalComparer(Me)
			Else
				Return New VerticalComparer(Me)
			End If
		End Function

		Protected Function _comparer_from_index() As IComparer(Of UInteger)
			Return New SwitchboardFromIndexComparer(Me)
		End Function

		Protected Function _obtain_standard_sort(_array As UInteger()) As UInteger()
			' Sort a copy so the comparer order in the input array is kept for the reordering
			' step.
			Dim _result As Object = _array.Clone()
			Array.Sort(_result)
			Return _result
		End Function

		Protected Function _sort_by_supply_terminal() As UInteger()
			Dim _switchboard As CircuitOM
			Dim _c_sw As Boolean = False
			Dim _c_spl As Boolean = False
			Dim _list As New List(Of UInteger)
			For _i As Integer = 0 To _supplies.Length - 1
				_switchboard = _supplies(_i)
				' Single sources are left out, so they keep their slots and only the remaining
				' supplies are reordered.
				If _switchboard IsNot Nothing And TryCast(_switchboard, SingleSourceOM) Is Nothing Then
					_list.Add(_i)
				End If
			Next _i
			Dim _array() As UInteger = _list.ToArray()
			Array.Sort(_array, _comparer_from_index())
			Return _array
		End Function

		Protected Sub _move_references(_references_clone() As List(Of SwitchesConfigurationItem), _from_index As UInteger, _to_index As UInteger)
			For Each _reference As SwitchesConfigurationItem In _references_configurations(_from_index)
				' Entries with supply index -1 are left unchanged.
				If _reference._supply_index <> -1 Then
					_reference._supply_index = _to_index
				End If
			Next
			_references_configurations(_to_index) = _references_clone(_from_index)
		End Sub

		''' <summary>
		''' Both arrays hold the same slot numbers. The slot standard_sort(i) receives the old
		''' contents of slot resulting_array(i). For example, resulting [4,1,2] and standard [1,2,4]
		''' put old 4 into slot 1, old 1 into slot 2 and old 2 into slot 4.
		''' </summary>
		Protected Sub _perform_supplies_reordering_internal(_resulting_array() As UInteger, _standard_sort() As UInteger)
			_check_undo()
			Dim _u As UInteger
			Dim _v As UInteger
			' These snapshots are taken before the loop overwrites live slots, because later
			' iterations still need the contents that earlier ones replaced.
			Dim _references_clone As Object = _references_configurations.Clone()
			Dim _switchboards_clone As BasicContainer(Of CircuitOM) = _switchboards.ShallowCopy()
			Dim _supplies_clone As BasicContainer(Of CircuitOM) = _supplies.ShallowCopy()
			Dim _supplies_indices_clone As Object = _supplies_indices.Clone()

			Dim _active_supply_index_clone As Ptr(Of Integer) = _active_supply_index._clone()
			Dim _layout_manager_supply_index_clone As Ptr(Of Integer) = _layout_manager_supply_index._clone()
			Dim _single_phase As Boolean = _single_ph()
			' The device copy is taken before the side-Two devices are removed, and it is the only
			' source the second loop rebuilds from.
			Dim _copy_device As Object = Internal._clone()
			Internal._remove_indexed_devices_from_side(_resulting_array, VDFTypes.FeederSide.Two)
			DeleteConductors()
			Dim _clone_supply As CircuitOM
			Dim _clone_board As CircuitOM
			For _new_index As UInteger = 0 To _resulting_array.Length - 1
				_u = _standard_sort(_new_index)
				_v = _resulting_array(_new_index)
				_clone_supply = _supplies_clone(_v)
				_clone_board = _switchboards_clone(_v)
				_supplies.NoQ(_u)
				_supplies.Q(_u, _clone_supply)
				_switchboards.NoQ(_u)
				_switchboards.Q(_u, _clone_board)

				_move_references(_references_clone, _v, _u)

				_supplies_indices(_u) = _supplies_indices_clone(_v)
				' Compare against the snapshot, not the live value, so an index remapped in one
				' iteration is not remapped again in a later one.
				If (_active_supply_index_clone._val = _v) Then
					_active_supply_index._val = CInt(_u)
				End If
				If (_layout_manager_supply_index_clone._val = _v) Then
					_layout_manager_supply_index._val = CInt(_u)
				End If

			Next _new_index
			' Devices are rebuilt only after every container slot has been reassigned.
			For _new_index As UInteger = 0 To _resulting_array.Length - 1
				_u = _standard_sort(_new_index)
				_v = _resulting_array(_new_index)
				_reconstruct_devices(_copy_device, _u, _v, _single_phase)
			Next _new_index
		End Sub


		Protected Function _same_order(_array_a() As UInteger, _array_b() As UInteger)
			For _u As Integer = 0 To _array_a.Length - 1
				If _array_a(_u) <> _array_b(_u) Then Return False
			Next _u
			Return True
		End Function


		Public Sub _perform_supplies_reordering()
			_check_undo()
			Dim _resulting_array() As UInteger = _sort_by_supply_terminal()
			Dim _standard_sort() As UInteger = _obtain_standard_sort(_resulting_array)
			' An already ascending order needs no reordering. The supplies are still replaced in
			' every case.
			If Not _same_order(_resulting_array, _standard_sort) Then
				_perform_supplies_reordering_internal(_resulting_array, _standard_sort)
			End If
			_replace_supplies(True)
		End Sub


		Public Sub _perform_supplies_reordering_and_redraw_conductors()
			_check_undo()
			' The central switchboard is obtained before the reordering changes the supplies.
			Dim _main As SwitchBoardOM = _obtain_central_switchboard()
			_perform_supplies_reordering()
			' In manual mode only the conductors are redrawn. Otherwise a full layout is
			' requested.
			If IsManualMode Then
				_main.RaiseDrawConductor()
			Else
				_main.RaiseNeedLayout()
			End If
		End Sub

		Public Sub _perform_supplies_reordering_for_coupled_arrangement()
			' The next board is taken before this board is reordered, and the chain stops at a
			' board with no active next.
			Dim _next As SwitchBoardOM = _get_active_next()
			_perform_supplies_reordering()
			If _next IsNot Nothing Then
				_next._perform_supplies_reordering_for_coupled_arrangement()
			End If
		End Sub

		Protected Overridable Sub _remove_supply_pre_op(_u As UInteger)
			_remove_supply(_u)
		End Sub

		Protected Overridable Sub _remove_supply_post_op()
			Regrow()
		End Sub

		Protected Sub _remove_has_occupied_spare_btssection(u As UInteger)
			Try
				Dim _switchboard As CircuitOM = _switchboards(u)
				If TypeOf _switchboard Is SwitchBoardOM Then
					Dim _sb As SwitchBoardOM = _switchboard
					If TypeOf _sb.Supplies(u) Is BusBarTrunkingSectionOM Then
						CType(_sb.Supplies(u), BusBarTrunkingSectionOM).HasOccupiedSupplyBySwitchboard = False
					End If
				End If
			Catch _exc As Exception

			End Try
		End Sub

		Protected Sub _remove_parallel_switches(u As UInteger)
			Try
				Dim _sw As db = TreeNode
				If TypeOf Supplies(u) Is SingleSourceOM AndAlso TypeOf Supplies(u).TreeNode Is supply Then
					Dim _l1 As supply = Supplies(u).TreeNode
					' Every remaining member of the group is given the same shared list, which no
					' longer contains the removed source.
					If _l1.ParallelSourcesCount > 1 OrElse _l1.ParallelNonIndenticalSourcesCount > 1 Then
						Dim _list As New List(Of supply)
						For Each _sp As supply In _l1.ParallelSources
							If _sp IsNot _l1 Then
								_list.Add(_sp)
							End If
						Next
						For Each _sp As supply In _list
							_sp.ParallelSources = _list
						Next
						Dim _list1 As New List(Of supply)
						For Each _sp As supply In _l1.ParallelNonIndenticalSources
							If _sp IsNot _l1 Then
								_list1.Add(_sp)
							End If
						Next
						For Each _sp As supply In _list1
							_sp.ParallelNonIndenticalSources = _list1
						Next
						_ActiveMain.updatecalcs()
					End If
				ElseIf _sw.ParallelSwitches.Count > 1 Then
					Dim _switch As CircuitOM = _switchboards(u)
					If _sw.AllowParallelSources Then
						Dim _dbswitch As db = _switch.TreeNode
						If _sw.ParallelSwitches.Contains(_dbswitch) Then
							Dim _list As New List(Of db)
							For Each _db As db In _sw.ParallelSwitches
								If _db IsNot _dbswitch Then
									_list.Add(_db)
								End If
							Next
							For Each _db As db In _list
								_db.ParallelSwitches = _list
							Next
							GeneralDescription()
							_ActiveMain.updatecalcs()
						End If
					End If

				End If
			Catch ex As Exception

			End Try

		End Sub

		Public Overridable Sub _RemoveSupply(u As UInteger)
			_remove_parallel_switches(u)
			_remove_has_occupied_spare_btssection(u)
			_remove_supply_pre_op(u)
			_remove_supply_post_op()
		End Sub

		Public Sub RemoveSupply(u As UInteger)
			' The active supply cannot be removed. _RemoveSupply does not make this check.
			If u = _active_supply_index._val Then
				Windows.Forms.MessageBox.Show("Please first deactivate the supply (open the switch)", "Message", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
				Exit Sub
			Else
				_RemoveSupply(u)
			End If
		End Sub


		Public Sub _internal_make_closed(u As UInteger)
			Dim _root As RootContainer = _obtain_root_container()
			' Nothing changes when there is no root container or while it is copying.
			If _root Is Nothing OrElse _root._copying_db Then Exit Sub
			_check_undo()
			Internal._make_closed(u)
			_closed._val = True
		End Sub

		Public Sub _internal_make_open(u As UInteger, folloing_path As Boolean)
			If folloing_path Then
			End If
			Dim _no_stuffing As Boolean = False
			Dim _root As RootContainer = _obtain_root_container()
			If _root Is Nothing OrElse _root._copying_db Then Exit Sub
			_check_undo()
			If TypeOf ActiveSwitchboard.Supply Is SingleSourceOM Then
				Dim _single As supply = ActiveSwitchboard.Supply.TreeNode
				If _single IsNot Nothing Then
					' When the active single source is in a parallel group with the source of the
					' adjacent board, the switch is closed instead of opened, so the parallel path
					' stays fed. The previous board is checked only when there is no next board.
					If _single.ParallelSourcesCount > 1 OrElse _single.ParallelNonIndenticalSourcesCount > 1 Then
						If SwitchboardNext IsNot Nothing Then
							Dim _next As SwitchBoardOM = SwitchboardNext
							If TypeOf _next.Group Is SingleSource Then
								Dim _sng As supply = CType(_next.Group, CircuitOM).TreeNode
								If _sng.ParallelSourcesCount > 1 AndAlso _sng.ParallelSources.Contains(_single) Then
									' The caller's redraw-suppression flag is saved and restored
									' so that nesting keeps the outer value, and no conductor
									' redraw fires while the switch changes state.
									Dim _skip As Boolean = ElectricalOMCommon.Functions.SkipRaiseDrawConductor
									ElectricalOMCommon.Functions.SkipRaiseDrawConductor = True
									Internal._make_closed(u)
									_closed._val = True
									ElectricalOMCommon.Functions.SkipRaiseDrawConductor = _skip
									_no_stuffing = True
								End If
								If _sng.ParallelNonIndenticalSourcesCount > 1 AndAlso _sng.ParallelNonIndenticalSources.Contains(_single) Then
									Dim _skip As Boolean = ElectricalOMCommon.Functions.SkipRaiseDrawConductor
									ElectricalOMCommon.Functions.SkipRaiseDrawConductor = True
									Internal._make_closed(u)
									_closed._val = True
									ElectricalOMCommon.Functions.SkipRaiseDrawConductor = _skip
									_no_stuffing = True
								End If
							End If
						ElseIf SwitchboardPrevious IsNot Nothing Then
							Dim _previous As SwitchBoardOM = SwitchboardPrevious
							If TypeOf _previous.Group Is SingleSource Then
								Dim _sng As supply = CType(_previous.Group, CircuitOM).TreeNode
								If _sng.ParallelSourcesCount > 1 AndAlso _sng.ParallelSources.Contains(_single) Then
									Dim _skip As Boolean = ElectricalOMCommon.Functions.SkipRaiseDrawConductor
									ElectricalOMCommon.Functions.SkipRaiseDrawConductor = True
									Internal._make_closed(u)
									_closed._val = True
									ElectricalOMCommon.Functions.SkipRaiseDrawConductor = _skip
									_no_stuffing = True
								End If
								If _sng.ParallelNonIndenticalSourcesCount > 1 AndAlso _sng.ParallelNonIndenticalSources.Contains(_single) Then
									Dim _skip As Boolean = ElectricalOMCommon.Functions.SkipRaiseDrawConductor
									ElectricalOMCommon.Functions.SkipRaiseDrawConductor = True
									Internal._make_closed(u)
									_closed._val = True
									ElectricalOMCommon.Functions.SkipRaiseDrawConductor = _skip
									_no_stuffing = True
								End If
							End If
						End If
					End If
				End If
			End If
			' This is the ordinary open, used only when no parallel case above closed the switch.
			If Not _no_stuffing Then
				Dim _skip As Boolean = ElectricalOMCommon.Functions.SkipRaiseDrawConductor
				ElectricalOMCommon.Functions.SkipRaiseDrawConductor = True
				Internal._make_open(u)
				_closed._val = False
				ElectricalOMCommon.Functions.SkipRaiseDrawConductor = _skip
			End If
		End Sub

		Public Function Open(u As UInteger) As Boolean
			' u is numbered with the atoms first. With 3 atoms, u = 5 addresses internal switch 2.
			Return Internal._switch_open(u - Atoms.Length)
		End Function

		Public Sub MakeClosedAdjusted(u As UInteger, Optional for_parallel As Boolean = False, Optional for_make_orphand As Boolean = False)
			_check_undo()
			If IsCoupled AndAlso IsImediatedCouplingSection Then
				RemoveFigure()
			End If
			' This is the same offset as in Open. It is applied after any coupling figure has been
			' removed.
			u = u - Atoms.Length
			MakeClosed(u, for_parallel, for_make_orphand)
		End Sub

		Protected Sub _remove_figure_to_vdgroup()
			_LRemoveItem(Internal, New List(Of Object))
		End Sub


		Protected Sub _add_figure_to_vdgroup()
			_check_undo_vdgroup()
			_RAddItem(Internal, Nothing)
		End Sub

		Protected Sub ConditionalMakeOpen(_other_board As SwitchBoardOM, following_path As Boolean)
			_check_undo()
			' An index of -1 means no supply is active, so the internal open is used and its index
			' output is discarded.
			If _active_supply_index._val = -1 Then
				Dim _dummy As Integer = 0
				_make_open_internal(_other_board, _dummy)
			Else
				MakeOpen(_other_board, following_path)
			End If
		End Sub

		Protected Sub _remove_to_layout_manager()
			If _layout_manager._val IsNot Nothing Then
				CType(_layout_manager._val, GroupOM)._RemoveSwitchboard(_layout_manager_index._val, True)
			End If
		End Sub

		Protected Sub _make_open(_other_board As SwitchBoardOM, following_path As Boolean)
			_check_undo()
			ConditionalMakeOpen(_other_board, following_path)
		End Sub

		Protected Sub _add_to_layout_manager()
			If _layout_manager._val IsNot Nothing Then
				CType(_layout_manager._val, GroupOM)._AddSwitchboard(Me, _layout_manager_index._val)
			End If
		End Sub

		Public Sub _pre_make_closed_other_op()
			_check_undo()
			Source.Document = Layer.Document
			RetainOrientation = True
			_add_figure_to_vdgroup()
			_add_to_layout_manager()
		End Sub

		Protected Sub _activate_passage(_supply As SwitchBoardOM)
			_check_undo()
			' Activating the supply that is already active only resets the orientation flag.
			If _supply IsNot _active_supply._val Then
				_make_active_supply(_supply, -1)
				' The layer flag is set only while the supply is being activated.
				_no_layer = True
				_activate_supply(_supply)
				_no_layer = False
			Else
				RetainOrientation = False
			End If
		End Sub


		Public Sub _post_make_closed_other_op()
			_replace_supplies(True)
			Internal.Update()
			Update()
		End Sub

		Public Sub _post_make_closed_other_op_couling_boards()
			_replace_supplies(True, True)
			Internal.Update()
			Update()
		End Sub


		Public Overridable Sub MakeClosedOtherSwitchboard(u As UInteger)
			_check_undo()
			_pre_make_closed_other_op()
			_make_active_supply(_supplies(u), u)
			_no_layer = True
			_activate_supply(_active_supply._val, _supplies_indices(u), u)
			_no_layer = False
			' The parallel handlers below may change switch states, so u is closed again
			' afterwards to leave it closed.
			_internal_make_closed(u)
			If TypeOf _supplies(u) Is BusBarTrunkingSectionOM Then
				CType(_supplies(u), BusBarTrunkingSectionOM).HasOccupiedSupplyBySwitchboard = False
			End If
			For Each _board As CircuitOM In Switchboards
				If _board IsNot Me Then
					' Every other board is opened at its own position in Switchboards.
					_board.Internal._make_open_replace(Switchboards.IndexOf(_board))
				End If
			Next _board
			' A supply parent means parallel supplies are handled. A switchboard node means
			' parallel switches are handled.
			If TypeOf TreeNode Is db AndAlso TypeOf TreeNode.Parent Is supply Then
				_MakeCloseOpenSwitchForParallelSupplies()
			ElseIf TypeOf TreeNode Is db AndAlso CType(TreeNode, db).isSwitchboard Then
				_MakeCloseOpenSwitchForParallelSwitches()
			End If
			_internal_make_closed(u)
			_post_make_closed_other_op()
		End Sub


	End Class


End Namespace
