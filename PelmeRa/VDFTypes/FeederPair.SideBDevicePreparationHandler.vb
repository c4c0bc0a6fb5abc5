Namespace VDFTypes

    Partial Public Class FeederPair

        ''' <summary>
        ''' A side-two device asks to be prepared (NeedsPreparation). Typed as the event is, so
        ''' _unhook_handlers_b removes the very handler _hook_handlers_b added.
        ''' </summary>
        Protected Sub DeviceNeedsPreparationSideBHandler(shape As BaseShape)
            _device_needs_preparation_handler_b(DirectCast(shape, Device))
        End Sub

    End Class

End Namespace
