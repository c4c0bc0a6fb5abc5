' Keeps the root list of circuit objects (Atoms) in step with the drawing: it adds, inserts,
' removes, pastes and cuts circuits, tracks hover on mouse move, activates circuits through their
' supply in the tree, and files background figures into per-layer groups. The public
' Add/Remove/Paste/Cut methods delegate to underscore variants, which call internal helpers, and
' every level first calls _copy_for_undo, so one user action takes several snapshot calls. Methods
' ending in NoLayout skip the Layout pass that the other variants run. Move_Hndler sets
' _move_canceled, which Move_Hndler_From_Circuit reads, so the two must run in that order.
Imports System.ComponentModel
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Runtime.Serialization
Imports System.Runtime.Serialization.Formatters.Binary
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree
Imports PelmeRa.Circuitor
Imports PelmeRa.Layouts
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports CyriRo
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Generics

Partial Public Class RootContainer
	Implements ISerializable, ElectricalOMCommon.Undo.IUndoRedo, ElectricalOMCommon.Undo.IUndoHistoryOwner

	''' <summary>
	''' Base shapes never join a background group here: with Delete they are removed from the
	''' zero-layer group and from every per-layer group, otherwise nothing happens. Other figures go
	''' to the zero-layer group if either the figure or the active layer is named "0", else to the
	''' group keyed by _active_layer, created on first use.
	''' </summary>
	Public Sub _update_background_vdgroup(ByVal fig As MiviTro.Professional.vdPrimaries.vdFigure, ByVal backround As Boolean, Optional ByVal Delete As Boolean = False)
		If TypeOf fig Is VDFTypes.BaseShape Then
			If Delete Then
				If _zero_layer_vdgroup IsNot Nothing Then
					_zero_layer_vdgroup.RemoveItem(fig)
				End If
				For Each cl As vdGroup In _layers_vdgroups_dictionary.Values
					If cl IsNot Nothing Then
						cl.RemoveItem(fig)
					End If
				Next
			End If
			Return
		End If
		If (fig.Layer IsNot Nothing AndAlso fig.Layer.Name = "0") Or _doc.ActiveLayer.Name = "0" Then
			_zero_layer_vdgroup.Selectable = False
			If _zero_layer_vdgroup Is Nothing Then
				_zero_layer_vdgroup = New vdGroup
				_zero_layer_vdgroup.Selectable = False
			End If
			' The figure is moved onto layer "0" to match the group it is filed in, for both adds
			' and deletes.
			fig.Layer = _doc.Layers.FindName("0")
			If Delete Then
				_zero_layer_vdgroup.RemoveItem(fig)
			Else
				_zero_layer_vdgroup.AddItem(fig)
			End If
		Else
			' With no active layer set, a figure outside layer "0" is neither added nor removed.
			If _active_layer IsNot Nothing Then
				If Not _layers_vdgroups_dictionary.ContainsKey(_active_layer) Then
					_layers_vdgroups_dictionary.Item(_active_layer) = New vdGroup
					_layers_vdgroups_dictionary.Item(_active_layer).Selectable = False
				End If
				' The figure's layer is taken from _find_background_from_layer, not from
				' _active_layer itself.
				fig.Layer = _find_background_from_layer(_active_layer)
				_layers_vdgroups_dictionary.Item(_active_layer).Selectable = False
				If Delete Then
					_layers_vdgroups_dictionary.Item(_active_layer).RemoveItem(fig)
				Else
					_layers_vdgroups_dictionary.Item(_active_layer).AddItem(fig)
				End If
			End If
		End If
	End Sub

	Public Sub _resize(u As UInt32)
		' The undo snapshot must come before the resize so that undo restores the old length.
		_copy_for_undo()
		Atoms._resize(u)
	End Sub

	Public Function PlaceAtIndex(who As PelmeRa.Primitives.CircuitOM, index As UInt32)
		_copy_for_undo()
		' The document is assigned before the circuit is stored, and only this circuit is laid out
		' afterwards, not the whole list.
		who.Document = Document
		Atoms.Q(index, who)
		Layout(who)
	End Function

	'Undo/redo
	Public Function _Add(ByVal who As PelmeRa.Primitives.CircuitOM)
		' _InternalLAdd runs before the circuit enters Atoms, and _InternalRAdd after it, with the
		' position that IndexOf finds once the append is done.
		_copy_for_undo()
		_InternalLAdd(who)
		Atoms.Add(who)
		_InternalRAdd(who, Atoms.IndexOf(who))
		Return Nothing
	End Function

	Public Function _Add(ByVal who As PelmeRa.Primitives.CircuitOM, ByVal idx As UInt32)
		_copy_for_undo()
		_InternalLAdd(who)
		' The caller's idx is passed unchanged to _InternalRAdd, so it must be a valid insert
		' position in Atoms.
		Atoms.Insert(idx, who)
		_InternalRAdd(who, idx)
		Return Nothing
	End Function

	''' <summary>
	''' Pass dispose as False when the circuit will be reused, because Dispose runs otherwise. A
	''' full Layout of the remaining list follows every removal.
	''' </summary>
	Public Function _Remove(ByVal who As PelmeRa.Primitives.CircuitOM, Optional dispose As Boolean = True)
		_copy_for_undo()
		Atoms.Remove(who)
		_InternalRemove(who)
		If dispose Then who.Dispose()
		Layout()
		Return Nothing
	End Function
	Public Function _Remove(ByVal who As PelmeRa.Primitives.CircuitOM, ByVal idx As UInt32, Optional dispose As Boolean = True)
		_copy_for_undo()
		' Only idx decides which entry leaves Atoms; who is used just for group cleanup and
		' disposal, so both must refer to the same element.
		Atoms.RemoveAt(idx)
		_InternalRemove(who)
		If dispose Then who.Dispose()
		Layout()

		Return Nothing
	End Function

	Public Function _Paste(ByVal where As PelmeRa.Primitives.CircuitOM)
		_copy_for_undo()
		_Add(where)
		Return Nothing
	End Function

	Public Function _Paste(ByVal where As PelmeRa.Primitives.CircuitOM, ByVal index As UInt32)
		_copy_for_undo()
		_Add(where, index)
		Return Nothing
	End Function


	''' <summary>
	''' If IndexOf gives a negative result such as -1, converting it to UInt32 throws
	''' OverflowException, and the cut returns Nothing before taking any snapshot or removing
	''' anything.
	''' </summary>
	Public Function _Cut(ByVal where As PelmeRa.Primitives.CircuitOM)
		Dim index As UInt32
		Try
			index = Atoms.IndexOf(where)
		Catch e As OverflowException
			Return Nothing
		End Try
		_copy_for_undo()
		' The cut circuit is disposed, because _Remove is called with its default dispose value.
		_Remove(where, index)
		Return Nothing
	End Function

	Public Function _Cut(ByVal where As PelmeRa.Primitives.CircuitOM, ByVal index As UInt32)
		_copy_for_undo()
		_Remove(where, index)
		Return Nothing
	End Function

	''' <summary>
	''' Same steps as _Add, but _add_no_layout_internal sets coordinates and calls _MAdd instead of
	''' running Layout or _InternalRAdd.
	''' </summary>
	Public Function _AddNoLayout(ByVal who As PelmeRa.Primitives.CircuitOM)
		_copy_for_undo()
		_InternalLAdd(who)
		_add_no_layout_internal(who)
		Return Nothing
	End Function

	Public Function _AddNoLayout(ByVal who As PelmeRa.Primitives.CircuitOM, ByVal index As UInt32)
		_copy_for_undo()
		_InternalLAdd(who)
		_add_no_layout_internal(who, index)
		Return Nothing
	End Function

	''' <summary>
	''' Unlike _AddNoLayout, this skips _InternalLAdd and goes straight to the list insert,
	''' coordinates and _MAdd.
	''' </summary>
	Public Function _AddSingleSourceNoLayout(ByVal who As CircuitOM)

		_copy_for_undo()
		_add_no_layout_internal(who)

	End Function

	Public Function _AddSingleSourceNoLayout(ByVal who As CircuitOM, ByVal index As UInt32)

		_copy_for_undo()
		_add_no_layout_internal(who, index)

	End Function

	Protected Sub _add_no_layout_internal(ByVal who As PelmeRa.Primitives.CircuitOM)

		_copy_for_undo()
		Atoms.Add(who)
		Dim index As UInt32
		' The index is read back after the append; for a circuit appended at the end of a list of
		' 4 it is 4, the value given to _SetCoord and _MAdd.
		index = Atoms.IndexOf(who)
		_SetCoord(who, index)
		_MAdd(who, index)

	End Sub


	Protected Sub _add_no_layout_internal(ByVal who As PelmeRa.Primitives.CircuitOM, ByVal index As UInt32)

		_copy_for_undo()
		Atoms.Insert(index, who)
		_SetCoord(who, index)
		_MAdd(who, index)

	End Sub

	''' <summary>
	''' Only GroupOM instances need detaching on removal; MakeFloating is called on them, and other
	''' circuit types pass through unchanged.
	''' </summary>
	Private Sub _InternalRemove(ByVal who As PelmeRa.Primitives.CircuitOM)
		Dim g As GroupOM = TryCast(who, GroupOM)
		If g IsNot Nothing Then
			g.MakeFloating()
		End If
	End Sub

	Public Function _RemoveNoLayout(ByVal who As PelmeRa.Primitives.CircuitOM, Optional dispose As Boolean = True)
		_copy_for_undo()
		Atoms.Remove(who)
		' Unlike _Remove, the NoLayout path also runs _InternalRemoveOrder, which clears groups
		' below a LayoutOM, before the group cleanup and disposal.
		_InternalRemoveOrder(who)
		_InternalRemove(who)
		If dispose Then
			who.Dispose()
		End If
		Return Nothing
	End Function
	Public Function _RemoveNoLayout(ByVal who As PelmeRa.Primitives.CircuitOM, ByVal idx As UInt32, Optional dispose As Boolean = True)
		_copy_for_undo()
		Atoms.RemoveAt(idx)
		_InternalRemoveOrder(who)
		_InternalRemove(who)
		If dispose Then
			who.Dispose()
		End If
		Return Nothing
	End Function

	Public Function _PasteNoLayout(ByVal where As PelmeRa.Primitives.CircuitOM)
		_copy_for_undo()
		_AddNoLayout(where)
		Return Nothing
	End Function

	Public Function _PasteNoLayout(ByVal where As PelmeRa.Primitives.CircuitOM, ByVal index As UInt32)
		_copy_for_undo()
		_AddNoLayout(where, index)
		Return Nothing
	End Function

	''' <summary>
	''' A negative IndexOf result is caught as an overflow here as well, so cutting a circuit that
	''' is not in the list does nothing.
	''' </summary>
	Public Function _CutNoLayout(ByVal where As PelmeRa.Primitives.CircuitOM)
		Dim index As UInt32
		Try
			index = Atoms.IndexOf(where)
		Catch e As OverflowException
			Return Nothing
		End Try
		_copy_for_undo()
		_RemoveNoLayout(where, index)
		Return Nothing
	End Function

	Public Function _CutNoLayout(ByVal where As PelmeRa.Primitives.CircuitOM, ByVal index As UInt32)
		_copy_for_undo()
		_RemoveNoLayout(where, index)
		Return Nothing
	End Function
	'end Undo/redo

	Public Function Add(ByVal who As PelmeRa.Primitives.CircuitOM, Optional receiver As Boolean = True)
		' With receiver left True, LayoutDependentReceiver(Algo._bottom) is applied before the
		' circuit enters the list; pass False to skip that step.
		_copy_for_undo()
		If receiver Then who.LayoutDependentReceiver(Algo._bottom)
		_Add(who)
	End Function

	Public Function Add(ByVal who As PelmeRa.Primitives.CircuitOM, ByVal idx As UInt32)
		_copy_for_undo()
		' The indexed overload always applies the receiver, because it has no receiver flag.
		who.LayoutDependentReceiver(Algo._bottom)
		_Add(who, idx)
	End Function

	Public Function Remove(ByVal who As PelmeRa.Primitives.CircuitOM, Optional dispose As Boolean = True)
		_copy_for_undo()
		_Remove(who, dispose)
	End Function

	Public Function Remove(ByVal who As PelmeRa.Primitives.CircuitOM, ByVal idx As UInt32, Optional dispose As Boolean = True)
		_copy_for_undo()
		' The call goes through _InternalRemoveAt to _Remove(who, idx, dispose), so idx decides
		' which entry is removed.
		Return _InternalRemoveAt(who, idx, dispose)
	End Function

	Public Function Remove(ByVal idx As UInt32)
		' The element is read before the snapshot; this overload always disposes the removed
		' circuit.
		Dim elem As CircuitOM = Atoms.ElementAt(idx)
		_copy_for_undo()
		Return _InternalRemoveAt(elem, idx)
	End Function

	Protected Function _InternalRemoveAt(ByVal who As PelmeRa.Primitives.CircuitOM, idx As UInt32, Optional dispose As Boolean = True)
		_copy_for_undo()
		_Remove(who, idx, dispose)
	End Function

	Protected Sub _InternalRemoveOrder(ByVal who As PelmeRa.Primitives.CircuitOM)
		_copy_for_undo()
		' Only LayoutOM circuits have dependent groups below them to remove; other types are
		' ignored.
		Dim al As LayoutOM = TryCast(who, LayoutOM)
		If al IsNot Nothing Then
			_remove_group_all_below(al)
		End If
	End Sub

	Public Function Paste(ByVal where As PelmeRa.Primitives.CircuitOM)
		_copy_for_undo()
		' Paste applies the bottom receiver first, then appends through _Paste and _Add, which
		' runs a full layout.
		where.LayoutDependentReceiver(Algo._bottom)
		_Paste(where)
	End Function

	Public Function Cut(ByVal where As PelmeRa.Primitives.CircuitOM)
		_copy_for_undo()
		_Cut(where)
	End Function

	Public Sub Clear()
		_copy_for_undo()
		' The loop runs over a clone of the store because each Remove changes Atoms; each item is
		' disposed and triggers its own Layout.
		For Each c As CircuitOM In CType(Atoms.Store.Clone(), CircuitOM())
			Remove(c)
		Next
	End Sub

	Public ReadOnly Property Source As Object
		Get
			Return Me
		End Get
	End Property

	''' <summary>
	''' Backs _doc, the document used throughout this class for layers, hit tests and redraws.
	''' </summary>
	Public Property Document As vdDocument
		Get
			Return _doc
		End Get
		Set(value As vdDocument)
			_doc = value
		End Set
	End Property

	'Conveniant property
	Public ReadOnly Property List
		Get
			Return Atoms
		End Get
	End Property

	Public Sub Move_Hndler(ByVal sender As Object, ByVal e As MouseEventArgs)
		' _move_canceled stays True unless the hit test below succeeds, so
		' Move_Hndler_From_Circuit ignores the move whenever this handler returns early.
		_move_canceled = True
		If _under_multi_select() Then Return
		If _schematics_control._main.mainUnderUndoRedo Or _schematics_control._main.underUpdateCalcs Then Return
		If MouseDown Then Return
		If _doc.DisableRedraw Then Return
		If DrawingMode Then Return
		If _schematics_control.underPan Then Return
		If _schematics_control.underZoomAction Then Return

		If _schematics_control.underActivePolyline Then Return
		Dim busy_active_polyline As Boolean = False
		' Whether a polyline was highlighted on entry is recorded before it is cleared, so the
		' redraw at the end can erase its old highlight.
		If _ActivePolyline IsNot Nothing Then busy_active_polyline = True
		_ActivePolyline = Nothing : _ActivePolylineShape = Nothing

		' hovered item
		Dim mouse_loc As Point = e.Location

		Dim entities As New vdArray(Of vdFigure)
		Dim entities_matrix As New vdArray(Of Matrix)
		' Any selection and its grips are dropped on every processed move, and a new selection is
		' rebuilt through Move_Hndler_From_Circuit.
		If _selection IsNot Nothing Then
			_selection.Internal._remove_grips()
			_selection = Nothing
			_selection_for_double_click = Nothing
		End If
		If _selection_base_shape IsNot Nothing Then
			_selection_base_shape = Nothing
		End If

		Dim base_shape As BaseShape

		Dim _frozen As Boolean = False
		Try
			' The reference objects of the active layer are cached and reused across moves, and
			' the cache is reset after a failed hit test.
			If Me._ActiveLayersEntities Is Nothing Then
				Me._ActiveLayersEntities = Me._doc.ActiveLayer.GetReferenceObjects()
			End If
			' Entity draw events are frozen only for the pick, which uses a 5-pixel aperture.
			' _frozen makes sure the push is popped again if GetInnerEntitiesListFromPoint throws.
			Me._doc.FreezeEntityDrawEvents.Push(True)
			_frozen = True
			Me._doc.ActiveLayOut.GetInnerEntitiesListFromPoint(_ActiveLayersEntities, mouse_loc, 5, entities, entities_matrix, True)
			_frozen = False
			Me._doc.FreezeEntityDrawEvents.Pop()
		Catch ex As Exception
			If _frozen Then Me._doc.FreezeEntityDrawEvents.Pop()
			Me._ActiveLayersEntities = Nothing
			Return
		End Try

		_move_canceled = False
		Dim refresh_screen As Boolean = False
		Dim busy_active_polyline2 As Boolean = False

		' The first entity that is a plain base shape or a conductor becomes base_shape and ends
		' the scan. A polyline hit does not end the scan, so a later base shape can still win.
		If entities.Count > 0 Then
			For index As Integer = 0 To entities.Count - 1
				If TypeOf entities(index) Is BaseShape AndAlso Not TypeOf entities(index) Is VDFTypes.Conductor AndAlso Not TypeOf entities(index) Is PolyLine Then
					base_shape = CType(entities(index), BaseShape)
					_selection_base_shape = base_shape
					Exit For
				ElseIf TypeOf entities(index) Is VDFTypes.Conductor Then
					base_shape = CType(entities(index), BaseShape)
					_selection_base_shape = base_shape
					Exit For
				ElseIf TypeOf entities(index) Is VDFTypes.PolyLine OrElse
					(TypeOf entities(index) Is vdPolyline AndAlso Not _schematics_control.underActivePolyline) Then

					' calculate & check pad
					Dim _box As New Box(entities(index).BoundingBox)
					_box.TransformBy(Document.World2PixelMatrix)
					Dim width As Double = MiviTro.Geometry.gPoint.Distance2D(_box.Min, _box.Max)
					Dim vsize As Double = Document.ViewSize
					' The pad check compares the pixel diagonal of the bounding box with ViewSize;
					' for example, 4 px against 1000 gives 0.004, and below _pad_factor the scan
					' stops with no polyline picked.
					If width / vsize < _pad_factor Then
						Exit For
					End If

					' Every entity is scanned again, so the last PolyLine and the last vdPolyline
					' in the list become the active pair; a vdPolyline that differs from the
					' current one forces a refresh.
					For index2 As Integer = 0 To entities.Count - 1
						If TypeOf entities(index2) Is PolyLine Then
							_ActivePolylineShape = CType(entities(index2), PolyLine)
						ElseIf TypeOf entities(index2) Is vdPolyline Then
							If _ActivePolyline IsNot entities(index2) Then refresh_screen = True
							busy_active_polyline2 = True
							_ActivePolyline = CType(entities(index2), vdPolyline)
						End If
					Next

					' Polylines with fewer than 3 vertices are not tracked for segment hover.
					If _ActivePolyline IsNot Nothing AndAlso _ActivePolyline.VertexList IsNot Nothing AndAlso _ActivePolyline.VertexList.Count < 3 Then
						_ActivePolyline = Nothing : _ActivePolylineShape = Nothing : busy_active_polyline2 = False
					End If

					If _ActivePolyline IsNot Nothing AndAlso _ActivePolylineShape IsNot Nothing Then
						Try
							' The point-equality tolerance is tightened to 0.001 only while
							' in-line and duplicate vertices are removed, then set back to its
							' saved value.
							Dim savedPointEquality As Double = MiviTro.Geometry.Globals.DefaultPointEquality : MiviTro.Geometry.Globals.DefaultPointEquality = 0.001
							_ActivePolylineShape.Vertexes.RemoveInLinePoints() : _ActivePolylineShape.Vertexes.RemoveEqualPoints()
							MiviTro.Geometry.Globals.DefaultPointEquality = savedPointEquality

							' The cursor is mapped into the shape's own coordinates through the
							' inverse of its ECS matrix before the nearest segment is looked up
							' with a tolerance of 0.1.
							Dim mypick As New gPoint : _ActivePolylineShape.ECSMatrix.GetInvertion.TransformPt(_doc.CursorPos(e.Location), mypick)
							_ActivePolylineClosestIndex = _ActivePolyline.SegmentIndexFromPoint(mypick, 0.1)

						Catch ex As Exception
							_ActivePolyline = Nothing : _ActivePolylineShape = Nothing : busy_active_polyline2 = False
						End Try
					End If
				End If
			Next
		End If

		If _update_hovered_from_label(entities, _doc.CursorPos(e.Location)) Then refresh_screen = True
		If _update_hovered_label(entities, _doc.CursorPos(e.Location)) Then refresh_screen = True

		If base_shape IsNot Nothing Then 'pad is relevant only to baseshape
			Dim _box As New Box(base_shape.BoundingBox)
			_box.TransformBy(Document.World2PixelMatrix)
			Dim width As Double = MiviTro.Geometry.gPoint.Distance2D(_box.Min, _box.Max)
			Dim vsize As Double = Document.ViewSize
			' A base shape whose pixel diagonal is under 2% of ViewSize is ignored, and the method
			' returns before the hover update and the redraw step.
			If width / vsize < 0.02 Then
				Return
			End If

			Dim pcoord As gPoint
			pcoord = _doc.CursorPos(e.Location)
			If _MouseOverFigure IsNot base_shape Then
				_MouseOverFigure = base_shape
				refresh_screen = True
			End If
			' The hover is raised with the world-space cursor point, and any polyline hover is
			' dropped because the shape takes precedence.
			base_shape.RaiseHovered(pcoord)
			_ActivePolyline = Nothing
		Else
			If _MouseOverFigure IsNot Nothing Then
				_MouseOverFigure = Nothing
				refresh_screen = True
			End If
		End If

		' A polyline that was kept from an earlier move but not found on this one is cleared, and
		' the screen is refreshed.
		If busy_active_polyline2 = False AndAlso _ActivePolyline IsNot Nothing Then _ActivePolyline = Nothing : refresh_screen = True

		If refresh_screen OrElse busy_active_polyline Then
			_doc.Redraw(False)
		End If

	End Sub

	Protected Sub _vdgroup_items(ByVal _circuit As PelmeRa.Primitives.CircuitOM)
		Dim f As FeederOM = TryCast(_circuit, FeederOM)
		If f IsNot Nothing Then
			For Each shp As Object In f.Group.vdGroup
			Next
		End If
	End Sub

	Public Sub Move_Hndler_From_Circuit(ByVal circuit As PelmeRa.Primitives.CircuitOM, ByVal _grip_selection() As Object)
		' This handler only acts after Move_Hndler has completed a hit test on the same move; any
		' exception inside is swallowed.
		If _move_canceled OrElse _under_multi_select() Then Return
		Try
			If _schematics_control._main.mainUnderUndoRedo Then Return
			If MouseDown Then
				Return
			End If
			If _doc.DisableRedraw Then Return
			If _schematics_control.underPan Then Return
			If _schematics_control.underZoomAction Then Return
			If _schematics_control.underActivePolyline Then Return
			' The hovered grips are reset before the drawing-mode check, so in drawing mode they
			' stay cleared.
			_grip_selection_hovered_ = Nothing
			If DrawingMode Then Return


			Dim update_hovered_ As Boolean

			If _selection IsNot circuit Then update_hovered_ = True

			_grip_selection_hovered_ = _grip_selection
			_selection = circuit
			' The circuit is invalidated only when the selection actually changes, which avoids
			' repainting on every move over the same circuit.
			If update_hovered_ Then _selection.Internal.Invalidate()


			Return
		Catch ex As Exception
		End Try
	End Sub


	Public Sub _before_modify(ByVal sender As Object, ByVal propertyname As String)
	End Sub

	Private Sub _activate_supply()
		' Raises the tree's make-active event for whichever supply is held in _active_supply.
		TreeView._RaiseMakeActiveSupply(_active_supply)
	End Sub

	''' <summary>
	''' Walks from the circuit's tree node, or from its parent when the node is not itself a supply,
	''' up to the nearest supply. It returns True only when a supply was found and activation was
	''' not cancelled, or when a switch was closed directly.
	''' </summary>
	Public Function _activate_circuit(ByVal _selection As PelmeRa.Primitives.CircuitOM, Optional device As VDFTypes.BaseShape = Nothing, Optional from_double_click As Boolean = False) As Boolean
		ActivationCancelled = False
		If _selection IsNot Nothing Then
			Dim _an_activation_promoted As Boolean = False
			Dim _node As ElectricalOMCommon.Tree.TreeNode = _selection.TreeNode, _actnode As ElectricalOMCommon.Tree.TreeNode = Nothing
			If TypeOf _node Is supply Then _actnode = _node : _an_activation_promoted = True
			If _actnode Is Nothing Then _actnode = _node.Parent
			Dim id_ As Integer
			While _actnode IsNot Nothing
				If TypeOf _actnode Is supply Then
					_an_activation_promoted = True : Exit While
				End If
				_actnode = _actnode.Parent
			End While

			If _an_activation_promoted Then
				' All changes made while activating are grouped into one undo step, opened and
				' closed through id_.
				TreeView._RaiseNeedsBeginUndo("Activate supply from circuit " & _node.Text, True, id_)


				If from_double_click AndAlso device IsNot Nothing AndAlso TypeOf _selection.Internal Is MultiPowerSource Then
					Dim closeable As Integer = _selection.Internal.get_way_of_device_at_side_b(device)
					If closeable < _selection.TreeNode.Tag.Switchboards.Length Then
						' A double-click on a device on side B of a multi-power source closes the
						' matching switch instead of activating the supply; for example, way 1
						' with 3 ways gives switch index 4.
						_close_switch_action(_selection.TreeNode.Tag, closeable + _selection.Internal.number_ways, True, False, False)
						TreeView._RaiseNeedsEndUndo(id_)
						Return True
					End If
				End If

				Dim _tmp_retval As Guid
				' Layout and conductor drawing are suspended while the supply is activated and
				' couplers are regrown, then restored in reverse order with the token returned by
				' DisableLayout.
				_tmp_retval = DisableLayout()
				Dim prev As Boolean = Functions.SkipRaiseDrawConductor
				Functions.SkipRaiseDrawConductor = True
				_activate_supply(CType(_actnode.ExtendedTag, CircuitOM), False, False)
				If ActivationCancelled Then _an_activation_promoted = False
				If _actnode.Nodes.Count > 0 AndAlso TypeOf _actnode.Nodes(0) Is DistributionBoard AndAlso TypeOf _actnode.Nodes(0).ExtendedTag Is SwitchBoardOM Then
					Dim _swb As SwitchBoardOM = CType(_actnode.Nodes(0).ExtendedTag, SwitchBoardOM)
					If _swb.IsCoupled Then
						_regrow_all_couplers(_swb)
					End If
				End If
				Functions.SkipRaiseDrawConductor = prev
				EnableLayout(_tmp_retval)
				' Tie lines are redrawn only when conductor drawing was not already suppressed on
				' entry, so nested calls leave that work to the outer one.
				If prev = False AndAlso _ties.Count > 0 Then _redraw_all_tie_lines()
				If _node IsNot Nothing AndAlso _node.TreeView IsNot Nothing Then TreeView.SelectedNode = _node
				TreeView._RaiseNeedsEndUndo(id_)
				_schematics_control._main.is_save()
			Else
				' Without a supply ancestor, a device on a switchboard can still close its switch;
				' otherwise the user is told that no closed path to a source exists.
				If device IsNot Nothing AndAlso TypeOf _selection Is SwitchBoardOM Then
					Dim switchboard As SwitchBoardOM = CType(_selection, SwitchBoardOM)
					Dim closeable As Int32 = _selection.Internal.get_way_of_device_at_side_b(device)
					If closeable < switchboard.Switchboards.Length Then
						_close_switch_action(switchboard, closeable + _selection.Internal.number_ways, True, False, False)
						Return True
					End If
				End If
				MessageBox.Show("A closed path to a source is not available. Please activate a source and close the relevant switches to enable this circuit.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
			End If

			Return _an_activation_promoted
		End If
		Return False
	End Function

	Public Sub _put_to_root_node(ByVal _node As ElectricalOMCommon.supply)
		' A supply not yet at the root is added, and any existing roots are cleared first when
		' multiple tree sources are not allowed; the make-active event is raised in every case.
		If TreeView.Nodes.IndexOf(_node) = -1 Then
			If TreeView.AllowMultiTreeSources = False Then TreeView.Nodes.Clear()
			TreeView.Nodes.AddWithCircuit(_node)
		End If
		TreeView._RaiseMakeActiveSupply(_node)
	End Sub

	Public Sub _find_swb_downToClose(ByRef swb_downToClose As PelmeRa.Primitives.SwitchBoardOM, ByVal node As ElectricalOMCommon.Tree.TreeNode)
		' Searches depth-first through distribution-board children and stops at the first
		' switchboard whose feeding supply is this node's parent and whose switch at that index is
		' open. Because the result is ByRef, a value found at one level also ends the search at
		' every level above it.
		If swb_downToClose Is Nothing AndAlso TypeOf node.Tag Is SwitchBoardOM Then
			Dim swb As SwitchBoardOM = CType(node.Tag, SwitchBoardOM)
			For Each circuit_ As SwitchBoardOM In swb.Switchboards
				Dim idx As Int32 = swb.Switchboards.IndexOf(circuit_)

				If swb.Supplies(idx).TreeNode Is node.Parent AndAlso swb.Internal._find_switch_opened(idx) Then swb_downToClose = circuit_ : Return
			Next

			For Each childnode As ElectricalOMCommon.Tree.TreeNode In node.Nodes
				If TypeOf childnode Is DistributionBoard Then
					_find_swb_downToClose(swb_downToClose, childnode)
				End If
			Next
		End If
	End Sub

End Class
