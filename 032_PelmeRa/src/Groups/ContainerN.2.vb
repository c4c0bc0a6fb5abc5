Namespace Groups
    <System.Serializable()> _
    Partial Public Class ContainerN(Of T As {Class, Primitives.CircuitOM}, ContainerType As {Container(Of T), New})
        Inherits BasicContainer(Of T)

        Public Sub New()
            ' The list must exist before Initialize or any AddContainer call uses it.
            _containers = New List(Of ContainerType)
            Initialize()
        End Sub

        Public Sub Initialize()
        End Sub

        Public Overrides Sub InitializeFrom(ByVal cp As BasicContainer(Of T))
            Throw New NotImplementedException()
        End Sub

#Region "TRANSFER + Q/ NoQ + CLone"
        Public Overrides Sub _transfer_from(ByVal _old_container As BasicContainer(Of T), ByVal _old_index As UInteger, ByVal _new_index As UInteger)
            Throw New NotImplementedException()
        End Sub

#End Region

        Public Overrides Sub Clear()
            For Each _container As ContainerType In _containers
                _container.Clear()
            Next
        End Sub
#Region "Quick Clone"


        Public Overrides Sub QClone(ByVal _container As WaysContainer(Of T))
            Throw New NotImplementedException()
        End Sub

        Public Overrides Function ShallowCopy() As BasicContainer(Of T)
            Throw New NotImplementedException()
        End Function

        Public Overrides Function Clone(ByVal root_container As RootContainer) As BasicContainer(Of T)
            Dim _clone As New ContainerN(Of T, ContainerType)
            For Each _container As ContainerType In _containers
                ' Each sub-container is cloned with the same root_container, in the same order.
                ' The clones are added straight to the list without HookHandlers.
                _clone._containers.Add(CType(_container.Clone(root_container), ContainerType))
            Next
            Return _clone
        End Function

#End Region

        Default Public Overloads ReadOnly Property Occupied(ByVal u As UInteger) As Boolean
            Get
                Dim _container_index As UInteger = 0
                Dim _container As ContainerType = Nothing
                Dim index As Integer
                index = ContainerIndex(u, _container, _container_index)
                If index = -1 Then
                Else
                    Return _container(index)
                End If
            End Get
        End Property


        Public Overrides Function _available_index(ByVal idx As UInteger, ByVal phase As ElectricalOMCommon.Elements.Phase) As Boolean
            Dim _container As ContainerType = Nothing
            Dim _container_index As UInteger = 0
            ContainerIndex(idx, _container, _container_index)
            Return _container._available_index(idx, phase)
        End Function
        Public Function _container_index_from_element_index(ByVal _index As UInteger) As UInteger
            Dim _container As ContainerType = Nothing
            Dim _container_index As UInteger = 0
            Return ContainerIndex(_index, _container, _container_index)
        End Function
        ''' <summary>
        ''' Make the containers same to Container
        ''' </summary>
        Public Sub CaptureDimensions(ByVal _from_container As ContainerN(Of T, ContainerType))
            ' Adds one new container per source container, in source order, after any containers
            ' already held. Existing ones are kept.
            For Each _container As ContainerType In _from_container._containers
                AddContainer()
                _containers.Last._resize(_container.Length - 1)

            Next
        End Sub
        Public Sub AddContainer(ByVal index As UInteger)
            Dim _container As New ContainerType
            _container._resize(_default_capacity)
            HookHandlers(_container)
            _containers.Insert(index, _container)
            ' Containers after the insertion point now start at different global positions, so
            ' their coordinates are reset. Nothing is reset when the new container is last.
            For u As Integer = index + 1 To _containers.Count - 1
                _reset_coords(u, Nothing)
            Next
        End Sub
        Public Sub AddContainer()
            Dim _container As New ContainerType
            ' Every new sub-container starts at _default_capacity and is hooked, so its resizes
            ' update this collection.
            _container._resize(_default_capacity)
            HookHandlers(_container)
            _containers.Add(_container)
        End Sub

        Public Sub RemoveContainer(ByVal index As UInteger)
            Dim _container As ContainerType = _containers.Item(index)
            ' The handler is removed first, so the detached container no longer notifies this
            ' collection. Containers after it move down one place.
            RemoveHandlers(_container)
            _containers.RemoveAt(index)
        End Sub
#Region "Shift up down"
        Public Overrides Sub _shift_down(ByVal index As UInteger, Optional ByVal reset_coords As Boolean = True)
            Throw New NotImplementedException()
        End Sub
        Public Overrides Sub _shift_up(ByVal index As UInteger, Optional ByVal reset_coords As Boolean = True)
            Throw New NotImplementedException()
        End Sub
#End Region

        Public Overrides Sub _reset_coords(Optional ByVal index As UInteger = 0, Optional ByVal top As Object = Nothing)
            Throw New NotImplementedException()
        End Sub
        Public Overrides Sub _reset_coords_no_order(Optional ByVal index As UInteger = 0, Optional ByVal top As Object = Nothing)
            Throw New NotImplementedException()
        End Sub

        ''' <summary>
        ''' Only containers after the resized one change global positions, so coordinates are reset
        ''' from the next index. If the sender is not in the list, IndexOf gives -1 and the reset
        ''' starts at 0.
        ''' </summary>
        Public Sub _container_resized_handler(ByVal _new_size As UInteger, ByVal _container As Container(Of T))
            Dim _index As Integer = _containers.IndexOf(_container)
            _reset_coords(_index + 1)
            _raise_resized(_new_size, _container)
        End Sub
