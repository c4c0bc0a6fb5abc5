' Supplies undo actions built from two stored delegates, plus one concrete action that moves a
' schematic element back to an earlier origin and can move it forward again.
Imports MiviTro.Geometry

Namespace Undo
    Public MustInherit Class BaseUndoAction
        Implements IUndoRedo
        ''' <summary>
        ''' Set by subclasses. Undo and Redo only invoke them and pass on their Boolean result, so
        ''' each must be assigned before it is called.
        ''' </summary>
        Protected _undo As Func(Of Boolean)
        Protected _redo As Func(Of Boolean)

        Public Overridable Function Undo() As Boolean _
        Implements IUndoRedo.Undo
            Return _undo.Invoke
        End Function

        Public Overridable Function Redo() As Boolean _
        Implements IUndoRedo.Redo
            Return _redo.Invoke
        End Function
        Public Overridable Sub _update_actions_id_for_redo(actions_id As ULong) _
        Implements IUndoRedo._update_actions_id_for_redo

        End Sub

        Public Overridable Sub _update_actions_id_for_undo(actions_id As ULong) _
        Implements IUndoRedo._update_actions_id_for_undo

        End Sub
    End Class

    Public Class SchematicElementMoveUndoAction : Inherits BaseUndoAction
        Public Sub New(who As Object, origin As gPoint)
            ' Only the undo delegate exists at first; the first undo creates the redo delegate,
            ' once the position to return to is known.
            _undo = Function() _undo_internal(who, origin)
        End Sub
        Protected Overridable Function _undo_internal(_who As Object, _origin As gPoint)
            ' Origin, Displacement and RaiseDrawConductor are reached late-bound on an Object, so
            ' who must provide all three. The current origin is saved for redo, and Displacement
            ' becomes the target minus that saved origin.
            Dim previous As gPoint = _who.Origin.Clone
            Dim original_displacement As gPoint = _origin - previous
            If _redo Is Nothing Then
                _redo = Function()
                            Return _undo_internal(_who, previous)
                        End Function
            End If
            _who.Origin = _origin
            _who.Displacement = original_displacement
            _who.RaiseDrawConductor()
            Return True
        End Function

    End Class

End Namespace
