Namespace Elements
''' <summary>
''' Normal is zero, so an unset InitializationMethod reads as Normal. ForUndo is the only negative
''' member.
''' </summary>
Public Enum InitializationMethod
    Normal = 0
    ForUndo = -1
    ' A copy made for a new supply (clone_for_new_supply): built as Normal is.
    FromCloning = 1
End Enum
End Namespace
