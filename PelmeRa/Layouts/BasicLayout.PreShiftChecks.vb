' Decides which ways of a layout stay visible, and checks whether a planned shift of ways keeps
' each switchboard on one feeder side. _ways_visibility_from_container walks the atoms in groups
' sized by the layout's phase count. It restores each way, then clears it when its circuit can be
' hidden, when it is empty and empty ways are not shown, or when the exceptional rule applies to
' the group's first circuit. _pre_shift_check maps every position through a caller-supplied
' function and compares the resulting sides for each active switchboard. The private functions at
' the end forward their arguments unchanged.
Imports System.Collections.Generic
Imports System.Runtime.Serialization
Imports System.Xml.Serialization

Imports ElectricalOMCommon
Imports ElectricalOMCommon.Attributes
Imports ElectricalOMCommon.Data
Imports ElectricalOMCommon.Elements
Imports ElectricalOMCommon.Tree
Imports PelmeRa.Elements
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports PelmeRa.Values
Imports MiviTro.Geometry
Namespace Layouts

Partial Public MustInherit Class BasicLayout(Of SourceType As {Class, FeederOM, New})
    Inherits BasicGroup(Of SourceType)
    Implements LayoutOM, ISerializable

    ''' <summary>
    ''' Ways are handled in consecutive groups of _number ways, the count given by
    ''' _number_and_phase; with _number = 3 the groups are 0–2, 3–5 and so on.
    ''' </summary>
    Protected Sub _ways_visibility_from_container(_Atoms As BasicContainer(Of CircuitOM), _managed_switchboards As BasicContainer(Of CircuitOM), _all_switchboards As BasicContainer(Of CircuitOM))

        Dim _number As Integer
        Dim _single_phase As Boolean
        _number_and_phase(_number, _single_phase)
        Dim _pi As List(Of PositionInformation) = _position_information(False)
        Dim _way_necessary As Boolean = False
        Dim _current_circuit_is_used As Boolean = False
        Dim _current_circuit_can_be_hidden As Boolean = False
        Dim _current_circuit_is_two_phase_alternate As Boolean = False
        Dim _phase_set As String = Nothing
        Dim _cir As CircuitOM
        Dim _internal_index As Integer
        Dim _side As FeederSide
        For _i As Integer = 0 To _Atoms.Length - 1


            ' The flags are cleared only while no earlier way in the current group was marked
            ' necessary, so a multi-phase circuit found early in a group still governs the group's
            ' later ways.
            If Not _way_necessary Then
                _current_circuit_is_used = False
                _current_circuit_can_be_hidden = False
                _current_circuit_is_two_phase_alternate = False
            End If
            _cir = _circuit_extended_from_containers(_i, _Atoms, _managed_switchboards, _all_switchboards, False)
            _internal_index = Me.[_internal_index](_i)
            _side = Me._side(_i)
            ' Each way is restored first, so only the conditions below decide whether it ends up
            ' cleared.
            _restore_way_alternate(_i)
            Dim _way_used As Boolean
            If _cir IsNot Nothing Then
                _way_used = True
                ' A circuit counts as used when it is not a group, or when its tree node is a
                ' floating element.
                _current_circuit_is_used = Not TypeOf _cir Is GroupOM OrElse (TypeOf _cir.TreeNode Is element AndAlso DirectCast(_cir.TreeNode, element).Floating)
                ' A single-phase circuit makes the way necessary only in a single-phase layout,
                ' while any other phase always does.
                If PelmeRa.Elements.Functions._single_phase(_cir.Phase) Then
                    If _single_phase Then
                        _way_necessary = True
                    End If
                Else

                    _way_necessary = True
                    If Not TypeOf _cir Is GroupOM OrElse (TypeOf _cir.TreeNode Is element AndAlso DirectCast(_cir.TreeNode, element).Floating) Then
                        Dim _el As element = _cir.TreeNode
                        If _el.TypeElement IsNot Nothing Then

                            ' With the Alternate setting, the element's TwoPhaseType string is
                            ' kept; its digits name the ways of the group that stay visible.
                            If _el.TypeElement.ThreePhaseSetting = FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.Alternate Then
                                _current_circuit_is_two_phase_alternate = True
                                _phase_set = _el.TwoPhaseType
                            End If
                        End If
                    End If
                End If


                If _current_circuit_is_used Then

                    _current_circuit_can_be_hidden = _condition_to_hide_final_circuit(_cir)
                End If
            End If
            ' A hideable circuit is cleared first. Otherwise an empty way that is not necessary is
            ' cleared only when empty ways are not shown.
            If (_way_used Or _way_necessary) AndAlso _current_circuit_can_be_hidden Then
                _clear_way_alternate(_i, 0)
            ElseIf Not _way_used And Not _way_necessary Then

                If Not _empty_ways_visible() Then
                    _clear_way_alternate(_i, 0)
                End If
            ElseIf _way_necessary Then
                ' _i - _i Mod _number is the group's first way: way 7 with _number 3 gives 6, so
                ' the exceptional rule is judged on the circuit at the start of the group.
                If _exceptional_treatment_for_way(_circuit_extended_from_containers(_i - _i Mod _number, _Atoms, _managed_switchboards, _all_switchboards, False)) Then
                    _clear_way_alternate(_i, 0)
                End If
            End If
            ' True on the last way of a group, e.g. way 5 when _number is 3.
            If (_i Mod _number = _number - 1) Then
                If _current_circuit_is_two_phase_alternate And Not _current_circuit_can_be_hidden Then
                    Dim _zero_way As UInteger = _i - (_number - 1)
                    For _ns As Integer = 1 To _number

                        ' Example: _phase_set "13" with _number 3 and _zero_way 3 restores ways 3
                        ' and 5 and clears way 4. The second argument to _clear_way_alternate is
                        ' true only for the group's first way.
                        If Not _phase_set.Contains(CStr(_ns)) Then
                            _clear_way_alternate(_zero_way + _ns - 1, _ns = 1)
                        Else
                            _restore_way_alternate(_zero_way + _ns - 1)
                        End If

                    Next
                End If
                ' Resetting here starts the next group with clean flags.
                _way_necessary = False
                _current_circuit_is_two_phase_alternate = False
                _current_circuit_is_used = False
                _current_circuit_can_be_hidden = False
            End If
            ' A VB local declared without an initializer inside a loop body keeps its value
            ' between iterations, so without this reset an occupied way would mark the next empty
            ' way as used.
            _way_used = False
        Next
    End Sub

    ''' <summary>
    ''' Switchboards are mapped position by position through the late-bound _f, whose result indexes
    ''' _side. The first side seen for each active switchboard is stored, and any later side that
    ''' differs makes the check return False at once. _treated_circuit is skipped in the loops and
    ''' checked last, at _stop_index.
    ''' </summary>
    Protected Function _pre_shift_check(_f As Object, _start_index As Integer, _stop_index As Integer, _step As Integer, _all_switchboards As BasicContainer(Of CircuitOM), Optional _treated_circuit As CircuitOM = Nothing) As Boolean Implements LayoutOM._pre_shift_check
        Dim _switchboards_side As New Generic.Dictionary(Of SwitchBoardOM, FeederSide)
        Dim _circ As SwitchBoardOM
        ' Positions before the shifted range keep their switchboard; with start 5, stop 2 and step
        ' 1 these are positions 0 to 1.
        For _i As Integer = 0 To Math.Min(_start_index - _step - 1, _stop_index - 1)
            _circ = _all_switchboards(_i)
            If _circ IsNot Nothing Then
                If _circ Is _treated_circuit Then Continue For
                _circ = _circ.ActiveSwitchboard
                Dim _index As Integer = _f.Invoke(_i)
                Dim _side As FeederSide = Me._side(_index)
                If _switchboards_side.ContainsKey(_circ) Then
                    If _switchboards_side(_circ) <> _side Then
                        Return False
                    End If
                Else
                    _switchboards_side(_circ) = _side
                End If
            End If

        Next
        ' Positions inside the range take the switchboard found at _i - _step. In the same example
        ' _i runs 5, 4, 3 and reads switchboards 4, 3, 2, leaving position 2 for the treated
        ' circuit.
        For _i As Integer = _start_index To _stop_index + _step Step Math.Sign(-_step)
            _circ = _all_switchboards(_i - _step)
            If _circ IsNot Nothing Then
                If _circ Is _treated_circuit Then Continue For
                _circ = _circ.ActiveSwitchboard
                Dim _index As Integer = _f.Invoke(_i)
                Dim _side As FeederSide = Me._side(_index)
                If _switchboards_side.ContainsKey(_circ) Then
                    If _switchboards_side(_circ) <> _side Then
                        Return False
                    End If
                Else
                    _switchboards_side(_circ) = _side
                End If
            End If
        Next
        ' Positions after the range are not shifted; in the example they start at Max(5, 3) = 5.
        For _i As Integer = Math.Max(_start_index - _step + 1, _stop_index + 1) To Atoms.Length - 1
            _circ = _all_switchboards(_i)
            If _circ IsNot Nothing Then
                If _circ Is _treated_circuit Then Continue For
                _circ = _circ.ActiveSwitchboard
                Dim _index As Integer = _f.Invoke(_i)
                Dim _side As FeederSide = Me._side(_index)
                If _switchboards_side.ContainsKey(_circ) Then
                    If _switchboards_side(_circ) <> _side Then
                        Return False
                    End If
                Else
                    _switchboards_side(_circ) = _side
                End If
            End If
        Next
        ' The treated circuit, when it is a switchboard, is checked at its destination _stop_index
        ' against a side already recorded under it; if no side was recorded, the check passes.
        _circ = TryCast(_treated_circuit, SwitchBoardOM)
        If _circ IsNot Nothing Then

            Dim _index As Integer = _f.Invoke(_stop_index)
            Dim _side As FeederSide = Me._side(_index)
            If _switchboards_side.ContainsKey(_circ) Then
                If _switchboards_side(_circ) <> _side Then
                    Return False
                End If
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Forwards every argument unchanged to _pre_shift_check.
    ''' </summary>
    Private Function _pre_shift_check1(_f As Object, _start_index As Integer, _stop_index As Integer, _step As Integer, _all_switchboards As BasicContainer(Of CircuitOM), Optional _treated_circuit As CircuitOM = Nothing) As Boolean
        Return _pre_shift_check(_f, _start_index, _stop_index, _step, _all_switchboards, _treated_circuit)
    End Function

    ''' <summary>
    ''' Forwards all seven arguments unchanged to _pre_shift_op.
    ''' </summary>
    Private Sub _pre_shift_op2(ByRef _to_function As Object, ByRef _from_function As Object, ByRef _feeder As Object, ByRef _feeder_clone As Object, ByRef _atoms As BasicContainer(Of CircuitOM), ByRef _managed_switchboards As BasicContainer(Of CircuitOM), ByRef _all_switchboards As BasicContainer(Of CircuitOM))
        _pre_shift_op(_to_function, _from_function, _feeder, _feeder_clone, _atoms, _managed_switchboards, _all_switchboards)
    End Sub

    ''' <summary>
    ''' Forwards every argument unchanged to _check_move_below, including spare_index with its
    ''' default of -1.
    ''' </summary>
    Private Function _check_move_below1(_from_function As Object, _drop_node As element, _target_node As element, ByRef _target_node_circuit_index As Integer, ByRef _drop_node_circuit_index As Integer, ByRef _future_drop_node_circuit_index As Integer, ByRef _step_size As Integer, _atoms As BasicContainer(Of CircuitOM), _managed_switchboards As BasicContainer(Of CircuitOM), _all_switchboards As BasicContainer(Of CircuitOM), Optional spare_index As Integer = -1) As Boolean
        Return _check_move_below(_from_function, _drop_node, _target_node, _target_node_circuit_index, _drop_node_circuit_index, _future_drop_node_circuit_index, _step_size, _atoms, _managed_switchboards, _all_switchboards, spare_index)
    End Function
End Class
End Namespace
