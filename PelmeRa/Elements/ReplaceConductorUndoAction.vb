' ConductorUndoAction ties an action to a circuit and a conductor index, the key that
' FiguresUndoHistory matches on; the replace action swaps a conductor's whole state with a stored
' copy.
Imports ElectricalOMCommon.Undo
Imports PelmeRa.Primitives
Imports ElectricalOMTypes.ElectricalElementTypes
Namespace Elements
Public Class ConductorUndoAction
    Inherits BaseUndoAction
    Public _circuit As CircuitOM
    Public _index As UInt32
    Public Sub New(circuit As CircuitOM, index As UInt32)

        Me._circuit = circuit
        Me._index = index

    End Sub

End Class
Friend Class ConductorReplaceUndoAction
    Inherits ConductorUndoAction
    Public _copy As BaseOM
    Public Sub New(circuit As CircuitOM, index As UInt32, copy As BaseOM)

        MyBase.New(circuit, index)
        _copy = copy

    End Sub

    Private Sub _prepare_for_undo_redo(_conductor As ConductorOM)
        _conductor._prepare_for_undo_redo()

    End Sub
    Private Sub _finish_undo_redo(_conductor As ConductorOM)
        _conductor._finish_undo_redo()

    End Sub

    Private Sub _apply_old_fields()
        ' The conductor is looked up by index on each call instead of being held, and a fresh copy
        ' is taken before _mirror overwrites it, so the next call can restore the state replaced
        ' here.
        Dim current = Functions._retrieve_conductor(_circuit, _index)
        Dim old_copy As BaseOM = _copy
        _prepare_for_undo_redo(current)
        _copy = Functions._get_copy(current)
        current._mirror(old_copy)
        _finish_undo_redo(current)
    End Sub

    Public Overrides Function Undo() As Boolean

        _apply_old_fields()

    End Function

    Public Overrides Function Redo() As Boolean

        _apply_old_fields()

    End Function

End Class
End Namespace
