' Sets the contract for containers of circuit objects: subclasses supply the storage, indexing,
' slot, coordinate and shifting operations as MustOverride members. A few Overridable convenience
' members are written only in terms of those abstract ones, so they work on any subclass without
' more code. Protected raisers fire the Resized, Removed and Added events, each in one form that
' names Me as the source and one form that lets the caller pass the container to report.
Imports PelmeRa.Primitives

Namespace Groups
    ''' <summary>
    ''' Basic Container class for Circuit classes
    ''' </summary>
    Partial Public MustInherit Class BasicContainer(Of T As {Class, CircuitOM})
        Implements IEnumerable(Of T)

        ' The members every container (Container, ContainerN) gives.
        Public MustOverride ReadOnly Property ActualModules() As T()
        Public MustOverride ReadOnly Property ActualStore() As T()
        Public MustOverride Function Add(ByVal obj As T) As Integer
        Public MustOverride Sub Clear()
        Public MustOverride Function Clone(root_container As RootContainer) As BasicContainer(Of T)
        Public MustOverride Sub Collapse(ByVal idx As UInteger)
        Public MustOverride ReadOnly Property Collapsed(ByVal idx As Object) As Object
        Public MustOverride Function ElementAt(idx As Integer) As T
        Public MustOverride Sub Expand(ByVal idx As UInteger)
        ''' <summary>
        ''' The generic enumerator meets IEnumerable(Of T); VB cannot overload on return type alone,
        ''' so the non-generic enumerator gets the separate name GetEnumerator_.
        ''' </summary>
        Public MustOverride Function GetEnumerator() As System.Collections.Generic.IEnumerator(Of T) Implements IEnumerable(Of T).GetEnumerator
        Public MustOverride Function GetEnumerator_() As System.Collections.IEnumerator Implements IEnumerable.GetEnumerator
        Public MustOverride Function IndexOf(ByVal obj As T) As Int32
        Public MustOverride Sub InitializeFrom(ByVal cp As Groups.BasicContainer(Of T))
        Public MustOverride Sub Insert(ByVal idx As UInteger, ByVal obj As T)
        Default Public MustOverride Property Item(idx As UInteger) As T
        Public MustOverride ReadOnly Property Length() As UInteger
        Public MustOverride ReadOnly Property Modules() As T()
        Public MustOverride Sub NoQ(ByVal idx As UInt32)
        Public MustOverride Sub NoQWithoutCount(idx As UInteger)
        Public MustOverride Sub Q(ByVal idx As UInt32, ByVal obj As T)
        Public MustOverride Sub QClone(_container As WaysContainer(Of T))
        Public MustOverride Sub Remove(ByVal obj As T)
        Public MustOverride Sub RemoveAt(ByVal idx As UInteger)
        Public MustOverride Function ShallowCopy() As BasicContainer(Of T)
        Public MustOverride ReadOnly Property Store() As T()
        Public MustOverride ReadOnly Property _ModulesCount() As UInteger
        Public MustOverride Function _available_index(ByVal idx As UInteger, ByVal phase As ElectricalOMCommon.Elements.Phase) As Boolean
        Public MustOverride Sub _copy_fields(cp As BasicContainer(Of T))
        Public MustOverride Function _first_available_index(ph As ElectricalOMCommon.Elements.Phase) As Integer
        Public MustOverride Sub _reset_coords(Optional ByVal index As UInt32 = 0, Optional ByVal top As Object = Nothing)
        Public MustOverride Sub _reset_coords_no_order(Optional index As UInteger = 0, Optional top As Object = Nothing)
        Public MustOverride Sub _resize(ByVal u As UInteger)
        Public MustOverride Sub _shift_down(ByVal index As UInteger, Optional ByVal reset_coords As Boolean = True)
        Public MustOverride Sub _shift_up(ByVal index As UInteger, Optional ByVal reset_coords As Boolean = True)
        Public MustOverride Sub _transfer_from(_old_container As BasicContainer(Of T), _old_index As UInt32, _new_index As UInt32)

        ''' <summary>
        ''' In this base, AddAt is the same as Insert; a subclass can override it to make the two
        ''' differ.
        ''' </summary>
        Public Overridable Sub AddAt(ByVal idx As UInteger, ByVal obj As T)
            Insert(idx, obj)
        End Sub
        ''' <summary>
        ''' Clearing a slot is delegated to NoQ, so it behaves however the subclass implements NoQ.
        ''' </summary>
        Public Overridable Sub ClearSlot(ByVal idx As UInteger)
            NoQ(idx)
        End Sub
        ''' <summary>
        ''' The base version is identical to Insert; the "silently" distinction only exists if a
        ''' subclass overrides this.
        ''' </summary>
        Public Overridable Sub InsertSilently(idx As UInteger, obj As T)
            Insert(idx, obj)
        End Sub
        ''' <summary>
        ''' The base version is identical to RemoveAt until a subclass overrides it.
        ''' </summary>
        Public Overridable Sub RemoveSilently(idx As UInteger)
            RemoveAt(idx)
        End Sub

        ''' <summary>
        ''' Event RasieResized
        ''' </summary>
        Protected Overridable Sub _raise_resized(u As UInteger)
            ' When _suppress_event is True, this overload returns before raising anything. The
            ' two-argument overload below has no such check, so calling it directly still raises
            ' Resized.
            If _suppress_event = True Then Exit Sub
            ' Reports this container as the source by forwarding Me to the two-argument overload.
            _raise_resized(u, Me)
        End Sub

        ''' <summary>
        ''' Event raise Resized
        ''' </summary>
        ''' <param name="u">Value of Available space of the basic container </param>
        Protected Overridable Sub _raise_resized(u As UInteger, ByVal _container As BasicContainer(Of T))
            ' The caller's choice of container is what event handlers receive, which need not be
            ' Me.
            RaiseEvent Resized(u, _container)
        End Sub

        ''' <summary>
        ''' Event rise remove
        ''' </summary>
        ''' <param name="u">Value of Available space of the basic container internal collection</param>
        ''' <param name="item">Item removed form basic container</param>
        Protected Overridable Sub _raise_remove(u As UInteger, ByVal item As T)
            ' Unlike the one-argument resize raiser, this does not look at _suppress_event.
            RaiseEvent Removed(u, item, Me)
        End Sub

        Protected Overridable Sub _raise_remove(u As UInteger, ByVal item As T, ByVal _container As BasicContainer(Of T))
            ' Lets the caller name a container other than Me as the source of the removal.
            RaiseEvent Removed(u, item, _container)
        End Sub

        ''' <summary>
        ''' Raises Added with Me as the source, without looking at _suppress_event.
        ''' </summary>
        Protected Overridable Sub _raise_add(u As UInteger, ByVal item As T)
            RaiseEvent Added(u, item, Me)
        End Sub

        ''' <summary>
        ''' Lets the caller name a container other than Me as the source of the addition.
        ''' </summary>
        Protected Overridable Sub _raise_add(u As UInteger, ByVal item As T, ByVal _container As BasicContainer(Of T))
            RaiseEvent Added(u, item, _container)
        End Sub
    End Class
End Namespace
