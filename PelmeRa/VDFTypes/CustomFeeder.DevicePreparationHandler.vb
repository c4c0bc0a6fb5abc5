Namespace VDFTypes

    Partial Public Class CustomFeeder

        ''' <summary>
        ''' A hooked device asks to be prepared (NeedsPreparation). Typed as the event is, so
        ''' _unhook_handlers removes the very handler _hook_handlers added.
        ''' </summary>
        Protected Sub OnDevicePreparationNeeded(shape As BaseShape)
            _device_needs_preparation_handler(DirectCast(shape, Device))
        End Sub

    End Class

End Namespace
