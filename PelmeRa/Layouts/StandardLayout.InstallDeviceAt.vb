' Passes device installs and paging on to the source feeder and to the Internal group, then
' rebuilds the affected connections. Each install method keeps the same order: the source takes
' the device first, the connections for that index are reset next, and HandleAdjustment for the
' side runs last. Paging first turns an absolute circuit index into the group-local index, side
' and offset.
Imports ElectricalOMCommon.Elements
Imports VDF = PelmeRa.VDFTypes
Imports PelmeRa.Primitives
Imports PelmeRa.Groups

Namespace Layouts
    Partial Public MustInherit Class StandardLayout(Of SourceType As {Class, FeederOM, New})
        Inherits BasicLayout(Of SourceType)

        ''' <summary>
        ''' Passes straight to Internal. When no side is given, it uses side One.
        ''' </summary>
        Protected Sub _reset_connections_external_devices(index As UInteger, Optional side As VDF.FeederSide = VDF.FeederSide.One)
            Internal._reset_connections_external_devices(index, side)
        End Sub

        Public Overrides Sub _PageCircuitInternal(_circuit As CircuitOM)
            ' A negative index makes the method page nothing at all.
            Dim _index As Integer = _index_of_incl(_circuit)
            If _index >= 0 Then
                Dim _group_index As UInteger = _internal_index(_index)
                Dim _group_side As VDF.FeederSide = _side(_index)
                ' The offset is the distance from the group's local index to the absolute index.
                ' For example, absolute 15 with a local index of 3 gives an offset of 12.
                Dim _group_offset As Integer = _index - _group_index
                _PageInternal(_group_index, _circuit, _group_offset, _group_side)
            End If
        End Sub

        ''' <summary>
        ''' The offset is not passed to the source. It is used only when the external connection on
        ''' Internal is reset.
        ''' </summary>
        Public Overridable Sub InstallGEMCReader(device As VDF.Device, index As Integer, Optional side As VDF.FeederSide = VDF.FeederSide.One, Optional offset As Integer = 0)
            Source.InstallGEMCReader(device, index, side)
            _reset_external_connection(Internal, index, offset, side)
            HandleAdjustment(side)
        End Sub

        ''' <summary>
        ''' Only the source receives lindex, and only the connection reset receives _offset. Both
        ''' calls get the same index and side.
        ''' </summary>
        Public Overridable Sub InstallDeviceAt(device As VDF.Device, index As UInteger, lindex As UInteger, Optional _offset As UInteger = 0, Optional side As VDF.FeederSide = VDF.FeederSide.One)
            Source.InstallDeviceAt(device, index, lindex, side)
            _reset_connections_from_element_index(index, _offset, side)
            HandleAdjustment(side)
        End Sub

    End Class
End Namespace
