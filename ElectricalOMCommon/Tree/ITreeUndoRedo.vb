' An undo/redo item contract extended with a read-write TreeView property.
Namespace Tree
Public Interface ITreeUndoRedo
    Inherits ElectricalOMCommon.Undo.IUndoRedo
    Property TreeView() As TreeView
End Interface
End Namespace
