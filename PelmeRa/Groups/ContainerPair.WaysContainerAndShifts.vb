Imports PelmeRa.Primitives
Imports ElectricalOMCommon

Namespace Groups

#Region " WaysContainer "
	''' <summary>
	''' Keeps an occupied flag per way alongside the store. The length is kept a multiple of three,
	''' and a three- or two-phase circuit takes a whole group of three ways.
	''' </summary>
	Partial Public Class WaysContainer(Of T As {Class, CircuitOM})
		Inherits Container(Of T)
		Implements _WaysContainer

#Region " QClone "
		''' <summary>
		''' Carries the way's occupied flag along with the circuit. The old container must be a
		''' WaysContainer or the cast throws.
		''' </summary>
		Public Overrides Sub _transfer_from(ByVal _old_container As Groups.BasicContainer(Of T), ByVal _old_index As UInteger, ByVal _new_index As UInteger)
			MyBase._transfer_from(_old_container, _old_index, _new_index)
			Dim _old_ways As WaysContainer(Of T) = CType(_old_container, WaysContainer(Of T))
			_occupied(_new_index) = _old_ways._occupied(_old_index)

		End Sub
#End Region

#Region " Serialization Code "

		''' <summary>
		''' The BeforeResized handler is detached while serializing and reattached in
		''' _on_serialized_callback. The two must stay paired or later resizes stop rounding to
		''' multiples of three.
		''' </summary>
		<System.Runtime.Serialization.OnSerializing()> _
		Public Sub _on_serializing_callback(ByVal context As System.Runtime.Serialization.StreamingContext)
			_UnHookBeforeResizedHandler()
		End Sub

		<System.Runtime.Serialization.OnSerialized()> _
		Public Sub _on_serialized_callback(ByVal context As System.Runtime.Serialization.StreamingContext)
			_connect_handlers()
		End Sub

#End Region


#Region " Clear, QClone, Clone, Shallow Copy "


		Public Overrides Function Clone(ByVal root_container As RootContainer) As BasicContainer(Of T)

			Dim _new As New WaysContainer(Of T)()
			_Clone(_new, root_container)
			Return _new

		End Function 'Clone

		Public Overrides Sub _copy_fields(ByVal cp As Groups.BasicContainer(Of T))
			Dim ways As WaysContainer(Of T) = CType(cp, WaysContainer(Of T))
			MyBase._copy_fields(cp)
			' Base fields are copied before the flags.
			Arrays._copy_array(_occupied, ways._occupied)
		End Sub
		Public Overrides Function ShallowCopy() As BasicContainer(Of T)
			Return CType(Me._ShallowCopy(Of WaysContainer(Of T))(), WaysContainer(Of T))
		End Function

#End Region

#Region " Constructors & Initialization "

		' Summary:
		'     Creates new instance of BasicContainer and InitializeFrom the values of the
		'     <paramref name="cp" />. With respect to the generic type of the Container.
		' Parameters:
		'   cp: the Container to InitializeFrom
		Public Sub New(ByVal cp As Container(Of T))
			Me.InitializeFrom(CType(cp, BasicContainer(Of T)))
		End Sub 'New


		' Summary:
		'     Creates a new instance of BasicContainer
		' Parameters:
		'   modules: The modules to relate
		'   store: The full store to refer to
		Public Sub New(ByVal modules() As T, ByVal store() As T, ByVal first As Boolean)
			MyBase.New(modules, store, first)
			_reset_occupied()

		End Sub 'New


		Public Sub New(ByVal initial_capacity As UInteger)

			MyBase.New(initial_capacity)
			_reset_occupied()

		End Sub


		' Summary:
		'     Default field values
		Protected Sub Defaults()
			' Built here at the default capacity instead of through a base constructor with a
			' capacity.
			_modules = CType(CType(Array.CreateInstance(GetType(T), New Long() {_default_capacity()}), Object), T())
			_reset_store()
			_reset_occupied()
		End Sub


		Public Overrides Sub InitializeFrom(ByVal cp As Groups.BasicContainer(Of T))

			MyBase.InitializeFrom(cp)

		End Sub


		Protected Overrides Sub InitializeFrom(ByVal length As UInteger)

			MyBase.InitializeFrom(length)
			_reset_occupied()

		End Sub

#End Region

#Region " BeforeResized Handlers "


#End Region

#Region " Occupied "

		''' <summary>
		''' Rebuilds all flags from _store. A three- or two-phase circuit marks its own way and the next two,
		''' and the loop skips past them so those spanned ways are not reset to False.
		''' </summary>
		Public Sub _reset_occupied() Implements _WaysContainer._reset_occupied
			_occupied = CType(CType(Array.CreateInstance(GetType(Boolean), New Long() {Length}), Object), Boolean())
			For i As Integer = 0 To Length - 1
				Dim _obj As CircuitOM = CType(_store(i), CircuitOM)
				If (_obj IsNot Nothing) Then
					_occupied(i) = True
					' why bother here with phases 1 2 3....
					Select Case _obj.Phase
						Case ElectricalOMCommon.Elements.Phase.L1, ElectricalOMCommon.Elements.Phase.L2, ElectricalOMCommon.Elements.Phase.L3
							' Nothing to do
						Case ElectricalOMCommon.Elements.Phase.L1L2L3, ElectricalOMCommon.Elements.Phase.L1L2, ElectricalOMCommon.Elements.Phase.L2L3, ElectricalOMCommon.Elements.Phase.L1L3
							i += 1
							_occupied(i) = True
							i += 1
							_occupied(i) = True
						Case Else
					End Select
				Else
					_occupied(i) = False
				End If
			Next 'i
		End Sub

		''' <summary>
		''' Reads and writes the flag directly; the store is not touched.
		''' </summary>
		Default Public Overrides Property Occupied(ByVal u As UInteger) As Boolean Implements _WaysContainer.Occupied
			Get
				Return _occupied(u)
			End Get
			Set(ByVal value As Boolean)
				_occupied(u) = value
			End Set
		End Property

		''' <summary>
		''' Returns False for an index past the end or an occupied way. Single-phase circuits fit
		''' any free way.
		''' </summary>
		Public Overrides Function _available_index(ByVal idx As UInteger, ByVal phase As ElectricalOMCommon.Elements.Phase) As Boolean
			' Check the phase of the index (in this case index determines the phase)
			Dim proposed_phase As ElectricalOMCommon.Elements.Phase = _phase_from_index(idx)
			Dim l As UInteger = Length
			If (idx > l - 1) Then Return False 'exceeds the length
			' span ?
			If _occupied(idx) = True Then Return False
			Select Case phase
				Case ElectricalOMCommon.Elements.Phase.L1, ElectricalOMCommon.Elements.Phase.L2, ElectricalOMCommon.Elements.Phase.L3

					phase = proposed_phase

				Case ElectricalOMCommon.Elements.Phase.L1L2L3, ElectricalOMCommon.Elements.Phase.L1L2, ElectricalOMCommon.Elements.Phase.L2L3, ElectricalOMCommon.Elements.Phase.L1L3
					' The two extra ways must lie inside the container: idx 3 in 6 ways gives 5 <
					' 6.
					If (idx + 2 >= l) Then Return False
					' A three- or two-phase circuit must start a group of three (idx 0, 3, 6...) with both
					' following ways free, e.g. Length 6: idx 3 is accepted, idx 4 is rejected.
					If Not (idx Mod 3 = 0 And _occupied(idx + 1) = False And _occupied(idx + 2) = False) Then Return False
				Case Else
			End Select
			Return True

		End Function 'available_index

