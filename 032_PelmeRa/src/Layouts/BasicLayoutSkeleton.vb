Imports ElectricalOMCommon.Elements
Imports ElectricalOMCommon.Undo
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry

Namespace Layouts

    <Serializable>
    Partial Public MustInherit Class BasicLayout(Of SourceType As {New, Class, FeederOM})
        Inherits PelmeRa.Groups.BasicGroup(Of SourceType)
        Implements LayoutOM

#Region " Function to add conductors below "

        ''' <summary>
        ''' Switchboards that are not central, or that are in manual mode, and the circuits directly
        ''' below them, are left out. Every other circuit below, apart from this layout, draws its
        ''' own conductors.
        ''' </summary>
        Public Overridable Sub _add_conductors_below(_box As Box)
            Dim _root = _obtain_root_container()
            If _root Is Nothing Then Return
            Dim _below = _root._below_groups_restricted(Me)
            Dim _managed_supposable_circuits As New List(Of CircuitOM)
            For Each _c As CircuitOM In _below
                Dim _switchboard As SwitchBoardOM = TryCast(_c, SwitchBoardOM)
                If _switchboard IsNot Nothing Then
                    If Not _switchboard._is_central OrElse _c.IsManualMode Then
                        _managed_supposable_circuits.Add(_c)
                        For Each _star As CircuitOM In _root._below_groups_restricted(_c)
                            _managed_supposable_circuits.Add(_star)
                        Next
                    End If
                End If
            Next
            For Each _circuit As Object In _below
                If _circuit IsNot Me AndAlso Not _managed_supposable_circuits.Contains(_circuit) Then
                    _circuit._add_conductors_below_internal(_box)
                End If
            Next
        End Sub

#End Region

#Region " Property for the action of extensions "

        ''' <summary>
        ''' Always reads False, and any value that is set is ignored.
        ''' </summary>
        Public Overridable Property _acting_extension As Boolean Implements LayoutOM._acting_extension
            Get
                Return False
            End Get
            Set(value As Boolean)

            End Set
        End Property
#End Region