#Region "Handlers for resize Coords"
        'Do not remover those functions Compiler error
        Private Function _container_resized_lambda() As ResizedEventHandler
            Return AddressOf _container_resized_handler
        End Function


#End Region
        Public Sub HookHandlers(ByVal container As ContainerType)
            AddHandler container.Resized, _container_resized_lambda()

        End Sub
        Public Sub RemoveHandlers(ByVal container As ContainerType)
            ' .NET delegates compare equal by target and method, so a fresh AddressOf delegate
            ' removes the one added in HookHandlers.
            RemoveHandler container.Resized, _container_resized_lambda()
        End Sub
        ''' <summary>
        ''' Maps a global position to a sub-container by adding up lengths in list order. Returns
        ''' the position inside that sub-container and sets _container and _number_container to it.
        ''' With lengths 4 and 6, global 7 gives container 1 and local 3. Returns -1 when index is
        ''' at or past the total length.
        ''' </summary>
        Public Function ContainerIndex(ByVal index As UInteger, ByRef _container As ContainerType,
        Optional ByRef _number_container As UInteger = 0) As Integer
            Dim x As UInteger = _containers.Count - 1
            Dim _curr_ub, _prev_ub As UInteger
            _number_container = 0

            While _number_container <= x
                _container = _containers(_number_container)
                _curr_ub += _container.Length
                ' _curr_ub already includes this container and _prev_ub does not, so index -
                ' _prev_ub is local to this container.
                If (index < _curr_ub) Then
                    Return index - _prev_ub
                End If
                _prev_ub += _container.Length
                _number_container += 1
            End While
            Return -1
        End Function 'ContainerIndex
        Public Overrides ReadOnly Property Collapsed(ByVal idx As Object) As Object
            Get
                Dim _container_index As UInteger = 0
                Dim _container As ContainerType = Nothing
                Dim index As Integer
                index = ContainerIndex(CType(idx, UInteger), _container, _container_index)
                If index = -1 Then
                Else
                    Return _container.Collapsed(index)
                End If
            End Get
        End Property
        Public Overloads Overrides Property Item(ByVal idx As UInteger) As T
            Get
                Dim _container_index As UInteger = 0
                Dim _container As ContainerType = Nothing
                Dim index As Integer
                index = ContainerIndex(idx, _container, _container_index)
                If index = -1 Then
                    ' An out-of-range global position returns Nothing instead of throwing.
                    Return Nothing
                Else
                    Return _container.Item(index)
                End If
            End Get
            Set(ByVal value As T)
                Dim _container_index As UInteger = 0
                Dim _container As ContainerType = Nothing
                Dim index As Integer
                index = ContainerIndex(idx, _container, _container_index)
                If index = -1 Then
                Else
                    _container.Item(index) = value
                End If
            End Set
        End Property
#Region "Q/NoQ/ Extend Collapse"

        Public Overrides Sub Collapse(ByVal idx As UInteger)
            Dim _container_index As UInteger = 0
            Dim _container As ContainerType = Nothing
            Dim index As Integer
            index = ContainerIndex(idx, _container, _container_index)
            If index = -1 Then
            Else
                _container.Collapse(index)
            End If
        End Sub
        Public Overrides Sub Expand(ByVal idx As UInteger)
            Dim _container_index As UInteger = 0
            Dim _container As ContainerType = Nothing
            Dim index As Integer
            index = ContainerIndex(idx, _container, _container_index)
            If index = -1 Then
            Else
                _container.Expand(index)

            End If
        End Sub
