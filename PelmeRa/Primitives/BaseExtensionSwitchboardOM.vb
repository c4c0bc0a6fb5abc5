' Switchboard-extension contract: a Boolean query about multiple non-immediate supplies and two
' parameterless steps named for resetting the acting extension.
Imports MiviTro.Geometry
Imports PelmeRa.Primitives
Namespace Primitives
Public Interface BaseExtensionSwitchboardOM
    Function _multiple_non_immediate_supplies() As Boolean
    Sub _post_reset_acting_extension()
    Sub _reset_acting_extension()
End Interface
End Namespace
