Imports ElectricalOMCommon.Elements
Imports PelmeRa.Elements
Imports PelmeRa.Primitives

Namespace Groups
    ''' <summary>
    ''' Holds circuits in numbered slots using two parallel arrays of equal length. _store holds
    ''' every entry. _modules holds only the expanded ones. A slot with a _store entry but no
    ''' _modules entry is collapsed.
    ''' </summary>
    <Serializable>
    Public Class Container(Of T As {Class, CircuitOM})
        Inherits BasicContainer(Of T)
        Implements IEnumerable(Of T)

        ''' <summary>
        ''' Copies one slot from another container into a different index. The count is taken over
        ''' whole from the source rather than recounted.
        ''' </summary>
        Public Overrides Sub _transfer_from(_old_container As BasicContainer(Of T), _old_index As UInt32, _new_index As UInt32)
            Dim old As Container(Of T) = CType(_old_container, Container(Of T))
            Me._modules(_new_index) = old._modules(_old_index)
            Me._store(_new_index) = old._store(_old_index)
            Me._count = old._count
        End Sub
        ''' <summary>
        ''' Slots cycle through phases by index mod 3. For example, slot 4 gives S and slot 6 gives
        ''' R.
        ''' </summary>
        Protected Shared Function _phase_from_index(ByVal index As UInt32) As Phase
            Dim ph As Phase
            Select Case index Mod 3
                Case 0
                    ph = Phase.R
                Case 1
                    ph = Phase.S
                Case 2
                    ph = Phase.T
            End Select
            Return ph
        End Function
        Public Overrides Sub Clear()
            For i As Integer = 0 To Me.Length - 1
                Me._modules(i) = Nothing
                Me._store(i) = Nothing
                Me._count = 0
            Next
        End Sub
        ''' <summary>
        ''' Copies entry references slot by slot. The source arrays must be at least as long as this
        ''' container's arrays.
        ''' </summary>
        Public Overrides Sub QClone(_container As WaysContainer(Of T))
            For i As Integer = 0 To Me._store.Length - 1
                Me._store(i) = _container._store(i)
            Next
            For i As Integer = 0 To Me._modules.Length - 1
                Me._modules(i) = _container._modules(i)
            Next
        End Sub

        ''' <summary>
        ''' InitializeFrom must run first because it allocates arrays of the source's length; _count
        ''' is set only after that.
        ''' </summary>
        Protected Overridable Sub _Clone(_new_container As Container(Of T), _root_container As RootContainer)
            _new_container.InitializeFrom(Me)
            _new_container._count = Me._count
            Dim cl, cl1 As CircuitOM

            For i As Integer = 0 To _store.Length - 1
                cl1 = _store(i)
                If cl1 Is Nothing Then
                    Continue For
                End If
                ' The root container's map ensures a circuit shared by several containers is
                ' cloned once, so all the copies share the same clone.
                If _root_container._copied_circuits.ContainsKey(cl1) Then
                    _new_container._store(i) = _root_container._copied_circuits(cl1)
                Else
                    cl = cl1.clone_with_treenode
                    _new_container._store(i) = cl
                    _root_container._copied_circuits(cl1) = cl
                End If
            Next

            ' Each expanded slot points at the same clone as its _store slot. Collapsed slots stay
            ' empty, so the collapsed state carries over to the copy.
            For i As Integer = 0 To _modules.Length - 1
                If Me._modules(i) IsNot Nothing Then
                    _new_container._modules(i) = _new_container._store(i)
                End If
            Next
        End Sub

        Public Overrides Sub _copy_fields(cp As BasicContainer(Of T))
            Dim concrete_cp As Container(Of T) = CType(cp, Container(Of T))
            Arrays._copy_array(Me._modules, concrete_cp._modules)
            Arrays._copy_array(Me._store, concrete_cp._store)
            Me._count = concrete_cp._count
        End Sub
        ''' <summary>
        ''' InitializeFrom sizes the new arrays before _copy_fields fills them.
        ''' </summary>
        Protected Function _ShallowCopy(Of ContainerType As {New, BasicContainer(Of T)})() As BasicContainer(Of T)
            Dim c As New ContainerType()
            c.InitializeFrom(Me)
            c._copy_fields(Me)
            Return c
        End Function
        Public Overrides Function ShallowCopy() As BasicContainer(Of T)
            Return CType(Me._ShallowCopy(Of Container(Of T))(), Container(Of T))
        End Function
        Public Overrides Function Clone(root_container As RootContainer) As BasicContainer(Of T)
            Dim cl As New Container(Of T)()
            Me._Clone(cl, root_container)
            Return DirectCast(cl, BasicContainer(Of T))
        End Function

        ''' <summary>
        ''' Yields a snapshot of the non-empty module slots. Collapsed and empty slots are skipped,
        ''' and later changes to the container don't affect an enumeration already in progress.
        ''' </summary>
        Public Overrides Function GetEnumerator() As IEnumerator(Of T)
            Return Array.FindAll(Me._modules, Function(x) x IsNot Nothing).ToList.GetEnumerator()
        End Function
        Public Overrides Function GetEnumerator_() As System.Collections.IEnumerator
            Return Array.FindAll(Me._modules, Function(x) x IsNot Nothing).ToList.GetEnumerator()
        End Function
        Public Overrides ReadOnly Property Modules() As T()
            Get
                Return Array.FindAll(_modules, Function(x) x IsNot Nothing)
            End Get
        End Property
        ''' <summary>
        ''' Returns the internal array itself, nulls included. Writing into it bypasses _count and
        ''' the add and remove events.
        ''' </summary>
        Public Overrides ReadOnly Property ActualModules() As T()
            Get
                Return _modules
            End Get
        End Property
        Public Overrides ReadOnly Property Store() As T()
            Get
                Return Array.FindAll(_store, Function(x) x IsNot Nothing)
            End Get
        End Property
        Public Overrides ReadOnly Property ActualStore() As T()
            Get
                Return _store
            End Get
        End Property
        ''' <summary>
        ''' Only the length is taken from cp; no entries are copied.
        ''' </summary>
        Public Sub New(cp As Container(Of T))
            Me.New(cp.Length)
            _connect_handlers()
        End Sub

        ''' <summary>
        ''' Builds one half of a split. first takes the lower half and the other takes the rest.
        ''' store must have at least as many entries as modules.
        ''' </summary>
        Public Sub New(modules As T(), store As T(), first As Boolean)
            _count = 0
            Dim total As Integer = modules.Length
            ' Rounds up, so with 5 slots the first half gets slots 0 to 2 and the second gets
            ' slots 3 to 4.
            Dim half As Integer = CInt(Math.Ceiling(total / 2))
            If first Then
                _modules = CType(Array.CreateInstance(GetType(T), half), T())
                _store = CType(Array.CreateInstance(GetType(T), half), T())
                For i As Integer = 0 To half - 1
                    _modules(i) = modules(i)
                    _store(i) = store(i)
                Next
                _count = CType(_store.Where(Function(x) x IsNot Nothing).Count, UInteger)
            Else
                _modules = CType(Array.CreateInstance(GetType(T), total - half), T())
                _store = CType(Array.CreateInstance(GetType(T), total - half), T())
                For i As Integer = 0 To total - half - 1
                    _modules(i) = modules(half + i)
                    _store(i) = store(half + i)
                Next
                _count = CType(_store.Where(Function(x) x IsNot Nothing).Count, UInteger)
            End If
        End Sub
        Public Sub New()
            _count = 0
            Defaults()
            _connect_handlers()
        End Sub
        Public Sub New(ByVal initial_capacity As UInteger)
            _count = 0
            InitializeFrom(initial_capacity)
            _connect_handlers()
        End Sub
        Public Overrides Sub InitializeFrom(cp As BasicContainer(Of T))
            InitializeFrom(cp.Length)
        End Sub
        Protected Overridable Overloads Sub InitializeFrom(length As UInt32)
            _modules = CType(Array.CreateInstance(GetType(T), length), T())
            _reset_store()
        End Sub
        Private Sub Defaults()
            _modules = CType(Array.CreateInstance(GetType(T), Me._default_capacity), T())
            _reset_store()
        End Sub
        ''' <summary>
        ''' The event's handlers are not serialized, so they are reconnected after deserialization.
        ''' </summary>
        <System.Runtime.Serialization.OnDeserialized()> Public Sub _on_deserialized_callback(context As System.Runtime.Serialization.StreamingContext)
            _connect_handlers()
        End Sub
        Protected Overridable Sub _connect_handlers()
            AddHandler Me.BeforeResized, AddressOf _BeforeResized
        End Sub
        Protected Overridable Sub _disconnect_handlers()
            RemoveHandler Me.BeforeResized, AddressOf _BeforeResized
        End Sub

        ''' <summary>
        ''' Override hook. u is the new upper bound, not the length, and it is passed by reference.
        ''' </summary>
        Protected Overridable Sub _BeforeResized(ByRef u As System.UInt32)
        End Sub

        Default Public Overridable Property Occupied(ByVal u As UInteger) As Boolean
            Get
                Return Me._store(u) IsNot Nothing
            End Get
            Set(value As Boolean)
            End Set
        End Property
        ''' <summary>
        ''' An empty slot reports not collapsed. Only a filled slot with no module is collapsed.
        ''' </summary>
        Public Overrides ReadOnly Property Collapsed(ByVal idx As Object) As Object
            Get
                If Me._store(idx) Is Nothing Then
                    Return False
                Else
                    If Me._modules(idx) Is Nothing Then
                        Return True
                    Else
                        Return False
                    End If
                End If
            End Get
        End Property
        ''' <summary>
        ''' _store starts as a separate array with the same length and entries as _modules.
        ''' </summary>
        Protected Sub _reset_store()
            Me._store = CType(Me._modules.Clone, T())
        End Sub
        ''' <summary>
        ''' phase is ignored. A collapsed slot counts as taken, and an index past the end is never
        ''' available.
        ''' </summary>
        Public Overrides Function _available_index(ByVal idx As UInteger, ByVal phase As Phase) As Boolean
            If idx >= Me.Length Then
                Return False
            Else
                If Me._store(idx) Is Nothing Then
                    Return True
                End If
                Return False
            End If
        End Function

        ''' <summary>
        ''' Recounted from _store on every call, independent of the _count field.
        ''' </summary>
        Public ReadOnly Property Count() As UInteger
            Get
                Return CType(Me._store.Where(Function(x) x IsNot Nothing).Count, UInteger)
            End Get
        End Property
        Public ReadOnly Property _ActualCount() As UInteger
            Get
                Return Me._StoreCount
            End Get
        End Property
        Public Overrides ReadOnly Property _ModulesCount() As UInteger
            Get
                Return CType(Me.Modules.Count, UInteger)
            End Get
        End Property
        Public ReadOnly Property _StoreCount() As UInteger
            Get
                Return CType(Me.Store.Count, UInteger)
            End Get
        End Property

        Public Overrides ReadOnly Property Length() As UInteger
            Get
                Return CType(Me._modules.Length, UInteger)
            End Get
        End Property

