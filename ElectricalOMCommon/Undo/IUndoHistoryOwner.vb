' A single-member contract for types whose undo history can be cleared on request.
Namespace Undo
Public Interface IUndoHistoryOwner
    Sub _clear_undo_history()
End Interface
End Namespace
