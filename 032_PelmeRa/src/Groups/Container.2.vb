Imports PelmeRa.Helper
Imports ElectricalOMCommon.Elements
Imports PelmeRa.Elements
Imports PelmeRa.Primitives

Namespace Groups

    ''' <summary>
    ''' Keeps each circuit slot in two parallel arrays of equal length. _store holds every circuit;
    ''' _modules holds only the visible ones. A collapsed slot has a circuit in _store and Nothing
    ''' in _modules.
    ''' </summary>
    <Serializable()> _
    Public Class Container(Of T As {Class, Primitives.CircuitOM})
        Inherits Groups.BasicContainer(Of T)
        Implements IEnumerable(Of T)


        Public Overrides Sub _transfer_from(ByVal _old_container As BasicContainer(Of T), ByVal _old_index As UInt32, ByVal _new_index As UInt32)
            ' Throws if _old_container is not a Container(Of T). _count is taken whole from the
            ' source, not adjusted for the single slot moved.
            Dim cp As Container(Of T) = CType(_old_container, Container(Of T))
            _modules(_new_index) = cp._modules(_old_index)
            _store(_new_index) = cp._store(_old_index)
            _count = cp._count
        End Sub

        ''' <summary>
        ''' Cycles by index. Example: 0 gives A, 4 gives B, 5 gives C.
        ''' </summary>
        Protected Shared Function _phase_from_index(ByVal index As UInt32) As Phase
            'Phase from index 
            Dim ret As Phase
            Select Case index Mod 3
                Case 0
                    ret = Phase.A
                Case 1
                    ret = Phase.B
                Case 2
                    ret = Phase.C
            End Select
            Return ret
        End Function

        Public Overrides Sub Clear()
            For i As Integer = 0 To Length - 1
                _modules(i) = Nothing
                _store(i) = Nothing ' Reduce the _count field to zero.
                _count = 0
            Next
        End Sub

        ''' <summary>
        ''' References are copied slot by slot. The source arrays must be at least as long as this
        ''' container's arrays.
        ''' </summary>
        Public Overrides Sub QClone(ByVal _container As Groups.WaysContainer(Of T))
            For i As Integer = 0 To _store.Length - 1
                _store(i) = _container._store(i)
            Next
            For i As Integer = 0 To _modules.Length - 1
                _modules(i) = _container._modules(i)
            Next
        End Sub

        ''' <summary>
        ''' Deep copy. _copied_circuits maps each original circuit to its single clone. A circuit
        ''' reached again, here or from another container under the same root, reuses that clone
        ''' rather than being cloned twice.
        ''' </summary>
        Protected Overridable Sub _Clone(ByVal _new_container As Groups.Container(Of T), ByVal _root_container As RootContainer)
            ' Sizes the new arrays to this container's Length before any slot is written.
            _new_container.InitializeFrom(CType(Me, BasicContainer(Of T)))
            _new_container._count = _count
            Dim circuit As CircuitOM
            Dim cloned_circuit As CircuitOM
            For i As Integer = 0 To _store.Length - 1
                cloned_circuit = TryCast(_store(i), CircuitOM)
                If cloned_circuit IsNot Nothing Then       ' Here i should Clone the Circuits. First check if we have already cloned it.
                    If _root_container._copied_circuits.ContainsKey(cloned_circuit) Then
                        'This Circuit has been already cloned.
                        _new_container._store(i) = _root_container._copied_circuits(cloned_circuit)
                    Else
                        ' If not clone it.
                        circuit = cloned_circuit.clone_with_treenode()
                        _new_container._store(i) = CType(circuit, T)
                        ' Recorded right away, so a later slot holding the same circuit takes the
                        ' branch above.
                        _root_container._copied_circuits(cloned_circuit) = circuit
                    End If
                End If
            Next
            ' Only slots visible here are made visible in the copy, so collapsed slots stay
            ' collapsed. Each points at the cloned store entry, not the original.
            For i As Integer = 0 To _modules.Length - 1
                If _modules(i) IsNot Nothing Then
                    _new_container._modules(i) = _new_container._store(i)
                End If
            Next
        End Sub

        Public Overrides Sub _copy_fields(ByVal cp As Groups.BasicContainer(Of T))
            Dim temp As Container(Of T) = CType(cp, Container(Of T))
            Arrays._copy_array(_modules, temp._modules)
            Arrays._copy_array(_store, temp._store)
            _count = temp._count
        End Sub

        ''' <summary>
        ''' The New constraint lets subclasses reuse this and get back their own type.
        ''' </summary>
        Protected Function _ShallowCopy(Of ContainerType As {BasicContainer(Of T), New})() As BasicContainer(Of T)
            Dim temp As New ContainerType
            ' Sizes the arrays before the fields are copied into them.
            temp.InitializeFrom(Me)
            temp._copy_fields(Me)
            Return temp
        End Function

        Public Overrides Function ShallowCopy() As Groups.BasicContainer(Of T)
            Return _ShallowCopy(Of Container(Of T))()
        End Function

        Public Overrides Function Clone(ByVal root_container As RootContainer) As Groups.BasicContainer(Of T)
            Dim ret As New Container(Of T)()
            _Clone(ret, root_container)
            Return ret
        End Function

        ''' <summary>
        ''' Enumerates only visible circuits, skipping collapsed and empty slots. It runs over a new
        ''' list, so changing the container while enumerating does not affect the loop.
        ''' </summary>
        Public Overrides Function GetEnumerator() As System.Collections.Generic.IEnumerator(Of T)
            Return CType(Array.FindAll(Of T)(_modules, Function(x As T) As Boolean
                                                           Return x IsNot Nothing
                                                       End Function).ToList().GetEnumerator(), IEnumerator(Of T))
        End Function

        Public Overrides Function GetEnumerator_() As System.Collections.IEnumerator
            Return CType(Array.FindAll(Of T)(_modules, Function(x As T) As Boolean
                                                           Return x IsNot Nothing
                                                       End Function).ToList().GetEnumerator(), IEnumerator)
        End Function

