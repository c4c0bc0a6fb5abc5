' Resizes a feeder (its number of ways and its drawn width), matches its scale to another feeder,
' builds its display entities, collects its devices, explodes it into plain figures and lays out
' its ways and devices again. Per-way state lives in three parallel collections (_devices,
' _external_devices, _conductor_extensions) indexed from 0 to _number_ways - 1. Two sets of way
' indices (_ways_invisible, _forced_visible_external_devices) must be pruned whenever the count
' shrinks. Methods that change state call an undo check first. Layout draws the ways, resets
' connections while _devices events are suppressed, then places conductor extensions from device
' connection points and external devices from extension points.
Imports System.Runtime.Serialization
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Elements
Imports PelmeRa.[Function]
Imports PelmeRa.Primitives
Imports MiviTro.Geometry
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Serialize
Imports Wintellect.PowerCollections

Namespace VDFTypes
	Partial Public Class CustomFeeder
		Inherits CustomSymbol
		Implements ISerializable
		Implements IEnumerable(Of gPoint)
		Implements DeviceManager

#Region "Members"
#End Region

#Region "Parameters"
		''' <summary>
		''' Sets the way count to u. The old count is kept in v so that, for each removed index from
		''' u to v - 1, handlers on _devices and _external_devices are unhooked before the
		''' collections shrink. Going from 6 to 4 ways unhooks ways 4 and 5, and growing runs the
		''' loop zero times. The side argument is not used; FeederSide.One is always passed.
		''' </summary>
		Public Overridable Sub _resize(u As UInteger, Optional side As FeederSide = FeederSide.One) Implements DeviceManager._resize
			_check_undo()
			Dim v As UInteger = _number_ways
			_number_ways = u
			_ways._remove_figure()
			For t As Integer = _number_ways To v - 1
				_unhook_device_handlers_from_list(_devices.ElementAtOrDefault(t), FeederSide.One)
				_unhook_device_handlers_from_list(_external_devices.ElementAtOrDefault(t), FeederSide.One)
			Next
			_devices._resize(u)
			_conductor_extensions._resize(u)
			_external_devices._resize(u)
			' Walks a clone because removing from _ways_invisible while indexing it would shift
			' later entries. Any index >= u names a way that no longer exists, so with u = 4 the
			' set {1, 5} becomes {1}.
			Dim clone_1 As OrderedSet(Of UInteger) = _ways_invisible.Clone
			For s As Integer = 0 To clone_1.Count - 1
				If clone_1(s) >= u Then _ways_invisible.Remove(clone_1(s))
			Next
			' Same pruning as above, applied to the external devices forced to stay visible.
			Dim clone_2 As OrderedSet(Of UInteger) = _forced_visible_external_devices.Clone
			For r As Integer = 0 To clone_2.Count - 1
				If clone_2(r) >= u Then _forced_visible_external_devices.Remove(clone_2(r))
			Next
		End Sub

		Public Overridable Function _get_minimum_extent() As Double
			Return _minimum_extent
		End Function

		''' <summary>
		''' Used as the Y scale so the scaled insert ends up with height height_scale. For example,
		''' height_scale 10 and a box height of 20 give 0.5.
		''' </summary>
		Protected Overridable Function _height_scale_factor(_height_of_box As Double) As Double
			Return height_scale / _height_of_box
		End Function

		''' <summary>
		''' Called after the insert is rescaled, so the default connection and the contact at index
		''' 0 are placed against the new geometry.
		''' </summary>
		Protected Overridable Sub _handle_receiver_effects_for_resize()
			_default_connection()
			_contact._reposition(0)
		End Sub

		''' <summary>
		''' Scales the insert so its width becomes extent, clamped up to the minimum extent, plus
		''' width_extra, and returns the resulting width. With a box width of 50, extent 80, minimum
		''' 100 and width_extra 5, extent becomes 100 and then 105, giving an X scale of 2.1. A zero
		''' extent or zero width returns 0 without transforming, with _width_extra_applied left at
		''' 0.
		''' </summary>
		Protected Overridable Function _resize_internal(extent As Double) As Double
			Dim m As New Matrix
			Dim _bounding_box0 As Box = _bounding_box()
			Dim d As Double = _bounding_box0.Width
			Dim b As Double = _bounding_box0.Height
			_width_extra_applied = 0
			If extent = 0 Or d = 0 Then Return 0
			Dim _minimum_extent0 As Double = _get_minimum_extent()
			If extent < _minimum_extent0 Then extent = _minimum_extent0
			extent += width_extra
			_width_extra_applied = width_extra
			Dim _scale_width As Double = extent / d
			Dim _scale_height As Double = 0
			_scale_height = _height_scale_factor(b)
			m.ScaleMatrix(_scale_width, _scale_height, 1)
			_insert.Transformby(m)
			_insert.Update()
			' Runs after Update so the receiver effects see the updated insert.
			_handle_receiver_effects_for_resize()
			m.Dispose()
			Return _insert.BoundingBox.Width
		End Function

		''' <summary>
		''' Records undo, then delegates to _resize_internal. The width that method returns is
		''' discarded, and the result is always True.
		''' </summary>
		Public Overridable Function _resize(extent As Double) As Boolean Implements Primitives.DeviceManager._resize
			_check_undo()
			_resize_internal(extent)
			Return True
		End Function


		Public Overridable Function _resize_for_junction(extent As Double) As Object Implements DeviceManager._resize_for_junction
			Return True
		End Function

#End Region

#Region "Scaling"
		''' <summary>
		''' Gives _insert_a the X and Y scales of _insert_b while keeping a's insertion point. It
		''' applies the inverse of a's ECS matrix with its offset zeroed, which removes a's own
		''' rotation and scale. It then applies b's scales with Z fixed at 1. b's rotation is never
		''' applied.
		''' </summary>
		Public Sub _make_inserts_same_scale(_insert_a As vdInsert, _insert_b As vdInsert)
			Dim xf_m As New Matrix
			Dim scales0 As Vector = _insert_b.ECSMatrix.Properties.Scales
			Dim ecs_matix_1 As Matrix = _insert_a.ECSMatrix.GetInvertion
			' Copied into a new point because the insertion point's fields are zeroed below and
			' restored from this copy.
			Dim pt1 As New gPoint(_insert_a.InsertionPoint.x, _insert_a.InsertionPoint.y, _insert_a.InsertionPoint.z)
			xf_m.ScaleMatrix(scales0.x, scales0.y, 1)
			ecs_matix_1.Offset.x = 0
			ecs_matix_1.Offset.y = 0
			ecs_matix_1.Offset.z = 0
			' Zeroing the insertion point makes both transforms act about the origin instead of
			' moving the insert away from its position.
			_insert_a.InsertionPoint.x = 0
			_insert_a.InsertionPoint.y = 0
			_insert_a.InsertionPoint.z = 0
			_insert_a.Transformby(ecs_matix_1)
			_insert_a.Transformby(xf_m)
			_insert_a.InsertionPoint = pt1
			_insert_a.Update()
		End Sub

		Public Sub _make_same_scale(_other_feeder As CustomFeeder)
			_check_undo()
			_make_inserts_same_scale(_insert, _other_feeder._insert)
		End Sub

		Public Overridable WriteOnly Property Displacement As Object Implements Primitives.DeviceManager.Displacement
			Set(value As Object)
				' Records the ECS matrix for undo before the base class applies the displacement.
				_check_undo_ecs_matrix()
				MyBase.Displacement = value
			End Set
		End Property
#End Region

#Region "Fill Shape Entities"
		''' <summary>
		''' After the base entities, adds the two label rectangles, then the ways with cleared ways
		''' hidden. Unless the supply is hidden, it then adds, way by way, the devices, external
		''' devices and conductor extensions. Each child is attached to this document and given the
		''' feeder as _owner. When _hide_supply is set, the feeder becomes invisible and no devices
		''' are added.
		''' </summary>
		Public Overrides Sub FillShapeEntities(ByRef entities As vdEntities)
			MyBase.FillShapeEntities(entities)

			'First add the label rectangle
			_label_rectangle.SetUnRegisterDocument(Document)
			_label_rectangle.setDocumentDefaults()
			' Label rectangles take the feeder's pen, whereas devices below keep their own pen
			' color.
			_label_rectangle._pen_vdcolor = _pen_vdcolor
			_add_label_rectangle_internal(entities, _label_rectangle)

			'Add the alternate label rectangle
			_alternate_label_rectangle.SetUnRegisterDocument(Document)
			_alternate_label_rectangle.setDocumentDefaults()
			_alternate_label_rectangle._pen_vdcolor = _pen_vdcolor
			_add_label_rectangle_internal(entities, _alternate_label_rectangle)

			'Add the ways
			_ways.SetUnRegisterDocument(Document)
			_ways.setDocumentDefaults()
			_hide_cleared_ways(_ways, _ways_invisible, _has_clear_ways)
			entities.Add(_ways)

			'Then add the devices
			If Not _hide_supply Then
				visibility = VisibilityEnum.Visible
				For idx As Integer = 0 To _number_ways - 1
					' Every way is made visible first, so hiding left from an earlier pass is
					' cleared and then reapplied by the loop over _ways_invisible.
					_make_devices_visible(idx, FeederSide.One)
					Dim _devices_tmp As LinkedList(Of BaseShape) = _devices.ElementAtOrDefault(idx)
					If _devices_tmp IsNot Nothing Then
						For Each _device As BaseShape In _devices_tmp
							' backup pen color
							Dim pen_color_ As Color = CType(_device, vdFigure).PenColor.SystemColor
							' clone
							_device.SetUnRegisterDocument(Document)
							_device.setDocumentDefaults()
							' setDocumentDefaults resets the pen, so the color saved above is put
							' back.
							CType(_device, vdFigure).PenColor.SystemColor = pen_color_
							_device._owner = ref
							entities.Add(CType(_device, vdFigure))
						Next
					End If
					_devices_tmp = _external_devices.ElementAtOrDefault(idx)
					If _devices_tmp IsNot Nothing Then
						For Each _device As BaseShape In _devices_tmp
							' backup pen color
							Dim pen_color_ As Color = CType(_device, vdFigure).PenColor.SystemColor
							' clone
							_device.SetUnRegisterDocument(Document)
							_device.setDocumentDefaults()
							CType(_device, vdFigure).PenColor.SystemColor = pen_color_
							_device._owner = ref
							entities.Add(CType(_device, vdFigure))
						Next
					End If
					_devices_tmp = _conductor_extensions.ElementAtOrDefault(idx)
					If _devices_tmp IsNot Nothing Then
						For Each _device As BaseShape In _devices_tmp
							' backup pen color
							Dim pen_color_ As Color = CType(_device, vdFigure).PenColor.SystemColor
							' clone
							_device.SetUnRegisterDocument(Document)
							_device.setDocumentDefaults()
							CType(_device, vdFigure).PenColor.SystemColor = pen_color_
							_device._owner = ref
							' Extensions whose bounding box is NaN are not added, unlike devices
							' and external devices.
							If Not CType(_device, BaseShape).BoundingBox.IsNaN Then entities.Add(CType(_device, vdFigure))
						Next
					End If
				Next
				For Each _idx_invisible As UInteger In _ways_invisible
					_make_devices_invisible(_idx_invisible, FeederSide.One)
				Next
				' Runs after the hiding loop, so a way in both sets ends with its external devices
				' visible.
				For Each _idx As UInteger In _forced_visible_external_devices
					_make_external_devices_visible_internal(_idx, FeederSide.One)
				Next
			Else
				visibility = VisibilityEnum.Invisible
			End If
		End Sub

		''' <summary>
		''' isSpare True reads _devices and False reads _external_devices. Conductor extensions are
		''' never returned here.
		''' </summary>
		Public Overridable Function getDevicesOfWay(inx As Integer, isSpare As Boolean) As List(Of Object) Implements DeviceManager.getDevicesOfWay
			Dim _ways_devices As List(Of Object)
			If (isSpare) Then
				_ways_devices = _devices.GetDevices(inx)
			Else
				_ways_devices = _external_devices.GetDevices(inx)
			End If

			Return _ways_devices
		End Function

		Public Overridable Function getPlaceHolderOfWay(inx As Integer, isSpare As Boolean) As Placeholder Implements DeviceManager.getPlaceHolderOfWay
			Dim _ways_devices As Placeholder
			If (isSpare) Then
				_ways_devices = _devices.GetPlaceHolderDevice(inx)
			Else
				_ways_devices = _external_devices.GetPlaceHolderDevice(inx)
			End If

			Return _ways_devices
		End Function

		''' <summary>
		''' Returns the base class devices, then for each way the shapes from devices, external
		''' devices and conductor extensions, in that order. A shape is kept if it is a
		''' ProtectiveDevice with at least one property, or any ProtectiveDevice when
		''' WithOutProperties is set, or a Cable when include_conductor is set.
		''' </summary>
		Public Overrides Function getUserDevices(Optional WithOutProperties As Boolean = False,
										Optional include_conductor As Boolean = False) As List(Of Device)
			Dim devices_ As New List(Of Device)
			Dim result As List(Of Device) = MyBase.getUserDevices(WithOutProperties, include_conductor)
			If Not result Is Nothing Then
				devices_.AddRange(result)
			End If
			For idx As Integer = 0 To _number_ways - 1
				Dim _list_tmp As LinkedList(Of BaseShape) = _devices.ElementAtOrDefault(idx)
				For Each shape In _list_tmp
					If (TypeOf shape Is ProtectiveDevice AndAlso
						(CType(shape, ProtectiveDevice).Properties.Count > 0 Or WithOutProperties)) OrElse
							(include_conductor AndAlso TypeOf shape Is Cable) Then
						devices_.Add(shape)
					End If
				Next

				_list_tmp = _external_devices.ElementAtOrDefault(idx)
				For Each shape In _list_tmp
					If (TypeOf shape Is ProtectiveDevice AndAlso
						(CType(shape, ProtectiveDevice).Properties.Count > 0 Or WithOutProperties)) OrElse
							(include_conductor AndAlso TypeOf shape Is Cable) Then
						devices_.Add(shape)
					End If
				Next

				_list_tmp = _conductor_extensions.ElementAtOrDefault(idx)
				For Each shape In _list_tmp
					If (TypeOf shape Is ProtectiveDevice AndAlso
						(CType(shape, ProtectiveDevice).Properties.Count > 0 Or WithOutProperties)) OrElse
							(include_conductor AndAlso TypeOf shape Is Cable) Then
						devices_.Add(shape)
					End If
				Next
			Next

			Return devices_
		End Function

		''' <summary>
		''' Collects Placeholder shapes from all three per-way lists, walking way by way.
		''' </summary>
		Public Overridable Function getPlaceHolders() As List(Of Device) Implements DeviceManager.getPlaceHolders
			Dim placeholders As New List(Of Device)
			For idx As Integer = 0 To _number_ways - 1
				Dim _list_tmp As LinkedList(Of BaseShape) = _devices.ElementAtOrDefault(idx)
				For Each shape In _list_tmp
					If (TypeOf shape Is Placeholder) Then
						placeholders.Add(shape)
					End If
				Next

				_list_tmp = _external_devices.ElementAtOrDefault(idx)
				For Each shape In _list_tmp
					If (TypeOf shape Is Placeholder) Then
						placeholders.Add(shape)
					End If
				Next

				_list_tmp = _conductor_extensions.ElementAtOrDefault(idx)
				For Each shape In _list_tmp
					If (TypeOf shape Is Placeholder) Then
						placeholders.Add(shape)
					End If
				Next
			Next

			Return placeholders
		End Function

		''' <summary>
		''' Only external devices are searched for SPDs.
		''' </summary>
		Public Overridable Function getSPDs() As List(Of Device) Implements DeviceManager.getSPDs
			Dim spds As New List(Of Device)
			For idx As Integer = 0 To _number_ways - 1
				Dim _list_tmp As LinkedList(Of BaseShape) = _external_devices.ElementAtOrDefault(idx)
				For Each shape In _list_tmp
					If (TypeOf shape Is SPD) Then
						spds.Add(shape)
					End If
				Next
			Next
			Return spds
		End Function