#Region " Function for the presentation mode "

        Protected Sub _restore_final_circuit_to_normal_mode(_position As PelmeRa.Groups.PositionInformation)
            Dim _phase As ElectricalOMCommon.Elements.Phase
            Dim _single_phase
            If _position._circuit IsNot Nothing Then
                _phase = _position._circuit.Phase
                _single_phase = _phase = ElectricalOMCommon.Elements.Phase.L1 OrElse _phase = ElectricalOMCommon.Elements.Phase.L2 OrElse _phase = ElectricalOMCommon.Elements.Phase.L3
                ' The circuit goes back to this layout's layer, which takes it off the frozen
                ' presentation layer.
                _position._circuit.Layer(False) = Me.Layer(False)
            Else
                ' A position with no circuit is treated as single phase, so only its one way is
                ' restored.
                _single_phase = True
            End If
            Dim _internal_index As UInt32 = _position._internal_index
            If _single_phase Then
                Internal._restore_way_for_presentation(_internal_index, _position._side)
            Else
                ' Only the ways of the phases in use are restored, by their offset from the base
                ' index. For example, with index 6, L2_L3 restores ways 7 and 8 and L3_L1 restores
                ' ways 6 and 8.
                If _phase = ElectricalOMCommon.Elements.Phase.L1_L2 Then
                    Internal._restore_way_for_presentation(_internal_index, _position._side)
                    Internal._restore_way_for_presentation(_internal_index + 1, _position._side)
                ElseIf _phase = ElectricalOMCommon.Elements.Phase.L3_L1 Then
                    Internal._restore_way_for_presentation(_internal_index, _position._side)
                    Internal._restore_way_for_presentation(_internal_index + 2, _position._side)
                ElseIf _phase = ElectricalOMCommon.Elements.Phase.L2_L3 Then
                    Internal._restore_way_for_presentation(_internal_index + 1, _position._side)
                    Internal._restore_way_for_presentation(_internal_index + 2, _position._side)
                ElseIf _phase = ElectricalOMCommon.Elements.Phase.THREE_PHASE Then
                    Internal._restore_way_for_presentation(_internal_index, _position._side)
                    Internal._restore_way_for_presentation(_internal_index + 1, _position._side)
                    Internal._restore_way_for_presentation(_internal_index + 2, _position._side)
                End If
            End If
        End Sub

        Protected Sub _hide_position_for_presentation(_position As PelmeRa.Groups.PositionInformation)
            Dim _single_phase
            Dim _phase As ElectricalOMCommon.Elements.Phase
            If _position._circuit IsNot Nothing Then
                _phase = _position._circuit.Phase
                _single_phase = _phase = ElectricalOMCommon.Elements.Phase.L1 OrElse _phase = ElectricalOMCommon.Elements.Phase.L2 OrElse _phase = ElectricalOMCommon.Elements.Phase.L3
                ' Moving the circuit onto the frozen presentation layer hides it.
                _position._circuit.Layer(False) = _presentation_layer
            Else
                ' A position with no circuit counts as single phase, so only its base way is
                ' prepared.
                _single_phase = True
            End If
            Dim _internal_index As UInt32 = _position._internal_index
            ' A multi-phase circuit always has all three of its ways prepared, whatever phase pair
            ' it uses.
            Internal._prepare_way_for_presentation(_internal_index, _position._side)
            If Not _single_phase Then
                Internal._prepare_way_for_presentation(_internal_index + 1, _position._side)
                Internal._prepare_way_for_presentation(_internal_index + 2, _position._side)
            End If
        End Sub

        Protected Sub _restore_ways_for_presentation(_positions As List(Of PelmeRa.Groups.PositionInformation))
            For i As Integer = 0 To _positions.Count - 1
                Dim _position As PelmeRa.Groups.PositionInformation = _positions(i)
                Dim _group = TryCast(_position._circuit, LayoutOM)
                If _group Is Nothing Then
                    _restore_final_circuit_to_normal_mode(_position)
                Else
                    ' A multi-phase group takes three consecutive positions, so the next two are
                    ' skipped and the group is not handled more than once.
                    If Not _group._single_ph() Then i += 2
                End If
            Next
        End Sub

        Public Overridable Function _should_appear_in_presentation_mode() As Boolean Implements LayoutOM._should_appear_in_presentation_mode
            Return True
        End Function

        ''' <summary>
        ''' A layout decides this for itself. Any other circuit appears only when its tree node's
        ''' kind is "999".
        ''' </summary>
        Protected Function _should_appear_in_presentation_mode(_circuit As CircuitOM) As Boolean
            Dim _group = TryCast(_circuit, LayoutOM)
            If _group Is Nothing Then
                Return CType(_circuit.TreeNode, ElectricalOMCommon.element).kind = "999"
            Else
                Return _group._should_appear_in_presentation_mode()
            End If
        End Function

        Protected Sub _restore_all_ways()
            For index As Integer = 0 To Atoms.Length - 1
                Internal._restore_way_for_presentation(_internal_index(index), _side(index))
            Next
        End Sub

        Protected Sub _clear_ways_for_presentation(_positions As List(Of PelmeRa.Groups.PositionInformation))
            For i As Integer = 0 To _positions.Count - 1
                Dim _position As PelmeRa.Groups.PositionInformation = _positions(i)
                Dim _circuit = _position._circuit
                If _circuit IsNot Nothing Then
                    Dim _single_phase As Boolean = PelmeRa.Elements.Functions._single_phase(_circuit.Phase)
                    If Not _should_appear_in_presentation_mode(_circuit) Then
                        _hide_position_for_presentation(_position)
                        _circuit._hidden_for_presentation_mode = True
                    Else
                        ' A visible multi-phase circuit takes three consecutive positions, so the
                        ' next two are skipped rather than hidden one by one.
                        If Not _single_phase Then i += 2
                    End If
                Else
                    _hide_position_for_presentation(_position)
                End If
            Next
        End Sub

        Dim _returning_to_normal_downstream As Boolean

        Protected Sub _return_to_normal_mode_downstream(_positions As List(Of PelmeRa.Groups.PositionInformation))
            ' This guard stops the method from entering itself again if a downstream layout calls
            ' back into this one while the list is being walked.
            If _returning_to_normal_downstream Then Return
            _returning_to_normal_downstream = True
            For i As Integer = 0 To _positions.Count - 1
                Dim _group = TryCast(_positions(i)._circuit, LayoutOM)
                If _group IsNot Nothing Then _group._return_to_normal_mode()
            Next
            _returning_to_normal_downstream = False
        End Sub

        Dim _preparing_presentation As Boolean

        Protected Sub _prepare_presentation_downstream(_positions As List(Of PelmeRa.Groups.PositionInformation))
            ' This guard stops the method from entering itself again while downstream layouts are
            ' being put into presentation mode.
            If _preparing_presentation Then Return
            _preparing_presentation = True
            For i As Integer = 0 To _positions.Count - 1
                Dim _circuit = _positions(i)._circuit
                Dim _group = TryCast(_circuit, LayoutOM)
                If _group IsNot Nothing Then
                    _group._put_into_presentation_mode()
                ElseIf _circuit IsNot Nothing Then
                    _circuit._make_visible()
                    _circuit._hidden_for_normal_mode = False
                End If
            Next
            _preparing_presentation = False
        End Sub

        Protected Sub _create_layer_for_presentation()
            _presentation_layer = New MiviTro.Professional.vdPrimaries.vdLayer
            With _obtain_root_container()._layers
                Dim _count As Integer = .Count
                ' The loop retries with a fresh GUID name until the layer count grows, so the
                ' method ends only once the layer has actually been added to the root's layer
                ' collection.
                Do While _count = .Count
                    _presentation_layer.Name = System.Guid.NewGuid.ToString
                    .AddItem(_presentation_layer)
                Loop
            End With
            ' Freezing the layer hides whatever is placed on it, so circuits moved here disappear
            ' from the presentation.
            _presentation_layer.Frozen = True
        End Sub

        Protected Sub _remove_presentation_layer()
            _obtain_root_container()._layers.RemoveItem(_presentation_layer)
            _presentation_layer = Nothing
        End Sub

        Public Overridable Sub _return_to_normal_mode() Implements LayoutOM._return_to_normal_mode
            If Not _presentation_mode Then Return
            ' Positions are read before any state changes. Regrow and the layout handlers are
            ' turned off and their earlier states kept, so the work below ends in a single regrow.
            Dim _positions As List(Of PelmeRa.Groups.PositionInformation) = _position_information(False)
            Dim _regrow = Me.DisableRegrow
            Dim _layoutHandlerAfter = Me.DisableLayoutHandlerAfter
            Dim _layout = Me.DisableLayout
            _presentation_mode = False
            _return_to_normal_mode_downstream(_positions)
            ' This runs before the layer is removed, so the circuits are moved back to the
            ' layout's own layer first.
            _restore_ways_for_presentation(_positions)
            _remove_presentation_layer()
            Me.EnableRegrow(_regrow)
            Me.EnableLayoutHandlerAfter(_layoutHandlerAfter)
            Me.EnableLayout(_layout)
            Me.Regrow()
        End Sub

        Protected Overridable Sub _handle_orientation_for_presentation_mode()
            If Not Orientation.GetType() = GetType(Algo.Bottom) Then
                Me.Reorientate(Internal.ECSMatrix.GetInvertion, False, False, True)
            End If
        End Sub

        Protected Sub _clear_supplies_for_presentation()

        End Sub

        Public Overridable Sub _put_into_presentation_mode() Implements LayoutOM._put_into_presentation_mode
            If _presentation_mode Then Return
            Dim _positions As List(Of PelmeRa.Groups.PositionInformation) = _position_information(False)
            ' Regrow and the layout handlers stay off until every mode change below is applied,
            ' and then they are restored to the states saved here.
            Dim _regrow = Me.DisableRegrow
            Dim _layoutHandlerAfter = Me.DisableLayoutHandlerAfter
            Dim _layout = Me.DisableLayout
            Internal._unforce_appearance_all_external_devices()
            CompactedMode = False
            _presentation_mode = True
            Untethered = False
            IsManualMode = False
            Internal._way_height = 0.00000001
            Internal._presentation_mode = True
            _handle_orientation_for_presentation_mode()
            ' The layer must exist before the ways are cleared, because hiding a position assigns
            ' its circuit to this layer.
            _create_layer_for_presentation()
            _prepare_presentation_downstream(_positions)
            ' Every way is restored before the hidden ones are picked, so no way is left hidden
            ' from an earlier pass.
            _restore_all_ways()
            _clear_ways_for_presentation(_positions)
            Me.EnableRegrow(_regrow)
            Me.EnableLayoutHandlerAfter(_layoutHandlerAfter)
            Me.EnableLayout(_layout)
            Me.Regrow()
        End Sub

        ReadOnly Property PresentationMode As Boolean Implements LayoutOM.PresentationMode
            Get
                Return _presentation_mode
            End Get
        End Property

