Namespace Elements
''' <summary>
''' Normal is zero, so an unset InitializationMethod reads as Normal. ForUndo is the only negative
''' member.
''' </summary>
Public Enum InitializationMethod
    Normal = 0
    ForUndo = -1
End Enum
End Namespace
