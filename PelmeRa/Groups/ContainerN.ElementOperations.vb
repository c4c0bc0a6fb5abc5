' Element operations for the composite container. Each one turns an overall index into one child's
' local index through ContainerIndex and then hands the work to that child. Add works differently:
' _first_available_index finds the first slot whose child accepts the circuit's phase, the circuit
' is inserted there, and the add event gets the local index and the child. Removal finds the child
' either by object through _index_of or by overall index, and raises the remove event the same
' way. Whole-collection views such as Length, Modules and Store visit the children in list order,
' so their results follow that order.
Namespace Groups
    Partial Public Class ContainerN(Of T As {Class, Primitives.CircuitOM}, ContainerType As {Container(Of T), New})
        Inherits BasicContainer(Of T)

        Public Sub New()
            ' The list must exist before Initialize or any AddContainer call uses it.
            _containers = New List(Of ContainerType)
            Initialize()
        End Sub

        Public Overrides Sub InitializeFrom(ByVal cp As BasicContainer(Of T))
            Throw New NotImplementedException()
        End Sub

#Region "TRANSFER + Q/ NoQ + CLone"
        Public Overrides Sub _transfer_from(ByVal _old_container As BasicContainer(Of T), ByVal _old_index As UInteger, ByVal _new_index As UInteger)
            Throw New NotImplementedException()
        End Sub

#End Region

#Region "Quick Clone"


        Public Overrides Sub QClone(ByVal _container As WaysContainer(Of T))
            Throw New NotImplementedException()
        End Sub

        Public Overrides Function ShallowCopy() As BasicContainer(Of T)
            Throw New NotImplementedException()
        End Function

        ''' <summary>
        ''' The new composite gets its own empty child list from its constructor. It then receives
        ''' one clone per child in the same order, so child numbers match between the original and
        ''' the clone.
        ''' </summary>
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

        ''' <summary>
        ''' Default property. It finds the owning child through ContainerIndex and returns that
        ''' child's default property at the local index. With children of 6 and 12, Occupied(8)
        ''' reads slot 2 of the second child. An index past the end falls through the empty branch,
        ''' so the getter returns False, the Boolean default.
        ''' </summary>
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
        ''' <summary>
        ''' Returns what ContainerIndex returns, which is the local index inside the owning child.
        ''' The child and child number that ContainerIndex outputs are not passed back. For overall
        ''' index 8 with children of 6 and 12, this gives 2.
        ''' </summary>
        Public Function _container_index_from_element_index(ByVal _index As UInteger) As UInteger
            Dim _container As ContainerType = Nothing
            Dim _container_index As UInteger = 0
            Return ContainerIndex(_index, _container, _container_index)
        End Function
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
#Region "Handlers for resize Coords"


#End Region
        ''' <summary>
        ''' idx arrives as Object and is converted to UInteger before the lookup. Past the end, the
        ''' getter falls through and returns Nothing.
        ''' </summary>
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
        ''' <summary>
        ''' Reads and writes both go to the owning child at the local index, found the same way as
        ''' in Occupied.
        ''' </summary>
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
                ' An overall index at or past Length makes the setter leave every child unchanged.
                If index = -1 Then
                Else
                    _container.Item(index) = value
                End If
            End Set
        End Property
#Region "Q/NoQ/ Extend Collapse"

        ''' <summary>
        ''' Collapse and Expand both translate the overall index and act on the owning child. An
        ''' index past the end has no effect.
        ''' </summary>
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
        ''' <summary>
        ''' Keeps the base signature by discarding the child and local index that the three-argument
        ''' overload reports. Only the overall index, or -1, comes back.
        ''' </summary>
        Public Overrides Function _first_available_index(ByVal ph As ElectricalOMCommon.Elements.Phase) As Integer
            Dim _container As ContainerType = Nothing
            Dim _container_index As UInteger = 0
            Return _first_available_index(ph, _container, _container_index)
        End Function
        Public Overrides Function Add(ByVal obj As T) As Integer
            ' These ByRef outputs are filled by _first_available_index. The insert uses the local
            ' index, while the caller gets the global one.
            Dim _container As ContainerType = Nothing 'must set __container_index and __container_index = 0
            Dim _container_index As UInteger = 0
            ' With children of 6 and 12 where only slot 2 of the second child accepts the phase,
            ' index becomes 8 and _container_index becomes 2.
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
        ''' <summary>
        ''' Here the caller chooses the position as an overall index, which becomes a local index
        ''' for the child and for the add event. Any idx at or past Length does nothing, so this
        ''' cannot append after the last slot.
        ''' </summary>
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
        ''' <summary>
        ''' Q and NoQ forward to the owning child at the local index. Past the end they do nothing.
        ''' </summary>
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
        ''' <summary>
        ''' _index_of searches the children in list order, so only the occurrence in the first child
        ''' that holds obj is removed. If no child holds it, nothing happens and no event is raised.
        ''' </summary>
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
        ''' <summary>
        ''' Removal by overall index. The event carries the local index and the child, matching
        ''' Remove and Add.
        ''' </summary>
        Public Overrides Sub RemoveAt(ByVal idx As UInteger)
            Dim _container_index As UInteger = 0
            Dim _container As ContainerType = Nothing
            Dim index As Integer = ContainerIndex(idx, _container, _container_index)
            If index = -1 Then
            Else
                ' The object is read before removal so the remove event can still carry it.
                Dim removedItem As T = _container._store(index)
                _container.RemoveAt(index)
                _raise_remove(index, removedItem, _container)
            End If
        End Sub

#End Region


#Region "Candidates for Inheriting"

#End Region
#Region "Candidates for Overiding"


        ''' <summary>
        ''' ElementAt takes a signed index, which is converted to UInt32 when it is passed to
        ''' ContainerIndex. Past the end the function falls through and returns Nothing.
        ''' </summary>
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
#End Region
#Region "Container-level Resize"
        ''' <summary>
        ''' Needs at least one child, because Last throws InvalidOperationException on an empty
        ''' list. With children of 6 and 12, only the second child is touched.
        ''' </summary>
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
                ' Sums as UInteger. With children of 6 and 12 the total is 18, so valid overall
                ' indices run from 0 to 17, matching where ContainerIndex stops returning -1.
                Dim _l_ As UInteger
                For Each _container As ContainerType In _containers
                    _l_ += _container.Length
                Next
                Return _l_
            End Get
        End Property

        Public Overrides ReadOnly Property Modules() As T()
            Get
                ' Concatenates each child's Modules in list order. _ModulesCount counts this
                ' array, so every count rebuilds it.
                Dim _tmp_total_list As New List(Of T)
                For Each __container In _containers
                    _tmp_total_list.AddRange(__container.Modules)
                Next
                Return _tmp_total_list.ToArray
            End Get
        End Property

        ''' <summary>
        ''' Built the same way as Modules, from each child's ActualModules.
        ''' </summary>
        Public Overrides ReadOnly Property ActualModules() As T()
            Get
                Dim _tmp_total_list As New List(Of T)
                For Each __container In _containers
                    _tmp_total_list.AddRange(__container.ActualModules)
                Next
                Return _tmp_total_list.ToArray
            End Get
        End Property


        ''' <summary>
        ''' Store and ActualStore concatenate the children's arrays the same way, so the first
        ''' child's entries always come before the second's.
        ''' </summary>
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
