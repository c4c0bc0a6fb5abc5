Imports MiviTro.Geometry
Imports PelmeRa.Primitives
Imports PelmeRa.Auxiliary
Imports ElectricalOMCommon.Auxiliary
Imports System.Runtime.Serialization
Imports System.Security.Permissions
Imports PelmeRa.Auxiliary.Documents

Namespace Groups
    ''' <summary>
    ''' Breaker ways for one panel. _occupied marks every way a circuit takes, so a three-phase
    ''' circuit at index i also marks i + 1 and i + 2. Three-phase circuits only start on an index
    ''' divisible by three.
    ''' </summary>
    <Serializable()> _
    Public Class WaysContainer(Of T As {Class, CircuitOM})
        Inherits Container(Of T)
        Implements _WaysContainer

        ''' <summary>
        ''' Only the flag at _old_index is copied to _new_index. The neighbouring flags of a
        ''' three-phase circuit are not moved by this call.
        ''' </summary>
        Public Overrides Sub _transfer_from(_old_container As BasicContainer(Of T), _old_index As UInteger,
                                            _new_index As UInteger)
            MyBase._transfer_from(_old_container, _old_index, _new_index)
            ' Implicit conversion: _old_container must be a WaysContainer(Of T), or this throws an
            ' invalid cast.
            Dim _old_ways_container As WaysContainer(Of T) = _old_container
            _occupied(_new_index) = _old_ways_container._occupied(_old_index)
        End Sub

        ''' <summary>
        ''' The BeforeResized handler is removed while this object is serialized and is reconnected
        ''' by _connect_handlers afterwards.
        ''' </summary>
        <OnSerializing()>
        Public Sub _on_serializing_callback(context As StreamingContext)
            _UnHookBeforeResizedHandler()
        End Sub
        <OnSerialized()>
        Public Sub _on_serialized_callback(context As StreamingContext)
            _connect_handlers()
        End Sub

        Public Overrides Sub Clear()
            MyBase.Clear()
            For i As Integer = 0 To Length - 1 Step 1
                _occupied(i) = False
            Next
        End Sub

        ''' <summary>
        ''' Copies flags over this container's own length, so _container._occupied must be at least
        ''' as long.
        ''' </summary>
        Public Overrides Sub QClone(_container As WaysContainer(Of T))
            MyBase.QClone(_container)
            For i As Integer = 0 To _occupied.Length - 1 Step 1
                _occupied(i) = _container._occupied(i)
            Next
        End Sub

        ''' <summary>
        ''' Circuits are deep-cloned through root_container._copied_circuits. A circuit reached from
        ''' several containers is cloned once, and every clone points at that single copy.
        ''' </summary>
        Protected Overridable Sub _Clone(_new_container As WaysContainer(Of T), _root_container As RootContainer)
            _new_container.InitializeFrom(Me)
            _new_container._count = _count
            'deep copy the data from Me to _new_container

            For i As Integer = 0 To _store.Length - 1 Step 1
                Dim _value As CircuitOM = _store(i)
                Dim _cloned_value As T
                If _value IsNot Nothing Then
                    If _root_container._copied_circuits.ContainsKey(_value) Then
                        _cloned_value = _root_container._copied_circuits(_value)
                        _new_container._store(i) = _cloned_value
                    Else
                        _cloned_value = _value.clone_with_treenode
                        _new_container._store(i) = _cloned_value
                        ' add it to the dictionary of cloned circuits
                        _root_container._copied_circuits(_value) = _cloned_value
                    End If

                End If
            Next
            ' Where the original has a module, the clone's module is the cloned circuit in the
            ' same slot. That keeps _modules and _store referring to the same objects.
            For j As Integer = 0 To _modules.Length - 1 Step 1
                If _modules(j) IsNot Nothing Then
                    _new_container._modules(j) = _new_container._store(j)
                End If
            Next

            'copy the occupied array
            For z As Integer = 0 To _occupied.Length - 1 Step 1
                _new_container._occupied(z) = _occupied(z)
            Next
        End Sub

        Public Overrides Function Clone(root_container As RootContainer) As BasicContainer(Of T)
            Dim _new_container As New WaysContainer(Of T)
            _Clone(_new_container, root_container)
            Return _new_container
        End Function

        Public Overrides Sub _copy_fields(cp As BasicContainer(Of T))
            Dim _cp = CType(cp, WaysContainer(Of T))
            MyBase._copy_fields(cp)
            Arrays._copy_array(Me._occupied, _cp._occupied)
        End Sub

        Public Overrides Function ShallowCopy() As BasicContainer(Of T)
            Return _ShallowCopy(Of WaysContainer(Of T))()
        End Function

        Public Sub New(cp As Container(Of T))
            MyBase.New()
            InitializeFrom(cp)
        End Sub
        ''' <summary>
        ''' Flags are derived from the given store, not passed in.
        ''' </summary>
        Public Sub New(modules As T(), store As T(), first As Boolean)
            'bhale ta kalw na valw kai sto occupied values
            MyBase.New(modules, store, first)
            _reset_occupied()
        End Sub
        Public Sub New()
            MyBase.New()
            Defaults()
        End Sub
        Public Sub New(initial_capacity As UInteger)
            MyBase.New(initial_capacity)
            _reset_occupied()
        End Sub
        Protected Overrides Function _default_capacity() As UInteger
            Return 3
        End Function
        ''' <summary>
        ''' _reset_occupied reads _store and Length, so it must run after _reset_store.
        ''' </summary>
        Protected Sub Defaults()
            Me._modules = Array.CreateInstance(GetType(T), {_default_capacity()})
            _reset_store()
            _reset_occupied()
        End Sub
        Public Overrides Sub InitializeFrom(cp As BasicContainer(Of T))
            MyBase.InitializeFrom(cp)
        End Sub
        Protected Overrides Sub InitializeFrom(length As UInteger)
            MyBase.InitializeFrom(length)
            _reset_occupied()
        End Sub

        Protected Sub _UnHookBeforeResizedHandler()
            RemoveHandler BeforeResized, AddressOf _BeforeResized
        End Sub

        Protected Overrides Sub _connect_handlers()
            AddHandler BeforeResized, AddressOf _BeforeResized
        End Sub
        ''' <summary>
        ''' Not serialized. _reset_occupied can rebuild it from _store.
        ''' </summary>
        <NonSerialized()> Public _occupied As Boolean()

        ''' <summary>
        ''' Rebuilds every flag from _store at the current Length. A three-phase circuit marks its
        ''' own way and the next two. The loop then skips those two, so their _store entries are not
        ''' inspected.
        ''' </summary>
        Public Sub _reset_occupied()
            Me._occupied = Array.CreateInstance(GetType(Boolean), {Length})
            For l As Integer = 0 To Length - 1 Step 1
                Dim _circuit_owner As CircuitOM = _store(l)
                If _circuit_owner IsNot Nothing Then
                    _occupied(l) = True

                    Select Case _circuit_owner.Phase
                        Case ElectricalOMCommon.Elements.Phase.NONE
                        Case ElectricalOMCommon.Elements.Phase.ONE
                        Case ElectricalOMCommon.Elements.Phase.TWO
                        Case ElectricalOMCommon.Elements.Phase.THREE, ElectricalOMCommon.Elements.Phase.THREE_ON_A,
                             ElectricalOMCommon.Elements.Phase.THREE_ON_B, ElectricalOMCommon.Elements.Phase.THREE_ON_C
                            l += 1
                            _occupied(l) = True
                            l += 1
                            _occupied(l) = True
                    End Select
                Else
                    _occupied(l) = False
                End If
            Next
        End Sub

        Default Public Overrides Property Occupied(u As UInteger) As Boolean
            Get
                Return _occupied(u)
            End Get
            Set(value As Boolean)
                _occupied(u) = value
            End Set
        End Property

        ''' <summary>
        ''' Single, two-phase and unphased circuits fit any free way. A three-phase circuit needs
        ''' idx divisible by three, idx + 2 inside the array, and idx + 1 and idx + 2 free.
        ''' </summary>
        Public Overrides Function _available_index(idx As UInteger, phase As ElectricalOMCommon.Elements.Phase) As Boolean
            Dim circuit_phase As ElectricalOMCommon.Elements.Phase = _phase_from_index(idx)
            Dim _length As UInteger = Length
            If idx > _length - 1 Then Return False
            'If we 're occupied we can't do anything
            If _occupied(idx) Then Return False
            Select Case phase
                Case ElectricalOMCommon.Elements.Phase.NONE, ElectricalOMCommon.Elements.Phase.ONE,
                     ElectricalOMCommon.Elements.Phase.TWO
                    phase = circuit_phase
                Case ElectricalOMCommon.Elements.Phase.THREE, ElectricalOMCommon.Elements.Phase.THREE_ON_A,
                     ElectricalOMCommon.Elements.Phase.THREE_ON_B, ElectricalOMCommon.Elements.Phase.THREE_ON_C
                    ' Example with length 6: idx 3 can take a three-phase circuit if ways 4 and 5
                    ' are free. idx 4 is always rejected.
                    If idx + 2 >= _length Then Return False
                    If (idx Mod 3 = 0) And (Not _occupied(idx + 1)) And (Not _occupied(idx + 2)) Then
                        ' This is a 3-way breaker
                    Else
                        Return False
                    End If
            End Select
            Return True
        End Function

        '' decide to change the _store length index
        Protected Overrides Sub _BeforeResized(ByRef u As UInteger)
            ' u is the last index. This raises it so the length becomes a whole number of groups
            ' of three, for example u = 4 (length 5) becomes u = 5 (length 6).
            Dim _length As UInteger = u + 1
            If _length Mod 3 <> 0 Then
                Dim _loop_idx As UInteger = 3
                While _loop_idx < _length
                    _loop_idx += 3
                End While
                u = _loop_idx - 1
            End If
        End Sub

        Public Overrides Property Item(idx As UInteger) As T
            Get
                Return MyBase.Item(idx)
            End Get
            Set(value As T)
                MyBase.Item(idx) = value
                _add_occupied(idx, value.Phase)
            End Set
        End Property

        ''' <summary>
        ''' Marks idx, plus idx + 1 and idx + 2 for three-phase circuits. _remove_occupied below
        ''' clears the same ways.
        ''' </summary>
        Protected Sub _add_occupied(idx As UInteger, phase As ElectricalOMCommon.Elements.Phase)
            _occupied(idx) = True

            Select Case phase
                Case ElectricalOMCommon.Elements.Phase.NONE
                Case ElectricalOMCommon.Elements.Phase.ONE
                Case ElectricalOMCommon.Elements.Phase.TWO
                Case ElectricalOMCommon.Elements.Phase.THREE, ElectricalOMCommon.Elements.Phase.THREE_ON_A,
                     ElectricalOMCommon.Elements.Phase.THREE_ON_B, ElectricalOMCommon.Elements.Phase.THREE_ON_C

                    idx += 1
                    _occupied(idx) = True
                    idx += 1
                    _occupied(idx) = True

            End Select
        End Sub
        Protected Sub _remove_occupied(idx As UInteger, phase As ElectricalOMCommon.Elements.Phase)
            _occupied(idx) = False

            Select Case phase
                Case ElectricalOMCommon.Elements.Phase.NONE
                Case ElectricalOMCommon.Elements.Phase.ONE
                Case ElectricalOMCommon.Elements.Phase.TWO
                Case ElectricalOMCommon.Elements.Phase.THREE, ElectricalOMCommon.Elements.Phase.THREE_ON_A,
                     ElectricalOMCommon.Elements.Phase.THREE_ON_B, ElectricalOMCommon.Elements.Phase.THREE_ON_C


                    idx += 1
                    _occupied(idx) = False
                    idx += 1
                    _occupied(idx) = False

            End Select
        End Sub

        ''' <summary>
        ''' Returns the lowest index that passes _available_index. If none does, the container grows
        ''' and the search runs again.
        ''' </summary>
        Public Overrides Function _first_available_index(phase As ElectricalOMCommon.Elements.Phase) As Integer
            Dim flag As Boolean = False
            Dim _aval_idx As UInteger
            For _idx As Integer = 0 To Length - 1 Step 1
                If _available_index(_idx, phase) Then
                    flag = True
                    _aval_idx = _idx
                    Exit For
                End If
            Next

            ' With Length a multiple of three and the rounding handler hooked, growing by three
            ' adds an aligned group of free ways. The retry therefore finds a slot.
            If flag = False Then
                Try
                    _resize(Length + 3)
                Catch ex As Exception
                    Throw ex
                End Try
                Return _first_available_index(phase)
            End If
            Return _aval_idx

        End Function
        ''' <summary>
        ''' Makes room at index by shifting store, modules and flags together so they stay aligned.
        ''' </summary>
        Public Overrides Sub _shift_up(index As UInteger, Optional reset_coords As Boolean = True)
            Dim _length As UInteger = _store.Length
            ' If the last three ways are empty there is already room. Otherwise growing by two is
            ' rounded to a whole group, for example length 6 becomes 9.
            If _store(_length - 1) Is Nothing And _store(_length - 2) Is Nothing And _store(_length - 3) Is Nothing Then
            Else
                _resize(_store.Length + 2)
            End If
            Arrays._shift_ways_up(Me._store, index)
            Arrays._shift_ways_up(Me._modules, index)
            ' _resize has already rebuilt _occupied from _store, so the flags shifted here match
            ' the store.
            Arrays._shift_ways_up(Me._occupied, index)
            If reset_coords Then
                ' Coordinates are recomputed from index + 3, past the group at index.
                _reset_coords(index + 3)
            End If
        End Sub
        ''' <summary>
        ''' No resize here. All three arrays shift by the same index so their slots stay paired.
        ''' </summary>
        Public Overrides Sub _shift_down(index As UInteger, Optional reset_coords As Boolean = True)
            Arrays._shift_ways_down(Me._store, _store.Length, index)
            Arrays._shift_ways_down(Me._modules, _modules.Length, index)
            Arrays._shift_ways_down(Me._occupied, _occupied.Length, index)
            If reset_coords Then
                _reset_coords(index)
            End If
        End Sub
        ''' <summary>
        ''' u arrives as a length and is turned into a last index for ReDim. A request of 0 is not
        ''' decremented, so index 0 still exists. The BeforeResized handler may raise u before the
        ''' arrays grow.
        ''' </summary>
        Public Overrides Sub _resize(u As UInteger)
            If u > 0 Then
                u -= 1
            End If
            _raise_before_resized(u)
            Try
                ReDim Preserve _modules(u)
                ReDim Preserve _store(u)
                ' New ways are empty in _store, so their flags come out False.
                _reset_occupied()
            Catch ex As Exception
                Throw ex
            End Try
            _count = Store.Count
            _raise_resized(u + 1)
        End Sub
        ''' <summary>
        ''' The count changes only after the slot, flags and add event all succeed.
        ''' </summary>
        Public Overrides Function Add(obj As T) As Integer
            Dim index As Integer = -1
            Try
                index = _first_available_index(obj.Phase)
                _modules(index) = obj
                _store(index) = obj
                _add_occupied(index, obj.Phase)
                _raise_add(index, obj)
            Catch ex As Exception
                Throw ex
            End Try
            _count += 1
            Return index
        End Function
        Public Overrides Sub Insert(idx As UInteger, obj As T)
            Try
                ' Grows to the end of idx's group of three, for example idx 7 gives 7 + 3 - 1 = 9.
                ' A three-phase circuit at a group start then has room for idx + 1 and idx + 2.
                If (idx >= Length) Then
                    _resize(idx + 3 - idx Mod 3)
                End If
                _modules(idx) = obj
                _store(idx) = obj
                _add_occupied(idx, obj.Phase)
                _raise_add(idx, obj)
            Catch ex As Exception
                Throw ex
            End Try
            _count += 1
        End Sub
        ''' <summary>
        ''' Same as Insert but raises no add event. It writes to idx without checking
        ''' _available_index.
        ''' </summary>
        Public Overrides Sub Q(idx As UInteger, obj As T)
            If (idx >= Length) Then
                _resize(idx + 3 - idx Mod 3)
            End If
            _modules(idx) = obj
            _store(idx) = obj
            _add_occupied(idx, obj.Phase)
            _count += 1
        End Sub
        ''' <summary>
        ''' Clears the slot and every way its circuit took. The count never goes below zero, and an
        ''' empty slot changes nothing.
        ''' </summary>
        Public Overrides Sub NoQ(idx As UInteger)
            If _store(idx) IsNot Nothing Then
                Dim _phase_ = _store(idx).Phase
                _modules(idx) = Nothing
                _store(idx) = Nothing
                _remove_occupied(idx, _phase_)
                If _count > 0 Then
                    _count -= 1
                End If
            End If
        End Sub
        ''' <summary>
        ''' Same as NoQ but leaves _count unchanged.
        ''' </summary>
        Public Overrides Sub NoQWithoutCount(idx As UInteger)
            If _store(idx) IsNot Nothing Then
                Dim _phase_ = _store(idx).Phase
                _modules(idx) = Nothing
                _store(idx) = Nothing
                _remove_occupied(idx, _phase_)
            End If
        End Sub


        ''' <summary>
        ''' An obj that is not stored returns without raising an event or changing the count.
        ''' </summary>
        Public Overrides Sub Remove(obj As T)
            Try
                Dim idx As Integer = Array.IndexOf(_store, obj)
                If idx = -1 Then Return
                _modules(idx) = Nothing
                _store(idx) = Nothing
                _remove_occupied(idx, obj.Phase)
                _raise_remove(idx, obj)
            Catch ex As Exception
                Throw ex
            End Try
            If _count > 0 Then
                _count -= 1
            End If
        End Sub
        Public Overrides Sub RemoveAt(idx As UInteger)
            Dim oldObj
            Try
                oldObj = _store(idx)
                _modules(idx) = Nothing
                _store(idx) = Nothing
                _occupied(idx) = False
                ' The remove event is raised even for an empty slot. When it runs, the extra ways
                ' of a three-phase circuit are still marked.
                _raise_remove(idx, oldObj)
                If oldObj IsNot Nothing Then
                    _remove_occupied(idx, oldObj.Phase)
                End If
            Catch ex As Exception
                Throw ex
            End Try
            If oldObj IsNot Nothing AndAlso _count > 0 Then
                _count -= 1
            End If
        End Sub
    End Class
    ''' <summary>
    ''' Same behaviour as WaysContainer. Clone and ShallowCopy build this type so copies keep it.
    ''' </summary>
    <Serializable()> _
    Public Class WaysContainerST3(Of T As {Class, CircuitOM})
        Inherits WaysContainer(Of T)
        Public Overrides Function Clone(root_container As RootContainer) As BasicContainer(Of T)
            Dim _new_container As New WaysContainerST3(Of T)()
            _Clone(_new_container, root_container)
            Return _new_container
        End Function

        Public Sub New(cp As Container(Of T))
            MyBase.New(cp)
        End Sub
        Public Sub New(modules As T(), store As T(), first As Boolean)
            'bhale ta kalw na valw kai sto occupied values
            MyBase.New(modules, store, first)
        End Sub
        Public Sub New()
            MyBase.New()
        End Sub
        Public Sub New(initial_capacity As UInteger)
            MyBase.New(initial_capacity)
        End Sub
        Protected Overrides Function _default_capacity() As UInteger
            Return 3
        End Function
        Public Overrides Function ShallowCopy() As BasicContainer(Of T)
            Return _ShallowCopy(Of WaysContainerST3(Of T))()
        End Function
    End Class
End Namespace