#End Region

#Region " Resize, Insert, Delete, Remove, Shift, Expand "

		Protected Overrides Sub _BeforeResized(ByRef u As UInteger)
			'16/7/07:Errors-05
			Dim desired_length As UInteger = u + 1
			' u is a last index, not a length. The length u+1 is rounded up to the next multiple
			' of three, e.g. u=4 (5 ways) becomes u=5 (6 ways); lengths that are already multiples
			' of three pass through unchanged.
			If (desired_length Mod 3 = 0) Then Exit Sub
			Dim new_length As UInteger = 3
			While (new_length < desired_length)
				new_length += 3
			End While
			u = new_length - 1
		End Sub

		Public Overrides Property Item(ByVal idx As UInteger) As T
			Get
				Return MyBase.Item(idx)
			End Get
			Set(ByVal Obj As T)
				MyBase.Item(idx) = Obj
				' Setting an item also marks its ways, so Obj must not be Nothing.
				_add_occupied(idx, Obj.Phase)
			End Set
		End Property 'Item

		''' <summary>
		''' For three- and two-phase circuits idx+2 must be within Length. Add gets this from _available_index;
		''' Insert, Q and the Item setter do not check it.
		''' </summary>
		Protected Sub _add_occupied(ByVal idx As UInteger, ByVal phase As ElectricalOMCommon.Elements.Phase)
			_occupied(idx) = True
			Select Case phase
				Case ElectricalOMCommon.Elements.Phase.L1, ElectricalOMCommon.Elements.Phase.L2, ElectricalOMCommon.Elements.Phase.L3
					' Nothing to do
				Case ElectricalOMCommon.Elements.Phase.L1L2L3, ElectricalOMCommon.Elements.Phase.L1L2, ElectricalOMCommon.Elements.Phase.L2L3, ElectricalOMCommon.Elements.Phase.L1L3
					idx += 1
					_occupied(idx) = True
					idx += 1
					_occupied(idx) = True
				Case Else
			End Select
		End Sub
		Protected Sub _remove_occupied(ByVal idx As UInteger, ByVal phase As ElectricalOMCommon.Elements.Phase)
			_occupied(idx) = False
			Select Case phase
				Case ElectricalOMCommon.Elements.Phase.L1, ElectricalOMCommon.Elements.Phase.L2, ElectricalOMCommon.Elements.Phase.L3
					' Nothing to do
				Case ElectricalOMCommon.Elements.Phase.L1L2L3, ElectricalOMCommon.Elements.Phase.L1L2, ElectricalOMCommon.Elements.Phase.L2L3, ElectricalOMCommon.Elements.Phase.L1L3
					idx += 1
					_occupied(idx) = False
					idx += 1
					_occupied(idx) = False

				Case Else
			End Select
		End Sub

		Public Overrides Sub _shift_down(ByVal index As UInteger, Optional ByVal reset_coords As Boolean = True)
			Arrays._shift_ways_down(_store, CUInt(_store.Length), index)
			Arrays._shift_ways_down(_modules, CUInt(_modules.Length), index)
			Arrays._shift_ways_down(_occupied, CUInt(_occupied.Length), index)

			If (reset_coords) Then _reset_coords(index, Nothing)
		End Sub

		''' <summary>
		''' Like Insert but raises no add event and does not check whether the way is free.
		''' </summary>
		Public Overrides Sub Q(ByVal idx As UInteger, ByVal obj As T)
			'Again for speed
			If (idx >= Length) Then _resize(idx + 3 - idx Mod 3)
			_modules(idx) = obj
			_store(idx) = obj
			_add_occupied(idx, obj.Phase)
			_count += 1
		End Sub

		Public Overrides Sub NoQ(ByVal idx As UInteger)
			If _store(idx) IsNot Nothing Then

				' The phase is read before the slot is cleared, because _remove_occupied needs it
				' to know whether to free two more ways.
				Dim _phase_to_remove As ElectricalOMCommon.Elements.Phase = _store(idx).Phase
				_modules(idx) = Nothing
				_store(idx) = Nothing
				_remove_occupied(idx, _phase_to_remove)
				' The count never drops below zero.
				If _count > 0 Then _count -= 1
			End If

		End Sub

		''' <summary>
		''' Same as NoQ but leaves _count for the caller to adjust.
		''' </summary>
		Public Overrides Sub NoQWithoutCount(ByVal idx As UInteger)
			If (_store(idx) IsNot Nothing) Then
				Dim _phase_to_remove As ElectricalOMCommon.Elements.Phase = _store(idx).Phase
				_modules(idx) = Nothing
				_store(idx) = Nothing
				_remove_occupied(idx, _phase_to_remove)
			End If
		End Sub

