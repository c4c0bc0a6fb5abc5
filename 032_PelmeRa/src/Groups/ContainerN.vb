Imports ElectricalOMCommon.Elements


Namespace Groups
<Serializable>
Public Class ContainerN(Of T As {Class, Primitives.CircuitOM}, ContainerType As {Container(Of T), New})
    Inherits BasicContainer(Of T)

    Public Overrides Sub Clear()
        ' Each group is emptied, but the groups themselves stay in the list.
        For Each c As ContainerType In _containers
            c.Clear()
        Next
    End Sub

    ''' <summary>
    ''' Groups are cloned in their existing order, so each global index maps to the same slot in the
    ''' copy.
    ''' </summary>
    Public Overrides Function Clone(root_container As RootContainer) As BasicContainer(Of T)
        Dim nContainery As New ContainerN(Of T, ContainerType)
        For Each c As ContainerType In _containers
            nContainery._containers.Add(CType(c.Clone(root_container), ContainerType))
        Next
        Return nContainery
    End Function

    Protected _containers As New List(Of ContainerType)

    Public Sub New()
        MyBase.New
        Initialize()
    End Sub
    Public Sub Initialize()

    End Sub

    ''' <summary>
    ''' An index past the total length falls through and reads as False.
    ''' </summary>
    Default Public ReadOnly Property Occupied(u As UInteger) As Boolean
        Get
            Dim container_element As ContainerType
            Dim container_index As Integer = ContainerIndex(u, container_element)
            If container_index <> -1 Then
                Return container_element(container_index)
            End If
        End Get
    End Property

    Public Overrides Function _available_index(idx As UInteger, phase As Phase) As Boolean
        Dim ctref As ContainerType
        ContainerIndex(idx, ctref)
        Return ctref._available_index(idx, phase)
    End Function

    Public Function _container_index_from_element_index(_index As UInteger) As UInteger
        Dim ctref As ContainerType
        Return ContainerIndex(_index, ctref)
    End Function

    Public Sub CaptureDimensions(_from_container As ContainerN(Of T, ContainerType))
        For Each fcontainer As ContainerType In _from_container._containers
            AddContainer()
            ' One group is appended per source group, after any groups that already exist.
            Me._containers.Last._resize(fcontainer.Length - 1)
        Next
    End Sub

    Public Sub AddContainer(index As UInteger)
        Dim nc As New ContainerType
        nc._resize(_default_capacity())

        HookHandlers(nc)
        _containers.Insert(index, nc)

        ' Every group after the inserted one has shifted position, so each of them is
        ' re-coordinated; appending needs none of this.
        For i As Integer = index + 1 To _containers.Count - 1
            _reset_coords(i)
        Next
    End Sub

    Public Sub AddContainer()
        Dim nc As New ContainerType
        nc._resize(_default_capacity())
        HookHandlers(nc)
        _containers.Add(nc)
    End Sub

    Public Sub RemoveContainer(index As UInteger)
        Dim c As ContainerType = _containers(index)
        ' The handler is detached first so a removed group can no longer raise resize
        ' notifications through this collection.
        RemoveHandlers(c)
        _containers.RemoveAt(index)
    End Sub

    Public Sub _container_resized_handler(_new_size As UInteger, _container As Container(Of T))
        Dim container_index As Integer = _containers.IndexOf(_container)
        ' Only the groups after the resized one can have moved, so re-coordination starts at the
        ' next position.
        _reset_coords(container_index + 1)
        _raise_resized(_new_size, _container)
    End Sub
    Public Sub HookHandlers(container As ContainerType)
        AddHandler container.Resized, AddressOf _container_resized_handler
    End Sub
    Public Sub RemoveHandlers(container As ContainerType)
        RemoveHandler container.Resized, AddressOf _container_resized_handler
    End Sub
    ''' <summary>
    ''' Maps a global slot index to the offset inside its group and returns that group by reference.
    ''' For group lengths 4 and 6, index 5 returns 1 in the second group. Returns -1 when the index
    ''' is past the total length.
    ''' </summary>
    Public Function ContainerIndex(index As UInteger, ByRef _container As ContainerType, Optional ByRef _number_container As UInteger = 0) As Integer
        Dim lastcumlength As UInteger
        Dim cumlength As UInteger
        For _number_container = 0 To _containers.Count - 1
            _container = _containers(_number_container)
            lastcumlength += _container.Length
            ' lastcumlength already includes the current group, while cumlength covers only the
            ' groups before it, so their difference is the offset inside this group.
            If index < lastcumlength Then Return index - cumlength
            cumlength += _container.Length
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Returns Nothing when the index is past the total length.
    ''' </summary>
    Public Overloads Overrides ReadOnly Property Collapsed(idx As Object) As Object
        Get
            Dim container_element As ContainerType
            Dim container_index As Integer = ContainerIndex(idx, container_element)
            If container_index <> -1 Then
                Return container_element.Collapsed(container_index)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Out-of-range reads return Nothing, and out-of-range writes are ignored.
    ''' </summary>
    Public Overloads Overrides Property Item(ByVal idx As UInteger) As T
        Get
            Dim container_element As ContainerType
            Dim container_index As Integer = ContainerIndex(idx, container_element)
            If container_index <> -1 Then
                Return container_element.Item(container_index)
            End If
        End Get
        Set(ByVal value As T)
            Dim container_element As ContainerType
            Dim container_index As Integer = ContainerIndex(idx, container_element)
            If container_index <> -1 Then
                container_element.Item(container_index) = value
            End If
        End Set
    End Property

    Public Overrides Sub Collapse(idx As UInteger)
        Dim container_element As ContainerType
        Dim container_index As Integer = ContainerIndex(idx, container_element)
        If container_index <> -1 Then
            container_element.Collapse(container_index)
        End If
    End Sub

    Public Overrides Sub Expand(idx As UInteger)
        Dim container_element As ContainerType
        Dim container_index As Integer = ContainerIndex(idx, container_element)
        If container_index <> -1 Then
            container_element.Expand(container_index)
        End If
    End Sub

    Public Overloads Overrides Function _first_available_index(ph As Phase) As Integer
        Dim container_element As ContainerType
        Dim container_index As UInteger
        Return _first_available_index(ph, container_element, container_index)
    End Function

    ''' <summary>
    ''' Scans groups in list order, so the lowest free global slot for the phase wins. The group and
    ''' the offset inside it come back by reference, and the global index is returned, or -1 when no
    ''' group has room.
    ''' </summary>
    Public Overloads Function _first_available_index(ph As Phase, ByRef _container As ContainerType, ByRef _container_index As UInteger) As Integer
        Dim cumlength As Integer
        For Each _container In _containers
            For i As Integer = 0 To _container.Length - 1
                If _container._available_index(i, ph) Then
                    _container_index = i
                    Return i + cumlength
                End If
            Next
            cumlength += _container.Length
        Next
        Return -1
    End Function

    Public Overloads Overrides Function Add(obj As T) As Integer
        Dim container_element As ContainerType
        Dim container_index As UInteger
        Dim index As Integer = _first_available_index(obj.Phase, container_element, container_index)
        ' Add refuses rather than growing a group when no slot fits the phase.
        If index = -1 Then Throw New Exception("There is no available way for this circuit.")
        container_element.Insert(container_index, obj)
        ' The event carries the offset inside the group and the group itself, not the global index
        ' that is returned.
        _raise_add(container_index, obj, container_element)
        Return index
    End Function

    ''' <summary>
    ''' An out-of-range index is ignored, so no event is raised.
    ''' </summary>
    Public Overloads Overrides Sub Insert(idx As UInteger, obj As T)
        Dim container_element As ContainerType
        Dim container_index As Integer = ContainerIndex(idx, container_element)
        If container_index <> -1 Then
            container_element.Insert(container_index, obj)
            _raise_add(container_index, obj, container_element)
        End If
    End Sub

    ''' <summary>
    ''' Places the circuit through AddAt without raising the add event.
    ''' </summary>
    Public Overrides Sub InsertSilently(idx As UInteger, obj As T)
        Dim container_element As ContainerType
        Dim container_index As Integer = ContainerIndex(idx, container_element)
        If container_index <> -1 Then
            container_element.AddAt(container_index, obj)
        End If
    End Sub

    ''' <summary>
    ''' Clears the slot through ClearSlot without raising the remove event.
    ''' </summary>
    Public Overrides Sub RemoveSilently(idx As UInteger)
        Dim container_element As ContainerType
        Dim container_index As Integer = ContainerIndex(idx, container_element)
        If container_index <> -1 Then
            container_element.ClearSlot(container_index)
        End If
    End Sub

    Public Overloads Overrides Sub Remove(obj As T)
        Dim container_element As ContainerType
        Dim container_index As UInteger
        If _index_of(obj, container_element, container_index) <> -1 Then
            container_element.RemoveAt(container_index)
            _raise_remove(container_index, obj, container_element)
        End If
    End Sub

    Public Overloads Overrides Sub RemoveAt(idx As UInteger)
        Dim container_element As ContainerType
        Dim container_index As Integer = ContainerIndex(idx, container_element)
        If container_index <> -1 Then
            ' The object is read before removal so the event can still report what was removed.
            Dim obj As T = container_element._store(container_index)
            container_element.RemoveAt(container_index)
            _raise_remove(container_index, obj, container_element)
        End If
    End Sub

    ''' <summary>
    ''' Returns the global index of the first group that contains obj. For group lengths 4 and 6, a
    ''' match at offset 2 of the second group gives 6.
    ''' </summary>
    Public Function _index_of(obj As T, Optional ByRef _container As ContainerType = Nothing, Optional ByRef _container_index As UInteger = 0, Optional ByRef _number_container As UInteger = 0) As Integer
        Dim index As Integer, cumlength As Object
        For _number_container = 0 To _containers.Count - 1
            _container = _containers(_number_container)
            index = _container.IndexOf(obj)
            If index <> -1 Then
                _container_index = index
                Return index + cumlength
            End If
            cumlength += _container.Length
        Next
        Return -1
    End Function

    Public Overloads Overrides Function IndexOf(obj As T) As Integer
        Dim _container As ContainerType = Nothing
        Dim _container_index As UInteger = 0
        Dim _number_container As UInteger = 0
        Return _index_of(obj, _container, _container_index, _number_container)
    End Function

    Public Overrides Function ElementAt(idx As Integer) As T
        Dim container_element As ContainerType
        Dim container_index As Integer = ContainerIndex(idx, container_element)
        If container_index <> -1 Then
            Return container_element.ElementAt(container_index)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Copies every group into a new list, so circuits added or removed after enumeration starts
    ''' are not seen.
    ''' </summary>
    Public Overrides Function GetEnumerator() As Collections.Generic.IEnumerator(Of T)
        Dim lst As New List(Of T)
        For Each container In _containers
            lst.AddRange(CType(container, IEnumerable(Of T)))
        Next
        Return lst.GetEnumerator
    End Function
    Public Overrides Function GetEnumerator_() As IEnumerator
        Dim lst As New List(Of T)
        For Each container In _containers
            lst.AddRange(container.GetEnumerator_)
        Next
        Return lst.GetEnumerator
    End Function

    Public Overridable Overloads Sub _resize(container_index As UInteger, u As UInteger)
        _containers(container_index)._resize(u)
    End Sub
    ''' <summary>
    ''' Only the last group is resized, and an empty group list makes Last throw.
    ''' </summary>
    Public Overloads Overrides Sub _resize(u As UInteger)
        _containers.Last._resize(u)
    End Sub

    ''' <summary>
    ''' The sum of all group lengths, which is 0 when there are no groups.
    ''' </summary>
    Public Overrides ReadOnly Property Length As UInteger
        Get
            For Each container In _containers
                Length += container.Length
            Next
        End Get
    End Property

    Public Overrides ReadOnly Property _ModulesCount As UInteger
        Get
            ' Builds the full module array on every call just to count it.
            Return Modules.Length
        End Get
    End Property

    Public Overrides ReadOnly Property Modules As T()
        Get
            Dim lst As New List(Of T)
            For Each container In _containers
                lst.AddRange(container.Modules)
            Next
            Return lst.ToArray
        End Get
    End Property

    Public Overrides ReadOnly Property ActualModules As T()
        Get
            Dim lst As New List(Of T)
            For Each container In _containers
                lst.AddRange(container.ActualModules)
            Next
            Return lst.ToArray
        End Get
    End Property

    Public Overrides ReadOnly Property Store As T()
        Get
            Dim lst As New List(Of T)
            For Each container In _containers
                lst.AddRange(container.Store)
            Next
            Return lst.ToArray
        End Get
    End Property

    Public Overrides ReadOnly Property ActualStore As T()
        Get
            Dim lst As New List(Of T)
            For Each container In _containers
                lst.AddRange(container.ActualStore)
            Next
            Return lst.ToArray
        End Get
    End Property

End Class
End Namespace
