' Bus bar contract: querying and alternating which of its two sides are occupied, and choosing an
' orientation for conductors.
Imports MiviTro.Professional.vdPrimaries
Namespace Primitives
Public Interface BusBarOM
    Sub _alternate_incomer_side()
    Function _first_side_occupied()
    Function _second_side_occupied()
    ''' <summary>
    ''' Reports both sides at once through two ByRef Booleans; the single-side functions above have
    ''' no As clause and return Object.
    ''' </summary>
    Sub _sides_occupied(ByRef _side_one As Boolean, ByRef _side_two As Boolean)
    Function _preferred_orientation_for_conductors(ByRef _preference_flexible As Boolean, ByRef _preference_inflexible As Boolean) As Layouts.Algo.Relative
End Interface
End Namespace