#End Region

	End Class  'WaysContainer(Of T)
#End Region

#Region " WaysContainerST3 "
	''' <summary>
	''' Differs from WaysContainer only in that Clone and ShallowCopy return this type.
	''' </summary>
	
	Partial Public Class WaysContainerST3(Of T As {Class, CircuitOM})
		Inherits WaysContainer(Of T)

#Region " Clone "
		Public Overrides Function Clone(ByVal root_container As RootContainer) As BasicContainer(Of T)

			Dim _new As New WaysContainerST3(Of T)()
			_Clone(_new, root_container)
			Return _new

		End Function 'Clone
#End Region

#Region " Constructors & Initialization "

		' Summary:
		'     Creates new instance of BasicContainer and InitializeFrom the values of the
		'     <paramref name="cp" />. With respect to the generic type of the Container.
		' Parameters:
		'   cp: the Container to InitializeFrom
		Public Sub New(ByVal cp As Container(Of T))
			MyBase.New(cp)
		End Sub 'New


		' Summary:
		'     Creates a new instance of BasicContainer
		' Parameters:
		'   modules: The modules to relate
		'   store: The full store to refer to
		Public Sub New(ByVal modules() As T, ByVal store() As T, ByVal first As Boolean)
			MyBase.New(modules, store, first)
		End Sub 'New


		' Summary:
		'     Creates new instance of WaysContainerST3
		'     
		Public Sub New()
			MyBase.New()
		End Sub 'New

		Public Sub New(ByVal initial_capacity As UInteger)
			MyBase.New(initial_capacity)
		End Sub

#End Region

#Region " ShallowCopy "
		Public Overrides Function ShallowCopy() As BasicContainer(Of T)
			Return CType(Me._ShallowCopy(Of WaysContainerST3(Of T))(), WaysContainerST3(Of T))
		End Function
#End Region

	End Class  'WaysContainerST3(Of T)
#End Region

#Region " ContainerPair "

	''' <summary>
	''' Splits its slots into a first and a second half that shift together.
	''' </summary>
	
	Partial Public Class ContainerPair(Of T As {Class, CircuitOM})
		Inherits Container(Of T)
		Implements _ContainerPair

