Imports MiviTro.Geometry
Imports PelmeRa.Primitives
Namespace Primitives
''' <summary>
''' The single member returns a plain Boolean.
''' </summary>
Public Interface BaseExtensionSwitchboardOM
    Function _multiple_non_immediate_supplies() As Boolean
End Interface
End Namespace
