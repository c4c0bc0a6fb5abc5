Partial Public Class RootContainer

    ''' <summary>
    ''' The root container of the active main form, whose drawing the undo history records.
    ''' </summary>
    Public Shared ReadOnly Property UndoHistoryOwner As RootContainer
        Get
            Return ElectricalOMCommon.Functions._ActiveMain()._schematics_control._ptr_root
        End Get
    End Property

    ''' <summary>
    ''' The parent of the group the context menu was built for (p of _available_menu_functions).
    ''' </summary>
    Public _SelectionParentForActions As Object

    ''' <summary>
    ''' Runs the command chosen on the circuit's context menu, on the group, selection and grip the
    ''' menu was built for.
    ''' </summary>
    Private Sub _on_change_select_command_to_act_on_circuit(ByVal sender As Object, ByVal e As Actions.ActionEventArg)
        Dim _state As New ClickContext(Nothing) With {
            .Circuit3 = _group_selection_for_action_,
            .Extra = _SelectionGroupForActions,
            .Tag = _SelectionParentForActions,
            .Arguments = _grip_selection_,
            .Selection = CType(_grip_selection_(0), Primitives.GripSelection),
            .Container = Me}
        Dim _router As New ActionRouter(Nothing) With {.Circuit4 = _SelectionForActions, .State = _state}
        _router.Dispatch(sender, e)
    End Sub

    ''' <summary>Names a circuit in traces: the text of its tree node, else its type.</summary>
    Private ReadOnly _shape_name_fnc As Func(Of Object, String) =
        Function(_o As Object) As String
            If _o Is Nothing Then Return "(none)"
            Dim _circuit = TryCast(_o, Primitives.CircuitOM)
            If _circuit IsNot Nothing AndAlso _circuit.TreeNode IsNot Nothing Then Return _circuit.TreeNode.Text
            Return _o.GetType().Name
        End Function

    ''' <summary>
    ''' Writes a box in traces as its corners; a circuit stands for its group box, or its box for
    ''' conductors when it is no group.
    ''' </summary>
    Private ReadOnly _circuit_box_name_fnc As Func(Of Object, String) =
        Function(_o As Object) As String
            Dim _box = TryCast(_o, MiviTro.Geometry.Box)
            If TypeOf _o Is Primitives.GroupOM Then
                _box = DirectCast(_o, Primitives.GroupOM)._groupbox
            ElseIf TypeOf _o Is Primitives.CircuitOM Then
                _box = DirectCast(_o, Primitives.CircuitOM).BoundingBoxForConductors
            End If
            If _box Is Nothing OrElse _box.IsEmpty Then Return "[empty]"
            Return String.Format("[{0:0.###}, {1:0.###} - {2:0.###}, {3:0.###}]", _box.Min.x, _box.Min.y, _box.Max.x, _box.Max.y)
        End Function

    ''' <summary>
    ''' True when slot _slot of _board holds a supply of its own (no tie end) that can be switched
    ''' in, so the board can be fed from it.
    ''' </summary>
    Private Function _is_supply_feed(ByVal _board As Primitives.SwitchBoardOM, ByVal _slot As Integer) As Boolean
        Dim _at = DirectCast(_board.Switchboards(_slot), Primitives.SwitchBoardOM)
        Return _at IsNot Nothing AndAlso TieOfSlot(_at) Is Nothing AndAlso _board._allowable_activation(CUInt(_slot))
    End Function

    ''' <summary>A board whose ties are looked at, and the test for a valid tie ending at it.</summary>
    Friend NotInheritable Class TieScope
        Public SwitchBoard As Primitives.SwitchBoardOM

        Public Sub New(source As TieScope)
            If source IsNot Nothing Then
                SwitchBoard = source.SwitchBoard
            End If
        End Sub

        Friend Function IsValidTieToSwitchBoard(_t As TieConnection) As Boolean
            Return _t.IsValid() AndAlso _t.Ties(SwitchBoard)
        End Function
    End Class

End Class