#Region " Properties "
        ''' <summary>
        ''' Returns a new array with empty and collapsed slots removed, so positions no longer match
        ''' slot numbers.
        ''' </summary>
        Public Overrides ReadOnly Property Modules() As T()
            Get
                Return Array.FindAll(Of T)(_modules, Function(x As T) As Boolean
                                                         Return x IsNot Nothing
                                                     End Function)
            End Get
        End Property

        ''' <summary>
        ''' The live array. Writes to it change the container directly.
        ''' </summary>
        Public Overrides ReadOnly Property ActualModules() As T()
            Get
                Return _modules
            End Get
        End Property

        Public Overrides ReadOnly Property Store() As T()
            Get
                Return Array.FindAll(Of T)(_store, Function(x As T) As Boolean
                                                       Return x IsNot Nothing
                                                   End Function)
            End Get
        End Property

        Public Overrides ReadOnly Property ActualStore() As T()
            Get
                Return _store
            End Get
        End Property

        ''' <summary>
        ''' Only cp's Length is taken; no circuits are copied.
        ''' </summary>
        Public Sub New(ByVal cp As Container(Of T))
            Me.New(cp.Length)
            _connect_handlers()
        End Sub

        ''' <summary>
        ''' Splits a slot array in two. The first part gets the larger half when n is odd. Example:
        ''' n = 5 gives half = 3, so the first part takes slots 0 to 2 and the second takes 3 and 4
        ''' as its slots 0 and 1. store must be at least as long as modules.
        ''' </summary>
        Public Sub New(ByVal modules As T(), ByVal store As T(), ByVal first As Boolean)
            _count = 0
            Dim n As Integer = modules.Length
            Dim half As Integer = CInt(Math.Ceiling(n / 2))
            If first Then
                _modules = CType(Array.CreateInstance(GetType(T), half), T())
                _store = CType(Array.CreateInstance(GetType(T), half), T())
                For i As Integer = 0 To half - 1
                    _modules(i) = modules(i)
                    _store(i) = store(i)
                Next
                ' _count is recomputed from the occupied store slots that were taken.
                _count = Array.FindAll(Of T)(_store, Function(x As T) As Boolean
                                                         Return x IsNot Nothing
                                                     End Function).Count

            Else
                _modules = CType(Array.CreateInstance(GetType(T), n - half), T())
                _store = CType(Array.CreateInstance(GetType(T), n - half), T())
                For i As Integer = 0 To n - half - 1
                    _modules(i) = modules(half + i)
                    _store(i) = store(half + i)
                Next
                _count = Array.FindAll(Of T)(_store, Function(x As T) As Boolean
                                                         Return x IsNot Nothing
                                                     End Function).Count
            End If
        End Sub

        Public Sub New()
            _count = 0
            Defaults()
            _connect_handlers()
        End Sub

        Public Sub New(ByVal initial_capacity As UInt32)
            _count = 0
            InitializeFrom(initial_capacity)
            _connect_handlers()
        End Sub

        Public Overrides Sub InitializeFrom(ByVal cp As Groups.BasicContainer(Of T))
            InitializeFrom(cp.Length)
        End Sub

        Protected Overloads Overridable Sub InitializeFrom(ByVal length As UInt32)
            _modules = CType(Array.CreateInstance(GetType(T), length), T())
            _reset_store()
        End Sub

        Private Sub Defaults()
            _modules = CType(Array.CreateInstance(GetType(T), _default_capacity()), T())
            _reset_store()
        End Sub

        ''' <summary>
        ''' Constructors do not run on deserialization, so the BeforeResized handler is reattached
        ''' here.
        ''' </summary>
        <Runtime.Serialization.OnDeserialized()> _
        Sub _on_deserialized_callback(ByVal context As Runtime.Serialization.StreamingContext)
            _connect_handlers()
        End Sub

        Protected Overridable Sub _connect_handlers()
            AddHandler BeforeResized, AddressOf _BeforeResized
        End Sub

        Protected Overridable Sub _disconnect_handlers()
            RemoveHandler BeforeResized, AddressOf _BeforeResized
        End Sub

        ''' <summary>
        ''' Empty hook. u is the new upper bound, passed ByRef so an override can change the size
        ''' _resize will use.
        ''' </summary>
        Protected Overridable Sub _BeforeResized(ByRef u As UInt32)

        End Sub

        ''' <summary>
        ''' True for any stored circuit, visible or collapsed.
        ''' </summary>
        Default Public Overridable Property Occupied(ByVal u As UInt32) As Boolean
            Get
                Return _store(u) IsNot Nothing
            End Get
            Set(ByVal value As Boolean)
            End Set
        End Property

        ''' <summary>
        ''' True only when a circuit is stored but hidden. An empty slot reports False.
        ''' </summary>
        Public Overrides ReadOnly Property Collapsed(ByVal idx As Object) As Object
            Get
                If _store(CInt(idx)) Is Nothing Then
                    Return False
                Else
                    If _modules(CInt(idx)) Is Nothing Then
                        Return True
                    Else
                        Return False
                    End If
                End If
            End Get
        End Property

        Protected Sub _reset_store()
            ' Starts _store as a copy of the freshly created _modules array so both have the same
            ' length.
            _store = CType(_modules.Clone(), T())
        End Sub

        ''' <summary>
        ''' The phase is not used. An index beyond Length reports False instead of growing the
        ''' container.
        ''' </summary>
        Public Overrides Function _available_index(ByVal idx As UInt32, ByVal phase As Phase) As Boolean
            ' If idx is less than _lenght and the _store at idx is not filled then return _true. If not return false.
            If idx >= Length Then Return False
            If _store(idx) Is Nothing Then Return True
            Return False
        End Function

        ''' <summary>
        ''' Rescans _store every time, while _count is a running tally kept by the add and remove
        ''' methods.
        ''' </summary>
        Public ReadOnly Property Count() As UInt32
            Get
                Return CUInt(Array.FindAll(Of T)(_store, Function(x As T) As Boolean
                                                             Return x IsNot Nothing
                                                         End Function).Count)
            End Get
        End Property

        Public ReadOnly Property _ActualCount() As UInt32
            Get
                Return _StoreCount
            End Get
        End Property

        Public Overrides ReadOnly Property _ModulesCount() As UInt32
            Get
                Return CUInt(Modules.Count())
            End Get
        End Property

        Public ReadOnly Property _StoreCount() As UInt32
            Get
                Return CUInt(Store.Count())
            End Get
        End Property

        Public Overrides ReadOnly Property Length() As UInt32
            Get
                Return CUInt(_modules.Length)
            End Get
        End Property

        Public Overloads Overrides Property Item(ByVal idx As UInt32) As T
            Get
                ' An index past the end returns Nothing instead of throwing.
                If idx > (_store.Length - 1) Then
                    Return Nothing
                End If
                Return _store(CInt(idx))
            End Get
            Set(ByVal value As T)
                If idx > _modules.Length - 1 Then
                    Try
                        _resize(idx + 1UI)
                    Catch ex As Exception
                        'This case might happen iff u = UInt32.MaxValue.
                        Throw ex    'We cannot exceed this limit. 
                    End Try
                End If
                ' Setting a slot makes it visible. It neither changes _count nor raises an add
                ' event.
                _modules(CInt(idx)) = value
                _store(CInt(idx)) = value
            End Set
        End Property

#End Region


#Region " Subroutines "

        Public Overrides Sub Collapse(ByVal idx As UInt32)
            _modules(CInt(idx)) = Nothing
        End Sub
        Public Overrides Sub Expand(ByVal idx As UInt32)
            _modules(CInt(idx)) = _store(idx)
        End Sub

        Public Overrides Function _first_available_index(ByVal ph As Phase) As Int32
            Return _first_available_index()
        End Function

        ''' <summary>
        ''' Returns the first empty _store slot. When none is empty, the container grows by one and
        ''' the search runs again. That second search always finds the new empty last slot.
        ''' </summary>
        Public Overloads Function _first_available_index() As Int32
            'Here we are searching for the first _available index.
            Dim index As Integer = Array.FindIndex(Of T)(_store, Function(obj As T) As Boolean
                                                                     Return obj Is Nothing
                                                                 End Function)
            'if the index == -1 then all the values place at the _store are filled and we need 
            'to increase the size of the _store or the length of the List.
            If index = -1 Then
                Try
                    _resize(Length + 1)
                Catch ex As Exception
                    'This case might happen iff u = UInt32.MaxValue.
                    Throw ex    'We cannot exceed this limit. 
                End Try
                Return _first_available_index()
            End If
            Return index
        End Function
        Public Overrides Sub _reset_coords(Optional ByVal index As UInt32 = 0, Optional ByVal top As Object = Nothing)
            'index is the index from which we begin the reseting proccess.
            'Reseting procces is the process of ordering the coords array of all the circuits that 
            Dim _var, n As Integer
            n = 0                    'Parametric for end.
            If top IsNot Nothing Then
                _var = CInt(top)
            Else
                _var = _store.Length - 1
            End If

            'Reset the _coords of this _group.

            Dim group As GroupOM
            Dim circuit As CircuitOM
            Dim new_coord As IntRef()
            ' top is an inclusive upper index that defaults to the last slot. n is 0, so each
            ' circuit's last coord becomes its slot index. Example: a circuit in slot 4 gets 4.
            For i As Integer = CInt(index) To _var
                circuit = TryCast(_store(i), CircuitOM)
                If circuit IsNot Nothing Then
                    group = TryCast(circuit, GroupOM)
                    new_coord = CType(circuit.coord.Clone(), IntRef())
                    new_coord(new_coord.Length - 1)._val = i + n
                    circuit.coord = new_coord
                End If
            Next
        End Sub

        Public Overrides Sub _reset_coords_no_order(Optional ByVal index As UInt32 = 0, Optional ByVal top As Object = Nothing)
            Dim _var, n As Integer
            Dim circuit As CircuitOM
            Dim new_coord As IntRef()
            n = 0                    'Parametric for end.
            If top IsNot Nothing Then
                _var = CInt(top)
            Else
                _var = _store.Length - 1
            End If

            'Reset the _coords of this _group.
            For i As Integer = CInt(index) To _var
                circuit = TryCast(_store(i), CircuitOM)
                If circuit IsNot Nothing Then
                    new_coord = CType(circuit.coord.Clone(), IntRef())
                    new_coord(new_coord.Length - 1)._val = i + n
                    ' Same renumbering as _reset_coords, but assigned through coord_no_order.
                    circuit.coord_no_order = new_coord
                End If
            Next
        End Sub

        Public Overrides Sub _shift_up(ByVal index As UInt32, Optional ByVal reset_coords As Boolean = True)
            ' An occupied last slot gets room first so the shift has space at the end.
            If _store.Last() IsNot Nothing Then
                'This case we have to resize by ourselves.
                _resize(CUInt(_store.Length + 1))
            End If
            Arrays._shift_array_up(_store, index, Nothing)
            Arrays._shift_array_up(_modules, index, Nothing)
            ' Renumbering starts above index, at the circuits that moved.
            If reset_coords Then _reset_coords(index + 1)
        End Sub
        Public Overrides Sub _shift_down(ByVal index As UInt32, Optional ByVal reset_coords As Boolean = True)
            Arrays._shift_array_down(_store, CUInt(_store.Length), index)
            Arrays._shift_array_down(_modules, CUInt(_modules.Length), index)
            ' Renumbering starts at index, since circuits moved down onto it.
            If reset_coords Then _reset_coords(index)
        End Sub
        ''' <summary>
        ''' u is the new length, but ReDim Preserve takes an upper bound, so it is lowered by one
        ''' first. A u of 0 stays 0 and still leaves one slot. Example: u = 5 gives indices 0 to 4.
        ''' </summary>
        Public Overrides Sub _resize(ByVal u As UInt32)
            If u > 0 Then
                u -= 1UI
            End If
            ' Handlers receive the upper bound ByRef and may change it. The ReDim below uses
            ' whatever value they leave.
            _raise_before_resized(u)
            Try
                ' Both arrays must be redimensioned together so they keep the same length.
                ReDim Preserve _modules(CInt(u))
                ReDim Preserve _store(CInt(u))
            Catch ex As Exception
                'You should always both _modules or _store always have the same length. If not then 
                'potential bug.

                'We just leave
                Throw ex
            End Try

            'Also re-calculate counter.
            _count = CUInt(Store.Count())
            _raise_resized(u + 1)
        End Sub
#End Region


#Region " Functions "

        Public Overloads Overrides Function Add(ByVal obj As T) As Int32
            'The add_Method adds the element in the first available (first empty) index of _store-List.
            'For a more accurate insertion of an element use the Insert method with index parameter.

            'Check for the first available_index. If the _store List is not full or filled then we can make use 
            'of the empty spaces.

            Dim idx As Int32 = -1
            Try
                idx = _first_available_index()
                _modules(idx) = obj
                _store(idx) = obj
                ' The add event fires before _count is raised, so handlers still see the old
                ' count.
                _raise_add(CUInt(idx), obj)
            Catch ex As Exception
                'This case might happen iff u = UInt32.MaxValue.
                Throw ex    'We cannot exceed this limit -> OutOfMemoryException.
            End Try
            _count += 1
            Return idx
        End Function
        Public Overrides Sub Insert(ByVal idx As UInt32, ByVal obj As T)
            'If idx is greater than _lenght then _resize the List.
            Try
                If idx >= _modules.Length Then
                    _resize(idx + 1)
                End If
                _modules(idx) = obj
                _store(idx) = obj
                _raise_add(idx, obj)
            Catch ex As Exception
                'This case might happen iff u = UInt32.MaxValue.
                Throw ex    'We cannot exceed this limit. 
            End Try
            ' _count rises even when idx already held a circuit.
            _count += 1
        End Sub
        ''' <summary>
        ''' Same as Insert but raises no event.
        ''' </summary>
        Public Overrides Sub Q(ByVal idx As UInt32, ByVal obj As T)
            'This method Insert the the element in the selected place but does not _raise_events.
            If idx >= _modules.Length Then
                _resize(idx + 1)
            End If
            _modules(idx) = obj
            _store(idx) = obj
            _count += 1
        End Sub

        Public Overrides Sub NoQ(ByVal idx As UInt32)
            ' An empty slot changes nothing. _count never goes below zero.
            If _store(idx) IsNot Nothing Then
                _modules(idx) = Nothing
                _store(idx) = Nothing
                If _count > 0 Then
                    _count -= 1
                End If
            End If
        End Sub

        ''' <summary>
        ''' Clears the slot and leaves _count unchanged.
        ''' </summary>
        Public Overrides Sub NoQWithoutCount(ByVal idx As UInt32)
            _modules(idx) = Nothing
            _store(idx) = Nothing
        End Sub

        Public Overrides Sub Remove(ByVal obj As T)
            Dim i As Int32
            Try
                'Here we are searching for the Element obj at _store.
                i = Array.IndexOf(Of T)(_store, obj)
                ' When obj is not found, no event is raised and _count is unchanged.
                If i = -1 Then
                    'The Element has not been found.
                    Return
                End If
                _modules(i) = Nothing
                _store(i) = Nothing
                _raise_remove(CUInt(i), obj)
            Catch ex As Exception
                Throw ex
            End Try
            If _count > 0 Then
                _count -= 1
            End If
        End Sub

        Public Overrides Sub RemoveAt(ByVal idx As UInt32)
            Dim ob As Object
            Try
                ob = CObj(_store(CInt(idx)))
                _modules(CInt(idx)) = Nothing
                _store(CInt(idx)) = Nothing
                ' The remove event fires even for an empty slot, with Nothing as the object.
                _raise_remove(idx, ob)
            Catch ex As Exception
                Throw ex
            End Try

            'If an element was removed then decrease the _count field.
            If ob IsNot Nothing Then
                If _count > 0 Then
                    _count -= 1
                End If
            End If
        End Sub

        Public Overrides Function IndexOf(ByVal obj As T) As Int32
            Return Array.IndexOf(Of T)(_store, obj)
        End Function


        ''' <summary>
        ''' No bounds check, unlike Item. An out-of-range index throws.
        ''' </summary>
        Public Overrides Function ElementAt(ByVal idx As Int32) As T
            Return _store(idx)
        End Function
