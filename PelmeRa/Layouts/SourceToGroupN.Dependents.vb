' Maps a circuit's flat index across every container in Atoms to its position inside one
' container. It then hands that local position to dependent-circuit layout or to protective-device
' removal. Each index-based member first views Atoms as a ContainerN of CircuitOM and calls
' ContainerIndex, which returns an integer and gives the container-local index through a ByRef
' argument. Resizing is passed to the same container set.
Imports ElectricalOMCommon
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports PelmeRa.Groups
Imports PelmeRa.Elements
Imports ElectricalOMCommon.Elements
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Actions
Imports System.Runtime.Serialization
Imports ElectricalOMCommon.utils
Imports PelmeRa.Devices
Imports PelmeRa.utils

Namespace Layouts
    
    Partial Public Class SourceToGroupN(Of SourceType As {Class, FeederOM, New}, ContainerType As {Container(Of CircuitOM), New}) _
        : Inherits StandardLayoutN(Of SourceType, ContainerType) : Implements ISerializable, ExposedOM
        Protected T1 As Algo.Relative = Algo._bottom
        Protected Sub _LayoutDependents(who As CircuitOM, ByVal index As UInteger)
            ' A set NoLayoutDependents flag skips only one layout pass: the flag is cleared here,
            ' so the next call for the same circuit lays out its dependents.
            If who.NoLayoutDependents = False Then
                Dim c As Integer
                Dim s1 As ContainerN(Of CircuitOM, ContainerType) = Atoms
                Dim _container As ContainerType = Nothing
                Dim index_in_group As UInteger
                c = s1.ContainerIndex(index, _container, index_in_group)
                Internal._layout_dependents_circuit(index_in_group, who)
            Else
                who.NoLayoutDependents = False
            End If
        End Sub
        Public Sub _Resize(ByVal number_container As UInteger, ByVal u As UInteger)
            Dim s = DirectCast(Atoms, ContainerN(Of CircuitOM, ContainerType))
            s._resize(number_container, u)
        End Sub

        Protected Overrides Sub _remove_protective_device_cpd(ByVal index As UInteger, ByRef lindex As Object, ByRef _label_properties As LabelProperties)
            Dim s = DirectCast(Atoms, ContainerN(Of CircuitOM, ContainerType))
            Dim _container As ContainerType = Nothing
            Dim index_in_group As UInteger
            ' The integer that ContainerIndex returns becomes the layout argument for RemoveCPD,
            ' along with the container-local index; lindex and the label properties are passed by
            ' reference, so RemoveCPD's changes reach the caller.
            Dim _layout As Integer = s.ContainerIndex(index, _container, index_in_group)
            RemoveCPD(index_in_group, _layout, lindex, _label_properties)
        End Sub


        Protected Overridable Sub _remove_protective_device_rcd(ByVal index As UInteger, ByRef lindex As Object, ByRef _label_properties As LabelProperties)
            Dim s = DirectCast(Atoms, ContainerN(Of CircuitOM, ContainerType))
            Dim _container As ContainerType = Nothing
            Dim index_in_group As UInteger
            Dim _layout As Integer = s.ContainerIndex(index, _container, index_in_group)
            ' This follows the same index mapping as the CPD path but ends in RemoveRCD; because
            ' the method is Overridable, subclasses can replace it.
            RemoveRCD(index_in_group, _layout, lindex, _label_properties)
        End Sub

    End Class

End Namespace
