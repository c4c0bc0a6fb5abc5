' Spreads items across an ordered list of sub-containers and treats them as one indexed
' collection. Inserts and removals map a global index to a sub-container and local slot through
' ContainerIndex, then delegate to that sub-container. Enumeration joins the sub-containers in
' list order.
Imports ElectricalOMCommon.Elements


Namespace Groups
<Serializable>
Partial Public Class ContainerN(Of T As {Class, Primitives.CircuitOM}, ContainerType As {Container(Of T), New})
    Inherits BasicContainer(Of T)

    Public Overrides Sub Clear()
        ' Each sub-container is emptied, but it stays in _containers.
        For Each c As ContainerType In _containers
            c.Clear()
        Next
    End Sub

    ''' <summary>
    ''' The list order sets the order in which GetEnumerator yields items.
    ''' </summary>
    Protected Friend _containers As New List(Of ContainerType)
    Public Sub Initialize()

    End Sub

    Public Overrides Sub InsertSilently(idx As UInteger, obj As T)
        Dim container_element As ContainerType
        Dim container_index As Integer = ContainerIndex(idx, container_element)
        ' A result of -1 means no slot was resolved, and the insert is then skipped without any
        ' error.
        If container_index <> -1 Then
            container_element.AddAt(container_index, obj)
        End If
    End Sub

    Public Overrides Sub RemoveSilently(idx As UInteger)
        Dim container_element As ContainerType
        Dim container_index As Integer = ContainerIndex(idx, container_element)
        If container_index <> -1 Then
            container_element.ClearSlot(container_index)
        End If
    End Sub

    Public Overloads Overrides Function IndexOf(obj As T) As Integer
        Dim _container As ContainerType = Nothing
        Dim _container_index As UInteger = 0
        Dim _number_container As UInteger = 0
        ' The three locals only satisfy _index_of's parameters, and the caller gets back just its
        ' returned index.
        Return _index_of(obj, _container, _container_index, _number_container)
    End Function

    Public Overrides Function GetEnumerator() As Collections.Generic.IEnumerator(Of T)
        ' The items are copied into a new list first, so the enumerator walks a snapshot taken at
        ' the moment of the call.
        Dim lst As New List(Of T)
        For Each container In _containers
            lst.AddRange(CType(container, IEnumerable(Of T)))
        Next
        Return lst.GetEnumerator
    End Function

End Class
End Namespace
