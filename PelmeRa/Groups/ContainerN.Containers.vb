' Treats several child containers as one sequence of slots, addressed by a single flat index that
' runs through the children in list order. ContainerIndex and the search methods turn a flat index
' into a child and a local index by adding up the children's lengths. Each child added through
' AddContainer has its Resized event wired to _container_resized_handler, which calls
' _reset_coords and then raises this group's own resized event. RemoveContainer unhooks the
' handler before the child leaves the list.
Option Explicit On
Imports MiviTro.Geometry
Imports System.Runtime.Serialization.Formatters
Imports ElectricalOMCommon.Elements
Imports PelmeRa.Components
Imports PelmeRa.Primitives

Namespace Groups
    Partial Public Class ContainerN(Of T As {Class, CircuitOM}, ContainerType As {Container(Of T), New})
        Inherits BasicContainer(Of T)

#Region "InitializeFrom"
#End Region

#Region "Containers-Positions-Paths Objects"

        ''' <summary>
        ''' Maps the flat index to its child and local index, then asks that child; an index past
        ''' the last child gives False instead of an error.
        ''' </summary>
        Public Overrides Function _available_index(idx As UInteger, phase As Phase) As Boolean
            Dim the_cont As ContainerType
            Dim idx_ As UInt32
            Dim i As Int32 = Me.ContainerIndex(idx, the_cont, idx_)
            If i = -1 Then Return False
            Return the_cont._available_index(CUInt(i), phase)
        End Function

        ''' <summary>
        ''' Appends one new child for each child of the source group and resizes it to one less than
        ''' that source child's Length, so the layout is copied but not the contents.
        ''' </summary>
        Public Sub CaptureDimensions(_from_container As ContainerN(Of T, ContainerType))
            For Each c In _from_container._containers
                Me.AddContainer()
                Dim lst As ContainerType = Me._containers.Last
                lst._resize(CUInt(c.Length - 1))
            Next
        End Sub

        ''' <summary>
        ''' Inserting shifts every later child one place, so _reset_coords is called for each
        ''' position after the new one.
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
        ''' <summary>
        ''' Appending adds a child at the end, with nothing after it, so no coordinates are reset
        ''' here.
        ''' </summary>
        Public Sub AddContainer()
            Dim c As New ContainerType 'Create a new positions container for paths
            c._resize(_default_capacity)
            Me.HookHandlers(c)
            Me._containers.Add(c)
        End Sub
        ''' <summary>
        ''' Handlers are removed before RemoveAt so the detached child no longer calls back into
        ''' this group.
        ''' </summary>
        Public Sub RemoveContainer(ByVal index As UInteger)
            Dim c As ContainerType = Me._containers(CInt(index))
            Me.RemoveHandlers(c)
            Me._containers.RemoveAt(CInt(index))
        End Sub


        ''' <summary>
        ''' Receives any hooked child's Resized event. It finds that child's position and passes the
        ''' next position to _reset_coords before forwarding the new size. If the child is not in
        ''' the list, IndexOf gives -1, so position 0 is used.
        ''' </summary>
        Public Sub _container_resized_handler(ByVal _new_size As UInteger, ByVal _container As Container(Of T))
            Dim ci As Int32 = Me._containers.IndexOf(CType(_container, ContainerType))
            Me._reset_coords(CUInt(ci + 1))
            Me._raise_resized(_new_size, _container)
        End Sub

        ''' <summary>
        ''' Each call builds a new delegate, but VB compares delegates by target and method, so
        ''' RemoveHandler still matches the one AddHandler attached.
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
        ''' Walks the children, keeping a running total of their lengths in len and old_len. For
        ''' example, with lengths 6 and 6, index 8 fails 8 &lt; 6 on the first child and passes 8
        ''' &lt; 12 on the second. That returns local 2 with _number_container 1. An index at or
        ''' past the total returns -1.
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


        ''' <summary>
        ''' Scans the children in order and each slot within them. It returns the flat index of the
        ''' first slot the child reports free for the phase, and passes back that child and the
        ''' local index through the ByRef arguments. It returns -1 when no slot is free.
        ''' </summary>
        Public Overloads Function _first_available_index(ByVal ph As Phase, ByRef _container As ContainerType, ByRef _container_index As UInteger) As Int32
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

#End Region

#Region "_index_of"
        ''' <summary>
        ''' Searches each child in turn with IndexOf. On a match it returns the local index plus the
        ''' lengths of the earlier children, and passes back the child, its list position and the
        ''' local index.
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

        ''' <summary>
        ''' Builds a new list from every child's items in child order and enumerates that list.
        ''' Later changes to the children do not affect an enumeration already started.
        ''' </summary>
        Public Overrides Function GetEnumerator_() As IEnumerator
            Dim lst As New List(Of T)
            For Each _container In _containers
                lst.AddRange(CType(_container.GetEnumerator_, IEnumerable(Of T)))
            Next
            Return lst.GetEnumerator
        End Function

        ''' <summary>
        ''' Resizes only the chosen child. Any Resized event that child raises goes through the
        ''' hooked handler above.
        ''' </summary>
        Public Overridable Overloads Sub _resize(ByVal container_index As UInteger, ByVal u As UInteger)
            Dim container As ContainerType
            container = Me._containers(CInt(container_index))
            container._resize(u)
        End Sub
        Public Overrides ReadOnly Property _ModulesCount As UInt32
            Get
                Return CUInt(Me.Modules.Length)
            End Get
        End Property

#End Region

    End Class
End Namespace