#End Region

#Region " Sub tools to create separation pages for phase conductors "

        Public Sub _hide_conductor_on_separate_page(_index As Integer)
            Me._check_undo()
            Dim _phase As ElectricalOMCommon.Elements.Phase = Me._circuit_extended(_index, False).Phase
            Dim _internal_index As UInteger = Me._internal_index(_index)
            Dim _side As VDFTypes.FeederSide = Me._side(_index)
            CType(Internal, DeviceManager)._hide_conductor_on_separate_page(_internal_index, _side)
            ' Connections from the moved conductor's phase are reset after the page change.
            Me._reset_all_connections_from_phase(_internal_index, _phase, _side)
        End Sub

        Public Sub _show_conductor_on_separate_page(_index As Integer)
            Me._check_undo()
            Dim _circuit As CircuitOM = Me._circuit_extended(_index, False)
            Dim _phase As ElectricalOMCommon.Elements.Phase = _circuit.Phase
            Dim _circuit_node As ElectricalOMCommon.element = CType(_circuit.TreeNode, ElectricalOMCommon.element)
            Dim _internal_index As UInteger = Me._internal_index(_index)
            Dim _side As VDFTypes.FeederSide = Me._side(_index)
            CType(Internal, DeviceManager)._show_conductor_on_separate_page(_circuit_node, _internal_index, _side)
            Me._reset_all_connections_from_phase(_internal_index, _phase, _side)
        End Sub

