' Switches feeder positions of the layout into and out of presentation mode, and moves phase
' conductors onto or off separate pages. Hiding a position puts its circuit on the presentation
' layer and prepares its ways in the internal manager. Restoring puts the circuit back on the
' layout's own layer and restores the same ways. The separate-page methods turn an external index
' into an internal index and side, call the device manager, then reset the connections for the
' conductor's phase.
Imports ElectricalOMCommon.Elements
Imports ElectricalOMCommon.Undo
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry

Namespace Layouts

    
    Partial Public MustInherit Class BasicLayout(Of SourceType As {New, Class, FeederOM})
        Inherits PelmeRa.Groups.BasicGroup(Of SourceType)
        Implements LayoutOM

#Region " Function to add conductors below "


#End Region

#Region " Property for the action of extensions "

#End Region

#Region " Function for the presentation mode "

        ''' <summary>
        ''' Reverses _hide_position_for_presentation for one position, using the same rule to decide
        ''' between one way and three consecutive ways.
        ''' </summary>
        Protected Sub _restore_final_circuit_to_normal_mode(_position As PelmeRa.Groups.PositionInformation)
            Dim _phase As ElectricalOMCommon.Elements.Phase
            Dim _single_phase
            ' A position with no circuit has no phase to read, so it is handled as single-phase
            ' and only its own way is restored.
            If _position._circuit IsNot Nothing Then
                _phase = _position._circuit.Phase
                _single_phase = _phase = ElectricalOMCommon.Elements.Phase.L1 OrElse _phase = ElectricalOMCommon.Elements.Phase.L2 OrElse _phase = ElectricalOMCommon.Elements.Phase.L3
                ' Returns the circuit from the presentation layer to the layout's own layer.
                _position._circuit.Layer(False) = Me.Layer(False)
            Else
                _single_phase = True
            End If
            Dim _internal_index As UInt32 = _position._internal_index
            ' Phases L1, L2 and L3 touch only the base way, so with index 6 only way 6 is
            ' restored.
            If _single_phase Then
                Internal._restore_way_for_presentation(_internal_index, _position._side)
            Else
                ' All three ways are restored, by their offset from the base index, since all
                ' three are prepared whatever phase pair is used. For example, with index 6, L2_L3
                ' restores ways 6, 7 and 8.
                If _phase = ElectricalOMCommon.Elements.Phase.L1_L2 Then
                    Internal._restore_way_for_presentation(_internal_index, _position._side)
                    Internal._restore_way_for_presentation(_internal_index + 1, _position._side)
                    Internal._restore_way_for_presentation(_internal_index + 2, _position._side)
                ElseIf _phase = ElectricalOMCommon.Elements.Phase.L3_L1 Then
                    Internal._restore_way_for_presentation(_internal_index, _position._side)
                    Internal._restore_way_for_presentation(_internal_index + 1, _position._side)
                    Internal._restore_way_for_presentation(_internal_index + 2, _position._side)
                ElseIf _phase = ElectricalOMCommon.Elements.Phase.L2_L3 Then
                    Internal._restore_way_for_presentation(_internal_index, _position._side)
                    Internal._restore_way_for_presentation(_internal_index + 1, _position._side)
                    Internal._restore_way_for_presentation(_internal_index + 2, _position._side)
                ElseIf _phase = ElectricalOMCommon.Elements.Phase.THREE_PHASE Then
                    Internal._restore_way_for_presentation(_internal_index, _position._side)
                    Internal._restore_way_for_presentation(_internal_index + 1, _position._side)
                    Internal._restore_way_for_presentation(_internal_index + 2, _position._side)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Moves a position into presentation mode; _restore_final_circuit_to_normal_mode undoes it
        ''' later.
        ''' </summary>
        Protected Sub _hide_position_for_presentation(_position As PelmeRa.Groups.PositionInformation)
            Dim _single_phase
            Dim _phase As ElectricalOMCommon.Elements.Phase
            If _position._circuit IsNot Nothing Then
                _phase = _position._circuit.Phase
                _single_phase = _phase = ElectricalOMCommon.Elements.Phase.L1 OrElse _phase = ElectricalOMCommon.Elements.Phase.L2 OrElse _phase = ElectricalOMCommon.Elements.Phase.L3
                ' The circuit goes onto the shared presentation layer; the restore method later
                ' sets it back to Me.Layer(False).
                _position._circuit.Layer(False) = _presentation_layer
            Else
                _single_phase = True
            End If
            Dim _internal_index As UInt32 = _position._internal_index
            ' The base way is always prepared; ways that are not single-phase also prepare the
            ' next two. For example, index 6 with L1_L2 prepares ways 6, 7 and 8. The additions
            ' are checked UInt32 arithmetic, so a base index within 2 of the maximum would raise
            ' an overflow.
            Internal._prepare_way_for_presentation(_internal_index, _position._side)
            If Not _single_phase Then
                Internal._prepare_way_for_presentation(_internal_index + 1, _position._side)
                Internal._prepare_way_for_presentation(_internal_index + 2, _position._side)
            End If
        End Sub

        Dim _returning_to_normal_downstream As Boolean

        Dim _preparing_presentation As Boolean

