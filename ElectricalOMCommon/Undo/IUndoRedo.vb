Namespace Undo
''' <summary>
''' Items report success through the Boolean results of Undo and Redo.
''' </summary>
Public Interface IUndoRedo
    ''' <summary>
    ''' Execute funciton needed to perform undo command for object
    ''' </summary>
    Function Undo() As Boolean
    ''' <summary>
    ''' Execute funciton needer to perform redo command for object
    ''' </summary>
    Function Redo() As Boolean
    ''' <summary>
    ''' Update actions id. This funciton is needed when adding in undo session 
    ''' </summary>
    ''' <param name="actions_id">actions_id</param>
    Sub _update_actions_id_for_undo(ByVal actions_id As ULong)
    ''' <summary>
    ''' Redo-side counterpart of _update_actions_id_for_undo, taking the same kind of actions id.
    ''' </summary>
    Sub _update_actions_id_for_redo(ByVal actions_id As ULong)
End Interface
End Namespace
