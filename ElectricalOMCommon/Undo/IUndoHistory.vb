Namespace Undo
Public Interface IUndoHistory
    Inherits IUndoRedo
    Sub BeginUndo(Optional ByVal _description As String = "", Optional ByVal _needs_update_calc As Boolean = False)
    Sub EndUndo()
    ''' <summary>
    '''    Add undo/redo object to the current undo/redo session
    ''' </summary>
    ''' <param name="_object"></param>
    ''' <remarks></remarks>
    Sub AddUndoItem(ByVal _object As IUndoRedo)
    ''' <summary>
    ''' Loads the top session for the next Redo or Undo call, and leaves nothing loaded when that
    ''' stack is empty.
    ''' </summary>
    Sub _pop_redo()
    Sub _pop_undo()
    ReadOnly Property HasUndo() As Boolean
    ReadOnly Property HasRedo() As Boolean
End Interface
End Namespace
