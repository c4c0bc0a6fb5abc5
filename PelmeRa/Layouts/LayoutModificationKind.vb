' Kinds of layout change numbered 0 to 4 with no gap: Left, Right and Mirror take 0, 1 and 2
' implicitly.
Namespace Layouts
Public Enum LayoutModificationKind
    Left
    Right
    Mirror
    TopBottom = 3
    Identity = 4
End Enum
End Namespace
