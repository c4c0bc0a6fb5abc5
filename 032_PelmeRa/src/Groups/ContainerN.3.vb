Option Explicit On
Imports MiviTro.Geometry
Imports System.Runtime.Serialization.Formatters
Imports ElectricalOMCommon.Elements
Imports PelmeRa.Components
Imports PelmeRa.Primitives

Namespace Groups
    ''' <summary>
    ''' Composite container. The overall index runs through the children in list order, and each
    ''' child adds its Length. With children of 6 and 12 slots, overall index 8 is slot 2 of the
    ''' second child.
    ''' </summary>
    <Serializable()> Public Class ContainerN(Of T As {Class, CircuitOM}, ContainerType As {Container(Of T), New})
        Inherits BasicContainer(Of T)

        ''' <summary>
        ''' List order defines the overall numbering, so inserting or removing a child renumbers
        ''' every later slot.
        ''' </summary>
        Private _containers As New List(Of ContainerType)

        Public Overrides Sub _transfer_from(ByVal _old_container As BasicContainer(Of T), ByVal _old_index As UInteger, ByVal _new_index As UInteger)
            Throw New NotImplementedException
        End Sub

        ''' <summary>
        ''' Clears each child but keeps the children themselves in the list.
        ''' </summary>
        Public Overrides Sub Clear()
            For Each ct In Me._containers
                ct.Clear()
            Next
        End Sub


        Public Overrides Sub QClone(_container As WaysContainer(Of T))
            Throw New NotImplementedException
        End Sub

        Public Overrides Function ShallowCopy() As BasicContainer(Of T)
            Throw New NotImplementedException
        End Function

        ''' <summary>
        ''' Children are cloned one by one, in order, with the same root container.
        ''' </summary>
        Public Overrides Function Clone(ByVal root_container As RootContainer) As BasicContainer(Of T)
            Dim cp As New ContainerN(Of T, ContainerType)
            For Each c In Me._containers
                cp._containers.Add(CType(c.Clone(root_container), ContainerType))
            Next
            Return cp
        End Function

        Public Sub New()
            Me.Initialize()
        End Sub
        Public Sub Initialize()
        End Sub

#Region "InitializeFrom"
        Public Overrides Sub InitializeFrom(ByVal cp As BasicContainer(Of T))
            Throw New NotImplementedException
        End Sub
#End Region

#Region "Containers-Positions-Paths Objects"
        ''' <summary>
        ''' For an index past the end, the getter falls through and returns False, the default
        ''' Boolean.
        ''' </summary>
        Public Default ReadOnly Property Occupied(ByVal u As UInteger) As Boolean
            Get
                Dim container As ContainerType
                Dim i As Int32 = Me.ContainerIndex(u, container)
                If i <> -1 Then Return container(CUInt(i))
            End Get
        End Property

        ''' <summary>
        ''' Translates to the owning child's local index. An index past the end is reported as not
        ''' available.
        ''' </summary>
        Public Overrides Function _available_index(idx As UInteger, phase As Phase) As Boolean
            Dim the_cont As ContainerType
            Dim idx_ As UInt32
            Dim i As Int32 = Me.ContainerIndex(idx, the_cont, idx_)
            If i = -1 Then Return False
            Return the_cont._available_index(CUInt(i), phase)
        End Function

        ''' <summary>
        ''' Returns the slot's position inside its child, as found by ContainerIndex, not the
        ''' child's number.
        ''' </summary>
        Public Function _container_index_from_element_index(_index As UInt32) As UInt32
            Return CUInt(Me.ContainerIndex(_index, Nothing))
        End Function

        ''' <summary>
        ''' Appends one new child for each child of _from_container, sized from its Length. Existing
        ''' children are kept and no circuits are copied. _resize is given Length - 1, the last
        ''' index.
        ''' </summary>
        Public Sub CaptureDimensions(_from_container As ContainerN(Of T, ContainerType))
            For Each c In _from_container._containers
                Me.AddContainer()
                Dim lst As ContainerType = Me._containers.Last
                lst._resize(CUInt(c.Length - 1))
            Next
        End Sub

        ''' <summary>
        ''' New children start at _default_capacity and are hooked before insertion, so their
        ''' Resized events reach this container.
        ''' </summary>
        Public Sub AddContainer(ByVal index As UInteger)
            Dim c As New ContainerType 'Create a new positions container for paths
            c._resize(_default_capacity)
            Me.HookHandlers(c)
            Me._containers.Insert(CInt(index), c)
            For idx As Int32 = CInt(index + 1) To Me._containers.Count - 1
                Me._reset_coords(CUInt(idx))
            Next
        End Sub
        Public Sub AddContainer()
            Dim c As New ContainerType 'Create a new positions container for paths
            c._resize(_default_capacity)
            Me.HookHandlers(c)
            Me._containers.Add(c)
        End Sub
        ''' <summary>
        ''' Unhooks before removal so the removed child no longer raises Resized into this
        ''' container.
        ''' </summary>
        Public Sub RemoveContainer(ByVal index As UInteger)
            Dim c As ContainerType = Me._containers(CInt(index))
            Me.RemoveHandlers(c)
            Me._containers.RemoveAt(CInt(index))
        End Sub


        Public Overrides Sub _shift_down(ByVal index As UInteger, Optional ByVal reset_coords As Boolean = True)
            Throw New NotImplementedException()
        End Sub

        Public Overrides Sub _shift_up(ByVal index As UInteger, Optional ByVal reset_coords As Boolean = True)
            Throw New NotImplementedException()
        End Sub
        Public Overrides Sub _reset_coords(Optional ByVal index As UInt32 = 0, Optional ByVal top As Object = Nothing)
            Throw New NotImplementedException()
        End Sub


        Public Overrides Sub _reset_coords_no_order(Optional ByVal index As UInteger = 0, Optional ByVal top As Object = Nothing)
            Throw New NotImplementedException()
        End Sub


        ''' <summary>
        ''' Passes the child's new size and the child itself on to this container's Resized
        ''' listeners.
        ''' </summary>
        Public Sub _container_resized_handler(ByVal _new_size As UInteger, ByVal _container As Container(Of T))
            Dim ci As Int32 = Me._containers.IndexOf(CType(_container, ContainerType))
            Me._reset_coords(CUInt(ci + 1))
            Me._raise_resized(_new_size, _container)
        End Sub

        ''' <summary>
        ''' Each call makes a new delegate. Delegates to the same method on the same instance
        ''' compare equal, so RemoveHandlers removes what HookHandlers added.
        ''' </summary>
        Private Function _container_resized_lambda() As BasicContainer(Of T).ResizedEventHandler
            Return AddressOf Me._container_resized_handler
        End Function


        Public Sub HookHandlers(ByVal container As ContainerType)
            AddHandler container.Resized, Me._container_resized_lambda()
        End Sub
        Public Sub RemoveHandlers(ByVal container As ContainerType)
            RemoveHandler container.Resized, Me._container_resized_lambda()
        End Sub

