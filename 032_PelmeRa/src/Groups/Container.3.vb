Imports PelmeRa.Primitives
Imports ElectricalOMCommon.Elements
Imports System.Linq.Expressions
Imports System.Runtime.Serialization

Namespace Groups
    <Serializable> Public Class Container(Of T As {Class, CircuitOM})
        Inherits BasicContainer(Of T)
        Implements IEnumerable(Of T)
        ''' <summary>
        ''' Moves a single slot but takes the whole count of the old container. _old_container must
        ''' be a Container(Of T) or the cast throws.
        ''' </summary>
        Public Overrides Sub _transfer_from(_old_container As BasicContainer(Of T), _old_index As UInteger, _new_index As UInteger)
            Dim ctx As Container(Of T) = _old_container
            _modules(_new_index) = ctx._modules(_old_index)
            _store(_new_index) = ctx._store(_old_index)
            _count = ctx._count
        End Sub
        ''' <summary>
        ''' Slots cycle through phases by index: 0→R, 1→S, 2→T, 3→R, 4→S. Mod 3 is always 0 to 2, so
        ''' the default ph is never returned.
        ''' </summary>
        Protected Shared Function _phase_from_index(index As UInt32) As ElectricalOMCommon.Elements.Phase
            Dim ph As ElectricalOMCommon.Elements.Phase
            Select Case index Mod 3
                Case 0
                    Return ElectricalOMCommon.Elements.Phase.R
                Case 1
                    Return ElectricalOMCommon.Elements.Phase.S
                Case 2
                    Return ElectricalOMCommon.Elements.Phase.T
            End Select
            Return ph
        End Function
        ''' <summary>
        ''' Slot count is kept; only contents go.
        ''' </summary>
        Public Overrides Sub Clear()
            For i As Integer = 0 To Length - 1
                _modules(i) = Nothing
                _store(i) = Nothing
                _count = 0
            Next
        End Sub
        ''' <summary>
        ''' Copies references, not circuits. The source arrays must be at least as long as this
        ''' container's.
        ''' </summary>
        Public Overrides Sub QClone(_container As WaysContainer(Of T))
            For i = 0 To _store.Length - 1
                _store(i) = _container._store(i)
            Next
            For i = 0 To _modules.Length - 1
                _modules(i) = _container._modules(i)
            Next
        End Sub
        ''' <summary>
        ''' A circuit reached from several containers under one root is cloned once.
        ''' _copied_circuits maps each original to its copy so all containers share it.
        ''' </summary>
        Protected Overridable Sub _Clone(_new_container As Container(Of T), _root_container As RootContainer)
            _new_container.InitializeFrom(Me)
            _new_container._count = _count
            For i = 0 To _store.Length - 1
                Dim cr As CircuitOM = _store(i)
                If cr IsNot Nothing Then
                    If _root_container._copied_circuits.ContainsKey(cr) Then
                        _new_container._store(i) = _root_container._copied_circuits(cr)
                    Else
                        Dim ncr As CircuitOM = cr.clone_with_treenode
                        _new_container._store(i) = ncr
                        _root_container._copied_circuits(cr) = ncr
                    End If
                End If
            Next
            ' Must run after the store loop: expanded slots point at the new store copy, and
            ' collapsed slots (module Nothing) stay collapsed.
            For i = 0 To _modules.Length - 1
                If _modules(i) IsNot Nothing Then
                    _new_container._modules(i) = _new_container._store(i)
                End If
            Next
        End Sub
        Public Overrides Sub _copy_fields(cp As BasicContainer(Of T))
            Dim ctx As Container(Of T) = cp
            _copy_array(_modules, ctx._modules)
            _copy_array(_store, ctx._store)
            _count = ctx._count
        End Sub
        ''' <summary>
        ''' The New constraint lets subclasses get a copy of their own concrete type.
        ''' </summary>
        Protected Function _ShallowCopy(Of ContainerType As {BasicContainer(Of T), New})() As BasicContainer(Of T)
            Dim bc As New ContainerType
            bc.InitializeFrom(Me)
            bc._copy_fields(Me)
            Return bc
        End Function
        Public Overrides Function ShallowCopy() As BasicContainer(Of T)
            Dim bc As Container(Of T) = _ShallowCopy(Of Container(Of T))()
            Return bc
        End Function

        Public Overrides Function Clone(root_container As RootContainer) As BasicContainer(Of T)
            Dim ctx As New Container(Of T)
            _Clone(ctx, root_container)
            Return ctx
        End Function

        ''' <summary>
        ''' Yields expanded circuits only; collapsed ones are skipped. It walks a snapshot list, so
        ''' changing the container during enumeration does not throw.
        ''' </summary>
        Public Overrides Function GetEnumerator() As IEnumerator(Of T) Implements IEnumerable(Of T).GetEnumerator
            Return Array.FindAll(_modules, Function(x)
                                               Return x IsNot Nothing
                                           End Function).ToList.GetEnumerator
        End Function
        Public Overrides Function GetEnumerator_() As IEnumerator
            Return Array.FindAll(_modules, Function(x)
                                               Return x IsNot Nothing
                                           End Function).ToList.GetEnumerator
        End Function

        Public Overrides ReadOnly Property Modules As T()
            Get
                Return Array.FindAll(_modules, Function(x)
                                                   Return x IsNot Nothing
                                               End Function)
            End Get
        End Property
        ''' <summary>
        ''' The live array, nulls included. Writes through it change the container.
        ''' </summary>
        Public Overrides ReadOnly Property ActualModules As T()
            Get
                Return _modules
            End Get
        End Property
        Public Overrides ReadOnly Property Store As T()
            Get
                Return Array.FindAll(_store, Function(x)
                                                 Return x IsNot Nothing
                                             End Function)
            End Get
        End Property
        Public Overrides ReadOnly Property ActualStore As T()
            Get
                Return _store
            End Get
        End Property
        ''' <summary>
        ''' Copies the slot count only, not the circuits.
        ''' </summary>
        Public Sub New(cp As Container(Of T))
            Me.New(cp.Length)
            _connect_handlers()
        End Sub

        ''' <summary>
        ''' modules and store must be the same length. Example: length 5 gives first=True slots 0..2
        ''' and first=False slots 3..4.
        ''' </summary>
        Public Sub New(modules As T(), store As T(), first As Boolean)
            _count = 0
            Dim _length As Integer = modules.Length
            Dim actual_length As Integer = Math.Ceiling(_length / 2)
            If first Then
                Me._modules = Array.CreateInstance(GetType(T), actual_length)
                Me._store = Array.CreateInstance(GetType(T), actual_length)
                For i = 0 To actual_length - 1
                    Me._modules(i) = modules(i)
                    Me._store(i) = store(i)
                Next
                _count = (From _d In Me._store Where _d IsNot Nothing).Count
            Else
                Me._modules = Array.CreateInstance(GetType(T), _length - actual_length)
                Me._store = Array.CreateInstance(GetType(T), _length - actual_length)
                For i = 0 To _length - actual_length - 1
                    Me._modules(i) = modules(actual_length + i)
                    Me._store(i) = store(actual_length + i)
                Next
                _count = (From _d In Me._store Where _d IsNot Nothing).Count
            End If
        End Sub

        ''' <summary>
        ''' _default_capacity is overridable, so a subclass's capacity applies here.
        ''' </summary>
        Public Sub New()
            _count = 0
            Me.Defaults()
            _connect_handlers()
        End Sub
        Public Sub New(initial_capacity As UInt32)
            _count = 0
            Me.InitializeFrom(initial_capacity)
            _connect_handlers()
        End Sub
        Public Overrides Sub InitializeFrom(cp As BasicContainer(Of T))
            InitializeFrom(cp.Length)
        End Sub
        Protected Overridable Overloads Sub InitializeFrom(length As UInt32)
            Me._modules = Array.CreateInstance(GetType(T), length)
            _reset_store()
        End Sub
        Private Sub Defaults()
            Me._modules = Array.CreateInstance(GetType(T), _default_capacity())
            _reset_store()
        End Sub
        ''' <summary>
        ''' Constructors do not run on deserialization, so the BeforeResized handler is attached
        ''' again here.
        ''' </summary>
        <OnDeserialized> Public Sub _on_deserialized_callback(context As StreamingContext)
            _connect_handlers()
        End Sub

        Protected Overridable Sub _connect_handlers()
            AddHandler Me.BeforeResized, AddressOf Me._BeforeResized
        End Sub
        Protected Overridable Sub _disconnect_handlers()
            RemoveHandler Me.BeforeResized, AddressOf Me._BeforeResized
        End Sub
        ''' <summary>
        ''' u is ByRef: an override can change the upper bound that _resize then uses.
        ''' </summary>
        Protected Overridable Sub _BeforeResized(ByRef u As UInteger)
        End Sub
        Default Public Overridable Property Occupied(u As UInteger) As Boolean
            Get
                Return _store(u) IsNot Nothing
            End Get
            Set(value As Boolean)

            End Set
        End Property
        ''' <summary>
        ''' True only when a circuit is stored but hidden from _modules.
        ''' </summary>
        Public Overrides ReadOnly Property Collapsed(idx) As Object
            Get
                If _store(idx) Is Nothing Then Return False
                If _modules(idx) Is Nothing Then Return True
                Return False
            End Get
        End Property
        ''' <summary>
        ''' The store becomes a same-length copy of _modules. Both arrays must always keep equal
        ''' lengths.
        ''' </summary>
        Protected Sub _reset_store()
            _store = _modules.Clone
        End Sub
        ''' <summary>
        ''' Phase is ignored. Indexes past the end are unavailable rather than an error.
        ''' </summary>
        Public Overrides Function _available_index(idx As UInteger, phase As Phase) As Boolean
            If idx >= Length Then Return False
            If _store(idx) Is Nothing Then Return True
            Return False
        End Function
        ''' <summary>
        ''' Recomputed from the store on every call, independent of _count.
        ''' </summary>
        Public ReadOnly Property Count As UInt32
            Get
                Return (From _d In _store Where _d IsNot Nothing).Count
            End Get
        End Property
        Public ReadOnly Property _ActualCount As UInt32
            Get
                Return _StoreCount
            End Get
        End Property
        Public Overrides ReadOnly Property _ModulesCount As UInt32
            Get
                Return Modules.Count
            End Get
        End Property
        Public ReadOnly Property _StoreCount As UInt32
            Get
                Return Store.Count
            End Get
        End Property
        Public Overrides ReadOnly Property Length As UInt32
            Get
                Return _modules.Length
            End Get
        End Property
        Public Overrides Property Item(idx As UInt32) As T
            Get
                If idx > _store.Length - 1 Then Return Nothing
                Return _store(idx)
            End Get
            Set(value As T)
                If idx > _modules.Length - 1 Then
                    Try
                        _resize(idx + 1)
                    Catch ex As Exception
                        Throw ex
                    End Try
                End If
                _modules(idx) = value
                _store(idx) = value
            End Set
        End Property
        Public Overrides Sub Collapse(idx As UInt32)
            _modules(idx) = Nothing
        End Sub
        Public Overrides Sub Expand(idx As UInt32)
            _modules(idx) = _store(idx)
        End Sub
        Public Overrides Function _first_available_index(ph As ElectricalOMCommon.Elements.Phase) As Integer
            Return _first_available_index()
        End Function
        ''' <summary>
        ''' Returns the first empty store slot. When full, it grows by one and the new last slot is
        ''' returned: Length 3 full → 4 slots, index 3.
        ''' </summary>
        Public Overloads Function _first_available_index() As Integer
            Dim ifad As Integer
            ifad = Array.FindIndex(_store, Function(obj As T)
                                               Return obj Is Nothing
                                           End Function)
            If ifad = -1 Then
                Try
                    _resize(Length + 1)
                Catch ex As Exception
                    Throw ex
                End Try
                Return _first_available_index()
            Else
                Return ifad
            End If
        End Function

        ''' <summary>
        ''' Sets the last coord element to the slot index, from index to top inclusive. The array is
        ''' reassigned so the coord setter runs.
        ''' </summary>
        Public Overrides Sub _reset_coords(Optional index As UInt32 = 0, Optional top As Object = Nothing)
            Dim offset As Integer = 0
            Dim ctop As Integer
            If top IsNot Nothing Then
                ctop = top
            Else
                ctop = _store.Length - 1
            End If
            For i As Integer = index To ctop
                Dim co As CircuitOM = _store(i)
                If co IsNot Nothing Then
                    Dim gr As GroupOM = TryCast(co, GroupOM)
                    Dim coord() As Elements.IntRef = co.coord.Clone
                    coord(coord.Length - 1)._val = i + offset
                    co.coord = coord
                End If
            Next
        End Sub
        ''' <summary>
        ''' Same numbering, written to coord_no_order instead of coord.
        ''' </summary>
        Public Overrides Sub _reset_coords_no_order(Optional index As UInteger = 0, Optional top As Object = Nothing)
            Dim offset As Integer = 0
            Dim ctop As Integer
            If top IsNot Nothing Then
                ctop = top
            Else
                ctop = _store.Length - 1
            End If
            For i As Integer = index To ctop
                Dim co As CircuitOM = _store(i)
                If co IsNot Nothing Then
                    Dim coord() As Elements.IntRef = co.coord.Clone
                    coord(coord.Length - 1)._val = i + offset
                    co.coord_no_order = coord
                End If
            Next
        End Sub
        Public Overrides Sub _shift_up(index As UInt32, Optional reset_coords As Boolean = True)
            ' A filled last slot means no spare room at the top, so the arrays grow by one first.
            If _store.Last() IsNot Nothing Then _resize(_store.Length + 1)
            _shift_array_up(_store, index, Nothing)
            _shift_array_up(_modules, index, Nothing)
            If reset_coords Then
                ' Slot index itself is not renumbered; numbering starts at index+1.
                _reset_coords(index + 1)
            End If
        End Sub
        Public Overrides Sub _shift_down(index As UInt32, Optional reset_coords As Boolean = True)
            _shift_array_down(_store, _store.Length, index)
            _shift_array_down(_modules, _modules.Length, index)
            If reset_coords Then
                _reset_coords(index)
            End If
        End Sub
        ''' <summary>
        ''' u is the wanted length; ReDim takes an upper bound. _resize(0) still leaves one slot.
        ''' </summary>
        Public Overrides Sub _resize(u As UInt32)
            If u > 0 Then u -= 1
            ' Handlers may change u by reference before the arrays are resized.
            _raise_before_resized(u)
            Try
                ReDim Preserve _modules(u)
                ReDim Preserve _store(u)
            Catch ex As Exception
                Throw ex
            End Try
            _count = Store.Count
            ' Resized receives the length, while BeforeResized received the upper bound.
            _raise_resized(u + 1)
        End Sub
        Public Overrides Function Add(obj As T) As Integer
            Dim idx As Integer = -1
            Try
                idx = _first_available_index()
                _modules(idx) = obj
                _store(idx) = obj
                ' Raised before _count is updated, so handlers see the old count.
                _raise_add(idx, obj)
            Catch ex As Exception
                Throw ex
            End Try
            _count += 1
            Return idx
        End Function
        ''' <summary>
        ''' Overwrites whatever is at idx; nothing is shifted.
        ''' </summary>
        Public Overrides Sub Insert(idx As UInt32, obj As T)
            Try
                If idx >= _modules.Length Then _resize(idx + 1)
                _modules(idx) = obj
                _store(idx) = obj
                _raise_add(idx, obj)
            Catch ex As Exception
                Throw ex
            End Try
            _count += 1
        End Sub
        ''' <summary>
        ''' Like Insert but raises no Added event.
        ''' </summary>
        Public Overrides Sub Q(idx As UInt32, obj As T)
            If idx >= _modules.Length Then _resize(idx + 1)
            _modules(idx) = obj
            _store(idx) = obj
            _count += 1
        End Sub
        ''' <summary>
        ''' Raises no event. Count drops only if the slot held a circuit.
        ''' </summary>
        Public Overrides Sub NoQ(idx As UInt32)
            If _store(idx) IsNot Nothing Then
                _modules(idx) = Nothing
                _store(idx) = Nothing
                If _count > 0 Then _count -= 1
            End If
        End Sub
        ''' <summary>
        ''' Leaves _count untouched; the caller must keep it right.
        ''' </summary>
        Public Overrides Sub NoQWithoutCount(idx As UInt32)
            _modules(idx) = Nothing
            _store(idx) = Nothing
        End Sub

        ''' <summary>
        ''' Clears only the first match. An absent obj raises nothing and leaves the count.
        ''' </summary>
        Public Overrides Sub Remove(obj As T)
            Dim idx As Integer
            Try
                idx = Array.IndexOf(_store, obj)
                If idx = -1 Then Exit Sub
                _modules(idx) = Nothing
                _store(idx) = Nothing
                _raise_remove(idx, obj)
            Catch ex As Exception
                Throw ex
            End Try
            If _count > 0 Then _count -= 1
        End Sub

        Public Overrides Sub RemoveAt(idx As UInt32)
            Dim gb As Object
            Try
                gb = _store(idx)
                _modules(idx) = Nothing
                _store(idx) = Nothing

                ' Raised even for an empty slot, with item Nothing.
                _raise_remove(idx, gb)
            Catch ex As Exception
                Throw ex
            End Try
            If gb IsNot Nothing Then
                If _count > 0 Then _count -= 1
            End If
        End Sub

        Public Overrides Function IndexOf(obj As T) As Integer
            Return Array.IndexOf(_store, obj)
        End Function

        ''' <summary>
        ''' Unlike Item, an out-of-range index throws.
        ''' </summary>
        Public Overrides Function ElementAt(idx As Integer) As T
            Return _store(idx)
        End Function

        ''' <summary>
        ''' LengthChanging gets the length after handlers had their chance to change u.
        ''' </summary>
        Protected Sub _raise_before_resized(ByRef u As UInt32)
            RaiseEvent BeforeResized(u)
            _raise_length_changing(u + 1)
        End Sub

        Public Event BeforeResized(ByRef u As UInteger)
    End Class
End Namespace
