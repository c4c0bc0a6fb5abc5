Namespace Layouts
    Partial Public Class SingleSource

        ' Reinstalls a special device the supply uses, at _lindex (Nothing: its own place) with the
        ' given label properties, as the _handle_special_device_* steps do.
        Protected Sub _install_special_device_one_internal(ByVal _lindex As Object, ByVal _properties As VDFTypes.LabelProperties)
            If DirectCast(Me.TreeNode, ElectricalOMCommon.supply).UsingSpecialDeviceOne Then Me.Source.InstallSpecialDeviceOne(Me._obtain_special_device_one(), _lindex, _properties)
        End Sub

        Protected Sub _install_special_device_two_internal(ByVal _lindex As Object, ByVal _properties As VDFTypes.LabelProperties)
            Dim _device As VDFTypes.Device = Me._obtain_special_device_two()
            If DirectCast(Me.TreeNode, ElectricalOMCommon.supply).UsingSpecialDeviceTwo AndAlso _device IsNot Nothing Then Me.Source.InstallSpecialDeviceTwo(_device, _lindex, _properties)
        End Sub

        Protected Sub _install_special_device_three_internal(ByVal _lindex As Object, ByVal _properties As VDFTypes.LabelProperties)
            If DirectCast(Me.TreeNode, ElectricalOMCommon.supply).UsingSpecialDeviceThree Then Me.Source.InstallSpecialDeviceThree(Me._obtain_special_device_three(), _lindex, _properties)
        End Sub

        Protected Sub _install_special_device_four_internal(ByVal _lindex As Object, ByVal _properties As VDFTypes.LabelProperties)
            If DirectCast(Me.TreeNode, ElectricalOMCommon.supply).UsingSpecialDeviceFour Then Me.Source.InstallSpecialDeviceFour(Me._obtain_special_device_four(), _lindex, _properties)
        End Sub

        ' The way labels carry the phase, so they are written again once a circuit takes the
        ' supply's phase.
        Protected Sub _apply_phase_labels(ByVal _circuit As Primitives.CircuitOM)
            Me.Internal._label_ways()
        End Sub

    End Class
End Namespace
