Option Explicit On
Imports MiviTro.Geometry

Namespace VDFTypes
    <Serializable()>
    Public MustInherit Class LinearArrangement
        Implements Runtime.Serialization.ISerializable
        Implements IEnumerable(Of LinkedList(Of BaseShape))

        ''' <summary>
        ''' One list per row, indexed by row number; _init gives each slot an empty list, and these
        ''' are the lists the placement walk and BoundingBox read.
        ''' </summary>
        Public _devices As ExtendedLinkedList(Of BaseShape)()
        ''' <summary>
        ''' Holds a row's original list while that row is collapsed; a slot is Nothing whenever its
        ''' row is not collapsed.
        ''' </summary>
        Public _store As ExtendedLinkedList(Of BaseShape)()
        Private _collapsed As Boolean()
        ''' <summary>
        ''' Start point of each row's placement walk; after a walk, the subclass overwrites it with
        ''' the point past the last device.
        ''' </summary>
        Public _connections As MiviTro.Geometry.gPoint()
        Public _ways As MiviTro.Geometry.gPoint()()
        ''' <summary>
        ''' Row count, kept equal to the array lengths by _init and _resize.
        ''' </summary>
        Public _count As UInteger
        ''' <summary>
        ''' When True, _reposition skips repositioned_at; the other events are unaffected.
        ''' </summary>
        Public _suppress_event As Boolean
        <NonSerialized()>
        Public _deserialized_count As Integer
        <NonSerialized()>
        Public _number_of_non_null_lists As Integer
        ''' <summary>
        ''' False from the start of deserialization until all row lists report in; the other
        ''' constructors set it True directly.
        ''' </summary>
        <NonSerialized()>
        Public _prepared As Boolean

        Public MustOverride Function _clone() As LinearArrangement
        Public MustOverride Sub _reposition(index As UShort)
        Public MustOverride Sub _reposition()

        ''' <summary>
        ''' Called once per row list as it finishes deserializing. The handler detaches itself so a
        ''' list is counted only once, and raises Deserialized when the count matches the number of
        ''' lists subscribed in _deserialized_callback.
        ''' </summary>
        Public Sub _deserialization_handler(obj As ExtendedLinkedList(Of BaseShape))
            _deserialized_count += 1
            RemoveHandler obj.Deserialized, AddressOf _deserialization_handler
            If _deserialized_count = _number_of_non_null_lists Then
                _prepared = True
                RaiseEvent Deserialized(Me)
            End If
        End Sub
        <Runtime.Serialization.OnDeserializing()>
        Public Sub _deserializing_callback(context As System.Runtime.Serialization.StreamingContext)
            _prepared = False
        End Sub
        ''' <summary>
        ''' The row lists may finish their own deserialization after this object's OnDeserialized
        ''' callback. Each non-null list in _devices and _store is therefore subscribed and counted,
        ''' and readiness is deferred to _deserialization_handler.
        ''' </summary>
        <Runtime.Serialization.OnDeserialized()>
        Public Sub _deserialized_callback(context As System.Runtime.Serialization.StreamingContext)
            Dim l As ExtendedLinkedList(Of BaseShape)
            _number_of_non_null_lists = 0
            _deserialized_count = 0
            For i As Integer = 0 To _devices.Length - 1
                l = _devices(i)
                If l IsNot Nothing Then
                    AddHandler l.Deserialized, AddressOf _deserialization_handler
                    _number_of_non_null_lists += 1
                End If
            Next
            For i As Integer = 0 To _store.Length - 1
                l = _store(i)
                If l IsNot Nothing Then
                    AddHandler l.Deserialized, AddressOf _deserialization_handler
                    _number_of_non_null_lists += 1
                End If
            Next
            ' With no non-null lists nothing would ever call the handler, so readiness and the
            ' event are raised here directly.
            If _number_of_non_null_lists = 0 Then
                _prepared = True
                RaiseEvent Deserialized(Me)
            End If
        End Sub

        ''' <summary>
        ''' Connection points are written as a string array built with
        ''' Serialization._serialize_gpoint, and the matching constructor parses them back with
        ''' gPoint.FromString, so both sides must keep the same format.
        ''' </summary>
        Public Sub GetObjectData(info As Runtime.Serialization.SerializationInfo, context As Runtime.Serialization.StreamingContext) Implements Runtime.Serialization.ISerializable.GetObjectData
            info.AddValue("_devices", _devices)
            info.AddValue("_store", _store)
            info.AddValue("_collapsed", _collapsed)
            info.AddValue("_count", _count)
            info.AddValue("_suppress_event", _suppress_event)
            Dim tmp As String() = New String(_connections.Length - 1) {}
            For i As Integer = 0 To _connections.Length - 1
                tmp(i) = Serialization._serialize_gpoint(_connections(i))
            Next
            info.AddValue("_connections", tmp)
        End Sub
        Public Sub New(info As Runtime.Serialization.SerializationInfo, context As Runtime.Serialization.StreamingContext)
            _devices = info.GetValue("_devices", GetType(ExtendedLinkedList(Of BaseShape)()))
            _store = info.GetValue("_store", GetType(ExtendedLinkedList(Of BaseShape)()))
            _collapsed = info.GetValue("_collapsed", GetType(Boolean()))
            _count = info.GetValue("_count", GetType(UInteger))
            _suppress_event = info.GetValue("_suppress_event", GetType(Boolean))
            Dim tmp As String() = info.GetValue("_connections", GetType(String()))
            ' The connection array is sized from the stored strings, not from _count, so a
            ' mismatch between the two is carried over as is.
            _connections = New gPoint(tmp.Length - 1) {}
            For i As Integer = 0 To tmp.Length - 1
                _connections(i) = New gPoint()
                _connections(i).FromString(tmp(i))
            Next
        End Sub
        ''' <summary>
        ''' Allocates all four arrays with length u. Only _devices and _connections get fresh
        ''' elements, so _store starts all Nothing and _collapsed all False.
        ''' </summary>
        Private Sub _init(u As UInteger)
            _connections = Array.CreateInstance(GetType(gPoint), u)
            _devices = Array.CreateInstance(GetType(ExtendedLinkedList(Of BaseShape)), u)
            _store = Array.CreateInstance(GetType(ExtendedLinkedList(Of BaseShape)), u)
            _collapsed = Array.CreateInstance(GetType(Boolean), u)
            ' The counter is Int64 because u is unsigned: with u = 0 the bound u - 1 evaluates to
            ' -1, so the loop body never runs.
            For i As Int64 = 0 To u - 1
                _devices(i) = New ExtendedLinkedList(Of BaseShape)
                _connections(i) = New gPoint
            Next
            _count = u
        End Sub
        Public Sub New(u As UInteger)
            _init(u)
            _prepared = True
        End Sub
        ''' <summary>
        ''' Copies l row by row into freshly allocated arrays. With _move True the new lists hold
        ''' the same shape instances as l; otherwise every shape is cloned.
        ''' </summary>
        Public Sub New(l As LinearArrangement, Optional _move As Boolean = False)
            _init(l._count)
            Dim tmp As BaseShape
            For i As Integer = 0 To _connections.Length - 1
                _connections(i) = l._connections(i).Clone()
            Next
            For i As Integer = 0 To _collapsed.Length - 1
                _collapsed(i) = l._collapsed(i)
            Next
            Dim al As LinkedList(Of BaseShape)
            Dim nd, lnd As LinkedListNode(Of BaseShape)
            ' Each target row already has an empty list from _init. Shapes are appended in source
            ' order by AddFirst and then repeated AddAfter on the last added node, so the order of
            ' l is kept.
            For i As Integer = 0 To _devices.Length - 1
                al = l._devices(i)
                If al Is Nothing Then Continue For
                nd = al.First
                If nd Is Nothing Then Continue For
                tmp = nd.Value
                If Not _move Then
                    tmp = tmp.Clone()
                End If
                lnd = _devices(i).AddFirst(tmp)
                nd = nd.Next
                While nd IsNot Nothing
                    tmp = nd.Value
                    If Not _move Then
                        tmp = tmp.Clone()
                    End If
                    lnd = _devices(i).AddAfter(lnd, tmp)
                    nd = nd.Next
                End While
            Next
            ' Store slots are created only where l has one, so a row that is not collapsed in l
            ' keeps Nothing here. An empty source store still gets an empty list, since the list
            ' is created before the empty check.
            For i As Integer = 0 To _store.Length - 1
                al = l._store(i)
                If al Is Nothing Then Continue For
                _store(i) = New ExtendedLinkedList(Of BaseShape)()
                nd = al.First
                If nd Is Nothing Then Continue For
                tmp = nd.Value
                If Not _move Then
                    tmp = tmp.Clone()
                End If
                lnd = _store(i).AddFirst(tmp)
                nd = nd.Next
                While nd IsNot Nothing
                    tmp = nd.Value
                    If Not _move Then
                        tmp = tmp.Clone()
                    End If
                    lnd = _store(i).AddAfter(lnd, tmp)
                    nd = nd.Next
                End While
            Next
            _prepared = True
        End Sub

        ''' <summary>The row of devices at idx (callers index the arrangement by row).</summary>
        Default Public ReadOnly Property Row(idx As UShort) As ExtendedLinkedList(Of BaseShape)
            Get
                Return _devices(idx)
            End Get
        End Property

        Public Property Collapsed(idx As UShort)
            Get
                Return _collapsed(idx)
            End Get
            Set(value)
                _collapsed(idx) = value
            End Set
        End Property
        ''' <summary>
        ''' The current list is moved to the store intact and the row gets an empty list, so node
        ''' order survives a collapse.
        ''' </summary>
        Private Sub _collapse_internal(idx As UInteger)
            _store(idx) = _devices(idx)
            _devices(idx) = New ExtendedLinkedList(Of BaseShape)
        End Sub
        Private Sub _fetch_store(idx As UInteger)
            _devices(idx) = _store(idx)
            _store(idx) = Nothing
        End Sub
        ''' <summary>
        ''' Does nothing for a row that is already collapsed. Otherwise the list is parked, the
        ''' now-empty row is repositioned, and the given shape is installed at position 0, which
        ''' repositions the row again.
        ''' </summary>
        Public Sub _collapse(idx As UInteger, shape As BaseShape)
            If Not _collapsed(idx) Then
                _collapse_internal(idx)
                _collapsed(idx) = True
                _reposition(idx)
                _install_device_at(shape, idx, 0)
            End If
        End Sub
        ''' <summary>
        ''' Restores the parked list as the row. Whatever shape was installed while collapsed is
        ''' dropped with the list it lived in.
        ''' </summary>
        Public Sub _expand(idx As UInteger)
            If _collapsed(idx) Then
                _fetch_store(idx)
                _collapsed(idx) = False
                _reposition(idx)
            End If
        End Sub
        ''' <summary>
        ''' ReDim Preserve keeps the first min(old, u) entries of each array and truncates the rest.
        ''' Only rows beyond the old _count receive a new list and point; their store slots stay
        ''' Nothing and their collapsed flags False.
        ''' </summary>
        Public Sub _resize(u As UInteger)
            ReDim Preserve _connections(u - 1)
            ReDim Preserve _devices(u - 1)
            ReDim Preserve _store(u - 1)
            ReDim Preserve _collapsed(u - 1)
            If u > _count Then
                For i As Int64 = _count To u - 1
                    _devices(i) = New ExtendedLinkedList(Of BaseShape)
                    _connections(i) = New gPoint
                Next
            End If
            _count = u
        End Sub

        ''' <summary>
        ''' Only the connection array is reallocated, with u default elements; _count and the other
        ''' arrays are untouched.
        ''' </summary>
        Public Sub _recreate(u As UInteger)
            _connections = Array.CreateInstance(GetType(gPoint), u)
        End Sub

        ''' <summary>
        ''' Places device so that it ends up at position _lindex in the row; position 0 or an empty
        ''' row means the front. The walk stops on the node at _lindex - 1. For example, _lindex = 2
        ''' advances once from First and inserts after the second node. If the row is shorter than
        ''' that, n becomes Nothing and the device is not added. Nothing is done for a null device
        ''' or an index past the last row.
        ''' </summary>
        Public Overridable Sub _install_device_at_internal(device As BaseShape, index As UShort, _lindex As UShort)
            Dim l As LinkedList(Of BaseShape) = Nothing
            If device Is Nothing Then Return
            If _devices.Length > index Then
                l = _devices(index)
            End If
            If l IsNot Nothing Then
                If l.Count <= 0 Or _lindex = 0 Then
                    l.AddFirst(device)
                    Return
                End If
                Dim n As LinkedListNode(Of BaseShape) = l.First
                For i As Integer = 0 To _lindex - 2
                    n = n.Next
                    If n Is Nothing Then Exit For
                Next
                If n IsNot Nothing Then
                    l.AddAfter(n, device)
                End If
            End If
        End Sub
        ''' <summary>
        ''' Insertion followed by a repositioning walk of that row only.
        ''' </summary>
        Public Overridable Sub _install_device_at(device As BaseShape, index As UShort, _lindex As UShort)
            _install_device_at_internal(device, index, _lindex)
            _reposition(index)
        End Sub
        ''' <summary>
        ''' Advances _lindex times from First, so position 0 removes the first node. _lindex must be
        ''' less than the row's count, because otherwise n is Nothing and LinkedList.Remove throws.
        ''' </summary>
        Private Sub _remove_device_at_internal(index As UShort, _lindex As UShort)
            Dim l As LinkedList(Of BaseShape) = _devices(index)
            Dim n As LinkedListNode(Of BaseShape) = l.First
            For i As Integer = 0 To _lindex - 1
                n = n.Next
            Next
            l.Remove(n)
        End Sub
        Public Overridable Sub _remove_device_at(index As UShort, _lindex As UShort)
            _remove_device_at_internal(index, _lindex)
            _reposition(index)
        End Sub
        ''' <summary>
        ''' Same removal but without repositioning, so the caller must reposition the row later.
        ''' </summary>
        Public Overridable Sub _remove_device_at_q(index As UShort, _lindex As UShort)
            _remove_device_at_internal(index, _lindex)
        End Sub
        ''' <summary>
        ''' Appends at the end of the row by passing the row's count as the position, without
        ''' repositioning; _install_device is the repositioning counterpart.
        ''' </summary>
        Public Overridable Sub _Q(device As BaseShape, index As UShort)
            _install_device_at_internal(device, index, _devices(index).Count())
        End Sub
        Public Overridable Sub _install_device(device As BaseShape, index As UShort)
            _install_device_at(device, index, _devices(index).Count())
        End Sub
        ''' <summary>
        ''' LinkedList.Remove(value) drops the first node whose value equals device, and does
        ''' nothing if none matches; the row is repositioned either way.
        ''' </summary>
        Public Overridable Sub _remove_device(device As BaseShape, index As UShort)
            _devices(index).Remove(device)
            _reposition(index)
        End Sub
        ''' <summary>
        ''' Compares by reference (Is), returning the zero-based position of the first node holding
        ''' that exact instance, or -1.
        ''' </summary>
        Public Function _find_index(index As UShort, shape As BaseShape) As Integer
            Dim lst As ExtendedLinkedList(Of BaseShape) = _devices(index)
            Dim i As Integer = 0
            Dim found As Boolean
            Dim crn As LinkedListNode(Of BaseShape) = lst.First
            While crn IsNot Nothing
                If crn.Value Is shape Then
                    found = True
                    Exit While
                End If
                crn = crn.Next
                i += 1
            End While
            If found Then Return i
            Return -1
        End Function

        ''' <summary>
        ''' Union of each device's own box after transforming it by the device's ECS matrix, over
        ''' the live rows only; shapes parked in _store are not included. With no devices the result
        ''' is an unmodified new Box.
        ''' </summary>
        Public ReadOnly Property BoundingBox
            Get
                Dim l As LinearArrangement = Me
                Dim ln As Integer = l._devices.Length
                Dim lst As LinkedList(Of BaseShape)
                Dim bx As New Box
                Dim b As Box
                Dim mtrx As MiviTro.Geometry.Matrix
                For i As Integer = 0 To ln - 1
                    lst = l._devices(i)
                    If lst Is Nothing Then Continue For
                    For Each d As BaseShape In lst
                        b = d.BoundingBox
                        mtrx = d.ECSMatrix
                        b.TransformBy(mtrx)
                        bx.AddBox(b)
                    Next
                Next
                Return bx
            End Get
        End Property

