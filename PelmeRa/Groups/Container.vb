' Holds circuit-model items in two parallel arrays of equal length: _store keeps every placed item
' by slot index, while _modules mirrors it except for slots that Collapse has emptied and Expand
' restores. Add, Insert and the item setter write both arrays, growing them through _resize, which
' raises BeforeResized and length/resize notifications around a ReDim Preserve. Removal and
' clearing null both arrays and keep _count from going below zero. Shift and coordinate-reset
' methods move slots and rewrite each item's coord_no_order position, and copy methods build new
' containers through InitializeFrom with _copy_fields, or through _Clone.
Imports ElectricalOMCommon.Elements
Imports PelmeRa.Elements
Imports PelmeRa.Primitives

Namespace Groups
    <Serializable>
    Partial Public Class Container(Of T As {Class, CircuitOM})
        Inherits BasicContainer(Of T)
        Implements IEnumerable(Of T)
        ' State used across this class's files and declared in none of them.
        Protected Friend _count As Integer
        ''' <summary>
        ''' Visible slots; equal to _store except where Collapse has nulled an entry.
        ''' </summary>
        Protected Friend _modules As T()
        ''' <summary>
        ''' Every placed item by slot index; occupancy, availability and reads all use this array.
        ''' </summary>
        Protected Friend _store As T()


        ''' <summary>
        ''' Copies one slot from another container of this type, reading the old index and writing
        ''' the new one; _count is taken whole from the source, not adjusted per slot.
        ''' </summary>
        Public Overrides Sub _transfer_from(_old_container As BasicContainer(Of T), _old_index As UInt32, _new_index As UInt32)
            Dim old As Container(Of T) = CType(_old_container, Container(Of T))
            Me._modules(_new_index) = old._modules(_old_index)
            Me._store(_new_index) = old._store(_old_index)
            Me._count = old._count
        End Sub
        ''' <summary>
        ''' Nulls every slot of both arrays and zeroes _count; the array sizes stay as they are.
        ''' </summary>
        Public Overrides Sub Clear()
            For i As Integer = 0 To Me.Length - 1
                Me._modules(i) = Nothing
                Me._store(i) = Nothing
                Me._count = 0
            Next
        End Sub
        ''' <summary>
        ''' Copies element references slot by slot from the other container's arrays, bounded by
        ''' this container's lengths, so the source arrays must be at least as long; _count is left
        ''' unchanged.
        ''' </summary>
        Public Overrides Sub QClone(_container As WaysContainer(Of T))
            For i As Integer = 0 To Me._store.Length - 1
                Me._store(i) = _container._store(i)
            Next
            For i As Integer = 0 To Me._modules.Length - 1
                Me._modules(i) = _container._modules(i)
            Next
        End Sub

        Public Overrides Sub _copy_fields(cp As BasicContainer(Of T))
            Dim concrete_cp As Container(Of T) = CType(cp, Container(Of T))
            Arrays._copy_array(Me._modules, concrete_cp._modules)
            Arrays._copy_array(Me._store, concrete_cp._store)
            Me._count = concrete_cp._count
        End Sub
        ''' <summary>
        ''' Creates a ContainerType instance, lets InitializeFrom set it up from this container,
        ''' then copies the two arrays and _count through _copy_fields; each ShallowCopy supplies
        ''' its own type argument.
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
        ''' <summary>
        ''' Produces a fresh Container and lets the shared _Clone routine fill it against the given
        ''' root container.
        ''' </summary>
        Public Overrides Function Clone(root_container As RootContainer) As BasicContainer(Of T)
            Dim cl As New Container(Of T)()
            Me._Clone(cl, root_container)
            Return DirectCast(cl, BasicContainer(Of T))
        End Function
        ''' <summary>
        ''' Returns the live _modules array itself, so writes through it bypass _count and the
        ''' add/remove events.
        ''' </summary>
        Public Overrides ReadOnly Property ActualModules() As T()
            Get
                Return _modules
            End Get
        End Property
        Public Overrides ReadOnly Property ActualStore() As T()
            Get
                Return _store
            End Get
        End Property
        ''' <summary>
        ''' Allocates _modules at the default capacity, then makes _store a copy of it, so both
        ''' start empty and equally long.
        ''' </summary>
        Private Sub Defaults()
            _modules = CType(Array.CreateInstance(GetType(T), Me._default_capacity), T())
            _reset_store()
        End Sub
        ''' <summary>
        ''' BeforeResized is marked NonSerialized, so its handlers are not carried through
        ''' serialization and are reattached here through _connect_handlers.
        ''' </summary>
        <System.Runtime.Serialization.OnDeserialized()> Public Sub _on_deserialized_callback(context As System.Runtime.Serialization.StreamingContext)
            _connect_handlers()
        End Sub

        Protected Overridable Sub _BeforeResized(ByRef u As System.UInt32)
        End Sub

        ''' <summary>
        ''' Occupancy is read from _store, so a slot emptied only by Collapse still reports True.
        ''' </summary>
        Default Public Overridable Property Occupied(ByVal u As UInteger) As Boolean
            Get
                Return Me._store(u) IsNot Nothing
            End Get
            Set(value As Boolean)
            End Set
        End Property
        ''' <summary>
        ''' Array.Clone gives a new array holding the same element references, so _store and
        ''' _modules are separate arrays of equal length.
        ''' </summary>
        Protected Sub _reset_store()
            Me._store = CType(Me._modules.Clone, T())
        End Sub
        ''' <summary>
        ''' True only for an in-range slot that is empty in _store; a collapsed slot that still has
        ''' a stored item is not available.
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

        ''' <summary>
        ''' Length follows _modules; _resize keeps _store the same size.
        ''' </summary>
        Public Overrides ReadOnly Property Length() As UInteger
            Get
                Return CType(Me._modules.Length, UInteger)
            End Get
        End Property

#Region "Container Item and setItem"
        ''' <summary>
        ''' Reading past the end yields Nothing instead of throwing; setting past the end first
        ''' grows both arrays to idx + 1 slots, then writes the item to both without changing _count
        ''' or raising events.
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
        ''' Hides a slot by nulling only _modules; the item stays in _store so Expand can copy it
        ''' back.
        ''' </summary>
        Public Overrides Sub Collapse(ByVal idx As UInteger)
            Me._modules(CInt(idx)) = CType(Nothing, T)
        End Sub
        Public Overrides Sub Expand(ByVal idx As UInteger)
            Me._modules(idx) = Me._store(idx)
        End Sub
        ''' <summary>
        ''' Searches _store for the first empty slot; when every slot is filled it grows by one and
        ''' searches again. Example: four filled slots, so _resize(5) adds an empty slot at index 4,
        ''' which the second call returns.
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
        ''' Walks slots from index to top (by default the last _store index; indexes past the array
        ''' are skipped). For each stored item with a non-empty coord, it clones the coord array,
        ''' sets the last entry to the slot number and stores the result as coord_no_order. Example:
        ''' an item in slot 3 with a two-entry coord gets a second entry of 3.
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
        ''' When the final slot holds an item, the arrays first grow by one so the upward shift has
        ''' a trailing empty slot; coordinates are then reset from index + 1 onward.
        ''' </summary>
        Public Overrides Sub _shift_up(ByVal index As UInteger, Optional ByVal reset_coords As Boolean = True)
            If Me._store.Last Is Nothing = False Then
                Me._resize(CType(Me._store.Length + 1, UInteger))
            End If
            Arrays._shift_array_up(Me._store, index, Nothing)
            Arrays._shift_array_up(Me._modules, index, Nothing)
            If reset_coords Then
                Me._reset_coords(index + 1, Nothing)
            End If

        End Sub
        ''' <summary>
        ''' Shifts both arrays down from index across their full length, then resets coordinates
        ''' starting at index.
        ''' </summary>
        Public Overrides Sub _shift_down(ByVal index As UInteger, Optional ByVal reset_coords As Boolean = True)
            Arrays._shift_array_down(Me._store, CType(Me._store.Length, UInteger), index)
            Arrays._shift_array_down(Me._modules, CType(Me._modules.Length, UInteger), index)
            If reset_coords Then
                Me._reset_coords(index, Nothing)
            End If
        End Sub
        ''' <summary>
        ''' u arrives as the wanted length and becomes an upper bound for ReDim; u = 0 stays 0,
        ''' giving one slot. BeforeResized handlers get that bound by reference and may change it
        ''' before ReDim uses it. Example: _resize(5) gives bound 4 and five slots with existing
        ''' items kept, then reports length 5.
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
            ' _count is recomputed from Store after the resize rather than carried over.
            Me._count = CType(Me.Store.Count, UInteger)
            Me._raise_resized(u + 1)
        End Sub

        ''' <summary>
        ''' Returns the slot used, which may come from growing the arrays; _count rises only after
        ''' the add event has been raised without error.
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
        ''' Writes the item at idx, growing the arrays to idx + 1 slots when needed, and raises the
        ''' add event; any item already in that slot is overwritten.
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
        ''' Same placement and count update as Insert, but no add event is raised.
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
        ''' Only an occupied _store slot is cleared and counted down, and _count never goes below
        ''' zero.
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
        ''' Clears both arrays at idx with no _count change and no event.
        ''' </summary>
        Public Overrides Sub NoQWithoutCount(idx As UInteger)
            Me._modules(CInt(idx)) = CType(Nothing, T)
            Me._store(CInt(idx)) = CType(Nothing, T)
        End Sub
        ''' <summary>
        ''' Removes the first slot whose _store element matches obj according to Array.IndexOf; an
        ''' absent object returns with nothing changed.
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
        ''' The remove event fires even for an empty slot and then passes Nothing, but _count drops
        ''' only when a stored item was actually removed.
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
        ''' <summary>
        ''' Reads _store directly, so a collapsed slot still returns its item.
        ''' </summary>
        Public Overrides Function ElementAt(idx As Integer) As T
            Return Me._store(idx)
        End Function
        ''' <summary>
        ''' Raises BeforeResized with the upper bound by reference, then reports bound + 1 as the
        ''' length about to take effect.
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
