' Restores a circuit in the layout by finding its position among included circuits, mapping that
' position to an internal index and feeder side, restoring there, and then adjusting that side.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Elements
Imports PelmeRa.Primitives
Imports PelmeRa.Groups
Imports PelmeRa.VDFXManager
Imports MiviTro.Geometry
Imports PelmeRa.VDFTypes

Namespace Layouts

    Partial Public MustInherit Class StandardLayout(Of SourceType As {Class, FeederOM, New})
        Inherits BasicLayout(Of SourceType)

#Region "public methods"


        ''' <summary>
        ''' Maps the position to an internal index and side, then resets connections for the
        ''' circuit's phase.
        ''' </summary>
        Protected Overridable Overloads Sub _reset_connections_from_index(ByVal index As UInteger, ByVal _circuit As Primitives.CircuitOM)
            _reset_connections_from_phase(_internal_index(index), _circuit.Phase, _side(index))
        End Sub

        Public Overrides Sub _RestoreCircuitInternal(ByVal _circuit As CircuitOM)

            Dim _index As Integer = _index_of_incl(_circuit)

            ' A negative index ends the call and nothing is restored.
            If Not _index >= 0 Then
                Exit Sub
            End If

            Dim _internal_index As UInteger = Me._internal_index(_index)

            Dim _side As FeederSide = Me._side(_index)
            ' Long holds the signed difference, e.g. index 5 with internal index 2 gives 3.
            Dim _offset As Long = _index - _internal_index

            _RestoreInternal(_internal_index, _offset, _side)

            ' Runs after the restore, and only for the side just restored.
            HandleAdjustment(_side)
        End Sub

#End Region

#Region "modifiers"


#End Region

    End Class

End Namespace