#Region "IEnumerable"
        ''' <summary>
        ''' Both enumerators walk a snapshot list of the row array, so replacing a row during
        ''' enumeration does not affect the walk, but changes inside a row's list still do.
        ''' </summary>
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _devices.ToList().GetEnumerator()
        End Function
        Public Function GetEnumerator_() As IEnumerator(Of LinkedList(Of BaseShape)) Implements IEnumerable(Of LinkedList(Of BaseShape)).GetEnumerator
            Return _devices.ToList().GetEnumerator()
        End Function
#End Region

#Region "Events"
        Protected Sub _raise_repositioned()
            RaiseEvent repositioned(Me)
        End Sub
        Protected Sub _raise_repositioned_at(idx As UInteger)
            RaiseEvent repositioned_at(Me, idx)
        End Sub
        Protected Sub _raise_need_update()
            RaiseEvent need_update()
        End Sub
        Public Sub _phased(idx As UInteger)
            RaiseEvent phased(Me, idx)
        End Sub
        ''' <summary>
        ''' Events are marked NonSerialized so subscribers are not pulled into the serialized graph.
        ''' </summary>
        <NonSerialized()>
        Public Event repositioned(who As LinearArrangement)
        <NonSerialized()>
        Public Event repositioned_at(who As LinearArrangement, idx As UInteger)
        <NonSerialized()>
        Public Event phased(who As LinearArrangement, idx As UInteger)
        <NonSerialized()>
        Public Event need_update()
        <NonSerialized()>
        Public Event Deserialized(ByVal obj As LinearArrangement)
#End Region
    End Class
    <Serializable()>
    Public Class LayoutDependentArrangement
        Inherits LinearArrangement
        Implements Runtime.Serialization.ISerializable

        ''' <summary>
        ''' Restored by the deserialization constructor and copied by the copy constructor;
        ''' _reposition itself takes its direction from the _refresh_orientation event.
        ''' </summary>
        Protected Orientation As Layouts.Algo.Relative

        ''' <summary>
        ''' Raised with a ByRef argument so a handler can write the direction the placement walk
        ''' will use.
        ''' </summary>
        <NonSerialized()> _
        Public Event _refresh_orientation(ByRef _r As Layouts.Algo.Relative)

        ''' <summary>
        ''' Accepts the orientation under either the integer key "_r_int", which GetObjectData
        ''' writes, or the object key "_r". If both are present, the one enumerated last wins.
        ''' </summary>
        Public Sub New(info As Runtime.Serialization.SerializationInfo, context As Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Dim inf As System.Runtime.Serialization.SerializationInfoEnumerator = info.GetEnumerator()
            While (inf.MoveNext())
                Dim entry As System.Runtime.Serialization.SerializationEntry = inf.Current
                If entry.Name = "_r_int" Then
                    Orientation = Layouts.Algo.IntToOrientation(CInt(info.GetValue("_r_int", GetType(Integer))))
                ElseIf entry.Name = "_r" Then
                    Orientation = info.GetValue("_r", GetType(Layouts.Algo.Relative))
                End If
            End While
        End Sub

        Public Overloads Sub GetObjectData(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext) Implements Runtime.Serialization.ISerializable.GetObjectData
            MyBase.GetObjectData(info, context)
            info.AddValue("_r_int", Layouts.Algo.OrientationToInt(Orientation))
        End Sub

        Public Sub New(u As UInteger)
            MyBase.New(u)
        End Sub
        Public Sub New(l As LayoutDependentArrangement, Optional _move As Boolean = False)
            MyBase.New(l, _move)
            Orientation = l.Orientation
        End Sub
        Public Overrides Function _clone() As LinearArrangement
            Return New LayoutDependentArrangement(Me)
        End Function
        ''' <summary>
        ''' Returns its argument unchanged; subclasses can override it to map an orientation per
        ''' device.
        ''' </summary>
        Public Overridable Function _device_orientation(_orientation As Layouts.Algo.Relative) As Layouts.Algo.Relative
            Return _orientation
        End Function
        ''' <summary>
        ''' An out-of-range index falls back to row 0. An empty row only raises the event. Otherwise
        ''' each device is moved so that its point of placement lands on the running point gp, and
        ''' gp then advances by the device's extent along the direction projected from iR.
        ''' </summary>
        Public Overrides Sub _reposition(index As UShort)
            If _devices.Length <= index Then
                index = 0
            End If
            Dim l As ExtendedLinkedList(Of BaseShape) = _devices(index)
            If l.Count <= 0 Then
                If Not _suppress_event Then
                    _raise_repositioned_at(index)
                End If
            Else
                Dim dev As BaseShape
                Dim iR As Layouts.Algo.Relative
                Dim ext As Double
                Dim shift, point_of_placement As gPoint
                ' iR holds whatever the subscribed handlers leave in it; without a handler it
                ' keeps its default value.
                RaiseEvent _refresh_orientation(iR)
                Dim crn As LinkedListNode(Of BaseShape) = l.First
                If crn IsNot Nothing Then
                    Dim gp As gPoint = _connections(index)
                    Do
                        dev = crn.Value
                        ext = dev._extent()
                        ' For example, if iR projects to X = 1, Y = 0 and the extents are 2 and 3
                        ' starting from (0,0), the first device is placed at (0,0), the second at
                        ' (2,0), and gp ends at (5,0).
                        shift = New gPoint(iR.ProjectX(1D) * ext, iR.ProjectY(1D) * ext, 0D)

                        point_of_placement = dev.PointOfPlacement
                        dev.Origin += gp - point_of_placement

                        ' Subclasses that return True also push each device forward by its own
                        ' shift after aligning it.
                        If _requires_adjustment() Then
                            dev.Origin += shift
                        End If
                        gp += shift
                        crn = crn.Next
                    Loop While crn IsNot Nothing
                    ' The end point of the walk replaces the row's connection point, so a later
                    ' walk over the same row starts from there.
                    _connections(index) = gp
                End If
                If Not _suppress_event Then
                    _raise_repositioned_at(index)
                End If
            End If
        End Sub
        ''' <summary>
        ''' Each row index is passed through an implicit conversion to UShort.
        ''' </summary>
        Public Overrides Sub _reposition()
            For i As Integer = 0 To _devices.Length - 1
                _reposition(i)
            Next
        End Sub
        Protected Overridable Function _incomer_adjustment() As Boolean
            Return False
        End Function
        Protected Overridable Function _requires_adjustment() As Boolean
            Return False
        End Function

        ''' <summary>
        ''' Lists a row's devices, skipping empty devices, incomers, bridges, placeholders, and
        ''' every cable except SPD cables. An index past the last row yields an empty list.
        ''' </summary>
        Public Function GetDevices(ByVal INDX As Integer) As List(Of Object)
            Dim arr As New List(Of Object)()
            If _devices.Length > INDX Then
                For Each o In _devices(INDX)
                    If (TypeOf o Is EmptyDevice) Then Continue For
                    If (TypeOf o Is Incomer) Then Continue For
                    If (TypeOf o Is Bridge) Then Continue For
                    If (TypeOf o Is Placeholder) Then Continue For
                    If (TypeOf o Is Cable) AndAlso Not TypeOf o Is SPDCable Then Continue For
                    arr.Add(o)
                Next
            End If
            Return arr
        End Function

        ''' <summary>
        ''' Unlike GetDevices, this excludes all cables including SPD cables but keeps incomers.
        ''' </summary>
        Public Function GetDevicesWithConductor(ByVal INDX As Integer) As List(Of Object)
            Dim arr As New List(Of Object)()
            If _devices.Length > INDX Then
                For Each o In _devices(INDX)
                    If (TypeOf o Is Cable) Then Continue For
                    If (TypeOf o Is EmptyDevice) Then Continue For
                    If (TypeOf o Is Bridge) Then Continue For
                    If (TypeOf o Is Placeholder) Then Continue For
                    arr.Add(o)
                Next
            End If
            Return arr
        End Function

        ''' <summary>
        ''' Returns the first placeholder in the row, or Nothing if the row has none or the index is
        ''' out of range.
        ''' </summary>
        Public Function GetPlaceHolderDevice(ByVal INDX As Integer) As Placeholder
            Dim arr As New List(Of Object)()
            If _devices.Length > INDX Then
                For Each o In _devices(INDX)
                    If (TypeOf o Is Placeholder) Then Return DirectCast(o, Placeholder)
                Next
            End If
            Return Nothing
        End Function

    End Class

End Namespace