#End Region

#Region "Explode"
		''' <summary>
		''' Invisible figures add nothing. Exploded pieces take the BaseShape's _pen_vdcolor when it
		''' has one, otherwise the figure's PenColor. Each piece is moved into the feeder's ECS.
		''' When Explode returns Nothing, a clone of the figure is transformed instead, so the
		''' original stays unchanged.
		''' </summary>
		Protected Sub _explode_figure(_figure As vdFigure, _entities As vdEntities)
			If _figure.visibility <> VisibilityEnum.Invisible Then
				Dim _entities_tmp As vdEntities = _figure.Explode
				If (_entities_tmp IsNot Nothing) Then
					Dim _penColor As vdColor = _figure.PenColor
					If (TypeOf _figure Is BaseShape AndAlso CType(_figure, BaseShape)._pen_vdcolor IsNot Nothing) Then
						_penColor = CType(_figure, BaseShape)._pen_vdcolor
					End If
					For Each entity As vdFigure In _entities_tmp
						' Each piece gets its own clone so the pieces do not share one color
						' object.
						entity.PenColor = CType(_penColor.Clone(), vdColor)
						entity.Transformby(ECSMatrix)
						_entities.Add(entity)
					Next
				Else
					Dim figure_cloned As vdFigure = CType(_figure.Clone(Nothing), vdFigure)
					figure_cloned.Transformby(ECSMatrix)
					_entities.Add(figure_cloned)
				End If
			End If
		End Sub

		''' <summary>
		''' Keeps a piece only if its bounding box is taller and wider than _hidden_way_height. Text
		''' is left-justified on the baseline, and all pieces take the feeder's pen.
		''' </summary>
		Protected Sub _explode_way(_way As vdFigure, _entities As vdEntities)
			If _way.visibility <> VisibilityEnum.Invisible Then
				Dim _entities_tmp As vdEntities = _way.Explode
				If _entities_tmp IsNot Nothing Then
					For Each entity As vdFigure In _entities_tmp
						If entity.BoundingBox.Height > _hidden_way_height AndAlso entity.BoundingBox.Width > _hidden_way_height Then
							Dim mtext As vdMText = TryCast(entity, vdMText)
							If mtext IsNot Nothing Then
								mtext.HorJustify = VdConstHorJust.VdTextHorLeft
								mtext.VerJustify = VdConstVerJust.VdTextVerBaseLine
							End If
							entity.PenColor = CType(_pen_vdcolor.Clone(), vdColor)
							entity.Transformby(ECSMatrix)
							_entities.Add(entity)
						End If
					Next
				End If
			End If
		End Sub

		''' <summary>
		''' Same size filter as for ways, but label text is centered horizontally on the baseline.
		''' </summary>
		Protected Sub _explode_rectangle(_rectangle As vdFigure, _entities As vdEntities)
			If _rectangle.visibility <> VisibilityEnum.Invisible Then
				Dim _entities_tmp As vdEntities = _rectangle.Explode
				If _entities_tmp IsNot Nothing Then
					For Each entity As vdFigure In _entities_tmp
						If entity.BoundingBox.Height > _hidden_way_height AndAlso entity.BoundingBox.Width > _hidden_way_height Then
							Dim mtext As vdMText = TryCast(entity, vdMText)
							If mtext IsNot Nothing Then
								mtext.HorJustify = VdConstHorJust.VdTextHorCenter
								mtext.VerJustify = VdConstVerJust.VdTextVerBaseLine
							End If
							entity.PenColor = CType(_pen_vdcolor.Clone(), vdColor)
							entity.Transformby(ECSMatrix)
							_entities.Add(entity)
						End If
					Next
				End If
			End If
		End Sub

		''' <summary>
		''' Applies the label fix to devices and external devices of every way. Conductor extensions
		''' are not touched.
		''' </summary>
		Public Sub FixDevicesLabelsForRevit()
			For idx As Integer = 0 To _number_ways - 1
				Dim _list_tmp As LinkedList(Of BaseShape) = _devices.ElementAtOrDefault(idx)
				For Each shape In _list_tmp
					shape._fix_label_revit()
				Next

				_list_tmp = _external_devices.ElementAtOrDefault(idx)
				For Each shape In _list_tmp
					shape._fix_label_revit()
				Next
			Next
		End Sub

		''' <summary>
		''' Builds a new entity list in a fixed order: ways, then per way the devices, external
		''' devices and conductor extensions, then the base class pieces, and finally the two label
		''' rectangles.
		''' </summary>
		Public Overrides Function Explode() As vdEntities
			Dim _entities As New vdEntities
			_entities.SetUnRegisterDocument(Document)
			For Each _way In _ways.shapes
				_explode_way(CType(_way, vdFigure), _entities)
			Next
			For idx As Integer = 0 To _number_ways - 1
				Dim _devices_tmp As LinkedList(Of BaseShape)

				_devices_tmp = _devices.ElementAtOrDefault(idx)
				For Each _device As vdFigure In _devices_tmp
					_explode_figure(_device, _entities)
				Next

				_devices_tmp = _external_devices.ElementAtOrDefault(idx)
				For Each _device As vdFigure In _devices_tmp
					_explode_figure(_device, _entities)
				Next

				_devices_tmp = _conductor_extensions.ElementAtOrDefault(idx)
				For Each _device As vdFigure In _devices_tmp
					_explode_figure(_device, _entities)
				Next
			Next
			' now continue with the parent
			Dim _entities_tmp As vdEntities = MyBase.Explode()
			For Each _figure As vdFigure In _entities_tmp
				_entities.Add(_figure)
			Next

			'Add the label rectangle's contents
			_explode_rectangle(_label_rectangle, _entities)
			_explode_rectangle(_alternate_label_rectangle, _entities)

			Return _entities
		End Function