#End Region

#Region " Sub tools to create separation pages for phase conductors "

        ''' <summary>
        ''' Moves the conductor at the given external index onto a separate page, then rebuilds the
        ''' connections for its phase.
        ''' </summary>
        Public Sub _hide_conductor_on_separate_page(_index As Integer) Implements Primitives.LayoutOM._hide_conductor_on_separate_page
            ' The undo check runs before any state is touched, so the whole change follows it.
            Me._check_undo()
            ' The phase is read before the manager call, so the connection reset below uses the
            ' conductor's phase as it was before the move.
            Dim _phase As ElectricalOMCommon.Elements.Phase = Me._circuit_extended(_index, False).Phase
            Dim _internal_index As UInteger = Me._internal_index(_index)
            Dim _side As VDFTypes.FeederSide = Me._side(_index)
            ' CType requires Internal to be a DeviceManager; any other type raises an exception
            ' here, before the connections are reset.
            CType(Internal, DeviceManager)._hide_conductor_on_separate_page(_internal_index, _side)
            Me._reset_all_connections_from_phase(_internal_index, _phase, _side)
        End Sub

        ''' <summary>
        ''' Brings the conductor back from its separate page, following the same order of steps as
        ''' the hide method.
        ''' </summary>
        Public Sub _show_conductor_on_separate_page(_index As Integer) Implements Primitives.LayoutOM._show_conductor_on_separate_page
            Me._check_undo()
            Dim _circuit As CircuitOM = Me._circuit_extended(_index, False)
            Dim _phase As ElectricalOMCommon.Elements.Phase = _circuit.Phase
            ' Unlike hiding, showing needs the circuit's tree node, which is passed to the device
            ' manager as an element.
            Dim _circuit_node As ElectricalOMCommon.element = CType(_circuit.TreeNode, ElectricalOMCommon.element)
            Dim _internal_index As UInteger = Me._internal_index(_index)
            Dim _side As VDFTypes.FeederSide = Me._side(_index)
            CType(Internal, DeviceManager)._show_conductor_on_separate_page(_circuit_node, _internal_index, _side)
            Me._reset_all_connections_from_phase(_internal_index, _phase, _side)
        End Sub

#End Region

        ''' <summary>
        ''' Flags the layout as modified by passing True to _after_modification.
        ''' </summary>
        Private Sub MarkModifiedAfterChange()
            _after_modification(True)
        End Sub

#Region " Undo class for padding "

        Partial Public Class _conductor_padding_action
            Inherits BaseUndoAction

        End Class

#End Region

    End Class

End Namespace