#Region "Container Item and setItem"
        ''' <summary>
        ''' Reading past the end returns Nothing instead of throwing.
        ''' </summary>
        Public Overrides Property Item(idx As UInteger) As T
            Get
                If idx > Me._store.Length - 1 Then
                    Return CType(Nothing, T)
                Else
                    Return Me._store(idx)
                End If
            End Get
            Set(value As T)
                ' Writing past the end grows to idx + 1 slots. The setter changes neither _count
                ' nor raises an add event.
                If idx > Me._modules.Length - 1 Then
                    Try
                        Me._resize(idx + CType(1, UInteger))
                    Catch ex As Exception
                        Throw ex
                    End Try
                End If
                Me._modules(idx) = value
                Me._store(idx) = value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' Clears only the _modules slot. The entry stays in _store so that Expand can restore it.
        ''' </summary>
        Public Overrides Sub Collapse(ByVal idx As UInteger)
            Me._modules(CInt(idx)) = CType(Nothing, T)
        End Sub
        Public Overrides Sub Expand(ByVal idx As UInteger)
            Me._modules(idx) = Me._store(idx)
        End Sub
        Public Overrides Function _first_available_index(ph As Phase) As Integer
            Return Me._first_available_index()
        End Function
        ''' <summary>
        ''' Finds the first slot with no _store entry, so collapsed slots are skipped. When every
        ''' slot is full, it grows by one and searches again, which finds the new empty slot.
        ''' </summary>
        Public Overloads Function _first_available_index() As Integer
            Dim first As Integer = Array.FindIndex(Me._store, Function(obj) obj Is Nothing)
            If first = -1 Then
                Try
                    Me._resize(CType(Me.Length + 1, UInteger))
                Catch ex As Exception
                    Throw ex
                End Try
                Return Me._first_available_index()
            Else
                Return first
            End If
        End Function

        ''' <summary>
        ''' Sets the last element of each entry's coord to its slot index and keeps the other
        ''' elements. For example, the entry in slot 3 gets 3.
        ''' </summary>
        Public Overrides Sub _reset_coords(Optional index As UInteger = 0, Optional top As Object = Nothing)

            Dim offset As Integer = 0
            Dim d As CircuitOM
            Dim c As IntRef()
            Dim _top As Integer
            If Not top Is Nothing Then
                _top = CInt(top)
            Else
                _top = Me._store.Length - 1
            End If
            ' top is inclusive and defaults to the last slot. Empty slots are skipped.
            For i As Integer = index To _top
                d = Me._store(i)
                If d Is Nothing Then
                    Continue For
                Else
                    c = CType(d.coord.Clone, IntRef())
                    c(c.Length - 1)._val = i + offset
                    d.coord = c
                End If
            Next
        End Sub
        ''' <summary>
        ''' Works like _reset_coords but writes coord_no_order. It skips indexes past the end and
        ''' entries whose coord is empty.
        ''' </summary>
        Public Overrides Sub _reset_coords_no_order(Optional index As UInteger = 0, Optional top As Object = Nothing)

            Dim offset As Integer = 0
            Dim d As CircuitOM
            Dim mc() As IntRef
            Dim _top As Integer
            If Not top Is Nothing Then
                _top = CInt(top)
            Else
                _top = Me._store.Length - 1
            End If
            For i As Integer = index To _top
                If Me._store.Length > i Then
                    d = Me._store(i)
                    If d Is Nothing Then
                        Continue For
                    Else
                        mc = CType(d.coord.Clone, IntRef())
                        If (mc Is Nothing) OrElse (mc.Length = 0) Then
                            Continue For
                        End If
                        mc(mc.Length - 1)._val = i + offset
                        d.coord_no_order = mc
                    End If
                End If
            Next
        End Sub
        ''' <summary>
        ''' If the last slot is filled, grows by one first so that no entry is pushed off the end.
        ''' </summary>
        Public Overrides Sub _shift_up(ByVal index As UInteger, Optional ByVal reset_coords As Boolean = True)
            If Me._store.Last Is Nothing = False Then
                Me._resize(CType(Me._store.Length + 1, UInteger))
            End If
            Arrays._shift_array_up(Me._store, index, Nothing)
            Arrays._shift_array_up(Me._modules, index, Nothing)
            If reset_coords Then
                ' Entries moved up now sit one slot higher, so renumbering starts after index.
                Me._reset_coords(index + 1, Nothing)
            End If

        End Sub
        Public Overrides Sub _shift_down(ByVal index As UInteger, Optional ByVal reset_coords As Boolean = True)
            Arrays._shift_array_down(Me._store, CType(Me._store.Length, UInteger), index)
            Arrays._shift_array_down(Me._modules, CType(Me._modules.Length, UInteger), index)
            If reset_coords Then
                Me._reset_coords(index, Nothing)
            End If
        End Sub
        ''' <summary>
        ''' u is the new length. It is lowered to the upper bound that ReDim expects, so _resize(5)
        ''' gives 5 slots. _resize(0) and _resize(1) both give 1 slot.
        ''' </summary>
        Public Overrides Sub _resize(ByVal u As UInteger)

            If u > 0 Then
                u -= CType(1, UInteger)
            End If
            Me._raise_before_resized(u)
            Try
                ReDim Preserve Me._modules(CInt(u))
                ReDim Preserve Me._store(CInt(u))
            Catch ex As Exception
                Throw ex
            End Try
            ' Recounted because growing keeps existing entries; only the _store entries are
            ' counted.
            Me._count = CType(Me.Store.Count, UInteger)
            Me._raise_resized(u + 1)
        End Sub

        ''' <summary>
        ''' Returns the slot used, which may be a new slot. Add handlers run before _count is
        ''' incremented.
        ''' </summary>
        Public Overrides Function Add(ByVal obj As T) As Integer
            Dim idx As Integer = -1
            Try
                idx = Me._first_available_index()
                Me._modules(idx) = obj
                Me._store(idx) = obj
                Me._raise_add(CType(idx, UInteger), obj)
            Catch ex As Exception
                Throw ex
            End Try
            Me._count += 1
            Return idx
        End Function
        ''' <summary>
        ''' Overwrites whatever is at idx, growing to idx + 1 slots if needed. The slot is expanded
        ''' and an add event is raised.
        ''' </summary>
        Public Overrides Sub Insert(ByVal idx As UInteger, ByVal obj As T)
            Try
                If idx >= Me._modules.Length Then
                    Me._resize(idx + CType(1, UInteger))
                End If
                Me._modules(CInt(idx)) = obj
                Me._store(CInt(idx)) = obj
                Me._raise_add(idx, obj)
            Catch ex As Exception
                Throw ex
            End Try
            Me._count += 1
        End Sub
        ''' <summary>
        ''' Same as Insert but raises no add event.
        ''' </summary>
        Public Overrides Sub AddAt(ByVal idx As UInteger, ByVal obj As T)
            If idx >= Me._modules.Length Then
                Me._resize(idx + CType(1, UInteger))
            End If
            Me._modules(CInt(idx)) = obj
            Me._store(CInt(idx)) = obj
            Me._count += 1
        End Sub
        ''' <summary>
        ''' Does nothing on an empty slot. _count never drops below zero.
        ''' </summary>
        Public Overrides Sub ClearSlot(ByVal idx As UInteger)
            If Me._store(idx) IsNot Nothing Then
                Me._modules(CInt(idx)) = CType(Nothing, T)
                Me._store(CInt(idx)) = CType(Nothing, T)
                If Me._count > 0 Then
                    Me._count -= 1
                End If
            End If
        End Sub
        ''' <summary>
        ''' Empties both arrays at idx and leaves _count unchanged.
        ''' </summary>
        Public Overrides Sub NoQWithoutCount(idx As UInteger)
            Me._modules(CInt(idx)) = CType(Nothing, T)
            Me._store(CInt(idx)) = CType(Nothing, T)
        End Sub
        ''' <summary>
        ''' Removes only the first match in _store. An object that is not found raises no event.
        ''' </summary>
        Public Overrides Sub Remove(ByVal obj As T)
            Dim idx As Integer
            Try
                idx = Array.IndexOf(Me._store, obj)
                If idx = -1 Then
                    Return
                End If
                Me._modules(idx) = CType(Nothing, T)
                Me._store(idx) = CType(Nothing, T)
                Me._raise_remove(CType(idx, UInteger), obj)
            Catch ex As Exception
                Throw ex
            End Try
            If Me._count > 0 Then
                Me._count -= 1
            End If
        End Sub
        ''' <summary>
        ''' The remove event fires even for an empty slot, passing Nothing. _count drops only when
        ''' an entry was removed.
        ''' </summary>
        Public Overrides Sub RemoveAt(ByVal idx As UInteger)

            Dim oldestobj As Object = Nothing
            Try
                oldestobj = Me._store(idx)
                Me._modules(CInt(idx)) = CType(Nothing, T)
                Me._store(CInt(idx)) = CType(Nothing, T)
                Me._raise_remove(idx, CType(oldestobj, T))
            Catch ex As Exception
                Throw ex
            End Try

            If oldestobj Is Nothing = False Then
                If Me._count > 0 Then
                    Me._count -= 1
                End If
            End If
        End Sub
        Public Overrides Function IndexOf(ByVal obj As T) As Integer
            Return Array.IndexOf(Me._store, obj)
        End Function
        Public Overrides Function ElementAt(idx As Integer) As T
            Return Me._store(idx)
        End Function
        ''' <summary>
        ''' Handlers receive the upper bound by reference and may change it before the arrays are
        ''' resized. The length-changing notification receives u + 1.
        ''' </summary>
        Protected Sub _raise_before_resized(ByRef u As UInteger)
            RaiseEvent BeforeResized(u)
            Me._raise_length_changing(u + CType(1, UInteger))
        End Sub
        ' Events
        <NonSerialized()>
        Public Event BeforeResized(ByRef u As UInteger)
    End Class
End Namespace
