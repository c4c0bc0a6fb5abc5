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


    <Serializable()> Partial Public MustInherit Class BasicLayout(Of SourceType As { _
                                                          Class,
                                                          Primitives.FeederOM,
                                                          New}) _
                                    : Inherits BasicGroup(Of SourceType) _
                                    : Implements LayoutOM


#Region "Layout Conductors Handling"

        Public Overridable Sub _add_conductors_below(_box As Box)
            Dim _root As RootContainer = _obtain_root_container()
            If _root IsNot Nothing Then
                Dim _below As ComparableBaseOM() = _root._below_groups_restricted(Me)
                Dim _manual As New List(Of CircuitOM)
                For Each _below_group As CircuitOM In _below
                    Dim _switchboard As SwitchBoardOM = TryCast(_below_group, SwitchBoardOM)
                    ' Due to precedence this reads (Not (...)) Or IsManualMode. Groups that are
                    ' non-central switchboards or in manual mode are excluded, along with the
                    ' groups directly below them (one level only).
                    If Not (_switchboard Is Nothing OrElse _switchboard._is_central) Or _below_group.IsManualMode Then
                        _manual.Add(_below_group)
                        Dim _below_downstream As ComparableBaseOM() = _root._below_groups_restricted(_below_group)
                        For Each _below_layout As CircuitOM In _below_downstream
                            _manual.Add(_below_layout)
                        Next
                    End If
                Next
                ' The loop variable is Object so _add_conductors_below_internal is resolved
                ' late-bound on each group.
                For Each _below_group As Object In _below
                    If _below_group Is Me Or _manual.Contains(_below_group) Then Continue For
                    _below_group._add_conductors_below_internal( _
                          _box)
                Next
            End If
        End Sub

        ''' <summary>
        ''' By default a layout never acts as an extension, and the setter ignores its value.
        ''' </summary>
        Public Overridable Property _acting_extension() As Boolean
            Get
                Return False
            End Get
            Set(value As Boolean)
            End Set
        End Property

        Protected Sub _restore_final_circuit_to_normal_mode( _
                                _position As PositionInformation)
            Dim _phase As Phase
            Dim _keep As Object
            If _position._circuit IsNot Nothing Then
                _phase = _position._circuit.Phase
                ' Single-phase circuits use one way. With no circuit, _phase is never assigned and
                ' _keep is True, so only the position's own way is restored.
                _keep = _phase = Phase._1 Or _
                       _phase = Phase._2 Or _phase = Phase._3
                ' The circuit goes back onto this layout's layer before _remove_presentation_layer
                ' drops the frozen layer.
                _position._circuit.Layer = Layer
            Else
                _keep = True
            End If

            Dim _way_index As UInteger = _position._internal_index
            If _keep Then
                Internal._restore_way_for_presentation(_way_index, _
                                                       _position._side)
            ElseIf _phase = Phase._12 Then
                Internal._restore_way_for_presentation( _
                                      _way_index, _
                                      _position._side)
                Internal._restore_way_for_presentation( _
                                      _way_index + 1, _position._side)
            ElseIf _phase = Phase._13 Then
                Internal._restore_way_for_presentation( _
                                      _way_index, _
                                      _position._side)
                Internal._restore_way_for_presentation( _
                                      _way_index + 2, _position._side)
            ElseIf _phase = Phase._23 Then
                Internal._restore_way_for_presentation( _
                                      _way_index + 1, _position._side)
                Internal._restore_way_for_presentation( _
                                      _way_index + 2, _position._side)
            ElseIf _phase = Phase._123 Then
                Internal._restore_way_for_presentation( _
                                      _way_index, _
                                      _position._side)
                Internal._restore_way_for_presentation( _
                                      _way_index + 1, _position._side)
                Internal._restore_way_for_presentation( _
                                      _way_index + 2, _position._side)
            End If
        End Sub

        Protected Sub _hide_position_for_presentation( _
                        _position As PositionInformation)

            Dim _phase As Phase
            Dim _keep As Object
            If _position._circuit IsNot Nothing Then
                _phase = _position._circuit.Phase
                _keep = _phase = Phase._1 Or _
                       _phase = Phase._2 Or _phase = Phase._3

                _position._circuit.Layer = _presentation_layer
            Else
                _keep = True
            End If

            Dim _way_index As UInteger = _position._internal_index
            Internal._prepare_way_for_presentation( _
                                  _way_index, _
                                  _position._side)

            ' Unlike the restore, any multi-phase circuit prepares all three ways (index, +1 and
            ' +2), whatever its phase combination.
            If Not _keep Then
                Internal._prepare_way_for_presentation( _
                                      _way_index + 1, _
                                      _position._side)
                Internal._prepare_way_for_presentation( _
                                      _way_index + 2, _
                                      _position._side)
            End If
        End Sub

        Protected Sub _restore_ways_for_presentation( _
                             _positions As List(Of PositionInformation))
            For _index As Integer = 0 To _positions.Count - 1
                Dim _position As PositionInformation = _positions(_index)
                Dim _circuit As CircuitOM = _position._circuit
                Dim _layout As LayoutOM = TryCast(_circuit, LayoutOM)
                If _layout Is Nothing Then
                    _restore_final_circuit_to_normal_mode(_position)
                ElseIf Not _layout._single_ph Then
                    ' A multi-phase sub-layout covers this entry and the next two. It restores
                    ' itself in _return_to_normal_mode_downstream, so those entries are skipped
                    ' here.
                    _index += 2
                End If

            Next _index
        End Sub


        Public Overridable Function _should_appear_in_presentation_mode( _
                                    ) As Boolean _
                                    Implements LayoutOM._should_appear_in_presentation_mode
            Return True
        End Function


        Protected Function _should_appear_in_presentation_mode( _
                           _circuit As CircuitOM) As Boolean
            Dim _layout As LayoutOM = TryCast(_circuit, LayoutOM)
            If _layout Is Nothing Then

                Dim _element As element = CType(_circuit.TreeNode, element)
                ' A non-layout circuit stays visible only when its element kind is "999". The
                ' CType throws if the TreeNode is not an element.
                If _element.kind <> "999" Then _
                    Return False

                Return True

            Else
                Return _layout._should_appear_in_presentation_mode()
            End If
        End Function

        Protected Sub _restore_all_ways()

            For _index As Integer = 0 To Atoms.Length - 1
                Internal._restore_way_for_presentation( _
                                       _internal_index(_index), _
                                       _side(_index))
            Next

        End Sub

        Protected Sub _clear_ways_for_presentation( _
                        _positions As List(Of PositionInformation))
            For _index As Integer = 0 To _positions.Count - 1
                Dim _position As PositionInformation = _
                    _positions(_index)
                Dim _circuit As CircuitOM = _position._circuit
                If _circuit IsNot Nothing Then
                    Dim _is_single As Boolean = _
                        _single_phase(_circuit.Phase)
                    ' A visible multi-phase circuit spans three entries, so the next two entries
                    ' are skipped rather than hidden.
                    If Not _should_appear_in_presentation_mode(_circuit) Then
                        _hide_position_for_presentation(_position)
                        ' This flag is set only for circuits hidden here. Positions without a
                        ' circuit are hidden without any flag.
                        _circuit._hidden_for_presentation_mode = True
                    ElseIf Not _is_single Then
                        'skip next two ways

                        _index += 2
                    End If
                Else
                    _hide_position_for_presentation(_position)
                End If
            Next _index
        End Sub

        Protected Sub _return_to_normal_mode_downstream( _
                     _positions As List(Of PositionInformation))
            ' Sub-layouts can reach back into this layout while returning to normal mode. The flag
            ' stops that nested call from walking the positions again.
            If Not _returning_to_normal_downstream Then
                _returning_to_normal_downstream = True
                For _index As Integer = 0 To _positions.Count - 1
                    Dim _position As PositionInformation = _
                        _positions(_index)
                    Dim _circuit As CircuitOM = _position._circuit
                    Dim _sub_layout As LayoutOM = TryCast(_circuit, LayoutOM)
                    If _sub_layout IsNot Nothing Then
                        _sub_layout._return_to_normal_mode()
                    End If
                Next _index
                _returning_to_normal_downstream = False
            End If
        End Sub

        Protected Sub _prepare_presentation_downstream( _
                                                        _positions As List(Of _
                                                            PositionInformation))
            ' This guard stops re-entry when sub-layouts switching into presentation mode call
            ' back into this layout.
            If Not _preparing_presentation Then
                _preparing_presentation = True
                For _index As Integer = 0 To _positions.Count - 1
                    Dim _position As PositionInformation = _
                        _positions(_index)
                    Dim _circuit As CircuitOM = _position._circuit
                    Dim _sub_layout As LayoutOM = TryCast(_circuit, LayoutOM)
                    If _sub_layout IsNot Nothing Then
                        _sub_layout._put_into_presentation_mode()
                    Else
                        If _circuit IsNot Nothing Then
                            ' Circuits that are not layouts are made visible and lose their
                            ' normal-mode hidden flag before the ways are cleared.
                            _circuit._make_visible()
                            _circuit._hidden_for_normal_mode = False
                        End If
                    End If
                Next _index
                _preparing_presentation = False
            End If
        End Sub

        Protected Sub _create_layer_for_presentation()
            'we need a layer on which we will add 'hidden' circuits
            'while in presentation mode

            _presentation_layer = New vdLayer
            Dim _layers As vdLayers = _obtain_root_container()._layers
            Dim _count As Integer = _layers.Count

            ' AddItem does not always grow the collection, so the layer count is the test for
            ' success. Each pass tries a fresh GUID name until the layer is actually added.
            While _count = _layers.Count
                _presentation_layer.Name = Guid.NewGuid.ToString()
                _layers.AddItem(_presentation_layer)
            End While
            ' The layer is frozen so circuits moved onto it stop being displayed while
            ' presentation mode is on.
            _presentation_layer.Frozen = True

        End Sub

        Protected Sub _remove_presentation_layer()
            _obtain_root_container()._layers.RemoveItem(_presentation_layer)
            _presentation_layer = Nothing

        End Sub

        Public Overridable Sub _return_to_normal_mode() _
                                Implements LayoutOM._return_to_normal_mode
            If _presentation_mode Then
                Dim _positions As List(Of PositionInformation) = _
                    _position_information(False)
                ' Regrow and layout handling stay off while ways and layers change. They are
                ' re-enabled with the same tokens and followed by one Regrow.
                Dim _regrow As Guid = DisableRegrow()
                Dim _layout_handler_after As Guid = _
                    DisableLayoutHandlerAfter()
                Dim _layout As Guid = DisableLayout()
                _presentation_mode = False

                ' Sub-layouts return first, then this layout's ways and circuit layers are
                ' restored. The presentation layer is removed only after no circuit points to it.
                _return_to_normal_mode_downstream(_positions)
                _restore_ways_for_presentation(_positions)
                _remove_presentation_layer()
                EnableRegrow(_regrow)
                EnableLayoutHandlerAfter(_layout_handler_after)
                EnableLayout(_layout)
                Regrow()
            End If
        End Sub

        Protected Overridable Sub _handle_orientation_for_presentation_mode()
            ' Presentation mode expects a bottom orientation. Any other orientation is reoriented
            ' using the inverted ECS matrix.
            If Not Orientation.GetType() = GetType(Algo.Bottom) Then
                Reorientate(Internal.ECSMatrix.GetInvertion(), False, False, True)
            End If
        End Sub


        Protected Sub _clear_supplies_for_presentation()

        End Sub

        Public Overridable Sub _put_into_presentation_mode() _
                        Implements LayoutOM._put_into_presentation_mode
            If Not _presentation_mode Then

                ' Positions are read before orientation and ways change, so both downstream steps
                ' work from the same list.
                Dim _positions As List(Of PositionInformation) = _
                    _position_information(False)
                Dim _regrow As Guid = DisableRegrow()

                Dim _layout_handler_after As Guid = _
                    DisableLayoutHandlerAfter()
                Dim _layout As Guid = DisableLayout()

                ' Forced device appearance, compacted mode, untethering and manual mode are all
                ' reset before presentation starts. None of them is restored by
                ' _return_to_normal_mode.
                Internal._unforce_appearance_all_external_devices()
                Me.CompactedMode = False

                _presentation_mode = True
                Me.Untethered = False
                Me.IsManualMode = False
                ' Ways collapse to a near-zero height in presentation mode.
                Internal._way_height = 0.00000001
                Internal._presentation_mode = True


                _handle_orientation_for_presentation_mode()
                ' The layer must exist before _clear_ways_for_presentation moves hidden circuits
                ' onto it.
                _create_layer_for_presentation()

                _prepare_presentation_downstream(_positions)

                ' Every way is restored first, so clearing starts from a fully restored set and
                ' hides only what should not appear.
                _restore_all_ways()
                _clear_ways_for_presentation(_positions)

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


        Class _conductor_padding_action
            Implements BaseUndoAction

            Public Sub New(conductor_padding As gPoint, _
                           supply As CircuitOM, _
                           circuit As LayoutOM, _
                           index As UInteger)

                Me._conductor_padding = conductor_padding
                Me._supply = supply
                Me._circuit = circuit
                Me._index = index
            End Sub

            ''' <summary>
            ''' Perform swaps the stored padding with the current one. The same action therefore
            ''' serves as both undo and redo. Both values are cloned so later edits do not alias the
            ''' stored point. A Nothing padding is stored and restored as Nothing.
            ''' </summary>
            Public Sub _perform() Implements BaseUndoAction._perform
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


            Dim _conductor_padding As gPoint
            Dim _supply As CircuitOM
            Dim _circuit As LayoutOM
            Dim _index As UInteger

        End Class

        Public Sub _hide_conductor_on_separate_page(_index As Integer)
            ' Undo state is checked before the device manager changes anything.
            _check_undo()
            Dim _circuit As CircuitOM = _circuit_extended(_index, False)
            Dim _internal_index As UInteger
            Dim _phase As Phase = _circuit.Phase
            _internal_index = Me._internal_index(_index)
            Dim _side As FeederSide = Me._side(_index)
            ' This throws if Internal is not a DeviceManager.
            CType(Internal, DeviceManager)._hide_conductor_on_separate_page(_internal_index, _side)
            ' Connections from the conductor's phase are reset after hiding, so they follow the
            ' new page state.
            _reset_all_connections_from_phase(_internal_index, _phase, _side)
        End Sub

        Public Sub _show_conductor_on_separate_page(_index As Integer)
            _check_undo()
            Dim _circuit As CircuitOM = _circuit_extended(_index, False)
            Dim _db As db
            Dim _internal_index As UInteger
            Dim _phase As Phase = _circuit.Phase
            ' The circuit's TreeNode must be a db. Otherwise the CType throws before anything is
            ' changed.
            _db = CType(_circuit.TreeNode, db)
            _internal_index = Me._internal_index(_index)
            Dim _side As FeederSide = Me._side(_index)
            CType(Internal, DeviceManager)._show_conductor_on_separate_page(_db, _internal_index, _side)
            _reset_all_connections_from_phase(_internal_index, _phase, _side)
        End Sub

#End Region

    End Class


End Namespace
