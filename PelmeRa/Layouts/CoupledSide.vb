' Two sides with implicit values, Before 0 and After 1, so an unset CoupledSide reads as Before.
Namespace Layouts
Public Enum CoupledSide
    Before
    After
End Enum
End Namespace
