' Sets and clears a device's _disable_raise_needs_preparations flag, which makes
' _raise_needs_preparation return early; disabling happens only when label properties are
' supplied.
Namespace VDFTypes
Module HelperFunctions
    Public Sub _disable_raise_needs_preparations_conditionally(_device As Device, _label_properties As LabelProperties)
        If _label_properties IsNot Nothing Then
            _device._disable_raise_needs_preparations = True
        End If
    End Sub


    Public Sub _enable_raise_needs_preparations(_device As Device)
        _device._disable_raise_needs_preparations = False
    End Sub

End Module
End Namespace
