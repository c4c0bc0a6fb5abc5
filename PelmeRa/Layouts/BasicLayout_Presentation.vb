' Switches a layout between normal and presentation mode. Entering it walks the layout's
' positions, hides those whose circuit is empty or should not appear, and recurses into nested
' layouts; a frozen layer with a unique name is created for the presentation. Leaving it first
' recurses into nested layouts, then restores each plain circuit and removes the presentation
' layer, with regrow and layout handling suspended until one final regrow. Across the position
' walks, a multi-phase circuit is handled through its first entry and the next two entries are
' skipped.
Option Strict Off

Imports ElectricalOMCommon.Elements
Imports PelmeRa.Elements
Imports PelmeRa.Groups
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdObjects

Namespace Layouts
    
    Partial Public MustInherit Class BasicLayout(Of SourceType As {Class, New, Primitives.FeederOM})
        Inherits BasicGroup(Of SourceType)
        Implements Primitives.LayoutOM, System.Runtime.Serialization.ISerializable

        Public Event RelayoutEventBefore As Primitives.LayoutOM.RelayoutEventBeforeEventHandler Implements Primitives.LayoutOM.RelayoutEventBefore

        Public Event RelayoutEventAfter As Primitives.LayoutOM.RelayoutEventAfterEventHandler Implements Primitives.LayoutOM.RelayoutEventAfter

        ''' <summary>
        ''' Fixed at False for this base class; the setter discards the value, so only an override
        ''' can make a layout act as an extension.
        ''' </summary>
        Public Overridable Property _acting_extension As Boolean Implements Primitives.LayoutOM._acting_extension
            Get
                Return False
            End Get
            Set(value As Boolean)

            End Set
        End Property

        ''' <summary>
        ''' Entries with no circuit or a non-layout circuit are restored to normal mode; a
        ''' multi-phase nested layout skips its two following entries, and a single-phase one is
        ''' left as is.
        ''' </summary>
        Protected Sub _restore_ways_for_presentation(_positions As List(Of PositionInformation))
            Dim _circuit As Primitives.CircuitOM

            For _index As Integer = 0 To _positions.Count - 1
                Dim _position As PositionInformation = _positions(_index)

                _circuit = _position._circuit

                Dim _layout As Primitives.LayoutOM = TryCast(_circuit, Primitives.LayoutOM)

                If _layout Is Nothing Then
                    _restore_final_circuit_to_normal_mode(_position)
                Else
                    If Not _layout._single_ph() Then
                        ' VB honours changes to a For counter, so together with Next this moves on
                        ' three entries.
                        _index += 2
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' Base layouts always stay visible in presentation mode; derived layouts may override
        ''' this.
        ''' </summary>
        Public Overridable Function _should_appear_in_presentation_mode() As Boolean Implements Primitives.LayoutOM._should_appear_in_presentation_mode
            Return True
        End Function

        ''' <summary>
        ''' A plain circuit appears only when its tree element's kind is "999"; a nested layout
        ''' decides for itself through its own override.
        ''' </summary>
        Protected Function _should_appear_in_presentation_mode(_circuit As Primitives.CircuitOM) As Boolean
            Dim _layout As Primitives.LayoutOM = TryCast(_circuit, Primitives.LayoutOM)

            If _layout Is Nothing Then
                Dim _element As ElectricalOMCommon.element = _circuit.TreeNode

                If Not _element.kind = "999" Then
                    Return False
                End If

                Return True
            End If

            Return _layout._should_appear_in_presentation_mode()
        End Function

        ''' <summary>
        ''' Must run with the same position list order used by the restore pass, since both skip two
        ''' entries after every multi-phase circuit.
        ''' </summary>
        Protected Sub _clear_ways_for_presentation(_positions As List(Of PositionInformation))
            Dim _circuit As Primitives.CircuitOM
            Dim _single_ph As Boolean

            For _index As Integer = 0 To _positions.Count - 1
                Dim _position As PositionInformation = _positions(_index)

                _circuit = _position._circuit

                If Not _circuit Is Nothing Then
                    ' The phase is checked before the visibility test because the skip applies in
                    ' both branches.
                    _single_ph = PelmeRa.Elements.Functions._single_phase(_circuit.Phase)

                    If Not _should_appear_in_presentation_mode(_circuit) Then
                        _hide_position_for_presentation(_position)
                        ' The flag records that this circuit was hidden by presentation mode
                        ' rather than by normal-mode rules.
                        _circuit._hidden_for_presentation_mode = True
                        If Not _single_ph Then _index += 2
                    Else
                        If Not _single_ph Then
                            _index += 2
                        End If
                    End If
                Else
                    ' Positions with no circuit are always hidden.
                    _hide_position_for_presentation(_position)
                End If
            Next
        End Sub

        Protected Sub _return_to_normal_mode_downstream(_positions As List(Of PositionInformation))
            ' The guard flag stops a nested layout that calls back into this one from starting the
            ' walk again while it is in progress.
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

            ' Same re-entry guard as the downstream return, using its own flag.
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
                            ' Plain circuits are forced visible and lose their normal-mode hidden
                            ' flag, so only the later clearing pass decides what stays hidden.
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

            ' The loop repeats with a fresh GUID name until the layer count grows, that is, until
            ' AddItem has actually accepted the layer.
            Do While _count = _layers.Count
                _presentation_layer.Name = Guid.NewGuid.ToString
                _layers.AddItem(_presentation_layer)
            Loop

            ' Freezing the layer keeps whatever is placed on it out of normal display and
            ' selection.
            _presentation_layer.Frozen = True
        End Sub

        Public Overridable Sub _return_to_normal_mode() Implements Primitives.LayoutOM._return_to_normal_mode
            If _presentation_mode Then
                ' Positions are read once up front, so the downstream and restore passes work on
                ' the same list.
                Dim _positions As List(Of PositionInformation) = _position_information(False)

                Dim _regrow_disposer As System.Guid = DisableRegrow()
                Dim _after_handler As System.Guid = DisableLayoutHandlerAfter(),
                    _layout As System.Guid = DisableLayout()

                ' The mode flag is cleared before recursing, so a re-entrant call to this method
                ' returns without doing anything.
                _presentation_mode = False

                _return_to_normal_mode_downstream(_positions)
                _restore_ways_for_presentation(_positions)
                _remove_presentation_layer()

                ' Each handler is re-enabled with the GUID token returned when it was disabled; a
                ' single Regrow then redraws everything at once.
                EnableRegrow(_regrow_disposer)
                EnableLayoutHandlerAfter(_after_handler)
                EnableLayout(_layout)

                Regrow()
            End If
        End Sub

        Protected Overridable Sub _handle_orientation_for_presentation_mode()
            ' Only layouts not already using the Algo.Bottom orientation are re-oriented, using
            ' the inverted ECSMatrix.
            If Not Orientation.GetType() = GetType(Algo.Bottom) Then
                Dim _matrix As Matrix = Internal.ECSMatrix.GetInvertion()

                Reorientate(_matrix, False, False, True)
            End If
        End Sub

    End Class
End Namespace
