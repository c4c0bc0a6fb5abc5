' Puts pasted circuits back in place once a paste is over and redraws their conductors. The form
' keeps pending state in fields: sections to realign, boards to draw anew, a template to put on
' its page, and circuits whose conductors were not drawn as copied.
' _realign_conductors_after_the_paste consumes and clears these fields in a fixed order. For each
' section record it calls _realign_section_conductors, which shifts each child by its saved origin
' or redraws its conductor. Tree walkers gather db nodes flagged as copied paged or untethered and
' clear those flags as they go. Other helpers pick the topmost tree node among coupled switchboard
' sections.
Imports ElectricalOMCommon
Imports PelmeRa.Primitives
Imports MiviTro.Geometry

Partial Public Class main
    Inherits System.Windows.Forms.Form

	' ============= Temporary: Conductors reach of circuits not drawn as copied ================ '
	' During a paste, roots are repositioned and re-dropped one by one. At the layer entry stage
	' however, things are not settled yet.
	' > coupled unlayered boards move together with their section: its active board is repositioned
	'   from the top of the copy.
	' > paged circuits keep their layer: their template layout is restored once the paste is over, 
	'   at which point the conductors are redrawn again.
	' The conductor at hand for such a pasted root stands away from it.

	Private Function _trace_name(ByVal circuit As Object) As String
		' Builds "text[TypeName]" for tracing: a node titled "Feeder 1" on a LayoutOM gives
		' "Feeder 1[LayoutOM]". The CType cast throws for anything that is not a CircuitOM, and
		' the Catch turns that into "?".
		Try
			If circuit Is Nothing Then
				Return "Nothing"
			End If
			Dim tree_node = CType(circuit, PelmeRa.Primitives.CircuitOM).TreeNode
			Dim node_text = If(tree_node Is Nothing, "", tree_node.Text)
			Return If(node_text = "", "", node_text) & "[" & circuit.GetType.Name & "]"
		Catch ex As Exception
			Return "?"
		End Try
	End Function

	' ============= Temporary: Drawing conductors of pasted roots ================ '
	Private Function _stands_away_from_the_board_it_hangs_from(ByVal circuit As PelmeRa.Primitives.CircuitOM) As Boolean
		' The checks run in order and the first match wins: a coupled switchboard, an untethered
		' layout, then a switchboard whose active switchboard is untethered. Any exception counts
		' as not standing away, so the caller shifts the conductor as usual.
		Try
			If circuit Is Nothing Then Return False
			Dim switchboard = TryCast(circuit, SwitchBoardOM)
			' a pasted coupled board stands away from the point it hangs from: a coupled section is redrawn together with its hung conductor 
			If switchboard IsNot Nothing AndAlso switchboard.IsCoupled Then Return True
			Dim layout_circuit = TryCast(circuit, LayoutOM)
			' a pasted untethered circuit stands away from the point it hangs from: it is redrawn together with its hung conductor
			If layout_circuit IsNot Nothing AndAlso layout_circuit.Untethered Then Return True
			' ActiveSwitchboard is only consulted when the circuit is a switchboard.
			Dim active_swb = If(switchboard IsNot Nothing, switchboard.ActiveSwitchboard, Nothing)
			If active_swb IsNot Nothing AndAlso active_swb.Untethered Then Return True
			' Layers are compared by reference. A missing group or layer means the circuit does
			' not stand away.
			Dim drawn_group = circuit.Group
			' a normal board stands away from the point it hangs from if its plotting position and drawing position are different
			Return drawn_group IsNot Nothing AndAlso circuit.Layer IsNot Nothing _
			   AndAlso Not (circuit.Layer Is drawn_group.Layer)
		Catch ex As Exception
			Return False
		End Try
	End Function

	''' <summary>
	''' With no points the conductor does not reach. With no bounding box, an empty box or an
	''' exception it is taken to reach.
	''' </summary>
	Private Function _conductor_reaches(points As List(Of gPoint), circuit As PelmeRa.Primitives.CircuitOM) As Boolean
		Try
			If points Is Nothing OrElse points.Count = 0 Then Return False
			Dim box = circuit.BoundingBox
			If box Is Nothing OrElse box.IsEmpty Then Return True
			' Only the final point is tested, with a margin of 2.0 on each side. For a box from
			' (10,10) to (20,20), a last point of (21.5,15) reaches and (23,15) does not.
			Dim last = points(points.Count - 1)
			' Temporary: It reaches the circuit if its last point is within reach of its bounding-box. 
			Return last.x >= box.Min.x - 2.0R AndAlso last.x <= box.Max.x + 2.0R _
			   AndAlso last.y >= box.Min.y - 2.0R AndAlso last.y <= box.Max.y + 2.0R
		Catch ex As Exception
			Return True
		End Try
	End Function

    ''' The positioned circuit child nodes of a tree node.
	Private Function _positioned_circuit_nodes(node As ElectricalOMCommon.Tree.TreeNode) As List(Of ElectricalOMCommon.Tree.TreeNode)
		' Looks only at direct children, and keeps only those that carry an ExtendedTag.
		Dim result As New List(Of ElectricalOMCommon.Tree.TreeNode)
		For Each child As ElectricalOMCommon.Tree.TreeNode In node.Nodes
			If _is_positioned_circuit(child) AndAlso child.ExtendedTag IsNot Nothing Then result.Add(child)
		Next
		Return result
	End Function

	''' <summary>
	''' Layout nodes qualify by type alone. SupportedElement nodes must also be element instances
	''' marked Floating.
	''' </summary>
	Private Shared Function _is_positioned_circuit(node As ElectricalOMCommon.Tree.TreeNode) As Boolean
		' A positioned circuit is a plotted layout/switchboard, or a floating supported element.
		Return node.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Layout _
		OrElse (node.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.SupportedElement AndAlso TypeOf node Is element _
				AndAlso CType(node, element).Floating)
	End Function

	''' <summary>
	''' positions maps each pasted circuit to its saved origin. The live node's circuit is tried
	''' first, then the installed node's circuit, and the method returns quietly if neither has a
	''' saved origin. Only LayoutOM roots are restored.
	''' </summary>
	Private Sub _restore_section_positions(installed_node As ElectricalOMCommon.Tree.TreeNode, source_board As LayoutOM,
										   positions As Dictionary(Of CircuitOM, gPoint),
										   conductors As Dictionary(Of CircuitOM, List(Of gPoint)),
										   paged As HashSet(Of CircuitOM),
										   sources As Dictionary(Of CircuitOM, CircuitOM))
		' The installed node may no longer be bound to the live board: restore positions through its live section.
		Dim live_node = _live_node_of(installed_node)
		Dim pasted_root = TryCast(live_node.ExtendedTag, CircuitOM)
		If pasted_root Is Nothing OrElse Not positions.ContainsKey(pasted_root) Then
			pasted_root = TryCast(installed_node.ExtendedTag, CircuitOM)
		End If
		If pasted_root Is Nothing OrElse Not positions.ContainsKey(pasted_root) Then Return
		Dim pasted_board = TryCast(pasted_root, LayoutOM)
		If pasted_board IsNot Nothing Then
			' The root's move since it was saved. If it now sits at (120,40) and was saved at
			' (100,40), the shift is (20,0), and each child receives it as parent_delta.
			Dim shift = pasted_root.Origin - positions(pasted_root)

			' The board shape is copied from the source before any child is repositioned.
			pasted_board._apply_board_shape_from(source_board)

			' Qualifying children are gathered first, so the restore loop does not iterate Nodes
			' while children are being moved.
			Dim pasted_children As New List(Of ElectricalOMCommon.Tree.TreeNode)
			For Each child As ElectricalOMCommon.Tree.TreeNode In live_node.Nodes
				If _is_positioned_circuit(child) AndAlso child.ExtendedTag IsNot Nothing Then pasted_children.Add(child)
			Next
			For Each child In pasted_children
				_restore_positions_below(child, pasted_root, shift, positions, conductors, paged, sources)
			Next
		End If
	End Sub

	''' <summary>
	''' Acts only on circuits with a saved origin and does not descend further. Paged circuits stay
	''' on their layer and get their layout rerun. Any other circuit is moved to its saved origin
	''' plus parent_delta: saved (50,60) with delta (20,0) gives (70,60). Its saved conductor points
	''' go with it, or Nothing if it has none.
	''' </summary>
	Private Sub _restore_positions_below(node As ElectricalOMCommon.Tree.TreeNode, parent_circuit As CircuitOM,
									 parent_delta As gPoint, positions As Dictionary(Of CircuitOM, gPoint),
									 conductors As Dictionary(Of CircuitOM, List(Of gPoint)), paged As HashSet(Of CircuitOM),
									 sources As Dictionary(Of CircuitOM, CircuitOM))
		Dim circuit = TryCast(node.ExtendedTag, CircuitOM)
		If circuit Is Nothing OrElse Not positions.ContainsKey(circuit) Then Return
		If paged.Contains(circuit) Then
			' A paged circuit keeps its current layer: it must not be moved. Its template layout is
			' run again, after which its conductors are redrawn.
			Dim pasted_board = TryCast(circuit, LayoutOM)
			If pasted_board IsNot Nothing Then
				' A missing sources dictionary, or no entry for this circuit, skips the shape copy
				' and breadth reset, but the layout still runs.
				Dim source = If(sources IsNot Nothing AndAlso sources.ContainsKey(circuit), TryCast(sources(circuit), LayoutOM), Nothing)
				If source IsNot Nothing Then
					pasted_board._apply_board_shape_from(source)
					pasted_board.SetBreadth(0R, True)
				End If
				pasted_board._RunLayout(True)
			End If
			' The conductor is redrawn for every paged circuit, whether or not it is a layout.
			circuit.RaiseDrawConductor()
			Return
		End If
		' Shift it together with its conductor, if it has one.
		PelmeRa.RootContainer._shift_circuit_with_its_conductor( _
			circuit, parent_circuit, positions(circuit) + parent_delta, _
			If(conductors.ContainsKey(circuit), conductors(circuit), Nothing), parent_delta)
	End Sub

	''' <summary>
	''' Walks the direct positioned children of the live section that have a saved origin. In
	''' only_paged mode each child is simply drawn anew. Otherwise the child is noted as drawn, its
	''' conductor is redrawn or shifted, and downstream conductors are realigned at depth 1. Any
	''' exception ends the loop silently.
	''' </summary>
	Private Sub _realign_section_conductors(installed_node As ElectricalOMCommon.Tree.TreeNode, positions As Dictionary(Of CircuitOM, gPoint),
								   conductors As Dictionary(Of CircuitOM, List(Of gPoint)),
								   paged As HashSet(Of CircuitOM),
								   downstream As Dictionary(Of CircuitOM, CircuitOM), _
								   Optional only_paged As Boolean = False)

		Try
			' paged may be Nothing and is tested for that below. positions and conductors are both
			' required.
			If positions Is Nothing OrElse conductors Is Nothing Then Return

			' The installed node may not have the same boards as the in copy in case part of the section bound the copy is no longer active.
			Dim live_node = _live_node_of(installed_node)
			Dim pasted_root As CircuitOM = TryCast(live_node.ExtendedTag, CircuitOM)
			If pasted_root Is Nothing Then Return ' No longer exists.

			' The pasted children loop
			For Each child As ElectricalOMCommon.Tree.TreeNode In live_node.Nodes
				If _is_positioned_circuit(child) Then

					Dim pasted_child As CircuitOM = TryCast(child.ExtendedTag, CircuitOM)
					If pasted_child IsNot Nothing AndAlso positions.ContainsKey(pasted_child) Then

						' ============================================ 0 ============================================ '
						If only_paged Then
							' It conductor finally has to be drawn on site.
							_draw_conductors_anew_below(child, 0)

						Else
							' ============================================ 1 ============================================ '
							Dim shift = pasted_child.Origin - positions(pasted_child)

							' It should not be listed among the circuit to not draw as it is supposed that they already have their conductor. 
							_schematics_control._ptr_root._note_drawn_after_a_paste(pasted_child)

							' A conductor is skipped for paged circuits, circuits in
							' _no_conductor_as_copied, and circuits standing away from their
							' board. The downstream step still runs for them.
							If paged Is Nothing OrElse Not paged.Contains(pasted_child) Then
								If _no_conductor_as_copied Is Nothing OrElse Not _no_conductor_as_copied.Contains(pasted_child) Then

									If Not _stands_away_from_the_board_it_hangs_from(pasted_child) Then

										' With no saved conductor points the conductor is drawn
										' from scratch. Otherwise the saved points are passed with
										' the child's current origin and its shift.
										If Not conductors.ContainsKey(pasted_child) Then
											pasted_child.RaiseDrawConductor()
										Else
											PelmeRa.RootContainer._shift_circuit_with_its_conductor( _
												pasted_child, pasted_root, New gPoint(pasted_child.Origin),
												conductors(pasted_child), shift)
										End If
									End If
								End If
							End If

							' ============================================ 2 ============================================ '
							_realign_downstream_conductors(child, shift, positions, conductors, downstream, 1)
						End If
					End If
				End If
			Next

		Catch ex As Exception

		End Try
	End Sub

	''' <summary>
	''' Recurses at most ten levels and reads each circuit's Group. A failure on one node skips only
	''' that read, and its children are still visited.
	''' </summary>
	Public Sub _trace_pages_of_what_is_saved(ByVal node As ElectricalOMCommon.Tree.TreeNode, Optional ByVal depth As Integer = 0)
		If node Is Nothing OrElse depth > 10 Then Return
		Try
			Dim circuit = TryCast(node.ExtendedTag, CircuitOM)
			If circuit IsNot Nothing Then
				Dim group = circuit.Group
			End If
		Catch ex As Exception
		End Try
		For Each child As ElectricalOMCommon.Tree.TreeNode In node.Nodes
			_trace_pages_of_what_is_saved(child, depth + 1)
		Next
	End Sub

	''' <summary>
	''' Sets the coupled copy flag and a fresh visited set only for the duration of copy_any. The
	''' Finally clears both even if the copy throws, so later copies do not see template state.
	''' </summary>
	Public Function copy_for_template(node As ElectricalOMCommon.Tree.TreeNode) As ElectricalOMCommon.Tree.TreeNode
		_copying_coupled_arrangement = True
		' Coupled- object visited - Avoiding duplicate copy and infinite loop
		_coupled_copy_visited = New HashSet(Of Object)()
		Try
			Return copy_any(node, True, False)
		Finally
			_copying_coupled_arrangement = False
			_coupled_copy_visited = Nothing
		End Try
	End Function

	Public Sub select_main_coupled_section()
		_select_main_coupled_section()
	End Sub

	''' <summary>
	''' Acts only when the selected node is a db node, and changes the selection only when a
	''' different target is found. Errors leave the selection as it was.
	''' </summary>
	Private Sub _select_main_coupled_section()
		Try
			Dim node = Me.TreeView1.SelectedNode
			If node Is Nothing OrElse Not TypeOf node Is ElectricalOMCommon.db Then Return
			Dim target = _main_coupled_section_of(node)
			If target Is Nothing OrElse target Is node Then Return
			Me.TreeView1.SelectedNode = target
		Catch ex As Exception
		End Try
	End Sub

	''' <summary>
	''' Breadth-first search over coupled sections. Next and previous links are followed from both
	''' the section and its active switchboard, along with its Switchboards list. The result is the
	''' db node in this TreeView with the fewest ancestors, and on a tie the first one found wins. A
	''' non-coupled node, or no candidate at all, returns the node itself.
	''' </summary>
	Private Function _main_coupled_section_of(node As ElectricalOMCommon.Tree.TreeNode) As ElectricalOMCommon.Tree.TreeNode
		Dim switchboard = TryCast(node.ExtendedTag, SwitchBoardOM)
		If switchboard Is Nothing OrElse Not switchboard.IsCoupled Then Return node
		' All the sections coupled to this one, in either direction.
		Dim visited As New HashSet(Of Object)
		Dim queue As New Queue(Of SwitchBoardOM)
		queue.Enqueue(switchboard)
		Dim target As ElectricalOMCommon.Tree.TreeNode = Nothing
		Dim target_depth As Integer = Integer.MaxValue
		' The search stops after 500 distinct switchboards.
		Do While queue.Count > 0 AndAlso visited.Count < 500
			Dim current = queue.Dequeue
			' A section can be queued more than once before it is visited, so visited.Add filters
			' out the repeats.
			If current Is Nothing OrElse Not visited.Add(current) Then Continue Do
			' Falls back to the section itself, so active_swb is set whenever current is.
			Dim active_swb = If(current.ActiveSwitchboard, current)
			Dim swb_node = If(active_swb Is Nothing, Nothing, active_swb.TreeNode)
			If swb_node IsNot Nothing AndAlso TypeOf swb_node Is ElectricalOMCommon.db _
					AndAlso swb_node.TreeView Is Me.TreeView1 Then
				' Depth counts ancestors: a node under a section under a root has depth 2.
				Dim depth As Integer = 0
				Dim ancestor As ElectricalOMCommon.Tree.TreeNode = swb_node.Parent
				Do While ancestor IsNot Nothing
					depth += 1
					ancestor = ancestor.Parent
				Loop
				If depth < target_depth Then
					target_depth = depth
					target = swb_node
				End If
			End If
			For Each other In New Object() {current._get_next_switchboard, current._get_previous_switchboard, active_swb, active_swb._get_next_switchboard, active_swb._get_previous_switchboard}
				Dim other_swb = TryCast(other, SwitchBoardOM)
				If other_swb IsNot Nothing AndAlso Not visited.Contains(other_swb) Then queue.Enqueue(other_swb)
			Next

			If current.Switchboards IsNot Nothing Then
				For Each other In current.Switchboards
					Dim other_swb = TryCast(other, SwitchBoardOM)
					If other_swb IsNot Nothing AndAlso Not visited.Contains(other_swb) Then queue.Enqueue(other_swb)
				Next
			End If
		Loop
		Return If(target, node)
	End Function

	''' <summary>
	''' Depth-first walk, capped at 30 levels. It clears each db node's _copied_untethered flag as
	''' it reads it, so a second walk finds nothing. It collects, without duplicates, the flagged
	''' circuits that are not untethered. An exception stops the walk of that node's remaining
	''' children.
	''' </summary>
	Private Sub _collect_copied_untethered(node As ElectricalOMCommon.Tree.TreeNode, into As List(Of CircuitOM), depth As Integer)
		If node Is Nothing OrElse depth > 30 Then Return
		Try
			Dim dbnode = TryCast(node, ElectricalOMCommon.db)
			If dbnode IsNot Nothing AndAlso dbnode._copied_untethered Then
				dbnode._copied_untethered = False
				Dim circuit = TryCast(dbnode.ExtendedTag, CircuitOM)
				Dim source As LayoutOM = TryCast(circuit, LayoutOM)
				' An untethered layout counts as untethered outright. Otherwise the switchboard
				' cast, which is Nothing for other circuits, decides.
				Dim is_untether = If(source IsNot Nothing AndAlso source.Untethered, True _
				 , _arrangement_stands_untethered(TryCast(circuit, SwitchBoardOM)))
				If circuit IsNot Nothing AndAlso Not is_untether _
						  AndAlso Not into.Contains(circuit) Then into.Add(circuit)
			End If

			For Each child As ElectricalOMCommon.Tree.TreeNode In node.Nodes
				_collect_copied_untethered(child, into, depth + 1)
			Next
		Catch ex As Exception
		End Try
	End Sub

	''' <summary>
	''' True only when the drawn board's layer differs, by reference, from the layer of the board it
	''' hangs from. Untethered layouts, coupled switchboards, SingleSourceOM suppliers, missing
	''' layers and nodes outside a TreeView all give False.
	''' </summary>
	Private Function _is_on_another_page(node As ElectricalOMCommon.db) As Boolean
		Try
			If node Is Nothing OrElse node.TreeView Is Nothing Then Return False
			Dim drawn = _drawn_board_of(node)
			If drawn Is Nothing OrElse drawn.Layer Is Nothing Then Return False
			Dim drawn_layout As LayoutOM = TryCast(drawn, LayoutOM)
			If drawn_layout IsNot Nothing AndAlso drawn_layout.Untethered Then Return False
			Dim drawn_switchboard As SwitchBoardOM = TryCast(drawn, SwitchBoardOM)
			If drawn_switchboard IsNot Nothing AndAlso drawn_switchboard.IsCoupled Then Return False
			Dim hung_from = _board_hung_from(node, drawn)
			If hung_from Is Nothing OrElse TypeOf hung_from Is SingleSourceOM OrElse hung_from.Layer Is Nothing Then Return False
			Return Not (drawn.Layer Is hung_from.Layer)
		Catch ex As Exception
			Return False
		End Try
	End Function

	Private Function _drawn_board_of(node As ElectricalOMCommon.Tree.TreeNode) As CircuitOM
		Dim circuit = TryCast(node.ExtendedTag, CircuitOM)
		Dim switchboard = TryCast(circuit, SwitchBoardOM)
		' A switchboard resolves to its active switchboard when one is set. Any other tag is
		' returned as it is, or as Nothing if it is not a CircuitOM.
		Return If(switchboard IsNot Nothing AndAlso switchboard.ActiveSwitchboard IsNot Nothing, switchboard.ActiveSwitchboard, circuit)
	End Function

	Private Function _board_hung_from(node As ElectricalOMCommon.Tree.TreeNode, drawn As CircuitOM) As CircuitOM
		Dim switchboard As SwitchBoardOM = TryCast(drawn, SwitchBoardOM)
		' A switchboard hangs from its ActiveSupply. Anything else hangs from the circuit of its
		' parent tree node.
		If switchboard IsNot Nothing Then Return TryCast(switchboard.ActiveSupply, CircuitOM)
		If node.Parent Is Nothing Then Return Nothing
		Return TryCast(node.Parent.ExtendedTag, CircuitOM)
	End Function

	''' <summary>
	''' Works like the untethered walk but clears _copied_paged instead. The seen set stops any node
	''' from being walked twice. Circuits in except and untethered layouts are left out.
	''' </summary>
	Private Sub _collect_copied_paged(node As ElectricalOMCommon.Tree.TreeNode, into As List(Of CircuitOM), _
					  except As HashSet(Of CircuitOM), seen As HashSet(Of ElectricalOMCommon.Tree.TreeNode), _
					  depth As Integer)
		If node Is Nothing OrElse depth > 30 OrElse Not seen.Add(node) Then Return
		Try
			Dim dbnode = TryCast(node, ElectricalOMCommon.db)
			If dbnode IsNot Nothing AndAlso dbnode._copied_paged Then
				dbnode._copied_paged = False
				Dim circuit = TryCast(dbnode.ExtendedTag, CircuitOM)
				Dim layout_circuit As LayoutOM = TryCast(circuit, LayoutOM)
				If circuit IsNot Nothing AndAlso Not except.Contains(circuit) _
				  AndAlso (layout_circuit Is Nothing OrElse Not layout_circuit.Untethered) _
				  AndAlso Not into.Contains(circuit) Then into.Add(circuit)
			End If

			For Each child As ElectricalOMCommon.Tree.TreeNode In node.Nodes
				_collect_copied_paged(child, into, except, seen, depth + 1)
			Next
		Catch ex As Exception

		End Try
	End Sub

	''' <summary>
	''' Skips circuits that are in no TreeView, either directly or through their live node. Incoming
	''' conductor points are cleared with Nothing both before and after the redraw. A failing
	''' circuit is skipped alone, and redraw is enabled once after the loop.
	''' </summary>
	Private Sub _redraw_conductors_of_copied_untethered(circuits As List(Of CircuitOM), Optional ByVal reason As String = "was copied untethered")
		For Each circuit In circuits
			Try
				Dim node = circuit.TreeNode
				If node Is Nothing OrElse (node.TreeView Is Nothing AndAlso _live_node_of(node).TreeView Is Nothing) Then Continue For

				PelmeRa.RootContainer._incoming_conductor_points(circuit, Nothing)

				_schematics_control._ptr_root._note_drawn_after_a_paste(circuit)
				circuit.RaiseDrawConductor()

				PelmeRa.RootContainer._incoming_conductor_points(circuit, Nothing)

			Catch ex As Exception

			End Try
		Next

		Try
			_schematics_control._ptr_root.EnableRedraw(Guid.Empty, True)
		Catch ex As Exception
		End Try
	End Sub

	''' <summary>
	''' The posted flag is cleared first so that new post-paste work can be posted. Each pending
	''' field is taken and cleared before it is used. An exception skips the remaining steps,
	''' including putting the template on its page.
	''' </summary>
	Private Sub _realign_conductors_after_the_paste()
		_post_paste_work_is_posted = False

		Dim sections = _sections_to_realign_after_the_paste
		_sections_to_realign_after_the_paste = Nothing

		' Returns early only when there are neither sections nor a template to place.
		If sections Is Nothing AndAlso _template_pasted_to_put_on_its_page Is Nothing Then Return

		' ============================================================================================================================= '
		If sections Is Nothing Then
			sections = New List(Of PastedCoupledSection)
		End If

		Try
			' ============================================================================================================================= '
			For Each record In sections

				' Sections no longer in a tree, directly or through their live node, are skipped.
				If record.Record.Section.TreeView IsNot Nothing OrElse _live_node_of(record.Record.Section).TreeView IsNot Nothing Then
					' The record's Turned value is passed as only_paged, so turned sections are
					' only drawn anew.
					_realign_section_conductors(record.Record.Section, record.Positions, record.Conductors, record.Paged, record.Downstream, record.Turned)
				End If
			Next

			' ============================================================================================================================= '
			_realign_pasted_board_conductors()
			_pasted_board_conductors = Nothing

			' ============================================================================================================================= '
			If _turned_board_to_draw_anew IsNot Nothing Then
				Dim pasted_section = _live_node_of(_turned_board_to_draw_anew)
				_turned_board_to_draw_anew = Nothing
				If pasted_section IsNot Nothing AndAlso pasted_section.TreeView IsNot Nothing Then

					For Each roots As ElectricalOMCommon.Tree.TreeNode In pasted_section.Nodes
						If _is_positioned_circuit(roots) Then
							_draw_conductors_anew_below(roots, 0)
						End If
					Next

				End If
			End If

			' ============================================================================================================================= '
			If _template_board_to_draw_anew IsNot Nothing Then
				Dim to_draw = _live_node_of(_template_board_to_draw_anew)
				_template_board_to_draw_anew = Nothing

				Dim count As Integer = 0

				Dim all_sections As New List(Of ElectricalOMCommon.Tree.TreeNode)
				' to_draw is added even when it is Nothing. The check on each section below
				' filters it out along with detached sections.
				all_sections.Add(to_draw)

				If sections IsNot Nothing Then
					For Each record In sections
						all_sections.Add(_live_node_of(record.Record.Section))
					Next
				End If

				For Each section In all_sections
					If section Is Nothing OrElse section.TreeView Is Nothing Then Continue For

					For Each roots As ElectricalOMCommon.Tree.TreeNode In section.Nodes
						If _is_positioned_circuit(roots) Then
							_draw_conductors_anew_below(roots, 0)
							count += 1
						End If
					Next
				Next

			End If

			' Runs after every redraw above, while _no_conductor_as_copied is still set.
			_take_off_conductors_not_drawn_as_copied("once the paste is over")

			' Cleared here, after _realign_section_conductors has consulted it for every section.
			_no_conductor_as_copied = Nothing

			_put_the_template_on_its_page_after_the_paste()
		Catch ex As Exception
		End Try
	End Sub
End Class
