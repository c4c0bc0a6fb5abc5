Namespace Layouts
    Partial Public MustInherit Class StandardLayout(Of SourceType As {Class, Primitives.FeederOM, New})

        ''' <summary>
        ''' A circuit whose element is a spare (and not an SPD) is hidden and shown as a spare at
        ''' its index, labelled with its description. Returns False for a normal circuit.
        ''' </summary>
        Protected Overridable Function _handle_spare_internal(ByVal circuit As Primitives.CircuitOM, ByVal _index As UInt32, ByVal _element As ElectricalOMCommon.element) As Boolean
            If _element Is Nothing OrElse _element.TypeElement Is Nothing OrElse Not _element.TypeElement.IsSpare OrElse _element.SPD Then Return False
            circuit._make_invisible()
            _install_spare(_index, circuit.Phase, _element.getDescriptionForSchematic(False, False))
            Return True
        End Function

    End Class
End Namespace