#End Region

        Private Sub MarkModifiedAfterChange()
            _after_modification(True)
        End Sub

#Region " Undo class for padding "

        ''' <summary>
        ''' Holds the padding to restore for one conductor, chosen by supply and index on the given
        ''' layout.
        ''' </summary>
        Public Class _conductor_padding_action
            Inherits BaseUndoAction

            Dim _conductor_padding As gPoint
            Dim _supply As CircuitOM
            Dim _circuit As LayoutOM
            Dim _index As UInt32

            Public Sub New(conductor_padding As MiviTro.Geometry.gPoint, supply As CircuitOM, circuit As LayoutOM, index As UInt32)
                _conductor_padding = conductor_padding
                _supply = supply
                _circuit = circuit
                _index = index
            End Sub

            Public Sub _perform()
                Dim _original_conductor_padding = _conductor_padding
                Dim _current_conductor_padding = _circuit.ConductorPadding(_supply, _index)
                ' The current padding is saved before the stored one is applied, so each call
                ' swaps the two values and the same method serves both Undo and Redo. Nothing
                ' means no padding and is swapped like any other value.
                If _current_conductor_padding IsNot Nothing Then _conductor_padding = CType(_current_conductor_padding.Clone(), gPoint) Else _conductor_padding = Nothing
                If _original_conductor_padding IsNot Nothing Then
                    _circuit.ConductorPadding(_supply, _index) = _original_conductor_padding.Clone()
                Else
                    _circuit.ConductorPadding(_supply, _index) = Nothing
                End If
            End Sub

            Public Overrides Function Undo() As Boolean
                _perform()
            End Function

            Public Overrides Function Redo() As Boolean
                _perform()
            End Function

        End Class

#End Region

    End Class

End Namespace
