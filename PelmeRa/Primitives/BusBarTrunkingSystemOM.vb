' Contract for a whole bus bar trunking system over TrunkingOM: labelling its sections, making a
' tree node for a new section, and placing trunks, either tentatively at a gPoint for a new or
' existing trunk, or one by one or all together.
Namespace Primitives
Public Interface BusBarTrunkingSystemOM
    Inherits TrunkingOM
    Sub _apply_alternate_label(ByVal _label As String)
    Sub _label_downstream_sections()
    Sub _label_section(ByVal _new_section As BusBarTrunkingSectionOM)
    Function _prepare_new_section_node() As ElectricalOMCommon.db
    Sub _place_existing_trunk_tentatively(_gp As MiviTro.Geometry.gPoint)
    Sub _place_new_trunk_tentatively(_gp As MiviTro.Geometry.gPoint)
    Sub _place_trunk(_trunk As BusBarTrunkingSectionOM)
    Sub _place_trunks()

End Interface
End Namespace
