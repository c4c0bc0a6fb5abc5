Namespace Elements
''' <summary>
''' Normal is zero, so an unset InitializationMethod reads as Normal. ForUndo (and Copy, its other
''' name) is the only negative member.
''' </summary>
Public Enum InitializationMethod
    Normal = 0
    ForUndo = -1
    ' A copy made for a new supply (clone_for_new_supply): built as Normal is.
    FromCloning = 1
    ' A copy of an element or of a board with its supplies (Functions._get_copy, clone_with_supplies): an undo
    ' snapshot, built as ForUndo is (tree node, group, document and layer mirrored).
    Copy = ForUndo
    ' A copy that shares the source's objects (SourceToSupply's copy constructor).
    CopyBegin = 3
End Enum
End Namespace
