' Ordering and undo contract: elements compare with one another through IComparable(Of
' ComparableBaseOM), carry coordinates and a bounding box, and expose undo state and mirroring
' hooks, two of which take a CircuitOM original.
Namespace Primitives
Public Interface ComparableBaseOM
    Inherits IComparable(Of ComparableBaseOM)

    Sub _check_undo()
    Property _undo_active As Boolean
    Property coord As Elements.IntRef()
    ''' <summary>
    ''' The box the orderings in Ordering.Compare sort by.
    ''' </summary>
    Property BoundingBox As MiviTro.Geometry.Box
    Sub _mirror(ByVal _copy As ComparableBaseOM)
    Sub _presentation_mode_mirror_post_op(ByVal _original As CircuitOM)
    Sub _presentation_mode_mirror_post_op_two(ByVal _original As CircuitOM)


End Interface
End Namespace
