Namespace Layouts

    ' The incomer device of a coupled board: side one is the previous (before) coupling, side two
    ' the next (after) one, both in the first arrangement row that the coupled lists keep.
    Partial Public Class SourceToSupply(Of SourceType As {Class, Primitives.FeederOM, New}, ContainerType As {Groups.BasicContainer(Of Primitives.CircuitOM), New})

        Protected Sub RemoveIncomerDevice(ByRef lindex As Object, ByRef _label_properties As VDFTypes.LabelProperties)
            Internal._remove_coupled_incomer_sc_previous(Of VDFTypes.Device)(lindex, _label_properties)
        End Sub

        Protected Sub RemoveIncomerDeviceSide2(ByRef lindex As Object, ByRef _label_properties As VDFTypes.LabelProperties)
            Internal._remove_coupled_incomer_sc_next(Of VDFTypes.Device)(lindex, _label_properties)
        End Sub

        Protected Sub InstallIncomerDevice(_device As VDFTypes.Device, _row As UInteger)
            Internal._install_coupled_incomer_sc_previous(Of VDFTypes.Device)(_device)
        End Sub

        Protected Sub InstallSideTwoDevice(_device As VDFTypes.Device, _row As UInteger)
            Internal._install_coupled_incomer_sc_next(Of VDFTypes.Device)(_device)
        End Sub

        Protected Sub InstallExternalIncomerDeviceAt(_device As VDFTypes.Device, _row As UInteger, _lindex As UInteger)
            Internal._install_coupled_device_previous_at(_device, _lindex)
        End Sub

        Protected Sub InstallExternalSideTwoDeviceAt(_device As VDFTypes.Device, _row As UInteger, _lindex As UInteger)
            Internal._install_coupled_device_next_at(_device, _lindex)
        End Sub

    End Class

End Namespace
