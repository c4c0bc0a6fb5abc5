' Switches a layout into presentation mode and provides helpers that restore conductor ways and
' remove the presentation layer. It also holds an undoable action that swaps conductor padding.
' Entering presentation mode captures positions first and suspends regrow and layout handling. It
' then changes flags, orientation, layer and downstream state, re-enables the handlers and regrows
' once. The padding action keeps one stored value that each undo or redo exchanges with the
' circuit's current value.
Imports PelmeRa.Primitives
Imports PelmeRa.Elements
Imports PelmeRa.Groups
Imports PelmeRa.VDFTypes
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdCollections
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Elements
Imports ElectricalOMCommon.Undo
Imports MiviTro.Geometry

Namespace Layouts


    Partial Public MustInherit Class BasicLayout(Of SourceType As { _
                                                          Class,
                                                          Primitives.FeederOM,
                                                          New}) _
                                    : Inherits BasicGroup(Of SourceType) _
                                    : Implements LayoutOM


#Region "Layout Conductors Handling"


        Protected Sub _restore_all_ways()

            ' Each atom index is looked up in the parallel _internal_index and _side sequences, so
            ' those must be at least as long as Atoms; with no atoms nothing is restored.
            For _index As Integer = 0 To Atoms.Length - 1
                Internal._restore_way_for_presentation( _
                                       _internal_index(_index), _
                                       _side(_index))
            Next

        End Sub

        Protected Sub _remove_presentation_layer()
            ' The layer is removed from the root container's layer collection before the field is
            ' set to Nothing.
            _obtain_root_container()._layers.RemoveItem(_presentation_layer)
            _presentation_layer = Nothing

        End Sub


        Protected Sub _clear_supplies_for_presentation()

        End Sub

        Public Overridable Sub _put_into_presentation_mode() _
                        Implements LayoutOM._put_into_presentation_mode
            ' The guard makes repeated calls harmless: a layout already in presentation mode is
            ' left as it is.
            If Not _presentation_mode Then

                ' Positions are taken before any flag changes, so the later steps work from the
                ' layout as it was before presentation mode.
                Dim _positions As List(Of PositionInformation) = _
                    _position_information(False)
                ' Each Disable returns a token that the matching Enable below takes back, so the
                ' intermediate state changes do not trigger separate regrow or layout passes.
                Dim _regrow As Guid = DisableRegrow()

                Dim _layout_handler_after As Guid = _
                    DisableLayoutHandlerAfter()
                Dim _layout As Guid = DisableLayout()

                Internal._unforce_appearance_all_external_devices()
                Me.CompactedMode = False

                _presentation_mode = True
                Me.Untethered = False
                Me.IsManualMode = False
                Internal._way_height = 0.00000001
                Internal._presentation_mode = True


                _handle_orientation_for_presentation_mode()
                _create_layer_for_presentation()

                _prepare_presentation_downstream(_positions)

                ' The saved positions feed both downstream preparation and way clearing, and ways
                ' are restored before they are cleared.
                _restore_all_ways()
                _clear_ways_for_presentation(_positions)

                ' The handlers are re-enabled with their tokens, and then a single Regrow applies
                ' all the accumulated changes.
                EnableRegrow(_regrow)
                EnableLayoutHandlerAfter(_layout_handler_after)
                EnableLayout(_layout)
                Regrow()

            End If
        End Sub

        Public ReadOnly Property PresentationMode() As Boolean _
           Implements LayoutOM.PresentationMode
            Get
                Return _presentation_mode
            End Get
        End Property


        Partial Class _conductor_padding_action
            Private _supply As CircuitOM
            Private _index As UInteger

            Public Sub New(conductor_padding As gPoint, _
                           supply As CircuitOM, _
                           circuit As LayoutOM, _
                           index As UInteger)

                Me._conductor_padding = conductor_padding
                Me._supply = supply
                Me._circuit = circuit
                Me._index = index
                ' Undo and redo both swap the stored padding with the current one.
                _undo = Function()
                            _perform()
                            Return True
                        End Function
                _redo = _undo
            End Sub

            Public Sub _perform()
                ' Swaps the stored and live paddings using clones, and carries Nothing through on
                ' either side. For example, with A stored and B live, one call leaves B stored and
                ' A live, and a second call restores B. This is why undo and redo share the same
                ' function.
                Dim _padding As gPoint = Me._conductor_padding
                Dim _current As gPoint = _circuit.ConductorPadding( _
                    _supply, _index)
                If _current IsNot Nothing Then
                    Me._conductor_padding = CType(_current.Clone, gPoint)
                Else
                    Me._conductor_padding = Nothing
                End If
                If _padding IsNot Nothing Then
                    _circuit.ConductorPadding(_supply, _
                        _index) = CType(_padding.Clone, gPoint)
                Else
                    _circuit.ConductorPadding(_supply, _index) = Nothing
                End If
            End Sub

        End Class

#End Region

    End Class


End Namespace
