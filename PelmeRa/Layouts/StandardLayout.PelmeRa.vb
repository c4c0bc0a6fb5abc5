Namespace Layouts
    Partial Public MustInherit Class StandardLayout(Of SourceType As {Class, Primitives.FeederOM, New})

        ' RecreateDB state: the old board's half length and alternation, and the new one's.
        <NonSerialized()> Private InitialHalfLength As UInteger
        <NonSerialized()> Private WasAlternating As Boolean
        <NonSerialized()> Private AlternatingRequested As Boolean
        <NonSerialized()> Private ResultHalfLength As UInteger

        ''' <summary>
        ''' Maps an old circuit index onto the rebuilt board. The circuits keep their running
        ''' order; an alternating board runs side one, side two, side one, ...
        ''' </summary>
        Private Function RemapIndex(ix As UInteger) As UInteger
            Dim side As UInteger = 0, place As UInteger = ix
            If InitialHalfLength > 0 AndAlso ix >= InitialHalfLength Then
                side = 1
                place = ix - InitialHalfLength
            End If
            Dim order As UInteger = If(WasAlternating, 2UI * place + side, ix)
            If ResultHalfLength > 0 AndAlso AlternatingRequested Then Return (order Mod 2UI) * ResultHalfLength + order \ 2UI
            Return order
        End Function

        Private Shared Sub _set_kind(internal As Object, kind As String)
            internal._set_kind(kind)
        End Sub

        ''' <summary>A new bus bar starts neither reversed nor alternating; a DIN rail is left as built.</summary>
        Private Shared Sub _make_default_orientation_bus_bar(layout As Primitives.LayoutOM)
            Dim pair = TryCast(layout.Internal, VDFTypes.FeederPair)
            If pair Is Nothing Then Return
            pair.Reversed = False
            pair.Alternating = False
        End Sub

    End Class
End Namespace