#End Region

#Region " Events "

        ''' <summary>
        ''' BeforeResized runs first so any change a handler makes to u reaches the length-changing
        ''' notice. That notice gets a length, u + 1, not an index.
        ''' </summary>
        Protected Sub _raise_before_resized(ByRef u As UInt32)
            RaiseEvent BeforeResized(u)
            _raise_length_changing(u + 1)
        End Sub

        Public Event BeforeResized(ByRef u As UInt32)

#End Region

    End Class


    ''' <summary>
    ''' Same storage as Container, with a default capacity of 1. Clone and ShallowCopy are
    ''' overridden so copies keep this type.
    ''' </summary>
    <Serializable()> _
    Public Class ContainerST1(Of T As {Class, Primitives.CircuitOM})
        Inherits Container(Of T)

        Public Overrides Function Clone(ByVal root_container As RootContainer) As Groups.BasicContainer(Of T)
            Dim ret As New ContainerST1(Of T)()
            MyBase._Clone(ret, root_container)
            Return ret
        End Function

        Public Sub New(ByVal cp As Container(Of T))
            MyBase.New(cp)
        End Sub

        Public Sub New(ByVal modules() As T, ByVal store() As T, ByVal first As Boolean)
            MyBase.New(modules, store, first)
        End Sub

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal initial_capacity As UInt32)
            MyBase.New(initial_capacity)
        End Sub

        Protected Overrides Function _default_capacity() As UInt32
            Return 1
        End Function

        Public Overrides Function ShallowCopy() As BasicContainer(Of T)
            Return _ShallowCopy(Of ContainerST1(Of T))()
        End Function
    End Class

End Namespace
