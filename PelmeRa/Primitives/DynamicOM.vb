' A LayoutOM whose shift-down can be suspended: _disable_shift_down returns a Guid, two re-enable
' calls take a Guid (one of them named to also perform the shift-down), and _shift_down is called
' directly.
Imports ElectricalOMCommon
Imports PelmeRa.VDFTypes

Imports MiviTro.Geometry
Imports PelmeRa.Layouts

Namespace Primitives
Public Interface DynamicOM
    Inherits LayoutOM

    Function _disable_shift_down() As Guid
    Sub _enable_shift_down(ByVal _guid As Guid)
    Sub _enable_and_perform_shift_down(ByVal _guid As Guid)
    Sub _shift_down()


End Interface
End Namespace
