' Shared helpers for circuits: they link tree nodes to circuits, decide visibility, detect shapes
' that no longer belong to their circuit, and record conductor undo actions. The conductor helpers
' find the conductor's position in ConductorArray and ask the FiguresUndoHistory whether that
' index already has an action of the same kind in the session. Only if it does not do they add an
' action built from the current state. Undo copies are made by reflection through a copy
' constructor and are flagged Deleted.
Imports System.ComponentModel
Imports System.Runtime.CompilerServices
Imports ElectricalOMCommon.Tree
Imports ElectricalOMCommon.Undo
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports ElectricalOMTypes.ElectricalElementTypes
Imports MiviTro.Geometry
Namespace Elements
Public Class Functions

    ''' <summary>
    ''' Notifies the root container of the changes in image produced by project conversion
    ''' </summary>
    Public Shared Sub _notify_root_container_of_project_conversions(_root_container As RootContainer)

        _root_container._be_notified_of_project_conversions()

    End Sub
    ''' <summary>
    ''' Joins the representative node <paramref name="node" /> with the Circuit <paramref name="_circuit" />
    ''' </summary>
    ''' <param name="_circuit">The _circuit to be joined with the graphic element representing the feeder or <see cref="Way" /> </param>
    Public Shared Sub _join_node_with_circuit(
    _circuit As CircuitOM,
    node As TreeNode)
        ' set the tree node for the _circuit
        _circuit.TreeNode = node
        ' Links both ways, so the circuit reaches its node and the node's ExtendedTag leads back
        ' to the circuit.
        node.ExtendedTag = _circuit

    End Sub
    Public Shared Function _circuit_not_shown(_circuit As CircuitOM,
    _compacted_mode As Boolean)

        ' And binds tighter than Or, so a non-group circuit is hidden when its tree node kind is
        ' "1000", or when compacted mode or its hidden flag is set and it is not forced; for
        ' example, compacted and unforced gives True, while compacted and forced gives False.
        Return Not TypeOf _circuit Is GroupOM AndAlso (TryCast(_circuit.TreeNode, ElectricalOMCommon.element).kind = "1000" Or (_compacted_mode Or _circuit._hidden_for_normal_mode) And Not _circuit._forced_display)

    End Function

    Public Shared Function _way_not_shown(_circuit As CircuitOM,
    _compacted_mode As Boolean)

        Return Not TypeOf _circuit Is GroupOM AndAlso ((_compacted_mode Or _circuit._hidden_for_normal_mode) And Not _circuit._forced_display)

    End Function

    Public Shared Function _single_phase(
        _phase As ElectricalOMCommon.Elements.Phase) As Boolean

        ' Only L1, L2 and L3 count as single phase.
        Return _phase = ElectricalOMCommon.Elements.Phase.L1 Or _phase = ElectricalOMCommon.Elements.Phase.L2 Or _phase = ElectricalOMCommon.Elements.Phase.L3

    End Function

    Public Shared Function _needs_replacement_general(_item As BaseShape)

        ' this item needs replacement because it is not pointing to the correct circuit
        Dim _circuit = CType(_item.ref, CircuitOM)

        If _circuit IsNot Nothing Then

            ' A shape counts as current only while the circuit it refers to still holds it as
            ' Internal; a missing reference also calls for replacement.
            If _circuit.Internal IsNot _item Then Return True

        Else

            Return True

        End If

        Return False

    End Function
    Public Shared Function _needs_replacement(
    _item As BaseShape,
    _circuit As CircuitOM)
        Dim _circuit_item = CType(_item.ref, CircuitOM)

        If _circuit_item IsNot Nothing Then

            ' For a feeder reference the owning circuit is reached through its Group; any other
            ' reference must be the circuit itself. When nothing matches, the function returns
            ' Nothing.
            If TypeOf _circuit_item Is FeederOM Then

                If _circuit_item.Group Is _circuit And _circuit_item IsNot _circuit.Internal Then

                    ' this item needs replacement
                    Return True

                End If

            Else

                If _circuit_item Is _circuit And _circuit_item IsNot _circuit.Internal Then

                    ' this item needs replacement
                    Return True

                End If

            End If

        End If

        Return Nothing

    End Function

    Public Shared Function _conductor_index(
        _circuit As CircuitOM,
        _conductor As ConductorOM) As Integer

        ' Compares by reference and returns the first match, or -1 when the conductor is not in
        ' the array.
        Return Array.FindIndex(Of ConductorOM)(_circuit.ConductorArray, Function(_t) _t Is _conductor)

    End Function
    Public Shared Function _get_copy(
    _object As BaseOM) As BaseOM

        Dim m_type = _object.GetType()

        ' The runtime type, not the declared BaseOM, supplies the constructor, so every type
        ' copied here needs a constructor taking its own type and an InitializationMethod.
        Dim copy_of_elem = m_type.GetConstructor(New Type() {m_type, GetType(InitializationMethod)}).Invoke(New Object() {_object, InitializationMethod.Copy})

        copy_of_elem.Deleted = True

        Return copy_of_elem

    End Function
    Public Shared Sub _add_conductor_replace_internal(
    _object As CircuitOM,
    _undo_history As FiguresUndoHistory,
    conductor As ConductorOM)

        Dim index As Integer = _conductor_index(_object, conductor)

        ' The -1 test skips conductors outside the circuit before the history lookup; the copy is
        ' taken at this call, so it holds the conductor's state from that moment.
        If index <> -1 AndAlso Not _undo_history._has_conductor_replace(index) Then _object._add_undo_item(New ConductorReplaceUndoAction(_object, index, _get_copy(conductor)))

    End Sub
    Public Shared Sub _add_conductor_ecs_internal(
    _object As CircuitOM,
    _undo_history As FiguresUndoHistory,
    conductor As ConductorOM)

        Dim index As Integer = _conductor_index(_object, conductor)

        If index <> -1 AndAlso Not _undo_history._has_conductor_ecs_matrix(index) Then _object._add_undo_item(New ConductorECSMatrixUndoAction(_object, index, conductor.Internal.ECSMatrix))

    End Sub

    Public Shared Sub _add_conductor_layer_internal(
    _object As CircuitOM,
    _undo_history As FiguresUndoHistory,
    conductor As ConductorOM)

        Dim index As Integer = _conductor_index(_object, conductor)

        If index <> -1 AndAlso Not _undo_history._has_conductor_layer(index) Then _object._add_undo_item(New ConductorLayerUndoAction(_object, index, CType(conductor, BaseOM).Layer))

    End Sub

    Public Shared Function _retrieve_conductor(
        _circuit As CircuitOM,
        _index As UInt32)

        ' Uses the circuit's default indexer; ConductorReplaceUndoAction calls this on every undo
        ' and redo, so it acts on whatever conductor sits at the stored index at that time.
        Return _circuit(_index)

    End Function

End Class
End Namespace
