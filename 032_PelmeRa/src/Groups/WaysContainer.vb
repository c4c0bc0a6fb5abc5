Imports System.Runtime.Serialization
Imports ElectricalOMCommon
Imports PelmeRa.Circuits
Imports PelmeRa.Primitives
Namespace Groups

    ''' <summary>
    ''' A slot container in which each slot has an occupied flag. A three-phase circuit marks its
    ''' own slot and the next two, and lengths are kept at multiples of three.
    ''' </summary>
    <Serializable()>
    Public Class WaysContainer(Of T As {Class, CircuitOM})
        Inherits Container(Of T)
        Implements _WaysContainer

        '
        'exporters
        '
        Public Overrides Sub _transfer_from(_old_container As BasicContainer(Of T), _old_index As UInteger, _new_index As UInteger)
            MyBase._transfer_from(_old_container, _old_index, _new_index)
            ' The old container must be a WaysContainer. Otherwise this conversion fails at run
            ' time.
            Dim wayscontainer As WaysContainer(Of T) = _old_container
            ' Only the flag of the moved slot is copied. The flags of the trailing slots of a
            ' three-phase circuit are not copied here.
            _occupied(_new_index) = wayscontainer._occupied(_old_index)
        End Sub

        ' custom serialization
        <OnSerializing()> _
        Public Sub _on_serializing_callback(context As StreamingContext)
            ' The resize handler is detached while serializing so the event does not carry it as
            ' part of the serialized state.
            _UnHookBeforeResizedHandler()
        End Sub

        <OnSerialized()> _
        Public Sub _on_serialized_callback(context As StreamingContext)
            ' Reattaches the handler afterwards. Without it, later resizes would no longer be
            ' rounded to multiples of three.
            _connect_handlers()
        End Sub

        '
        'Clear
        '

        Public Overrides Sub Clear()
            MyBase.Clear()
            ' The occupied flags are cleared separately after the base clear.
            For i As Integer = 0 To Length - 1
                _occupied(i) = False
            Next
        End Sub

        Public Overrides Sub QClone(_container As WaysContainer(Of T))
            MyBase.QClone(_container)
            For i As Integer = 0 To _occupied.Length - 1
                _occupied(i) = _container._occupied(i)
            Next
        End Sub

        '
        'Cloning
        '

        Protected Overridable Sub _Clone(_new_container As WaysContainer(Of T), _root_container As RootContainer)
            _new_container.InitializeFrom(Me)
            _new_container._count = _count
            For i As Integer = 0 To _store.Length - 1
                Dim ckt As CircuitOM = _store(i)
                If ckt IsNot Nothing Then
                    ' Circuits are copied through the root container's map. A circuit reached from
                    ' several containers is cloned once, and every copy refers to that one clone.
                    If _root_container._copied_circuits.ContainsKey(ckt) Then
                        _new_container._store(i) = _root_container._copied_circuits(ckt)
                    Else
                        Dim cp_ckt As CircuitOM
                        cp_ckt = ckt.clone_with_treenode()
                        _new_container._store(i) = cp_ckt
                        _root_container._copied_circuits(ckt) = cp_ckt
                    End If
                End If
            Next
            For i As Integer = 0 To _modules.Length - 1
                If _modules(i) IsNot Nothing Then
                    ' Module entries in the copy come from the copy's store at the same index, so
                    ' they reference the cloned circuit and not the original.
                    _new_container._modules(i) = _new_container._store(i)
                End If
            Next
            For i As Integer = 0 To _occupied.Length - 1
                _new_container._occupied(i) = _occupied(i)
            Next
        End Sub

        Public Overrides Function Clone(root_container As RootContainer) As BasicContainer(Of T)
            Dim cp As New WaysContainer(Of T)
            _Clone(cp, root_container)
            Return cp
        End Function

        '
        'copy
        '

        Public Overrides Sub _copy_fields(cp As BasicContainer(Of T))
            Dim container As WaysContainer(Of T) = cp
            MyBase._copy_fields(cp)
            _copy_array(_occupied, container._occupied)
        End Sub

        '
        'shallow copy
        '
        Public Overrides Function ShallowCopy() As BasicContainer(Of T)
            Return _ShallowCopy(Of WaysContainer(Of T))()
        End Function
        '
        'constructors
        '
        Public Sub New(cp As Container(Of T))
            InitializeFrom(cp)
        End Sub

        Public Sub New(modules As T(), store As T(), first As Boolean)
            MyBase.New(modules, store, first)
            _reset_occupied()
        End Sub

        Public Sub New()
            Defaults()
        End Sub

        Public Sub New(initial_capacity As UInteger)
            MyBase.New(initial_capacity)
            _reset_occupied()
        End Sub

        Protected Overrides Function _default_capacity() As UInteger
            Return 3
        End Function

        Protected Sub Defaults()
            _modules = System.Array.CreateInstance(GetType(T), {_default_capacity()})
            _reset_store()
            _reset_occupied()
        End Sub

        '
        'initialization
        '
        Public Overrides Sub InitializeFrom(cp As BasicContainer(Of T))
            MyBase.InitializeFrom(cp)
        End Sub

        Protected Overrides Sub InitializeFrom(length As UInteger)
            MyBase.InitializeFrom(length)
            _reset_occupied()
        End Sub
        '
        'manage handlers
        '
        Protected Sub _UnHookBeforeResizedHandler()
            RemoveHandler Me.BeforeResized, AddressOf Me._BeforeResized
        End Sub

        Protected Overrides Sub _connect_handlers()
            AddHandler Me.BeforeResized, AddressOf Me._BeforeResized
        End Sub

        '
        'reset occupied
        '
        Public Sub _reset_occupied() Implements _WaysContainer._reset_occupied
            'resets occupied
            ReDim Me._occupied(Me.Length - 1)
            For i As Integer = 0 To Length - 1
                Dim ckt As Primitives.CircuitOM = _store(i)
                If ckt IsNot Nothing Then
                    Me._occupied(i) = True
                    Select Case ckt.Phase
                        Case Elements.Phase.UNDEFINED
                        Case Elements.Phase.one
                        Case Elements.Phase.two
                        ' A three-phase circuit also covers the next two slots. With the For step,
                        ' the loop then continues three slots on. The circuit must start at least
                        ' two slots before the end, or the index goes out of range.
                        Case Elements.Phase.tree, Elements.Phase.three_one, Elements.Phase.three_two, Elements.Phase.three_three
                            i += 1
                            Me._occupied(i) = True
                            i += 1
                            Me._occupied(i) = True
                    End Select
                Else
                    Me._occupied(i) = False
                End If
            Next
        End Sub


        '
        'occupied
        '
        Default Public Overrides Property Occupied(ByVal u As UInt32) As Boolean
            Get
                Return _occupied(u)
            End Get
            Set(ByVal value As Boolean)
                _occupied(u) = value
            End Set
        End Property

        Public Overrides Function _available_index(idx As UInteger, phase As Elements.Phase) As Boolean
            Dim phase_at_index As Elements.Phase = _phase_from_index(idx)
            Dim Length As UInteger = Me.Length
            If idx > Length - 1 Then Return False
            If _occupied(idx) Then Return False
            Select Case phase
                Case Elements.Phase.UNDEFINED
                    phase = phase_at_index
                Case Elements.Phase.one, Elements.Phase.two
                    phase = phase_at_index
                Case Elements.Phase.tree, Elements.Phase.three_three, Elements.Phase.three_one, Elements.Phase.three_two
                    ' All three slots must lie inside the current length.
                    If idx + 2 >= Length Then Return False
                    ' A three-phase circuit may only start at a multiple of three, and both
                    ' following slots must be free. For example, index 3 fits when 4 and 5 are
                    ' empty, but index 4 never fits.
                    If (idx Mod 3 = 0) And (Not _occupied(idx + 1)) And (Not _occupied(idx + 2)) Then
                    Else
                        Return False
                    End If
            End Select
            Return True
        End Function

        ''' <summary>
        ''' Rounds the requested last index up so the length becomes a multiple of three. For
        ''' example, u = 4 gives length 5, which rounds to 6, so u becomes 5; u = 5 is left as it
        ''' is.
        ''' </summary>
        Protected Overrides Sub _BeforeResized(ByRef u As UInteger)
            Dim l As UInteger = u + 1
            If l Mod 3 <> 0 Then
                Dim new_l As UInteger = 3
                While new_l < l
                    new_l += 3
                End While
                u = new_l - 1
            End If
        End Sub
        '
        'Item
        '

        Public Overrides Property Item(idx As UInteger) As T
            Get
                Return MyBase.Item(idx)
            End Get
            Set(value As T)
                MyBase.Item(idx) = value
                _add_occupied(idx, value.Phase)
            End Set
        End Property
        '
        'add occupied
        '
        Protected Sub _add_occupied(idx As UInteger, phase As Elements.Phase)
            ' For three-phase circuits this marks idx through idx + 2. The caller must make sure
            ' idx + 2 is inside the array.
            Me._occupied(idx) = True
            Select Case phase
                Case Elements.Phase.UNDEFINED, Elements.Phase.one, Elements.Phase.two
                Case Elements.Phase.tree, Elements.Phase.three_one, Elements.Phase.three_two, Elements.Phase.three_three
                    idx += 1
                    Me._occupied(idx) = True
                    idx += 1
                    Me._occupied(idx) = True
            End Select
        End Sub
        '
        'Remove occupied
        '
        Protected Sub _remove_occupied(idx As UInteger, phase As Elements.Phase)
            Me._occupied(idx) = False
            Select Case phase
                Case Elements.Phase.UNDEFINED, Elements.Phase.one, Elements.Phase.two
                Case Elements.Phase.tree, Elements.Phase.three_one, Elements.Phase.three_two, Elements.Phase.three_three
                    idx += 1
                    Me._occupied(idx) = False
                    idx += 1
                    Me._occupied(idx) = False
            End Select
        End Sub

        ''' <summary>
        ''' Takes the lowest index where the phase fits. When none fits, the container grows by
        ''' three and searches again. From a length that is a multiple of three, the new group is
        ''' empty and aligned, so the second search finds a slot.
        ''' </summary>
        Public Overrides Function _first_available_index(phase As ElectricalOMCommon.Elements.Phase) As Integer
            Dim found As Boolean = False
            Dim idx As UInteger
            For i As Integer = 0 To Me.Length - 1
                If Me._available_index(CUInt(i), phase) Then
                    found = True
                    idx = CUInt(i)
                    Exit For
                End If
            Next
            If Not found Then
                Dim cap As UInteger = Me.Length
                Try
                    Me._resize(cap + 3)
                Catch ex As Exception
                    Throw ex
                End Try
                Return _first_available_index(phase)
            Else
                Return idx
            End If

        End Function

        Public Overrides Sub _shift_up(index As UInteger, Optional reset_coords As Boolean = True)
            Dim l As UInteger = Me._store.Length
            ' Grows only when any of the last three slots is filled. _resize subtracts one and the
            ' resize handler rounds up, so a length of 6 asks for 8 and ends at 9: one new group
            ' of three.
            If Not (Me._store(l - 1) Is Nothing And Me._store(l - 2) Is Nothing And Me._store(l - 3) Is Nothing) Then
                Me._resize(Me._store.Length + 2)
            End If
            ' Store, modules and occupied flags are shifted the same way so that index i means the
            ' same slot in all three arrays.
            _shift_ways_up(Me._store, index, Nothing)
            _shift_ways_up(Me._modules, index, Nothing)
            _shift_ways_up(Me._occupied, index, Nothing)
            If reset_coords Then
                ' Coordinates are recomputed from three slots past index onward.
                Me._reset_coords(index + 3, Nothing)
            End If
        End Sub

        Public Overrides Sub _shift_down(index As UInteger, Optional reset_coords As Boolean = True)
            _shift_ways_down(Me._store, Me._store.Length, index)
            _shift_ways_down(Me._modules, Me._modules.Length, index)
            _shift_ways_down(Me._occupied, Me._occupied.Length, index)
            If reset_coords Then Me._reset_coords(index, Nothing)
        End Sub

        '
        'resize
        '
        Public Overrides Sub _resize(u As UInt32)
            ' _resize takes a length. It is turned into an upper bound here, because the handler
            ' and ReDim both work with the last index.
            If u > 0 Then u -= 1
            _raise_before_resized(u)
            Try
                ReDim Preserve Me._modules(u), Me._store(u)
                ' ReDim Preserve does not touch _occupied, so the flags are rebuilt from the store
                ' after every resize.
                _reset_occupied()
            Catch ex As Exception
                Throw ex
            End Try
            Me._count = Me.Store.Count
            _raise_resized(u + 1)
        End Sub

        '
        'Add
        '

        Public Overrides Function Add(obj As T) As Integer
            Dim idx As Integer = -1
            Try
                idx = Me._first_available_index(obj.Phase)
                Me._modules(idx) = obj
                Me._store(idx) = obj
                Me._add_occupied(idx, obj.Phase)
                _raise_add(idx, obj)
            Catch ex As Exception
                Throw ex
            End Try
            Me._count += 1
            Return idx
        End Function
        '
        'Insert
        '
        Public Overrides Sub Insert(idx As UInteger, obj As T)
            Try
                If idx >= Me.Length Then
                    ' Grows to the end of the group that contains idx. For example, idx 7 gives 7
                    ' + 3 - 1 = 9 slots, and idx 6 also gives 9.
                    Me._resize(idx + 3 - idx Mod 3)
                End If
                Me._modules(idx) = obj
                Me._store(idx) = obj
                Me._add_occupied(idx, obj.Phase)
                _raise_add(idx, obj)
            Catch ex As Exception
                Throw ex
            End Try
            Me._count += 1
        End Sub
        '
        'AddAt
        '

        Public Overrides Sub AddAt(idx As UInteger, obj As T)
            If idx >= Me.Length Then
                Me._resize(idx + 3 - idx Mod 3)
            End If
            Me._modules(idx) = obj
            Me._store(idx) = obj
            Me._add_occupied(idx, obj.Phase)
            Me._count += 1
        End Sub
        '
        'ClearSlot
        '
        Public Overrides Sub ClearSlot(idx As UInteger)
            If _store(idx) IsNot Nothing Then
                Dim phase As Elements.Phase = _store(idx).Phase
                Me._modules(idx) = Nothing
                _store(idx) = Nothing
                _remove_occupied(idx, phase)
                ' The count is decremented only while it is nonzero.
                If Me._count Then Me._count -= 1
            End If
        End Sub
        '
        'NoQ without Count
        '
        Public Overrides Sub NoQWithoutCount(idx As UInteger)
            If _store(idx) IsNot Nothing Then
                Dim phase As Elements.Phase = _store(idx).Phase
                Me._modules(idx) = Nothing
                _store(idx) = Nothing
                _remove_occupied(idx, phase)
            End If
        End Sub
        '
        'Remove
        '

        Public Overrides Sub Remove(obj As T)
            Try
                Dim idx As Integer = System.Array.IndexOf(Me._store, obj)
                If idx = -1 Then Return
                Me._modules(idx) = Nothing
                Me._store(idx) = Nothing
                _remove_occupied(idx, obj.Phase)
                _raise_remove(idx, obj)
            Catch ex As Exception
                Throw ex
            End Try
            If Me._count Then Me._count -= 1
        End Sub
        '
        'RemoveAt
        '

        Public Overrides Sub RemoveAt(idx As UInteger)
            Dim obj As Object
            Try
                obj = Me._store(idx)
                Me._modules(idx) = Nothing
                Me._store(idx) = Nothing
                ' The slot's own flag is cleared even when it was empty. The two trailing flags of
                ' a three-phase circuit are cleared only when a circuit was present.
                Me._occupied(idx) = False
                _raise_remove(idx, obj)
                If obj IsNot Nothing Then
                    _remove_occupied(idx, obj.Phase)
                End If
            Catch ex As Exception
                Throw ex
            End Try
            ' The count drops only when a circuit was actually removed.
            If obj IsNot Nothing Then
                If Me._count Then Me._count -= 1
            End If
        End Sub
    End Class

    <Serializable()>
    Public Class WaysContainerST3(Of T As {Class, CircuitOM})
        Inherits WaysContainer(Of T)
        '
        'Cloning
        '
        Public Overrides Function Clone(root_container As RootContainer) As BasicContainer(Of T)
            Dim cp As New WaysContainerST3(Of T)
            _Clone(cp, root_container)
            Return cp
        End Function

        '
        'constructors
        '
        Sub New(cp As Container(Of T))
            MyBase.New(cp)
        End Sub

        Sub New(modules As T(), store As T(), first As Boolean)
            MyBase.New(modules, store, first)
        End Sub

        ''' <summary>
        ''' This runs the base parameterless constructor, which creates the three default slots.
        ''' </summary>
        Sub New()
        End Sub

        Public Sub New(initial_capacity As UInteger)
            MyBase.New(initial_capacity)
        End Sub

        Protected Overrides Function _default_capacity() As UInteger
            Return 3
        End Function
        '
        'shallow copy
        '
        Public Overrides Function ShallowCopy() As BasicContainer(Of T)
            Return _ShallowCopy(Of WaysContainerST3(Of T))()
        End Function

    End Class

End Namespace