#Region "Get Ways"
        ''' <summary>
        ''' Returns the local index inside the child that holds overall index, or -1 past the end.
        ''' The ByRef outputs carry that child and its number. old_len is where the current child
        ''' starts and len where it ends. With lengths 6 and 12 and index 8, the first child ends at
        ''' 6 and the second at 18, giving local index 8 - 6 = 2 in child number 1.
        ''' </summary>
        Public Function ContainerIndex(ByVal index As UInt32, ByRef _container As ContainerType, Optional ByRef _number_container As UInt32 = 0) As Int32
            Dim old_len, len As UInteger
            Dim ncont As UInteger
            ncont = CUInt(Me._containers.Count - 1)
            For _number_container = 0 To ncont
                _container = Me._containers(CInt(_number_container))
                len += _container.Length
                If index < len Then
                    Return CInt(index - old_len)
                End If
                old_len += _container.Length
            Next
            Return -1
        End Function

#End Region

#Region "Get ""container"""
        Public Overrides ReadOnly Property Collapsed(ByVal idx As Object) As Object
            Get
                Dim container As ContainerType
                Dim i As Int32 = Me.ContainerIndex(CUInt(idx), container)
                If i <> -1 Then Return container.Collapsed(i)
            End Get
        End Property

        ''' <summary>
        ''' Out-of-range reads return Nothing and out-of-range writes are dropped.
        ''' </summary>
        Public Overrides Property Item(ByVal idx As UInteger) As T
            Get
                Dim container As ContainerType
                Dim i As Int32 = Me.ContainerIndex(idx, container)
                If i <> -1 Then Return container.Item(CUInt(i))
            End Get
            Set(ByVal value As T)
                Dim container As ContainerType
                Dim i As Int32 = Me.ContainerIndex(idx, container)
                If i <> -1 Then container.Item(CUInt(i)) = value
            End Set
        End Property

        Public Overrides Sub Collapse(ByVal idx As UInteger)
            Dim container As ContainerType
            Dim i As Int32 = Me.ContainerIndex(idx, container)
            If i <> -1 Then container.Collapse(CUInt(i))
        End Sub
        Public Overrides Sub Expand(ByVal idx As UInteger)
            Dim container As ContainerType
            Dim i As Int32 = Me.ContainerIndex(idx, container)
            If i <> -1 Then container.Expand(CUInt(i))
        End Sub

        ''' <summary>
        ''' First fit across the children in list order. Returns the overall index, or -1 when no
        ''' slot fits.
        ''' </summary>
        Public Overrides Function _first_available_index(ByVal ph As Phase) As Int32
            Dim _conatiner As ContainerType
            Dim index As UInt32
            Return Me._first_available_index(ph, _conatiner, index)
        End Function


        ''' <summary>
        ''' Also outputs the child and the slot's local index, which Add needs because children are
        ''' addressed locally.
        ''' </summary>
        Public Function _first_available_index(ByVal ph As Phase, ByRef _container As ContainerType, ByRef _container_index As UInteger) As Int32
            Dim total_len As Int32
            For Each _container In Me._containers
                Dim _index As Int32
                For _index = 0 To CInt(_container.Length) - 1
                    If _container._available_index(CUInt(_index), ph) Then
                        _container_index = CUInt(_index)
                        Return _index + total_len
                    End If
                Next
                total_len += CInt(_container.Length)
            Next
            Return -1
        End Function

        ''' <summary>
        ''' The circuit's phase decides which slots fit. The add event gets the child and the local
        ''' index, while the return value is the overall index. Throws when no child has a fitting
        ''' slot; no child is grown here.
        ''' </summary>
        Public Overrides Function Add(ByVal obj As T) As Int32
            Dim _container As ContainerType
            Dim _container_index As UInt32
            Dim i As Int32 = Me._first_available_index(obj.Phase, _container, _container_index)
            If i = -1 Then Throw New Exception("There is no available way for this circuit.")
            _container.Insert(_container_index, obj)
            Me._raise_add(_container_index, obj, _container)
            Return i
        End Function

        ''' <summary>
        ''' An index past the end is ignored: nothing is inserted and no event is raised.
        ''' </summary>
        Public Overrides Sub Insert(ByVal idx As UInteger, ByVal obj As T)
            Dim _container As ContainerType
            Dim i As Int32 = Me.ContainerIndex(idx, _container)
            If i <> -1 Then
                _container.Insert(CUInt(i), obj)
                Me._raise_add(CUInt(i), obj, _container)
            End If
        End Sub
        Public Overrides Sub Q(ByVal idx As UInteger, ByVal obj As T)
            Dim _container As ContainerType
            Dim i As Int32 = Me.ContainerIndex(idx, _container)
            If i <> -1 Then _container.Q(CUInt(i), obj)
        End Sub
        Public Overrides Sub NoQ(ByVal idx As UInteger)
            Dim _container As ContainerType
            Dim i As Int32 = Me.ContainerIndex(idx, _container)
            If i <> -1 Then _container.NoQ(CUInt(i))
        End Sub
        Public Overrides Sub NoQWithoutCount(ByVal idx As UInteger)
            Throw New NotImplementedException
        End Sub

        ''' <summary>
        ''' Does nothing when obj is in no child. Otherwise the remove event gets the child-local
        ''' index.
        ''' </summary>
        Public Overrides Sub Remove(ByVal obj As T)
            Dim _container As ContainerType
            Dim _container_index As UInt32
            Dim i As Int32 = Me._index_of(obj, _container, _container_index)
            If i <> -1 Then
                _container.RemoveAt(_container_index)
                Me._raise_remove(_container_index, obj, _container)
            End If
        End Sub
        Public Overrides Sub RemoveAt(ByVal idx As UInteger)
            Dim _container As ContainerType
            Dim i As Int32 = Me.ContainerIndex(idx, _container)
            If i <> -1 Then
                ' Read before RemoveAt so the remove event can still carry the removed circuit.
                Dim rem_obj As T = _container._store(i)
                _container.RemoveAt(CUInt(i))
                Me._raise_remove(CUInt(i), rem_obj, _container)
            End If
        End Sub

#End Region

#Region "_index_of"
        ''' <summary>
        ''' The overall index is the local index plus the lengths of all earlier children, or -1
        ''' when no child holds obj.
        ''' </summary>
        Public Function _index_of(ByVal obj As T, Optional ByRef _container As ContainerType = Nothing, Optional ByRef _container_index As UInteger = Nothing, Optional ByRef _number_container As UInteger = Nothing) As Int32
            Dim i As Int32
            Dim s As Object
            Dim ncont As UInteger
            ncont = CUInt(Me._containers.Count - 1)
            For _number_container = 0 To ncont
                _container = Me._containers(CInt(_number_container))
                i = _container.IndexOf(obj)
                If i <> -1 Then
                    _container_index = CUInt(i)
                    Return CInt(i + s)
                End If
                s += _container.Length
            Next
            Return -1
        End Function

#End Region

        Public Overrides Sub _copy_fields(ByVal cp As BasicContainer(Of T))
            Throw New NotImplementedException()
        End Sub


        Public Overrides Function IndexOf(ByVal obj As T) As Int32
            Return Me._index_of(obj)
        End Function

        Public Overrides Function ElementAt(ByVal idx As Integer) As T
            Dim container As ContainerType
            Dim i As Int32 = ContainerIndex(CUInt(idx), container)
            If i <> -1 Then Return container.ElementAt(i)
        End Function

        ''' <summary>
        ''' Enumerates a snapshot list, so changes to children during the loop do not affect it.
        ''' </summary>
        Public Overrides Function GetEnumerator() As IEnumerator(Of T)
            Dim lst As New List(Of T)
            For Each _container In _containers
                lst.AddRange(CType(_container, IEnumerable(Of T)))
            Next
            Return lst.GetEnumerator
        End Function

        Public Overrides Function GetEnumerator_() As IEnumerator
            Dim lst As New List(Of T)
            For Each _container In _containers
                lst.AddRange(CType(_container.GetEnumerator_, IEnumerable(Of T)))
            Next
            Return lst.GetEnumerator
        End Function

        Public Overridable Overloads Sub _resize(ByVal container_index As UInteger, ByVal u As UInteger)
            Dim container As ContainerType
            container = Me._containers(CInt(container_index))
            container._resize(u)
        End Sub
        ''' <summary>
        ''' Resizes only the last child; u refers to that child's own size, not the overall length.
        ''' </summary>
        Public Overrides Sub _resize(ByVal u As UInt32)
            _containers.Last._resize(u)
        End Sub

        ''' <summary>
        ''' Recomputed by summing the children on every call.
        ''' </summary>
        Public Overrides ReadOnly Property Length As UInt32
            Get
                Dim xx As UInteger
                For Each cont In _containers
                    xx += cont.Length
                Next
                Return xx
            End Get
        End Property
        ''' <summary>
        ''' Builds the full Modules array just to count it.
        ''' </summary>
        Public Overrides ReadOnly Property _ModulesCount As UInt32
            Get
                Return CUInt(Me.Modules.Length)
            End Get
        End Property

        ''' <summary>
        ''' This and the following array properties concatenate the children in list order into a
        ''' new array. Writing into that array does not change any child.
        ''' </summary>
        Public Overrides ReadOnly Property Modules As T()
            Get
                Dim l As New List(Of T)
                For Each c In Me._containers
                    l.AddRange(c.Modules)
                Next
                Return l.ToArray
            End Get
        End Property

        Public Overrides ReadOnly Property ActualModules As T()
            Get
                Dim l As New List(Of T)
                For Each c In Me._containers
                    l.AddRange(c.ActualModules)
                Next
                Return l.ToArray
            End Get
        End Property

        Public Overrides ReadOnly Property Store As T()
            Get
                Dim l As New List(Of T)
                For Each c In Me._containers
                    l.AddRange(c.Store)
                Next
                Return l.ToArray
            End Get
        End Property


        Public Overrides ReadOnly Property ActualStore As T()
            Get
                Dim l As New List(Of T)
                For Each c In Me._containers
                    l.AddRange(c.ActualStore)
                Next
                Return l.ToArray
            End Get
        End Property

#End Region

    End Class
End Namespace