#End Region

#Region "Add Handling"
        Public Overrides Function _first_available_index(ByVal ph As ElectricalOMCommon.Elements.Phase) As Integer
            Dim _container As ContainerType = Nothing
            Dim _container_index As UInteger = 0
            Return _first_available_index(ph, _container, _container_index)
        End Function
        ''' <summary>
        ''' Scans sub-containers in list order and takes the first slot that accepts the phase. The
        ''' return value is global, and _container_index gets the local slot. With a first container
        ''' of length 5, local slot 2 of the second container returns 7.
        ''' </summary>
        Public Function _first_available_index(ByVal ph As ElectricalOMCommon.Elements.Phase, ByRef _container As ContainerType, ByRef _container_index As UInteger) As Integer
            Dim lb As Integer
            Dim i As Integer
            For Each _container In _containers
                For i = 0 To _container.Length - 1
                    If _container._available_index(i, ph) Then
                        _container_index = i
                        Return i + lb
                    End If
                Next
                lb += _container.Length
            Next
            Return -1
        End Function
        Public Overrides Function Add(ByVal obj As T) As Integer
            ' These ByRef outputs are filled by _first_available_index. The insert uses the local
            ' index, while the caller gets the global one.
            Dim _container As ContainerType = Nothing 'must set __container_index and __container_index = 0
            Dim _container_index As UInteger = 0
            Dim index As Integer = _first_available_index(obj.Phase, _container, _container_index)
            If index = -1 Then
                ' Raised when no slot in any sub-container accepts the circuit's phase, so the
                ' object is not inserted.
                Throw New System.Exception("There is no available way for this circuit.")
            End If
            _container.Insert(_container_index, obj)
            ' The add event carries the local index and the sub-container, not the global
            ' position.
            _raise_add(_container_index, obj, _container)

            Return index
        End Function
        Public Overrides Sub Insert(ByVal idx As UInteger, ByVal obj As T)
            Dim _container_index As UInteger = 0
            Dim _container As ContainerType = Nothing
            Dim index As Integer = ContainerIndex(idx, _container, _container_index)
            If index = -1 Then
            Else
                _container.Insert(index, obj)
                _raise_add(index, obj, _container)
            End If
        End Sub
#End Region

#Region "Q/NoQ"
        Public Overrides Sub Q(ByVal idx As UInteger, ByVal obj As T)
            Dim _container_index As UInteger = 0
            Dim _container As ContainerType = Nothing
            Dim index As Integer = ContainerIndex(idx, _container, _container_index)
            If index = -1 Then
            Else
                _container.Q(index, obj)
            End If
        End Sub
        Public Overrides Sub NoQ(ByVal idx As UInteger)
            Dim _container_index As UInteger = 0
            Dim _container As ContainerType = Nothing
            Dim index As Integer = ContainerIndex(idx, _container, _container_index)
            If index = -1 Then
            Else
                _container.NoQ(index)
            End If
        End Sub

        Public Overrides Sub NoQWithoutCount(ByVal idx As UInteger)
            Throw New NotImplementedException()
        End Sub
#End Region


#Region "Remove"
        Public Overrides Sub Remove(ByVal obj As T)
            Dim index As Integer
            Dim _container_index As UInteger = 0
            Dim _container As ContainerType = Nothing
            index = _index_of(obj, _container, _container_index)
            If index = -1 Then
            Else
                ' _index_of returns the global index, but removal within the sub-container needs
                ' the local one in _container_index.
                _container.RemoveAt(_container_index)
                _raise_remove(_container_index, obj, _container)
            End If
        End Sub
        Public Overrides Sub RemoveAt(ByVal idx As UInteger)
            Dim _container_index As UInteger = 0
            Dim _container As ContainerType = Nothing
            Dim index As Integer = ContainerIndex(idx, _container, _container_index)
            If index = -1 Then
            Else
                ' The object is read before removal so the remove event can still carry it.
                Dim obj As T = _container._store(index)
                _container.RemoveAt(index)
                _raise_remove(index, obj, _container)
            End If
        End Sub

#End Region


#Region "Candidates for Inheriting"

        ''' <summary>
        ''' Returns the first match, searching sub-containers in list order, as a global index.
        ''' _container_index receives the position inside the matching sub-container.
        ''' </summary>
        Public Function _index_of(ByVal obj As T, Optional ByRef _container As ContainerType = Nothing, Optional ByRef _container_index As UInteger = 0, Optional ByRef _number_container As UInteger = 0) As Integer
            Dim x As UInteger = _containers.Count - 1
            Dim index As Integer
            Dim lb
            _number_container = 0

            While _number_container <= x
                _container = _containers(_number_container)
                index = _container.IndexOf(obj)
                If index <> -1 Then
                    _container_index = index
                    Return (index + lb)
                End If
                ' lb accumulates the lengths of the sub-containers already searched and is the
                ' global offset of the next one.
                lb += _container.Length
                _number_container += 1
            End While
            Return -1
        End Function 'IndexOf
#End Region
#Region "Candidates for Overiding"

        Public Overrides Sub _copy_fields(ByVal cp As BasicContainer(Of T))

            Throw New NotImplementedException
        End Sub

        Public Overrides Function IndexOf(ByVal obj As T) As Integer
            Return _index_of(obj)
        End Function

        Public Overrides Function ElementAt(ByVal idx As Integer) As T
            Dim _container_index As UInteger = 0
            Dim _container As ContainerType = Nothing
            Dim index As Integer
            index = ContainerIndex(idx, _container, _container_index)
            If index = -1 Then
            Else
                Return _container.ElementAt(index)
            End If
        End Function

        ''' <summary>
        ''' Builds a snapshot list, so enumeration reflects contents at call time and is not
        ''' affected by later changes to the sub-containers.
        ''' </summary>
        Public Overrides Function GetEnumerator() As System.Collections.Generic.IEnumerator(Of T)
            Dim _tl As New List(Of T)
            For Each _container As ContainerType In _containers
                _tl.AddRange(_container)
            Next
            Return _tl.GetEnumerator
        End Function

        Public Overrides Function GetEnumerator_() As System.Collections.IEnumerator
            Dim _tl As New List(Of T)
            For Each _container As ContainerType In _containers
                _tl.AddRange(_container.GetEnumerator_())
            Next
            Return _tl.GetEnumerator
        End Function
#End Region
#Region "Container-level Resize"
        ''' <summary>
        ''' Resizes one sub-container chosen by its place in the list, not by a global position.
        ''' </summary>
        Public Overridable Overloads Sub _resize(ByVal container_index As UInteger, ByVal u As UInteger)
            Dim _container As ContainerType = _containers(container_index)
            _container._resize(u)
        End Sub
        Public Overrides Sub _resize(ByVal u As UInteger)
            ' Only the last sub-container is resized. Earlier ones keep their lengths.
            Dim _container As ContainerType = _containers.Last
            _container._resize(u)
        End Sub
