' Builds VDF device objects from electrical elements and places them on a feeder layout, or
' removes devices from it. Each removal first changes Source, then resets connections from the
' affected index, then calls HandleAdjustment for the same side. CPD and RCD installs run only
' when the node enables that device. Without lindex they use the device-specific install;
' otherwise they use an external-device install at a converted position. The built device is
' stored on the node's _tmp_device_symbol_for_propery before placement.
Namespace Layouts

Partial Public MustInherit Class StandardLayout(Of SourceType As {Class, Primitives.FeederOM, New})
    Inherits BasicLayout(Of SourceType)
    Public Overridable Sub RemoveDeviceAt(index As UInteger, lindex As UInteger, Optional _offset As UInteger = 0, Optional side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
        Source.RemoveDeviceAt(index, lindex, side)
        _reset_connections_from_element_index(index, _offset, side)
        HandleAdjustment(side)
    End Sub
    Public Overridable Sub RemoveGEMCReader(index As Integer, ByRef lindex As Object, Optional side As VDFTypes.FeederSide = VDFTypes.FeederSide.One, Optional offset As Integer = 0, Optional ByRef _label_properties As VDFTypes.LabelProperties = Nothing)
        Source.RemoveGEMCreader(index, lindex, side, _label_properties)
        ' Resets the external connection through Internal rather than the element-index reset used
        ' when removing a device.
        _reset_external_connection(Internal, index, offset, side)
        HandleAdjustment(side)
    End Sub
    'Inside VDF a cpd is not part of the layout but an aoutside external device
    Protected Function _cpd_device_from_node(node As ElectricalOMCommon.element) As VDFTypes.Device
        ' The short description combines the node's device settings, poles, parallel protection
        ' and flags, and the node itself is also passed to the CPD.
        Return New VDFTypes.CPD(node.DeviceInSC.SymbolName, node.DeviceInSC.getShortDescription(node.DeviceSettings, node.CPDPoles, node.ParallelProtection,
                                                                        node._AFDD, node._BiDir, node._rcbo_type,
                                                                        False, False, True,
                                                                        Nothing, node.HideKA, node, False))
    End Function
    Public Overloads Sub _install_protective_device_cpd(node As Object, index As UInteger, side As VDFTypes.FeederSide, _offset As UInteger, Optional lindex As Object = Nothing, Optional _label_properties As VDFTypes.LabelProperties = Nothing)
        ' node is typed Object, so useCPD and the later member calls are resolved at run time.
        If node.useCPD Then
            Dim dev As VDFTypes.CPD = _cpd_device_from_node(node)
            node._tmp_device_symbol_for_propery = dev
            ' Label properties are applied only when the device has a first label;
            ' _label_properties may be Nothing by default.
            If dev._label_one IsNot Nothing Then
                dev._apply_properties_label_one(_label_properties)
            End If
            If lindex Is Nothing Then
                InstallCPD(dev, index, side, _offset)
            Else
                Dim _converted_lindex As UInteger = 0
                Try
                    ' lindex is compared and converted late-bound; any exception is swallowed,
                    ' leaving 0. For example, 3 gives 3, while -2 or a non-numeric value gives 0.
                    If lindex IsNot Nothing AndAlso lindex > 0 Then _converted_lindex = lindex
                Catch ex As Exception
                End Try
                InstallExternalDeviceAt(dev, index, _converted_lindex, side, _offset)
            End If
        End If
    End Sub

    'Inside VDF a rcd is not part of the layout but an aoutside external device
    Protected Function _rcd_device_from_node(node As ElectricalOMCommon.element) As VDFTypes.Device
        Dim rcd = node.DeviceInRCD
        Return New VDFTypes.RCD(rcd.SymbolName, node.getUseRCDDescription(False, True))
    End Function
    Public Overloads Sub _install_protective_device_rcd(node As ElectricalOMCommon.element, index As UInteger, side As VDFTypes.FeederSide, _offset As UInteger, Optional lindex As Object = Nothing, Optional _label_properties As VDFTypes.LabelProperties = Nothing)
        If node.use_rcd Then
            Dim dev As VDFTypes.RCD = _rcd_device_from_node(node)
            node._tmp_device_symbol_for_propery = dev
            If dev._label_one IsNot Nothing Then
                dev._apply_properties_label_one(_label_properties)
            End If
            If lindex Is Nothing Then
                InstallRCD(dev, index, side, _offset)
            Else
                Dim _converted_lindex As UInteger = 0
                Try
                    ' Same conversion as for CPDs: values at or below zero, or values that fail to
                    ' convert, fall back to position 0.
                    If lindex IsNot Nothing AndAlso lindex > 0 Then _converted_lindex = lindex
                Catch ex As Exception
                End Try
                InstallExternalDeviceAt(dev, index, _converted_lindex, side, _offset)
            End If
        End If
    End Sub

    Protected Function _gemcreader_device_from_node(node As ElectricalOMCommon.element) As VDFTypes.Device
        ' The reader's symbol name is fixed and only the description comes from the node.
        Return New VDFTypes.GEMCReader("_modbus_reader", node.getUseGEMCReaderDescription(False, True))
    End Function
End Class
End Namespace
