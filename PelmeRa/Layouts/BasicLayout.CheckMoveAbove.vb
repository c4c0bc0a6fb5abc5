' Works out where a dropped circuit would land if it were moved above a target circuit in the
' _atoms list, then leaves the final decision to _move_operation_allowed. _check_move_above sets
' its ByRef arguments to the current drop and target indices, the drop's future index and the step
' size, so a caller can read them after the call. The step size is 3 when the dropped circuit is
' not single-phase and 1 when it is.
Imports MiviTro.Geometry
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Elements
Imports PelmeRa.VDFTypes
Imports PelmeRa.Primitives
Imports PelmeRa.Groups

Imports ElectricalOMCommon.Tree

Namespace Layouts

    Partial Public MustInherit Class BasicLayout(Of SourceType As {Class, FeederOM, New})
        Inherits BasicGroup(Of SourceType)
        Implements LayoutOM

#Region " Layout Orchestration "
#End Region

#Region " Handle Import Layout "
#End Region

#Region " ReorientateDependant "
#End Region

#Region " Moves & Copies "


        ''' <summary>
        ''' Returns exactly what _move_operation_allowed returns, and every ByRef index is set
        ''' before that check, so the indices hold values even when the result is False.
        ''' </summary>
        Protected Function _check_move_above(_from_function As Object, _drop_node As element, _target_node As element,
                                             ByRef _target_node_circuit_index As Integer, ByRef _drop_node_circuit_index As Integer, ByRef _future_drop_node_circuit_index As Integer,
                                             ByRef _step_size As Integer, _atoms As BasicContainer(Of CircuitOM), _managed_switchboards As BasicContainer(Of CircuitOM), _all_switchboards As BasicContainer(Of CircuitOM),
                                             Optional spare_index As Integer = -1) As Boolean Implements LayoutOM._check_move_above
            Dim _drop_node_circuit As CircuitOM = CType(_drop_node.ExtendedTag, CircuitOM)
            Dim _target_node_circuit = CType(_target_node.ExtendedTag, CircuitOM)

            Dim _single_phase As Boolean, _phase As Phase
            _shift_phase(_drop_node_circuit, _single_phase, _phase)
            ' The step depends on the _single_phase flag after the _shift_phase call, so a circuit
            ' that is not single-phase moves as a block of three positions.
            If Not _single_phase Then
                _step_size = 3
            Else
                _step_size = 1
            End If
            With Me
                Dim switchb As SwitchBoardOM = TryCast(_drop_node_circuit, SwitchBoardOM)
                Dim switchb_trg As SwitchBoardOM = TryCast(_target_node_circuit, SwitchBoardOM)
                Dim drop_defaulted_node_index, target_defaulted_node_index As Integer
                drop_defaulted_node_index = _drop_node.Index
                target_defaulted_node_index = _target_node.Index
                _drop_node_circuit_index = _atoms.IndexOf(_drop_node_circuit)
                ' When the target node carries no circuit, a non-negative spare_index is used as
                ' the target position; otherwise the target circuit is looked up in _atoms.
                If _target_node_circuit Is Nothing AndAlso Not spare_index < 0 Then
                    _target_node_circuit_index = spare_index
                Else
                    _target_node_circuit_index = _atoms.IndexOf(_target_node_circuit)
                End If
                Dim _future_target_node_circuit_index As Integer
                ' Moving down the list, the drop takes the slot just before the target and the
                ' target stays put; moving up, the drop takes the target's slot and the target
                ' shifts by one step. With step 3, drop 2 and target 8 give future drop 5 and
                ' future target 8, while drop 8 and target 2 give future drop 2 and future target
                ' 5.
                If _drop_node_circuit_index < _target_node_circuit_index Then
                    _future_drop_node_circuit_index = _target_node_circuit_index - _step_size
                    _future_target_node_circuit_index = _target_node_circuit_index
                Else
                    _future_drop_node_circuit_index = _target_node_circuit_index
                    _future_target_node_circuit_index = _target_node_circuit_index + _step_size
                End If
                ' The switchboard casts are Nothing when the circuits are not SwitchBoardOM, and
                ' they are passed on unchanged.
                If Not ._move_operation_allowed(_from_function, switchb, switchb_trg, _drop_node_circuit_index, _future_drop_node_circuit_index, _future_target_node_circuit_index, _step_size, _all_switchboards) Then
                    Return False
                End If
                Return True
            End With
        End Function
#End Region

    End Class

End Namespace