#End Region

#Region "Collection Properties"
        ''' <summary>
        ''' Total of all sub-container lengths, which is the range of valid global positions.
        ''' </summary>
        Public Overrides ReadOnly Property Length() As UInteger
            Get
                Dim _l_ As UInteger
                For Each _container As ContainerType In _containers
                    _l_ += _container.Length
                Next
                Return _l_
            End Get
        End Property


        Public Overrides ReadOnly Property _ModulesCount() As UInteger
            Get
                ' Builds the full Modules array on every call.
                Return Modules.Length
            End Get
        End Property

        Public Overrides ReadOnly Property Modules() As T()
            Get
                Dim _tmp_total_list As New List(Of T)
                For Each __container In _containers
                    _tmp_total_list.AddRange(__container.Modules)
                Next
                Return _tmp_total_list.ToArray
            End Get
        End Property

        Public Overrides ReadOnly Property ActualModules() As T()
            Get
                Dim _tmp_total_list As New List(Of T)
                For Each __container In _containers
                    _tmp_total_list.AddRange(__container.ActualModules)
                Next
                Return _tmp_total_list.ToArray
            End Get
        End Property


        Public Overrides ReadOnly Property Store() As T()
            Get
                Dim _tmp_total_list As New List(Of T)
                For Each __container In _containers
                    _tmp_total_list.AddRange(__container.Store)
                Next
                Return _tmp_total_list.ToArray
            End Get
        End Property


        Public Overrides ReadOnly Property ActualStore() As T()
            Get
                Dim _tmp_total_list As New List(Of T)
                For Each __container In _containers
                    _tmp_total_list.AddRange(__container.ActualStore)
                Next
                Return _tmp_total_list.ToArray
            End Get
        End Property


#End Region

    End Class

End Namespace
