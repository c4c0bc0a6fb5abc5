' Provides the shared state for undo histories: a transaction flag that is open between BeginUndo
' and EndUndo, a busy flag raised while actions replay, and session and action counters.
' Subclasses supply the stacks and override the preparation hooks. Undo and Redo here only run
' _actions_preparations and return the default False.
Namespace Undo
    Public MustInherit Class BasicUndoHistory : Implements IUndoHistory
        Protected _transaction As Boolean
        Public _session_id As ULong
        Public _actions_id As ULong
        Protected _doing_something As Boolean
        Public MustOverride Sub AddUndoItem(_object As IUndoRedo) Implements IUndoHistory.AddUndoItem

        Public MustOverride ReadOnly Property HasRedo As Boolean Implements IUndoHistory.HasRedo

        Public MustOverride ReadOnly Property HasUndo As Boolean Implements IUndoHistory.HasUndo

        Protected Overridable Sub _pop_undo() Implements IUndoHistory._pop_undo

        End Sub

        Protected Overridable Sub _pop_redo() Implements IUndoHistory._pop_redo
        End Sub

        Public Overridable Sub _begin_undo_preparations()
        End Sub
        Public Overridable Sub _actions_preparations()
        End Sub
        ''' <summary>
        ''' Calls _pop_undo only when a new action number arrives; a repeated call with the same
        ''' actions_id changes nothing, so the pop happens once per number.
        ''' </summary>
        Public Sub _update_actions_id_for_undo(actions_id As ULong) Implements IUndoHistory._update_actions_id_for_undo
            If _actions_id <> actions_id Then
                _actions_id = actions_id
                _pop_undo()
            End If
        End Sub

        Public Sub _update_actions_id_for_redo(actions_id As ULong) Implements IUndoHistory._update_actions_id_for_redo
            If _actions_id <> actions_id Then
                _actions_id = actions_id
                _pop_redo()
            End If
        End Sub

        ''' <summary>
        ''' Raises Busy. A replay that throws between _begin_do and _finish_do leaves the flag
        ''' raised until _end_what_an_error_left_busy resets it.
        ''' </summary>
        Protected Overridable Sub _begin_do()
            _doing_something = True
        End Sub

        Protected Overridable Sub _finish_do()
            _doing_something = False
        End Sub

        Public Overridable Function Redo() As Boolean Implements IUndoHistory.Redo
            _actions_preparations()
        End Function

        Public Overridable Function Undo() As Boolean Implements IUndoHistory.Undo
            _actions_preparations()
        End Function

        ''' <summary>
        ''' The parameters are unused here and only reach subclasses that override BeginUndo.
        ''' </summary>
        Public Overridable Sub BeginUndo(Optional _description As String = "", Optional _needs_update_calc As Boolean = False) Implements IUndoHistory.BeginUndo
            _transaction = True
            _begin_undo_preparations()
        End Sub

        Public Overridable Sub EndUndo() Implements IUndoHistory.EndUndo
            _transaction = False
        End Sub

        Public ReadOnly Property Busy As Boolean
            Get
                Return _doing_something
            End Get
        End Property

        Public Sub _end_what_an_error_left_busy()
            _doing_something = False
        End Sub
    End Class

End Namespace