#Region " Restore Halves "
		Private Delegate Sub _restore_halves_dependent()

		Private _before_resized As _restore_halves_dependent = Function() Nothing
		Private _prestore_halves As _restore_halves_dependent = Function() Nothing
#End Region

#Region " ShallowCopy "
		Public Overrides Function ShallowCopy() As BasicContainer(Of T)
			Return CType(Me._ShallowCopy(Of ContainerPair(Of T))(), ContainerPair(Of T))
		End Function
#End Region

#Region " Clone "
		Public Overrides Function Clone(ByVal root_container As RootContainer) As BasicContainer(Of T)

			Dim _new As New ContainerPair(Of T)()
			_Clone(_new, root_container)
			Return _new

		End Function 'Clone
#End Region

#Region " Constructors & Initialization "

#End Region

#Region " First / Second Half "


#End Region

#Region " BeforeResized "

		Public Overrides Sub _shift_up(ByVal index As UInteger, Optional ByVal reset_coords As Boolean = True)

			Dim _half_length As UInteger = HalfLength()
			Dim _store_length As Integer = _store.Length
			Dim first_half_index As UInteger, second_half_index As UInteger

			' Shift Up the modules and circuits like arrows
			If (index < _half_length) Then
				first_half_index = index
				' The index is mapped to the same position in both halves, e.g. half 3 and index 4
				' give 1 and 4, so both halves shift in step.
				second_half_index = index + _half_length

			Else
				first_half_index = index - _half_length
				second_half_index = index

			End If
			'just make sure there are nothing in the last modules before shifting

			If (_store(_store_length - 1) IsNot Nothing) Or (_store(_half_length - 1) IsNot Nothing) Then
				_resize(_store_length + 2)
				_half_length = HalfLength()
				_store_length = _store.Length
				second_half_index = first_half_index + _half_length
			End If

			' Cast the minus 1.
			If _half_length > 0 Then _half_length -= 1 ' Cuse UInteger
			If _store_length > 0 Then _store_length = _store_length - 1 ' Cuse UInteger

			Arrays._shift_array_up(_store, first_half_index, _half_length)
			Arrays._shift_array_up(_store, second_half_index, _store_length)
			Arrays._shift_array_up(_modules, first_half_index, _half_length)
			Arrays._shift_array_up(_modules, second_half_index, _store_length)

			If (reset_coords) Then
				_reset_coords(first_half_index, _half_length)
				_reset_coords(second_half_index, _store_length)
			End If

		End Sub 'shift_up


		Public Overrides Sub _shift_down(ByVal index As UInteger, Optional ByVal reset_coords As Boolean = True)

			Dim _half_length As UInteger = HalfLength()
			Dim _store_length As Integer = _store.Length
			Dim first_half_index As UInteger, second_half_index As UInteger

			' Shift Down the modules like arrows
			If (index < _half_length) Then

				first_half_index = index
				second_half_index = index + _half_length

			Else

				first_half_index = index - _half_length
				second_half_index = index

			End If

			If _half_length > 0 Then _half_length -= 1
			If _store_length > 0 Then _store_length = _store_length - 1

			' _shift_array_down takes the bound before the index, the reverse of _shift_array_up.
			Arrays._shift_array_down(_store, _half_length, first_half_index)
			Arrays._shift_array_down(_store, CUInt(_store_length), second_half_index)
			Arrays._shift_array_down(_modules, _half_length, first_half_index)
			Arrays._shift_array_down(_modules, CUInt(_store_length), second_half_index)

			If (reset_coords) Then
				_reset_coords(first_half_index, _half_length)
				_reset_coords(second_half_index, _store_length)
			End If

		End Sub 'shift_down

#End Region

#Region " Handlers "
		Protected Overrides Sub _connect_handlers()
			MyBase._connect_handlers()
			AddHandler Me.Resized, AddressOf _AfterResizedRestoreHalves
		End Sub

		Protected Overrides Sub _disconnect_handlers()
			MyBase._disconnect_handlers()
			RemoveHandler Me.Resized, AddressOf _AfterResizedRestoreHalves
		End Sub

#End Region

#Region " Legacy "
		' Legacy
		Public Function First() As Object Implements _ContainerPair.First
			Return Me.FirstHalf()
		End Function

		' Legacy
		Public Function Second() As Object Implements _ContainerPair.Second
			Return Me.SecondHalf()
		End Function


#End Region

	End Class 'ContainerPair(Of T)

#End Region

End Namespace 'Groups
