' Mouse buttons with values 1 and 2; there is no zero member, so a default Click matches neither.
Namespace Primitives
Public Enum Click
    Left = 1
    Right = 2
End Enum
End Namespace
