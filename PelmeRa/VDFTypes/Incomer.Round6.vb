Namespace VDFTypes
    Partial Public Class Incomer

        ''' <summary>
        ''' A new incomer for a shown conductor of el: the element's conductor block, drawn in the
        ''' pen colour of the element's figure (as Receiver._default_incomer builds it).
        ''' </summary>
        Public Shared Function getFromElement(ByVal el As ElectricalOMCommon.element) As Incomer
            Dim _incomer As New Incomer(el.get_conductor_Block())
            _incomer._pen_vdcolor = el.ExtendedTag.Internal._pen_vdcolor.Clone()
            Return _incomer
        End Function

    End Class
End Namespace