#End Region

#Region "IEnumerable"

		Public Overridable Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
			' ToList takes a snapshot, so changes to the connections during enumeration do not
			' affect the enumerator.
			Return _devices._connections.ToList().GetEnumerator()
		End Function

		Public Overridable Function GetEnumerator_() As IEnumerator(Of gPoint) Implements IEnumerable(Of gPoint).GetEnumerator
			Return _devices._connections.ToList().GetEnumerator()
		End Function

#End Region
#Region "Layout Dependencies"
		''' <summary>
		''' Replaces all three collections with new ones sized to _number_ways, which drops any
		''' devices already held.
		''' </summary>
		Public Overridable Sub _devices_collections()
			_check_undo()
			_devices = _default_devices(_number_ways, FeederSide.One)
			_conductor_extensions = _default_devices(_number_ways, FeederSide.One)
			_external_devices = _default_devices(_number_ways, FeederSide.One)
		End Sub

		Public Sub _initialize_devices() Implements Primitives.DeviceManager._initialize_devices
			_check_undo()
			' The collections are created before the handlers are connected.
			_devices_collections()
			_connect_handlers()
		End Sub

		Public Overridable Sub _layout_dependents_feeder_having_init() Implements Primitives.DeviceManager._layout_dependents_feeder_having_init
			_check_undo()
			_draw_ways(FeederSide.One)
			' Suppressing _devices events keeps resetting connections from raising them. The flag
			' is then set to False rather than restored to its earlier value.
			_devices._suppress_event = True
			_reset_connections(FeederSide.One)
			_devices._suppress_event = False
		End Sub

		Public Overridable Sub _layout_dependents_feeder() Implements Primitives.DeviceManager._layout_dependents_feeder
			_check_undo()
			_draw_ways(FeederSide.One)
			_devices._suppress_event = True
			_reset_connections(FeederSide.One)
			_devices._suppress_event = False
		End Sub

		''' <summary>
		''' The order matters because extensions copy _devices connection points and external
		''' devices read extension points. Swapping the last two calls would place external devices
		''' from stale extension points.
		''' </summary>
		Public Overridable Sub _apply_orientation() Implements Primitives.DeviceManager._apply_orientation
			_check_undo()
			_draw_ways(FeederSide.One)
			_layout_dependents_devices(FeederSide.One)
			_devices._suppress_event = True
			_reset_connections(FeederSide.One)
			_devices._suppress_event = False
			_reposition_conductor_extensions(FeederSide.One)
			_reposition_external_devices(FeederSide.One)

		End Sub

		''' <summary>
		''' Sums _step consecutive points starting at idx and divides by _step. With idx 3 and _step
		''' 3, it averages points 3, 4 and 5. It has no declared return type, so it returns Object.
		''' </summary>
		Protected Function _avg(idx As UInteger, _pts() As gPoint, _step As UInteger)
			Dim _avg_pt As New gPoint
			For z As Integer = 1 To _step
				_avg_pt += _pts(CInt(idx) + z - 1)
			Next
			_avg_pt /= _step
			Return _avg_pt
		End Function

		''' <summary>
		''' Phases A, B and C take the single point at idx, and three-phase (L1L2L3) averages the points at idx
		''' to idx + 2. Any other phase returns Nothing.
		''' </summary>
		Protected Function _midpt(idx As UInteger, _pts() As gPoint, _phase As Phase)
			Select Case _phase
				Case Phase.L1
					Return _avg(idx, _pts, 1)
				Case Phase.L2
					Return _avg(idx, _pts, 1)
				Case Phase.L3
					Return _avg(idx, _pts, 1)
				Case Phase.L1L2L3
					Return _avg(idx, _pts, 3)
			End Select
		End Function

		''' <summary>
		''' For each index, first copies the extension's connection point. If the group reports a
		''' phase for that way, the point is replaced by the phase midpoint over extension points
		''' and the device is repositioned. For L1L2L3 at index 2, extension points 2 to 4 are
		''' averaged. Ways with no phase keep the copied point but are not repositioned. The side
		''' argument is not used.
		''' </summary>
		Public Overridable Sub _reposition_external_devices(Optional side As FeederSide = FeederSide.One)
			_check_undo()
			Dim _tmp As Object
			For idx As Integer = 0 To _external_devices.Count - 1
				_external_devices._connections(idx) = _conductor_extensions._connections(idx)
				_tmp = ref.Group._phase_of(idx, FeederSide.One)
				If Not _tmp Is Nothing Then
					_external_devices._connections(idx) = _midpt(CUInt(idx), _conductor_extensions._connections, CInt(_tmp))
					_external_devices._reposition(idx)
				End If
			Next
		End Sub

		''' <summary>
		''' Copies each device connection point into the matching extension and repositions it.
		''' </summary>
		Public Overridable Sub _reposition_conductor_extensions(Optional side As FeederSide = FeederSide.One)
			_check_undo()
			For idx As Integer = 0 To _conductor_extensions.Count - 1
				_conductor_extensions._connections(idx) = _devices._connections(idx)
				_conductor_extensions._reposition(idx)
			Next
		End Sub

		''' <summary>
		''' Repositions the one extension without first refreshing its connection point from
		''' _devices. The side argument is not used.
		''' </summary>
		Public Overridable Sub _reposition_conductor_extensions(_index As UInt16, side As FeederSide) Implements Primitives.DeviceManager._reposition_conductor_extensions
			_check_undo()
			_conductor_extensions._reposition(_index)
		End Sub
#End Region
	End Class
End Namespace
