' Contract for one section of a bus bar trunking system, extending TrunkingOM with section labels,
' a current and an original trunk orientation, self-extension and cursor placement in four
' variants each, and queries on free positions and insertion by side.
' _retrieve_trunking_system_origin leads from a section back to its BusBarTrunkingSystemOM.
Namespace Primitives
Public Interface BusBarTrunkingSectionOM
    Inherits TrunkingOM
    Property ForceSideTwo As Boolean
    Property HidingSectionLength As Boolean
    Sub _apply_alternate_label(ByVal _label As String)
    Sub _hide_alternate_label()
    Function _has_available_positions() As Boolean
    Function _can_accept_insertion() As Boolean
    Function _can_accept_insertion_side_one() As Boolean
    Function _can_accept_insertion_side_two() As Boolean
    ''' <summary>
    ''' The four _extend_self variants share one shape: a Double amount and a ByRef Boolean through
    ''' which the callee can set the caller's variable.
    ''' </summary>
    Sub _extend_self_bt(ByVal _dw As Double, ByRef _change As Boolean)
    Sub _extend_self_tb(ByVal _dw As Double, ByRef _change As Boolean)
    Sub _extend_self_lr(ByVal _dw As Double, ByRef _change As Boolean)
    Sub _extend_self_rl(ByVal _dw As Double, ByRef _change As Boolean)
    Property PresentationLength() As Double
    Property TrunkOrientation As TrunkOrientation
    Property OriginalTrunkOrientation As TrunkOrientation
    Sub _apply_section_label(ByVal _label As String)
    Function _retrieve_trunking_system_origin() As BusBarTrunkingSystemOM
    Sub _alternate_sides()
    Function _can_alternate() As Boolean
    ''' <summary>
    ''' Returns System.Drawing.Point, with whole-number coordinates, not the gPoint the geometry
    ''' members use.
    ''' </summary>
    Function _cursor_placement_bt() As System.Drawing.Point
    Function _cursor_placement_tb() As System.Drawing.Point
    Function _cursor_placement_lr() As System.Drawing.Point
    Function _cursor_placement_rl() As System.Drawing.Point
    ''' <summary>
    ''' A Sub, so whatever it yields has to go into the list of arrays the caller passes.
    ''' </summary>
    Sub _available_orientations(ByVal _functions As Collections.Generic.List(Of Array))
    ''' <summary>
    ''' Takes one of the five LayoutModificationKind values, 0 to 4.
    ''' </summary>
    Sub _reorientate_section(ByVal _kind As Layouts.LayoutModificationKind)
    Sub _tap_to_selection(ByVal _grip_selection_type As GripSelection)
    Function _trunks_available_with_considering_circuits() As Collections.Generic.List(Of TrunkOrientation)

    Property HasOccupiedSupplyBySwitchboard() As Boolean
    Sub RemoveHasOccupiedSupplyBySwitchboardForCopy()

    Function CheckToAllowAvailableSupply() As Boolean
    Sub _layout_for_this_section()
    ''' <summary>
    ''' _pairs is ByRef, so the callee may replace the caller's list itself, not only add to it; the
    ''' circuits come back as an IEnumerable.
    ''' </summary>
    Function _obtain_managed_dbs_internal(_atoms As Groups.BasicContainer(Of CircuitOM), _switchboards As Groups.BasicContainer(Of CircuitOM), ByRef _pairs As List(Of Layouts.Algo.Triplet), _inclusive As Boolean, _offset As UInteger) As IEnumerable(Of CircuitOM)

End Interface
End Namespace
