Option Strict Off

Imports ElectricalOMCommon.Elements
Imports PelmeRa.Elements
Imports PelmeRa.Groups
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdObjects

Namespace Layouts
    <System.Serializable>
    Partial Public MustInherit Class BasicLayout(Of SourceType As {Class, New, Primitives.FeederOM})
        Inherits BasicGroup(Of SourceType)
        Implements Primitives.LayoutOM, System.Runtime.Serialization.ISerializable

        Public Sub _shift_down_by_phase(array As Array, index As UInteger, phase As Phase)
            ' A single phase R, S or T uses the array shift. Every other phase shifts whole ways.
            If phase = Phase.R Or phase = Phase.S Or phase = Phase.T Then
                Groups.Arrays._shift_array_down(array, array.Length, index)
            Else
                Groups.Arrays._shift_ways_down(array, array.Length, index)
            End If
        End Sub

        Protected Sub _shift_up_by_phase(array As Array, index As UInteger, phase As Phase)
            If phase = Phase.R Or phase = Phase.S Or phase = Phase.T Then
                Groups.Arrays._shift_array_down(array, index, Nothing)
            Else
                Groups.Arrays._shift_ways_down(array, index, Nothing)
            End If
        End Sub

        Public Event RelayoutEventBefore As Primitives.LayoutOM.RelayoutEventBeforeEventHandler Implements Primitives.LayoutOM.RelayoutEventBefore

        Public Event RelayoutEventAfter As Primitives.LayoutOM.RelayoutEventAfterEventHandler Implements Primitives.LayoutOM.RelayoutEventAfter

        Public Overridable Sub _add_conductors_below_internal(_box As Box) Implements Primitives.LayoutOM._add_conductors_below_internal
            For Each _conductor As Primitives.ConductorOM In ConductorArray
                If _conductor IsNot Nothing Then Algo._add_conductor_internal(_conductor, _box)
            Next
        End Sub

        Public Overridable Sub _add_conductors_below(_box As Box) Implements Primitives.LayoutOM._add_conductors_below
            Dim _root As Elements.RootContainer = _obtain_root_container()

            If _root IsNot Nothing Then
                Dim _objects() As Primitives.ComparableBaseOM = _root._below_groups_restricted(Me)
                Dim _relayouts As New List(Of Primitives.CircuitOM)

                For Each _object As Primitives.CircuitOM In _objects
                    Dim _switchboard As Primitives.SwitchBoardOM = TryCast(_object, Primitives.SwitchBoardOM)

                    If _switchboard IsNot Nothing Then
                        ' Non-central boards, and boards in manual mode, are left out together
                        ' with everything below them. Only the remaining objects add their
                        ' conductors to the box.
                        If Not _switchboard._is_central OrElse _object.IsManualMode Then
                            _relayouts.Add(_object)

                            For Each _relayout In _root._below_groups_restricted(_object)
                                _relayouts.Add(_relayout)
                            Next
                        End If
                    End If
                Next

                For Each _object As Object In _objects
                    ' This board and the excluded boards are skipped, so only the remaining
                    ' objects below add their conductors.
                    If _object Is Me Or _relayouts.Contains(_object) Then Continue For

                    _object._add_conductors_below_internal(_box)
                Next
            End If
        End Sub

        ''' <summary>
        ''' Always False. The setter ignores the value it is given.
        ''' </summary>
        Public Overridable Property _acting_extension As Boolean Implements Primitives.LayoutOM._acting_extension
            Get
                Return False
            End Get
            Set(value As Boolean)

            End Set
        End Property

        Protected Sub _restore_final_circuit_to_normal_mode(_position As Groups.PositionInformation)
            Dim _empty_circuit
            Dim _phase As Phase

            If _position._circuit IsNot Nothing Then
                _phase = _position._circuit.Phase

                ' _empty_circuit is true for a single phase R, S or T, or for no circuit at all.
                ' In both cases only the way at the index is touched.
                _empty_circuit = _phase = Phase.R Or _phase = Phase.S Or _phase = Phase.T
                _position._circuit.Layer(False) = Layer(False)
            Else
                _empty_circuit = True
            End If

            Dim _index As UInteger = _position._internal_index

            If _empty_circuit Then
                Internal._restore_way_for_presentation(_index, _position._side)
            ElseIf _phase = Phase.RS Then
                Internal._restore_way_for_presentation(_index, _position._side)
                Internal._restore_way_for_presentation(_index + 1, _position._side)
            ElseIf _phase = Phase.TR Then
                Internal._restore_way_for_presentation(_index, _position._side)
                Internal._restore_way_for_presentation(_index + 2, _position._side)
            ElseIf _phase = Phase.ST Then
                Internal._restore_way_for_presentation(_index + 1, _position._side)
                Internal._restore_way_for_presentation(_index + 2, _position._side)
            ElseIf _phase = Phase.RST Then
                Internal._restore_way_for_presentation(_index, _position._side)
                Internal._restore_way_for_presentation(_index + 1, _position._side)
                Internal._restore_way_for_presentation(_index + 2, _position._side)
            End If
        End Sub

        Protected Sub _hide_position_for_presentation(_position As Groups.PositionInformation)
            Dim _empty_circuit

            If _position._circuit IsNot Nothing Then
                Dim _phase As Phase = _position._circuit.Phase

                _empty_circuit = _phase = Phase.R Or _phase = Phase.S Or _phase = Phase.T

                _position._circuit.Layer(False) = _presentation_layer
            Else
                _empty_circuit = True
            End If

            Dim _index As UInteger = _position._internal_index

            Internal._prepare_way_for_presentation(_index, _position._side)

            ' Unlike restoring, hiding clears all three ways, index to index+2, for any
            ' multi-phase circuit.
            If Not _empty_circuit Then
                Internal._prepare_way_for_presentation(_index + 1, _position._side)
                Internal._prepare_way_for_presentation(_index + 2, _position._side)
            End If

        End Sub

        Protected Sub _restore_ways_for_presentation(_positions As List(Of PositionInformation))
            Dim _circuit As Primitives.CircuitOM

            For _index As Integer = 0 To _positions.Count - 1
                Dim _position As PositionInformation = _positions(_index)

                _circuit = _position._circuit

                Dim _layout As Primitives.LayoutOM = TryCast(_circuit, Primitives.LayoutOM)

                If _layout Is Nothing Then
                    ' Only plain circuits are restored here. Layout circuits were already returned
                    ' to normal mode downstream.
                    _restore_final_circuit_to_normal_mode(_position)
                Else
                    If Not _layout._single_ph() Then
                        ' A multi-phase layout takes three positions in the list. Skipping two
                        ' keeps its extra ways from being treated as circuits of their own.
                        _index += 2
                    End If
                End If
            Next
        End Sub

        Public Overridable Function _should_appear_in_presentation_mode() As Boolean Implements Primitives.LayoutOM._should_appear_in_presentation_mode
            Return True
        End Function

        Protected Function _should_appear_in_presentation_mode(_circuit As Primitives.CircuitOM) As Boolean
            Dim _layout As Primitives.LayoutOM = TryCast(_circuit, Primitives.LayoutOM)

            If _layout Is Nothing Then
                Dim _element As ElectricalOMCommon.element = _circuit.TreeNode

                ' A circuit that is not a layout appears only when its tree node kind equals
                ' "999". A layout decides for itself.
                If Not _element.kind = "999" Then
                    Return False
                End If

                Return True
            End If

            Return _layout._should_appear_in_presentation_mode()
        End Function

        Protected Sub _restore_all_ways()
            For _index As Integer = 0 To Atoms.Length - 1
                ' Every atom's way is restored by its internal index and side, whatever its phase.
                Internal._restore_way_for_presentation(_internal_index(_index), _side(_index))
            Next
        End Sub

        Protected Sub _clear_ways_for_presentation(_positions As List(Of PositionInformation))
            Dim _circuit As Primitives.CircuitOM
            Dim _single_ph As Boolean

            For _index As Integer = 0 To _positions.Count - 1
                Dim _position As PositionInformation = _positions(_index)

                _circuit = _position._circuit

                If Not _circuit Is Nothing Then
                    _single_ph = PelmeRa.Elements.Functions._single_phase(_circuit.Phase)

                    If Not _should_appear_in_presentation_mode(_circuit) Then
                        _hide_position_for_presentation(_position)
                        _circuit._hidden_for_presentation_mode = True
                    Else
                        If Not _single_ph Then
                            ' A visible multi-phase circuit takes three positions, so its two
                            ' extra ways are skipped and stay shown.
                            _index += 2
                        End If
                    End If
                Else
                    _hide_position_for_presentation(_position)
                End If
            Next
        End Sub

        Protected Sub _return_to_normal_mode_downstream(_positions As List(Of PositionInformation))
            ' This flag blocks re-entry if a downstream board calls back into this board during
            ' the pass.
            If Not _returning_to_normal_downstream Then
                _returning_to_normal_downstream = True

                For _index As Integer = 0 To _positions.Count - 1
                    Dim _position As PositionInformation = _positions(_index)
                    Dim _circuit As Primitives.CircuitOM = _position._circuit
                    Dim _layout As Primitives.LayoutOM = TryCast(_circuit, Primitives.LayoutOM)

                    If Not _layout Is Nothing Then
                        _layout._return_to_normal_mode()
                    End If
                Next

                _returning_to_normal_downstream = False
            End If
        End Sub

        Protected Sub _prepare_presentation_downstream(_positions As List(Of PositionInformation))
            Dim _layout As Primitives.LayoutOM

            ' This flag blocks re-entry while downstream boards are put into presentation mode.
            If Not _preparing_presentation Then
                _preparing_presentation = True

                For _index As Integer = 0 To _positions.Count - 1
                    Dim _position As PositionInformation = _positions(_index)
                    Dim _circuit As Primitives.CircuitOM = _position._circuit

                    _layout = TryCast(_circuit, Primitives.LayoutOM)

                    If Not _layout Is Nothing Then
                        _layout._put_into_presentation_mode()
                    Else
                        If _circuit IsNot Nothing Then
                            ' A plain circuit is made visible and loses its normal-mode hidden
                            ' flag. A layout handles its own contents.
                            _circuit._make_visible()
                            _circuit._hidden_for_normal_mode = False
                        End If
                    End If
                Next

                _preparing_presentation = False
            End If
        End Sub

        Protected Sub _create_layer_for_presentation()
            _presentation_layer = New MiviTro.Professional.vdPrimaries.vdLayer

            Dim _layers As MiviTro.Professional.vdCollections.vdLayers = _obtain_root_container()._layers
            Dim _count As Integer = _layers.Count

            ' Retry with a fresh GUID name until the layer collection really grows, so the
            ' presentation layer is added exactly once.
            Do While _count = _layers.Count
                _presentation_layer.Name = Guid.NewGuid.ToString
                _layers.AddItem(_presentation_layer)
            Loop

            ' Freeze only after the layer has been added; any circuit moved onto this layer is not
            ' drawn while it stays frozen.
            _presentation_layer.Frozen = True
        End Sub

        Protected Sub _remove_presentation_layer()
            _obtain_root_container()._layers.RemoveItem(_presentation_layer)
            _presentation_layer = Nothing
        End Sub

        Public Overridable Sub _return_to_normal_mode() Implements Primitives.LayoutOM._return_to_normal_mode
            If _presentation_mode Then
                Dim _positions As List(Of PositionInformation) = _position_information(False)

                ' Regrow and both layout handlers stay off until every way is restored, so there
                ' is one Regrow at the end. The returned Guids must be passed back to the matching
                ' Enable calls.
                Dim _regrow_disposer As System.Guid = DisableRegrow()
                Dim _after_handler As System.Guid = DisableLayoutHandlerAfter(),
                    _layout As System.Guid = DisableLayout()

                _presentation_mode = False

                ' Downstream boards return first. The ways are restored before the layer is
                ' removed, so no circuit still sits on the presentation layer when it goes.
                _return_to_normal_mode_downstream(_positions)
                _restore_ways_for_presentation(_positions)
                _remove_presentation_layer()

                EnableRegrow(_regrow_disposer)
                EnableLayoutHandlerAfter(_after_handler)
                EnableLayout(_layout)

                Regrow()
            End If
        End Sub

        Protected Overridable Sub _handle_orientation_for_presentation_mode()
            ' Only a non-Bottom orientation is reoriented, by the inverse of the board's ECS
            ' matrix; a board already at Bottom stays as it is.
            If Not Orientation.GetType() = GetType(Algo.Bottom) Then
                Dim _matrix As Matrix = Internal.ECSMatrix.GetInvertion()

                Reorientate(_matrix, False, False, True)
            End If
        End Sub

        Protected Sub _clear_supplies_for_presentation()

        End Sub

    End Class
End Namespace
