' This partial class drives a layout in which one source feeds several containers of circuits, all
' held by the Atoms ContainerN. Most members first turn a circuit object or a flat index into a
' container plus a position inside it, then pass that pair to Internal helpers or to base-class
' routines. Removing and cutting read the circuit's container and phase, optionally clear its
' devices, and only then call the base _Remove or _Cut. Regrowing and laying out work per
' container number, and that number is the container's position in _containers.
Imports PelmeRa.Primitives
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdPrimaries
Imports PelmeRa.Groups
Imports PelmeRa.VDFTypes
Imports PelmeRa.Elements
Imports System.Runtime.Serialization

Namespace Layouts
    ''' <summary>
    ''' Represents the layout for one source and many groups of devices.
    ''' </summary>
    Partial Public Class SourceToGroupN(Of SourceType As {Class, New, FeederOM}, ContainerType As {Container(Of CircuitOM), New})
        Inherits StandardLayoutN(Of SourceType, ContainerType)
        Implements ISerializable, ExposedOM

#Region "Serialization"


#End Region

#Region "Constructors"


#End Region

#Region "Atoms manipulation"

        ''' <summary>
        ''' ElementAt walks Atoms in enumeration order, so idx is a flat position across all
        ''' containers rather than a position within one container.
        ''' </summary>
        Default Public Overrides ReadOnly Property ElementFromStore(ByVal idx As Integer) As CircuitOM
            Get
                Return Atoms.ElementAt(idx)
            End Get
        End Property
        Public Overrides ReadOnly Property Collapsed(idx As Integer) As Boolean
            Get
                Return Atoms.Item(idx)
            End Get
        End Property
        Public Overridable Sub ResetConnectionsHandler(ByVal u As UInteger, ByVal obj As PelmeRa.Primitives.CircuitOM, _container As Groups.BasicContainer(Of PelmeRa.Primitives.CircuitOM))
            ' The container reference becomes its number by its position in _containers, which is
            ' the numbering that _reset_connections_from_element_index expects.
            Dim _containerN As ContainerN(Of CircuitOM, ContainerType) = Atoms, inner As UInteger = _containerN._containers.IndexOf(_container)
            _reset_connections_from_element_index(u, obj, inner)
        End Sub
        Public Overridable Sub _RegrowN(ByVal number_container As UInteger, ByVal length As UInteger)
            ' The new breadth is the standard final-circuit breadth times length; for example, a
            ' breadth of 20 and a length of 5 give 100.
            Dim _containerN As ContainerN(Of CircuitOM, ContainerType) = Atoms, _container As BasicContainer(Of CircuitOM) = _containerN._containers.Item(number_container),
                _circuits As CircuitOM() = _container.ActualModules, new_bdth As Double = _final_circuit_standard_breadth * length
            ' Internal gets the current breadth and way width before _resize, and the ways are
            ' drawn only after the resize, so they follow the new size.
            Internal._set_final_circuit_standard_breadth(number_container, _final_circuit_standard_breadth)
            Internal._set_way_width(number_container, _way_width)
            Internal._resize(number_container, new_bdth)
            Internal._draw_ways(number_container)
            ' Empty slots in ActualModules are Nothing and are skipped, so connections are rebuilt
            ' only for slots that hold a circuit.
            For i As Integer = 0 To _circuits.Length - 1
                If _circuits(i) IsNot Nothing Then
                    _reset_connections_from_element_index(i, number_container)
                End If
            Next
        End Sub
        Public Overrides Sub Remove(ByVal where As CircuitOM, Optional remove_devices As [Boolean] = True, Optional ByVal dispose As [Boolean] = True)
            ' _index_of fills _container, _container_index and inner through its ByRef arguments;
            ' the phase is read now because device removal is filtered by it before the circuit is
            ' gone.
            Dim _containerN As ContainerN(Of CircuitOM, ContainerType) = Atoms, _container As ContainerType, _container_index As UInteger, inner As UInteger, i As Integer = _containerN._index_of(where, _container, _container_index, inner), _phase As ElectricalOMCommon.Elements.Phase = where.Phase
            If remove_devices Then RemoveAllDevices(inner, _container_index, _phase)
            MyBase._Remove(where, dispose)
        End Sub
        Public Overrides Sub Remove(ByVal idx As UInteger, Optional remove_devices As [Boolean] = True, Optional ByVal dispose As [Boolean] = True)
            ' ContainerIndex maps the flat idx to its container and container index, and returns
            ' the position inside that container, or -1 when no container holds idx.
            Dim _containerN As ContainerN(Of CircuitOM, ContainerType) = Atoms, _container As ContainerType, inner As UInteger, _container_index As Object, i As Integer = _containerN.ContainerIndex(idx, _container, _container_index), where As CircuitOM, _phase As ElectricalOMCommon.Elements.Phase
            ' A -1 result stops the removal before any devices are touched.
            If i = -1 Then
                Throw New System.Exception("Bad index at SourceToGroupN::Remove().")
            End If
            inner = i
            where = _container.Item(inner)
            _phase = where.Phase
            If remove_devices Then RemoveAllDevices(_container_index, inner, _phase)
            ' This overload gives the base routine both the circuit and its flat index.
            MyBase._Remove(where, idx, dispose)
        End Sub
        ''' <summary>
        ''' Cut mirrors the object form of Remove, except that it offers no dispose option and ends
        ''' in the base _Cut.
        ''' </summary>
        Public Overridable Sub Cut(ByVal where As CircuitOM, Optional remove_devices As [Boolean] = True)
            Dim _containerN As ContainerN(Of CircuitOM, ContainerType) = Atoms, _container As ContainerType, _container_index As UInteger, inner As UInteger, i As Integer = _containerN._index_of(where, _container, _container_index, inner), _phase As ElectricalOMCommon.Elements.Phase = where.Phase
            If remove_devices Then RemoveAllDevices(inner, _container_index, _phase)
            MyBase._Cut(where)
        End Sub
        Protected Overridable Sub Resize(ByVal u As UInteger, ByVal _container As Groups.Container(Of PelmeRa.Primitives.CircuitOM))
            Dim _containerN As ContainerN(Of CircuitOM, ContainerType) = Atoms, number_container As UInteger = _containerN._containers.IndexOf(_container)
            ' The size u is applied to the container found by its position in _containers.
            Internal._resize(number_container, u)
        End Sub
        Public Overrides Function clone_no_children() As PelmeRa.Primitives.ExposedLayoutOM
            ' The copy is built with the Normal initialization method through the constructor that
            ' takes an existing instance.
            Return New SourceToGroupN(Of SourceType, ContainerType)(Me, InitializationMethod.Normal)
        End Function
        Public Overrides Function _off_r(Of R As {New, Relative}, D As {New, Cumulative})() As MiviTro.Geometry.gPoint
            ' A new gPoint is returned whatever R and D are.
            Return New gPoint
        End Function
        Public Overloads Sub _ways_repositioned_handler(ByVal who As PelmeRa.VDFTypes.LinearArrangement, ByVal feeder As PelmeRa.Primitives.DeviceManager, ByVal idx As Integer, ByVal _number_container As UInt16)
            ' The UInt16 container number is resolved to the container object that
            ' _ways_repositioned takes.
            Dim _containerN As ContainerN(Of CircuitOM, ContainerType) = Atoms, _container As ContainerType = _containerN._containers.Item(_number_container)
            _ways_repositioned(who, feeder, idx, _container)

        End Sub
        Public Overrides Sub Layout(Optional ByVal _final_circuits As Boolean = True)
            Dim _containerN As ContainerN(Of CircuitOM, ContainerType) = Atoms, _bound As Box, _container As ContainerType
            ' Container i is paired with Internal._components(i), so both lists are indexed by the
            ' same container number.
            For i As Integer = 0 To _containerN._containers.Count - 1
                _container = _containerN._containers.Item(i)
                Dim dman As DeviceManager = Internal._components(i)
                _bound = New Box
                'Process final circuits
                Internal._layout_final_circuits(i, _container, Math.Max(Me.pX, Me.fpX), Math.Max(Me.pY, Me.fpY))
                ' Update runs between placing the final circuits and reading bounding boxes, so
                ' the boxes reflect the new positions.
                Update()
                _bound.AddBox(dman._Box)
                ' A fresh Box per container starts from the device manager's box and adds only
                ' circuits that are not LayoutOM, so nested layouts do not enlarge the area given
                ' to distribution circuits.
                For Each obj As CircuitOM In _container.Where(Function(o As CircuitOM) TryCast(o, LayoutOM) Is Nothing)
                    _bound.AddBox(obj.BoundingBox)
                Next
                'process distribution circuits
                Internal._layout_distribution_circuits_auto_mode(i, _container, _bound, Math.Max(Me.pX, Me.fpX), Math.Max(Me.pY, Me.fpY))
            Next
        End Sub
        Public Overrides Sub DrawConductor(ByVal element As CircuitOM)
            ' The position returned through the last ByRef argument of _index_of is what Internal
            ' receives as the index inside the container.
            Dim _containerN As ContainerN(Of CircuitOM, ContainerType) = Atoms, _container As ContainerType, _container_index As UInteger, linearIndex As UInteger, inner As Integer = _containerN._index_of(element, _container, _container_index, linearIndex)

            Internal._draw_conductor(linearIndex, _container, Math.Max(Me.pX, Me.fpX), Math.Max(Me.pY, Me.fpY), element)
        End Sub
        Public Overrides Sub DrawConductorGroups(ByVal element As CircuitOM)
            Dim _containerN As ContainerN(Of CircuitOM, ContainerType) = Atoms, _container As ContainerType, _container_index As UInteger, linearIndex As UInteger, inner As Integer = _containerN._index_of(element, _container, _container_index, linearIndex)

            ' Only the circuits that are LayoutOM are passed as the groups for drawing.
            Internal._draw_conductor_groups(linearIndex, _container, _container.Where(Function(circuit As CircuitOM) TypeOf circuit Is LayoutOM).ToList, Math.Max(Me.pX, Me.fpX), Math.Max(Me.pY, Me.fpY), element)
        End Sub
        Public Overrides Sub DrawConductorGroupsAutoMode(ByVal element As CircuitOM)
            Dim _containerN As ContainerN(Of CircuitOM, ContainerType) = Atoms, _container As ContainerType, _container_index As UInteger, linearIndex As UInteger, inner As Integer = _containerN._index_of(element, _container, _container_index, linearIndex)

            ' The auto-mode variant makes the same Internal call as DrawConductorGroups.
            Internal._draw_conductor_groups(linearIndex, _container, _container.Where(Function(circuit As CircuitOM) TypeOf circuit Is LayoutOM).ToList, Math.Max(Me.pX, Me.fpX), Math.Max(Me.pY, Me.fpY), element)
        End Sub

#End Region

    End Class

End Namespace
